' Adds a navigation bookmark as each detail section is formatted, grouping entries under a fixed
' root and the current period label.
Partial Public Class rptNoTSamleregning07
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub rptNoTSamleregning_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If ID <> "" Then
            ' Backslashes nest bookmark levels, so each ID entry sits beneath its period node.
            Me.Detail.AddBookmark("Samleregning 2007\Periode " & lblPeriod.Text & Me.Detail.Tag & " - ID " & ID)
        End If
    End Sub
End Class
