' Loads the journal lines for one refund claim into the form's grid and refreshes the claim header
' controls around it. When RegnType is the TRRegning_0_Den value nothing happens. Otherwise a
' private ADO connection is opened and one of two line queries is built. With RegnID = 0 it
' selects Journal rows not yet attached to a TVRID, filtered by patient, lRid, Fordeling, debit
' mode, coverage, day and OrgKode. With RegnID set it reads the TKassen header, fills the controls
' from it, sets lTVRID and selects that invoice's lines. The rows then fill arrGrid and the
' form-level totals before arrGrid is bound to TDBGrid.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmNOTrygdRegning
	Inherits Global.OPUS.UI.General.frmBase




	''' <summary>
	''' RegnType picks the claim type and drives every branch below. _Dato, when it parses as a
	''' date, limits new-claim lines to that one day. KeepIDC10 keeps the diagnosis fields in the
	''' default new-claim branch.
	''' </summary>
	Private Sub VisData12(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
		Dim Sql As String
		Dim PasFKlausulSQL As String = ""
		Dim DebiteringsSQL As String = ""
		Dim DatoSQL As String = ""
		Dim OrgKodeSQL As String = ""
		Dim cnSik As ADODB.Connection
		Dim rs, rs2 As ADODB.Recordset
		Dim num As Long
		Dim MaxLines As Long
		Dim LinesShown As Long
		Dim Teller As Long
		Dim CurLastEgenandel, CurLastRefusjon As Double
		Dim CurHonorar, CurRefusjon, CurEgenandel, strRefundable, CurBeløpPåFrikort As Double
		Dim OK As Boolean
		Dim strTakstID As String = ""

		' Any runtime error goes to the handler at the end, which reports it and resumes at the
		' following statement, so one failing step does not stop the rest of the method.
		On Error GoTo ErrHandler
		Select Case RegnType
			Case Norsk.OpusNRefType08.TRRegning_0_Den : 'TR-Regning for frikort pasienter (spesiell hvis det er kun frikort pasienter - skriver Fritatt i TATNR-felt)

			Case Else
				' Blanking a string that is not a date makes every later `_Dato <> ""` test treat
				' it as absent, so CDate is never called on bad input.
				If Not IsDate(_Dato) Then _Dato = ""

				Cursor.Current = Cursors.WaitCursor
				Dim nCol As New VB.Collection

				' OK stays disabled until the line loop meets at least one row that is not
				' excluded.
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

				chkDeloppgjør.Checked = False
				txtDeloppgjørNummer.Text = ""

				cboDatoForrigeDeloppgjør.Text = ""
				txtBeløpTidligereFakturert.Text = ""

				txtSum2.Text = ""
				txtSum3.Text = ""
				txtSum4.Text = ""

				lblLinjer.Text = ""

				' Lets the cleared controls and the wait cursor repaint before the database work
				' starts.
				System.Windows.Forms.Application.DoEvents()

				' A separate connection with AdoCon's connection string serves every query in this
				' method and is closed after the loop.
				cnSik = New ADODB.Connection
				cnSik.ConnectionString = AdoCon.ConnectionString
				cnSik.Open()


				' CREATE SQL:
				If RegnID = 0 Then ' Not a specific invoice
					' Types 7, 16 and 18 preload the diagnosis from the newest Journal row that
					' has an ICD10. They also take a coverage filter from the lists.
					Select Case RegnType
						Case Norsk.OpusNRefType08.Retrokasseoppgjor_7_Syv, Norsk.OpusNRefType08.SluttRegning_16_Seksten, Norsk.OpusNRefType08.TilskuddSupplering_18_Atten

							arrGrid.ReDim(0, 0, 0, 11)

							rs = New ADODB.Recordset

							' Hent ICD10
							Sql = "Select ID, Tekst,ICD10 From Journal Where Kode=" & CStr(29391) & " And PID=" & CStr(GLBPID) & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"

							' Because of the descending Dato order, the first row read is the most
							' recent one carrying an ICD10.
							rs.Open(Sql, cnSik, 1, 3)
							If Not rs.EOF Then
								txtICD10.Text = BStr(rs("ICD10").Value)
								txtDiagnose.Text = BStr(rs("Tekst").Value)
							End If

							' MaxLines caps how many rows go into the grid. Rows beyond it are
							' still counted for the line label.
							MaxLines = 30
							' Type 7 filters on Refusjon using the item data of the selected
							' lstDekningsgrad08 entry. With nothing selected it filters on
							' Refusjon = 0.
							If RegnType = 7 Then
								If lstDekningsgrad08.SelectedIndex > -1 Then
									PasFKlausulSQL = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
								Else
									PasFKlausulSQL = " AND Refusjon = 0"
								End If
								chkDeloppgjør.Checked = True

								' The partial settlement number is the last stored number plus
								' one. Direct settlement asks SisteTDelOppgjorNummer12, otherwise
								' SisteTDelRegningNummer12. Outside IS2012 num stays 0, so 1 is
								' shown. Example: last number 3 gives 4.
								If DirekteOppgjor Then
									If lstDekningsgrad08.SelectedIndex > -1 Then
										Select Case InsuranceSystem
											Case Norsk.OpusNInsuranceSystem.IS2012
												num = Norsk.SisteTDelOppgjorNummer12(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
											Case Else

										End Select
										txtDeloppgjørNummer.Text = num + 1
									End If
								Else
									If lstDekningsgrad08.SelectedIndex > -1 Then
										Select Case InsuranceSystem
											Case Norsk.OpusNInsuranceSystem.IS2012
												num = Norsk.SisteTDelRegningNummer12(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
											Case Else

										End Select
										txtDeloppgjørNummer.Text = num + 1
									End If
								End If
							End If
							' Type 18 uses lstDekningsgrad08F. Item data 100 keeps rows with
							' ForhojdErs non-zero, and any other value keeps rows with ForhojdErs
							' = 0. With nothing selected it falls back to Refusjon = 0.
							If RegnType = 18 Then
								If lstDekningsgrad08F.SelectedIndex > -1 Then
									If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
										PasFKlausulSQL = " AND ForhojdErs <> 0"
									Else
										PasFKlausulSQL = " AND ForhojdErs = 0"
									End If
								Else
									PasFKlausulSQL = " AND Refusjon = 0"
								End If

								If DirekteOppgjor Then
									If lstDekningsgrad08F.SelectedIndex > -1 Then
										Select Case InsuranceSystem
											Case Norsk.OpusNInsuranceSystem.IS2012
												num = Norsk.SisteTDelOppgjorNummer12(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
											Case Else

										End Select
										txtDeloppgjørNummer.Text = num + 1
									End If
								Else
									If lstDekningsgrad08F.SelectedIndex > -1 Then
										Select Case InsuranceSystem
											Case Norsk.OpusNInsuranceSystem.IS2012
												num = Norsk.SisteTDelRegningNummer12(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
											Case Else

										End Select
										txtDeloppgjørNummer.Text = num + 1
									End If
								End If
							End If

						' All other types start with no coverage filter and check chkDeloppgjør
						' only for type 11. They look up the next settlement number under Ref0.
						Case Else

							arrGrid.ReDim(0, 0, 0, 11)
							If Not KeepIDC10 Then
								txtDiagnose.Text = ""
								txtICD10.Text = ""
							End If
							MaxLines = 30
							If RegnType = 11 Then
								chkDeloppgjør.Checked = True
							Else
								chkDeloppgjør.Checked = False
							End If
							If DirekteOppgjor Then
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2012
										num = Norsk.SisteTDelOppgjorNummer12(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
									Case Else

								End Select
								txtDeloppgjørNummer.Text = num + 1
							Else
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2012
										num = Norsk.SisteTDelRegningNummer12(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
									Case Else

								End Select
								txtDeloppgjørNummer.Text = num + 1
							End If

					End Select

					' Types 9, 11, 12 and 18 with their own chkFrikort08 box checked take only 'F'
					' rows that carry FKHon (direct) or FKHon1 (otherwise). Otherwise direct
					' settlement takes 'D' rows, and the other mode takes rows with null or empty
					' Debitering. UseFrikort is set only in the direct branch.
					If DirekteOppgjor Then
						If RegnType = 9 Or (RegnType >= 11 And RegnType <= 12) Or RegnType = 18 Then
							If chkFrikort08.Item(RegnType).Checked Then
								DebiteringsSQL = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
								UseFrikort = True
							Else
								DebiteringsSQL = " AND Debitering IN ('D')"
								UseFrikort = False
							End If
						Else
							DebiteringsSQL = " AND Debitering IN ('D')"
							UseFrikort = False
						End If
					Else
						If RegnType = 9 Or (RegnType >= 11 And RegnType <= 12) Or RegnType = 18 Then
							If chkFrikort08.Item(RegnType).Checked Then
								DebiteringsSQL = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
							Else
								DebiteringsSQL = " AND (Debitering IS NULL OR Debitering IN (''))"
							End If
						Else
							DebiteringsSQL = " AND (Debitering IS NULL OR Debitering IN (''))"
						End If
					End If

					If _Dato <> "" Then
						' Restricts lines to the calendar day of _Dato, from 00:00:00 up to, but not
						' including, 00:00:00 of the next day.
						DatoSQL = " AND (BehDato >= " & DataKonv.sqlDato(_Dato, False, "00:00:00") & ") AND (BehDato < " & DataKonv.sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato)), False, "00:00:00") & ")"
					End If

					' TaMedLinjer picks rows by OrgKode: Begge adds no filter, IkkeTilbakefort
					' keeps null OrgKode, and Tilbakefort keeps non-null OrgKode.
					Select Case TaMedLinjer
						Case Norsk.LinjeTyper.Begge
							OrgKodeSQL = ""
						Case Norsk.LinjeTyper.IkkeTilbakefort
							OrgKodeSQL = " AND (OrgKode IS NULL) "
						Case Norsk.LinjeTyper.Tilbakefort
							OrgKodeSQL = " AND (NOT (OrgKode IS NULL)) "
					End Select
					Sql = "SELECT * FROM Journal WHERE "
					' A positive lBID narrows the lines to that BID. Otherwise lines of every BID
					' are included.
					If lBID > 0 Then
						Sql = Sql & "BID = " & lBID & " AND "
					End If
					' LIKE with the bare type number and no wildcard works as a text equality
					' test. Example: RegnType 12 gives "Fordeling LIKE '12'". Rows already tied to
					' a TVRID and rows with status P or STP are left out.
					Sql = Sql & "RID = " & CStr(lRid) & " AND PID = " & CStr(GLBPID) & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL)" & " AND Fordeling LIKE '" & RegnType & "'" & DebiteringsSQL & PasFKlausulSQL & DatoSQL & OrgKodeSQL & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem
					' A single-day request is ordered by BehDato, and all other requests by Dato.
					If _Dato <> "" Then
						Sql = Sql & " ORDER BY BehDato"
					Else
						Sql = Sql & " ORDER BY Dato"
					End If

				Else
					' Hent TR-Regn:
					Sql = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
					rs = New ADODB.Recordset
					' The header is opened forward-only and read-only, since it is only read here.
					rs.Open(Sql, cnSik, 0, 1)
					If Not rs.EOF Then
						' lTVRID keeps the TKassen ID. The line query after this Select uses it.
						lTVRID = IkkeNullTall(rs("ID").Value)

						Select Case RegnType
							Case Norsk.OpusNRefType08.TRRegning_0_Den : 'TR-Regning for frikort pasienter (spesiell hvis det er kun frikort pasienter - skriver Fritatt i TATNR-felt)
								Exit Sub
							' For these types the stored header restores diagnosis, new-patient
							' flag, previous dentist, frikort date and office, HPR, the option
							' groups, partial-settlement data and the final-settlement flag.
							Case Norsk.OpusNRefType08.TilskuddsRegning_3_Tre, Norsk.OpusNRefType08.ProteseRegning_4_Fire, Norsk.OpusNRefType08.KjeveortRegning_5_Fem, Norsk.OpusNRefType08.TRRegningUtenFriKort_9_Ni, _
							Norsk.OpusNRefType08.ForlengetRegning_11_Elleve, Norsk.OpusNRefType08.EndeligRegning_12_Toll, _
							Norsk.OpusNRefType08.MellombehandlingsRegning_14_Fjorten, 15, Norsk.OpusNRefType08.SluttRegning_16_Seksten, 17, Norsk.OpusNRefType08.TilskuddSupplering_18_Atten, _
							Norsk.OpusNRefType08.DirekteRegningTilSosialkontor_19_Nitten, Norsk.OpusNRefType08.ForlengetRegningMillomstadieTilskottoreListepris_20_Tjue, _
							Norsk.OpusNRefType08.EndeligRegningTilbakebetaling_21_Tjueen, Norsk.OpusNRefType08.EndeligRegningIkkeServant_22_Tjueto, Norsk.OpusNRefType08.FlereTannreguleringsregninger2004_23_Tjuetre, _
							Norsk.OpusNRefType08.RegningForTannbehandlingUtført2004_24_Tjuefire

								arrGrid.ReDim(0, 0, 0, 11)
								MaxLines = 30

								txtDiagnose.Text = IkkeNull(rs("PasDiagnose").Value)
								txtICD10.Text = IkkeNull(rs("PasICD10").Value)
								If rs("NyPasient").Value = True Then 'ja,true testet
									chkNyPasient.Checked = True
								Else
									chkNyPasient.Checked = False
								End If
								txtForrigeTannlege.Text = IkkeNull(rs("PasForrigeTannlege").Value)

								cboEgenandelDato.Text = IkkeNull(rs("PasFriKortDato").Value)
								txtEgenandelTK.Text = IkkeNull(rs("PasFrikortTrygdekontor").Value)

								txtHPR.Text = BStr(rs("HPR").Value)

								' A Rettighet of 0 selects option 1 and any other value selects
								' option 0. DirekteGiro follows the same mapping, but only outside
								' direct settlement.
								If rs("Rettighet").Value = 0 Then
									optRettighet.Item(1).Checked = True
								Else
									optRettighet.Item(0).Checked = True
								End If

								If Not DirekteOppgjor Then
									If rs("DirekteGiro").Value = 0 Then
										optDirekteGiro.Item(1).Checked = True
									Else
										optDirekteGiro.Item(0).Checked = True
									End If
								End If
								' Sql briefly holds DelOppgjorNr. A non-empty number means the
								' invoice was a partial settlement.
								Sql = IkkeNull(rs("DelOppgjorNr").Value)
								If Sql <> "" Then
									chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
								Else
									chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
								End If
								txtDeloppgjørNummer.Text = Sql

								txtBeløpTidligereFakturert.Text = IkkeNullTall(rs("DelOppgjorTidlFakturert").Value)

								If IsDate(rs("DelOppgjorTidlDato").Value) Then
									cboDatoForrigeDeloppgjør.Value = rs("DelOppgjorTidlDato").Value
								End If

								chkSluttOppgjor.Checked = rs("SluttRegning").Value

							' Type 7 restores the partial-settlement, diagnosis, HPR and option
							' fields. It skips the new-patient, previous-dentist and frikort
							' fields.
							Case Norsk.OpusNRefType08.Retrokasseoppgjor_7_Syv
								'Bare når hjemmetannlegen former regningene
								arrGrid.ReDim(0, 0, 0, 11)
								MaxLines = 30
								Sql = IkkeNull(rs("DelOppgjorNr").Value)
								If Sql <> "" Then
									chkDeloppgjør.Checked = True
								Else
									chkDeloppgjør.Checked = False
								End If
								txtDeloppgjørNummer.Text = Sql
								txtBeløpTidligereFakturert.Text = IkkeNullTall(rs("DelOppgjorTidlFakturert").Value)

								If IsDate(rs("DelOppgjorTidlDato").Value) Then
									cboDatoForrigeDeloppgjør.Value = IkkeNull(rs("DelOppgjorTidlDato").Value)
								End If

								txtDiagnose.Text = IkkeNull(rs("PasDiagnose").Value)
								txtICD10.Text = IkkeNull(rs("PasICD10").Value)

								txtHPR.Text = BStr(rs("HPR").Value)

								If rs("Rettighet").Value = 0 Then
									optRettighet.Item(1).Checked = True
								Else
									optRettighet.Item(0).Checked = True
								End If
								If Not DirekteOppgjor Then
									If rs("DirekteGiro").Value = 0 Then
										optDirekteGiro.Item(1).Checked = True
									Else
										optDirekteGiro.Item(0).Checked = True
									End If
								End If
							' Same as type 7, except the previously invoiced amount is not
							' restored.
							Case Else
								arrGrid.ReDim(0, 0, 0, 11)
								MaxLines = 30
								Sql = IkkeNull(rs("DelOppgjorNr").Value)
								If Sql <> "" Then
									chkDeloppgjør.Checked = True
								Else
									chkDeloppgjør.Checked = False
								End If
								txtDeloppgjørNummer.Text = Sql
								If IsDate(rs("DelOppgjorTidlDato").Value) Then
									cboDatoForrigeDeloppgjør.Value = IkkeNull(rs("DelOppgjorTidlDato").Value)
								End If
								txtDiagnose.Text = IkkeNull(rs("PasDiagnose").Value)
								txtICD10.Text = IkkeNull(rs("PasICD10").Value)
								txtHPR.Text = BStr(rs("HPR").Value)
								If rs("Rettighet").Value = 0 Then
									optRettighet.Item(1).Checked = True
								Else
									optRettighet.Item(0).Checked = True
								End If
								If Not DirekteOppgjor Then
									If rs("DirekteGiro").Value = 0 Then
										optDirekteGiro.Item(1).Checked = True
									Else
										optDirekteGiro.Item(0).Checked = True
									End If
								End If
						End Select

						' Avled Deloppgjør fra Regnfordling
						lstDekningsgrad08.Enabled = False
						' An existing invoice's coverage and staff options are locked, because
						' they are read from the stored record.
						lstDekningsgrad08F.Enabled = False

						chkTimeMedEnSekretær.Enabled = False
						chkTimeMedEkstraSekretær.Enabled = False
						chkDeloppgjør.Enabled = False

						' Without a partial settlement, all partial-settlement lines, labels and
						' inputs are hidden. With one, the checkbox is re-enabled.
						If Not chkDeloppgjør.Checked Then
							Line1.Visible = False
							Line2.Visible = False
							Line8.Visible = False
							Line9.Visible = False
							lblOppgjørNr.Visible = False
							txtDeloppgjørNummer.Visible = False
							lblFakturaForrigeDeloppgjør.Visible = False
							cboDatoForrigeDeloppgjør.Visible = False
							lblTidligereFakturert.Visible = False
							txtBeløpTidligereFakturert.Visible = False
						Else
							chkDeloppgjør.Enabled = True
						End If

						' The treatment-form list is filled for the stored RegningType. The entry
						' whose item data equals the ID mapped from the stored BehForm is then
						' selected. Sykdomslistepunkt is shown only when that ID maps back to code
						' "1".
						If RegnID > 0 Then
							FillNoBehForm(rs("RegningType").Value)
							Dim E As Long = Norsk.GetBehFormIDFraKode(BStr(rs("BehForm").Value))
							For Teller = 0 To cboBehForm.Items.Count - 1
								If VB6.GetItemData(cboBehForm, Teller) = E Then
									cboBehForm.SelectedIndex = Teller
									If Norsk.GetBehFormKodeFraID(E) = "1" Then
										txtSykdomslistepunkt.Text = BStr(rs("Sykdomslistepunkt").Value)
									Else
										txtSykdomslistepunkt.Text = ""
									End If
									Exit For
								End If
							Next
						End If
					Else
						' With no header found, lTVRID becomes 0 and the line query below runs
						' with TVRID = 0.
						lTVRID = 0
						MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
					End If
					' Selects the invoice's own lines, leaving out the three listed Kode values.
					Sql = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & CStr(lTVRID) & " AND Kode NOT IN (32000,32001,22400)"
					rs.Close()
					rs = Nothing
				End If

				' The counters and form-level totals are reset so that each call starts from zero.
				LinesShown = 0
				Teller = 0
				arrGrid.ReDim(0, 0, 0, 11)
				CurLastRefusjon = 0
				CurLastEgenandel = 0
				CurBeløpPåFrikort = 0
				m_Tekniker = 0
				m_Tid = 0
				m_Ref = 0
				m_Egen = 0
				m_Hon = 0
				m_Dekning = 0
				m_Tillegg = 0
				System.Windows.Forms.Application.DoEvents()
				rs2 = New ADODB.Recordset
				rs2.Open(Sql, cnSik, 0, 1)
				' The loop runs only when the recordset opened and has rows. Otherwise the grid is
				' cleared and OK is disabled.
				If rs2.State = ADODB.ObjectStateEnum.adStateOpen AndAlso Not rs2.EOF Then
					Do While Not rs2.EOF

						' Rows past MaxLines are counted in Teller but not shown. Example: 45 rows
						' give "Antall linjer: 30 av totalt 45".
						If LinesShown < MaxLines Then

							' Type 500 uses a layout without the Tann column. It sets Dekning from
							' the refund of each included row.
							If RegnType = 500 Then
								arrGrid.ReDim(0, LinesShown, 0, 11)
								arrGrid(LinesShown, 0) = IkkeNullTall(rs2("ID").Value)
								OK = True

								arrGrid(LinesShown, 1) = "+"
								' A row whose ID matches an entry in m_IkkeTaMed is marked "-" and
								' kept out of every total. Any included row enables OK. strTakstID
								' serves as the loop variable here and is reassigned further down.
								For Each strTakstID In m_IkkeTaMed
									If strTakstID = arrGrid(LinesShown, 0) Then
										arrGrid(LinesShown, 1) = "-"
										OK = False
										Exit For
									End If
								Next
								If OK Then cmdOK.Enabled = True

								' Rows with a positive TSID are flagged "s" in column 2.
								If IkkeNullTall(rs2("TSID").Value) > 0 Then
									arrGrid(LinesShown, 2) = "s"
								End If
								arrGrid(LinesShown, 3) = GetProviderNo(rs2("BID").Value)

								' The shown date is BehDato, falling back to Dato when BehDato is
								' empty, in short-date format.
								Sql = Format(IkkeNull(rs2("BehDato").Value), "Short Date")
								If Sql = "" Then
									Sql = Format(IkkeNull(rs2("Dato").Value), "Short Date")
								End If
								arrGrid(LinesShown, 4) = Sql
								' UtskTekst is preferred over Tekst, and either is cut to 60
								' characters.
								If IsDBNull(rs2("UtskTekst").Value) Then
									arrGrid(LinesShown, 8) = Strings.Left(IkkeNull(rs2("Tekst").Value), 60)
								Else
									arrGrid(LinesShown, 8) = Strings.Left(IkkeNull(rs2("UtskTekst").Value), 60)
								End If


								CurHonorar = IkkeNullTall(rs2("FKHon2").Value)
								If CurHonorar <> 0 Then
									arrGrid(LinesShown, 9) = CurHonorar
									If OK Then m_Hon = m_Hon + CurHonorar
								End If

								' Direct settlement reads the refund from FKHon, other settlement
								' from FKHon1.
								If DirekteOppgjor Then
									CurRefusjon = IkkeNullTall(rs2("FKHon").Value)
								Else
									CurRefusjon = IkkeNullTall(rs2("FKHon1").Value)
								End If
								If CurRefusjon <> 0 Then
									arrGrid(LinesShown, 10) = CurRefusjon
									If OK Then m_Ref = m_Ref + CurRefusjon
								End If

								Sql = IkkeNull(rs2("TakstIDRef").Value)
								strTakstID = IkkeNull(rs2("TakstIDRef").Value)
								arrGrid(LinesShown, 6) = Sql

								CurLastRefusjon = 0
								' CodeX goes into column 7 only when RateUsesNoOf accepts the
								' row's Kode and the value is above 1. A count of 1 stays blank.
								If JOURNAL1.RateUsesNoOf(IkkeNullTall(rs2("Kode").Value)) Then
									CurLastRefusjon = IkkeNullTall(rs2("CodeX").Value)
								End If
								If CurLastRefusjon > 1 Then arrGrid(LinesShown, 7) = CurLastRefusjon

								If OK Then m_Dekning = m_Dekning + CurRefusjon
							Else

								' Adds the grid row that LinesShown indexes in the writes below.
								arrGrid.AppendRows()
								arrGrid(LinesShown, 0) = IkkeNullTall(rs2("ID").Value)
								OK = True

								arrGrid(LinesShown, 1) = "+"
								For Each strTakstID In m_IkkeTaMed
									If strTakstID = arrGrid(LinesShown, 0) Then
										arrGrid(LinesShown, 1) = "-"
										OK = False
										Exit For
									End If
								Next
								If OK Then cmdOK.Enabled = True

								If IkkeNullTall(rs2("TSID").Value) > 0 Then
									arrGrid(LinesShown, 2) = "s"
								End If
								arrGrid(LinesShown, 3) = GetProviderNo(rs2("BID").Value)

								Sql = Format(IkkeNull(rs2("BehDato").Value), "Short Date")
								If Sql = "" Then
									Sql = Format(IkkeNull(rs2("Dato").Value), "Short Date")
								End If
								arrGrid(LinesShown, 4) = Sql
								arrGrid(LinesShown, 5) = IkkeNull(rs2("Tann").Value)

								Sql = IkkeNull(rs2("TakstIDRef").Value)
								strTakstID = IkkeNull(rs2("TakstIDRef").Value)
								arrGrid(LinesShown, 6) = Sql

								CurLastRefusjon = 0
								If JOURNAL1.RateUsesNoOf(IkkeNullTall(rs2("Kode").Value)) Then
									CurLastRefusjon = IkkeNullTall(rs2("CodeX").Value)
								End If
								If CurLastRefusjon > 1 Then arrGrid(LinesShown, 7) = CurLastRefusjon
								If IsDBNull(rs2("UtskTekst").Value) Then
									arrGrid(LinesShown, 8) = Strings.Left(IkkeNull(rs2("Tekst").Value), 60)
								Else
									arrGrid(LinesShown, 8) = Strings.Left(IkkeNull(rs2("UtskTekst").Value), 60)
								End If

								If DirekteOppgjor Then
									CurRefusjon = IkkeNullTall(rs2("FKHon").Value)
								Else
									CurRefusjon = IkkeNullTall(rs2("FKHon1").Value)
								End If
								If CurRefusjon <> 0 Then
									arrGrid(LinesShown, 10) = CurRefusjon
									If OK Then m_Ref = m_Ref + CurRefusjon
								End If

								' Ref50 rows round the honorar with Math.Round, which rounds
								' halves to even. Example: 412.5 becomes 412, and 413.5 becomes
								' 414.
								If rs2("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
									CurHonorar = System.Math.Round(IkkeNullTall(rs2("FKHon2").Value))
								Else
									CurHonorar = IkkeNullTall(rs2("FKHon2").Value)
								End If
								If CurHonorar <> 0 Then
									arrGrid(LinesShown, 9) = CurHonorar
									If OK Then m_Hon = m_Hon + CurHonorar
								End If

								' Egenandel is computed only for types IsFrikortRef08 accepts. 'F'
								' rows give 0, and other rows give the rounded honorar minus the
								' refund. Example: 500 and 350 give 150. Type 9, and type 12 with
								' TakstIDRef 705, 706 or 707, force 0.
								If Not Norsk.IsFrikortRef08(RegnType) Then
									'Only the frikort patient can have an EGENANDEL:
									If RegnType = 9 Then 'Can't contain EGENANDEL
										CurEgenandel = 0
									Else
										CurEgenandel = 0
									End If
								Else ' ADD Frikort:
									If BStr(rs2("Debitering").Value) = "F" Then
										CurEgenandel = 0
									Else
										CurEgenandel = System.Math.Round(CurHonorar) - CurRefusjon
									End If
									If RegnType = 9 Then 'Can't contain EGENANDEL
										CurEgenandel = 0
									End If
									If RegnType = 12 Then 'EndeligRegning
										If strTakstID = "705" Or strTakstID = "706" Or strTakstID = "707" Then
											Debug.Print(strTakstID)
											CurEgenandel = 0
										End If
									End If

									If CurEgenandel <> 0 Then
										arrGrid(LinesShown, 11) = CurEgenandel
										If OK Then m_Egen = m_Egen + CurEgenandel
									End If
								End If

								' With the frikort box checked, Dekning adds the honorar. A new
								' claim with a frikort date later than the OLE zero date also
								' fills that date and calls HentTK2 with the patient's PasFKNr. In
								' every other case the frikort date and office are cleared and
								' Dekning adds the refund.
								If RegnType = 9 Or (RegnType >= 11 And RegnType <= 12) Or RegnType = 18 Then
									'Only the frikort patient can have an egenandel
									If chkFrikort08.Item(RegnType).Checked Then
										If RegnID = 0 And m_FrikortDato > System.DateTime.FromOADate(0) Then
											cboEgenandelDato.Value = m_FrikortDato
											If Not objPas.PasFKNr = "" Then
												HentTK2(objPas.PasFKNr)
											End If
										End If
										If OK Then m_Dekning = m_Dekning + CurHonorar
									Else
										cboEgenandelDato.Value = Nothing
										txtEgenandelTK.Text = ""
										If OK Then m_Dekning = m_Dekning + CurRefusjon
									End If
								Else
									cboEgenandelDato.Value = Nothing
									txtEgenandelTK.Text = ""
									If OK Then m_Dekning = m_Dekning + CurRefusjon
								End If


							End If
							' <st-199328> start
							LstProced = Trim(LstProced) & Trim(LstProced2(strTakstID))
							LstKjeveort = Trim(LstKjeveort) & Trim(LstProced2(strTakstID))
							' <st-199328> slutt

							LinesShown = LinesShown + 1
						End If

						Teller = Teller + 1
						Application.DoEvents()
						rs2.MoveNext()
					Loop
					lblLinjer.Text = "Antall linjer: " & LinesShown
					If Teller > LinesShown Then
						lblLinjer.Text = lblLinjer.Text & " av totalt " & Teller
					End If
					' <st-199328> start
					ProsedyreLst &= LstProced & vbCrLf
					KjeveortLst &= LstKjeveort & vbCrLf
					' <st-199328> slutt
					txtSum3.Text = CStr(m_Ref)
					txtSum2.Text = CStr(m_Hon)
					txtSum4.Text = CStr(m_Egen)

					Select Case RegnType
						Case Norsk.OpusNRefType08.ProteseRegning_4_Fire
						Case Norsk.OpusNRefType08.TilskuddsRegning_3_Tre
					End Select

				Else
					arrGrid.Clear()
					cmdOK.Enabled = False
				End If

				' The line recordset and the private connection are released before the grid is
				' rebound.
				rs2.Close()
				rs2 = Nothing
				cnSik.Close()
				cnSik = Nothing

				' IS2012 columns are set up before binding and resized after Rebind, so the sizing
				' applies to the bound columns.
				Select Case InsuranceSystem
					Case Norsk.OpusNInsuranceSystem.IS2012
						IniGridCols08(RegnType)
				End Select
				TDBGrid.DataSource = arrGrid.DataTable
				TDBGrid.Rebind(True)
				Select Case InsuranceSystem
					Case Norsk.OpusNInsuranceSystem.IS2012
						ResizeGridCols08(RegnType)
				End Select
				Cursor.Current = Cursors.Default

				Application.DoEvents()
		End Select
		Exit Sub
ErrHandler:
		' The report names this method. Resume Next then returns to the statement after the one
		' that failed.
		ErrMod.VisErr("frmNOTrygdRegning.VisData12")
		Resume Next
	End Sub

End Class
