' Manages an agreement record in kjoBehAvtale for the current patient (GLBPID) and RID (pubCID),
' together with its instalment rows and the open journal charges that feed it. Load either opens
' an existing record or prepares a new one. It fills the charge grid from unbilled journal lines
' and then sets the shared Loaded flag. Until that flag is set, the field TextChanged handlers
' skip SettGrid2, which rebuilds the instalments. A record not of Type 1, or one whose RID differs
' from pubCID, opens read-only. Save writes the record, its instalments and, for a new record, a
' pending journal line, and then closes the form.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frm_KjOrtBehAvtale
	Inherits OPUS.UI.General.frmBase

	Public WithEvents cmdPrintTexts As OPUS.UI.General.OpusButton
	Public WithEvents cmdSave As OPUS.UI.General.OpusButton
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents cmdClose As OPUS.UI.General.OpusButton
	
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Dim bNewSituation As Boolean
		Dim bSave As Boolean
		' Any failure after this point jumps to feil. Steps already done, such as an rs.Update,
		' are not rolled back.
		On Error GoTo feil
		Const bNotFinished As Boolean = True
		Dim dato As Date
		dato = Now
		' An existing record is rewritten only when its Type is 1. Otherwise the fields are left
		' alone, but the instalment check and save below still run.
		If ID > 0 Then
			If DataKonv.IkkeNullTall(rs.Fields("Type").Value)= 1 Then
				bSave = True
			End If
		Else
			bNewSituation = True
			' AddNew works because Load opened rs as a keyset recordset on this patient's
			' agreements for new records.
			rs.AddNew()
			bSave = True
		End If
		
		If bSave Then
			rs.Fields("PID").Value = GLBPID
			rs.Fields("BID").Value = pubWID
			rs.Fields("RID").Value = pubCID
			rs.Fields("Dato").Value = dato
			rs.Fields("Type").Value = 1
			LagreData()
			rs.Update()
		End If
		' Read after Update so that a new record's ID is known before the instalments and the
		' journal line refer to it.
		ID = rs.Fields("ID").Value
		
		CheckTermins(True)
		
		SaveTermins()
		
		If bNewSituation Then
			' Only a new agreement gets a journal line, and always the pending variant (status P,
			' not invoiced).
			SkrivJournal(ID, bNotFinished)
			bNewSituation = False
		End If
		
		' The question text depends on the language setting. For any other OpusLang value no print
		' offer is made.
		If OpusLang = 0 Then
			If UserMessage.ShowQuestion(Me, "Vil du skrive ut en foreløpig avtale?") = System.Windows.Forms.DialogResult.Yes Then
				PrintBehAvtale(ID, bNotFinished, BStr(Diagnose.Text), BStr(BehPlan.Text), False, False)
			End If
		ElseIf OpusLang = 4 Then 
			If UserMessage.ShowQuestion(Me, "Viltu prenta timabundinn greiðslusamning?") = System.Windows.Forms.DialogResult.Yes Then
				PrintBehAvtale(ID, bNotFinished, BStr(Diagnose.Text), BStr(BehPlan.Text), False, False)
			End If
		End If
		
		' Resetting ID means the next opening of the form starts a new record.
		ID = 0
		Me.Close()
		
		Exit Sub
