' Loads the reconciliation figures for the payment type picked by one of five option buttons into
' the form's text boxes. It reads from the Saldo table and then runs a series of SUM queries over
' TransReg on ConnOpus. The checked option decides the Saldo column, most Kod filters and whether
' the save buttons are enabled. Each recordset is closed and released before the next one opens,
' so the single variable ra is reused throughout. Partial sums are parsed back from the text boxes
' and combined into txtBehållning and txtUtgåendeSaldo.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.BusinessLogic

Namespace OPUS.Kassa
Partial Friend Class frmAvstämning
	Inherits frmBase
	
	''' <summary>
	''' Reads the option buttons, economyType, gsKund and SSDateComboTom.Value, and writes only to
	''' form controls. On any error it jumps to ERR_Renamed, where the fields filled so far are left
	''' as they are.
	''' </summary>
	Private Sub sLaddaVärden()
		
		On Error GoTo ERR_Renamed
		
		Dim ra As Recordset
        Dim sSQL As String
        Dim dSaldoVal As Double
        Dim dInbetEko As Double
        Dim dUtbetEko As Double
        Dim dOvriga As Double
		
        ' Val makes this Business_ID filter numeric, while the later TransReg queries concatenate
        ' gsBusiness_ID as it stands.
        sSQL = "Select * from Saldo where Business_ID=" & Val(gsBusiness_ID)
        ra = New ADODB.Recordset
        ra.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        ' When the business has no Saldo row, sInitSaldo is called and the query is reopened. The
        ' fields below are then read without a second EOF check, so this relies on sInitSaldo
        ' having inserted the row.
        If ra.EOF Then
            ra.Close()
            ra = Nothing
            sInitSaldo()

            sSQL = "Select * from Saldo where Business_ID=" & Val(gsBusiness_ID)
            ra = New ADODB.Recordset
            ra.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        End If
		
		' If no option is checked, dSaldoVal stays 0 and the buttons keep their previous Enabled
		' state. A NULL in the chosen column cannot convert to Double and goes to the error
		' handler.
		If optKontant.Checked Then
			cmdSpara.Enabled = bKontant
			cmdSparaSkriv.Enabled = bKontant
            dSaldoVal = ra.Fields("Kontant").Value
		ElseIf optBankgiro.Checked Then 
			cmdSpara.Enabled = bBankgiro
			cmdSparaSkriv.Enabled = bBankgiro
            dSaldoVal = ra.Fields("Bankgiro").Value
		ElseIf optBetalkort.Checked Then 
			cmdSpara.Enabled = bBetalkort
			cmdSparaSkriv.Enabled = bBetalkort
            dSaldoVal = ra.Fields("Betalkort").Value
		ElseIf optCashkort.Checked Then 
			cmdSpara.Enabled = bCashkort
			cmdSparaSkriv.Enabled = bCashkort
            dSaldoVal = ra.Fields("Cashkort").Value
		ElseIf optPostgiro.Checked Then 
			cmdSpara.Enabled = bPostgiro
			cmdSparaSkriv.Enabled = bPostgiro
            dSaldoVal = ra.Fields("Postgiro").Value
		End If
		
		txtIngåendeSaldo.Text = VB6.Format(dSaldoVal, "#0.00")
        dSaldoVal = 0
		ra.Close()
		ra = Nothing
		
		'== tot avses
        If economyType = EconomyTypeEnum.economyLANVIVIO Then
            sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'Ö' AND "
            sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
            sSQL = sSQL & "Datum <='" & Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND Kod = "
        Else
            sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'O' AND "
            sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
            sSQL = sSQL & "Datum <='" & Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND Kod = "
        End If
		
		' Str puts a leading space before positive numbers, e.g. Str(3001) gives " 3001", so the
		' SQL reads "Kod =  3001", which still parses.
		If optKontant.Checked Then
			sSQL = sSQL & Str(3001)
		ElseIf optBankgiro.Checked Then 
			sSQL = sSQL & Str(3004)
		ElseIf optBetalkort.Checked Then 
			sSQL = sSQL & Str(3002)
		ElseIf optCashkort.Checked Then 
			sSQL = sSQL & Str(3003)
		ElseIf optPostgiro.Checked Then 
			sSQL = sSQL & Str(3005)
		End If
		
		ra = New ADODB.Recordset
		ra.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		' SUM always returns one row, so EOF is rarely hit. When nothing matches, the value is
		' NULL, and the field shows 0.00 whenever BNum of it equals 0.
		If ra.EOF Then
			txtInbetOpus.Text = VB6.Format(0, "#0.00")
		Else
            If BNum(ra.Fields(0).Value) <> 0 Then
                txtInbetOpus.Text = VB6.Format(ra.Fields(0).Value, "#0.00")
            Else
                txtInbetOpus.Text = VB6.Format(0, "#0.00")
            End If
		End If
		ra.Close()
		ra = Nothing
		
		'== kort och opus
        If economyType = EconomyTypeEnum.economyLANVIVIO Then
            sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'Ö' AND "
            sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
            sSQL = sSQL & "Datum <='" & Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND Kod = "

            sSQL = sSQL & Str(3002)
        Else
            sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'O' AND "
            sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
            sSQL = sSQL & "Datum <='" & Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND Kod = "

            sSQL = sSQL & Str(3002)
        End If

		ra = New ADODB.Recordset
		ra.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		If ra.EOF Then
			txtKortOpus.Text = VB6.Format(0, "#0.00")
		Else
            ' The total is sign-flipped into txtKortOpus and then subtracted from txtInbetOpus,
            ' both parsed back from their "#0.00" text with CDbl. For example, txtInbetOpus
            ' 1500.00 with a sum of -400 gives txtKortOpus 400.00 and txtInbetOpus 1100.00.
            If BNum(ra.Fields(0).Value) <> 0 Then
                txtKortOpus.Text = VB6.Format((ra.Fields(0).Value * -1), "#0.00")
                txtInbetOpus.Text = VB6.Format(CDbl(txtInbetOpus.Text) - CDbl(txtKortOpus.Text), "#0.00")
            Else
                txtKortOpus.Text = VB6.Format(0, "#0.00")
            End If
		End If
		ra.Close()
		ra = Nothing
		
        '== kontant växelkassa
        If economyType = EconomyTypeEnum.economyLANVIVIO Then
            sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE "
            sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
            sSQL = sSQL & " (Status = 'Ö' OR Status = 'R') AND "
            sSQL = sSQL & "Datum <='" & Format(SSDateComboTom.Value, "yyyy-MM-dd")
            sSQL = sSQL & "' AND Kod = " & 10001 & " AND "
            sSQL = sSQL & "Account_InternNo = " & 101
        Else
            sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE "
            sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
            sSQL = sSQL & "Datum <='" & Format(SSDateComboTom.Value, "yyyy-MM-dd")
            sSQL = sSQL & "' AND Kod = " & 10001 & " AND "
            sSQL = sSQL & "Account_InternNo = " & 101
        End If

		ra = New ADODB.Recordset
		ra.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		' There is no EOF check here because the SUM row always exists. For example, a sum of -250
		' added to txtKortOpus 400.00 gives 650.00.
		If BNum(ra.Fields(0).Value) <> 0 Then
			txtKortOpus.Text = VB6.Format(ra.Fields(0).Value * - 1 + CDbl(txtKortOpus.Text), "#0.00")
		End If
		ra.Close()
		ra = Nothing
		
		'== ekonomibokförd inbetalning
        sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'R' AND "
        sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
		sSQL = sSQL & "Datum<='" & Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND (Kod = "
		
		If optKontant.Checked Then
			' For gsKund "NO" the number is concatenated without Str, giving "(Kod = 2001)". Other
			' customers get three codes each with a leading space.
			If gsKund = "NO" Then 
				sSQL = sSQL & 2001 & ")"
			Else
				sSQL = sSQL & Str(1001) & " OR Kod = "
				sSQL = sSQL & Str(12001) & " OR Kod = "
				sSQL = sSQL & Str(5001) & ")"
			End If
		ElseIf optBankgiro.Checked Then 
			sSQL = sSQL & Str(1004) & " OR Kod = "
			sSQL = sSQL & Str(12004) & " OR Kod = "
			sSQL = sSQL & Str(5004) & ")"
		ElseIf optBetalkort.Checked Then 
			sSQL = sSQL & Str(1002) & " OR Kod = "
			sSQL = sSQL & Str(12002) & " OR Kod = "
			sSQL = sSQL & Str(5002) & ")"
		ElseIf optCashkort.Checked Then 
			sSQL = sSQL & Str(1003) & " OR Kod = "
			sSQL = sSQL & Str(12003) & " OR Kod = "
			sSQL = sSQL & Str(5003) & ")"
		ElseIf optPostgiro.Checked Then 
            sSQL = sSQL & Str(1005) & " OR Kod = "
            sSQL = sSQL & Str(12005) & " OR Kod = "
            sSQL = sSQL & Str(5005) & ")"
		End If
		
		ra = New ADODB.Recordset
		ra.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		If ra.EOF Then
            dInbetEko = 0
        Else
            If BNum(ra.Fields(0).Value) <> 0 Then
                dInbetEko = -ra.Fields(0).Value
            Else
                dInbetEko = 0
            End If
        End If
        txtInbetEko.Text = VB6.Format(dInbetEko, "#0.00")
		ra.Close()
		ra = Nothing
		
		' Kod 14001 and 14002 are summed whatever option is checked, and the result is negated
		' into txtOvriga.
		sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'R' AND "
		sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
		sSQL = sSQL & "Datum<='" & Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND (Kod = "
		sSQL = sSQL & 14001 & " OR Kod = " & 14002 & ")"
		
		ra = New ADODB.Recordset
		ra.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        If ra.EOF Then
            dOvriga = 0
        Else
            If BNum(ra.Fields(0).Value) <> 0 Then
                dOvriga = -ra.Fields(0).Value
            Else
                dOvriga = 0
            End If
        End If
        txtOvriga.Text = VB6.Format(dOvriga, "#0.00")
		ra.Close()
		ra = Nothing
		
        '== ekonomibokförd utbetalning
        sSQL = "SELECT SUM(Belopp) FROM TransReg WHERE Status = 'R' AND "
        sSQL = sSQL & "Business_ID=" & gsBusiness_ID & " AND "
        sSQL = sSQL & "Datum<='" & Format(SSDateComboTom.Value, "yyyy-MM-dd") & "' AND (Kod = "

        If optKontant.Checked Then
            If gsKund = "NO" Then
                sSQL = sSQL & 12001 & ")"
            Else
                sSQL = sSQL & Str(2001) & " OR Kod = "
                sSQL = sSQL & Str(11001) & " OR Kod = "
                sSQL = sSQL & Str(5501) & ")"
            End If
        ElseIf optBankgiro.Checked Then
            sSQL = sSQL & Str(2004) & " OR Kod = "
            sSQL = sSQL & Str(11004) & " OR Kod = "
            sSQL = sSQL & Str(5504) & ")"
        ElseIf optBetalkort.Checked Then
            sSQL = sSQL & Str(2002) & " OR Kod = "
            sSQL = sSQL & Str(11002) & " OR Kod = "
            sSQL = sSQL & Str(5502) & ")"
        ElseIf optCashkort.Checked Then
            sSQL = sSQL & Str(2003) & " OR Kod = "
            sSQL = sSQL & Str(11003) & " OR Kod = "
            sSQL = sSQL & Str(5503) & ")"
        ElseIf optPostgiro.Checked Then
            sSQL = sSQL & Str(2005) & " OR Kod = "
            sSQL = sSQL & Str(11005) & " OR Kod = "
            sSQL = sSQL & Str(5505) & ")"
        End If

        ra = New ADODB.Recordset
        ra.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        If ra.EOF Then
            dUtbetEko = 0
        Else
            If BNum(ra.Fields(0).Value) <> 0 Then
                dUtbetEko = -ra.Fields(0).Value
            Else
                dUtbetEko = 0
            End If
        End If
        txtUtbetEko.Text = VB6.Format(dUtbetEko, "#0.00")
        ra.Close()
        ra = Nothing

        dUtbetEko = 0
        ' txtChange is filled from GetChangeAmount but is not part of sum1 below.
        txtChange.Text = VB6.Format(GetChangeAmount(), "#0.00")
        dUtbetEko = 0
		'== behållning
        Dim sum1 As Double = KrÖre((txtIngåendeSaldo.Text)) + KrÖre((txtInbetOpus.Text)) + KrÖre((txtKortOpus.Text)) + KrÖre((txtInbetEko.Text)) + KrÖre((txtUtbetEko.Text)) + KrÖre((txtOvriga.Text))
        txtBehållning.Text = VB6.Format(sum1, "#0.00")

		' Clears the fields that are entered by hand after loading, so a reload starts from zero.
		txtInbetCentralt.Text = VB6.Format(0, "#0.00")
		txtOpptaltKasse.Text = VB6.Format(0, "#0.00")
		txtDifferens.Text = VB6.Format(0, "#0.00")
		
		lblComment.Visible = False
		txtComment.Text = ""
		txtComment.Visible = False
		lblMaxNumOfChar.Visible = False
		
		' Customers other than "HLL" and "LANVIVIO" leave the difference field's visibility as it was.
		Select Case gsKund
			Case "HLL"
				If optKontant.Checked = True Or optBetalkort.Checked = True Or optCashkort.Checked = True Then
					txtDifferens.Visible = True
					lblKassadiff.Visible = True
				Else
					txtDifferens.Visible = False
					lblKassadiff.Visible = False
				End If
			Case "LANVIVIO"
				If optKontant.Checked = True Then
					txtDifferens.Visible = True
					lblKassadiff.Visible = True
				Else
					txtDifferens.Visible = False
					lblKassadiff.Visible = False
				End If
		End Select
		
        ' txtInbetCentralt was just set to 0.00, so at this point the subtraction removes only
        ' what KrÖre returns for that text.
        sum1 = sum1 - KrÖre((txtInbetCentralt.Text))
		
		txtUtgåendeSaldo.Text = VB6.Format(sum1, "#0.00")
		
		txtAvstDatum.Text = fGetSenasteAvstDatum
		
		' Exit Sub keeps the normal path from falling into the error handler below.
		Exit Sub
ERR_Renamed: 
		MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), "FEL - Avstämning")
		' ra may be Nothing or already closed depending on which step failed, so it is closed only
		' when its State is open.
		If Not ra Is Nothing Then
			If ra.State = ObjectStateEnum.adStateOpen Then ra.Close()
			ra = Nothing
		End If
		
	End Sub
End Class
End Namespace
