' Adds a bookmark for each formatted detail section whose ID is non-empty, built from the
' section's Tag, the name label, the total amount and the ID.
Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 

Partial Public Class rptNoTRegningOrto04
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptNoTRegningOrto04_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Records with an empty ID are left out of the bookmark list.
        If ID <> "" Then
            Detail.AddBookmark(Detail.Tag & "\" & lblName.Text & " , kr " & txtSumTotal.Text & " - ID " & ID)
        End If
    End Sub
End Class
