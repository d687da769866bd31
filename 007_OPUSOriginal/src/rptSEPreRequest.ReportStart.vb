' Part of an ActiveReports report class, which attaches a handler with an empty body to the
' report's ReportStart event.
Imports OPUS.UI
Imports OPUS.Types
Imports OpusGlobal
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptSEPreRequest
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Handles Me.ReportStart binds this handler, so it runs once when report processing begins.
    ''' </summary>
    Private Sub rptSEPreRequest_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub
End Class