feil: 
		UserMessage.ShowError(Err.Number & " " & Err.Description & " frm_KjOrtBehAvtale: cmdSave_Click")
	End Sub
	
	Private Sub cmdTilsagn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTilsagn.Click
		
		' rs.State = 1 means the recordset is open. Without an opened existing record there is
		' nothing to update.
		If ID > 0 And rs.State = 1 Then
			
			CheckTermins(True)

			LagreTilsagnData()
			rs.Update()
			
		End If
		
	End Sub
	
	Private Sub frm_KjOrtBehAvtale_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If ID = 0 Then
            Me.BehTid.Focus()
        End If
	End Sub
	
	''' <summary>
	''' On Error Resume Next means a failing step is skipped and the rest of Load still runs, so the
	''' form can open partly initialised.
	''' </summary>
	Private Sub frm_KjOrtBehAvtale_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim strSQL As String
		Dim r As OPUS.Global.OpusSetting
		Dim g As OPUS.General.GroupSetting
		
		On Error Resume Next
		
		strText = ""
		
		' Report texts 200 and 201 are the default header and footer. cmdPrintTexts_Click can
		' replace them.
		strHead = modAReports.HentRapportTekst(200)
		strBottom = modAReports.HentRapportTekst(201)
		
		FaktNr = 0
		
		Translate()
		FormatMSDate(cboFDato)
		FormatMSDate(tRegnDato)
		FormatMSDate(cboTilsagnDato)
		FormatMSDate(cboTilleggDato)
		cboTilsagnDato.MaxDate = Today
		cboTilleggDato.MaxDate = Today
		
		r = New OPUS.Global.OpusSetting(False)
		g = r.GetSettingGroup(11000)
		chkBetplan.Checked = g.SettingArray(OPUS.Main.ComputerSettings.BehAvtJnl_Betpl).Value
		chkFaktura.Checked = g.SettingArray(OPUS.Main.ComputerSettings.BehAvtJnl_Faktura).Value
		chkTermin1.Checked = g.SettingArray(OPUS.Main.ComputerSettings.BehAvtJnl_Termin1).Value
		
		' Kept False while controls are filled so their TextChanged handlers do not call SettGrid2
		' on half-loaded data.
		Loaded = False
		
		arrGrid1 = New Rome.Service.OPUSXarrayDB
		
		IniTDBGrid()
		
		' WHERE 1 = 0 returns no rows, only the column layout, giving dgvTermins an empty table
		' with the right columns to bind to.
		ds = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT ID, TerminID, Date, Amount FROM kjoBehAvtaleTermin WHERE 1 = 0 ORDER BY TerminID", Nothing, Nothing, Nothing, 30, CommandType.Text)

        dgvTermins.DataSource = ds.Tables(0)

		IniDgvTermins()
		optBeløp(0).Checked = False
		optBeløp(1).Checked = False
		' Direct settlement applies only when neither the worker nor the patient handles
		' insurance. It later forces the percentage-reduced amount option for new records.
		If objWkr.PatDealsWithInsurance = False And objPas.HandleInsurance = 0 Then
			m_DirekteOppgjor = True
		Else 
			m_DirekteOppgjor = False
		End If
		
		Select Case OpusLang
			Case 0, 4
				fraTilsagn.Visible = True
				cmdKunAvtale.Visible = True
			Case 1
				Select Case objNet.Utg1
					Case 6
						If objPas.Code1 > 0 Then
							chkSSN.Visible = True
						End If
				End Select
		End Select
		
		rs = New ADODB.Recordset
		
		If ID > 0 Then
			'Load existing record
			strSQL = "Select * From kjoBehAvtale Where ID = " & ID
			rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
			If Not rs.EOF Then
				
				' Read-only unless the record is Type 1 and belongs to the current pubCID. Type 1
				' records also reload their charge lines.
				bDisable = True
				
				If DataKonv.IkkeNullTall(rs.Fields("Type").Value)= 1 Then
					If (pubCID = DataKonv.IkkeNullTall(rs.Fields("RID").Value))Then
						bDisable = False
					End If
					Loaded = True
					LesData()
					HentFaktLinjer()
				Else 
					Loaded = True
					LesData()
				End If
				CheckTermins(True)
			End If
			If bDisable Then
				chkBetplan.Visible = False
				chkFaktura.Visible = False
				chkTermin1.Visible = False
				DisableControls()
				' In read-only mode the only action left is cmdTilsagn, which saves just the
				' LagreTilsagnData fields.
				cmdTilsagn.Visible = True
				Me.cmdClose.Text = LoadResString(4)
				Me.cmdOK.Text = LoadResString(6033)
				
			End If
		Else
			'New record
			strSQL = "Select * From kjoBehAvtale Where PID = " & GLBPID & " And RID = " & pubCID
			rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
			HentFaktLinjer()
			HentData()
			If m_DirekteOppgjor Then
				optBeløp(0).Enabled = False
				' With direct settlement, option 0 (full amount) is locked out. Setting option 1
				' fires optBeløp_CheckedChanged, which computes tAvtBel.
				optBeløp(1).Checked = True
			Else 
				optBeløp(0).Checked = True
			End If
			
			Loaded = True
			Me.BehTid.Focus()
			
		End If
		' Also covers an existing ID with no matching row, where neither branch set the flag.
		Loaded = True
	End Sub
	
	Private Sub DisableControls()
		Diagnose.Enabled = False
		BehPlan.Enabled = False
		BehTid.Enabled = False
		optBeløp(0).Enabled = False
		optBeløp(1).Enabled = False
		Termin1.Enabled = False
		TerminA.Enabled = False
		RentesatsT.Enabled = False
		TermingebyrT.Enabled = False
		AntAvdragT.Enabled = False
		AvdrHyppighetT.Enabled = False
		cboFDato.Enabled = False
		MndForfDatoT.Enabled = False
		tRegnDato.Enabled = False
		tRegnHon.Enabled = False
		chkBetplan.Enabled = False
		chkFaktura.Enabled = False
		chkTermin1.Enabled = False
		cmdHentTekst.Enabled = False
		cmdPrintTexts.Enabled = False
		cmdSave.Enabled = False
	End Sub
	
	''' <summary>
	''' bNotFinished picks the journal line type. True gives a pending, uninvoiced line. False gives
	''' an invoiced line that carries FaktNr and the amount from Honorar in its text. Both use code
	''' 29370, and RefTBID links the line back to the agreement ID.
	''' </summary>
	Private Sub SkrivJournal(ByRef ID As Integer,  Optional ByRef bNotFinished As Boolean = False)
		On Error GoTo feil
		Dim rsJournal As ADODB.Recordset = New ADODB.Recordset
		
		' The patient's journal is opened only so that AddNew can append to it.
		rsJournal.Open("Select * From Journal Where PID=" & GLBPID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		
		If bNotFinished Then
			rsJournal.AddNew()
			rsJournal.Fields("BID").Value = pubWID
			rsJournal.Fields("PID").Value = GLBPID
			rsJournal.Fields("RID").Value = pubCID
			rsJournal.Fields("Dato").Value = Now
			rsJournal.Fields("Status").Value = "P"
			rsJournal.Fields("Fakturert").Value = False
			rsJournal.Fields("Kode").Value = 29370
			rsJournal.Fields("CodeX").Value = 1
			rsJournal.Fields("Tekst").Value = LoadResString(6034)
			rsJournal.Fields("RefTBID").Value = ID
			rsJournal.Update()
		Else 
			rsJournal.AddNew()
			rsJournal.Fields("BID").Value = pubWID
			rsJournal.Fields("PID").Value = GLBPID
			rsJournal.Fields("RID").Value = pubCID
			rsJournal.Fields("Dato").Value = Now
			rsJournal.Fields("Status").Value = "U"
			rsJournal.Fields("Fakturert").Value = True
			rsJournal.Fields("FaktID").Value = FaktNr
			rsJournal.Fields("Kode").Value = 29370
			rsJournal.Fields("Tekst").Value = LoadResString(5971) & ", " & LoadResString(36) & ": " & FaktNr & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & Honorar.Text
			rsJournal.Fields("RefTBID").Value = ID
			rsJournal.Update()
		End If
		
		rsJournal.Close()
		Exit Sub
feil: 
		UserMessage.ShowError(Err.Number & " " & Err.Description & " frm_KjOrtBehAvtale: SkrivJournal")
		If rsJournal.State Then
			' A failed AddNew leaves a pending edit, which has to be cancelled before Close.
			If rsJournal.EditMode <> ADODB.EditModeEnum.adEditNone Then rsJournal.CancelUpdate()
			rsJournal.Close()
		End If
	End Sub
	
	Private Sub frm_KjOrtBehAvtale_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		Dim Cancel As Short = eventArgs.Cancel
		If rs.State Then rs.Close()
		rs = Nothing
		' Runs on every close so the patient's agreement flag reflects what was just saved.
		objPas.UpdateHarKjOrtAvtale()
		eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub MndForfDatoT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MndForfDatoT.GotFocus
		MndForfDatoT.SelectAll()
	End Sub
	
	Private Sub MndForfDatoT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MndForfDatoT.TextChanged
		If Loaded Then
			SettGrid2()
		End If
	End Sub
	
	Private Sub optBeløp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBeløp.CheckedChanged
		' The event fires for the button being unchecked as well, so only the newly checked one
		' recalculates.
		If eventSender.Checked Then
			Dim Index As Integer = optBeløp.GetIndex(eventSender)
			On Error Resume Next
			If optBeløp(0).Checked Then
				' Option Strict Off lets the text be added numerically. For example, tHonorar 1000
				' with tRegnHon 200 gives 1200.
				tAvtBel.Text = tHonorar.Text + Val(tRegnHon.Text)
			Else
				If optBeløp(1).Checked Then
					' The fee is reduced by tProsent percent. For example, 1000, 20 and 200 give
					' 1000 * 0.8 + 200 = 1000.
					tAvtBel.Text = tHonorar.Text * ((100 - tProsent.Text) / 100) + Val(tRegnHon.Text)
				End If
			End If
		End If
	End Sub
	
	Private Sub RentesatsT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RentesatsT.TextChanged
		If Loaded Then
			SettGrid2()
		End If
	End Sub
	
	Private Sub RentesatsT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RentesatsT.Enter
		' A lone 0 is cleared on entry so the user can type over it. Leave restores 0 if the field
		' is left blank, so later calculations always get a number.
		If Trim(RentesatsT.Text)= "0" Then
			RentesatsT.Text = ""
		End If
	End Sub
	
	Private Sub RentesatsT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RentesatsT.Leave
		If Trim(RentesatsT.Text)= "" Then
			RentesatsT.Text = 0
		End If
	End Sub
	
	Private Sub tAvtBel_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tAvtBel.TextChanged
		On Error Resume Next
		If Loaded Then
			SettGrid2()
		End If
		' Calc runs even during loading, unlike SettGrid2.
		Calc()
	End Sub
	
	Private Sub Termin1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Termin1.TextChanged
		On Error Resume Next
		' Blank or partial input while typing does not rebuild the grid.
		If IsNumeric(Termin1.Text) Then
			If Loaded Then
				SettGrid2()
			End If
		End If
	End Sub
	
	Private Sub Termin1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Termin1.Enter
		If Trim(Termin1.Text)= "0" Then
			Termin1.Text = ""
		End If
	End Sub
	
	Private Sub Termin1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Termin1.Leave
		If Trim(Termin1.Text)= "" Then
			Termin1.Text = 0
		End If
	End Sub
	
	Private Sub TerminA_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TerminA.TextChanged
		On Error Resume Next
		If Loaded Then
			SettGrid2()
		End If
	End Sub
	
	Private Sub TerminA_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TerminA.Enter
		If Trim(TerminA.Text)= "0" Then
			TerminA.Text = ""
		End If
	End Sub
	
	Private Sub TerminA_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TerminA.Leave
		If Trim(TerminA.Text)= "" Then
			TerminA.Text = 0
		End If
	End Sub
	
	Private Sub TermingebyrT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TermingebyrT.TextChanged
		If Loaded Then
			SettGrid2()
		End If
	End Sub
	
	Private Sub TermingebyrT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TermingebyrT.Enter
		If Trim(TermingebyrT.Text)= "0" Then
			TermingebyrT.Text = ""
		End If
	End Sub
	
	Private Sub TermingebyrT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TermingebyrT.Leave
		If Trim(TermingebyrT.Text)= "" Then
			TermingebyrT.Text = "0"
		End If
	End Sub
	
	Private Sub tRegnHon_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tRegnHon.TextChanged
		Calc()
	End Sub
	
	
	''' <summary>
	''' Collects the open charges: journal lines with status P, not invoiced, not hidden, with Kode
	''' &gt; 0 and a fee. Their IDs go into jLinjer and their rows into arrGrid1, and the resulting
	''' fee goes into tHonorar.
	''' </summary>
	Private Sub HentFaktLinjer()
		Dim rsData As ADODB.Recordset
		Dim strSQL As String
		Dim iCount As Integer
		Dim dSum As Double
		Dim dHon As Double
		
		On Error Resume Next
		
		arrGrid1.ReDim(0, 0, 0, 0)
		strSQL = "SELECT * FROM Journal WHERE RID = " & pubCID & " AND PID = " & GLBPID & " AND Status = 'P' " & " AND Fakturert = 0 AND Kode > 0 AND Skjult= 0 "
		Select Case OpusLang
			Case 1
				' With language setting 1, a line with only RefHon also counts.
				strSQL = strSQL & " AND (NOT Hon IS NULL OR NOT RefHon IS NULL) "
			Case Else
				strSQL = strSQL & " AND NOT Hon IS NULL "
		End Select
		
		
		strSQL = strSQL & " ORDER BY Dato"
		
		rsData = New ADODB.Recordset
		' A client-side static cursor gives an exact RecordCount, which sizes the array of seven
		' columns per row.
		rsData.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		rsData.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
		
		arrGrid1.ReDim(0, rsData.RecordCount - 1, 0, 6)
		
		If Not rsData.EOF Then
			Do Until rsData.EOF
				With rsData
					ReDim Preserve jLinjer(iCount)
					jLinjer(iCount) = DataKonv.IkkeNullTall(.Fields("ID").Value)
					' These Count checks skip the grid writes when the array ended up empty, while
					' jLinjer and the sums are still filled.
					If arrGrid1.Count <> 0 Then
						arrGrid1.Item(iCount, 0) = iCount 'Enumerator
						arrGrid1.Item(iCount, 1) = DataKonv.IkkeNullTall(.Fields("ID").Value) 'ID
						arrGrid1.Item(iCount, 2) = VB6.Format(.Fields("Dato").Value, "Short Date") 'Date
					End If
					If Not IsDBNull(.Fields("Tekst").Value) Then
						If Len(Trim(strText)) = 0 Then
							strText = .Fields("Tekst").Value
						Else
							strText = strText & " - " & .Fields("Tekst").Value
						End If
					End If
					If arrGrid1.Count <> 0 Then
						' strText accumulates across rows, so each row shows all texts so far. For
						' texts A and B, row 0 shows "A" and row 1 shows "A - B".
						arrGrid1.Item(iCount, 3) = strText 'Text
						arrGrid1.Item(iCount, 4) = DataKonv.IkkeNullTall(.Fields("Hon").Value) 'Hon
					End If
					dSum = dSum + DataKonv.IkkeNullTall(.Fields("Hon").Value)
					If arrGrid1.Count <> 0 Then
						arrGrid1.Item(iCount, 5) = GetProviderNo(DataKonv.IkkeNullTall(.Fields("BID").Value)) 'Provider
						arrGrid1.Item(iCount, 6) = DataKonv.IkkeNullTall(.Fields("FKHon2").Value) 'Act fees
					End If
					' A non-zero FKHon2 is added to dHon. Otherwise dHon is reset to the running
					' Hon total. For example, Hon 100 with FKHon2 0 gives dHon 100, and a
					' following Hon 200 with FKHon2 50 gives 150.
					If DataKonv.IkkeNullTall(.Fields("FKHon2").Value) Then
						dHon = dHon + DataKonv.IkkeNullTall(.Fields("FKHon2").Value)
					Else 
						dHon = dSum
					End If
					
					iCount = iCount + 1
					
					.MoveNext()
				End With
			Loop 
		End If
		
		tHonorar.Text = dHon
		rsData.Close()
		rsData = Nothing
	End Sub

	Private Sub cmdPrintTexts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintTexts.Click
		' The dialog hands its choice back through the shared kjoStr and kjoStr2.
		Dim f As New frmChoosePrintingText
		f.ShowDialog()
		' An empty choice clears the header rather than keeping the previous one. The same applies
		' to the footer.
		If Len(kjoStr)> 0 Then
			strHead = kjoStr
		Else 
			strHead = ""
		End If
		If Len(kjoStr2)> 0 Then
			strBottom = kjoStr2
		Else 
			strBottom = ""
		End If
		' Cleared so a later dialog does not pick up this choice.
		kjoStr = ""
		kjoStr2 = ""
	End Sub
End Class
