Partial Public Class rptNoTSamleregning13
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents Line6 As DataDynamics.ActiveReports.Line
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
End Class
