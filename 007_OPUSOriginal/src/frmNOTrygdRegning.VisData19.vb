' Loads journal lines for one bill or settlement into the form's grid and fills the fields around
' it. With RegnID 0 it builds a filtered query for journal lines not yet linked to a TKassen
' record and proposes the next part-settlement number. Otherwise it reads the saved TKassen record
' through the journal line's TVRID, restores the header fields and loads the lines linked to it.
' Each record becomes one arrGrid row, and m_Hon, m_Ref, m_Egen and m_Dekning add up the included
' rows only. At the end the ADO objects are closed, the grid columns are set up and TDBGrid is
' bound to arrGrid.DataTable.
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase



	''' <summary>
	''' _Dato narrows new bills to one treatment day. KeepIDC10 keeps the diagnosis fields when a
	''' new bill is started. RegnType 0 returns early, and RegnType 500 uses the show-all row
	''' layout.
	''' </summary>
	Private Sub VisData19(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
		
		Dim myIndex As Long
		Dim RsRegn As ADODB.Recordset
		Dim SQLogg As String
		Dim SQLDeloppgj As String
		Dim SQLDiag As String
		Dim SQLBehDato As String
		Dim SQLNotTaMed As String
		Dim SQLKopi As String
		Dim ProsentDekning As Double
		Dim FesteTenner As Long
		
		Dim EgenandelAlene As Double
		Dim i As Long
		Dim IkkeTaMedID As Object
		Dim Yrker As String
		
		Dim Multi As Integer
		Dim LinNr As Long
		
		Dim TakstIDRef As String
		Dim GyldigeMedSatsenuavhengigAvTid As Boolean
		
		Dim rs As ADODB.Recordset
		Dim DelFull As String
		Dim TSIDListe As String
		Dim HonorarEgen As Double
		Dim sCon As ADODB.Connection
		Dim AntTann As Object
		Dim DelOppgjørNr As String
		
		' Any runtime error jumps to ERR_DE, which reports the error and closes whichever ADO
		' objects are still open.
		On Error GoTo ERR_DE
		Dim TblColl As VB.Collection
		
		' Text that is not a date becomes empty. This turns off the treatment-day filter and makes
		' the new-bill query order by Dato instead of BehDato.
		If Not IsDate(_Dato) Then
			_Dato = ""
		End If
        
		Cursor.Current = Cursors.WaitCursor
		
		TblColl = New VB.Collection
		
		' Every header field is reset before loading. cmdOK stays disabled until the loop finds at
		' least one included row.
		cmdOK.Enabled = False
		chkVedtakTilsagn.CheckState = 0
		cboDatoVedtakTilsagn.Text = ""
		txtAnbefaltBeløpTilsagn.Text = ""
		chkTilleggssøknad.CheckState = 0
		cboDatoVedtakTilleggssøknad.Text = ""
		txtAnbefaltBeløpTilleggssøknad.Text = ""
		txtBeløpTidligereFakturert.Text = ""
		chkTimeMedEnSekretær.CheckState = 0
		chkTimeMedEkstraSekretær.CheckState = 0
		chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
		txtDeloppgjørNummer.Text = ""
		cboDatoForrigeDeloppgjør.Text = ""
		txtBeløpTidligereFakturert.Text = ""
		txtSum2.Text = ""
		txtSum3.Text = ""
		txtSum4.Text = ""
		lblLinjer.Text = ""
		' Lets the cleared form repaint before the database work starts.
		System.Windows.Forms.Application.DoEvents()
		
		sCon = New ADODB.Connection
		
		' A separate connection with the shared connection string. It is closed at the end or in
		' the error handler.
		sCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
		sCon.Open()
		
		' RegnID 0 means a new bill built from unbilled journal lines. Any other value reloads an
		' existing bill.
		If RegnID = 0 Then
			Select Case RegnType
				Case 0 ' Avbryter
					' Cancel closes the connection and restores the cursor before leaving, so the
					' grid is left as it was.
					sCon.Close()
					Cursor.Current = System.Windows.Forms.Cursors.Default
					Exit Sub
				Case 7, 16, 18
					arrGrid.ReDim(0, 0, 0, 12)
					' Setter diagnose/dekningsgrad
					RsRegn = New ADODB.Recordset
					' Orders by Dato DESC, so the first row is the newest code 29391 entry with an
					' ICD10 value, and it prefills the diagnosis.
					SQLogg = "Select ID, Tekst,ICD10 From Journal Where Kode=" & CStr(29391) & " And PID=" & CStr(GLBPID) & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
					RsRegn.Open(SQLogg, sCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					If Not RsRegn.EOF Then
						txtICD10.Text = BStr(RsRegn.Fields("ICD10").Value)
						txtDiagnose.Text = BStr(RsRegn.Fields("Tekst").Value)
					End If
					' For type 7 the selected coverage item's data becomes a Refusjon filter, and
					' Refusjon 0 is used when nothing is selected. The proposed number is the last
					' number plus one: last 2 shows 3. For an insurance system other than IS2019,
					' myIndex stays 0, so 1 is shown.
					If RegnType = 7 Then
						If lstDekningsgrad08.SelectedIndex > -1 Then
							SQLDeloppgj = " AND Refusjon = " & CStr(GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
						Else
							SQLDeloppgj = " AND Refusjon = 0"
						End If
						' Direct settlement counts from the settlement series
						' (SisteTDelOppgjorNummer19). Otherwise it counts from the bill series
						' (SisteTDelRegningNummer19).
						If DirekteOppgjor = True Then
							If lstDekningsgrad08.SelectedIndex > -1 Then
								
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2019
										myIndex = Norsk.SisteTDelOppgjorNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
									Case Else
								End Select
								
								txtDeloppgjørNummer.Text = CStr(myIndex + 1)
							End If
						Else
							If lstDekningsgrad08.SelectedIndex > -1 Then
								
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2019
										myIndex = SisteTDelRegningNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
									Case Else
								End Select
								
								txtDeloppgjørNummer.Text = CStr(myIndex + 1)
							End If
						End If
					End If
					
					If RegnType = 18 Then
						If lstDekningsgrad08F.SelectedIndex > -1 Then
							' Item data 100 picks lines with nonzero ForhojdErs, and any other
							' value picks lines with zero ForhojdErs. With no selection
							' SQLDeloppgj stays empty, so no filter applies.
							If GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
								SQLDeloppgj = " AND ForhojdErs <> 0"
							Else
								SQLDeloppgj = " AND ForhojdErs = 0"
							End If
						End If
						If DirekteOppgjor = True Then
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2019
										myIndex = Norsk.SisteTDelOppgjorNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
									Case Else
								End Select
								
								txtDeloppgjørNummer.Text = CStr(myIndex + 1)
							End If
						Else
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2019
										myIndex = SisteTDelRegningNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
									Case Else
								End Select
								
								txtDeloppgjørNummer.Text = CStr(myIndex + 1)
							End If
						End If
					End If
					
					If RegnType = 16 Then
						' Type 16 has no coverage list and always numbers against Ref0.
						If DirekteOppgjor = True Then
							
							Select Case InsuranceSystem
								Case Norsk.OpusNInsuranceSystem.IS2019
									myIndex = Norsk.SisteTDelOppgjorNummer19(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
								Case Else
							End Select
							
							txtDeloppgjørNummer.Text = CStr(myIndex + 1)
						Else
							
							Select Case InsuranceSystem
								Case Norsk.OpusNInsuranceSystem.IS2019
									myIndex = SisteTDelRegningNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
								Case Else
							End Select
							
							txtDeloppgjørNummer.Text = CStr(myIndex + 1)
						End If
					End If
				Case Else
					arrGrid.ReDim(0, 0, 0, 12)
					' Unlike the cases above, the next number here is computed whatever the
					' insurance system is.
					If Not KeepIDC10 Then ' FJern hvis forrige skjermbilde var en blankett med skjema felter.
						txtDiagnose.Text = ""
						txtICD10.Text = ""
					End If
					If DirekteOppgjor = True Then
						myIndex = Norsk.SisteTDelOppgjorNummer19(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
						txtDeloppgjørNummer.Text = CStr(myIndex + 1)
					Else
						myIndex = SisteTDelRegningNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
						txtDeloppgjørNummer.Text = CStr(myIndex + 1)
					End If
			End Select
			' Picks the Debitering filter. Direct settlement takes 'D' lines. The frikort types
			' 11, 12 and 18 with their box checked take 'F' lines that have FKHon (direct) or
			' FKHon1 (otherwise). Non-direct settlement otherwise takes lines with empty or null
			' Debitering. UseFrikort is set only in the direct branch.
			If DirekteOppgjor = True Then
				If RegnType = 11 Or RegnType = 12 Or RegnType = 18 Then
					If chkFrikort08(RegnType).CheckState = 1 Then
						SQLDiag = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						UseFrikort = True
					Else
						SQLDiag = " AND Debitering IN ('D')"
						UseFrikort = False
					End If
				Else
					SQLDiag = " AND Debitering IN ('D')"
					UseFrikort = False
				End If
			Else
				If RegnType = 11 Or RegnType = 12 Or RegnType = 18 Then
					If chkFrikort08(RegnType).CheckState = 1 Then
						SQLDiag = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
					Else
						SQLDiag = " AND (Debitering IS NULL OR Debitering IN (''))"
					End If
				Else
					SQLDiag = " AND (Debitering IS NULL OR Debitering IN (''))"
				End If
			End If
			If _Dato <> "" Then
				' The whole day: from 00:00:00 up to, but not including, 00:00:00 of the next day.
				SQLBehDato = " AND (BehDato >= " & sqlDato(CDate(_Dato),  , "00:00:00") & ") AND (BehDato < " & sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato)),  , "00:00:00") & ")"
			End If
			' Selects all lines, only lines without OrgKode, or only lines with OrgKode.
			Select Case TaMedLinjer
				Case Norsk.LinjeTyper.Begge
					SQLNotTaMed = ""
				Case Norsk.LinjeTyper.IkkeTilbakefort
					SQLNotTaMed = " AND (OrgKode IS NULL) "
				Case Norsk.LinjeTyper.Tilbakefort
					SQLNotTaMed = " AND (NOT (OrgKode IS NULL)) "
			End Select
			
			' BID is filtered only when lBID > 0. The LIKE pattern has no wildcard, so Fordeling
			' must equal the type number. TVRID IS NULL keeps lines not yet tied to a TKassen
			' record, and statuses P and STP are left out.
			SQLogg = "SELECT * FROM Journal WHERE "
			If lBID > 0 Then SQLogg = SQLogg & "BID = " & lBID & " AND "
			SQLogg = SQLogg & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & CStr(RegnType) & "'" & SQLDiag & SQLDeloppgj & SQLBehDato & SQLNotTaMed & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem

			' A single-day load orders by treatment date, and a full load orders by journal date.
			If _Dato <> "" Then
				SQLogg = SQLogg & " ORDER BY BehDato"
			Else
				SQLogg = SQLogg & " ORDER BY Dato"
			End If
		Else
			' Reaches the saved TKassen record through the TVRID of the journal line RegnID.
			SQLogg = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & CStr(RegnID)
			RsRegn = New ADODB.Recordset
			RsRegn.Open(SQLogg, sCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			
			If Not RsRegn.EOF Then
				' lTVRID drives the line query built after this block.
				lTVRID = CInt(IkkeNullTall(RsRegn.Fields("ID").Value))
				Select Case RegnType
					Case 0 ' Avbryter
						RsRegn.Close()
						sCon.Close()
						Cursor.Current = System.Windows.Forms.Cursors.Default
						Exit Sub
					' These types restore the full header, including the patient, frikort and
					' final-settlement fields. Rettighet 0 checks option 1 and any other value
					' checks option 0. DirekteGiro follows the same rule, but only for non-direct
					' settlement.
					Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24 ' Alle som har fått egne journalskjema
						arrGrid.ReDim(0, 0, 0, 12)
						txtDiagnose.Text = IkkeNull(RsRegn.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(RsRegn.Fields("PasICD10").Value)
						If RsRegn.Fields("NyPasient").Value = True Then
							chkNyPasient.CheckState = 1
						Else
							chkNyPasient.CheckState = 0
						End If
						txtForrigeTannlege.Text = IkkeNull(RsRegn.Fields("PasForrigeTannlege").Value)
						cboEgenandelDato.Text = IkkeNull(RsRegn.Fields("PasFriKortDato").Value)
						txtEgenandelTK.Text = IkkeNull(RsRegn.Fields("PasFrikortTrygdekontor").Value)
						txtHPR.Text = BStr(RsRegn.Fields("HPR").Value)
						If RsRegn.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If DirekteOppgjor = False Then
							If RsRegn.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
						DelOppgjørNr = IkkeNull(RsRegn.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = DelOppgjørNr
						txtBeløpTidligereFakturert.Text = IkkeNullTall(RsRegn.Fields("DelOppgjorTidlFakturert").Value)
						If IsDate(RsRegn.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = RsRegn.Fields("DelOppgjorTidlDato").Value
						End If
						chkSluttOppgjor.Checked = CBool(RsRegn.Fields("SluttRegning").Value)
					' Type 7 restores part-settlement and diagnosis data but not the patient or
					' frikort fields.
					Case 7
						arrGrid.ReDim(0, 0, 0, 12)
						DelOppgjørNr = IkkeNull(RsRegn.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = DelOppgjørNr
						txtBeløpTidligereFakturert.Text = IkkeNullTall(RsRegn.Fields("DelOppgjorTidlFakturert").Value)
						If IsDate(RsRegn.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = IkkeNull(RsRegn.Fields("DelOppgjorTidlDato").Value)
						End If
						txtDiagnose.Text = IkkeNull(RsRegn.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(RsRegn.Fields("PasICD10").Value)
						txtHPR.Text = BStr(RsRegn.Fields("HPR").Value)
						If RsRegn.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If DirekteOppgjor = False Then
							If RsRegn.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
					' The remaining types also skip the previously invoiced amount.
					Case Else ' Alle som har fått avregningsskjema
						arrGrid.ReDim(0, 0, 0, 12)
						DelOppgjørNr = IkkeNull(RsRegn.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = DelOppgjørNr
						If IsDate(RsRegn.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = IkkeNull(RsRegn.Fields("DelOppgjorTidlDato").Value)
						End If
						txtDiagnose.Text = IkkeNull(RsRegn.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(RsRegn.Fields("PasICD10").Value)
						txtHPR.Text = BStr(RsRegn.Fields("HPR").Value)
						If RsRegn.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If DirekteOppgjor = False Then
							If RsRegn.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
				End Select
				' A saved bill's coverage choice and secretary options cannot be changed here.
				lstDekningsgrad08.Enabled = False
				lstDekningsgrad08F.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False
				txtMerknad.Text = BStr(RsRegn.Fields("Merknad").Value)
				If RegnID > 0 Then
					If DirekteOppgjor = True Then
						' The treatment-form list is filled for the saved RegningType. The item
						' whose data equals the ID of the saved BehForm code is selected, and
						' Sykdomslistepunkt is shown only when that form's code is "1". If no item
						' matches, the selection and the point field are left unchanged.
						FillNoBehForm(CType(RsRegn.Fields("RegningType").Value, Norsk.OpusNRefType14))
						FesteTenner = GetBehFormIDFraKode(BStr(RsRegn.Fields("BehForm").Value))
						
						For myIndex = 0 To cboBehForm.Items.Count - 1
							If GetItemData(cboBehForm, myIndex) = FesteTenner Then
								cboBehForm.SelectedIndex = myIndex
								If GetBehFormKodeFraID(FesteTenner) = "1" Then
									txtSykdomslistepunkt.Text = BStr(RsRegn.Fields("Sykdomslistepunkt").Value)
								Else
									txtSykdomslistepunkt.Text = ""
								End If
								Exit For
							End If
						Next
					Else
						' Without direct settlement, the disease-list point is kept only for type
						' 3.
						If RegnType = 3 Then
							txtSykdomslistepunkt.Text = BStr(RsRegn.Fields("Sykdomslistepunkt").Value)
						Else
							txtSykdomslistepunkt.Text = ""
						End If
					End If
					' Type 4 shows the occupational-injury frame, with the saved teeth and
					' decision date.
					If RegnType = 4 Then
						frameYrke.Visible = True
						txtYrkeTenner.Text = BStr(RsRegn.Fields("Tenner").Value)
						If IsDate(RsRegn.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = RsRegn.Fields("Tilsagndato").Value
					End If
				End If
			Else
				' lTVRID is cleared here, so the line query below loads no lines.
				lTVRID = 0
				MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
			End If
			RsRegn.Close()
			RsRegn = Nothing
			' Loads the lines linked to this TKassen record in the same insurance system, leaving
			' out codes 32000, 32001 and 22400.
			SQLogg = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
		End If
		' Counters and totals restart at zero, so they reflect only the rows loaded by this call.
		LinNr = 0
		arrGrid.ReDim(0, 0, 0, 12)
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0
		System.Windows.Forms.Application.DoEvents()
		rs = New ADODB.Recordset
		rs.Open(SQLogg, sCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		If Not rs.EOF Then
			While Not rs.EOF
				' Show-all layout: the grid is resized to LinNr + 1 rows. There is no tooth
				' column, no own-share column and no combination check, and m_Dekning adds the
				' refund.
				If RegnType = 500 Then ' VisAlt
					arrGrid.ReDim(0, LinNr, 0, 12)
					arrGrid(LinNr, 0) = IkkeNullTall(rs.Fields("ID").Value)
					GyldigeMedSatsenuavhengigAvTid = True
					arrGrid(LinNr, 1) = "+"
					' A line whose ID is found in m_IkkeTaMed is marked "-". It is kept out of
					' every total and does not enable cmdOK.
					For Each IkkeTaMedID In m_IkkeTaMed
						If IkkeTaMedID = arrGrid(LinNr, 0) Then
							arrGrid(LinNr, 1) = "-"
							GyldigeMedSatsenuavhengigAvTid = False
							Exit For
						End If
					Next IkkeTaMedID
					If GyldigeMedSatsenuavhengigAvTid Then cmdOK.Enabled = True
					' "s" flags lines linked to a TSID.
					If IkkeNullTall(rs.Fields("TSID").Value) > 0 Then arrGrid(LinNr, 2) = "s"
					arrGrid(LinNr, 3) = GetProviderNo(rs.Fields("BID").Value)
					' The date column uses BehDato and falls back to Dato when BehDato is empty.
					' SQLBehDato is reused here only as a scratch string.
					SQLBehDato = Format(IkkeNull(rs.Fields("BehDato").Value), "Short Date")
					If SQLBehDato = "" Then SQLBehDato = Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
					arrGrid(LinNr, 4) = SQLBehDato
					If IsDBNull(rs.Fields("UtskTekst").Value) Then
						' The printed text is preferred over the journal text, and either is cut
						' to 60 characters.
						arrGrid(LinNr, 8) = VB.Left(IkkeNull(rs.Fields("Tekst").Value), 60)
					Else
						arrGrid(LinNr, 8) = VB.Left(IkkeNull(rs.Fields("UtskTekst").Value), 60)
					End If
					HonorarEgen = IkkeNullTall(rs.Fields("FKHon2").Value)
					If HonorarEgen <> 0 Then
						arrGrid(LinNr, 9) = HonorarEgen
						If GyldigeMedSatsenuavhengigAvTid Then m_Hon = m_Hon + HonorarEgen
					End If
					' The refund is read from FKHon for direct settlement and from FKHon1
					' otherwise.
					If DirekteOppgjor Then
						ProsentDekning = IkkeNullTall(rs.Fields("FKHon").Value)
					Else
						ProsentDekning = IkkeNullTall(rs.Fields("FKHon1").Value)
					End If
					If ProsentDekning <> 0 Then
						arrGrid(LinNr, 10) = ProsentDekning
						If GyldigeMedSatsenuavhengigAvTid Then m_Ref = m_Ref + ProsentDekning
					End If

					SQLKopi = CStr(IkkeNull(rs.Fields("TakstIDRef").Value))
					TakstIDRef = IkkeNull(rs.Fields("TakstIDRef").Value)
					arrGrid(LinNr, 6) = SQLKopi
					i = 0
					' The count column is filled only when RateUsesNoOf accepts the code and CodeX
					' is above 1.
					If RateUsesNoOf(IkkeNullTall(rs.Fields("Kode").Value)) Then
						i = IkkeNullTall(rs.Fields("CodeX").Value)
					End If
					If i > 1 Then
						arrGrid(LinNr, 7) = i
					End If
					If GyldigeMedSatsenuavhengigAvTid Then m_Dekning = m_Dekning + ProsentDekning
				Else
					' Other types add one row per record, and LinNr indexes it.
					Call arrGrid.AppendRows()
					arrGrid(LinNr, 0) = IkkeNullTall(rs.Fields("ID").Value)
					GyldigeMedSatsenuavhengigAvTid = True
					arrGrid(LinNr, 1) = "+"
					For Each IkkeTaMedID In m_IkkeTaMed
						If IkkeTaMedID = arrGrid(LinNr, 0) Then
							arrGrid(LinNr, 1) = "-"
							GyldigeMedSatsenuavhengigAvTid = False
							Exit For
						End If
					Next IkkeTaMedID
					' TSIDs of included lines are gathered in TblColl. After the loop, type 4 uses
					' them to look up decision dates.
					If GyldigeMedSatsenuavhengigAvTid Then
						cmdOK.Enabled = True
						i = IkkeNullTall(rs.Fields("TSID").Value)
						If i > 0 Then
							Call UpdateCollection(TblColl, i, True)
						End If
					End If
					If IkkeNullTall(rs.Fields("TSID").Value) > 0 Then arrGrid(LinNr, 2) = "s"
					arrGrid(LinNr, 3) = GetProviderNo(rs.Fields("BID").Value)
					SQLBehDato = Format(IkkeNull(rs.Fields("BehDato").Value), "Short Date")
					If SQLBehDato = "" Then SQLBehDato = Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
					arrGrid(LinNr, 4) = SQLBehDato
					arrGrid(LinNr, 5) = IkkeNull(rs.Fields("Tann").Value)
					SQLKopi = CStr(IkkeNull(rs.Fields("TakstIDRef").Value))
					TakstIDRef = IkkeNull(rs.Fields("TakstIDRef").Value)
					arrGrid(LinNr, 6) = SQLKopi
					i = 0
					If RateUsesNoOf(IkkeNullTall(rs.Fields("Kode").Value)) Then
						i = IkkeNullTall(rs.Fields("CodeX").Value)
					End If
					If i > 1 Then
						arrGrid(LinNr, 7) = i
					End If
					If IsDBNull(rs.Fields("UtskTekst").Value) Then
						arrGrid(LinNr, 8) = VB.Left(IkkeNull(rs.Fields("Tekst").Value), 60)
					Else
						arrGrid(LinNr, 8) = VB.Left(IkkeNull(rs.Fields("UtskTekst").Value), 60)
					End If
					If DirekteOppgjor Then
						ProsentDekning = IkkeNullTall(rs.Fields("FKHon").Value)
					Else
						ProsentDekning = IkkeNullTall(rs.Fields("FKHon1").Value)
					End If
					If ProsentDekning <> 0 Then
						arrGrid(LinNr, 10) = ProsentDekning
						If GyldigeMedSatsenuavhengigAvTid Then m_Ref = m_Ref + ProsentDekning
					End If
					' Ref50 fees are rounded with Math.Round, which rounds halves to even: 412.5
					' becomes 412.
					If rs.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
						HonorarEgen = System.Math.Round(IkkeNullTall(rs.Fields("FKHon2").Value))
					Else
						HonorarEgen = IkkeNullTall(rs.Fields("FKHon2").Value)
					End If
					If HonorarEgen <> 0 Then
						arrGrid(LinNr, 9) = HonorarEgen
						If GyldigeMedSatsenuavhengigAvTid Then m_Hon = m_Hon + HonorarEgen
					End If
					' An own share is computed only for types that IsFrikortRef14 accepts. Every
					' other type leaves it at 0.
					If Norsk.IsFrikortRef14(RegnType, "") = False Then
						If RegnType = 9 Then
							EgenandelAlene = 0
						Else
							EgenandelAlene = 0
						End If
					Else
						If BStr(rs.Fields("Debitering").Value) = "F" Then
							' Dette er en utskrevet fakturarad som ikke er fakturert til kunde, da skal
							' vi ikke ha med egenandelen. 
							' Det vil si at når vi gjør en reversering, skal ikke journalens egenandelkunde, 
							' bokføres hos kunde mot trygdekontoret når vedkommende får refundert sin egenandel 
							' fra trygdekontoret.
							EgenandelAlene = 0
						Else
							' The own share is the rounded fee minus the refund: a fee of 350.4
							' with a refund of 200 gives 350 - 200 = 150.
							EgenandelAlene = System.Math.Round(HonorarEgen) - ProsentDekning
						End If
						' The share is forced to zero for type 9, for type 18, and for types 11
						' and 12 with rate reference 705, 706 or 707.
						If RegnType = 9 Then
							EgenandelAlene = 0
						End If
						If RegnType = 11 OrElse RegnType = 12 Then
							If SQLKopi = "705" OrElse SQLKopi = "706" OrElse SQLKopi = "707" Then
								EgenandelAlene = 0
							End If
						ElseIf RegnType = 18 Then
							EgenandelAlene = 0
						End If
						If EgenandelAlene <> 0 Then
							arrGrid(LinNr, 11) = EgenandelAlene
							If GyldigeMedSatsenuavhengigAvTid Then m_Egen = m_Egen + EgenandelAlene
						End If
					End If
					
					' Column 12 holds the combination-check result. Direct settlement checks
					' against the date selected in lstDato, so an item must be selected there, and
					' other settlements check against the line's Dato.
					If DirekteOppgjor Then
						arrGrid(LinNr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, SQLKopi, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
					Else
						arrGrid(LinNr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, SQLKopi, rs.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
					End If
					
					' For frikort types with the box checked, a new bill with m_FrikortDato later
					' than the OLE zero date prefills that date and fetches the office through
					' HentTK2 when PasFKNr is set, and m_Dekning adds the fee instead of the
					' refund. Otherwise the frikort date and office are cleared on each line.
					If RegnType = 11 OrElse RegnType = 12 OrElse RegnType = 18 Then
						If chkFrikort08(RegnType).CheckState = 1 Then
							If RegnID = 0 AndAlso m_FrikortDato > System.DateTime.FromOADate(0) = True Then
								cboEgenandelDato.Value = m_FrikortDato
								If UpgradeSupport.objPas.PasFKNr <> "" Then
									Call HentTK2(CInt(UpgradeSupport.objPas.PasFKNr))
								End If
							End If
							If GyldigeMedSatsenuavhengigAvTid Then m_Dekning = m_Dekning + HonorarEgen
						Else
							cboEgenandelDato.Value = Nothing
							txtEgenandelTK.Text = ""
							If GyldigeMedSatsenuavhengigAvTid Then m_Dekning = m_Dekning + ProsentDekning
						End If
					Else
						cboEgenandelDato.Value = Nothing
						txtEgenandelTK.Text = ""
						If GyldigeMedSatsenuavhengigAvTid Then m_Dekning = m_Dekning + ProsentDekning
					End If
					' For type 4, the Tann values that BNum reads as positive are joined with
					' commas into Yrker. The first row starts the list.
					If RegnType = 4 Then
						AntTann = BNum(rs.Fields("Tann").Value)
						If AntTann > 0 Then
							If LinNr = 0 Then
								Yrker = rs.Fields("Tann").Value
							Else
								If Yrker = "" Then
									Yrker = rs.Fields("Tann").Value
								Else
									Yrker = Yrker & "," & rs.Fields("Tann").Value
								End If
							End If
						End If
					End If
					If RegnType = 11 OrElse RegnType = 12 OrElse RegnType = 18 Then
						If RateUsesNoOf(IkkeNullTall(rs.Fields("Kode").Value)) And IkkeNullTall(rs.Fields("CodeX").Value) > 1 Then
							Multi = CStr(rs.Fields("CodeX").Value)
						Else
							Multi = 1
						End If
						' Frikort types recompute the share when the fee is below (RefBel -
						' RefHon) * Multi. For example, Hon 200, RefBel 500, RefHon 100 and Multi
						' 2 give 800, so the share becomes (FKHon2 - refund) * 2 and overwrites
						' column 11.
						If BNum(rs.Fields("Hon").Value) < ((rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * Multi) Then
							' The old share is kept so that m_Egen swaps it for the new one
							' instead of counting both: an old 150 and a new 200 raise m_Egen by
							' 50.
							Dim EgenandelAleneForrige As Double = EgenandelAlene
							If DirekteOppgjor Then
								EgenandelAlene = (BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon").Value)) * Multi
							Else
								EgenandelAlene = (BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon1").Value)) * Multi
							End If
							If EgenandelAlene <> 0 Then
								arrGrid(LinNr, 11) = EgenandelAlene
								If GyldigeMedSatsenuavhengigAvTid Then m_Egen = m_Egen - EgenandelAleneForrige + EgenandelAlene
							End If
						End If
					End If
				End If
				
				' DoEvents after each row keeps the form responsive during long loads.
				LinNr = LinNr + 1
				System.Windows.Forms.Application.DoEvents()
				rs.MoveNext()
			End While
			' m_Dekning is accumulated but not shown in these fields.
			lblLinjer.Text = "Antall linjer: " & CStr(LinNr)
			txtSum3.Text = CStr(m_Ref)
			txtSum2.Text = CStr(m_Hon)
			txtSum4.Text = CStr(m_Egen)
			
			Select Case RegnType
				Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500 ' Alle journalskjemaene, men ikke 2
					
				' Only type 4 does follow-up work, and only for new bills. For the collected
				' TSIDs, False fills the main decision and True fills the supplementary
				' application. A result that is not a date leaves that box unchecked.
				Case 4 ' Tannbehandlingsregning med yrkesskade/krigsskadevedtak
					If RegnID <> 0 Then Exit Select
					frameYrke.Visible = True
					TSIDListe = CSVFromCol(TblColl)
					If TSIDListe <> "" Then
						
						DelFull = Norsk.SisteDatoTilsagnStonadBidrag(False, TSIDListe)
						If IsDate(DelFull) Then
							chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
							cboDatoVedtakTilsagn.Value = CDate(DelFull)
							cboYrkeVedtakDato.Value = CDate(DelFull)
						End If
						
						DelFull = Norsk.SisteDatoTilsagnStonadBidrag(True, TSIDListe)
						If IsDate(DelFull) Then
							chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Checked
							cboDatoVedtakTilleggssøknad.Value = CDate(DelFull)
						End If
						
					End If
					' Nummer på yrket eller yrkene.
					If Yrker <> "" And txtYrkeTenner.Text = "" Then txtYrkeTenner.Text = Yrker
				Case Else
			End Select
		Else
			' With no rows, the grid is emptied and cmdOK stays disabled.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If
		' Both the recordset and the connection are closed and released before the grid is bound.
		rs.Close()
		rs = Nothing
		sCon.Close()
		sCon = Nothing
		
		' Column setup and sizing exist only for IS2019 and depend on RegnType, so the layout
		' matches the row shape chosen above.
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2019
				Call IniGridCols13(RegnType)
		End Select
		
		' Row styles are fetched per row, uKurr is reset, and Rebind(True) makes the grid read the
		' freshly filled DataTable.
		TDBGrid.FetchRowStyles = True
		uKurr = ""
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.Rebind(True)
		
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2019
				Call ResizeGridCols13(RegnType)
		End Select
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		System.Windows.Forms.Application.DoEvents()
		
		Exit Sub
' Reports the error under this method's name, closes any ADO object still open and restores the
' cursor. The grid is not rebound on this path.
ERR_DE: 
		Call VisErr("frmNOTrygdRegning.VisData19")
		If Not rs Is Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
		If Not RsRegn Is Nothing AndAlso RsRegn.State = ADODB.ObjectStateEnum.adStateOpen Then RsRegn.Close()
		If Not sCon Is Nothing AndAlso sCon.State = ADODB.ObjectStateEnum.adStateOpen Then sCon.Close()
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

End Class
