Option Strict Off
Option Explicit On
' Left out: frm_Tekniker's handlers written for the shared EVENTS list (issue 14) that wait with HentData/LagreData
' (frm_Tekniker.Gaps.vb: ComputerSettings.iVis_Fullt_Fodselnummer_*, PASIENT, HentTannMerk/LagreTannMerk/
' HentTeknikerSeddelTil_ stand nowhere). Save and Find save and fetch the order; the timer (enabled, one second) fetches
' the order once after the form is shown, as frm_TraumeU's timer starts its form; closing a changed order asks whether
' to save it first (IsDirty, as the field handlers set it; the question of Reseptutskrift's OkToLeave).
Partial Friend Class frm_Tekniker

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        LagreData()
    End Sub

    Private Sub cmdFinn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinn.Click
        HentData()
    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        If Timer1.Enabled Then
            Timer1.Enabled = False
            HentData()
        End If
    End Sub

    Private Sub frm_Tekniker_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If IsDirty Then
            Select Case OPUS.UI.General.UserMessage.ShowWarningQuestionCancel(Me, LoadResString(5416))
                Case System.Windows.Forms.DialogResult.Yes
                    LagreData()
                Case System.Windows.Forms.DialogResult.Cancel
                    eventArgs.Cancel = True
            End Select
        End If
    End Sub

End Class
