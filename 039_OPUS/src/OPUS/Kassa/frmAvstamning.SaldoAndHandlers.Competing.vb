' Takes stock of a cash reconciliation. sInitSaldo sums the ledger amounts for each payment kind
' for the current business and writes them as one dated row into Saldo. The event handlers keep
' the reconciliation fields in step while the user edits. Picking a payment option changes the
' label, reloads values through sLaddaVärden and moves focus. Leaving an amount field recomputes
' the outgoing balance, and gsKund decides the sign of the difference.
' txtInbetCentralt_TextChanged checks each edit in place; its own rewrites of the text raise
' TextChanged again and are checked in turn.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
Partial Friend Class frmAvstämning
	Inherits OPUS.UI.General.frmBase

Private Sub sInitSaldo()
    Dim rs As ADODB.Recordset
    Dim sSQL As String
    Dim iSaldoKontant As Double
    Dim iSaldoBetalkort As Double
    Dim iSaldoCashkort As Double
    Dim iSaldoPostgiro As Double
    Dim iSaldoBankgiro As Double
    Dim sKontant As String
    Dim sBetalkort As String
    Dim sCashkort As String
    Dim sPostgiro As String
    Dim sBankgiro As String
    Dim iCharlocation As Short

    'Kontant
    sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
    ' gsBusiness_ID is joined into the SQL without quotes, so the text is used as a numeric
    ' literal.
    sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
    sSQL = sSQL & "(Kod = " & Str(10001S) & " OR Kod = " & Str(3001S) & ")"
    rs = New ADODB.Recordset
    ' The ADO constants 3 and 1 open a static, read-only cursor, which is enough to read the one
    ' aggregate row.
    rs.Open(sSQL, ConnOpus, 3, 1)

    iSaldoKontant = 0

    ' SUM without GROUP BY returns one row even when nothing matches, with a NULL value. The NULL
    ' check below covers that case, and the EOF branch only guards against an empty result.
    If rs.EOF Then

    Else

        If Not IsDbNull(rs.Fields(0).Value) Then
            If rs.Fields(0).Value <> 0 Then
                iSaldoKontant = CDbl(rs.Fields(0).Value)
            End If
        End If
    End If

    rs.Close()
    rs = Nothing

    'Betalkort
    sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
    sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
    sSQL = sSQL & "(Kod = " & Str(10002S) & " OR Kod = " & Str(3002S) & ")"
    rs = New ADODB.Recordset
    rs.Open(sSQL, ConnOpus, 3, 1)

    iSaldoBetalkort = 0
    If rs.EOF Then

    Else

        If Not IsDbNull(rs.Fields(0).Value) Then
            If rs.Fields(0).Value <> 0 Then
                iSaldoBetalkort = CDbl(rs.Fields(0).Value)
            End If
        End If
    End If

    rs.Close()
    rs = Nothing

    'Cashkort
    sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
    sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
    sSQL = sSQL & "(Kod = " & Str(10003S) & " OR Kod = " & Str(3003S) & ")"
    rs = New ADODB.Recordset
    rs.Open(sSQL, ConnOpus, 3, 1)

    iSaldoCashkort = 0
    If rs.EOF Then

    Else

        If Not IsDbNull(rs.Fields(0).Value) Then
            If rs.Fields(0).Value <> 0 Then
                iSaldoCashkort = CDbl(rs.Fields(0).Value)
            End If
        End If

    End If

    rs.Close()
    rs = Nothing

    'Postgiro
    sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
    sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
    sSQL = sSQL & "(Kod = " & Str(10005S) & " OR Kod = " & Str(3005S) & ")"
    rs = New ADODB.Recordset
    rs.Open(sSQL, ConnOpus, 3, 1)

    iSaldoPostgiro = 0
    If rs.EOF Then

    Else

        If Not IsDbNull(rs.Fields(0).Value) Then
            If rs.Fields(0).Value <> 0 Then
                iSaldoPostgiro = CDbl(rs.Fields(0).Value)
            End If
        End If

    End If

    rs.Close()
    rs = Nothing

    'Bankgiro
    sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
    sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
    sSQL = sSQL & "(Kod = " & Str(10004S) & " OR Kod = " & Str(3004S) & ")"
    rs = New ADODB.Recordset
    rs.Open(sSQL, ConnOpus, 3, 1)

    iSaldoBankgiro = 0
    If rs.EOF Then

    Else

        If Not IsDbNull(rs.Fields(0).Value) Then
            If rs.Fields(0).Value <> 0 Then
                iSaldoBankgiro = CDbl(rs.Fields(0).Value)
            End If
        End If

    End If

    rs.Close()
    rs = Nothing

    ' CStr follows the current culture, so under a comma-decimal locale 1234.5 becomes "1234,5".
    ' The Mid statement overwrites one character at the comma, which gives "1234.5" and keeps the
    ' value a valid SQL numeric literal.
    sKontant = CStr(iSaldoKontant)
    'Put a default format for all users
    iCharlocation = InStr(sKontant, ",")
    If iCharlocation Then Mid(sKontant, iCharlocation, Len(sKontant)) = "."

    sBetalkort = CStr(iSaldoBetalkort)
    iCharlocation = InStr(sBetalkort, ",")
    If iCharlocation Then Mid(sBetalkort, iCharlocation, Len(sBetalkort)) = "."

    sCashkort = CStr(iSaldoCashkort)
    iCharlocation = InStr(sCashkort, ",")
    If iCharlocation Then Mid(sCashkort, iCharlocation, Len(sCashkort)) = "."

    sPostgiro = CStr(iSaldoPostgiro)
    iCharlocation = InStr(sPostgiro, ",")
    If iCharlocation Then Mid(sPostgiro, iCharlocation, Len(sPostgiro)) = "."

    sBankgiro = CStr(iSaldoBankgiro)
    iCharlocation = InStr(sBankgiro, ",")
    If iCharlocation Then Mid(sBankgiro, iCharlocation, Len(sBankgiro)) = "."

    sSQL = "INSERT INTO Saldo ([Business_ID] ,[Datum],"
    sSQL = sSQL & "[Kontant] ,[Betalkort] ,[Cashkort] ,[Postgiro] ,[Bankgiro]) "
    sSQL = sSQL & "Values("
    ' Val turns the business id text into a number for the Business_ID column.
    sSQL = sSQL & Val(gsBusiness_ID) & ", "
    ' Datum is written as a quoted eight-digit year-month-day string built from the current date
    ' and time.
    sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "',"
    sSQL = sSQL & sKontant & ", "
    sSQL = sSQL & sBetalkort & ", "
    sSQL = sSQL & sCashkort & ", "
    sSQL = sSQL & sPostgiro & ", "
    sSQL = sSQL & sBankgiro & ")"
    ConnOpus.Execute((sSQL))

