' Adds a bookmark for each formatted detail section, built from its tag, name label, refund sum
' and ID.
Partial Public Class rptNoTRefusjon07
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptNoTRefusjon_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' Rows with an empty ID get no bookmark.
        If ID <> "" Then
            Detail.AddBookmark(Detail.Tag & "\" & lblName.Text & " , kr " & txtSumRefund.Text & " - ID " & ID)
        End If

    End Sub
End Class
