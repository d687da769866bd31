' Handlers of frmJrLinje's events that no piece holds (shared EVENTS list), written from their names (s4-forms2).
Partial Public Class frmJrLinje

    ' Avbryt (cancel) leaves the line editor without saving, as the cancel button of frmEndreJrBel does.
    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Me.Close()
    End Sub


    ' The number of treatments takes 1 to 99 only: a typed number selects its entry, anything else loses its last
    ' character (written for the shared EVENTS list as the same field of frmNoEndreRefusjon, a copy of this editor, does).
    Private Sub cboAntall_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAntall.TextChanged
        Dim sCombo As String = CType(Me.cboAntall, System.Windows.Forms.ComboBox).Text
        If sCombo Like "[1-9]" Or sCombo Like "[1-9][0-9]" Then
            For x As Short = 1 To 99
                If Microsoft.VisualBasic.Compatibility.VB6.GetItemString(Me.cboAntall, x) = sCombo Then
                    CType(Me.cboAntall, System.Windows.Forms.ComboBox).SelectedIndex = x
                    Exit For
                End If
            Next x
        Else
            If sCombo <> "" Then CType(Me.cboAntall, System.Windows.Forms.ComboBox).Text = Microsoft.VisualBasic.Left(sCombo, Len(sCombo) - 1)
        End If
        CType(Me.cboAntall, System.Windows.Forms.ComboBox).SelectionStart = Len(CType(Me.cboAntall, System.Windows.Forms.ComboBox).Text)
        CType(Me.cboAntall, System.Windows.Forms.ComboBox).SelectionLength = 0
    End Sub

    ' The Finnish hygienist's opening hours (evening/night double the hygienist refund) price the line again from its
    ' amount, as a new prescription date does (cboPrescrDate_ValueChanged; s6-e).
    Private Sub cboOpeningHours_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboOpeningHours.SelectedIndexChanged
        If IsNumeric(tBel.Text) Then
            Dim dBel As Double = CDbl(tBel.Text)
            SettFiPriser(dBel)
        End If
    End Sub
End Class
