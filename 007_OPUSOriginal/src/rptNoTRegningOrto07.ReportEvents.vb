' Adds a bookmark for the detail section each time it formats, so report readers can jump to an
' entry.
Partial Public Class rptNoTRegningOrto07
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptNoTRegningOrto04_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

    End Sub

    Private Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format
        If ID <> "" Then
            ' The text combines the detail tag, name, total in kroner and ID, for example
            ' "Tag\Name , kr 100 - ID 7".
            Detail.AddBookmark(Detail.Tag & "\" & lblName.Text & " , kr " & txtSumTotal.Text & " - ID " & ID)
        End If
    End Sub
End Class
