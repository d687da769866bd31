' Reseptutskrift's handlers of the shared EVENTS list, after their names and the form's code. The medicament scroll bar
' picks which of the two prescriptions the shared fields show (SetValues reads its value). Norway's add button does what
' NewNormal does for Norway: the prescription dialog, and on OK the new prescription goes into the current list and the
' data is fetched again. A prescription chosen in the combo is read into the form (NOSetDBItem, as cmdEdit does after
' editing); one chosen in the selected list is shown (NOShowItem).
Partial Friend Class Reseptutskrift

    Private Sub scrollMedicament_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles scrollMedicament.Scroll
        SetValues()
    End Sub

    Private Sub cmdNorwayAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNorwayAdd.Click
        Try
            If OkToLeave(True) Then
                Dim R2 As New Resept2
                If R2.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    AddNewPrescriptionToCurrentList(R2.ID)
                    HentData()
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.cmdNorwayAdd_Click")
        End Try
    End Sub

    Private Sub cboReceipt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboReceipt.SelectedIndexChanged
        If Not _updatingData And cboReceipt.SelectedIndex <> -1 Then
            NOSetDBItem(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboReceipt, cboReceipt.SelectedIndex))
        End If
    End Sub

    Private Sub lstReceiptSelected_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstReceiptSelected.SelectedIndexChanged
        If lstReceiptSelected.SelectedIndex <> -1 Then
            Dim selectedItem As Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem = lstReceiptSelected.SelectedItem
            NOShowItem(selectedItem.ItemData)
        End If
    End Sub

End Class
