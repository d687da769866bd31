' Left out: Reseptutskrift's handlers written for the shared EVENTS list (issue 14) that wait for NOSetItem/NOSetDBItem,
' which stand nowhere (see Reseptutskrift.Waiting.vb). A prescription chosen in the combo is read into the form
' (NOSetDBItem, as cmdEdit does after editing); one chosen in the selected list is shown (NOSetItem, as
' txtArrayDefault_Leave does).
Partial Friend Class Reseptutskrift

    Private Sub cboReceipt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboReceipt.SelectedIndexChanged
        If Not _updatingData And cboReceipt.SelectedIndex <> -1 Then
            NOSetDBItem(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboReceipt, cboReceipt.SelectedIndex))
        End If
    End Sub

    Private Sub lstReceiptSelected_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstReceiptSelected.SelectedIndexChanged
        If lstReceiptSelected.SelectedIndex <> -1 Then
            Dim selectedItem As Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem = lstReceiptSelected.SelectedItem
            NOSetItem(selectedItem.ItemData)
        End If
    End Sub

End Class
