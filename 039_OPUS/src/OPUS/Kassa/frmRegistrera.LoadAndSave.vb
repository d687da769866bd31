Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
' The tab resets that cmdAvbryt calls (pInitInköp ...) and the handlers of the events the designer wires and no
' other piece handles. The saves go to
' modRegistrere's Lagre* functions and to the form's own SparaInköp/InngaendeSaldo.
Partial Friend Class frmRegistrera

    ''' <summary>
    ''' The texts and account lists are set up first. The pInit* resets then clear every tab,
    ''' including the combo selections, so the form opens with empty entries.
    ''' </summary>
    Private Sub frmRegistrera_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Translate()
        FyllKontoNorge()
        initUltraComboKonto()
        initUltraComboKontoInt()
        initUltraComboKontoKost()

        pInitInköp()
        pInitIntäkter()
        pInitKostnader()
        pInitOvriga()
        pInitChange()

        ' Takes the receipt number from modUpdate once, when the form loads.
        nKvittoNr = modUpdate._nKvittoNr
    End Sub

    Private Sub frmRegistrera_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stops Timer1 so that it does not tick after the form has closed.
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Switching tabs keeps what was typed on the other tabs (see cmdAvbryt_Click); the amount of the chosen tab
    ''' gets the focus.
    ''' </summary>
    Private Sub SSTabRegistrera_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTabRegistrera.SelectedIndexChanged
        ' With no tab selected there is no amount box to focus.
        If SSTabRegistrera.SelectedTab Is Nothing Then Exit Sub
        ' Tabs are matched by name, so their order can change: the Ovriga fields sit on the
        ' other-income tab, the Int fields on deposit/withdrawal and the Kost fields on the
        ' starting-amount tab.
        Select Case SSTabRegistrera.SelectedTab.Name
            Case _SSTabRegistrera_Purchase.Name
                txtInköp.Focus()
            Case _SSTabRegistrera_OtherIncome.Name
                txtBeloppOvriga.Focus()
            Case _SSTabRegistrera_DepositWithdrawal.Name
                txtBeloppInt.Focus()
            Case _SSTabRegistrera_StartingAmount.Name
                txtBeloppKost.Focus()
            Case _SSTabRegistrera_ChangeAmount.Name
                txtBeloppChange.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Books the entry of the open tab and, when it went through, clears that tab for the next one.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' Each case resets its tab only when its Lagre* call returned True, so a refused entry
        ' stays on screen for correction.
        Dim bSaved As Boolean = False

        Select Case SSTabRegistrera.SelectedTab.Name
            Case _SSTabRegistrera_Purchase.Name
                ' SparaInköp shows what is missing; the purchase is booked only when nothing is.
                SparaInköp()
                ' txtInköp, the unit price and an account must all be given; a blank or missing
                ' one ends here without booking.
                If Trim(txtInköp.Text) = "" Or Trim(txtAprisInköp.Text) = "" Or ultraComboKonto.SelectedRow Is Nothing Then Exit Sub
                ' Spaces are stripped from the price because txtAprisInköp_Leave groups its digits
                ' with spaces. The account is passed by its ExternNo cell.
                bSaved = LagreInnkjop(txtInköp.Text, Replace(txtAprisInköp.Text, " ", ""), CStr(ultraComboKonto.SelectedRow.Cells("ExternNo").Value))
                If bSaved Then pInitInköp()

            Case _SSTabRegistrera_OtherIncome.Name
                ' Other income needs an account from ultraComboKontoKost, and LoadResString(802)
                ' is the message shown without one.
                If ultraComboKontoKost.SelectedRow Is Nothing Then
                    MsgBox(LoadResString(802), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' The date goes as eight digits, year then month then day, and the payment as the
                ' combo's selected index.
                bSaved = LagreOvrigaIntakter(txtTextOvriga.Text, Replace(txtBeloppOvriga.Text, " ", ""), CStr(ultraComboKontoKost.SelectedRow.Cells("ExternNo").Value), cboPayment.SelectedIndex, VB6.Format(dtpDatumOvriga.Value, "yyyymmdd"))
                If bSaved Then pInitIntäkter()

            Case _SSTabRegistrera_DepositWithdrawal.Name
                If ultraComboInt.SelectedRow Is Nothing Then
                    MsgBox(LoadResString(802), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' A deposit or withdrawal passes both the ExternNo and the InternNo cell of its
                ' account row.
                bSaved = LagreInnskuddUttak(txtTextInt.Text, Replace(txtBeloppInt.Text, " ", ""), CStr(ultraComboInt.SelectedRow.Cells("ExternNo").Value), BStr(ultraComboInt.SelectedRow.Cells("InternNo").Value))
                If bSaved Then pInitKostnader()

            Case _SSTabRegistrera_StartingAmount.Name
                ' InngaendeSaldo books txtBeloppKost and shows its own error.
                InngaendeSaldo()
                ' Runs whether or not InngaendeSaldo booked the amount, so the starting-amount tab
                ' is always cleared.
                pInitOvriga()

            Case _SSTabRegistrera_ChangeAmount.Name
                ' The change amount needs no account, only its text and amount.
                bSaved = LagreChange(txtTextChange.Text, Replace(txtBeloppChange.Text, " ", ""))
                If bSaved Then pInitChange()
        End Select
    End Sub

    Private Sub cmdStäng_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStäng.Click
        Me.Close()
    End Sub

    Private Sub txtAprisInköp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAprisInköp.KeyPress
        ' pEndastPris gets the key's code and may change it. A result of 0 marks the key handled
        ' so it never reaches the box; any other code replaces the typed character.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call pEndastPris(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtAprisInköp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAprisInköp.Leave
        If txtAprisInköp.Text <> "" Then
            ' Groups the digits in threes with spaces and keeps two decimals, so 1234.5 shows as 1
            ' 234.50 with the culture's decimal sign.
            txtAprisInköp.Text = VB6.Format(txtAprisInköp.Text, "### ### ### ##0.00")
        End If
    End Sub

    ' A chosen account moves on to the amount of its tab.
    Private Sub ultraComboKonto_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles ultraComboKonto.RowSelected
        ' Events without a row, as when a reset clears the selection, move no focus.
        If e.Row IsNot Nothing Then txtAprisInköp.Focus()
    End Sub

    Private Sub ultraComboInt_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles ultraComboInt.RowSelected
        If e.Row IsNot Nothing Then txtBeloppInt.Focus()
    End Sub

    Private Sub ultraComboKontoStart_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles ultraComboKontoStart.RowSelected
        If e.Row IsNot Nothing Then txtBeloppKost.Focus()
    End Sub

    ' The tab resets: empty entry fields, today's date, the business's cost centre and name.
    Private Sub pInitInköp()
        txtAnsvarInköp.Text = gsCostCenter
        txtNamnInköp.Text = gsName
        txtInköp.Text = ""
        txtAprisInköp.Text = ""
        txtMomsInköp.Text = ""
        ultraComboKonto.SelectedRow = Nothing
        ' Cash is the default payment of a new purchase.
        optKontantInköp.Checked = True
    End Sub

    Private Sub pInitIntäkter()
        txtAnsvarOvriga.Text = gsCostCenter
        txtNamnOvriga.Text = gsName
        txtBeloppOvriga.Text = ""
        txtTextOvriga.Text = ""
        dtpDatumOvriga.Value = Now
        ultraComboKontoKost.SelectedRow = Nothing
    End Sub

    Private Sub pInitKostnader()
        txtAnsvarInt.Text = gsCostCenter
        txtNamnInt.Text = gsName
        txtBeloppInt.Text = ""
        txtTextInt.Text = ""
        SSDateInt.Value = Now
        ' Clearing the account forces a new choice before the next save, which cmdSave_Click
        ' checks before booking.
        ultraComboInt.SelectedRow = Nothing
    End Sub

    Private Sub pInitOvriga()
        txtAnsvarKost.Text = gsCostCenter
        txtNamnKost.Text = gsName
        txtBeloppKost.Text = ""
        txtTextKost.Text = ""
        ' Only the text fields and the date are reset here; ultraComboKontoStart keeps its
        ' selected row.
        SSDateKost.Value = Now
    End Sub

    Private Sub pInitChange()
        txtAnsvarChange.Text = gsCostCenter
        txtNamnChange.Text = gsName
        txtBeloppChange.Text = ""
        ' The change tab has no date or account to reset, only its amount and text.
        txtTextChange.Text = ""
    End Sub

End Class
End Namespace
