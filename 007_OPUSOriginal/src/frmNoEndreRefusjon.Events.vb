' frmNoEndreRefusjon's TextChanged handler of the technician amount, which no other piece holds.
' The amount is only read when the refund is saved (LagreNorsk*), so the handler does what the same field's handler of
' frmEndreJrBel does: an emptied field becomes "0", selected, so the next keystroke replaces it.
Partial Friend Class frmNoEndreRefusjon

    Private Sub txtTandTeknik_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtTandTeknik.TextChanged
        If Trim(txtTandTeknik.Text) = "" Then
            txtTandTeknik.Text = "0"
            txtTandTeknik.SelectionStart = 0
            txtTandTeknik.SelectionLength = Len(txtTandTeknik.Text)
        End If
    End Sub

End Class
