' Makes this partial report class an ActiveReports report whose ReportStart handler does nothing.
Partial Public Class rptNoTSoknadYrkesskade
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptNoTSoknadYrkesskade_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub
End Class
