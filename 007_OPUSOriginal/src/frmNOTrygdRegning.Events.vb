' frmNOTrygdRegning's handler of the second coverage list (type 18, raised/ordinary coverage), which no other piece
' holds. The date listings read its choice for type 18 (VisDatoer09/VisDatoer14 keep only the
' dates with or without ForhojdErs), so a new choice lists the dates again, as the first coverage list's handler does for
' direct settlement (VisDatoer14 from 2014, VisDatoer09 before). In a direct settlement the disease-list point is saved
' only for a treatment form with code "1" (OppdaterTrygdRegning), so the field shows for that form, as the journal's
' treatment-form handler shows it.
Partial Friend Class frmNOTrygdRegning

    Private Sub lstDekningsgrad08F_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDekningsgrad08F.SelectedIndexChanged
        If bLoaded And DirekteOppgjor And m_RegnType = 18 Then
            If InsuranceSystem >= Norsk.OpusNInsuranceSystem.IS2014 Then
                VisDatoer14(m_RegnType, UseFrikort, "", True)
            Else
                VisDatoer09(m_RegnType, UseFrikort, "")
            End If
        End If
    End Sub

    Private Sub cboBehForm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBehForm.SelectedIndexChanged
        If bLoaded And DirekteOppgjor And cboBehForm.SelectedIndex <> -1 Then
            Dim bVis As Boolean = Norsk.GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex)) = "1"
            lblSykdomslistepunkt.Visible = bVis
            txtSykdomslistepunkt.Visible = bVis
        End If
    End Sub

End Class
