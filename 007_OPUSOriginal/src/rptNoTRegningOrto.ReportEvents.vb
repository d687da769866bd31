' Adds a bookmark for each formatted detail section whose ID is non-empty; the report-start
' handler is empty.
Partial Public Class rptNoTRegningOrto
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptNoTRegningOrto_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If ID <> "" Then
            ' The backslash nests this entry under a bookmark named by the section Tag, labelled
            ' with name, kroner total and ID.
            Detail.AddBookmark(CStr(Detail.Tag & "\" & lblName.Text & " , kr " & txtSumTotal.Text & " - " & "ID " & ID))
        End If

    End Sub

End Class
