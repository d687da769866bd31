' Defines an ActiveReports report whose layout is built from text boxes, labels, shapes, lines,
' pictures and a page break. The private controls are fixed parts of the layout. The public text
' boxes and pictures are exposed so that code holding a report instance can set their content or
' visibility before the report runs. Report-side logic is limited to the page header's Format
' handler, which shows the header only on the first page. Option Strict Off permits late binding
' and implicit narrowing conversions, while Option Explicit On still requires every variable to be
' declared.
Option Strict Off
Option Explicit On
Partial Public Class rptKjortHenv14
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' These private controls are not reachable from outside the class, so their content is fixed
    ''' by the layout rather than filled in by callers.
    ''' </summary>
    Private WithEvents TextBox27 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox28 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox29 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' In ActiveReports, a PageBreak control starts a new page at its position, so output can run
    ''' past one page and the page-header rule below applies.
    ''' </summary>
    Private WithEvents PageBreak1 As DataDynamics.ActiveReports.PageBreak
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape29 As DataDynamics.ActiveReports.Shape
    Private WithEvents Line16 As DataDynamics.ActiveReports.Line
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape30 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape31 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox30 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape32 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox31 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape33 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox32 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape34 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox33 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape35 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox34 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox35 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox36 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox37 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox38 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox39 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox40 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox41 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox42 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox43 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox44 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox45 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox46 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox47 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox48 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Image1_0 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' The public text boxes let calling code assign Text directly on the report instance. Renaming
    ''' or hiding any of them breaks every caller that fills it.
    ''' </summary>
    Public WithEvents txtPasNavn As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtAdr1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtAdr2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtPostSted As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtFNummer As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtBehandler As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtMerknad As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Image2_Ja and Image2_Nei form a pair of pictures that callers can switch independently,
    ''' usually through Visible.
    ''' </summary>
    Public WithEvents Image2_Ja As DataDynamics.ActiveReports.Picture
    Public WithEvents Image2_Nei As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' The Image3A group holds three pictures, numbered 1 to 3. Callers likely address them by
    ''' these exact names, so the suffixes must stay stable.
    ''' </summary>
    Public WithEvents Image3A_1 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3A_2 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3A_3 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' The Image3B group holds ten pictures, numbered 1 to 10.
    ''' </summary>
    Public WithEvents Image3B_1 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_2 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_3 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_4 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_5 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_6 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_7 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_8 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_9 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_10 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' The Image3C group holds six pictures, numbered 1 to 6.
    ''' </summary>
    Public WithEvents Image3C_1 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3C_2 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3C_3 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3C_4 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3C_5 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3C_6 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' The Image4 group holds four pictures, numbered 1 to 4.
    ''' </summary>
    Public WithEvents Image4_1 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image4_2 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image4_3 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image4_4 As DataDynamics.ActiveReports.Picture

    ''' <summary>
    ''' ActiveReports raises Format each time the page header is laid out for a page, which lets
    ''' visibility be decided per page.
    ''' </summary>
    Private Sub PageHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader1.Format
        ' Visible persists on the control between pages, so page 1 must set it back to True
        ' explicitly. Otherwise, when the same instance is run again, the False left by the
        ' previous run's last page would hide the header. For example, a three-page run shows the
        ' header on page 1 and hides it on pages 2 and 3.
        If Me.PageNumber = 1 Then
            PageHeader1.Visible = True
        Else
            ' Every page after the first gets no header, so its body content starts at the top of
            ' the page.
            PageHeader1.Visible = False
        End If

    End Sub

    Private Sub Detail1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail1.Format

    End Sub
End Class