End Sub


    Private Sub frmAvstämning_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        
	End Sub

	
	''' <summary>
	''' CheckedChanged fires both for the option being cleared and for the one being set. The
	''' Checked test limits the work to the newly selected option.
	''' </summary>
	Private Sub optBankgiro_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBankgiro.CheckedChanged
		If eventSender.Checked Then
			If optBankgiro.Checked Then
				lblInbetCentralt.Text = LoadResString(144)
				sLaddaVärden()
				txtInbetCentralt.Focus()
			End If
		End If
	End Sub
	
	Private Sub optBetalkort_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBetalkort.CheckedChanged
		If eventSender.Checked Then
			If optBetalkort.Checked Then
				lblInbetCentralt.Text = LoadResString(145)
				sLaddaVärden()
				txtInbetCentralt.Focus()
			End If
		End If
	End Sub
	
	Private Sub optCashkort_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCashkort.CheckedChanged
		If eventSender.Checked Then
			If optCashkort.Checked Then
				lblInbetCentralt.Text = LoadResString(146)
				sLaddaVärden()
				txtInbetCentralt.Focus()
			End If
		End If
	End Sub
	
	''' <summary>
	''' The label texts depend on gsKund, and an unlisted customer code leaves both labels
	''' unchanged. After reloading, HLL and NO put the cursor on the central payment field; every
	''' other code puts it on the difference field.
	''' </summary>
	Private Sub optKontant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optKontant.CheckedChanged
		If eventSender.Checked Then
			If optKontant.Checked Then
				Select Case gsKund
					Case "HLL"
						lblKassadiff.Text = LoadResString(54)
						lblInbetCentralt.Text = LoadResString(136)
					Case "NO"
						
						lblKassadiff.Text = LoadResString(54)
						lblInbetCentralt.Text = LoadResString(136)
					Case "PTJC"
						lblKassadiff.Text = LoadResString(127)
						lblInbetCentralt.Text = LoadResString(126)
					Case "PTJL"
						lblKassadiff.Text = LoadResString(127)
						lblInbetCentralt.Text = LoadResString(126)
				End Select
				sLaddaVärden()
				If gsKund = "HLL" Or gsKund = "NO" Then
					txtInbetCentralt.Focus()
				Else
					txtDifferens.Focus()
				End If
			End If
		End If
	End Sub
	
	Private Sub optPostgiro_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPostgiro.CheckedChanged
		If eventSender.Checked Then
			If optPostgiro.Checked Then
				lblInbetCentralt.Text = LoadResString(153)
				sLaddaVärden()
				txtInbetCentralt.Focus()
			End If
		End If
	End Sub
	
	''' <summary>
	''' sLaddaVärden reloads first. sTomDatum keeps the last end date seen, so the save buttons are
	''' enabled only when the picker text differs from it; choosing the same date again changes
	''' nothing.
	''' </summary>
	Private Sub SSDateComboTom_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSDateComboTom.ValueChanged
		sLaddaVärden()
		
		If sTomDatum <> SSDateComboTom.Text Then
			sTomDatum = SSDateComboTom.Text
			cmdSpara.Enabled = True
			cmdSparaSkriv.Enabled = True
		End If
	End Sub
	''' <summary>
	''' Has no Handles clause. It passes the click on to the Change logic with the picker as sender.
	''' </summary>
	Private Sub SSDateComboTom_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		SSDateComboTom_Change(SSDateComboTom, New System.EventArgs())
	End Sub

	''' <summary>
	''' Repeats the Change logic when focus leaves the picker, so a date typed without raising
	''' ValueChanged still counts.
	''' </summary>
	Private Sub SSDateComboTom_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSDateComboTom.Leave
		sLaddaVärden()
		
		If sTomDatum <> SSDateComboTom.Text Then
			sTomDatum = SSDateComboTom.Text
			cmdSpara.Enabled = True
			cmdSparaSkriv.Enabled = True
		End If
	End Sub

	

	
	''' <summary>
	''' Selecting the whole text on entry makes the next keystroke replace the value instead of
	''' adding to it.
	''' </summary>
	Private Sub txtDifferens_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDifferens.Enter
		txtDifferens.SelectionStart = 0
		txtDifferens.SelectionLength = Len(txtDifferens.Text)
		
	End Sub
	
	''' <summary>
	''' The key code goes through pEndastPris. If it is 0 afterwards, the keystroke is marked
	''' handled and never reaches the box.
	''' </summary>
	Private Sub txtDifferens_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDifferens.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Call pEndastPris(KeyAscii)
		
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Formats the difference to two decimals, then recomputes the outgoing balance. With converted
	''' values of 1000 on hand, 800 paid in and 5 as difference, HLL and NO give 1000 - 800 + 5 =
	''' 205, and other customers give 195.
	''' </summary>
	Private Sub txtDifferens_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDifferens.Leave
		Dim iTmp As Double
		
		'UPGRADE_WARNING: Format has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		txtDifferens.Text = VB6.Format(txtDifferens.Text, "#0.00")
		
		If gsKund = "HLL" Or gsKund = "NO" Then
			iTmp = KrÖre((txtBehållning.Text)) - KrÖre((txtInbetCentralt.Text)) + KrÖre((txtDifferens.Text))
		Else
			iTmp = KrÖre((txtBehållning.Text)) - KrÖre((txtInbetCentralt.Text)) - KrÖre((txtDifferens.Text))
		End If
		'UPGRADE_WARNING: Format has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		txtUtgåendeSaldo.Text = VB6.Format(iTmp, "#0.00")
	End Sub
	
	''' <summary>
	''' Each check below that rewrites the text raises this handler again. The Exit Sub calls stop
	''' the current pass, so the rewritten text is checked fresh on the next call.
	''' </summary>
	Private Sub txtInbetCentralt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInbetCentralt.TextChanged
		Dim sTmp As VB6.FixedLengthString
        sTmp = New VB6.FixedLengthString(1)
		
		sTmp.Value = ""
		
		' bAvbryt is a one-shot flag. When it is set, one pass of validation is skipped: the flag
		' is cleared and the text is only selected.
		If bAvbryt Then
			bAvbryt = False
			txtInbetCentralt.SelectionStart = 0
			txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
			Exit Sub
		End If
		
		' An emptied box becomes "0,00" in comma-decimal form, and the text is selected so that
		' typing overwrites it.
		If txtInbetCentralt.Text = "" Then
			txtInbetCentralt.Text = "0,00"
			'UPGRADE_WARNING: Format has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
			txtInbetCentralt.Text = VB6.Format(txtInbetCentralt.Text, "#0.00")
			txtInbetCentralt.SelectionStart = 0
			txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
		End If
		
		If txtInbetCentralt.Text = "0,00" Then
			txtInbetCentralt.SelectionStart = 0
			txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
		End If

		' A lone minus sign is stripped after a message. That leaves empty text, which the next
		' pass turns into "0,00".
		If txtInbetCentralt.Text = "-" Then
			MsgBox(LoadResString("Error_LargerThenZero"), MsgBoxStyle.Information, "KassaDagbok")
			txtInbetCentralt.Text = Replace(txtInbetCentralt.Text, "-", "")
			txtInbetCentralt.SelectionStart = 0
			txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
		End If
		
		
		' Any space anywhere is rejected, and every space is removed.
		If InStr(txtInbetCentralt.Text, " ") Then
			MsgBox(LoadResString("Error_MustBeNumbers"), MsgBoxStyle.Information, "KassaDagbok")
			txtInbetCentralt.Text = Replace(txtInbetCentralt.Text, " ", "")
			txtInbetCentralt.SelectionStart = 0
			txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
			Exit Sub
		End If
		
		' Non-numeric text: a single bad character resets the box to "0,00". For longer text, the
		' code checks the part before the last character. If that part already has a comma, the
		' last character is dropped, so "1,5x" becomes "1,5". Otherwise a last character that is
		' neither a digit nor a comma is removed everywhere it occurs, so "12a" becomes "12".
		If Not IsNumeric(txtInbetCentralt.Text) Then
			If Len(txtInbetCentralt.Text) = 1 Then
				MsgBox(LoadResString("Error_MustBeNumbers"), MsgBoxStyle.Information, "KassaDagbok")
				txtInbetCentralt.Text = "0,00"
				txtInbetCentralt.SelectionStart = 0
				txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
				Exit Sub
			Else
				If Len(txtInbetCentralt.Text) > 1 Then
					sTmp.Value = VB.Right(txtInbetCentralt.Text, 1)
					If InStr(VB.Left(txtInbetCentralt.Text, Len(txtInbetCentralt.Text) - 1), ",") Then
						MsgBox(LoadResString("Error_MustBeNumbers"), MsgBoxStyle.Information, "KassaDagbok")
						txtInbetCentralt.Text = VB.Left(txtInbetCentralt.Text, Len(txtInbetCentralt.Text) - 1)
						txtInbetCentralt.SelectionStart = 0
						txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
						Exit Sub
					Else
						If Not IsNumeric(sTmp.Value) And Not sTmp.Value = "," Then
							MsgBox(LoadResString("Error_MustBeNumbers"), MsgBoxStyle.Information, "KassaDagbok")
							txtInbetCentralt.Text = Replace(txtInbetCentralt.Text, sTmp.Value, "")
							txtInbetCentralt.SelectionStart = 0
							txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
							Exit Sub
						End If
					End If
				End If
			End If
		End If

        ' The cap applies only once Loaded is set, so values filled in while the form loads are
        ' not rejected. The payment may not exceed counted cash minus change: with 1000 counted
        ' and 200 change, anything above 800 resets to "0,00".
        If Loaded Then
            If modCommon.BNum(txtInbetCentralt.Text) > modCommon.BNum(txtOpptaltKasse.Text) - modCommon.BNum(txtChange.Text) Then
                MsgBox(LoadResString("frmAvstamning_msg_paymentbank"), MsgBoxStyle.Information, "KassaDagbok")
                txtInbetCentralt.Text = "0,00"
                txtInbetCentralt.SelectionStart = 0
                txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
                Exit Sub
            End If
        End If

        ' The outgoing balance is counted cash minus payment, and this result is not formatted.
        ' When the payment is 0, the balance is the counted amount if that is positive, or a
        ' formatted 0.00 otherwise.
        txtUtgåendeSaldo.Text = BNum(txtOpptaltKasse.Text) - BNum(txtInbetCentralt.Text)
        If BNum(txtInbetCentralt.Text) = 0 Then
            If BNum(txtOpptaltKasse.Text) > 0 Then
                txtUtgåendeSaldo.Text = BNum(txtOpptaltKasse.Text)
            Else
                txtUtgåendeSaldo.Text = "0"
                txtUtgåendeSaldo.Text = VB6.Format(BNum(txtUtgåendeSaldo.Text), "#0.00")
            End If
        End If
    End Sub
	
	Private Sub txtInbetCentralt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInbetCentralt.Enter
		txtInbetCentralt.SelectionStart = 0
		txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
	End Sub
	
	''' <summary>
	''' The character is written back unchanged, so only a key whose code is 0 ends up handled.
	''' </summary>
	Private Sub txtInbetCentralt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInbetCentralt.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' An empty box becomes "0" before formatting. The balance is then recomputed with the same
	''' customer-dependent sign as in txtDifferens_Leave. The final Format applies "#0.00" again to
	''' the text already formatted above.
	''' </summary>
	Private Sub txtInbetCentralt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInbetCentralt.Leave
		Dim iTmp As Double
		
		If txtInbetCentralt.Text = "" Then
			txtInbetCentralt.Text = CStr(0)
		End If
		
		'UPGRADE_WARNING: Format has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		txtInbetCentralt.Text = VB6.Format(txtInbetCentralt.Text, "#0.00")
		
		If gsKund = "HLL" Or gsKund = "NO" Then
			iTmp = KrÖre((txtBehållning.Text)) - KrÖre((txtInbetCentralt.Text)) + KrÖre((txtDifferens.Text))
		Else
			iTmp = KrÖre((txtBehållning.Text)) - KrÖre((txtInbetCentralt.Text)) - KrÖre((txtDifferens.Text))
		End If
		'UPGRADE_WARNING: Format has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		txtUtgåendeSaldo.Text = VB6.Format(iTmp, "#0.00")
		
		'UPGRADE_WARNING: Format has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		txtInbetCentralt.Text = VB6.Format(txtInbetCentralt.Text, "#0.00")
	End Sub
End Class
End Namespace
