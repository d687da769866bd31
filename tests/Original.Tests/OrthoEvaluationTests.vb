Imports OPUS.Original
Imports Xunit

' The orthodontic treatment evaluation (frmKjOrtEval, opened from Journal's mnuHentKjOrtBehEval) sums its scores as the
' groups are chosen: A is the average of the scored groups 0-7 (a score of 0 leaves a group out), R adds groups 8-13 to A.
Public Class OrthoEvaluationTests

    <Fact>
    Public Sub ChosenScoresGiveTheAverageAndTheTotal()
        Using f As New frmKjOrtEval()
            ' the scores "0".."3" its load puts in each group's list
            For i As Short = 0 To 13
                For Each s As String In New String() {"0", "1", "2", "3"}
                    f.cboGruppeValg(i).Items.Add(s)
                Next
            Next
            f.cboGruppeValg(0).SelectedIndex = 2
            f.cboGruppeValg(3).SelectedIndex = 3
            f.cboGruppeValg(5).SelectedIndex = 0
            f.cboGruppeValg(9).SelectedIndex = 1
            f.cboGruppeValg(13).SelectedIndex = 3
            Assert.Equal(2.5, CDbl(f.ASum.Text))
            Assert.Equal(6.5, CDbl(f.RSum.Text))
        End Using
    End Sub

End Class
