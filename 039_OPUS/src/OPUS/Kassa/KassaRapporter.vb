' The reports and forms that 039's code opens.
' Each holds what its callers need: the reports hold the text controls the callers fill,
' laid one under the other in the page header, so a run prints what was set; the forms are empty dialogs.
' rptKonto/rptKontoLANVIVIO (the account statement of frmMain's print button) take rptOversikt's layout, which has
' every field they are given.

Namespace OPUS.Kassa

''' <summary>
''' Stands for the void receipt frmMakuleraKvitto prints.
''' </summary>
Friend Class rptKvittoE
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As New DataDynamics.ActiveReports.Detail
    Public WithEvents KvittoNr As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Dato As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Betalsatt As New DataDynamics.ActiveReports.TextBox

    Public Sub New()
        Dim controls() As DataDynamics.ActiveReports.ARControl = {KvittoNr, Dato, Betalsatt}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Top = i * 0.25!
            controls(i).Width = 6.0!
            controls(i).Height = 0.2!
        Next
        PageHeader.Height = controls.Length * 0.25!
        PageHeader.Controls.AddRange(controls)
        Detail.Height = 0
        Sections.Add(PageHeader)
        Sections.Add(Detail)
    End Sub
End Class

''' <summary>
''' Stands for the receipt journal frmBestKvittojournal prints.
''' </summary>
Friend Class rptKvittojournal
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As New DataDynamics.ActiveReports.Detail
    Public WithEvents Datumfrom As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Datumtom As New DataDynamics.ActiveReports.TextBox
    Public WithEvents lblKstAnsvar As New DataDynamics.ActiveReports.Label
    Public WithEvents Kstansvar As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Namn As New DataDynamics.ActiveReports.TextBox
    Public sDatumFrom As Date
    Public sDatumTom As Date

    Public Sub New()
        Dim controls() As DataDynamics.ActiveReports.ARControl = {Datumfrom, Datumtom, lblKstAnsvar, Kstansvar, Namn}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Top = i * 0.25!
            controls(i).Width = 6.0!
            controls(i).Height = 0.2!
        Next
        PageHeader.Height = controls.Length * 0.25!
        PageHeader.Controls.AddRange(controls)
        Detail.Height = 0
        Sections.Add(PageHeader)
        Sections.Add(Detail)
    End Sub
End Class

''' <summary>
''' Stands for the LANVIVIO receipt journal frmBestKvittojournal prints.
''' </summary>
Friend Class rptKvittojournalLANVIVIO
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As New DataDynamics.ActiveReports.Detail
    Public WithEvents txtPeriod As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Kstansvar As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Namn As New DataDynamics.ActiveReports.TextBox
    Public WithEvents txtUtdatum As New DataDynamics.ActiveReports.TextBox
    Public sDatumFrom As Date
    Public sDatumTom As Date

    Public Sub New()
        Dim controls() As DataDynamics.ActiveReports.ARControl = {txtPeriod, Kstansvar, Namn, txtUtdatum}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Top = i * 0.25!
            controls(i).Width = 6.0!
            controls(i).Height = 0.2!
        Next
        PageHeader.Height = controls.Length * 0.25!
        PageHeader.Controls.AddRange(controls)
        Detail.Height = 0
        Sections.Add(PageHeader)
        Sections.Add(Detail)
    End Sub
End Class

''' <summary>
''' Stands for the reconciliation frmAvstämning prints.
''' </summary>
Friend Class rptAvstamning
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As New DataDynamics.ActiveReports.Detail
    Public WithEvents AvstamnNr As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Dato As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Betalsatt As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Label10 As New DataDynamics.ActiveReports.Label
    Public WithEvents Label11 As New DataDynamics.ActiveReports.Label
    Public WithEvents Label19 As New DataDynamics.ActiveReports.Label
    Public WithEvents IngSaldo As New DataDynamics.ActiveReports.TextBox
    Public WithEvents InbetOpus As New DataDynamics.ActiveReports.TextBox
    Public WithEvents InbetEkmod As New DataDynamics.ActiveReports.TextBox
    Public WithEvents UtbetEkmod As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Behall As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Insatt As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Diff As New DataDynamics.ActiveReports.TextBox
    Public WithEvents UtgSaldo As New DataDynamics.ActiveReports.TextBox
    Public WithEvents txtNamn As New DataDynamics.ActiveReports.TextBox

    Public Sub New()
        Dim controls() As DataDynamics.ActiveReports.ARControl = {AvstamnNr, Dato, Betalsatt, Label10, Label11, Label19, IngSaldo, InbetOpus, InbetEkmod, UtbetEkmod, Behall, Insatt, Diff, UtgSaldo, txtNamn}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Top = i * 0.25!
            controls(i).Width = 6.0!
            controls(i).Height = 0.2!
        Next
        PageHeader.Height = controls.Length * 0.25!
        PageHeader.Controls.AddRange(controls)
        Detail.Height = 0
        Sections.Add(PageHeader)
        Sections.Add(Detail)
    End Sub
