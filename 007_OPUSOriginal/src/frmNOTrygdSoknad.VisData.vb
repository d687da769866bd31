' Fills a claim form's controls and journal-line grid, either for a new claim from unclaimed
' journal entries (SoknID = 0) or from a stored claim. VisData first resets every input control,
' then opens its own ADO connection. It builds one journal query per case and walks the rows into
' arrGrid, adding to the form-level totals m_Ref, m_Egen, m_Tekniker and m_Dekning. Those totals
' feed the sum text boxes. Last, IniGridCols, binding to arrGrid.DataTable and ResizeGridCols run
' in that order, so the grid width chosen per SoknadType must already be set.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdSoknad
	Inherits OPUS.UI.General.frmBase
	
	

	''' <summary>
	''' SoknadType picks the grid layout, the filters and which amounts are summed. The method also
	''' reads the form state SoknID, RegnID, Planlagt, Alle, DirekteOppgjor, chkFrikort and
	''' m_IkkeTaMed. Every early return closes the connection and restores the cursor.
	''' </summary>
	Private Sub VisData(ByVal SoknadType As Integer)
		Dim Data As String = ""
		Dim SQL1 As String = ""
		Dim SQL2 As String = ""
		Dim SQL3 As String = ""
		' TSoknad ID of a stored claim. It stays 0 when the claim is not found, so the later
		' summary query then asks for TSID = 0.
		Dim M As Integer
		Dim x As Double
		Dim y As Double
		Dim i As Integer
		Dim Linjer As Integer
		Dim ValgteLinjer As Integer
		Dim HonTime As Double
		Dim TidMin As Integer
		Dim TilSoeke As Integer
		Dim AdoCon As ADODB.Connection
		Dim Rs As ADODB.Recordset
		' Holds the stored form type first, then is reused per row for the CodeX count.
		Dim SkjemaType As Integer
		' True while the current row is not listed in m_IkkeTaMed. Only such rows enable OK and
		' add to the totals.
		Dim RefVisesAlltid As Boolean
		Dim x1 As Double
		Dim z As Double
		Dim kode As Object
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' OK stays disabled until at least one included row is loaded.
		Me.cmdOK.Enabled = False
		
		optPlanlagtUtfort(0).Checked = True
		
		Me.chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.cboDatoVedtakTilsagn.Value = Nothing
		Me.txtDiagnose.Text = ""
		Me.txtICD10.Text = ""
		Me.txtBegrunnelse.Text = ""
        
		Me.chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.txtForrigeTannlege.Text = ""
		Me.chkDatoSistFerdig.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.txtAnmerkninger.Text = ""
		Me.chkHjemmesykepleie.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.txtBehAlternativer.Text = ""
		
		For i = 0 To 3
			Me.chkVedlegg(i).CheckState = System.Windows.Forms.CheckState.Unchecked
		Next 
		Me.txtVedlegg.Text = ""
		Me.txtBeskrivelse.Text = ""
		Me.txtTilstandVedUS.Text = ""
		Me.chkDefekt.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.txtDefekt.Text = ""
		Me.chkEndo.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.txtEndo.Text = ""
		Me.txtTannforhold.Text = ""
		Me.txtFremtidigBeh.Text = ""
		
		Me.txtSum2.Text = ""
		Me.txtSum3.Text = ""
		Me.txtSum4.Text = ""
		
		Me.lblLinjer.Text = ""
		
		' Consent defaults to checked. Only the default branch for a stored claim overwrites it.
		Me.chkPasientSamtykke.CheckState = System.Windows.Forms.CheckState.Checked
		
		' Lets the wait cursor and the cleared controls repaint before the database work starts.
		System.Windows.Forms.Application.DoEvents()
        
		AdoCon = New ADODB.Connection
		AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
		' -1 is the unspecified (synchronous) connect option.
		AdoCon.Open("", "", "", - 1)
        
		If SoknID = 0 Then
			Select Case SoknadType
				' Ref0 has nothing to list, so the method returns before the grid is sized or
				' bound.
				Case Norsk.OpusNRefType.Ref0
					AdoCon.Close()
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Exit Sub
				Case Norsk.OpusNRefType.Ref7
					' The last argument differs per type: 13 for Ref7, 11 for Ref9/Ref10 and 12
					' otherwise. The fill loop writes up to column 11 for Ref9/Ref10 and up to 12
					' for all other types.
					arrGrid.ReDim(0, 0, 0, 13)
				Case Norsk.OpusNRefType.Ref9, Norsk.OpusNRefType.Ref10
					arrGrid.ReDim(0, 0, 0, 11)
				Case Else
					arrGrid.ReDim(0, 0, 0, 12)
			End Select
			
			' Rome Skjematypevalg....
			If SoknadType = Norsk.OpusNRefType.Ref4 Then
				' Ref4 gets form IA130008 and every other type IA052210. m_SkjemaType is then read
				' back from the selected item's ItemData.
				Norsk.SetcboNoSkjemaType(Me.cboSkjemaType, Norsk.OpusNSoknSkjemaType.IA130008)
			Else
				Norsk.SetcboNoSkjemaType(Me.cboSkjemaType, Norsk.OpusNSoknSkjemaType.IA052210)
			End If
			m_SkjemaType = VB6.GetItemData(cboSkjemaType, cboSkjemaType.SelectedIndex)
			
			' Form IA130008 hides the tab control and the consent box; any other form shows both.
			Select Case m_SkjemaType
				Case Norsk.OpusNSoknSkjemaType.IA130008
					Me.SSTab1.Visible = False
					Me.chkPasientSamtykke.Visible = False
				Case Else
					Me.SSTab1.Visible = True
					Me.chkPasientSamtykke.Visible = True
			End Select
			' Slutt Rome Skjematypevalg...
			
			Me.chkTilleggsSoknad.Enabled = False
			Me.chkTilleggsSoknad.CheckState = System.Windows.Forms.CheckState.Unchecked
			' The follow-up option can only be used when DatoTSisteSoknad returns a date string.
			Data = Norsk.DatoTSisteSoknad(False, GLBPID, pubCID, 0, SoknadType, Norsk.OpusNRefusion.Ref0)
			If IsDate(Data) Then
				Me.chkTilleggsSoknad.Enabled = True
			End If
			
			' With RegnID set, only entries sharing that journal row's TVRID are listed. A TVRID
			' of 0 ends the method without binding the grid.
			If RegnID > 0 Then
				TilSoeke = sqlGet("SELECT TVRID FROM Journal WHERE ID = " & RegnID, False, AdoCon)
				If TilSoeke = 0 Then
					AdoCon.Close()
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Exit Sub
				End If
				SQL1 = " AND Journal.TVRID = " & TilSoeke
			Else
				' Without RegnID, only entries not linked to any TVRID qualify.
				SQL1 = " AND Journal.TVRID IS NULL"
			End If
			
			' When Planlagt is false, SQL2 ends up empty, so no status filter is added.
			If Planlagt Then
				SQL2 = " AND STATUS = 'P'"
			Else
				SQL2 = " AND STATUS <> 'P'"
				SQL2 = ""
			End If
			' Alle accepts any row holding an amount in Hon, FKHon or FKHon1. Otherwise rows are
			' picked by Debitering. Direct settlement takes 'D' rows; for Ref9/Ref10 with
			' chkFrikort checked it takes 'F' rows with FKHon instead. Other settlement takes
			' empty or null Debitering, or 'F' rows with FKHon1.
			If Alle Then
				SQL3 = " AND (NOT Hon IS NULL OR NOT FKHon IS NULL OR NOT FKHon1 IS NULL)"
			Else
				If DirekteOppgjor Then
					Select Case SoknadType
						Case Norsk.OpusNRefType.Ref9, Norsk.OpusNRefType.Ref10
							If chkFrikort(SoknadType).CheckState = System.Windows.Forms.CheckState.Checked Then
								SQL3 = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
							Else
								SQL3 = " AND Debitering IN ('D')"
							End If
						Case Else
							SQL3 = " AND Debitering IN ('D')"
					End Select
				Else
					Select Case SoknadType
						Case Norsk.OpusNRefType.Ref9, Norsk.OpusNRefType.Ref10
							If chkFrikort(SoknadType).CheckState = System.Windows.Forms.CheckState.Checked Then
								SQL3 = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
							Else
								SQL3 = " AND (Debitering IS NULL OR Debitering IN (''))"
							End If
						Case Else
							SQL3 = " AND (Debitering IS NULL OR Debitering IN (''))"
					End Select
				End If
			End If
			
			' Visning av fortsettelsesskjema ....
			Data = "SELECT * FROM Journal WHERE RID = " & pubCID & " AND PID = " & GLBPID & " AND Kode > 0 AND Kode NOT IN (32000,32001,22400,22301,22304) AND Skjult = 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & SoknadType & "'" & SQL3 & SQL2 & SQL1 & " AND TSID IS NULL ORDER BY Dato"
		Else
			' A stored claim is reached through its journal row SoknID, joined to TSoknad by TSID.
			Data = "SELECT TSoknad.*, Journal.kode FROM Journal INNER JOIN TSoknad ON Journal.TSID = TSoknad.ID WHERE Journal.ID = " & SoknID & " AND Journal.Skjult = 0"
            
			Rs = New ADODB.Recordset
			Rs.Open(Data, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			If Not Rs.EOF Then
				M = DataKonv.IkkeNullTall(Rs.Fields("ID").Value)
				
				' Type søknad ...
				If DataKonv.IkkeNullTall(Rs.Fields("Kode").Value) = 22304 Then
					chkTilleggsSoknad.CheckState = System.Windows.Forms.CheckState.Checked
					chkTilleggsSoknad.Enabled = False
				Else
					Data = Norsk.DatoTSisteSoknad(False, GLBPID, pubCID, 0, SoknadType, Norsk.OpusNRefusion.Ref0)
					chkTilleggsSoknad.CheckState = System.Windows.Forms.CheckState.Unchecked
					If IsDate(Data) Then
						chkTilleggsSoknad.Enabled = False
					Else
						chkTilleggsSoknad.Enabled = False
					End If
				End If
                
				' A non-empty TilsagnDato checks the decision box and shows the date.
				Data = DataKonv.IkkeNull(Rs.Fields("TilsagnDato").Value)
				If Data <> "" Then
					chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
					cboDatoVedtakTilsagn.Value = CDate(Data)
				Else
					chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				
				' Rome Skjematypevalg...
				SkjemaType = DataKonv.IkkeNullTall(Rs.Fields("SkjemaType").Value)
				If SkjemaType = Norsk.OpusNSoknSkjemaType.IA130008 Then
					Norsk.SetcboNoSkjemaType(Me.cboSkjemaType, Norsk.OpusNSoknSkjemaType.IA130008)
				Else
					Norsk.SetcboNoSkjemaType(Me.cboSkjemaType, Norsk.OpusNSoknSkjemaType.IA052210)
				End If
				m_SkjemaType = VB6.GetItemData(cboSkjemaType, cboSkjemaType.SelectedIndex)
				
				Select Case m_SkjemaType
					Case Norsk.OpusNSoknSkjemaType.IA130008
						Me.SSTab1.Visible = False
						Me.chkPasientSamtykke.Visible = False
					Case Else
						Me.SSTab1.Visible = True
						Me.chkPasientSamtykke.Visible = True
				End Select
				' Rome Skjematypevalg slutt....
				
				Select Case SoknadType
					Case Norsk.OpusNRefType.Ref0
						Rs.Close()
						AdoCon.Close()
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
						Exit Sub
					Case Norsk.OpusNRefType.Ref7
						arrGrid.ReDim(0, 0, 0, 13)
						
					Case Norsk.OpusNRefType.Ref4 And m_SkjemaType = Norsk.OpusNSoknSkjemaType.IA130008 ' Rome
						' This branch loads the injury fields. The defect and endo texts are shown
						' only when their flag field is True; otherwise they are cleared.
						arrGrid.ReDim(0, 0, 0, 12)
						
						Data = DataKonv.IkkeNull(Rs.Fields("YSkadeDato").Value)
						If IsDate(Data) Then dtDatoSkade.Value = CDate(Data)
						txtBeskrivelse.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeBeskr1").Value)
						txtTilstandVedUS.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeBeskr2").Value)
						txtTannforhold.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeBeskr3").Value)
                        
						If Rs.Fields("YSkadeDefFraFor").Value = True Then
							chkDefekt.CheckState = System.Windows.Forms.CheckState.Checked
							txtDefekt.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeDefFraForBeskr").Value)
						Else
							chkDefekt.CheckState = System.Windows.Forms.CheckState.Unchecked
							txtDefekt.Text = ""
						End If
                        
						If Rs.Fields("YSkadeEndoFraFor").Value = True Then
							chkEndo.CheckState = System.Windows.Forms.CheckState.Checked
							txtEndo.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeEndoFraForBeskr").Value)
						Else
							chkEndo.CheckState = System.Windows.Forms.CheckState.Unchecked
							txtEndo.Text = ""
						End If
						txtKonsBeh.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeBeh1").Value)
						txtProtetikk.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeBeh2").Value)
						txtKroneBro.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeBeh3").Value)
						txtKjeveskader.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeBeh4").Value)
						txtFremtidigBeh.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeBeh6").Value)
						txtMerknader.Text = DataKonv.IkkeNull(Rs.Fields("YSkadeVedleggMerknader").Value)
						
					Case Else
						If SoknadType = Norsk.OpusNRefType.Ref9 Or SoknadType = Norsk.OpusNRefType.Ref10 Then
							' This branch restores patient details, the four attachment flags
							' (chkVedlegg 0 to 3, in the order shown) and the consent flag.
							arrGrid.ReDim(0, 0, 0, 12)
						Else
							arrGrid.ReDim(0, 0, 0, 12)
						End If
						If Rs.Fields("PasNy").Value = True Then
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtForrigeTannlege.Text = DataKonv.IkkeNull(Rs.Fields("PasForrigeTannlege").Value)
						txtDiagnose.Text = DataKonv.IkkeNull(Rs.Fields("PasDiagnose").Value)
						txtICD10.Text = DataKonv.IkkeNull(Rs.Fields("PasICD10").Value)
						txtBegrunnelse.Text = DataKonv.IkkeNull(Rs.Fields("PasBegrunnelse").Value)
						Data = DataKonv.IkkeNull(Rs.Fields("PasSistFerdigDato").Value)
						If IsDate(Data) Then
							chkDatoSistFerdig.CheckState = System.Windows.Forms.CheckState.Checked
							dtDatoSistFerdig.Value = Data
						Else
							chkDatoSistFerdig.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						' The stored numbers are used directly as the combo boxes' selected
						' indexes.
						cboTannhelse.SelectedIndex = DataKonv.IkkeNullTall(Rs.Fields("PasTannhelse").Value)
                        
						If Rs.Fields("PasMedFodtLidelse").Value = True Then
							chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						cboMunnhygiene.SelectedIndex = DataKonv.IkkeNullTall(Rs.Fields("PasMunnHygiene").Value)
						txtAnmerkninger.Text = DataKonv.IkkeNull(Rs.Fields("PasTannStatus").Value)
                        
						If Rs.Fields("PasHarHjemmesykepleie").Value = True Then
							chkHjemmesykepleie.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkHjemmesykepleie.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtBehAlternativer.Text = DataKonv.IkkeNull(Rs.Fields("PasBehAlternativer").Value)
                        
						If Rs.Fields("VedleggNorrador").Value = True Then
							chkVedlegg(0).CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkVedlegg(0).CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						If Rs.Fields("VedleggModeller").Value = True Then
							chkVedlegg(1).CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkVedlegg(1).CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						If Rs.Fields("VedleggLegeErklaring").Value = True Then
							chkVedlegg(2).CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkVedlegg(2).CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						If Rs.Fields("VedleggFoto").Value = True Then
							chkVedlegg(3).CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkVedlegg(3).CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtVedlegg.Text = DataKonv.IkkeNull(Rs.Fields("VedleggAnnet").Value)
                        
						If Rs.Fields("PasSamtykkeVedtakSendes").Value = True Then
							chkPasientSamtykke.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkPasientSamtykke.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
				End Select
			Else
				' When no claim is found, M stays 0 and the summary query below returns rows only
				' if any have TSID = 0.
				OPUS.UI.General.UserMessage.ShowError(Me, "Fant ikke søknad")
			End If
			Rs = Nothing
			
			' Visning av sammendragsskjema ....
			Data = "SELECT * FROM Journal WHERE Journal.TSID = " & M & " AND Kode NOT IN (32000,32001,22400,22301,22304) AND Skjult = 0 ORDER BY Dato"
		End If 
		
		' Counters and form-level totals restart so they reflect only this load.
		Linjer = 0
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0
		System.Windows.Forms.Application.DoEvents()
        
		Rs = New ADODB.Recordset
		Rs.Open(Data, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		If Not Rs.EOF Then
			Do While Not Rs.EOF
				' For a new Ref4 claim, the first row's date (the earliest, from the ORDER BY)
				' seeds the injury date.
				If Linjer = 0 And SoknID = 0 And SoknadType = Norsk.OpusNRefType.Ref4 Then
					Data = VB6.Format(DataKonv.IkkeNull(Rs.Fields("Dato").Value), "Short Date")
					If IsDate(Data) Then dtDatoSkade.Value = CDate(Data)
				End If
				Data = DataKonv.IkkeNull(Rs.Fields("TakstIDRef").Value)
				
				' Any non-Ref4 row with status U whose TakstIDRef does not start with "0" selects
				' the second option. Nothing in the loop switches it back.
				If Not SoknadType = Norsk.OpusNRefType.Ref4 And Not Microsoft.VisualBasic.Left(Data, 1) = "0" And DataKonv.IkkeNull(Rs.Fields("Status").Value) = "U" Then
					optPlanlagtUtfort(1).Checked = True
				End If
				
				Select Case SoknadType
					Case Norsk.OpusNRefType.Ref9, Norsk.OpusNRefType.Ref10
						' Ref9/Ref10 columns: 0 ID, 1 +/-, 2 status, 3 provider, 4 date, 5 tooth,
						' 6 time, 7 rate, 8 text, 9 FKHon2, 10 refund, 11 difference.
						arrGrid.AppendRows()
						arrGrid(Linjer, 0) = DataKonv.IkkeNullTall(Rs.Fields("ID").Value)
						RefVisesAlltid = True
						arrGrid(Linjer, 1) = "+"
						' Excluded IDs get "-". ValgteLinjer is lowered here, which cancels the +1
						' at the loop end, so only included rows are counted.
						For Each kode In m_IkkeTaMed
							If kode = arrGrid(Linjer, 0) Then
								arrGrid(Linjer, 1) = "-"
								ValgteLinjer = ValgteLinjer - 1
								RefVisesAlltid = False
                                Exit For
							End If
						Next 
						If RefVisesAlltid Then Me.cmdOK.Enabled = True
						arrGrid(Linjer, 2) = LCase(DataKonv.IkkeNull(Rs.Fields("Status").Value))
						arrGrid(Linjer, 3) = GetProviderNo(Rs.Fields("BID").Value)
						arrGrid(Linjer, 4) = VB6.Format(DataKonv.IkkeNull(Rs.Fields("Dato").Value), "Short Date")
						arrGrid(Linjer, 5) = DataKonv.IkkeNull(Rs.Fields("Tann").Value)
						arrGrid(Linjer, 6) = DataKonv.IkkeNull(Rs.Fields("TidsDebTid").Value)
						
						Data = DataKonv.IkkeNull(Rs.Fields("TakstIDRef").Value)
						
						SkjemaType = DataKonv.IkkeNullTall(Rs.Fields("CodeX").Value)
						' The count suffix is added only for rates using a count above 1. For
						' example, TakstIDRef "A1" with CodeX 3 shows "A1 x3".
						If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(Rs.Fields("Kode").Value)) And SkjemaType > 1 Then
							Data = Data & " x" & SkjemaType
						End If
						
						arrGrid(Linjer, 7) = Data
						If IsDBNull(Rs.Fields("UtskTekst").Value) Then
							' UtskTekst is preferred when not null. Either text is cut to 60
							' characters.
							arrGrid(Linjer, 8) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(Rs.Fields("Tekst").Value), 60)
						Else
							arrGrid(Linjer, 8) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(Rs.Fields("UtskTekst").Value), 60)
						End If
						
						If DataKonv.IkkeNullTall(Rs.Fields("Kode").Value) > 0 Then
							' Debitering F or D takes the refund from FKHon; any other value takes
							' FKHon1.
							Select Case DataKonv.IkkeNull(Rs.Fields("Debitering").Value)
								Case "F", "D"
									y = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
								Case Else
									y = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
							End Select
							If y <> 0 Then
								arrGrid(Linjer, 10) = y
								If RefVisesAlltid Then m_Ref = m_Ref + y
							End If
							
							x = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)
							If x <> 0 Then
								arrGrid(Linjer, 9) = x
							End If
							
							' The difference is FKHon2 minus the refund. For example, 500 − 350 =
							' 150 goes to column 11 and to m_Egen.
							x1 = x - y
							If x1 <> 0 Then
								arrGrid(Linjer, 11) = x1
								If RefVisesAlltid Then m_Egen = m_Egen + x1
							End If
						End If
						
						' With chkFrikort checked, the coverage total adds FKHon2; otherwise it
						' adds the refund.
						If chkFrikort(SoknadType).CheckState = System.Windows.Forms.CheckState.Checked Then
							If RefVisesAlltid Then m_Dekning = m_Dekning + x
						Else
							If RefVisesAlltid Then m_Dekning = m_Dekning + y
						End If
						
					Case Else
						' Default columns: 0–5 as above, 6 rate, 7 hourly fee, 8 minutes, 9
						' per-unit or technician amount, 10 count, 11 text, 12 fee.
						arrGrid.AppendRows()
						arrGrid(Linjer, 0) = DataKonv.IkkeNullTall(Rs.Fields("ID").Value)
						RefVisesAlltid = True
						arrGrid(Linjer, 1) = "+"
						For Each kode In m_IkkeTaMed
							If kode = arrGrid(Linjer, 0) Then
								arrGrid(Linjer, 1) = "-"
								ValgteLinjer = ValgteLinjer - 1
								RefVisesAlltid = False
                                Exit For
							End If
						Next 
						If RefVisesAlltid Then Me.cmdOK.Enabled = True
						arrGrid(Linjer, 2) = LCase(DataKonv.IkkeNull(Rs.Fields("Status").Value))
						arrGrid(Linjer, 3) = GetProviderNo(Rs.Fields("BID").Value)
						arrGrid(Linjer, 4) = VB6.Format(DataKonv.IkkeNull(Rs.Fields("Dato").Value), "Short Date")
						arrGrid(Linjer, 5) = DataKonv.IkkeNull(Rs.Fields("Tann").Value)
						
						Data = DataKonv.IkkeNull(Rs.Fields("TakstIDRef").Value)
						SkjemaType = 0
						If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(Rs.Fields("Kode").Value)) Then
							SkjemaType = DataKonv.IkkeNullTall(Rs.Fields("CodeX").Value)
						End If
						arrGrid(Linjer, 6) = Data
						
						If IsDBNull(Rs.Fields("UtskTekst").Value) Then
							arrGrid(Linjer, 11) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(Rs.Fields("Tekst").Value), 60)
						Else
							arrGrid(Linjer, 11) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(Rs.Fields("UtskTekst").Value), 60)
						End If
						
						If DataKonv.IkkeNullTall(Rs.Fields("Kode").Value) > 0 Then
							Select Case DataKonv.IkkeNull(Rs.Fields("Debitering").Value)
								Case "F", "D"
									y = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
								Case Else
									y = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
							End Select
							' For time-billed rows, the hourly fee comes from FkHonTime when
							' non-zero. Otherwise it is derived: 1200 over 45 minutes gives
							' Round(1200 × 60 / 45) = 1600.
							TidMin = DataKonv.IkkeNullTall(Rs.Fields("TidsDebTid").Value)
							If TidMin > 0 Then
								arrGrid(Linjer, 8) = TidMin
								HonTime = DataKonv.IkkeNullTall(Rs.Fields("FkHonTime").Value)
								If HonTime = 0 Then
									HonTime = System.Math.Round(y * 60 / TidMin)
								End If
								
								arrGrid(Linjer, 7) = HonTime
								
							Else
								' For count rows without time, the fee is split per unit. For
								' example, 900 with count 3 puts 300 in column 9.
								If SkjemaType > 1 Then
									arrGrid(Linjer, 10) = SkjemaType
									arrGrid(Linjer, 9) = CDbl(y / SkjemaType)
								End If
							End If
							
							' For codes 27500 and 29397 the whole amount moves to column 9 and
							' m_Tekniker, and y is zeroed. Column 12 then stays empty, but
							' m_Dekning still gets the amount through z.
							Select Case Rs.Fields("Kode").Value
								Case 27500, 29397
									arrGrid(Linjer, 9) = y
									z = y
									y = 0
								Case Else
									z = 0
							End Select
							If z <> 0 Then
								If RefVisesAlltid Then m_Tekniker = m_Tekniker + z
							End If
							
							If y <> 0 Then arrGrid(Linjer, 12) = y
							
							If RefVisesAlltid Then
								m_Dekning = m_Dekning + y + z
							End If
							
						End If
				End Select
				' Every row counts here. Excluded rows were already offset inside the loop.
				ValgteLinjer = ValgteLinjer + 1
				Linjer = Linjer + 1
				System.Windows.Forms.Application.DoEvents()
				Rs.MoveNext()
			Loop 
			
			' For example, 5 rows with 2 excluded read "Valgte linjer: 3 av totalt 5".
			Me.lblLinjer.Text = "Valgte linjer: " & CStr(ValgteLinjer)
			If Linjer > ValgteLinjer Then Me.lblLinjer.Text = Me.lblLinjer.Text & " av totalt " & CStr(Linjer)
			
			Me.txtSum4.Text = CStr(m_Dekning)
			
			' Ref9/Ref10 show the refund and difference totals. Other types show the technician
			' total in txtSum3.
			Select Case SoknadType
				Case Norsk.OpusNRefType.Ref9, Norsk.OpusNRefType.Ref10
					Me.txtSum2.Text = CStr(m_Ref)
					Me.txtSum3.Text = CStr(m_Egen)
				Case Else
					Me.txtSum3.Text = CStr(m_Tekniker)
			End Select
		Else
			' An empty result clears the grid and keeps OK disabled. The sum boxes stay blank from
			' the reset.
			arrGrid.Clear()
			Me.cmdOK.Enabled = False
		End If
		Rs.Close()
		Rs = Nothing
		AdoCon.Close()
		AdoCon = Nothing
		
		' Columns are set up after arrGrid is filled, then bound and resized. Both helpers get
		' SoknadType so they match the layout chosen above.
		Call IniGridCols(SoknadType)
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.Rebind(True)
		Call ResizeGridCols(SoknadType)
        
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		System.Windows.Forms.Application.DoEvents()
	End Sub

End Class
