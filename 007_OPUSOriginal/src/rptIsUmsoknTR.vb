' Defines a partial ActiveReports report that exposes a run of text box controls as public fields
' and, when a run begins, writes the current date into the arlblDate label. The ReportStart
' handler is the only method shown; because it fires before rendering, the date label is filled
' before any page is drawn.
Partial Public Class rptIsUmsoknTR
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' These are public and declared WithEvents, so other code can set the text boxes directly and
    ''' a Handles clause on this class can react to their events.
    ''' </summary>
    Public WithEvents artxt8582 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8583 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8584 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8585 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8681 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8682 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8683 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8684 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8685 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8781 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8782 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8783 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8784 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8785 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8881 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8882 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8883 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8884 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8885 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt8985 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt81086 As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' Runs once per report run, before any page is rendered, so the stamp reflects when the
    ''' run started rather than a field from the data.
    ''' </summary>
    Private Sub rptIsUmsoknTR_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Each date part is written without zero padding, so 5 March 2024 becomes "5.3.2024", not
        ' "05.03.2024".
        arlblDate.Text = Today.Day.ToString + "." + Today.Month.ToString + "." + Today.Year.ToString
    End Sub

End Class
