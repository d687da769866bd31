<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptNAV080704_2019D2
    Inherits DataDynamics.ActiveReports.ActiveReport


    Public Sub New()
        MyBase.New()
        '
        'Required by the Active Reports Designer
        '
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line24 As DataDynamics.ActiveReports.Line
End Class
