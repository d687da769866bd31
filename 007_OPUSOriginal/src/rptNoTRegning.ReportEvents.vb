' Adds a navigation bookmark for each formatted detail row, built from the section tag, name label
' and total.
Partial Public Class rptNoTRegning
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptNoTRegning_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' Rows with an empty ID get no bookmark. The backslash places each entry under the tag
        ' text as its parent.
        If ID <> "" Then
            Detail.AddBookmark(Detail.Tag & "\" & lblName.Text & " , kr " & txtSumTotal.Text & " - ID " & ID)
        End If

    End Sub
End Class
