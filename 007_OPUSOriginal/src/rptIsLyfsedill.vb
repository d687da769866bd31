''' <summary>
''' Report whose constructor builds its designed layout and then sets its page margins; its
''' report-start handler does nothing.
''' </summary>
Public Class rptIsLyfsedill

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' These margins are set after InitializeComponent, so they replace any margin values the
        ' designer code assigns.
        Me.PageSettings.Margins.Left = 0.05
        Me.PageSettings.Margins.Top = 0.6
        Me.PageSettings.Margins.Right = 0
        Me.PageSettings.Margins.Bottom = 0
    End Sub


    Private Sub rptIsLyfsedill_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
    End Sub

End Class
