''' <summary>
''' Report whose constructor builds its designer components and then fixes the left, top and bottom
''' page margins.
''' </summary>
Public Class rptShopReceipt

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Set after InitializeComponent so these margins replace any values the component setup
        ' assigned.
        Me.PageSettings.Margins.Left = 0.65
        Me.PageSettings.Margins.Top = 0.72
        Me.PageSettings.Margins.Bottom = 0.3


    End Sub

    Private Sub rptShopReceipt_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub
End Class
