' Keeps the form's payment-type choice, to-date and amount fields in step, and writes
' per-payment-type balances to Saldo. sInitSaldo sums TransReg amounts for five pairs of codes and
' inserts one Saldo row for the business, dated today. Choosing a payment-type radio button
' relabels the fields and reloads values through sLaddaVärden. Changing or leaving the to-date
' also reloads, and it enables the save buttons once the date text differs from the last one seen.
' Edits to txtInbetCentralt are checked on every change, and those checks can rewrite the text and
' so re-enter the handler. Leaving either amount field reformats it and recomputes
' txtUtgåendeSaldo.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
Partial Friend Class frmAvstämning
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' When True, the next txtInbetCentralt text change skips all validation and only reselects the
	''' text, and that handler then clears the flag.
	''' </summary>
	Private bAvbryt As Boolean
	''' <summary>
	''' Last to-date text seen by the date handlers. A different date text replaces it and enables
	''' both save buttons, so repeated events for the same date only reload values.
	''' </summary>
	Private sTomDatum As String
	''' <summary>
	''' Gates the check in txtInbetCentralt_TextChanged that caps the paid-in amount at the counted
	''' amount minus txtChange.
	''' </summary>
	Private Loaded As Boolean

	Public WithEvents cmdSpara As OPUS.UI.General.OpusButton
	Public WithEvents cmdSparaSkriv As OPUS.UI.General.OpusButton
	Public WithEvents lblInbetCentralt As System.Windows.Forms.Label
	Public WithEvents lblKassadiff As System.Windows.Forms.Label
	Public WithEvents optBankgiro As System.Windows.Forms.RadioButton
	Public WithEvents optPostgiro As System.Windows.Forms.RadioButton
	Public WithEvents optCashkort As System.Windows.Forms.RadioButton
	Public WithEvents optBetalkort As System.Windows.Forms.RadioButton
	Public WithEvents optKontant As System.Windows.Forms.RadioButton
	Friend WithEvents SSDateComboTom As OPUS.UI.General.OpusDateTimePickerNullable
	Public WithEvents txtChange As System.Windows.Forms.TextBox

	Private Sub sInitSaldo()
		Dim sSQLSaldo As String
		Dim rsRec As ADODB.Recordset
		Dim i As Double
		Dim j As Double
		Dim k As Double
		Dim l As Double
		Dim m As Double
		' Str puts a leading space before a positive number, giving " 10001", which still reads as
		' a number inside the SQL comparison.
		sSQLSaldo = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
		sSQLSaldo = sSQLSaldo & "Business_ID=" & gsBusiness_ID & " AND "
		sSQLSaldo = sSQLSaldo & "(Kod = " & Str(10001) & " OR Kod = " & Str(3001) & ")"

		rsRec = New ADODB.Recordset
		rsRec.Open(sSQLSaldo, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

		' The EOF branch is empty, so with no row i keeps 0.
		If rsRec.EOF Then
		Else
			If Not IsDBNull(rsRec.Fields(0).Value) Then
				If rsRec.Fields(0).Value <> 0 Then
					i = rsRec.Fields(0).Value
				End If
			End If
		End If

		rsRec.Close()
		'UPGRADE_NOTE: Object rsRec may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		rsRec = Nothing
		sSQLSaldo = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
		sSQLSaldo = sSQLSaldo & "Business_ID=" & gsBusiness_ID & " AND "
		sSQLSaldo = sSQLSaldo & "(Kod = " & Str(10002) & " OR Kod = " & Str(3002) & ")"

		rsRec = New ADODB.Recordset
		rsRec.Open(sSQLSaldo, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

		If rsRec.EOF Then
		Else
			If Not IsDBNull(rsRec.Fields(0).Value) Then
				If rsRec.Fields(0).Value <> 0 Then
					j = rsRec.Fields(0).Value
				End If
			End If
		End If
		rsRec.Close()
		'UPGRADE_NOTE: Object rsRec may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		rsRec = Nothing
		sSQLSaldo = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
		sSQLSaldo = sSQLSaldo & "Business_ID=" & gsBusiness_ID & " AND "
		sSQLSaldo = sSQLSaldo & "(Kod = " & Str(10003) & " OR Kod = " & Str(3003) & ")"

		rsRec = New ADODB.Recordset
		rsRec.Open(sSQLSaldo, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

		If rsRec.EOF Then
		Else
			If Not IsDBNull(rsRec.Fields(0).Value) Then
				If rsRec.Fields(0).Value <> 0 Then
					k = rsRec.Fields(0).Value
				End If
			End If
		End If
		rsRec.Close()
		'UPGRADE_NOTE: Object rsRec may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		rsRec = Nothing
		sSQLSaldo = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
		sSQLSaldo = sSQLSaldo & "Business_ID=" & gsBusiness_ID & " AND "
		sSQLSaldo = sSQLSaldo & "(Kod = " & Str(10005) & " OR Kod = " & Str(3005) & ")"

		rsRec = New ADODB.Recordset
		rsRec.Open(sSQLSaldo, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

		If rsRec.EOF Then
		Else
			If Not IsDBNull(rsRec.Fields(0).Value) Then
				If rsRec.Fields(0).Value <> 0 Then
					l = rsRec.Fields(0).Value
				End If
			End If
		End If
		rsRec.Close()
		'UPGRADE_NOTE: Object rsRec may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		rsRec = Nothing
		sSQLSaldo = "SELECT SUM(Belopp) FROM TransReg WHERE (Status = 'A' or Status = 'I') AND "
		sSQLSaldo = sSQLSaldo & "Business_ID=" & gsBusiness_ID & " AND "
		sSQLSaldo = sSQLSaldo & "(Kod = " & Str(10004) & " OR Kod = " & Str(3004) & ")"

		rsRec = New ADODB.Recordset
		rsRec.Open(sSQLSaldo, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

		If rsRec.EOF Then
		Else
			If Not IsDBNull(rsRec.Fields(0).Value) Then
				If rsRec.Fields(0).Value <> 0 Then
					m = rsRec.Fields(0).Value
				End If
			End If
		End If
		rsRec.Close()
		'UPGRADE_NOTE: Object rsRec may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		rsRec = Nothing

		' This column order decides where each sum goes: i to Kontant, j to Betalkort, k to
		' Cashkort, l to Postgiro and m to Bankgiro.
		sSQLSaldo = "INSERT INTO Saldo ([Business_ID] ,[Datum],[Kontant] ,[Betalkort] ,[Cashkort] ,[Postgiro] ,[Bankgiro]) Values("
		sSQLSaldo = sSQLSaldo & Val(gsBusiness_ID) & ", "
		' Datum is written as an eight-digit year-month-day string literal, not as a date value.
		sSQLSaldo = sSQLSaldo & "'" & VB6.Format(Now, "yyyymmdd") & "',"
		' CStr follows the current culture and may produce a decimal comma. The first comma is
		' swapped for a point so SQL reads a number, turning 1234,5 into 1234.5. InStr returns 0
		' when there is no comma, and If nPos treats 0 as False.
		Dim s As String = CStr(i)
		Dim nPos As Short = InStr(s, ",")
		If nPos Then Mid(s, nPos) = "."
		sSQLSaldo = sSQLSaldo & s & ", "
		s = CStr(j)
		nPos = InStr(s, ",")
		If nPos Then Mid(s, nPos) = "."
		sSQLSaldo = sSQLSaldo & s & ", "
		s = CStr(k)
		nPos = InStr(s, ",")
		If nPos Then Mid(s, nPos) = "."
		sSQLSaldo = sSQLSaldo & s & ", "
		s = CStr(l)
		nPos = InStr(s, ",")
		If nPos Then Mid(s, nPos) = "."
		sSQLSaldo = sSQLSaldo & s & ", "
		s = CStr(m)
		nPos = InStr(s, ",")
		If nPos Then Mid(s, nPos) = "."
		sSQLSaldo = sSQLSaldo & s & ")"

		' Executes the insert directly, so each call adds another Saldo row.
		ConnOpus.Execute(sSQLSaldo)
	End Sub

	Private Sub frmAvstämning_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs)
	End Sub

	''' <summary>
	''' CheckedChanged fires both for the button losing the check and for the one gaining it, and
	''' the outer test lets only the newly checked sender through. The label text comes from
	''' resources, and sLaddaVärden reloads the values before focus moves to the paid-in box.
	''' </summary>
	Private Sub optBankgiro_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If eventSender.Checked Then
			If optBankgiro.Checked Then
				lblInbetCentralt.Text = LoadResString(144)
				sLaddaVärden()
				txtInbetCentralt.Focus()
			End If
		End If
	End Sub

	Private Sub optBetalkort_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If eventSender.Checked Then
			If optBetalkort.Checked Then
				lblInbetCentralt.Text = LoadResString(145)
				sLaddaVärden()
				txtInbetCentralt.Focus()
			End If
		End If
	End Sub

	Private Sub optCashkort_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If eventSender.Checked Then
			If optCashkort.Checked Then
				lblInbetCentralt.Text = LoadResString(146)
				sLaddaVärden()
				txtInbetCentralt.Focus()
			End If
		End If
	End Sub


	''' <summary>
	''' Labels depend on gsKund. HLL and NO get one pair of resource strings, PTJC and PTJL get
	''' another, and any other value leaves both labels unchanged.
	''' </summary>
	Private Sub optKontant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If eventSender.Checked Then
			If optKontant.Checked Then
				Select Case gsKund
					Case "HLL", "NO"
						lblKassadiff.Text = LoadResString(54)
						lblInbetCentralt.Text = LoadResString(136)
					Case "PTJC", "PTJL"
						lblKassadiff.Text = LoadResString(127)
						lblInbetCentralt.Text = LoadResString(126)
				End Select
				sLaddaVärden()
				' Only HLL and NO start in the paid-in field. Every other gsKund value, including
				' PTJC and PTJL, starts in txtDifferens.
				If gsKund = "HLL" Or gsKund = "NO" Then
					txtInbetCentralt.Focus()
				Else
					txtDifferens.Focus()
				End If
			End If
		End If
	End Sub

	Private Sub optPostgiro_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If eventSender.Checked Then
			If optPostgiro.Checked Then
				lblInbetCentralt.Text = LoadResString(153)
				sLaddaVärden()
				txtInbetCentralt.Focus()
			End If
		End If
	End Sub


	''' <summary>
	''' Reloads on every change, even when the date text is the same. Only the comparison with
	''' sTomDatum decides whether saving is enabled.
	''' </summary>
	Private Sub SSDateComboTom_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		sLaddaVärden()
		If sTomDatum <> Me.SSDateComboTom.Text Then
			sTomDatum = Me.SSDateComboTom.Text
			cmdSpara.Enabled = True
			cmdSparaSkriv.Enabled = True
		End If
	End Sub

	''' <summary>
	''' A click reuses the change logic and passes the combo itself as the sender.
	''' </summary>
	Private Sub SSDateComboTom_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		SSDateComboTom_Change(SSDateComboTom, New System.EventArgs())

	End Sub


	''' <summary>
	''' Repeats the Change steps, so a date that is typed and then left also enables saving.
	''' </summary>
	Private Sub SSDateComboTom_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		sLaddaVärden()
		If sTomDatum <> Me.SSDateComboTom.Text Then
			sTomDatum = Me.SSDateComboTom.Text
			cmdSpara.Enabled = True
			cmdSparaSkriv.Enabled = True
		End If
	End Sub

	''' <summary>
	''' Selecting all the text lets the next keystroke replace the whole amount.
	''' </summary>
	Private Sub txtDifferens_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDifferens.Enter
		txtDifferens.SelectionStart = 0
		txtDifferens.SelectionLength = Len(txtDifferens.Text)
	End Sub

	''' <summary>
	''' pEndastPris receives the character code. Whatever KeyAscii holds afterwards is written back,
	''' and a value of 0 marks the key as handled so it is not inserted.
	''' </summary>
	Private Sub txtDifferens_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDifferens.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		pEndastPris(KeyAscii)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtDifferens_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDifferens.Leave
		Dim dSaldo As Double

		txtDifferens.Text = VB6.Format(txtDifferens.Text, "#0.00")
		' HLL and NO add the difference and other customers subtract it. If KrÖre returns 1000,
		' 600 and 5, HLL gets 405 and the others get 395, before the value is formatted to two
		' decimals.
		If gsKund = "HLL" Or gsKund = "NO" Then
			dSaldo = KrÖre((txtBehållning.Text)) - KrÖre((txtInbetCentralt.Text)) + KrÖre((txtDifferens.Text))
		Else
			dSaldo = KrÖre((txtBehållning.Text)) - KrÖre((txtInbetCentralt.Text)) - KrÖre((txtDifferens.Text))
		End If

		txtUtgåendeSaldo.Text = VB6.Format(dSaldo, "#0.00")

	End Sub

	''' <summary>
	''' Validates txtInbetCentralt after each change. Assigning Text inside this handler raises
	''' TextChanged again, so each rewrite below runs the handler once more on the new text before
	''' the outer call continues.
	''' </summary>
	Private Sub txtInbetCentralt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInbetCentralt.TextChanged
		' Holds exactly one character: the last character of the text, which is tested below.
		Dim sSaldo As New VB6.FixedLengthString(1)
		sSaldo.Value = ""
		If bAvbryt Then
			bAvbryt = False
			txtInbetCentralt.SelectionStart = 0
			txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
		Else
			' An empty box becomes 0,00. The nested call then sees 0,00 and selects it, so the
			' next keystroke replaces it.
			If txtInbetCentralt.Text = "" Then
				txtInbetCentralt.Text = "0,00"
				txtInbetCentralt.Text = VB6.Format(txtInbetCentralt.Text, "#0.00")
				txtInbetCentralt.SelectionStart = 0
				txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
			End If

			If txtInbetCentralt.Text = "0,00" Then
				txtInbetCentralt.SelectionStart = 0
				txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
			End If

			' For a lone minus, removing it after the message empties the box, and the nested call
			' turns the empty text into 0,00.
			If txtInbetCentralt.Text = "-" Then
				MsgBox(LoadResString("Error_LargerThenZero"), MsgBoxStyle.Information, "KassaDagbok")
				txtInbetCentralt.Text = Replace(txtInbetCentralt.Text, "-", "")
				txtInbetCentralt.SelectionStart = 0
				txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
			End If

			If InStr(txtInbetCentralt.Text, " ") Then
				MsgBox(LoadResString("Error_MustBeNumbers"), MsgBoxStyle.Information, "KassaDagbok")
				txtInbetCentralt.Text = Replace(txtInbetCentralt.Text, " ", "")
				txtInbetCentralt.SelectionStart = 0
				txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
			Else
				' A single non-numeric character resets the box to 0,00. For longer text: if the
				' part before the last character already holds a comma, the last character is
				' dropped, so "12,5," becomes "12,5". Otherwise a last character that is neither
				' digit nor comma is removed everywhere, so "12a" becomes "12". Non-numeric text
				' ending in its first comma goes on to the checks below.
				If Not IsNumeric(txtInbetCentralt.Text) Then
					If Len(txtInbetCentralt.Text) = 1 Then
						MsgBox(LoadResString("Error_MustBeNumbers"), MsgBoxStyle.Information, "KassaDagbok")
						txtInbetCentralt.Text = "0,00"
						txtInbetCentralt.SelectionStart = 0
						txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
						Exit Sub
					ElseIf Len(txtInbetCentralt.Text) > 1 Then
						sSaldo.Value = Microsoft.VisualBasic.Right(txtInbetCentralt.Text, 1)
						If InStr(Microsoft.VisualBasic.Left(txtInbetCentralt.Text, Len(txtInbetCentralt.Text) - 1), ",") Then
							MsgBox(LoadResString("Error_MustBeNumbers"), MsgBoxStyle.Information, "KassaDagbok")
							txtInbetCentralt.Text = Microsoft.VisualBasic.Left(txtInbetCentralt.Text, Len(txtInbetCentralt.Text) - 1)
							txtInbetCentralt.SelectionStart = 0
							txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
							Exit Sub
						ElseIf Not IsNumeric(sSaldo.Value) And sSaldo.Value <> "," Then
							MsgBox(LoadResString("Error_MustBeNumbers"), MsgBoxStyle.Information, "KassaDagbok")
							txtInbetCentralt.Text = Replace(txtInbetCentralt.Text, sSaldo.Value, "")
							txtInbetCentralt.SelectionStart = 0
							txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
							Exit Sub
						End If
					End If
				End If

				' With 1000 counted and 200 change, typing 900 exceeds 800, so the message shows
				' and the box resets to 0,00.
				If Loaded Then
					If BNum(txtInbetCentralt.Text) > BNum(txtOpptaltKasse.Text) - BNum(txtChange.Text) Then
						MsgBox(LoadResString("frmAvstamning_msg_paymentbank"), MsgBoxStyle.Information, "KassaDagbok")
						txtInbetCentralt.Text = "0,00"
						txtInbetCentralt.SelectionStart = 0
						txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)
						Exit Sub
					End If
				End If

				' Sets the outgoing balance to the counted amount minus the paid-in amount,
				' unformatted. Leaving the field later replaces it with the txtBehållning-based
				' formula.
				txtUtgåendeSaldo.Text = BNum(txtOpptaltKasse.Text) - BNum(txtInbetCentralt.Text)
				' With nothing paid in, a positive count is shown as it is, and a zero or negative
				' count is shown as 0 formatted to two decimals.
				If BNum(txtInbetCentralt.Text) = 0 Then
					If BNum(txtOpptaltKasse.Text) > 0 Then
						txtUtgåendeSaldo.Text = BNum(txtOpptaltKasse.Text)
					Else
						txtUtgåendeSaldo.Text = "0"
						txtUtgåendeSaldo.Text = VB6.Format(BNum(txtUtgåendeSaldo.Text), "#0.00")
					End If
				End If
			End If
		End If
	End Sub

	Private Sub txtInbetCentralt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInbetCentralt.Enter

		txtInbetCentralt.SelectionStart = 0
		txtInbetCentralt.SelectionLength = Len(txtInbetCentralt.Text)

	End Sub

	''' <summary>
	''' Converts the character to a Short code and back. Only a zero code is suppressed; no
	''' pEndastPris filter runs here.
	''' </summary>
	Private Sub txtInbetCentralt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInbetCentralt.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' An empty box becomes 0 before formatting, so KrÖre gets a number. The formula matches
	''' txtDifferens_Leave, so leaving either field gives the same outgoing balance.
	''' </summary>
	Private Sub txtInbetCentralt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInbetCentralt.Leave
		Dim dSaldo As Double

		If txtInbetCentralt.Text = "" Then txtInbetCentralt.Text = 0
		txtInbetCentralt.Text = VB6.Format(txtInbetCentralt.Text, "#0.00")
		If gsKund = "HLL" Or gsKund = "NO" Then
			dSaldo = KrÖre((txtBehållning.Text)) - KrÖre((txtInbetCentralt.Text)) + KrÖre((txtDifferens.Text))
		Else
			dSaldo = KrÖre((txtBehållning.Text)) - KrÖre((txtInbetCentralt.Text)) - KrÖre((txtDifferens.Text))
		End If

		txtUtgåendeSaldo.Text = VB6.Format(dSaldo, "#0.00")
		txtInbetCentralt.Text = VB6.Format(txtInbetCentralt.Text, "#0.00")

	End Sub

End Class
End Namespace
