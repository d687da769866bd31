' ActiveReports report whose page footer prints a resource-loaded label and the current page
' number; its start and header handlers do nothing.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class rptKjOrtTilbakemeld

  Private Sub rptKjOrtTilbakemeld_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
    On Error Resume Next
  End Sub

  Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
    ' Runs once per page, so page 3 shows resource 1193's text, a space, then 3.
    Sidenr.Text = UpgradeSupport.LoadResString(1193) & " " & PageNumber
  End Sub

  Private Sub PageHeader_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader.Format

  End Sub
End Class
