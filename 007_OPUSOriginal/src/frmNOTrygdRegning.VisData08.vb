' Fills the claim form with the journal lines behind one claim or settlement of kind RegnType, for
' insurance system 200801. When RegnID is zero, it collects the patient's not-yet-linked journal
' lines for the current RID, filtered by settlement mode, free-card state and coverage level.
' Otherwise it loads the saved TKassen header reached through journal line RegnID, then the lines
' tied to that header. Rows go into the shared arrGrid, and the form-level totals m_Ref, m_Hon,
' m_Egen and m_Dekning are summed over rows not listed in m_IkkeTaMed. Grid columns are set up,
' bound to arrGrid's table and resized only after the connection is closed.
Imports ADODB
Imports System.Runtime.InteropServices
Imports OPUS.OpusKassa
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase



	''' <summary>
	''' RegnType 0 leaves early in both branches and does not touch the grid. The connection is
	''' private to this call and opened from AdoCon's connection string, so each exit path closes
	''' it.
	''' </summary>
	Private Sub VisData08(RegnType As Long)

		' Both d and f are String. f stays Nothing unless RegnType is 7 or 18, and Nothing
		' concatenates as an empty string, so other types add no coverage filter to the line
		' query.
		Dim d, f As String
		Dim Ref, Hon, Egen As Double
		Dim Teller As Long
		Dim Vis As Long
		Dim rsTrygd As Recordset
		Dim Rs As Recordset
		' LinePos caps how many rows go into the grid and is 30 wherever it is set. Vis counts the
		' rows shown.
		Dim LinePos As Long
		Dim TaMed As Boolean
		Dim NoOf0 As Long
		Dim StrStart As String
		Dim Connect As Connection
		Dim TannlegeTK As Collection

		On Error GoTo VisDataErr

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		TannlegeTK = New Collection

		' Clearing first stops values from a previous call surviving into a claim that does not
		' set them. OK stays disabled until a selected row is found.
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

		' Lets the wait cursor and the cleared controls repaint before the queries run.
		System.Windows.Forms.Application.DoEvents()

		Connect = New Connection
		Connect.ConnectionString = AdoCon.ConnectionString
		Connect.Open()

		' A RegnID of zero means a new claim built from unlinked journal lines; any other value
		' shows an existing claim read-only.
		If RegnID = 0 Then

			Select Case RegnType
				Case 0
					Connect.Close()
					Connect = Nothing
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Exit Sub
				' For types 7 and 18 the diagnosis fields are prefilled from the patient's newest
				' code 29391 journal entry that has an ICD10 value. The DESC order puts that entry
				' first, so only the first record is read.
				Case 7, 18

					arrGrid.ReDim(0, 0, 0, 11)

					'Hvis ny pasient, les forrige diagnoser
					Rs = New Recordset
					d = "Select ID, Tekst,ICD10 " & "From Journal " & "Where Kode=29391 " & "And PID=" & CStr(GLBPID) & " " & "AND (NOT (ICD10 IS NULL)) " & "Order By Dato DESC"
					Rs.Open(d, Connect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
					If Not Rs.EOF Then
						txtICD10.Text = BStr(Rs.Fields("ICD10").Value)
						txtDiagnose.Text = BStr(Rs.Fields("Tekst").Value)
					End If

					' For type 7 the coverage filter uses the ItemData of the selected coverage
					' entry, or Refusjon = 0 with no selection. The next partial number is one
					' above the counter's result (e.g. 4 gives 5) and is left blank when nothing
					' is selected.
					LinePos = 30
					If RegnType = 7 Then
						If lstDekningsgrad08.SelectedIndex > -1 Then
							f = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
						Else
							f = " AND Refusjon = 0"
						End If
						chkDeloppgjør.Checked = True
						If DirekteOppgjor = True Then
							If lstDekningsgrad08.SelectedIndex > -1 Then
								Teller = SisteTDelOppgjorNummer08(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
								txtDeloppgjørNummer.Text = CStr(Teller + 1)
							End If
						Else
							If lstDekningsgrad08.SelectedIndex > -1 Then
								Teller = SisteTDelRegningNummer08(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
								txtDeloppgjørNummer.Text = CStr(Teller + 1)
							End If
						End If
					End If
					' Type 18 filters on ForhojdErs instead: ItemData 100 keeps rows where it is
					' nonzero, and any other selection keeps rows where it is zero. With no
					' selection it falls back to Refusjon = 0.
					If RegnType = 18 Then
						If lstDekningsgrad08F.SelectedIndex > -1 Then
							If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
								f = " AND ForhojdErs <> 0"
							Else
								f = " AND ForhojdErs = 0"
							End If
						Else
							f = " AND Refusjon = 0"
						End If

						If DirekteOppgjor = True Then
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								Teller = SisteTDelOppgjorNummer08(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
								txtDeloppgjørNummer.Text = CStr(Teller + 1)
							End If
						Else
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								Teller = SisteTDelRegningNummer08(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
								txtDeloppgjørNummer.Text = CStr(Teller + 1)
							End If
						End If
					End If

				' Other types clear the diagnosis and tick partial settlement only for type 11.
				' They number the next partial against OpusNRefusion.Ref0, since no coverage list
				' is read.
				Case Else
					arrGrid.ReDim(0, 0, 0, 11)
					txtDiagnose.Text = ""
					txtICD10.Text = ""
					LinePos = 30
					If RegnType = 11 Then
						chkDeloppgjør.Checked = True
					Else
						chkDeloppgjør.Checked = False
					End If
					If DirekteOppgjor = True Then
						Teller = SisteTDelOppgjorNummer08(GLBPID, lRid, 0, RegnType, OpusNRefusion.Ref0)
						txtDeloppgjørNummer.Text = CStr(Teller + 1)
					Else
						Teller = SisteTDelRegningNummer08(GLBPID, lRid, 0, RegnType, OpusNRefusion.Ref0)
						txtDeloppgjørNummer.Text = CStr(Teller + 1)
					End If

			End Select

			'Les i Journal for denne RID
			If DirekteOppgjor = True Then
				' Direct settlement takes 'D' rows. With the free-card box ticked for types 11, 12
				' and 18, it takes 'F' rows with FKHon set instead. chkFrikort08 is indexed by
				' RegnType itself.
				Select Case RegnType
					Case 11, 12, 18
						If chkFrikort08(RegnType).Checked = True Then
							StrStart = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						Else
							StrStart = " AND Debitering IN ('D')"
						End If
					Case Else
						StrStart = " AND Debitering IN ('D')"
				End Select
			Else
				' Outside direct settlement, rows without a debit mark are taken, or 'F' rows with
				' FKHon1 set when the free-card box is ticked.
				Select Case RegnType
					Case 11, 12, 18
						If chkFrikort08(RegnType).Checked = True Then
							StrStart = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
						Else
							StrStart = " AND (Debitering IS NULL OR Debitering IN (''))"
						End If
					Case Else
						StrStart = " AND (Debitering IS NULL OR Debitering IN (''))"
				End Select
			End If

			d = "SELECT * FROM Journal WHERE "
			' The BID condition is added only when a provider is set, so with lBID zero the lines
			' of every provider under this RID are listed.
			If lBID > 0 Then
				d = d & "BID = " & CStr(lBID) & " AND "
			End If
			' With no wildcard, LIKE compares Fordeling with the RegnType digits as a whole, so
			' type 1 does not pick up 11. TVRID IS NULL keeps only lines not yet linked to a
			' claim.
			d = d & "RID = " & CStr(lRid) & " " & "AND PID = " & CStr(GLBPID) & " " & "AND Kode > 0 " & "AND (NOT Hon IS NULL OR NOT FKHon IS NULL) " & "AND Fordeling LIKE '" & RegnType & "'" & StrStart & f & " " & "AND TVRID IS NULL " & "AND STATUS <> 'P' " & "AND Journal.InsuranceSystem=" & CStr(200801) & " " & "ORDER BY Dato"
		Else
			'Vis eksisterende regning/oppgjør
			d = "SELECT TKassen.* " & "FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID " & "WHERE Journal.ID = " & CStr(RegnID)

			' The journal line RegnID carries a TVRID pointing at its TKassen row. That row's ID
			' becomes lTVRID, which the line query below uses.
			Rs = New Recordset
			Rs.Open(d, Connect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
			If Not Rs.EOF Then

				lTVRID = IkkeNullTall(Rs.Fields("ID").Value)

				Select Case RegnType
					Case 0  'Ingen
						rsTrygd = Nothing
						Rs.Close()
						Rs = Nothing
						Connect.Close()
						Connect = Nothing
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
						Exit Sub
					' These types restore the patient header fields (new patient, previous
					' dentist, free-card date and office) but read no partial settlement data.
					Case 3, 4, 5, 9, 11, 12, 14 To 24 'Ny Pas, Oppgj.Bestemt, Oppgj.tilleggsselvbet, Oppgjør, Oppgj. Oppretting, Oppgj. Protese, Oppgj. Ortodonti
						arrGrid.ReDim(0, 0, 0, 11)
						LinePos = 30
						txtDiagnose.Text = CStr(IkkeNull(Rs.Fields("PasDiagnose").Value))
						txtICD10.Text = CStr(IkkeNull(Rs.Fields("PasICD10").Value))
						If Rs.Fields("NyPasient").Value = True Then
							chkNyPasient.Checked = True
						Else
							chkNyPasient.Checked = False
						End If
						txtForrigeTannlege.Text = CStr(IkkeNull(Rs.Fields("PasForrigeTannlege").Value))
						cboEgenandelDato.Text = CStr(IkkeNull(Rs.Fields("PasFriKortDato").Value))
						txtEgenandelTK.Text = IkkeNull(Rs.Fields("PasFrikortTrygdekontor").Value)
						txtHPR.Text = BStr(Rs.Fields("HPR").Value)

						' Rettighet 0 selects option 1 and any other value selects option 0.
						' DirekteGiro follows the same pattern but is restored only outside direct
						' settlement.
						If Rs.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If

						If DirekteOppgjor = False Then
							If Rs.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
					' Type 7 also restores the partial number, the amount billed earlier and the
					' earlier date. An empty number means the claim was not a partial settlement.
					Case 7 'Pa.oppgjør
						arrGrid.ReDim(0, 0, 0, 11)
						LinePos = 30
						d = IkkeNull(Rs.Fields("DelOppgjorNr").Value)
						If d <> "" Then
							chkDeloppgjør.Checked = True
						Else
							chkDeloppgjør.Checked = False
						End If
						txtDeloppgjørNummer.Text = d
						txtBeløpTidligereFakturert.Text = CStr(IkkeNullTall(Rs.Fields("DelOppgjorTidlFakturert").Value))
						cboDatoForrigeDeloppgjør.Value = IkkeNull(Rs.Fields("DelOppgjorTidlDato").Value)
						txtDiagnose.Text = CStr(IkkeNull(Rs.Fields("PasDiagnose").Value))
						txtICD10.Text = CStr(IkkeNull(Rs.Fields("PasICD10").Value))
						txtHPR.Text = BStr(Rs.Fields("HPR").Value)

						If Rs.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If

						If DirekteOppgjor = False Then
							If Rs.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If

					' The remaining types restore the partial number and earlier date but not the
					' amount billed earlier.
					Case Else
						arrGrid.ReDim(0, 0, 0, 11)
						LinePos = 30
						d = IkkeNull(Rs.Fields("DelOppgjorNr").Value)
						If d <> "" Then
							chkDeloppgjør.Checked = True
						Else
							chkDeloppgjør.Checked = False
						End If
						txtDeloppgjørNummer.Text = d
						cboDatoForrigeDeloppgjør.Value = IkkeNull(Rs.Fields("DelOppgjorTidlDato").Value)
						txtDiagnose.Text = CStr(IkkeNull(Rs.Fields("PasDiagnose").Value))
						txtICD10.Text = CStr(IkkeNull(Rs.Fields("PasICD10").Value))
						txtHPR.Text = BStr(Rs.Fields("HPR").Value)

						If Rs.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If

						If DirekteOppgjor = False Then
							If Rs.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If

				End Select

				' The coverage and staffing choices of a saved claim cannot be changed. The
				' partial settlement fields are hidden when the claim was not partial.
				lstDekningsgrad08.Enabled = False
				lstDekningsgrad08F.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False
				chkDeloppgjør.Enabled = False
				If chkDeloppgjør.Checked = False Then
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
				End If

			Else
				' With no header, lTVRID becomes 0, so the line query matches TVRID = 0. LinePos
				' is not set on this path, so it stays 0 and no row enters the grid, though Teller
				' still counts the lines.
				lTVRID = 0
				MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
			End If
			Rs.Close()
			Rs = Nothing

			' A saved claim's lines are those linked through TVRID, leaving out codes 32000, 32001
			' and 22400.
			d = "SELECT * FROM Journal WHERE " _
			  & "InsuranceSystem=" & CStr(200801) & " AND " _
			  & "Journal.TVRID = " & lTVRID & " " _
			  & "AND Kode NOT IN (32000,32001,22400)"
		End If

		' Teller held partial numbers above; from here on it counts every journal line read.
		Teller = 0

		arrGrid.ReDim(0, 0, 0, 11)

		' These form-level totals are reset so that only this call's rows are summed. m_Tekniker
		' and m_Tid are only zeroed here.
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0


		System.Windows.Forms.Application.DoEvents()
		rsTrygd = New Recordset
		rsTrygd.Open(d, Connect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
		If Not rsTrygd.EOF Then

			Do While Not rsTrygd.EOF
				' Rows beyond LinePos are still counted but not added. For example, 42 lines give
				' 30 grid rows.
				If Teller < LinePos Then
					Select Case RegnType
						' Type 500 grows the grid by re-dimensioning to Teller. It leaves the
						' tooth column empty, computes no own share, and adds Ref to m_Dekning.
						Case 500
							arrGrid.ReDim(0, CInt(Teller), 0, 11)
							arrGrid(Teller, 0) = IkkeNullTall(rsTrygd.Fields("ID").Value)
							TaMed = True
							arrGrid(Teller, 1) = "+" 'Velg som standard
							' A line whose ID is in m_IkkeTaMed is marked '-' and kept out of
							' every total. Any '+' line enables OK.
							For Each Husk1 As Object In m_IkkeTaMed
								If Husk1 = arrGrid(Teller, 0) Then
									arrGrid(Teller, 1) = "-"
									TaMed = False
									Exit For
								End If
							Next Husk1
							If TaMed = True Then cmdOK.Enabled = True
							' Columns: 0 ID, 1 selection, 2 's' when TSID is set, 3 provider
							' number, 4 treatment date falling back to Dato, 6 TakstIDRef, 7
							' count, 8 text cut to 60 characters, 9 FKHon2, 10 refund, 11 own
							' share.
							If IkkeNullTall(rsTrygd.Fields("TSID").Value) > 0 Then arrGrid(Teller, 2) = "s"
							arrGrid(Teller, 3) = CStr(GetProviderNo(rsTrygd.Fields("BID").Value))
							d = Format(IkkeNull(rsTrygd.Fields("BehDato").Value), "Short Date")
							If d = "" Then d = Format(IkkeNull(rsTrygd.Fields("Dato").Value), "Short Date")
							arrGrid(Teller, 4) = d
							If IsDBNull(rsTrygd.Fields("UtskTekst").Value) = True Then
								arrGrid(Teller, 8) = Strings.Left(CStr(IkkeNull(rsTrygd.Fields("Tekst").Value)), 60)
							Else
								arrGrid(Teller, 8) = Strings.Left(CStr(IkkeNull(rsTrygd.Fields("UtskTekst").Value)), 60)
							End If
							Hon = IkkeNullTall(rsTrygd.Fields("FKHon2").Value)
							If Hon <> 0 Then
								arrGrid(Teller, 9) = Hon
								If TaMed = True Then
									m_Hon = m_Hon + Hon
								End If
							End If
							' The refund amount comes from FKHon in direct settlement and from
							' FKHon1 otherwise.
							If DirekteOppgjor = True Then
								Ref = IkkeNullTall(rsTrygd.Fields("FKHon").Value)
							Else
								Ref = IkkeNullTall(rsTrygd.Fields("FKHon1").Value)
							End If
							If Ref <> 0 Then
								arrGrid(Teller, 10) = Ref
								If TaMed = True Then
									m_Ref = m_Ref + Ref
								End If
							End If
							d = CStr(IkkeNull(rsTrygd.Fields("TakstIDRef").Value))
							arrGrid(Teller, 6) = d
							NoOf0 = 0
							' The count column is filled only when RateUsesNoOf accepts the code
							' and CodeX is above 1.
							If RateUsesNoOf(IkkeNullTall(rsTrygd.Fields("Kode").Value)) Then NoOf0 = IkkeNullTall(rsTrygd.Fields("CodeX").Value)
							If NoOf0 > 1 Then
								arrGrid(Teller, 7) = NoOf0
							End If
							If TaMed = True Then
								m_Dekning = m_Dekning + Ref
							End If
						Case Else
							' AppendRows adds one row per line. Unlike type 500, this path also
							' shows the tooth in column 5 and computes the own share.
							arrGrid.AppendRows()
							arrGrid(Teller, 0) = IkkeNullTall(rsTrygd.Fields("ID").Value)
							TaMed = True
							arrGrid(Teller, 1) = "+" 'Velg som standard
							For Each Husk1 As Object In m_IkkeTaMed
								If Husk1 = arrGrid(Teller, 0) Then
									arrGrid(Teller, 1) = "-"
									TaMed = False
									Exit For
								End If
							Next Husk1
							If TaMed = True Then cmdOK.Enabled = True
							If IkkeNullTall(rsTrygd.Fields("TSID").Value) > 0 Then arrGrid(Teller, 2) = "s"
							arrGrid(Teller, 3) = CStr(GetProviderNo(rsTrygd.Fields("BID").Value))
							d = Format(IkkeNull(rsTrygd.Fields("BehDato").Value), "Short Date")
							If d = "" Then d = Format(IkkeNull(rsTrygd.Fields("Dato").Value), "Short Date")
							arrGrid(Teller, 4) = d
							arrGrid(Teller, 5) = IkkeNull(rsTrygd.Fields("Tann").Value)
							d = CStr(IkkeNull(rsTrygd.Fields("TakstIDRef").Value))
							arrGrid(Teller, 6) = d
							NoOf0 = 0
							If RateUsesNoOf(IkkeNullTall(rsTrygd.Fields("Kode").Value)) Then NoOf0 = IkkeNullTall(rsTrygd.Fields("CodeX").Value)
							If NoOf0 > 1 Then
								arrGrid(Teller, 7) = NoOf0
							End If
							' The print text UtskTekst is preferred; Tekst is used only when it is
							' null.
							If IsDBNull(rsTrygd.Fields("UtskTekst").Value) = True Then
								arrGrid(Teller, 8) = Strings.Left(CStr(IkkeNull(rsTrygd.Fields("Tekst").Value)), 60)
							Else
								arrGrid(Teller, 8) = Strings.Left(CStr(IkkeNull(rsTrygd.Fields("UtskTekst").Value)), 60)
							End If
							If DirekteOppgjor = True Then
								Ref = IkkeNullTall(rsTrygd.Fields("FKHon").Value)
							Else
								Ref = IkkeNullTall(rsTrygd.Fields("FKHon1").Value)
							End If
							If Ref <> 0 Then
								arrGrid(Teller, 10) = Ref
								If TaMed = True Then
									m_Ref = m_Ref + Ref
								End If
							End If

							' Math.Round goes to the nearest whole number with halves to the even
							' neighbour, so 412.5 becomes 412 and 413.5 becomes 414.
							If rsTrygd.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
								Hon = Math.Round(IkkeNullTall(rsTrygd.Fields("FKHon2").Value)) 'Avrund oppover
							Else
								Hon = IkkeNullTall(rsTrygd.Fields("FKHon2").Value)
							End If
							If Hon <> 0 Then
								arrGrid(Teller, 9) = Hon
								If TaMed = True Then
									m_Hon = m_Hon + Hon
								End If
							End If

							' Own share is Round(Hon) minus Ref, e.g. Hon 1234.4 and Ref 1000 give
							' 234. It is zero when IsFrikortRef08 rejects the type, for 'F' rows,
							' and for type 9.
							If IsFrikortRef08(RegnType) = False Then
								Egen = 0 'Ikke mulig å fakturere egenandel
							Else
								If BStr(rsTrygd.Fields("Debitering").Value) = "F" Then
									Egen = 0 'Ikke betalt av egenandel ennå
								Else
									Egen = Math.Round(Hon) - Ref
								End If
								If RegnType = 9 Then Egen = 0 'Det kan ikke fakturere egenandel når vi må hente den inn først
								If Egen <> 0 Then
									arrGrid(Teller, 11) = Egen
									If TaMed = True Then
										m_Egen = m_Egen + Egen
									End If
								End If
							End If

							' For types 9, 11, 12 and 18 with the free-card box ticked, m_Dekning
							' takes the full Hon (1234.4 in the example above); otherwise it takes
							' Ref (1000).
							Select Case RegnType
								Case 9, 11, 12, 18 'Pas.oppgjør, Ny pas. og Oppgj.protese
									If chkFrikort08(RegnType).Checked = True Then
										' The free-card date and office are filled only for new
										' claims, and only when m_FrikortDato is later than the
										' zero OLE Automation date.
										If RegnID = 0 Then
											If m_FrikortDato > Date.FromOADate(0) Then
												cboEgenandelDato.Value = m_FrikortDato
												If objPas.PasFKNr <> "" Then
													HentTK2(CInt(objPas.PasFKNr))
												End If
											Else

												cboEgenandelDato.Value = Nothing 'DBNull
												txtEgenandelTK.Text = ""
											End If
										End If
										If TaMed = True Then
											m_Dekning = m_Dekning + Hon
										End If
									Else

										' Unticked, or for other types, the free-card fields are
										' cleared on every row.
										cboEgenandelDato.Value = Nothing 'DBNull
										txtEgenandelTK.Text = ""
										If TaMed = True Then
											m_Dekning = m_Dekning + Ref
										End If
									End If
								Case Else

									cboEgenandelDato.Value = Nothing 'DBNull
									txtEgenandelTK.Text = ""
									If TaMed = True Then
										m_Dekning = m_Dekning + Ref
									End If
							End Select
					End Select
					Vis = Vis + 1
				End If
				Teller = Teller + 1

				' Calling DoEvents per line keeps the form responsive while long result sets are
				' read.
				System.Windows.Forms.Application.DoEvents()

				rsTrygd.MoveNext()
			Loop

			' Teller above Vis extends the label, e.g. "Antall linjer: 30 av totalt 42".
			lblLinjer.Text = "Antall linjer: " & CStr(Vis)
			If Teller > Vis Then lblLinjer.Text = lblLinjer.Text & " av totalt " & CStr(Teller)
			' The sum fields show totals of selected lines only.
			txtSum3.Text = CStr(m_Ref)
			txtSum2.Text = CStr(m_Hon)
			txtSum4.Text = CStr(m_Egen)
		Else
			' With no lines, the grid is emptied and OK stays disabled.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If

		rsTrygd.Close()
		rsTrygd = Nothing

		Connect.Close()
		Connect = Nothing

		' Column setup must come before binding, and resizing after Rebind. Both run only for
		' IS2008.
		Select Case InsuranceSystem
			Case OpusNInsuranceSystem.IS2008
				IniGridCols08(RegnType)
		End Select
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.Rebind(True)
		Select Case InsuranceSystem
			Case OpusNInsuranceSystem.IS2008
				ResizeGridCols08(RegnType)
		End Select

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		System.Windows.Forms.Application.DoEvents()

		Exit Sub


VisDataErr:
		' Only objects whose State has the adStateOpen bit are closed, so objects never opened are
		' skipped. Then the cursor is restored and the error is reported through VisErr.
		If Not Rs Is Nothing AndAlso (Rs.State And ObjectStateEnum.adStateOpen) <> 0 Then Rs.Close()
		Rs = Nothing
		If Not rsTrygd Is Nothing AndAlso (rsTrygd.State And ObjectStateEnum.adStateOpen) <> 0 Then rsTrygd.Close()
		rsTrygd = Nothing
		If Not Connect Is Nothing AndAlso (Connect.State And ObjectStateEnum.adStateOpen) <> 0 Then Connect.Close()
		Connect = Nothing
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		VisErr("frmNOTrygdRegning.VisData08")

	End Sub

End Class
