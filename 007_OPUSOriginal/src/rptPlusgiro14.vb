''' <summary>
''' Builds a report whose layout comes from InitializeComponent and, when the report starts, sets
''' all four page margins to zero so content can reach the page edges.
''' </summary>
Public Class rptPlusgiro14
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub rptPlusgiro14_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.PageSettings.Margins.Left = 0
        Me.PageSettings.Margins.Top = 0
        Me.PageSettings.Margins.Right = 0
        Me.PageSettings.Margins.Bottom = 0

    End Sub

End Class
