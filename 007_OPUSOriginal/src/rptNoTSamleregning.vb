' Report that, as each detail section is formatted, adds a bookmark combining the period label,
' the section's Tag and ID.
Partial Public Class rptNoTSamleregning
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptNoTSamleregning_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Rows with an empty ID get no bookmark.
        If ID <> "" Then
            ' The backslash nests each entry under a Samleregning parent node in the bookmark
            ' tree.
            Me.Detail.AddBookmark(CStr("Samleregning\Periode " & Me.lblPeriod.Text & Me.Detail.Tag & " - ID " & ID))
        End If
    End Sub
End Class
