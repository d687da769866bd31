' Adds a document-map bookmark for each formatted detail section of a DataDynamics ActiveReports
' report, but only when mod_Tekniker.BNum returns a nonzero value for ID. The bookmark text joins
' the detail section's Tag, the public CanvasTag field and ID. Callers must set ID and CanvasTag
' before the report runs, because the Format handler reads them each time the detail section is
' laid out. The WithEvents fields hold the report's text boxes, labels, shapes, lines and
' pictures, and only Detail has a handler here.
Partial Public Class rptNoTRefusjon162
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Read on every detail format, both as the argument passed to mod_Tekniker.BNum and as the
    ''' number at the end of the bookmark text.
    ''' </summary>
    Public ID As Long
    ''' <summary>
    ''' Placed between the detail Tag and the ID in the bookmark text. If it is Nothing, VB's &amp;
    ''' operator joins it as an empty string rather than failing.
    ''' </summary>
    Public CanvasTag As String

    Friend WithEvents txtTooth4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth11 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth13 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth14 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth16 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label128 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label129 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label137 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtSumHonorar As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label145 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label146 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line221 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtAntall1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall11 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall13 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall14 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall16 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label56 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label154 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label155 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Declared WithEvents so that the Handles Detail.Format clause below binds to it. Assigning a
    ''' new section to Detail moves the handler onto that section.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line188 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' No handlers are attached to these header and footer sections here; they are only layout
    ''' holders.
    ''' </summary>
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape7 As DataDynamics.ActiveReports.Shape
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents Label15 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape17 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape35 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape8 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label16 As DataDynamics.ActiveReports.Label
    Private WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape36 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape45 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape42 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape41 As DataDynamics.ActiveReports.Shape
    Friend WithEvents imgDeloppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDeloppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents lblHprNumber As DataDynamics.ActiveReports.Label
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line

    ''' <summary>
    ''' ActiveReports raises Format before each detail section is rendered, so this can add one
    ''' bookmark per detail pass with the values current at that moment.
    ''' </summary>
    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format

        ' Detail passes where BNum(ID) is zero get no bookmark entry.
        If mod_Tekniker.BNum(ID) <> 0 Then
            ' The backslash makes the Tag text a parent level in the bookmark tree, with the
            ' CanvasTag text nested under it. For example, Tag "X", CanvasTag "Y" and ID 42 give
            ' "X\Y - ID 42".
            Me.Detail.AddBookmark(CStr(Me.Detail.Tag & "\" & CanvasTag & " - ID " & ID))
        End If

    End Sub

End Class
