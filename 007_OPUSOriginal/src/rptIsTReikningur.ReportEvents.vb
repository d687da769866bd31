' Adds a bookmark for each formatted detail row of the report, built from the row's tag, name
' label and total amount.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptIsTReikningur
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptIsTReikningur_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub


    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' Rows where ID is empty get no bookmark.
        If ID <> "" Then
            ' The backslash nests this entry under the Tag entry in the bookmark tree.
            Detail.AddBookmark(Detail.Tag & "\" & lblName.Text & " , kr " & txtSumTotal.Text & " - ID " & ID)
        End If

    End Sub
End Class
