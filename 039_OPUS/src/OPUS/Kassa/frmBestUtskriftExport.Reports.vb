Option Strict Off
Option Explicit On

' The reports of the export print dialog (frmBestUtskriftExport: the booking specification, the summary and its
' control lists, the reconciliation): the controls it
' fills (cost centre, name, print date, period, to-date, captions), one page header each.
Namespace OPUS.Kassa

''' <summary>
''' Six ActiveReports report classes, each of which builds one page header in its constructor and
''' adds it as the report's only section. Each constructor stacks its controls in the order of a
''' local array, one per row. A row is 0.25 units high, at a left offset of 0.5 and a width of 6.5,
''' so a control's vertical position is its array index times 0.25. The header height is the control
''' count times 0.25, which ends exactly at the bottom of the last row. The controls are public
''' fields, the constructors set no text or captions on them, and the classes share no state.
''' </summary>
Public Class rptExport
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Field initializers run before the constructor body, so every control already exists when New
    ''' puts it into the array.
    ''' </summary>
    Public PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public Dato As New DataDynamics.ActiveReports.TextBox
    Public txtAnsvar As New DataDynamics.ActiveReports.TextBox
    Public txtNamn As New DataDynamics.ActiveReports.TextBox
    Public Period As New DataDynamics.ActiveReports.TextBox
    Public Label16 As New DataDynamics.ActiveReports.Label
    Public Label22 As New DataDynamics.ActiveReports.Label
    Public Label23 As New DataDynamics.ActiveReports.Label
    Public Line4 As New DataDynamics.ActiveReports.Line
    Public Line5 As New DataDynamics.ActiveReports.Line
    Public Line6 As New DataDynamics.ActiveReports.Line

    Public Sub New()
        ' The array order fixes the vertical order: Label16 lands at 0, and Line6, the tenth
        ' entry, lands at 9 × 0.25 = 2.25. The lines get the same 6.5 × 0.25 box as the text
        ' controls.
        Dim controls() As DataDynamics.ActiveReports.ARControl = {Label16, Label22, Label23, Dato, txtAnsvar, txtNamn, Period, Line4, Line5, Line6}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Location = New System.Drawing.PointF(0.5F, 0.25F * i)
            controls(i).Size = New System.Drawing.SizeF(6.5F, 0.25F)
            PageHeader.Controls.Add(controls(i))
        Next
        ' Ten rows give a height of 2.5, the bottom edge of Line6's row, so adding a control to
        ' the array grows the header with no other change.
        PageHeader.Height = 0.25F * controls.Length
        ' The header goes into Sections only after all of its controls are placed.
        Sections.Add(PageHeader)
    End Sub
End Class

''' <summary>
''' This header has six controls with its caption label first, so lblKstAnsvar sits at 0,
''' UrvalDatumtom at 1.25, and the header is 1.5 high.
''' </summary>
Public Class rptBokspecLANVIVIO
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public KstAnsvar As New DataDynamics.ActiveReports.TextBox
    Public Namn As New DataDynamics.ActiveReports.TextBox
    Public utdatum As New DataDynamics.ActiveReports.TextBox
    Public Period As New DataDynamics.ActiveReports.TextBox
    Public UrvalDatumtom As New DataDynamics.ActiveReports.TextBox
    Public lblKstAnsvar As New DataDynamics.ActiveReports.Label

    Public Sub New()
        Dim controls() As DataDynamics.ActiveReports.ARControl = {lblKstAnsvar, KstAnsvar, Namn, utdatum, Period, UrvalDatumtom}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Location = New System.Drawing.PointF(0.5F, 0.25F * i)
            controls(i).Size = New System.Drawing.SizeF(6.5F, 0.25F)
            PageHeader.Controls.Add(controls(i))
        Next
        PageHeader.Height = 0.25F * controls.Length
        Sections.Add(PageHeader)
    End Sub
End Class

