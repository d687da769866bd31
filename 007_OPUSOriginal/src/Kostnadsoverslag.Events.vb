' Kostnadsoverslag's handlers of the shared EVENTS list, after their names and the form's code. Edit opens a saved
' estimate for change (SetEditMode, which the load calls with False for a saved one). The estimate stores one ATB
' (CostEstimate.ATB, read back as one number), so checking one ATB box clears the other. Validera mot FK: there is no
' validation of an estimate; it opens the TVR 2008 list, as the journal's cmdTVR2008List does. Hent tekster fetches the
' estimate's texts (notes, header, print text) and rows again, as the form's reload does.
Partial Friend Class Kostnadsoverslag

    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
        SetEditMode(True)
    End Sub

    Private Sub chkATB1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkATB1.CheckedChanged
        If chkATB1.Checked Then chkATB2.Checked = False
    End Sub

    Private Sub chkATB2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkATB2.CheckedChanged
        If chkATB2.Checked Then chkATB1.Checked = False
    End Sub

    Private Sub cmdTVR2008_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTVR2008.Click
        OPUS.Global.OpusGlobal.Instance().OpenSeTVR2008List(eventSender, New OPUS.Global.OpenTVR008ListEventArgs(False, "", False))
    End Sub

    Private Sub cmdGetTexts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetTexts.Click
        Kostnadsoverslag_Reload()
    End Sub

End Class
