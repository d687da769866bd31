' Loads this form for one application type: it clears every input, then either gathers the journal
' lines that can still be claimed or reloads a saved application and its lines. VisData opens its
' own ADO connection and picks the query by whether SoknID is set. It copies up to 14 rows into
' arrGrid and adds their amounts into the module totals m_Dekning, m_Ref, m_Egen and m_Tekniker,
' skipping any row whose ID is listed in m_IkkeTaMed. The grid columns are set up by IniGridCols
' and ResizeGridCols only after the array is filled and bound.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmIsTrygdSoknad
	Inherits OPUS.UI.General.frmBase
	
	

	''' <summary>
	''' DeknType is not read here; SoknadType selects the query filters, the grid layout and which
	''' totals are shown.
	''' </summary>
	Private Sub VisData(ByVal DeknType As Integer, ByVal SoknadType As Integer)
		
		Dim Cnn As ADODB.Connection
		Dim RsJournal As ADODB.Recordset
		Dim RsSoknad As ADODB.Recordset
		Dim RecNo As Integer
		Dim IsObj As Object
		Dim RecAdded As Integer
		Dim RekvNr As Integer
		Dim Sql As String
		Dim SqlStatus As String
		Dim SqlAlle As String
		Dim SqlDekning As String
		Dim Journal As Integer
		Dim Regning As Integer
		Dim TakstID As Integer
		Dim HonFK1 As Double
		Dim HonFK2 As Double
		Dim HonEgen As Double
		Dim HonTekn As Double
		Dim Hoyde As Double
		Dim Tid As Integer
		Dim Antall As Integer
		Dim CodeX As Integer
		Dim Stopp As Boolean
		Dim WID As Integer
		Dim CID As Integer

		WID = pubWID
		CID = pubCID

		' The wait cursor is reset to Default before every jump to ExitVisData, because that label
		' skips the normal reset at the end.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' Reset skjerminnhold
		cmdOK.Enabled = False
		' Every field is reset before loading, so values from an earlier application never remain
		' when the saved record lacks them or when a new application is started.
		optPlanlagtUtfort(0).Checked = True
		chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
		cboDatoVedtakTilsagn.Value = Nothing ' Clear
		txtDiagnose.Text = ""
		txtICD10.Text = ""
		txtBegrunnelse.Text = ""
		chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtForrigeTannlege.Text = ""
		chkDatoSistFerdig.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtAnmerkninger.Text = ""
		chkHjemmesykepleie.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtBehAlternativer.Text = ""
		For RecNo = 0 To 3
			chkVedlegg(RecNo).CheckState = System.Windows.Forms.CheckState.Unchecked
		Next RecNo
		txtVedlegg.Text = ""
		txtBeskrivelse.Text = ""
		txtTilstandVedUS.Text = ""
		chkDefekt.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtDefekt.Text = ""
		chkEndo.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtEndo.Text = ""
		txtTannforhold.Text = ""
		txtFremtidigBeh.Text = ""
		txtSum2.Text = ""
		txtSum3.Text = ""
		txtSum4.Text = ""
		lblLinjer.Text = ""
		chkPasientSamtykke.CheckState = System.Windows.Forms.CheckState.Checked
		' DoEvents lets the cleared form repaint before the database work blocks the UI thread.
		System.Windows.Forms.Application.DoEvents()

		' Opprett database-connection og søk database
		Cnn = New ADODB.Connection
		Cnn.ConnectionString = AdoCon.ConnectionString
		Cnn.Open()

		' SoknID = 0 means no saved application, so the journal is searched for open lines;
		' otherwise the saved TSoknad record is reloaded.
		If SoknID = 0 Then
			Select Case SoknadType
				Case 0
					' Type 0 has nothing to show, so the connection is closed and the method
					' leaves without rebinding the grid.
					Cnn.Close()
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					GoTo ExitVisData
				Case 7
					' The last argument matches the highest column index written below for each
					' type: 11 for types 9 and 10, 12 for the other types. CodeX = 14 caps how
					' many journal rows are copied into the grid.
					arrGrid.ReDim(0, 0, 0, 13)
					CodeX = 14
				Case 9, 10
					arrGrid.ReDim(0, 0, 0, 11)
					CodeX = 14
				Case Else
					arrGrid.ReDim(0, 0, 0, 12)
					CodeX = 14
			End Select
			' Type 4 gets the IA130008 form and every other type gets IA052210. The IA130008 form
			' hides SSTab1 and the consent checkbox.
			If SoknadType = 4 Then
				Norsk.SetcboNoSkjemaType(cboSkjemaType, Norsk.OpusNSoknSkjemaType.IA130008)
			Else
				Norsk.SetcboNoSkjemaType(cboSkjemaType, Norsk.OpusNSoknSkjemaType.IA052210)
			End If
			' m_SkjemaType is read back from the combo's item data, so it follows whatever entry
			' SetcboNoSkjemaType selected.
			m_SkjemaType = VB6.GetItemData(cboSkjemaType, cboSkjemaType.SelectedIndex)
			Select Case m_SkjemaType
				Case Norsk.OpusNSoknSkjemaType.IA130008
					SSTab1.Visible = False
					chkPasientSamtykke.Visible = False
				Case Else
					SSTab1.Visible = True
					chkPasientSamtykke.Visible = True
			End Select

			' Søk etter regninger
			If RegnID > 0 Then
				' When a bill is given, only lines with the same TVRID as that bill qualify. A
				' bill with no TVRID (0) ends the load.
				TakstID = modODBC.sqlGet("SELECT TVRID FROM Journal WHERE ID = " & RegnID, False, Cnn)
				If TakstID = 0 Then
					Cnn.Close()
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					GoTo ExitVisData
				End If
				SqlDekning = " AND Journal.TVRID = " & TakstID
			Else
				SqlDekning = " AND Journal.TVRID IS NULL"
			End If
			' With Planlagt set, only planned lines (STATUS 'P') are listed.
			If Planlagt Then
				SqlStatus = " AND STATUS = 'P'"
			Else
				SqlStatus = " AND STATUS <> 'P'"
				SqlStatus = ""
			End If
			' Alle accepts any line that carries an amount. DirekteOppgjor keeps lines debited
			' 'D'. Otherwise only lines with no debit code are kept. For types 9 and 10 with the
			' matching chkFrikort box checked, 'F' lines are used instead, and they need FKHon or
			' FKHon1 present.
			If Alle Then
				SqlAlle = " AND (NOT Hon IS NULL OR NOT FKHon IS NULL OR NOT FKHon1 IS NULL)"
			ElseIf DirekteOppgjor Then
				Select Case SoknadType
					Case 9, 10
						If chkFrikort(SoknadType).CheckState = System.Windows.Forms.CheckState.Checked Then
							SqlAlle = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						Else
							SqlAlle = " AND Debitering IN ('D')"
						End If
					Case Else
						SqlAlle = " AND Debitering IN ('D')"
				End Select
			Else
				Select Case SoknadType
					Case 9, 10
						If chkFrikort(SoknadType).CheckState = System.Windows.Forms.CheckState.Checked Then
							SqlAlle = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
						Else
							SqlAlle = " AND (Debitering IS NULL OR Debitering IN (''))"
						End If
					Case Else
						SqlAlle = " AND (Debitering IS NULL OR Debitering IN (''))"
				End Select
			End If
			' Fordeling LIKE the type number with no wildcard matches exactly that type. TSID IS
			' NULL keeps lines not yet attached to an application, and ORDER BY Dato gives the
			' grid date order.
			Sql = "SELECT * FROM Journal WHERE RID = " & pubCID & " AND PID = " & GLBPID & " AND Kode > 0 AND Kode NOT IN (32000,32001,22400,22301,22304) AND Skjult = 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & SoknadType & "'" & SqlAlle & SqlStatus & SqlDekning & " AND TSID IS NULL ORDER BY Dato"
		Else
			' SoknID is a journal row ID; the join reaches the TSoknad record through that row's
			' TSID.
			Sql = "SELECT TSoknad.*, Journal.kode FROM Journal INNER JOIN TSoknad ON Journal.TSID = TSoknad.ID WHERE Journal.ID = " & SoknID & " AND Journal.Skjult = 0"
			RsSoknad = New ADODB.Recordset
			RsSoknad.Open(Sql, Cnn, 0, 1)
			If Not RsSoknad.EOF Then
				' Journal holds the TSoknad ID from TSoknad.*, and the line query later selects by
				' that ID. If no record is found it stays 0.
				Journal = IkkeNullTall(RsSoknad.Fields("ID").Value)
				Regning = IkkeNullTall(RsSoknad.Fields("Kode").Value)
				' Sql is reused as a scratch string here; a non-empty TilsagnDato both checks the
				' box and fills the date.
				Sql = IkkeNull(RsSoknad.Fields("TilsagnDato").Value)
				If Sql <> "" Then
					chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
					cboDatoVedtakTilsagn.Value = CDate(Sql)
				Else
					chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				' The stored SkjemaType decides the form again, so a saved application reopens
				' with the form it was saved with.
				RekvNr = IkkeNullTall(RsSoknad.Fields("SkjemaType").Value)
				If RekvNr = Norsk.OpusNSoknSkjemaType.IA130008 Then
					Norsk.SetcboNoSkjemaType(cboSkjemaType, Norsk.OpusNSoknSkjemaType.IA130008)
				Else
					Norsk.SetcboNoSkjemaType(cboSkjemaType, Norsk.OpusNSoknSkjemaType.IA052210)
				End If
				m_SkjemaType = VB6.GetItemData(cboSkjemaType, cboSkjemaType.SelectedIndex)
				Select Case m_SkjemaType
					Case Norsk.OpusNSoknSkjemaType.IA130008
						SSTab1.Visible = False
						chkPasientSamtykke.Visible = False
					Case Else
						SSTab1.Visible = True
						chkPasientSamtykke.Visible = True
				End Select
				' Data for skjemaet dannes . . .
				Select Case SoknadType
					Case 0
						RsSoknad.Close()
						Cnn.Close()
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
						GoTo ExitVisData
					' Generell
					Case 7
						arrGrid.ReDim(0, 0, 0, 13)
						CodeX = 14
						' IA 05.22.10
					Case 4 And m_SkjemaType = Norsk.OpusNSoknSkjemaType.IA130008
						arrGrid.ReDim(0, 0, 0, 12)
						CodeX = 14
						' YSkadeDato is loaded only when IsDate accepts it, so an empty or bad
						' value leaves dtDatoSkade as it was.
						Sql = IkkeNull(RsSoknad.Fields("YSkadeDato").Value)
						If IsDate(Sql) Then
							dtDatoSkade.Value = Sql
						End If
						' The six YSkadeBeh fields map in order to the six treatment text boxes
						' below.
						txtBeskrivelse.Text = IkkeNull(RsSoknad.Fields("YSkadeBeskr1").Value) 'Beskrivelse
						txtTilstandVedUS.Text = IkkeNull(RsSoknad.Fields("YSkadeBeskr2").Value)
						txtTannforhold.Text = IkkeNull(RsSoknad.Fields("YSkadeBeskr3").Value)
						If RsSoknad.Fields("YSkadeDefFraFor").Value = True Then
							chkDefekt.CheckState = System.Windows.Forms.CheckState.Checked
							txtDefekt.Text = IkkeNull(RsSoknad.Fields("YSkadeDefFraForBeskr").Value)
						Else
							chkDefekt.CheckState = System.Windows.Forms.CheckState.Unchecked
							txtDefekt.Text = ""
						End If
						If RsSoknad.Fields("YSkadeEndoFraFor").Value = True Then
							chkEndo.CheckState = System.Windows.Forms.CheckState.Checked
							txtEndo.Text = IkkeNull(RsSoknad.Fields("YSkadeEndoFraForBeskr").Value)
						Else
							chkEndo.CheckState = System.Windows.Forms.CheckState.Unchecked
							txtEndo.Text = ""
						End If
						txtKonsBeh.Text = IkkeNull(RsSoknad.Fields("YSkadeBeh1").Value)
						txtProtetikk.Text = IkkeNull(RsSoknad.Fields("YSkadeBeh2").Value)
						txtKroneBro.Text = IkkeNull(RsSoknad.Fields("YSkadeBeh3").Value)
						txtKjeveskader.Text = IkkeNull(RsSoknad.Fields("YSkadeBeh4").Value)
						txtOppgave.Text = IkkeNull(RsSoknad.Fields("YSkadeBeh5").Value)
						txtFremtidigBeh.Text = IkkeNull(RsSoknad.Fields("YSkadeBeh6").Value)
						txtMerknader.Text = IkkeNull(RsSoknad.Fields("YSkadeVedleggMerknader").Value)
					Case Else
						Select Case SoknadType
							Case 9, 10
								arrGrid.ReDim(0, 0, 0, 12)
								CodeX = 14
							Case Else
								arrGrid.ReDim(0, 0, 0, 12)
								CodeX = 14
						End Select
						' Each stored flag is compared with True. Any other value, including a
						' null field, leaves its checkbox unchecked.
						If RsSoknad.Fields("PasNy").Value = True Then
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtForrigeTannlege.Text = IkkeNull(RsSoknad.Fields("PasForrigeTannlege").Value)
						txtDiagnose.Text = IkkeNull(RsSoknad.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(RsSoknad.Fields("PasICD10").Value)
						txtBegrunnelse.Text = IkkeNull(RsSoknad.Fields("PasBegrunnelse").Value)
						Sql = IkkeNull(RsSoknad.Fields("PasSistFerdigDato").Value)
						If IsDate(Sql) Then
							chkDatoSistFerdig.CheckState = System.Windows.Forms.CheckState.Checked
							dtDatoSistFerdig.Value = Sql
						Else
							chkDatoSistFerdig.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						' The stored numbers are used directly as combo indexes, so they must fall
						' within the combos' item counts.
						cboTannhelse.SelectedIndex = IkkeNullTall(RsSoknad.Fields("PasTannhelse").Value)
						If RsSoknad.Fields("PasMedFodtLidelse").Value = True Then
							chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						cboMunnhygiene.SelectedIndex = IkkeNullTall(RsSoknad.Fields("PasMunnHygiene").Value)
						txtAnmerkninger.Text = IkkeNull(RsSoknad.Fields("PasTannStatus").Value)
						If RsSoknad.Fields("PasHarHjemmesykepleie").Value = True Then
							chkHjemmesykepleie.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkHjemmesykepleie.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtBehAlternativer.Text = IkkeNull(RsSoknad.Fields("PasBehAlternativer").Value)
						' The four attachment flags map to chkVedlegg indexes 0 to 3 in the order
						' they are read.
						If RsSoknad.Fields("VedleggNorrador").Value = True Then
							chkVedlegg(0).CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkVedlegg(0).CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						If RsSoknad.Fields("VedleggModeller").Value = True Then
							chkVedlegg(1).CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkVedlegg(1).CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						If RsSoknad.Fields("VedleggLegeErklaring").Value = True Then
							chkVedlegg(2).CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkVedlegg(2).CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						If RsSoknad.Fields("VedleggFoto").Value = True Then
							chkVedlegg(3).CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkVedlegg(3).CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtVedlegg.Text = IkkeNull(RsSoknad.Fields("VedleggAnnet").Value)
						' PasSamtykkeVedtakSendes
						If RsSoknad.Fields("PasSamtykkeVedtakSendes").Value = True Then
							chkPasientSamtykke.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkPasientSamtykke.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
				End Select
			Else
				UserMessage.ShowError(Me, "Fant ikke søknad")
			End If
			RsSoknad = Nothing
			' The lines attached to the saved application are listed. If the record was missing,
			' the query looks for TSID = 0.
			Sql = "SELECT * FROM Journal WHERE Journal.TSID = " & Journal & " AND Kode NOT IN (32000,32001,22400,22301,22304) AND Skjult = 0 ORDER BY Dato"
		End If

		' The totals are zeroed before the loop; only included rows add to them.
		RecNo = 0
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0
		System.Windows.Forms.Application.DoEvents()
		RsJournal = New ADODB.Recordset
		' ADO cursor type 0 and lock type 1 open a forward-only, read-only recordset, which suits
		' the single pass with MoveNext.
		RsJournal.Open(Sql, Cnn, 0, 1)
		If Not RsJournal.EOF Then
			' Se om første journalpost skal inngå i rapporten
			'
			Do Until RsJournal.EOF
				' RecNo counts every row read, but only the first CodeX (14) are copied. With 20
				' rows the label reads "Antall linjer: 14 av totalt 20".
				If RecNo < CodeX Then
					' For a new type 4 application, the first line's date becomes the injury date.
					If RecNo = 0 And SoknID = 0 And SoknadType = 4 Then
						Sql = VB6.Format(IkkeNull(RsJournal.Fields("Dato").Value), "Short Date")
						If IsDate(Sql) Then
							dtDatoSkade.Value = CDate(Sql)
						End If
					End If
					Sql = IkkeNull(RsJournal.Fields("TakstIDRef").Value)
					' One performed line ('U') whose TakstIDRef does not start with "0" is enough
					' to switch the form to performed. Later rows never switch it back.
					If SoknadType <> 4 And Strings.Left(Sql, 1) <> "0" And IkkeNull(RsJournal.Fields("Status").Value) = "U" Then
						optPlanlagtUtfort(1).Checked = True
					End If

					Select Case SoknadType
						Case 9, 10
							arrGrid.AppendRows()
							arrGrid.Item(RecNo, 0) = IkkeNullTall(RsJournal.Fields("ID").Value)
							Stopp = True
							arrGrid.Item(RecNo, 1) = "+"
							' A row whose ID appears in m_IkkeTaMed is marked "-" and Stopp
							' becomes False, which keeps its amounts out of every total. OK is
							' enabled once any row stays included.
							For Each IsObj In m_IkkeTaMed
								If IsObj = arrGrid.Item(RecNo, 0) Then
									arrGrid.Item(RecNo, 1) = "-"
									Stopp = False
									Exit For
								End If
							Next IsObj
							If Stopp Then cmdOK.Enabled = True
							arrGrid.Item(RecNo, 2) = LCase(IkkeNull(RsJournal.Fields("Status").Value))
							arrGrid.Item(RecNo, 3) = GetProviderNo(RsJournal.Fields("BID").Value)
							arrGrid.Item(RecNo, 4) = VB6.Format(IkkeNull(RsJournal.Fields("Dato").Value), "Short Date")
							arrGrid.Item(RecNo, 5) = IkkeNull(RsJournal.Fields("Tann").Value)
							arrGrid.Item(RecNo, 6) = IkkeNull(RsJournal.Fields("TidsDebTid").Value)
							Sql = IkkeNull(RsJournal.Fields("TakstIDRef").Value)
							Antall = IkkeNullTall(RsJournal.Fields("CodeX").Value)
							' For rates counted by number, a count above 1 is added to the rate
							' text. For example, rate "201" with CodeX 3 shows as "201 x3".
							If JOURNAL1.RateUsesNoOf(IkkeNullTall(RsJournal.Fields("Kode").Value)) And Antall > 1 Then
								Sql = Sql & " x" & Antall
							End If
							arrGrid.Item(RecNo, 7) = Sql
							If IsDBNull(RsJournal.Fields("UtskTekst").Value) Then
								arrGrid.Item(RecNo, 8) = Strings.Left(IkkeNull(RsJournal.Fields("Tekst").Value), 60)
							Else
								arrGrid.Item(RecNo, 8) = Strings.Left(IkkeNull(RsJournal.Fields("UtskTekst").Value), 60)
							End If
							If IkkeNullTall(RsJournal.Fields("Kode").Value) > 0 Then
								Select Case IkkeNull(RsJournal.Fields("Debitering").Value)
									Case "F", "D"
										' Lines debited 'F' or 'D' take their amount from FKHon;
										' all others take it from FKHon1.
										HonFK1 = IkkeNullTall(RsJournal.Fields("FKHon").Value)
									Case Else
										HonFK1 = IkkeNullTall(RsJournal.Fields("FKHon1").Value)
								End Select
								If HonFK1 <> 0 Then
									arrGrid.Item(RecNo, 10) = HonFK1
									If Stopp Then
										m_Ref = m_Ref + HonFK1
									End If
								End If
								HonFK2 = IkkeNullTall(RsJournal.Fields("FKHon2").Value)
								If HonFK2 <> 0 Then
									arrGrid.Item(RecNo, 9) = HonFK2
								End If
								' The patient's own share is FKHon2 minus the covered amount. For
								' example, 500 - 300 = 200 goes to column 11 and m_Egen.
								HonEgen = HonFK2 - HonFK1
								If HonEgen <> 0 Then
									arrGrid.Item(RecNo, 11) = HonEgen
									If Stopp Then
										m_Egen = m_Egen + HonEgen
									End If
								End If
							End If

							' With the free-card box checked, the full FKHon2 counts as coverage;
							' otherwise only HonFK1 does.
							If chkFrikort(SoknadType).CheckState = System.Windows.Forms.CheckState.Checked Then
								If Stopp Then
									m_Dekning = m_Dekning + HonFK2
								End If
							Else
								If Stopp Then
									m_Dekning = m_Dekning + HonFK1
								End If
							End If
						Case Else
							arrGrid.AppendRows()
							arrGrid.Item(RecNo, 0) = IkkeNullTall(RsJournal.Fields("ID").Value)
							Stopp = True
							arrGrid.Item(RecNo, 1) = "+"
							For Each IsObj In m_IkkeTaMed
								If IsObj = arrGrid.Item(RecNo, 0) Then
									arrGrid.Item(RecNo, 1) = "-"
									Stopp = False
									Exit For
								End If
							Next IsObj
							If Stopp Then cmdOK.Enabled = True
							arrGrid.Item(RecNo, 2) = LCase(IkkeNull(RsJournal.Fields("Status").Value))
							arrGrid.Item(RecNo, 3) = GetProviderNo(RsJournal.Fields("BID").Value)
							arrGrid.Item(RecNo, 4) = VB6.Format(IkkeNull(RsJournal.Fields("Dato").Value), "Short Date")
							arrGrid.Item(RecNo, 5) = IkkeNull(RsJournal.Fields("Tann").Value)
							Sql = IkkeNull(RsJournal.Fields("TakstIDRef").Value)
							Antall = 0
							' Antall is read only for rates counted by number, so other lines
							' never get a count or unit price.
							If JOURNAL1.RateUsesNoOf(IkkeNullTall(RsJournal.Fields("Kode").Value)) Then
								Antall = IkkeNullTall(RsJournal.Fields("CodeX").Value)
							End If
							arrGrid.Item(RecNo, 6) = Sql
							If IsDBNull(RsJournal.Fields("UtskTekst").Value) Then
								arrGrid.Item(RecNo, 11) = Strings.Left(IkkeNull(RsJournal.Fields("Tekst").Value), 60)
							Else
								arrGrid.Item(RecNo, 11) = Strings.Left(IkkeNull(RsJournal.Fields("UtskTekst").Value), 60)
							End If
							If IkkeNullTall(RsJournal.Fields("Kode").Value) > 0 Then
								Select Case IkkeNull(RsJournal.Fields("Debitering").Value)
									Case "F", "D"
										HonFK1 = IkkeNullTall(RsJournal.Fields("FKHon").Value)
									Case Else
										HonFK1 = IkkeNullTall(RsJournal.Fields("FKHon1").Value)
								End Select
								Tid = IkkeNullTall(RsJournal.Fields("TidsDebTid").Value)
								' A timed line shows its minutes and an hourly rate: FkHonTime if
								' set, otherwise HonFK1 scaled to 60 minutes. For example, 450 for
								' 45 minutes gives Round(450 * 60 / 45) = 600.
								If Tid > 0 Then
									arrGrid.Item(RecNo, 8) = Tid
									Hoyde = IkkeNullTall(RsJournal.Fields("FkHonTime").Value)
									If Hoyde = 0 Then
										Hoyde = System.Math.Round(HonFK1 * 60 / Tid)
									End If
									arrGrid.Item(RecNo, 7) = Hoyde
								ElseIf Antall > 1 Then
									arrGrid.Item(RecNo, 10) = Antall
									arrGrid.Item(RecNo, 9) = HonFK1 / Antall
								End If
								Select Case RsJournal.Fields("Kode").Value
									' For codes 27500 and 29397 the amount is moved to column 9
									' and to the technician total, and HonFK1 is zeroed so column
									' 12 stays empty. The line's amount still enters m_Dekning
									' once, through HonTekn.
									Case 27500S, 29397S
										arrGrid.Item(RecNo, 9) = HonFK1
										HonTekn = HonFK1
										HonFK1 = 0
									Case Else
										HonTekn = 0
								End Select
								If HonTekn <> 0 Then
									If Stopp Then
										m_Tekniker = m_Tekniker + HonTekn
									End If
								End If
								If HonFK1 <> 0 Then
									arrGrid.Item(RecNo, 12) = HonFK1
								End If
								If Stopp Then
									m_Dekning = m_Dekning + HonFK1 + HonTekn
								End If
							End If
					End Select
					RecAdded = RecAdded + 1
				End If
				RecNo = RecNo + 1
				System.Windows.Forms.Application.DoEvents()
				RsJournal.MoveNext()
			Loop
			' The "av totalt" part appears only when rows were cut off by the 14-row cap.
			lblLinjer.Text = "Antall linjer: " & RecAdded
			If RecNo > RecAdded Then
				lblLinjer.Text = lblLinjer.Text & " av totalt " & RecNo
			End If
			txtSum4.Text = CStr(m_Dekning)
			' Types 9 and 10 show the covered and own-share sums; the other types show the
			' technician sum in txtSum3.
			Select Case SoknadType
				Case 9, 10
					txtSum2.Text = CStr(m_Ref)
					txtSum3.Text = CStr(m_Egen)
				Case Else
					txtSum3.Text = CStr(m_Tekniker)
			End Select
		Else
			' With no lines, the grid array is emptied and OK stays disabled, so an empty
			' application cannot be confirmed.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If
		RsJournal.Close()
		RsJournal = Nothing

		Cnn.Close()
		Cnn = Nothing

		' The columns are set up for the type before the filled array is bound, then sized to the
		' bound data.
		IniGridCols(SoknadType)
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.Rebind(True)
		ResizeGridCols(SoknadType)

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		System.Windows.Forms.Application.DoEvents()

ExitVisData:
	End Sub
End Class
