' frmPosPayCardSelection, the choice modCAT.RegCAT and MainOpus.EnterManualPayment
' offer before a PosPay card payment when the terminal takes manual entry: the card in the terminal, the card number and
' expiry date keyed in (ManualEntry, which RegCAT reads as 1 and hands to OpusPosPay.PurchaseManual), or no card payment
' (None, -1: cancel, which RegCAT returns as -1).
Public Enum PosCardPaymentOptions
    None = -1
    CardInTerminal = 0
    ManualEntry = 1
End Enum

Public Class frmPosPayCardSelection
    Inherits OPUS.UI.General.frmBase

    Public Property SelectedPaymentOption As PosCardPaymentOptions = PosCardPaymentOptions.None
    Public Property CardNumber As String = ""
    Public Property ExpirationDate As String = ""

    Private Sub optManual_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optManual.CheckedChanged
        txtCardNumber.Enabled = optManual.Checked
        txtExpirationDate.Enabled = optManual.Checked
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If optManual.Checked Then
            ' A keyed card needs its number and expiry date (MMYY).
            If txtCardNumber.Text.Trim = "" Then txtCardNumber.Focus() : Exit Sub
            If txtExpirationDate.Text.Trim = "" Then txtExpirationDate.Focus() : Exit Sub
            CardNumber = txtCardNumber.Text.Trim
            ExpirationDate = txtExpirationDate.Text.Trim
            SelectedPaymentOption = PosCardPaymentOptions.ManualEntry
        Else
            SelectedPaymentOption = PosCardPaymentOptions.CardInTerminal
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        SelectedPaymentOption = PosCardPaymentOptions.None
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
