' Left out: cmdChooseText_Click, moved unchanged out of frmEpicrisis.vb, waits for the text chooser frmEpicrisisChooseText,
' which stands nowhere (s8; the load, OK and the patient-name setting came back to frmEpicrisis.vb).
Partial Friend Class frmEpicrisis

    Private Sub cmdChooseText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChooseText.Click
        If UserMessage.ShowWarningQuestion(LoadResString("strSurgeryEpicrisisMsgClearText") & " " & LoadResString(4850)) = System.Windows.Forms.DialogResult.Yes Then

            txtBehPlan.Text = ""
            txtDiagnose.Text = ""
            txtKommentar.Text = ""
            txtJournal.Text = ""
            txtMedBeh.Text = ""
            txtPrognose.Text = ""
            txtNorrador.Text = ""
            ' The chooser fills only plan, diagnose and journal; the other boxes stay empty.
            Dim frm As New frmEpicrisisChooseText
            If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtBehPlan.Text = frm.strBehPlan
                txtDiagnose.Text = frm.strDiagnose
                txtJournal.Text = frm.strJournal
            End If
        End If
    End Sub

End Class
