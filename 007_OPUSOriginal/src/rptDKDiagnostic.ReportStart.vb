' Declares part of an ActiveReports report whose ReportStart event handler performs no actions.
Partial Public Class rptDKDiagnostic
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptDKDiagnostic_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
    End Sub

End Class
