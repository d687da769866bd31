' Adds a bookmark for each formatted detail section, labelled with the name and refund sum, so the
' rendered report can be browsed.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.GeneralUI

Partial Public Class rptNoTRefusjon
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptNoTRefusjon_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub


    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Skipped when ID is empty. The backslash nests the entry under Detail.Tag, so Tag "A"
        ' gives "A\Name , kr 100 - ID 7".
        If ID <> "" Then Detail.AddBookmark(Detail.Tag & "\" & lblName.Text & " , kr " & txtSumRefund.Text & " - ID " & ID)

    End Sub
End Class
