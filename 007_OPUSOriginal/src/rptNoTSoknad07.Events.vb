' rptNoTSoknad07's ReportStart and Detail.Format handlers (no other piece handles them), as the other HELFO forms of the
' family have them (rptNoTSoknad, rptNoTRefusjon07, rptNoTSamleregning07): an empty ReportStart, and a Detail.Format
' that bookmarks the form under the section's Tag; this form's ID stands in lblID1 ("ID: n", set by
' Norsk.SkrivNoTrygdSoknadStonadBidrag).
Partial Public Class rptNoTSoknad07

    Private Sub rptNoTSoknad07_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If lblID1.Text <> "" Then Detail.AddBookmark(Detail.Tag & "\" & lblName.Text & " - " & lblID1.Text)
    End Sub
End Class
