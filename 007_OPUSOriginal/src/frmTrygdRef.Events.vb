Option Strict Off
Option Explicit On
' frmTrygdRef's handlers that no piece holds (shared EVENTS list, issue 14), written from their names and the form's
' code. A double click on a refund code puts it into the chosen list, as a double click on a diagnosis does (the
' text cut to 68 characters, as the load puts saved codes back; at most 19 lines, Takst0 to Takst18); a double click
' on a chosen diagnosis or code takes it out of its list again.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmTrygdRef

    Private Sub RefLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RefLst.DoubleClick
        If RefLst.SelectedIndex = -1 Then Exit Sub
        If VRefLst.Items.Count < 19 Then
            VRefLst.Items.Add(New VB6.ListBoxItem(Strings.Left(VB6.GetItemString(RefLst, RefLst.SelectedIndex), 68), VB6.GetItemData(RefLst, RefLst.SelectedIndex)))
        Else
            OPUS.UI.General.UserMessage.ShowWarning(Me, "Du kan velge maksimum 19 takstlinjer")
        End If
    End Sub

    Private Sub VDiagLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VDiagLst.DoubleClick
        If VDiagLst.SelectedIndex <> -1 Then VDiagLst.Items.RemoveAt(VDiagLst.SelectedIndex)
    End Sub

    Private Sub VRefLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VRefLst.DoubleClick
        If VRefLst.SelectedIndex <> -1 Then VRefLst.Items.RemoveAt(VRefLst.SelectedIndex)
    End Sub

End Class