Public Class rptSammandragExportLANVIVIO
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public KstAnsvar As New DataDynamics.ActiveReports.TextBox
    Public Namn As New DataDynamics.ActiveReports.TextBox
    Public txtUtdatum As New DataDynamics.ActiveReports.TextBox
    Public Datumtom As New DataDynamics.ActiveReports.TextBox
    Public Period As New DataDynamics.ActiveReports.TextBox
    Public Label3 As New DataDynamics.ActiveReports.Label
    Public lblKstAnsvar As New DataDynamics.ActiveReports.Label
    Public lblUnderrubrik As New DataDynamics.ActiveReports.Label

    Public Sub New()
        ' The three labels take the top three rows (0 to 0.5) and the five text boxes follow.
        ' Period, the eighth entry, sits at 1.75, and the header is 2.0 high.
        Dim controls() As DataDynamics.ActiveReports.ARControl = {Label3, lblKstAnsvar, lblUnderrubrik, KstAnsvar, Namn, txtUtdatum, Datumtom, Period}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Location = New System.Drawing.PointF(0.5F, 0.25F * i)
            controls(i).Size = New System.Drawing.SizeF(6.5F, 0.25F)
            PageHeader.Controls.Add(controls(i))
        Next
        PageHeader.Height = 0.25F * controls.Length
        Sections.Add(PageHeader)
    End Sub
End Class

''' <summary>
''' The lblKontroll caption comes first at 0, then five text boxes run down to Period at 1.25, for a
''' header 1.5 high.
''' </summary>
Public Class RPT1480
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public txtDatumtom As New DataDynamics.ActiveReports.TextBox
    Public txtKst As New DataDynamics.ActiveReports.TextBox
    Public txtNamn As New DataDynamics.ActiveReports.TextBox
    Public txtUtdatum As New DataDynamics.ActiveReports.TextBox
    Public Period As New DataDynamics.ActiveReports.TextBox
    Public lblKontroll As New DataDynamics.ActiveReports.Label

    Public Sub New()
        Dim controls() As DataDynamics.ActiveReports.ARControl = {lblKontroll, txtDatumtom, txtKst, txtNamn, txtUtdatum, Period}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Location = New System.Drawing.PointF(0.5F, 0.25F * i)
            controls(i).Size = New System.Drawing.SizeF(6.5F, 0.25F)
            PageHeader.Controls.Add(controls(i))
        Next
        PageHeader.Height = 0.25F * controls.Length
        Sections.Add(PageHeader)
    End Sub
End Class

''' <summary>
''' The fields and array order match RPT1480 exactly, so this header lays out the same six rows at
''' the same positions.
''' </summary>
Public Class rpt3899
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public txtDatumtom As New DataDynamics.ActiveReports.TextBox
    Public txtKst As New DataDynamics.ActiveReports.TextBox
    Public txtNamn As New DataDynamics.ActiveReports.TextBox
    Public txtUtdatum As New DataDynamics.ActiveReports.TextBox
    Public Period As New DataDynamics.ActiveReports.TextBox
    Public lblKontroll As New DataDynamics.ActiveReports.Label

    Public Sub New()
        Dim controls() As DataDynamics.ActiveReports.ARControl = {lblKontroll, txtDatumtom, txtKst, txtNamn, txtUtdatum, Period}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Location = New System.Drawing.PointF(0.5F, 0.25F * i)
            controls(i).Size = New System.Drawing.SizeF(6.5F, 0.25F)
            PageHeader.Controls.Add(controls(i))
        Next
        PageHeader.Height = 0.25F * controls.Length
        Sections.Add(PageHeader)
    End Sub
End Class

''' <summary>
''' With no label in the array, txtDatumtom takes the top row and Period the fifth row at 1.0,
''' giving a header 1.25 high.
''' </summary>
Public Class rptAvstamning1480
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public txtDatumtom As New DataDynamics.ActiveReports.TextBox
    Public txtKst As New DataDynamics.ActiveReports.TextBox
    Public txtNamn As New DataDynamics.ActiveReports.TextBox
    Public txtUtdatum As New DataDynamics.ActiveReports.TextBox
    Public Period As New DataDynamics.ActiveReports.TextBox

    Public Sub New()
        Dim controls() As DataDynamics.ActiveReports.ARControl = {txtDatumtom, txtKst, txtNamn, txtUtdatum, Period}
        ' Each control is positioned and added to the header in the same pass, so a field left out
        ' of the array is neither placed nor part of the header.
        For i As Integer = 0 To controls.Length - 1
            controls(i).Location = New System.Drawing.PointF(0.5F, 0.25F * i)
            controls(i).Size = New System.Drawing.SizeF(6.5F, 0.25F)
            PageHeader.Controls.Add(controls(i))
        Next
        PageHeader.Height = 0.25F * controls.Length
        Sections.Add(PageHeader)
    End Sub
End Class

End Namespace
