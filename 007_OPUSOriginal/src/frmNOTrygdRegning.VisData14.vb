' Fills the settlement form and its grid with journal lines for one refund type, working in one of
' two modes. With no bill selected (RegnID 0), it builds a filtered Journal query for unbilled
' lines and proposes the next partial settlement number. With a bill selected, it loads the header
' from TKassen through that journal row and then selects every line that carries the bill's TVRID.
' Both modes share one loop that fills arrGrid, marks lines listed in m_IkkeTaMed as excluded, and
' sums the m_Ref, m_Hon, m_Egen and m_Dekning totals. The grid columns are then set up, bound and
' sized, all on a private connection that is closed at the end and in the error handler.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
	Inherits frmBase



	''' <summary>
	''' RegnType selects the filters, the header fields and the row layout to use: 0 leaves after
	''' the form reset and 500 fills a reduced row layout. _Dato limits new-bill lines to one
	''' treatment day. KeepIDC10 keeps the diagnosis fields for types that would otherwise clear
	''' them.
	''' </summary>
	Private Sub VisData14(ByVal RegnType As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)

		Dim DeloppgjorNummer As Long
		Dim NyRID As Long
		Dim s As String
		Dim debFilter As String = ""
		Dim FordelingsFilter As String = ""
		Dim DatoFilter As String = ""
		Dim tilbakeFortFilter As String = ""
		Dim lokalCon As ADODB.Connection
		Dim sqlQuery As ADODB.Recordset
		Dim sqlQ2 As ADODB.Recordset
		Dim i As Long
		Dim F As Long
		Dim ANT As Long
		Dim RefSats As Double
		Dim FakSats As Double
		Dim EgetProc As Double
		Dim JaID As Boolean
		Dim regstat As String = ""
		Dim TanntpTakstID As String = ""
		Dim SvartTann As String
		Dim Behandlingsdato As String
		Dim aktTID As Object
		Dim ANTSql As Integer
		On Error GoTo ErrorHand

		Dim cb As Collection

		' Any value IsDate rejects becomes empty, so the day filter is skipped and lines are
		' ordered by Dato instead of BehDato.
		If Not IsDate(_Dato) Then
			_Dato = ""
		End If

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		cb = New Collection

		' Clears the fields first so values from a previously shown bill do not remain;
		' chkDeloppgjør is checked by default, and DoEvents lets the cleared form repaint before
		' the queries run.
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
		System.Windows.Forms.Application.DoEvents()

		' A separate connection built from AdoCon's connection string; every exit path below
		' closes it.
		lokalCon = New ADODB.Connection
		lokalCon.ConnectionString = AdoCon.ConnectionString
		lokalCon.Open()

		' RegnID 0 means a new bill assembled from journal lines that are not yet billed; any
		' other value shows an existing bill.
		If RegnID = 0 Then

			Select Case RegnType

				' Type 0 closes the connection and restores the cursor before leaving, so the grid
				' is not rebuilt.
				Case 0
					lokalCon.Close()
					System.Windows.Forms.Cursor.Current = Cursors.Default
					Exit Sub

				' For types 7, 16 and 18 the diagnosis is prefilled from journal rows with code
				' 29391 that have an ICD10 value; Dato DESC makes the first row the newest.
				Case 7, 16, 18
					arrGrid.ReDim(0, 0, 0, 12)

					' Diagnose/ICD10
					sqlQ2 = New ADODB.Recordset
					s = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & glbPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
					sqlQ2.Open(s, lokalCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					If Not sqlQ2.EOF Then
						txtICD10.Text = BStr(sqlQ2.Fields("ICD10").Value)
						txtDiagnose.Text = BStr(sqlQ2.Fields("Tekst").Value)
					End If

					' Type 7 restricts lines to the Refusjon value stored as ItemData of the
					' selected coverage entry, or to Refusjon = 0 with no selection. The proposed
					' number is the last one plus one: last 3 gives 4. With no selection the
					' number field stays empty.
					If RegnType = 7 Then
						If lstDekningsgrad08.SelectedIndex > -1 Then
							FordelingsFilter = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
						Else
							FordelingsFilter = " AND Refusjon = 0"
						End If
						' Direct settlement asks SisteTDelOppgjorNummer14, otherwise
						' SisteTDelRegningNummer14; only IS2014 sets DeloppgjorNummer, so other
						' systems keep 0 and show 1.
						If DirekteOppgjor Then
							If lstDekningsgrad08.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case OpusNInsuranceSystem.IS2014
										DeloppgjorNummer = SisteTDelOppgjorNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex), OpusNRefusion))
								End Select
								txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
							End If
						ElseIf lstDekningsgrad08.SelectedIndex > -1 Then
							Select Case InsuranceSystem
								Case OpusNInsuranceSystem.IS2014
									DeloppgjorNummer = SisteTDelRegningNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex), OpusNRefusion))
							End Select
							txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
						End If
					End If

					' Type 18: a selected ItemData of 100 keeps lines whose ForhojdErs is nonzero,
					' any other selected value keeps those where it is zero, and no selection adds
					' no condition.
					If RegnType = 18 Then
						If lstDekningsgrad08F.SelectedIndex > -1 Then
							If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
								FordelingsFilter = " AND ForhojdErs <> 0"
							Else
								FordelingsFilter = " AND ForhojdErs = 0"
							End If
						End If
						If DirekteOppgjor Then
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case OpusNInsuranceSystem.IS2014
										DeloppgjorNummer = SisteTDelOppgjorNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex), OpusNRefusion))
								End Select
								txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
							End If
						ElseIf lstDekningsgrad08F.SelectedIndex > -1 Then
							Select Case InsuranceSystem
								Case OpusNInsuranceSystem.IS2014
									DeloppgjorNummer = SisteTDelRegningNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex), OpusNRefusion))
							End Select
							txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
						End If
					End If

					' Type 16 has no coverage list, so the last number is looked up with Ref0.
					If RegnType = 16 Then
						If DirekteOppgjor Then
							Select Case InsuranceSystem
								Case OpusNInsuranceSystem.IS2014
									DeloppgjorNummer = SisteTDelOppgjorNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), OpusNRefusion.Ref0)
							End Select
							txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
						Else
							Select Case InsuranceSystem
								Case OpusNInsuranceSystem.IS2014
									DeloppgjorNummer = SisteTDelRegningNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), OpusNRefusion.Ref0)
							End Select
							txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
						End If
					End If

				' Other types clear the grid and, unless KeepIDC10, the diagnosis; their number
				' comes from the 13 lookups whatever InsuranceSystem is.
				Case Else
					arrGrid.ReDim(0, 0, 0, 12)
					If Not KeepIDC10 Then
						txtDiagnose.Text = ""
						txtICD10.Text = ""
					End If
					If DirekteOppgjor Then

						' --------------------------------------------
						'Direkteregning på eget journalkort
						' --------------------------------------------
						DeloppgjorNummer = SisteTDelOppgjorNummer13(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), OpusNRefusion.Ref0)
						txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
					Else

						' --------------------------------------------
						'Ikke direkteregning
						' --------------------------------------------
						DeloppgjorNummer = SisteTDelRegningNummer13(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), OpusNRefusion.Ref0)
						txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
					End If
			End Select

			' -------------------------------------------
			' Kontroller og slå av komboer
			' -------------------------------------------
			If DirekteOppgjor Then

				' For types 11, 12 and 18 the free-card checkbox indexed by the type decides:
				' checked picks 'F' lines that have FKHon and sets UseFrikort; otherwise only 'D'
				' lines are taken.
				If (RegnType = 11) Or _
					(RegnType = 12) Or _
					(RegnType = 18) Then
					If chkFrikort08(CShort(RegnType)).Checked = True Then
						debFilter = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						UseFrikort = True
					Else
						debFilter = " AND Debitering IN ('D')"
						UseFrikort = False
					End If
				Else
					debFilter = " AND Debitering IN ('D')"
					UseFrikort = False
				End If

			Else

				' Outside direct settlement, free-card lines need FKHon1, and other lines must
				' have no debit mark (NULL or empty); UseFrikort is not touched here.
				If (RegnType = 11) Or _
					(RegnType = 12) Or _
					(RegnType = 18) Then
					If chkFrikort08(CShort(RegnType)).Checked = True Then
						debFilter = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
					Else
						debFilter = " AND (Debitering IS NULL OR Debitering IN (''))"
					End If

				Else
					debFilter = " AND (Debitering IS NULL OR Debitering IN (''))"
				End If
			End If

			' -------------------------------------------
			' Finn linjer som skal tas med
			' -------------------------------------------
			If _Dato <> "" Then
				' The whole day: from 00:00:00 up to, but not including, 00:00:00 of the next day.
				DatoFilter = " AND (BehDato >= " & sqlDato(CDate(_Dato), False, "00:00:00") & ") AND (BehDato < " & sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato)), False, "00:00:00") & ")"
			End If

			' IkkeTilbakefort keeps lines with OrgKode NULL, Tilbakefort those with OrgKode set,
			' Begge adds no condition.
			Select Case TaMedLinjer
				Case LinjeTyper.Begge
					tilbakeFortFilter = ""
				Case LinjeTyper.IkkeTilbakefort
					tilbakeFortFilter = " AND (OrgKode IS NULL) "
				Case LinjeTyper.Tilbakefort
					tilbakeFortFilter = " AND (NOT (OrgKode IS NULL)) "
			End Select

			' New-bill lines: this patient and lRid (and lBID when positive), positive Kode, some
			' fee, Fordeling matching RegnType, no bill yet (TVRID NULL), status not P or STP,
			' same insurance system. LIKE without wildcards acts as an equality test.
			s = "SELECT * FROM Journal WHERE "
			If lBID > 0 Then
				s = s & "BID = " & lBID & " AND "
			End If
			s = s & "RID = " & lRid & " AND PID = " & glbPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & debFilter & FordelingsFilter & DatoFilter & tilbakeFortFilter & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem

			' A day filter orders by treatment time; otherwise by Dato.
			If _Dato <> "" Then
				s = s & " ORDER BY BehDato"
			Else
				s = s & " ORDER BY Dato"
			End If

		Else

			' -------------------------------------------
			' Hvis det klikket på en regning
			' -------------------------------------------
			s = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
			' The bill header is the TKassen row referenced by TVRID of journal row RegnID; its ID
			' becomes lTVRID and selects the bill's lines further down.
			sqlQuery = New ADODB.Recordset
			sqlQuery.Open(s, lokalCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

			If Not sqlQuery.EOF Then

				lTVRID = IkkeNullTall(sqlQuery.Fields("ID").Value)

				' -------------------------------------------
				' Hente data fra oppgjørstilleg
				' -------------------------------------------
				Select Case RegnType

					Case 0
						sqlQuery.Close()
						lokalCon.Close()
						System.Windows.Forms.Cursor.Current = Cursors.Default
						Exit Sub

					' These types fill the full header: diagnosis, new patient, previous dentist,
					' own-share date and office, HPR, right code, giro, partial number, earlier
					' invoiced amount and date, and final flag.
					Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24

						arrGrid.ReDim(0, 0, 0, 12)

						' Diagnose/ICD10
						txtDiagnose.Text = IkkeNull(sqlQuery.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(sqlQuery.Fields("PasICD10").Value)

						' Ny pasient
						If sqlQuery.Fields("NyPasient").Value = True Then
							chkNyPasient.Checked = True
						Else
							chkNyPasient.Checked = False
						End If

						' Forrige tannlege
						txtForrigeTannlege.Text = IkkeNull(sqlQuery.Fields("PasForrigeTannlege").Value)

						' Egenandel gjelder fra dato/eget TK
						cboEgenandelDato.Text = IkkeNull(sqlQuery.Fields("PasFriKortDato").Value)
						txtEgenandelTK.Text = IkkeNull(sqlQuery.Fields("PasFrikortTrygdekontor").Value)

						' Behandler HPR nr.
						txtHPR.Text = BStr(sqlQuery.Fields("HPR").Value)

						' Rettighetskode
						If sqlQuery.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True 'Klientgruppe ekskl.tilsk.
						Else
							optRettighet(0).Checked = True 'Klientgruppe inkl. tilsk.
						End If

						' DirekteGiro
						If Not DirekteOppgjor Then
							If sqlQuery.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If

						' Deloppgjør nr
						s = IkkeNull(sqlQuery.Fields("DelOppgjorNr").Value)         ' Henter Deloppgjørsnr til siste oppgjør
						txtDeloppgjørNummer.Text = s

						' Deloppgjør tidligere fakturert
						txtBeløpTidligereFakturert.Text = IkkeNullTall(sqlQuery.Fields("DelOppgjorTidlFakturert").Value)

						' Deloppgjør dato
						If IsDate(sqlQuery.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = sqlQuery.Fields("DelOppgjorTidlDato").Value
						End If

						' Sluttoppgjør
						chkSluttOppgjor.Checked = sqlQuery.Fields("SluttRegning").Value

					' Type 7 loads the partial settlement data and the common fields, but not the
					' new-patient, previous-dentist, own-share or final-bill fields.
					Case 7

						arrGrid.ReDim(0, 0, 0, 12)

						' Deloppgjør nr
						s = IkkeNull(sqlQuery.Fields("DelOppgjorNr").Value)         ' Henter Deloppgjørsnr til siste oppgjør
						txtDeloppgjørNummer.Text = s

						' Deloppgjør tidligere fakturert
						txtBeløpTidligereFakturert.Text = IkkeNullTall(sqlQuery.Fields("DelOppgjorTidlFakturert").Value)

						' Deloppgjør dato
						If IsDate(sqlQuery.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = IkkeNull(sqlQuery.Fields("DelOppgjorTidlDato").Value)
						End If

						' Diagnose/ICD10
						txtDiagnose.Text = IkkeNull(sqlQuery.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(sqlQuery.Fields("PasICD10").Value)

						' Behandler HPR nr.
						txtHPR.Text = BStr(sqlQuery.Fields("HPR").Value)

						' Rettighetskode
						If sqlQuery.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True 'Klientgruppe ekskl.tilsk.
						Else
							optRettighet(0).Checked = True 'Klientgruppe inkl. tilsk.
						End If

						' DirekteGiro
						If Not DirekteOppgjor Then
							If sqlQuery.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If

					' Like type 7, but the earlier invoiced amount is not loaded.
					Case Else

						'Resetter griden
						arrGrid.ReDim(0, 0, 0, 12)

						' Deloppgjør nr
						s = IkkeNull(sqlQuery.Fields("DelOppgjorNr").Value)         ' Henter Deloppgjørsnr til siste oppgjør
						txtDeloppgjørNummer.Text = s

						' Deloppgjør dato
						If IsDate(sqlQuery.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = IkkeNull(sqlQuery.Fields("DelOppgjorTidlDato").Value)
						End If

						' Diagnose/ICD10
						txtDiagnose.Text = IkkeNull(sqlQuery.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(sqlQuery.Fields("PasICD10").Value)

						' Behandler HPR nr.
						txtHPR.Text = BStr(sqlQuery.Fields("HPR").Value)

						' Rettighetskode
						If sqlQuery.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True 'Klientgruppe ekskl.tilsk.
						Else
							optRettighet(0).Checked = True 'Klientgruppe inkl. tilsk.
						End If

						' DirekteGiro
						If Not DirekteOppgjor Then
							If sqlQuery.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
				End Select

				' An existing bill's coverage and secretary choices are locked.
				lstDekningsgrad08.Enabled = False
				lstDekningsgrad08F.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False

				' Vis behandlingsform
				If RegnID > 0 Then

					FillNoBehForm(sqlQuery.Fields("RegningType").Value)
					Dim IDBand As Long = GetBehFormIDFraKode(BStr(sqlQuery.Fields("BehForm").Value))

					For F = 0 To cboBehForm.Items.Count - 1
						If VB6.GetItemData(cboBehForm, F) = IDBand Then
							cboBehForm.SelectedIndex = F

							If GetBehFormKodeFraID(IDBand) = "1" Then
								txtSykdomslistepunkt.Text = BStr(sqlQuery.Fields("Sykdomslistepunkt").Value)
							Else
								txtSykdomslistepunkt.Text = ""
							End If
							Exit For
						End If
					Next

					' Vis yrke
					If RegnType = 4 Then
						frameYrke.Visible = True
						txtYrkeTenner.Text = BStr(sqlQuery.Fields("Tenner").Value)
						If IsDate(sqlQuery.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = sqlQuery.Fields("Tilsagndato").Value
					End If

				End If

			Else

				' With no header, lTVRID is 0 and the line query below is still built with that
				' value.
				lTVRID = 0
				MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)

			End If

			sqlQuery.Close()
			sqlQuery = Nothing
			' Lines of an existing bill are every journal row with its TVRID in this insurance
			' system, excluding codes 32000, 32001 and 22400.
			s = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"

		End If


		' -------------------------------------------
		' Hent og fordel linjer
		' -------------------------------------------
		i = 0
		' Totals start from zero here because both modes feed the same loop.
		arrGrid.ReDim(0, 0, 0, 12)
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0

		System.Windows.Forms.Application.DoEvents()

		sqlQuery = New ADODB.Recordset
		sqlQuery.Open(s, lokalCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

		' Each row becomes grid row i. Columns: 0 ID, 1 +/- inclusion, 2 "s" when TSID is set, 3
		' provider, 4 date, 5 tooth, 6 refund rate, 7 count, 8 text, 9 invoiced, 10 refund, 11 own
		' share, 12 combination check.
		If Not sqlQuery.EOF Then
			Do While Not sqlQuery.EOF

				' RegnType 500 grows the array to row i and fills fewer columns (no tooth, own
				' share or check), adding the refund to m_Dekning.
				If RegnType = 500 Then  'BRUKER 500 TIL AA VISE ALLE TJEKK'ET AV
					arrGrid.ReDim(0, i, 0, 12)

					'ID og sjekk
					arrGrid(i, 0) = IkkeNullTall(sqlQuery.Fields("ID").Value)
					JaID = True
					arrGrid(i, 1) = "+"

					' A row whose ID is in m_IkkeTaMed gets "-" and is left out of every total;
					' any included row enables OK.
					For Each aktTID In m_IkkeTaMed
						If aktTID = arrGrid(i, 0) Then
							arrGrid(i, 1) = "-"
							JaID = False
							Exit For
						End If
					Next aktTID
					If JaID = True Then
						cmdOK.Enabled = True
					End If

					'Frata sekretær
					If IkkeNullTall(sqlQuery.Fields("TSID").Value) > 0 Then arrGrid(i, 2) = "s"

					arrGrid(i, 3) = GetProviderNo(sqlQuery.Fields("BID").Value) 'Behandler

					' The date prefers BehDato and falls back to Dato; the text prefers UtskTekst,
					' cut to 60 characters.
					s = Format(IkkeNull(sqlQuery.Fields("BehDato").Value), "Short Date")
					If s = "" Then s = Format(IkkeNull(sqlQuery.Fields("Dato").Value), "Short Date")
					arrGrid(i, 4) = s 'Dato
					If IsDBNull(sqlQuery.Fields("UtskTekst").Value) Then
						arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(sqlQuery.Fields("Tekst").Value)), 60)
					Else
						arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(sqlQuery.Fields("UtskTekst").Value)), 60)
					End If 'Tekst
					FakSats = IkkeNullTall(sqlQuery.Fields("FKHon2").Value)
					If FakSats <> 0 Then
						arrGrid(i, 9) = FakSats 'Fakturert sats
						If JaID = True Then m_Hon = m_Hon + FakSats
					End If

					' Refund is FKHon in direct settlement and FKHon1 otherwise; zero leaves the
					' cell empty and adds nothing.
					If DirekteOppgjor = True Then
						'Refusjon
						RefSats = IkkeNullTall(sqlQuery.Fields("FKHon").Value)
					Else
						RefSats = IkkeNullTall(sqlQuery.Fields("FKHon1").Value)
					End If
					If RefSats <> 0 Then
						arrGrid(i, 10) = RefSats 'Refusjon 
						If JaID = True Then m_Ref = m_Ref + RefSats
					End If

					s = IkkeNull(sqlQuery.Fields("TakstIDRef").Value)
					regstat = IkkeNull(sqlQuery.Fields("TakstIDRef").Value)
					arrGrid(i, 6) = s 'Refusjonstakst

					ANT = 0
					' A count is shown only for codes where RateUsesNoOf is true and CodeX is
					' above 1.
					If RateUsesNoOf(IkkeNullTall(sqlQuery.Fields("Kode").Value)) = True Then ANT = IkkeNullTall(sqlQuery.Fields("CodeX").Value)

					If ANT > 1 Then arrGrid(i, 7) = ANT 'Ant/X

					'Egen andel totalt
					If JaID = True Then m_Dekning = m_Dekning + RefSats


				Else

					' Normal layout: AppendRows adds the row that index i now addresses.
					arrGrid.AppendRows()
					'ID og sjekk
					arrGrid(i, 0) = IkkeNullTall(sqlQuery.Fields("ID").Value)
					JaID = True

					arrGrid(i, 1) = "+"

					For Each aktTID In m_IkkeTaMed
						If aktTID = arrGrid(i, 0) Then
							arrGrid(i, 1) = "-"
							JaID = False
							Exit For
						End If
					Next aktTID

					'Legg til i kollektion for ny sjekk
					If JaID = True Then
						cmdOK.Enabled = True
						ANT = IkkeNullTall(sqlQuery.Fields("TSID").Value)
						If ANT > 0 Then UpdateCollection(cb, ANT, True)
					End If

					If IkkeNullTall(sqlQuery.Fields("TSID").Value) > 0 Then arrGrid(i, 2) = "s"

					arrGrid(i, 3) = GetProviderNo(sqlQuery.Fields("BID").Value) 'Behandler

					s = Format(IkkeNull(sqlQuery.Fields("BehDato").Value), "Short Date")
					If s = "" Then s = Format(IkkeNull(sqlQuery.Fields("Dato").Value), "Short Date")
					arrGrid(i, 4) = s 'Dato
					arrGrid(i, 5) = IkkeNull(sqlQuery.Fields("Tann").Value) 'Tann
					s = CStr(IkkeNull(sqlQuery.Fields("TakstIDRef").Value))
					regstat = IkkeNull(sqlQuery.Fields("TakstIDRef").Value)
					arrGrid(i, 6) = s 'Refusjonstakst

					ANT = 0
					If RateUsesNoOf(IkkeNullTall(sqlQuery.Fields("Kode").Value)) = True Then ANT = IkkeNullTall(sqlQuery.Fields("CodeX").Value)
					If ANT > 1 Then arrGrid(i, 7) = ANT 'Ant/X
					If IsDBNull(sqlQuery.Fields("UtskTekst").Value) Then
						arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(sqlQuery.Fields("Tekst").Value)), 60)
					Else
						arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(sqlQuery.Fields("UtskTekst").Value)), 60)
					End If 'Tekst

					'Refusjon
					If DirekteOppgjor = True Then
						RefSats = IkkeNullTall(sqlQuery.Fields("FKHon").Value)
					Else
						RefSats = IkkeNullTall(sqlQuery.Fields("FKHon1").Value)
					End If
					If RefSats <> 0 Then
						arrGrid(i, 10) = RefSats 'Refusjon
						If JaID = True Then m_Ref = m_Ref + RefSats
					End If

					'Fakturert sats
					If sqlQuery.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
						FakSats = Math.Round(IkkeNullTall(sqlQuery.Fields("FKHon2").Value))
					Else
						FakSats = IkkeNullTall(sqlQuery.Fields("FKHon2").Value)
					End If
					If FakSats <> 0 Then
						arrGrid(i, 9) = FakSats 'Fakturert sats
						If JaID = True Then m_Hon = m_Hon + FakSats
					End If

					'ikke garantert data
					If Not Norsk.IsFrikortRef14(CType(RegnType, OpusNRefType09), "") Then
						'Ikke frikortoppgjør
						If RegnType = 9 Then
							EgetProc = 0
						Else
							EgetProc = 0
						End If
					Else
						'Frikortoppgjør
						If BStr(sqlQuery.Fields("Debitering").Value) = "F" Then
							'Egetandel betalt på gammt journalkort. Skal ikke vises.
							EgetProc = 0
						Else
							EgetProc = Math.Round(FakSats) - RefSats
						End If

						If RegnType = 9 Then
							EgetProc = 0
						End If
						If RegnType = 12 Then
							If regstat = "705" OrElse regstat = "706" OrElse regstat = "707" Then EgetProc = 0
						End If

						If EgetProc <> 0 Then
							arrGrid(i, 11) = EgetProc 'Egen andel
							If JaID = True Then m_Egen = m_Egen + EgetProc
						End If

					End If

					' -----------------------------------------------
					' Kopi fra bekreftelse ved utskrift
					' -----------------------------------------------
					If DirekteOppgjor Then
						arrGrid(i, 12) = Norsk.Check_GyldigKombinasjon(glbPID, regstat, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, CInt(sqlQuery.Fields("ID").Value), False)
					Else
						arrGrid(i, 12) = Norsk.Check_GyldigKombinasjon(glbPID, regstat, Nothing, InsuranceSystem, DirekteOppgjor, CInt(sqlQuery.Fields("ID").Value), False)
					End If
					' -----------------------------------------------
					' Kompenser for kunde- manglende rettighetskode
					' -----------------------------------------------
					If (RegnType = 11) Or _
						(RegnType = 12) Or _
						(RegnType = 18) Then

						' For free-card types 11, 12 and 18, m_Dekning takes the invoiced rate,
						' otherwise the refund. The free-card date is written only for a new bill
						' when m_FrikortDato is later than OA date zero. Non-free-card rows clear
						' the date and office fields, replacing any header values loaded above.
						If chkFrikort08(CShort(RegnType)).Checked = True Then

							If RegnID = 0 AndAlso m_FrikortDato > Date.FromOADate(0) Then
								' Write only if directly from Treatment
								cboEgenandelDato.Value = m_FrikortDato
								If objPas.PasFKNr <> "" Then HentTK2(CInt(objPas.PasFKNr))
							End If
							If JaID = True Then m_Dekning = m_Dekning + FakSats

						Else

							cboEgenandelDato.Value = Nothing
							txtEgenandelTK.Text = ""

							If JaID = True Then m_Dekning = m_Dekning + RefSats
						End If
					Else

						cboEgenandelDato.Value = Nothing
						txtEgenandelTK.Text = ""

						If JaID = True Then m_Dekning = m_Dekning + RefSats
					End If

					'Tannbeh/yrkesskade
					If RegnType = 4 AndAlso BNum(sqlQuery.Fields("Tann").Value) > 0 Then
						If i = 0 Then
							TanntpTakstID = CStr(sqlQuery.Fields("Tann").Value)
						ElseIf TanntpTakstID = "" Then
							TanntpTakstID = CStr(sqlQuery.Fields("Tann").Value)
						Else
							TanntpTakstID = TanntpTakstID + ("," & sqlQuery.Fields("Tann").Value)
						End If
					End If

					'egen andel på hele oppgjør med takst
					If (RegnType = 11) Or _
						(RegnType = 12) Or _
						(RegnType = 18) Then
						' ANTSql is CodeX when the rate uses a count and CodeX exceeds 1, else 1.
						If (RateUsesNoOf(IkkeNullTall(sqlQuery.Fields("Kode").Value)) = True) And IkkeNullTall(sqlQuery.Fields("CodeX").Value) > 1 Then
							ANTSql = CStr(sqlQuery.Fields("CodeX").Value)
						Else
							ANTSql = 1
						End If
						If (BNum(sqlQuery.Fields("Hon").Value) < (sqlQuery.Fields("RefBel").Value - sqlQuery.Fields("RefHon").Value) * ANTSql) Then
							' When the fee is below (RefBel - RefHon) * ANTSql, own share
							' becomes (FKHon2 - refund) * ANTSql. For example 900 and 700 with
							' a count of 2 give 400. This replaces the own share shown in
							' column 11.
							Dim EgetProcForrige As Double = EgetProc
							' m_Egen drops the row's earlier own share before adding the new one,
							' so the row counts once: 150 replaced by 400 raises m_Egen by 250.
							If DirekteOppgjor Then
								EgetProc = (sqlQuery.Fields("FKHon2").Value - sqlQuery.Fields("FKHon").Value) * ANTSql
							Else
								EgetProc = (sqlQuery.Fields("FKHon2").Value - sqlQuery.Fields("FKHon1").Value) * ANTSql
							End If
							If EgetProc <> 0 Then
								arrGrid(i, 11) = EgetProc 'Egen andel
								If JaID = True Then m_Egen = m_Egen - EgetProcForrige + EgetProc
							End If
						End If
					End If
					' -------------------------------------------

				End If

				' NyRID counts every row, excluded ones included, for the line-count label.
				NyRID = NyRID + 1
				i = i + 1

				System.Windows.Forms.Application.DoEvents()
				sqlQuery.MoveNext()

			Loop

			lblLinjer.Text = "Antall linjer: " & NyRID

			' The refund, invoiced and own-share totals are shown; m_Dekning is not shown here.
			txtSum3.Text = m_Ref
			txtSum2.Text = m_Hon
			txtSum4.Text = m_Egen

			Select Case RegnType

				' For a new type 4 bill, the last decision and supplement dates come from
				' SisteDatoTilsagnStonadBidrag for the TSID list. The collected teeth fill
				' txtYrkeTenner only when it is empty.
				Case 4
					'Yrke: Vis datoer for foregående bidrag/stønad/tilsagn samt tenner fra forrige tilsagn (når det gis tilsagn for nytt tenner/fluor)

					If RegnID = 0 Then
						frameYrke.Visible = True
						SvartTann = CSVFromCol(cb) 'Hent tannnr fra valgt tannarbeider
						If SvartTann <> "" Then
							Behandlingsdato = SisteDatoTilsagnStonadBidrag(False, SvartTann) 'Siste tilsagn
							If IsDate(Behandlingsdato) Then
								chkVedtakTilsagn.Checked = True
								cboDatoVedtakTilsagn.Value = CDate(Behandlingsdato)
								cboYrkeVedtakDato.Value = CDate(Behandlingsdato)
							End If
							Behandlingsdato = SisteDatoTilsagnStonadBidrag(True, SvartTann) 'Siste tillegssøknad
							If IsDate(Behandlingsdato) Then
								chkTilleggssøknad.Checked = True
								cboDatoVedtakTilleggssøknad.Value = CDate(Behandlingsdato)
							End If
						End If
						If TanntpTakstID <> "" And txtYrkeTenner.Text = "" Then txtYrkeTenner.Text = TanntpTakstID
					End If

			End Select
		Else
			' No rows clears the grid and keeps OK disabled.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If

		sqlQuery.Close()
		sqlQuery = Nothing

		lokalCon.Close()
		lokalCon = Nothing

		' Columns are set up before binding and sized after Rebind; both steps happen only for
		' IS2014.
		Select Case InsuranceSystem
			Case OpusNInsuranceSystem.IS2014
				IniGridCols13(CType(RegnType, OpusNRefType11))
		End Select

		TDBGrid.FetchRowStyles = True
		uKurr = ""


		TDBGrid.DataSource = arrGrid.DataTable


		TDBGrid.Rebind(True)

		Select Case InsuranceSystem
			Case OpusNInsuranceSystem.IS2014
				ResizeGridCols13(CType(RegnType, OpusNRefType08))
		End Select

		System.Windows.Forms.Cursor.Current = Cursors.Default
		System.Windows.Forms.Application.DoEvents()
		Exit Sub
ErrorHand:
		' Reports the error, closes whichever recordsets and connection are still open, and
		' restores the cursor; fields already changed on the form stay changed.
		ErrMod.VisErr("frmNOTrygdRegning.VisData14")
		If Not sqlQuery Is Nothing AndAlso sqlQuery.State <> ADODB.ObjectStateEnum.adStateClosed Then sqlQuery.Close()
		If Not sqlQ2 Is Nothing AndAlso sqlQ2.State <> ADODB.ObjectStateEnum.adStateClosed Then sqlQ2.Close()
		If Not lokalCon Is Nothing AndAlso lokalCon.State <> ADODB.ObjectStateEnum.adStateClosed Then lokalCon.Close()
		System.Windows.Forms.Cursor.Current = Cursors.Default
	End Sub

End Class