End Class

''' <summary>
''' Stands for the LANVIVIO reconciliation frmAvstämning prints.
''' </summary>
Friend Class rptAvstamningLANVIVIO
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As New DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As New DataDynamics.ActiveReports.Detail
    Public WithEvents AvstamnNr As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Dato As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Betalsatt As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Label10 As New DataDynamics.ActiveReports.Label
    Public WithEvents Label11 As New DataDynamics.ActiveReports.Label
    Public WithEvents Label19 As New DataDynamics.ActiveReports.Label
    Public WithEvents IngSaldo As New DataDynamics.ActiveReports.TextBox
    Public WithEvents InbetOpus As New DataDynamics.ActiveReports.TextBox
    Public WithEvents InbetEkmod As New DataDynamics.ActiveReports.TextBox
    Public WithEvents UtbetEkmod As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Behall As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Insatt As New DataDynamics.ActiveReports.TextBox
    Public WithEvents Diff As New DataDynamics.ActiveReports.TextBox
    Public WithEvents UtgSaldo As New DataDynamics.ActiveReports.TextBox
    Public WithEvents txtNamn As New DataDynamics.ActiveReports.TextBox
    Public WithEvents txtKst As New DataDynamics.ActiveReports.TextBox
    Public WithEvents txtPeriod As New DataDynamics.ActiveReports.TextBox

    Public Sub New()
        Dim controls() As DataDynamics.ActiveReports.ARControl = {AvstamnNr, Dato, Betalsatt, Label10, Label11, Label19, IngSaldo, InbetOpus, InbetEkmod, UtbetEkmod, Behall, Insatt, Diff, UtgSaldo, txtNamn, txtKst, txtPeriod}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Top = i * 0.25!
            controls(i).Width = 6.0!
            controls(i).Height = 0.2!
        Next
        PageHeader.Height = controls.Length * 0.25!
        PageHeader.Controls.AddRange(controls)
        Detail.Height = 0
        Sections.Add(PageHeader)
        Sections.Add(Detail)
    End Sub
End Class

''' <summary>
''' The account statement frmMain prints for HLL: rptOversikt's layout.
''' </summary>
Friend Class rptKonto
    Inherits rptOversikt
End Class

''' <summary>
''' The account statement frmMain prints for PTJL: rptOversikt's layout and the cost centre under it.
''' </summary>
Friend Class rptKontoLANVIVIO
    Inherits rptOversikt

    Public WithEvents txtKst As New DataDynamics.ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        txtKst.Top = PageHeader.Height
        txtKst.Left = txtNamn.Left
        txtKst.Width = txtNamn.Width
        txtKst.Height = txtNamn.Height
        PageHeader.Height = PageHeader.Height + txtNamn.Height
        PageHeader.Controls.Add(txtKst)
    End Sub
End Class

''' <summary>
''' Stands for the about box of frmMain's Om menu.
''' </summary>
Friend Class frmAbout
    Inherits OPUS.UI.General.frmBase
End Class

''' <summary>
''' Stands for the report reprint dialog of frmMain's Återutskrift menu.
''' </summary>
Friend Class frmRapporter
    Inherits OPUS.UI.General.frmBase
End Class

''' <summary>
''' Stands for the summary dialog of frmMain's Sammandrag menu.
''' </summary>
Friend Class frmBestSammandrag
    Inherits OPUS.UI.General.frmBase
End Class

''' <summary>
''' Stands for the reconciliation print dialog of frmMain's Avstämning (1480) menu.
''' </summary>
Friend Class frmBestAvst1480
    Inherits OPUS.UI.General.frmBase
End Class

End Namespace
