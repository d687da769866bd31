' Loads the lines of one insurance bill into the form's grid and fills the form's header fields,
' for the 2013 insurance system. With no saved bill (RegnID = 0), it builds a query for open
' journal lines from the bill type, direct settlement, free-card checkbox, optional day and
' TaMedLinjer. With a saved bill, it reads the TKassen row, restores the header fields, and then
' loads the lines attached to that row through lTVRID. Each row goes into arrGrid and updates the
' shared totals m_Hon, m_Ref, m_Egen and m_Dekning, unless its ID is in m_IkkeTaMed. Afterwards
' the grid columns are set up, the grid is bound to arrGrid.DataTable, and the columns are
' resized.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase
	



	''' <summary>
	''' Only the IS2013 value of InsuranceSystem sets number, the grid columns and the widths. With
	''' any other value, number stays 0, so the next number shown is 1. KeepIDC10 only matters on
	''' the new-bill path for types without their own diagnosis lookup. RegnType 500 uses a separate
	''' grid layout.
	''' </summary>
	Private Sub VisData13(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
		Dim ns As Integer
		Dim sqlBetingelse As String = ""
		Dim DatoBetingelse As String = ""
		Dim OrgKodeBetingelse As String = ""
		
		Dim tKode As String
		Dim LinjetypeBetingelse As String = ""
		
		Dim tAdo As ADODB.Connection
		Dim rs As ADODB.Recordset
		Dim iRad, i, number, lTarif, tTakst, ENr As Long
		Dim lASID As Integer
		Dim vRef, vHon, vEgen As Double
		Dim TBID As String = ""
		Dim TRefusjon As String = ""
		
		Dim ErSpesialist As Boolean
		
		Dim TannListe As String = ""
		
		' Any failure jumps to ErrorHandler, which restores the cursor, closes the recordset and
		' connection if they are open, and reports the error.
		On Error GoTo ErrorHandler
		
		Dim MyTSIDs As Collection
		
		Dim iRegnType As Integer = RegnType
		
		' Clearing a non-date value means every later "_Dato <> """ test selects day filtering
		' only for parseable dates, so the CDate calls never see bad text.
		If Not IsDate(_Dato) Then
			_Dato = ""
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		MyTSIDs = New Collection
		
		' Every header field is reset before loading. cmdOK stays disabled until the loop meets at
		' least one included line.
		cmdOK.Enabled = False
		chkVedtakTilsagn.Checked = False
		cboDatoVedtakTilsagn.Text = ""
		txtAnbefaltBeløpTilsagn.Text = ""
		chkTilleggssøknad.Checked = False
		cboDatoVedtakTilleggssøknad.Text = ""
		txtAnbefaltBeløpTilleggssøknad.Text = ""
		txtBeløpTidligereFakturert.Text = ""
		chkTimeMedEnSekretær.Checked = False
		chkTimeMedEkstraSekretær.Checked = False
		chkDeloppgjør.Checked = True
		txtDeloppgjørNummer.Text = ""
		cboDatoForrigeDeloppgjør.Text = ""
		txtBeløpTidligereFakturert.Text = ""
		txtSum2.Text = ""
		txtSum3.Text = ""
		txtSum4.Text = ""
		lblLinjer.Text = ""
		Application.DoEvents()
		
		' This private connection uses the shared connection string. Each exit path closes it: the
		' two early exits for type 0, the normal end and ErrorHandler.
		tAdo = New ADODB.Connection
		tAdo.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
		tAdo.Open()
		
		' RegnID = 0 means no saved bill, so open journal lines are queried. Any other value loads
		' the stored bill it points to.
		If RegnID = 0 Then
			Select Case iRegnType
				' Type 0 shows nothing. It releases the connection and cursor and leaves the grid
				' as it was.
				Case 0
					tAdo.Close()
					tAdo = Nothing
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Exit Sub
				Case 7, 16, 18
					arrGrid.ReDim(0, 0, 0, 12)
					rs = New ADODB.Recordset
					' Only the first row is read. Because of Dato DESC, this is the patient's
					' newest entry with this code that has an ICD10 value.
					rs.Open("Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & UpgradeSupport.GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC", tAdo, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					If Not rs.EOF Then
						txtICD10.Text = mod_Tekniker.BStr(rs.Fields("ICD10").Value)
						txtDiagnose.Text = mod_Tekniker.BStr(rs.Fields("Tekst").Value)
					End If
					' ENr caps the rows shown at 16. Lines past the cap are still counted in i and
					' reported in lblLinjer.
					ENr = 16
					If iRegnType = 7 Then
						' The item data of the selected refund level becomes the Refusjon filter
						' and the key for the last number. With nothing selected, only Refusjon =
						' 0 lines match and txtDeloppgjørNummer stays empty.
						If lstDekningsgrad08.SelectedIndex > -1 Then
							sqlBetingelse = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
						Else
							sqlBetingelse = " AND Refusjon = 0"
						End If
						
						' Direct settlement continues the SisteTDelOppgjorNummer13 sequence;
						' otherwise SisteTDelRegningNummer13 is used. Either way the field shows
						' the last number + 1, so a last number of 3 shows 4.
						If DirekteOppgjor = True Then
							If lstDekningsgrad08.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2013
										number = Norsk.SisteTDelOppgjorNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
								End Select
								
								txtDeloppgjørNummer.Text = number + 1
							End If
						Else
							If lstDekningsgrad08.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2013
										number = Norsk.SisteTDelRegningNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
								End Select
								txtDeloppgjørNummer.Text = number + 1
							End If
						End If
					End If
					If iRegnType = 18 Then
						If lstDekningsgrad08F.SelectedIndex > -1 Then
							' Item data of 100 selects lines with a nonzero ForhojdErs. Any other
							' selected value selects lines where it is zero.
							If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
								sqlBetingelse = " AND ForhojdErs <> 0"
							Else
								sqlBetingelse = " AND ForhojdErs = 0"
							End If
						Else
							sqlBetingelse = " AND Refusjon = 0"
						End If
						
						If DirekteOppgjor = True Then
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2013
										number = Norsk.SisteTDelOppgjorNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
								End Select
								
								txtDeloppgjørNummer.Text = number + 1
							End If
						Else
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2013
										number = Norsk.SisteTDelRegningNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
								End Select
								txtDeloppgjørNummer.Text = number + 1
							End If
						End If
					End If
					' Type 16 has no refund list, so its number sequence is always keyed on Ref0.
					If iRegnType = 16 Then
						If DirekteOppgjor Then
							Select Case InsuranceSystem
								Case Norsk.OpusNInsuranceSystem.IS2013
									number = Norsk.SisteTDelOppgjorNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
							End Select
							txtDeloppgjørNummer.Text = number + 1
						Else
							Select Case InsuranceSystem
								Case Norsk.OpusNInsuranceSystem.IS2013
									number = Norsk.SisteTDelRegningNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
							End Select
							txtDeloppgjørNummer.Text = number + 1
						End If
					End If
				Case Else
					arrGrid.ReDim(0, 0, 0, 12)
					' For types without the Journal lookup, the diagnosis fields are kept only
					' when the caller asks for it.
					If Not KeepIDC10 Then
						txtDiagnose.Text = ""
						txtICD10.Text = ""
					End If
					ENr = 16
					If DirekteOppgjor Then
						Select Case InsuranceSystem
							Case Norsk.OpusNInsuranceSystem.IS2013
								number = Norsk.SisteTDelOppgjorNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
						End Select
						txtDeloppgjørNummer.Text = number + 1
					Else
						Select Case InsuranceSystem
							Case Norsk.OpusNInsuranceSystem.IS2013
								number = Norsk.SisteTDelRegningNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
						End Select
						txtDeloppgjørNummer.Text = number + 1
					End If
			End Select
			
			' With direct settlement, only 'D' lines are taken, or, for types 9, 11, 12 and 18
			' with the free-card box checked, 'F' lines with an FKHon value. Without it, only
			' undebited lines (null or empty Debitering) are taken, or 'F' lines with FKHon1.
			' UseFrikort is set only on the direct path.
			If DirekteOppgjor Then
				If iRegnType = 9 Or iRegnType = 11 Or iRegnType = 12 Or iRegnType = 18 Then
					If chkFrikort08(RegnType).Checked Then
						LinjetypeBetingelse = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						UseFrikort = True
					Else
						LinjetypeBetingelse = " AND Debitering IN ('D')"
						UseFrikort = False
					End If
				Else
					LinjetypeBetingelse = " AND Debitering IN ('D')"
					UseFrikort = False
				End If
			Else
				If iRegnType = 9 Or iRegnType = 11 Or iRegnType = 12 Or iRegnType = 18 Then
					If chkFrikort08(RegnType).Checked Then
						LinjetypeBetingelse = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
					Else
						LinjetypeBetingelse = " AND (Debitering IS NULL OR Debitering IN (''))"
					End If
				Else
					LinjetypeBetingelse = " AND (Debitering IS NULL OR Debitering IN (''))"
				End If
			End If
			
			If _Dato <> "" Then ' Vise enkeltlinjer fra en dag
				' The whole day: from 00:00:00 up to, but not including, 00:00:00 of the next day.
				DatoBetingelse = " AND (BehDato >= " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:00") & ") AND (BehDato < " & DataKonv.sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato)), False, "00:00:00") & ")"
			End If
			
			' Any TaMedLinjer value not listed leaves the condition empty, which behaves like
			' Begge.
			Select Case TaMedLinjer
				Case Norsk.LinjeTyper.Begge
					OrgKodeBetingelse = ""
				Case Norsk.LinjeTyper.IkkeTilbakefort
					OrgKodeBetingelse = " AND (OrgKode IS NULL) "
				Case Norsk.LinjeTyper.Tilbakefort
					OrgKodeBetingelse = " AND (NOT (OrgKode IS NULL)) "
			End Select
			
			tKode = "SELECT * FROM Journal WHERE "
			' A positive lBID limits the lines to that BID. With zero, lines for every BID under
			' lRid are included.
			If lBID > 0 Then
				tKode = tKode & "BID = " & lBID & " AND "
			End If
			' Fordeling LIKE has no wildcards, so it matches the type number exactly. For RegnType
			' 7, direct settlement and item data 50, the filter gains "Fordeling LIKE '7' AND
			' Debitering IN ('D') AND Refusjon = 50". TVRID IS NULL keeps out lines already on a
			' bill, and statuses P and STP are excluded.
			tKode = tKode & "RID = " & lRid & " AND PID = " & UpgradeSupport.GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & LinjetypeBetingelse & sqlBetingelse & DatoBetingelse & OrgKodeBetingelse & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)
			If _Dato <> "" Then ' vise en enkel dag
				tKode = tKode & " ORDER BY BehDato"
			Else
				tKode = tKode & " ORDER BY Dato"
			End If
		Else
			' RegnID is a Journal ID. Its TVRID points at the TKassen row that holds the bill
			' header.
			tKode = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
			rs = New ADODB.Recordset
			rs.Open(tKode, tAdo, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			If Not rs.EOF Then
				' lTVRID is kept so the line query below can select every journal line attached to
				' this bill.
				lTVRID = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
				
				Select Case iRegnType
					Case 0
						rs.Close()
						rs = Nothing
						tAdo.Close()
						tAdo = Nothing
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
						Exit Sub
					' This also covers 16 and 18 through the 14 To 24 range. Rettighet 0 checks
					' optRettighet(1) and any other value checks optRettighet(0). DirekteGiro maps
					' the same way but is restored only without direct settlement.
					Case 3, 4, 5, 9, 11, 12, 14 To 24
						arrGrid.ReDim(0, 0, 0, 12)
						ENr = 16
						
						txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
						txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
						If rs.Fields("NyPasient").Value = True Then
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtForrigeTannlege.Text = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)
						cboEgenandelDato.Text = DataKonv.IkkeNull(rs.Fields("PasFriKortDato").Value)
						txtEgenandelTK.Text = DataKonv.IkkeNull(rs.Fields("PasFrikortTrygdekontor").Value)
						txtHPR.Text = mod_Tekniker.BStr(rs.Fields("HPR").Value)
						If rs.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If Not DirekteOppgjor Then
							If rs.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
						
						tKode = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = tKode
						txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)
						If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = rs.Fields("DelOppgjorTidlDato").Value
						
						chkSluttOppgjor.Checked = CBool(rs.Fields("SluttRegning").Value)
					' Type 7 restores the same header as above, except the new-patient,
					' previous-dentist, free-card and final-bill fields.
					Case 7
						arrGrid.ReDim(0, 0, 0, 12)
						ENr = 16
						
						tKode = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = tKode
						txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)
						If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value)
						txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
						txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
						txtHPR.Text = mod_Tekniker.BStr(rs.Fields("HPR").Value)
						If rs.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If Not DirekteOppgjor Then
							If rs.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
					' Other types also skip the previously invoiced amount.
					Case Else
						arrGrid.ReDim(0, 0, 0, 12)
						ENr = 16
						
						tKode = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = tKode
						If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value)
						txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
						txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
						txtHPR.Text = mod_Tekniker.BStr(rs.Fields("HPR").Value)
						If rs.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If Not DirekteOppgjor Then
							If rs.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
				End Select
				' A saved bill's refund level and secretary options are shown but cannot be
				' changed.
				lstDekningsgrad08.Enabled = False
				lstDekningsgrad08F.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False
				
				' Negative RegnID values skip this block. FillNoBehForm fills cboBehForm for the
				' stored bill type before the loop searches it. If no item matches the stored
				' code, the selection is left unchanged.
				If RegnID > 0 Then
					FillNoBehForm(rs.Fields("RegningType").Value)
					
					Dim lID As Long = Norsk.GetBehFormIDFraKode(mod_Tekniker.BStr(rs.Fields("BehForm").Value))
					Dim ti As Long = Me.cboBehForm.Items.Count - 1
					For i = 0 To ti
						If VB6.GetItemData(cboBehForm, i) = lID Then
							Me.cboBehForm.SelectedIndex = i
							' txtSykdomslistepunkt is filled only when the form's code is "1".
							' Otherwise it is cleared.
							If Norsk.GetBehFormKodeFraID(lID) = "1" Then
								txtSykdomslistepunkt.Text = mod_Tekniker.BStr(rs.Fields("Sykdomslistepunkt").Value)
							Else
								txtSykdomslistepunkt.Text = ""
							End If
							Exit For
						End If
					Next i
					If iRegnType = 4 Then
						frameYrke.Visible = True
						txtYrkeTenner.Text = mod_Tekniker.BStr(rs.Fields("Tenner").Value)
						If IsDate(rs.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = rs.Fields("Tilsagndato").Value
					End If
				End If
			Else
				' A missing bill leaves lTVRID at 0, so the line query below searches for TVRID =
				' 0.
				lTVRID = 0
				MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
			End If
			rs.Close()
			rs = Nothing
			
			' Saved lines have no ORDER BY, so their order is whatever the database returns.
			tKode = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
		End If
		
		' Both paths meet here. i counts every returned line and iRad counts the rows shown. The
		' totals start from zero because the loop only adds to them.
		i = 0
		arrGrid.ReDim(0, 0, 0, 12)
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0
		Application.DoEvents()
		
		rs = New ADODB.Recordset
		rs.Open(tKode, tAdo, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		
		If Not rs.EOF Then
			Do While Not rs.EOF
				If i < ENr Then
					' Type 500 has no tooth column, no rounding of FKHon2, no patient share, no
					' combination check and no TSID collection. m_Dekning adds the refund.
					If iRegnType = 500 Then ' Splitting av regn.
						
						'Valgmulighet
						arrGrid.ReDim(0, iRad, 0, 12)
						arrGrid(iRad, 0) = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
						ErSpesialist = True
						arrGrid(iRad, 1) = "+"
						' ErSpesialist holds whether the line counts: it is True unless the line's
						' ID is in m_IkkeTaMed. Excluded lines are marked "-" and are left out of
						' every total.
						For Each MayTSID As Object In m_IkkeTaMed
							If MayTSID = arrGrid(iRad, 0) Then
								arrGrid(iRad, 1) = "-"
								ErSpesialist = False
								Exit For
							End If
						Next MayTSID
						If ErSpesialist Then
							cmdOK.Enabled = True
						End If
						
						If DataKonv.IkkeNullTall(rs.Fields("TSID").Value) > 0 Then
							'Spesialist linje
							arrGrid(iRad, 2) = "s"
						End If
						lASID = 3
						arrGrid(iRad, lASID) = UpgradeSupport.GetProviderNo(rs.Fields("BID").Value) ' framstår ellers i dypfryst.. sikkert et grid-bug :/
						' The treatment date is preferred. If BehDato is empty, the registration
						' date is shown instead.
						tKode = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
						If tKode = "" Then
							tKode = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
						End If
						arrGrid(iRad, lASID + 1) = tKode
						If IsDBNull(rs.Fields("UtskTekst").Value) Then
							arrGrid(iRad, lASID + 5) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(rs.Fields("Tekst").Value), 60)
						Else
							arrGrid(iRad, lASID + 5) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(rs.Fields("UtskTekst").Value), 60)
						End If
						
						vHon = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
						If vHon <> 0 Then
							arrGrid(iRad, lASID + 6) = vHon
							If ErSpesialist Then m_Hon = m_Hon + vHon
						End If
						
						If DirekteOppgjor Then
							vRef = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
						Else
							vRef = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
						End If
						If vRef <> 0 Then
							arrGrid(iRad, lASID + 7) = vRef
							If ErSpesialist Then m_Ref = m_Ref + vRef
						End If
						'Dette er utskriftpostnr.
						TBID = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
						TRefusjon = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
						
						arrGrid(iRad, lASID + 3) = TBID
						
						tTakst = 0
						' The count is shown only when the rate uses a count and CodeX is above 1.
						If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) Then
							tTakst = DataKonv.IkkeNullTall(rs.Fields("CodeX").Value)
						End If
						If tTakst > 1 Then
							arrGrid(iRad, lASID + 4) = tTakst
						End If
						'Egenandel.
						If ErSpesialist Then m_Dekning = m_Dekning + vRef
					Else
						arrGrid.AppendRows()
						arrGrid(iRad, 0) = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
						ErSpesialist = True
						arrGrid(iRad, 1) = "+"
						For Each MayTSID As Object In m_IkkeTaMed
							If MayTSID = arrGrid(iRad, 0) Then
								arrGrid(iRad, 1) = "-"
								ErSpesialist = False
								Exit For
							End If
						Next MayTSID
						If ErSpesialist Then
							cmdOK.Enabled = True
							' TSIDs of included lines are collected so type 4 can look up approval
							' dates after the loop.
							lTarif = DataKonv.IkkeNullTall(rs.Fields("TSID").Value)
							If lTarif > 0 Then UpdateCollection(MyTSIDs, lTarif, True)
						End If
						
						If DataKonv.IkkeNullTall(rs.Fields("TSID").Value) > 0 Then
							'Spesialist linje
							arrGrid(iRad, 2) = "s"
						End If
						' With lASID = 3, the columns are: 3 provider, 4 date, 5 tooth, 6
						' TakstIDRef, 7 count, 8 text, 9 FKHon2, 10 refund, 11 patient share, 12
						' combination check.
						lASID = 3
						arrGrid(iRad, lASID) = UpgradeSupport.GetProviderNo(rs.Fields("BID").Value) ' framstår ellers i dypfryst.. sikkert et grid-bug :/
						tKode = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
						If tKode = "" Then
							tKode = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
						End If
						arrGrid(iRad, lASID + 1) = tKode
						
						arrGrid(iRad, lASID + 2) = DataKonv.IkkeNull(rs.Fields("Tann").Value)
						
						'Dette er utskriftpostnr.
						TBID = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
						TRefusjon = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
						arrGrid(iRad, lASID + 3) = TBID
						
						tTakst = 0
						If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) Then
							tTakst = DataKonv.IkkeNullTall(rs.Fields("CodeX").Value)
						End If
						If tTakst > 1 Then
							arrGrid(iRad, lASID + 4) = tTakst
						End If
						If IsDBNull(rs.Fields("UtskTekst").Value) Then
							arrGrid(iRad, lASID + 5) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(rs.Fields("Tekst").Value), 60)
						Else
							arrGrid(iRad, lASID + 5) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(rs.Fields("UtskTekst").Value), 60)
						End If
						' The refund comes from FKHon for direct settlement and from FKHon1
						' otherwise, matching the Debitering filter used for new bills.
						If DirekteOppgjor Then
							vRef = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
						Else
							vRef = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
						End If
						If vRef <> 0 Then
							arrGrid(iRad, lASID + 7) = vRef
							If ErSpesialist Then m_Ref = m_Ref + vRef
						End If
						
						' Ref50 fees are rounded to whole units. Math.Round rounds halves to even,
						' so 112.5 gives 112 and 113.5 gives 114.
						If rs.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
							vHon = System.Math.Round(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
						Else
							vHon = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
						End If
						If vHon <> 0 Then
							arrGrid(iRad, lASID + 6) = vHon
							If ErSpesialist Then m_Hon = m_Hon + vHon
						End If
						' A patient share is computed only when IsFrikortRef08 holds for the type.
						' 'F' lines get 0. Otherwise the share is the rounded fee minus the
						' refund: 450.4 and 300 give 150. Types 9, and 12 with TakstIDRef 705 to
						' 707, force it to 0, and a zero share leaves the cell empty.
						If Not Norsk.IsFrikortRef08(RegnType) Then
							If iRegnType = 9 Then
								vEgen = 0
							Else
								vEgen = 0
							End If
						Else
							vEgen = IIf(mod_Tekniker.BStr(rs.Fields("Debitering").Value) = "F", 0, System.Math.Round(vHon) - vRef)
							If iRegnType = 9 Then
								vEgen = 0
							End If
							If iRegnType = 12 Then
								If (TBID = "705" Or TBID = "706" Or TBID = "707") Then
									vEgen = 0
								End If
							End If
							If vEgen <> 0 Then
								arrGrid(iRad, lASID + 8) = vEgen
								If ErSpesialist Then m_Egen = m_Egen + vEgen
							End If
						End If
						
						' Direct settlement passes lstDato's selected item, so a selection must
						' exist. With none, the call raises and control goes to ErrorHandler.
						If DirekteOppgjor Then
							arrGrid(iRad, lASID + 9) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, TBID, lstDato.SelectedItem.ToString(), InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
						Else
							arrGrid(iRad, lASID + 9) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, TBID, Nothing, InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
						End If
						
						
						' Free-card lines add the fee to m_Dekning; other lines add the refund.
						' For a new bill, the free-card date and office are filled only when
						' m_FrikortDato is later than OADate 0. Non-free-card rows clear both
						' fields on each pass.
						If iRegnType = 9 Or iRegnType = 11 Or iRegnType = 12 Or iRegnType = 18 Then
							If chkFrikort08(RegnType).Checked Then
								If RegnID = 0 Then
									If m_FrikortDato > Date.FromOADate(0) Then
										cboEgenandelDato.Value = m_FrikortDato
										If UpgradeSupport.objPas.PasFKNr <> "" Then
											HentTK2(UpgradeSupport.objPas.PasFKNr)
										End If
									End If
								End If
								If ErSpesialist Then m_Dekning = m_Dekning + vHon
							Else
								cboEgenandelDato.Value = Nothing
								txtEgenandelTK.Text = ""
								If ErSpesialist Then m_Dekning = m_Dekning + vRef
							End If
						Else
							cboEgenandelDato.Value = Nothing
							txtEgenandelTK.Text = ""
							If ErSpesialist Then m_Dekning = m_Dekning + vRef
						End If
						' Teeth with a positive number are joined with commas: rows with 11, 0 and
						' 21 give "11,21".
						If iRegnType = 4 Then
							If mod_Tekniker.BNum(rs.Fields("Tann").Value) > 0 Then
								If i = 0 Then
									TannListe = rs.Fields("Tann").Value
								ElseIf TannListe = "" Then 
									TannListe = rs.Fields("Tann").Value
								Else
									TannListe = TannListe + ("," & rs.Fields("Tann").Value)
								End If
							End If
						End If
						' For types 11, 12 and 18, a fee below the limit (RefBel - RefHon) × ns
						' replaces the patient share with (FKHon2 - refund) × ns. ns is the line's
						' count when its rate uses a count above 1, else 1. Example: RefBel 500,
						' RefHon 100, ns 2 gives a limit of 800; Hon 700 is below it, so with
						' FKHon2 450 and FKHon 300 the share becomes 300.
						If iRegnType = 11 Or iRegnType = 12 Or iRegnType = 18 Then
							If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) And (DataKonv.IkkeNullTall(rs.Fields("CodeX").Value) > 1) Then
								ns = CStr(rs.Fields("CodeX").Value)
							Else
								ns = 1
							End If
							If mod_Tekniker.BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * ns Then
								' The earlier share is subtracted so the row is counted once in
								' m_Egen. If the new share is 0, neither the cell nor the total
								' changes.
								Dim vEgenForrige As Double = vEgen
								If DirekteOppgjor Then
									vEgen = ((rs.Fields("FKHon2").Value - rs.Fields("FKHon").Value) * ns)
								Else
									vEgen = ((rs.Fields("FKHon2").Value - rs.Fields("FKHon1").Value) * ns)
								End If
								If vEgen <> 0 Then
									arrGrid(iRad, lASID + 8) = vEgen
									If ErSpesialist Then m_Egen = m_Egen - vEgenForrige + vEgen
								End If
							End If
						End If
						
					End If
					' Only shown rows advance iRad, which is also the next row index in arrGrid.
					iRad = iRad + 1
				End If
				
				i = i + 1
				Application.DoEvents()
				rs.MoveNext()
			Loop 
			
			' For example, 20 lines with 16 shown read "Antall linjer: 16 av totalt 20".
			lblLinjer.Text = "Antall linjer: " & iRad
			If i > iRad Then
				lblLinjer.Text = lblLinjer.Text & " av totalt " & i
			End If
			
			' m_Dekning is accumulated but not shown in these fields.
			txtSum3.Text = CType(m_Ref, String)
			txtSum2.Text = CType(m_Hon, String)
			txtSum4.Text = CType(m_Egen, String)

			Select Case iRegnType
				Case 3, 5 To 24, 500
					
				Case 4
					
					' Only a new type 4 bill looks up approval dates, keyed on the collected
					' TSIDs. A result that is not a date leaves those fields unchanged. The tooth
					' list is used only when txtYrkeTenner is still empty.
					If RegnID = 0 Then
						
						frameYrke.Visible = True
						tKode = CSVFromCol(MyTSIDs)
						If tKode <> "" Then
							sqlBetingelse = Norsk.SisteDatoTilsagnStonadBidrag(False, tKode)
							If IsDate(sqlBetingelse) Then
								chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
								cboDatoVedtakTilsagn.Value = CDate(sqlBetingelse)
								cboYrkeVedtakDato.Value = CDate(sqlBetingelse)
							End If
							sqlBetingelse = Norsk.SisteDatoTilsagnStonadBidrag(True, tKode)
							If IsDate(sqlBetingelse) Then
								chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Checked
								cboDatoVedtakTilleggssøknad.Value = CDate(sqlBetingelse)
							End If
						End If
						
						If Len(TannListe) > 0 And Me.txtYrkeTenner.Text = "" Then
							txtYrkeTenner.Text = TannListe
						End If

					End If

			End Select
		Else 
			' No matching lines clears the grid and keeps OK disabled.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If
		rs.Close()
		rs = Nothing
		
		tAdo.Close()
		tAdo = Nothing
		
		' Columns are set up before binding and resized after Rebind. Insurance systems other than
		' IS2013 skip both steps.
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2013
				IniGridCols13(RegnType)
		End Select
		
		TDBGrid.FetchRowStyles = True
		uKurr = ""
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.Rebind(True)
		
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2013
				ResizeGridCols13(RegnType)
		End Select
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Application.DoEvents()
		
		Exit Sub
		
' The handler closes only the objects that exist and are still open, so a failure before either
' object is opened is handled too.
ErrorHandler: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		If Not rs Is Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
		rs = Nothing
		If Not tAdo Is Nothing AndAlso tAdo.State <> ADODB.ObjectStateEnum.adStateClosed Then tAdo.Close()
		tAdo = Nothing
		ErrMod.VisErr("frmNOTrygdRegning.VisData13")
	End Sub

End Class
