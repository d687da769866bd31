' Loads one Norwegian insurance bill or settlement into the form, either building a new bill from
' unbilled journal lines or reloading a stored one. VisData clears the form and opens its own ADO
' connection from AdoCon. It then takes one of two paths. When RegnID is 0 it picks open journal
' lines by RegnType, DirekteOppgjor and the frikort box. Otherwise it reads the TKassen header
' behind journal row RegnID and then every journal line tied to it through lTVRID. Each line
' becomes a row of arrGrid, and form-level m_ totals accumulate for lines not listed in
' m_IkkeTaMed. Finally arrGrid.DataTable is bound to TDBGrid, with column setup before the Rebind
' and resizing after it.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase
    
    


	''' <summary>
	''' RegnType selects the query filter, the arrGrid column range, the row layout and which totals
	''' are shown. A value of 0 returns early once the connection is open, when RegnID is 0 or when
	''' the stored bill was found.
	''' </summary>
	Private Sub VisData(ByVal RegnType As Integer)
		'UPGRADE_NOTE: str ble oppgradert til str_Renamed. Klikk for mer informasjon.
		Dim dato, str_Renamed As String
		Dim sqlsArg, sqlsGrid As String
		Dim intOPUSNNRef, cNRRefusion As Integer
		Dim Conn As ADODB.Connection
		Dim rstGrid As ADODB.Recordset
		Dim rstTKasse As ADODB.Recordset
		Dim Midl As String
		Dim intLinjeNr, intNRRef, intLinjecount, intCountData As Integer
		Dim blnOK, blnHarTidOgHonorar As Boolean
		Dim intLTemp, intTVRID, lTid, intFrikortDato, intPers As Integer
		Dim dblTekniker, dblHon, dblRef, dblEgen, dblLTemp As Double
		Dim dblfakturabeløp, sngHon, intNo, dblTempBeløp As Double
		Dim intT As Integer
		Dim intL As Integer
		Dim intKolNr As Integer
		Dim e As Object
		Dim blnAktiv As Boolean
		Dim intTemp As Integer
		Dim tstTempTSID As Integer
		' Filled only in the Case Else row branch with TSID values of active lines, then turned
		' into a CSV list for the approval-date lookups near the end.
		Dim cTSIDBrukt As New Collection
		
        ' sql2 stays empty except for a new Sykestue bill, where it adds the Refusjon filter for
        ' the selected coverage level.
        Dim sql As String = ""
        Dim sql2 As String = ""
		
		
		' Each Exit Sub below, and the normal end, sets the cursor back to Default.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        '------------------------
		'Tøm verdier i skjema
		'------------------------
		cmdOK.Enabled = False
		' Clears values left by a previously shown bill. txtDiagnose, txtICD10, chkNyPasient,
		' txtForrigeTannlege and txtTidlKommune are not reset here; they are only written when a
		' stored bill is loaded.
		cboEgenandelDato.Value = Nothing
		txtEgenandelTK.Text = ""
		chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
		cboDatoVedtakTilsagn.Value = Nothing
		txtAnbefaltBeløpTilsagn.Text = ""
		chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Unchecked
		cboDatoVedtakTilleggssøknad.Value = Nothing
		txtAnbefaltBeløpTilleggssøknad.Text = ""
		txtBeløpTidligereFakturert.Text = ""
		chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtDeloppgjørNummer.Text = ""
		cboDatoForrigeDeloppgjør.Value = Nothing
		txtBeløpTidligereFakturert.Text = ""
		txtSum2.Text = ""
		txtSum3.Text = ""
		txtSum4.Text = ""
		lblLinjer.Text = ""
		' Lets the cleared form repaint before the queries run.
		Call System.Windows.Forms.Application.DoEvents()
		
		'----------------------------------------------
		' Åpne forbindelse til database Paseint i Access
		' Spør etter journalinjer på valgt regningsperiode og refusjonstype
		'----------------------------------------------
		Conn = New ADODB.Connection
        ' The form opens and closes its own connection on each exit path, reusing only the
        ' connection string of AdoCon.
        Conn.ConnectionString = AdoCon.ConnectionString
		Call Conn.Open()
		
		
		' RegnID 0 means a new bill assembled from unbilled lines. Any other value is the journal
		' row of an already stored bill.
		If RegnID = 0 Then
			Select Case RegnType
				' Nothing is selected, so the grid and totals are left as they are.
				Case 0
					Conn.Close()
					Conn = Nothing
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Exit Sub
				Case CInt(Norsk.OpusNRefType.Orto), CInt(Norsk.OpusNRefType.Periodontitt), CInt(Norsk.OpusNRefType.Protese)
					' Resets arrGrid to the highest column index that the matching row branch
					' writes: 11 for the five treatment types, 13 for Sykestue and 12 otherwise.
					arrGrid.[ReDim](0, 0, 0, 11)
				Case CInt(Norsk.OpusNRefType.Konservering), CInt(Norsk.OpusNRefType.Endodonti)
					arrGrid.[ReDim](0, 0, 0, 11)

				Case CInt(Norsk.OpusNRefType.Sykestue)
					arrGrid.[ReDim](0, 0, 0, 13)
					' Limits Sykestue lines to the Refusjon value held as item data of the
					' selected lstDekningsgrad entry.
					sql2 = " AND Refusjon = " & CStr(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex))
					' Only the newest matching agreement row is read, through the Dato DESC
					' ordering and a forward-only, read-only cursor.
					sql = "SELECT kjoBehAvtale.* " & "FROM Journal LEFT JOIN kjoBehAvtale " & " ON Journal.RefTBID = kjoBehAvtale.ID " & " WHERE Journal.Kode = " & CStr(29370) & " AND Journal.RID = " & CStr(lRid) & " AND Journal.PID = " & CStr(GLBPID) & " ORDER BY Journal.Dato DESC"
					rstTKasse = New ADODB.Recordset
					rstTKasse.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

					If Not rstTKasse.EOF Then
						If rstTKasse.Fields("Tilsagn").Value = True Then
							chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
							cboDatoVedtakTilsagn.Value = rstTKasse.Fields("TilsagnDatoVedtak").Value
							txtAnbefaltBeløpTilsagn.Text = CStr(DataKonv.IkkeNull(rstTKasse.Fields("TilsagnBel").Value))
						End If
						If rstTKasse.Fields("Tillegg").Value = True Then
							chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Checked
							cboDatoVedtakTilleggssøknad.Value = rstTKasse.Fields("TilleggDatoVedtak").Value
							txtAnbefaltBeløpTilleggssøknad.Text = CStr(DataKonv.IkkeNull(rstTKasse.Fields("TilleggBel").Value))
						End If
						' intTemp keeps StonadTidligere for the amount calculations below. It
						' stays 0 when no agreement row exists.
						intTemp = DataKonv.IkkeNullTall(rstTKasse.Fields("StonadTidligere").Value)
					End If
					rstTKasse = Nothing
					' A new Sykestue bill always starts as a partial settlement, so the next
					' number and earlier amounts are filled in.
					chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
					'Sjekke om deloppgjør for denne refusjonsstypen er bokført
					'Sjekke siste deloppgjørsnummer
					'Hvis deloppgjør, sette nummeret
					If DirekteOppgjor Then
						' The next number is the last one plus 1. Example: last settlement 2 gives
						' 3. The earlier amount is StonadTidligere minus what was already
						' transferred: 5000 − 3000 shows 2000. A result of 0 leaves the box empty.
						intNRRef = Norsk.SisteTDelOppgjorNummer(GLBPID, lRid, 0, Norsk.OpusNRefType.Orto, CType(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex), Norsk.OpusNRefusion))
						txtDeloppgjørNummer.Text = CStr(intNRRef + 1)
						intNRRef = intTemp - Norsk.BelopTDelOppgjorOverfort(GLBPID, lRid, 0, Norsk.OpusNRefType.Orto, CType(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex), Norsk.OpusNRefusion))
						If intNRRef <> 0 Then
							txtBeløpTidligereFakturert.Text = CStr(intNRRef)
						End If
						str_Renamed = Norsk.DatoTSisteDelOppgjorOverfort(GLBPID, lRid, 0, Norsk.OpusNRefType.Orto, CType(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex), Norsk.OpusNRefusion))
						' An empty string means there was no earlier settlement, so CDate is only
						' applied to a non-empty value.
						If str_Renamed <> "" Then
							cboDatoForrigeDeloppgjør.Value = CDate(str_Renamed)
						End If
					Else
						intNRRef = Norsk.SisteTDelRegningNummer(GLBPID, lRid, 0, Norsk.OpusNRefType.Orto, CType(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex), Norsk.OpusNRefusion))
						txtDeloppgjørNummer.Text = CStr(intNRRef + 1)
						' The same figure is computed with its sign reversed and then negated on
						' display. Example: StonadTidligere 5000 and earlier bills totalling 3000
						' give −2000, which is shown as 2000.
						intNRRef = 0 - intTemp + Norsk.BelopTDelRegninger(GLBPID, lRid, 0, Norsk.OpusNRefType.Orto, CType(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex), Norsk.OpusNRefusion))
						If intNRRef <> 0 Then
							txtBeløpTidligereFakturert.Text = CStr(-intNRRef)
						End If
						str_Renamed = Norsk.DatoTSisteDelRegning(GLBPID, lRid, 0, Norsk.OpusNRefType.Orto, CType(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex), Norsk.OpusNRefusion))
						If str_Renamed <> "" Then
							cboDatoForrigeDeloppgjør.Value = CDate(str_Renamed)
						End If
					End If
					
				Case Else
					arrGrid.[ReDim](0, 0, 0, 12)
			End Select
			
			
			' Chooses which Debitering lines belong on the bill. Direct settlement takes 'D'
			' lines. Otherwise lines with null or empty Debitering are taken. With frikort checked
			' for the five treatment types, 'F' lines are taken instead, but only those carrying
			' FKHon (direct) or FKHon1 (not direct).
			If DirekteOppgjor Then
				Select Case RegnType
					Case CInt(Norsk.OpusNRefType.Orto), CInt(Norsk.OpusNRefType.Periodontitt), CInt(Norsk.OpusNRefType.Protese), CInt(Norsk.OpusNRefType.Konservering), CInt(Norsk.OpusNRefType.Endodonti)
						' chkFrikort is indexed by RegnType, so an entry must exist for each of
						' these five type values.
						If chkFrikort(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
							sqlsArg = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						Else
							sqlsArg = " AND Debitering IN ('D')"
						End If
					Case Else
						sqlsArg = " AND Debitering IN ('D')"
				End Select
			Else
				Select Case RegnType
					Case CInt(Norsk.OpusNRefType.Orto), CInt(Norsk.OpusNRefType.Periodontitt), CInt(Norsk.OpusNRefType.Protese), CInt(Norsk.OpusNRefType.Konservering), CInt(Norsk.OpusNRefType.Endodonti)
						If chkFrikort(RegnType).CheckState = System.Windows.Forms.CheckState.Checked Then
							sqlsArg = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
						Else
							sqlsArg = " AND (Debitering IS NULL OR Debitering IN (''))"
						End If
					Case Else
						sqlsArg = " AND (Debitering IS NULL OR Debitering IN (''))"
						
				End Select
			End If
			
			' Takes lines for this RID and PID with a positive code and some fee, whose Fordeling
			' matches RegnType as text. Lines already tied to a bill are excluded by TVRID IS
			' NULL, as are status 'P' lines and lines whose insurance system is neither 0 nor the
			' listed value. Results are ordered by date.
			sql = "SELECT * FROM Journal " & "WHERE RID = " & CStr(lRid) & " AND PID = " & CStr(GLBPID) & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) " & "AND Fordeling LIKE '" & CStr(RegnType) & "'" & sqlsArg & sql2 & " AND TVRID IS NULL AND STATUS <> 'P' And (Insurancesystem=0 or InsuranceSystem=" & CStr(200701) & ") ORDER BY Dato"
			
		Else
			' The stored bill header is found through the TVRID of journal row RegnID.
			sql = "SELECT TKassen.* " & "FROM Journal INNER JOIN TKassen" & " ON Journal.TVRID = TKassen.ID" & " WHERE Journal.ID = " & CStr(RegnID)
			rstTKasse = New ADODB.Recordset
			rstTKasse.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

			If Not rstTKasse.EOF Then
				'--------------
				'Demarkere at denne regning er vist i skjema
				'--------------
				lTVRID = DataKonv.IkkeNullTall(rstTKasse.Fields("ID").Value)
				
				'sette gyldig verdi
				Select Case RegnType
					' Nothing to show for type 0, so the recordset and connection are released
					' before leaving.
					Case 0
						rstTKasse.Close()
						rstTKasse = Nothing
						Conn.Close()
						Conn = Nothing
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
						Exit Sub
					Case CInt(Norsk.OpusNRefType.Orto), CInt(Norsk.OpusNRefType.Periodontitt), CInt(Norsk.OpusNRefType.Protese), CInt(Norsk.OpusNRefType.Konservering), CInt(Norsk.OpusNRefType.Endodonti)
						arrGrid.[ReDim](0, 0, 0, 11)
						' Only the five treatment types read diagnosis, ICD-10 and frikort details
						' from the stored header.
						txtDiagnose.Text = DataKonv.IkkeNull(rstTKasse.Fields("PasDiagnose").Value)
						txtICD10.Text = DataKonv.IkkeNull(rstTKasse.Fields("PasICD10").Value)
						If rstTKasse.Fields("NyPasient").Value = True Then
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtForrigeTannlege.Text = DataKonv.IkkeNull(rstTKasse.Fields("PasForrigeTannlege").Value)
						cboEgenandelDato.Value = rstTKasse.Fields("PasFrikortDato").Value
						txtEgenandelTK.Text = DataKonv.IkkeNull(rstTKasse.Fields("PasFrikortTrygdekontor").Value)
						
					Case CInt(Norsk.OpusNRefType.Sykestue)
						arrGrid.[ReDim](0, 0, 0, 13)
						If rstTKasse.Fields("NyPasient").Value = True Then
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtTidlKommune.Text = DataKonv.IkkeNull(rstTKasse.Fields("PasForrigeKommune").Value)
						txtForrigeTannlege.Text = DataKonv.IkkeNull(rstTKasse.Fields("PasForrigeTannlege").Value)
						' Date fields come back through IkkeNull as strings. An empty string means
						' no decision, which unchecks the box and clears the date.
						str_Renamed = DataKonv.IkkeNull(rstTKasse.Fields("TilsagnDato").Value)
						If str_Renamed <> "" Then
							chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
							cboDatoVedtakTilsagn.Value = CDate(str_Renamed)
						Else
							chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
							cboDatoVedtakTilsagn.Value = Nothing
						End If
						txtAnbefaltBeløpTilsagn.Text = CStr(DataKonv.IkkeNullTall(rstTKasse.Fields("TilsagnBelop").Value))
						
						str_Renamed = DataKonv.IkkeNull(rstTKasse.Fields("TilleggsSoknadDato").Value)
						If str_Renamed <> "" Then
							chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Checked
							cboDatoVedtakTilleggssøknad.Value = CDate(str_Renamed)
						Else
							chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Unchecked
							cboDatoVedtakTilleggssøknad.Value = Nothing
						End If
						txtAnbefaltBeløpTilleggssøknad.Text = CStr(DataKonv.IkkeNullTall(rstTKasse.Fields("TilleggsSoknadBelop").Value))
						' A non-empty DelOppgjorNr marks a stored partial settlement. The same
						' text is then shown as its number.
						str_Renamed = DataKonv.IkkeNull(rstTKasse.Fields("DelOppgjorNr").Value)
						If str_Renamed <> "" Then
							chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtDeloppgjørNummer.Text = str_Renamed
						txtBeløpTidligereFakturert.Text = CStr(DataKonv.IkkeNullTall(rstTKasse.Fields("DelOppgjorTidlFakturert").Value))
						cboDatoForrigeDeloppgjør.Value = rstTKasse.Fields("DelOppgjorTidlDato").Value

                    Case Else
						arrGrid.[ReDim](0, 0, 0, 12)
						If rstTKasse.Fields("NyPasient").Value = True Then
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtTidlKommune.Text = DataKonv.IkkeNull(rstTKasse.Fields("PasForrigeKommune").Value)
						txtForrigeTannlege.Text = DataKonv.IkkeNull(rstTKasse.Fields("PasForrigeTannlege").Value)
						
						str_Renamed = DataKonv.IkkeNull(rstTKasse.Fields("TilsagnDato").Value)
						If str_Renamed <> "" Then
							chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
							cboDatoVedtakTilsagn.Value = CDate(str_Renamed)
						Else
							chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
							cboDatoVedtakTilsagn.Value = Nothing
						End If
						
						str_Renamed = DataKonv.IkkeNull(rstTKasse.Fields("TilleggsSoknadDato").Value)
						If str_Renamed <> "" Then
							chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Checked
							cboDatoVedtakTilleggssøknad.Value = CDate(str_Renamed)
						Else
							chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Unchecked
							cboDatoVedtakTilleggssøknad.Value = Nothing
						End If
						str_Renamed = DataKonv.IkkeNull(rstTKasse.Fields("DelOppgjorNr").Value)
						If str_Renamed <> "" Then
							chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtDeloppgjørNummer.Text = str_Renamed
						cboDatoForrigeDeloppgjør.Value = rstTKasse.Fields("DelOppgjorTidlDato").Value
				End Select
				
				' A stored bill cannot have its coverage level, secretary flags or
				' partial-settlement choice changed from this form.
				lstDekningsgrad.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False
				chkDeloppgjør.Enabled = False
				' Without a partial settlement, the whole group of partial-settlement labels,
				' boxes and separator lines is hidden.
				If chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked Then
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
				lTVRID = 0
				Call OPUS.UI.General.UserMessage.ShowError(Me, "Fant ikke regning/oppgjør")
			End If
			rstTKasse = Nothing
			
			
			'Teste om dette er en slettet regning
			sql = "SELECT * FROM Journal " & "WHERE Journal.TVRID = " & CStr(lTVRID) & " AND Kode NOT IN (32000,32001,22400)"
		End If
		' The m_ totals are form-level fields and must start at zero because each active row adds
		' into them.
		intLinjecount = 0
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0
		Call System.Windows.Forms.Application.DoEvents()
		
		'----------------------------------------------
		'Les igjennom data for felt og spør innholdet
		'----------------------------------------------
		rstGrid = New ADODB.Recordset
		rstGrid.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


		' Each branch appends one row and writes it at index intLinjecount, which counts all rows.
		' intLinjeNr counts only active rows: it is lowered for an excluded row and raised again
		' at the end of the loop.
		If Not rstGrid.EOF Then
			Do While Not rstGrid.EOF
				Select Case RegnType
					Case CInt(Norsk.OpusNRefType.Sykestue)
						arrGrid.AppendRows()
						arrGrid(intLinjecount, 0) = DataKonv.IkkeNullTall(rstGrid.Fields("ID").Value)
						blnAktiv = True
						arrGrid(intLinjecount, 1) = "+"
						' m_IkkeTaMed holds line IDs to leave out. A matching row stays visible
						' with "-" but adds to no total and does not enable OK, so OK is enabled
						' only when at least one active row exists.
						For Each e In m_IkkeTaMed
							If e = arrGrid(intLinjecount, 0) Then
								arrGrid(intLinjecount, 1) = "-"
								intLinjeNr = intLinjeNr - 1
								blnAktiv = False
								Exit For
							End If
						Next 
						If blnAktiv Then
							cmdOK.Enabled = True
						End If
						
						' Column 2 is marked "s" when the line carries a TSID.
						If DataKonv.IkkeNullTall(rstGrid.Fields("TSID").Value) > 0 Then
							arrGrid(intLinjecount, 2) = "s"
						End If
						arrGrid(intLinjecount, 3) = GetProviderNo(CInt(rstGrid.Fields("BID").Value))
						' Shows the treatment date with time when BehDato gives a value, and
						' otherwise the short date from Dato.
						str_Renamed = Format(DataKonv.IkkeNull(rstGrid.Fields("BehDato").Value), "dd.mm.yyyy hh:Nn")
						If str_Renamed = "" Then
							str_Renamed = Format(DataKonv.IkkeNull(rstGrid.Fields("Dato").Value), "Short Date")
						End If
						arrGrid(intLinjecount, 4) = str_Renamed
						If IsDBNull(rstGrid.Fields("UtskTekst").Value) Then
							arrGrid(intLinjecount, 5) = Strings.Left(DataKonv.IkkeNull(rstGrid.Fields("Tekst").Value), 60)
						Else
							arrGrid(intLinjecount, 5) = Strings.Left(DataKonv.IkkeNull(rstGrid.Fields("UtskTekst").Value), 60)
						End If
                        ' FKHon2 is the invoiced amount for the line. FKHon or FKHon1, depending
                        ' on DirekteOppgjor, is the covered amount that goes into m_Dekning.
                        dblfakturabeløp = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon2").Value)
						If DirekteOppgjor Then
							dblEgen = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon").Value)
						Else
							dblEgen = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon1").Value)
						End If
						dato = DataKonv.IkkeNull(rstGrid.Fields("TakstIDRef").Value)
						arrGrid(intLinjecount, 6) = dato
						intNRRef = 0
						' The CodeX count is used only when JOURNAL1.RateUsesNoOf accepts the
						' line's code. Otherwise it stays 0.
						If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(rstGrid.Fields("Kode").Value))) Then
							intNRRef = DataKonv.IkkeNullTall(rstGrid.Fields("CodeX").Value)
						End If
						intLTemp = DataKonv.IkkeNullTall(rstGrid.Fields("TidsDebTid").Value)
						dblTempBeløp = DataKonv.IkkeNullTall(rstGrid.Fields("FkHonTime").Value)
						' Time-based lines need both minutes and an hourly fee. Column 8 gets the
						' minutes and column 7 the hourly rate.
						If intLTemp > 0 And dblTempBeløp > 0 Then
							arrGrid(intLinjecount, 8) = (intLTemp)
							' Set only on this Sykestue path. It decides below whether columns 7
							' and 8 are shown.
							blnHarTidOgHonorar = True
							dblTempBeløp = DataKonv.IkkeNullTall(rstGrid.Fields("FkHonTime").Value)
							If dblTempBeløp = 0 Then
								dblTempBeløp = System.Math.Round(dblfakturabeløp * 60 / intLTemp)
							End If
							arrGrid(intLinjecount, 7) = dblTempBeløp
							If blnAktiv Then
								m_Tid = m_Tid + intLTemp
							End If
							' AdditionalCharge 1 or 3 sets m_Tillegg to 1 unless an earlier active
							' line already set 2. Values 2 or 4 always set 2, so the higher level
							' wins whatever the row order.
							intLTemp = DataKonv.IkkeNullTall(rstGrid.Fields("AdditionalCharge").Value)
							Select Case intLTemp
								Case 1, 3 'Trygdekontor Regel 4. bet 301, 306, 307, 404, 414
									If (blnAktiv And m_Tillegg <> 2) Then '11oct01
										m_Tillegg = 1
									End If
								Case 2, 4 'Trygdekontor regel 4. bet 312, 413
									If blnAktiv Then
										m_Tillegg = 2
									End If
							End Select
						ElseIf intNRRef > 1 Then
							' For counted codes the count goes in column 10 and the per-unit
							' amount in column 9. Example: 1500 over 3 units gives 500.
							arrGrid(intLinjecount, 10) = intNRRef '1 Andre parentes andelen inkludert her
							arrGrid(intLinjecount, 9) = dblfakturabeløp / intNRRef
						End If
						' Column 11 gets the material value that modKjOrt.OrtoMaterialeAvKode
						' returns for the line's code.
						arrGrid(intLinjecount, 11) = modKjOrt.OrtoMaterialeAvKode(CInt(DataKonv.IkkeNullTall(rstGrid.Fields("Kode").Value)))
						'Teknikkbehandling
						Select Case rstGrid.Fields("Kode").Value
							Case 27500, 29397
								dblLTemp = dblfakturabeløp
							Case Else
								dblLTemp = 0
						End Select
						If dblLTemp <> 0 Then
							arrGrid(intLinjecount, 12) = dblLTemp
							If blnAktiv Then
								m_Tekniker = m_Tekniker + dblLTemp
							End If
						End If
						' Column 13 and m_Hon take the invoiced amount, and m_Dekning takes the
						' covered amount.
						If Not dblfakturabeløp = 0 Then
							arrGrid(intLinjecount, 13) = dblfakturabeløp
							If blnAktiv Then
								m_Hon = m_Hon + dblfakturabeløp
							End If
						End If
						If blnAktiv Then
							m_Dekning = m_Dekning + dblEgen
						End If
						
					Case CInt(Norsk.OpusNRefType.Orto), CInt(Norsk.OpusNRefType.Periodontitt), CInt(Norsk.OpusNRefType.Protese), CInt(Norsk.OpusNRefType.Konservering), CInt(Norsk.OpusNRefType.Endodonti)
						arrGrid.AppendRows()
						arrGrid(intLinjecount, 0) = DataKonv.IkkeNullTall(rstGrid.Fields("ID").Value)
						blnAktiv = True
						arrGrid(intLinjecount, 1) = "+"
						For Each e In m_IkkeTaMed
							If e = arrGrid(intLinjecount, 0) Then
								arrGrid(intLinjecount, 1) = "-"
								intLinjeNr = intLinjeNr - 1
								blnAktiv = False
								Exit For
							End If
						Next 
						If blnAktiv Then
							cmdOK.Enabled = True
						End If
						
						If DataKonv.IkkeNullTall(rstGrid.Fields("TSID").Value) > 0 Then
							arrGrid(intLinjecount, 2) = "s"
						End If
						arrGrid(intLinjecount, 3) = GetProviderNo(CInt(rstGrid.Fields("BID").Value))
                        ' Columns 4–7 hold date, tooth, minutes and rate reference. The reference
                        ' gets an "x" count suffix when the count exceeds 1, for example a suffix
                        ' of "x3" for three units.
                        arrGrid(intLinjecount, 4) = Format(DataKonv.IkkeNull(rstGrid.Fields("Dato").Value), "Short Date")
                        arrGrid(intLinjecount, 5) = DataKonv.IkkeNull(rstGrid.Fields("Tann").Value)
						arrGrid(intLinjecount, 6) = DataKonv.IkkeNull(rstGrid.Fields("TidsDebTid").Value)
						dato = DataKonv.IkkeNull(rstGrid.Fields("TakstIDRef").Value)
						intNRRef = DataKonv.IkkeNullTall(rstGrid.Fields("CodeX").Value)
						If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(rstGrid.Fields("Kode").Value))) And intNRRef > 1 Then '1 Andre parentes andelen inkludert her
							dato = dato & " " & ("x" & CStr(intNRRef))
						End If
						arrGrid(intLinjecount, 7) = dato
						'Hvis kort behandlingstype
						Select Case RegnType
							Case CInt(Norsk.OpusNRefType.Endodonti), CInt(Norsk.OpusNRefType.Konservering)
								If IsDBNull(rstGrid.Fields("UtskTekst").Value) Then
									arrGrid(intLinjecount, 8) = Strings.Left(DataKonv.IkkeNull(rstGrid.Fields("Tekst").Value), 60)
								Else
									arrGrid(intLinjecount, 8) = Strings.Left(DataKonv.IkkeNull(rstGrid.Fields("UtskTekst").Value), 60)
								End If
							Case Else
								'Holde bakoverkompabilitet med Trygdekontorkoder
								dato = DataKonv.IkkeNull(rstGrid.Fields("TakstIDRef").Value)
                                dato = DataKonv.IkkeNull(modODBC.sqlGet("SELECT Behandling FROM Trygdetakster WHERE Takstnr LIKE '" & Replace(dato, "'", "''") & "'", False, Conn))
								If Not dato = "" Then
									arrGrid(intLinjecount, 8) = dato
								Else
									If IsDBNull(rstGrid.Fields("UtskTekst").Value) Then
										arrGrid(intLinjecount, 8) = Strings.Left(DataKonv.IkkeNull(rstGrid.Fields("Tekst").Value), 60)
									Else
										arrGrid(intLinjecount, 8) = Strings.Left(DataKonv.IkkeNull(rstGrid.Fields("UtskTekst").Value), 60)
									End If
								End If
						End Select
						
						If DirekteOppgjor Then
							dblEgen = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon").Value)
						Else
							dblEgen = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon1").Value)
						End If
						' Column 10 and m_Ref take the covered amount, column 9 the invoiced
						' amount, and column 11 and m_Egen the difference. Example: invoiced 1000
						' and covered 700 give 300.
						If Not dblEgen = 0 Then
							arrGrid(intLinjecount, 10) = dblEgen
							If blnAktiv Then
								m_Ref = m_Ref + dblEgen
							End If
						End If
						dblfakturabeløp = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon2").Value)
						If Not dblfakturabeløp = 0 Then
							arrGrid(intLinjecount, 9) = dblfakturabeløp
						End If
						dblHon = dblfakturabeløp - dblEgen
						If Not dblHon = 0 Then
							arrGrid(intLinjecount, 11) = dblHon
							If blnAktiv Then
								m_Egen = m_Egen + dblHon
							End If
						End If
						
						' With frikort checked, a new bill shows m_FrikortDato when it is later
						' than the OLE Automation zero date and looks up the office through HentTK
						' when PasFKNr is not empty. m_Dekning then takes the full invoiced amount
						' instead of the covered amount.
						If chkFrikort(RegnType).Checked Then
							If RegnID = 0 Then
								If m_FrikortDato > System.Date.FromOADate(0) Then
									cboEgenandelDato.Value = m_FrikortDato
									If Not objPas.PasFKNr = "" Then
										HentTK(CInt(objPas.PasFKNr))
									End If
								Else
									cboEgenandelDato.Value = Nothing
									txtEgenandelTK.Text = ""
								End If
							End If
							If blnAktiv Then
								m_Dekning = m_Dekning + dblfakturabeløp
							End If
						Else
							' Without frikort the frikort fields are cleared and only the covered
							' amount counts toward m_Dekning.
							cboEgenandelDato.Text = Nothing
							txtEgenandelTK.Text = ""
							If blnAktiv Then
								m_Dekning = m_Dekning + dblEgen
							End If
						End If
						
					Case Else
						'---------------------
						'Felles konstanter
						'---------------------
						arrGrid.AppendRows()
						arrGrid(intLinjecount, 0) = DataKonv.IkkeNullTall(rstGrid.Fields("ID").Value)
						blnAktiv = True
						arrGrid(intLinjecount, 1) = "+"
						For Each e In m_IkkeTaMed
							If e = arrGrid(intLinjecount, 0) Then
								arrGrid(intLinjecount, 1) = "-"
								intLinjeNr = intLinjeNr - 1
								blnAktiv = False
								Exit For
							End If
						Next 
						If blnAktiv Then
							cmdOK.Enabled = True
							' Only active lines add their TSID to cTSIDBrukt, so excluded lines do
							' not affect the approval dates looked up later.
							intNRRef = DataKonv.IkkeNullTall(rstGrid.Fields("TSID").Value)
							If intNRRef > 0 Then
								Call UpdateCollection(cTSIDBrukt, intNRRef, True)
							End If
						End If
						
						If DataKonv.IkkeNullTall(rstGrid.Fields("TSID").Value) > 0 Then
							arrGrid(intLinjecount, 2) = "s"
						End If
						arrGrid(intLinjecount, 3) = GetProviderNo(CInt(rstGrid.Fields("BID").Value))
                        arrGrid(intLinjecount, 4) = Format(DataKonv.IkkeNull(rstGrid.Fields("Dato").Value), "Short Date")
                        arrGrid(intLinjecount, 5) = DataKonv.IkkeNull(rstGrid.Fields("Tann").Value)
						dato = DataKonv.IkkeNull(rstGrid.Fields("TakstIDRef").Value)
						intNRRef = 0
						
						If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(rstGrid.Fields("Kode").Value))) Then
							intNRRef = DataKonv.IkkeNullTall(rstGrid.Fields("CodeX").Value)
						End If
						arrGrid(intLinjecount, 6) = dato
						If IsDBNull(rstGrid.Fields("UtskTekst").Value) Then
							arrGrid(intLinjecount, 11) = Strings.Left(DataKonv.IkkeNull(rstGrid.Fields("Tekst").Value), 60)
						Else
							arrGrid(intLinjecount, 11) = Strings.Left(DataKonv.IkkeNull(rstGrid.Fields("UtskTekst").Value), 60)
						End If
						If DirekteOppgjor Then
							dblEgen = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon").Value)
						Else
							dblEgen = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon1").Value)
						End If
						
						' For time-based lines the hourly rate falls back to a value derived from
						' the invoiced amount. Example: 900 invoiced for 45 minutes gives
						' round(900 × 60 / 45) = 1200.
						intLTemp = DataKonv.IkkeNullTall(rstGrid.Fields("TidsDebTid").Value)
						If intLTemp > 0 Then
							arrGrid(intLinjecount, 8) = intLTemp
							dblfakturabeløp = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon2").Value)
							dblTempBeløp = DataKonv.IkkeNullTall(rstGrid.Fields("FkHonTime").Value)
							If dblTempBeløp = 0 Then
								dblTempBeløp = System.Math.Round(dblfakturabeløp * 60 / intLTemp)
							End If
							arrGrid(intLinjecount, 7) = dblTempBeløp
							intLTemp = DataKonv.IkkeNullTall(rstGrid.Fields("AdditionalCharge").Value)
							Select Case intLTemp
								Case 1, 3 'Trygdekontor Regel 4. bet 301, 306, 307, 404, 414
									If (blnAktiv And m_Tillegg <> 2) Then '11oct01
										m_Tillegg = 1
									End If
								Case 2, 4 'Trygdekontor regel 4. bet 312, 413
									If blnAktiv Then
										m_Tillegg = 2
									End If
							End Select
						ElseIf intNRRef > 1 Then
							arrGrid(intLinjecount, 10) = intNRRef
							arrGrid(intLinjecount, 9) = dblEgen / intNRRef
						End If
						
						' Codes 27500 and 29397 move the covered amount into column 9 and
						' m_Tekniker, and zero dblEgen so column 12 stays empty. m_Dekning still
						' receives it through dblLTemp. Example: 800 adds 800 to both m_Tekniker
						' and m_Dekning.
						Select Case rstGrid.Fields("Kode").Value
							Case 27500, 29397
								arrGrid(intLinjecount, 9) = dblEgen
								dblLTemp = dblEgen
								dblEgen = 0
							Case Else
								dblLTemp = 0
						End Select
						If Not dblLTemp = 0 Then
							If blnAktiv Then
								m_Tekniker = m_Tekniker + dblLTemp
							End If
						End If
						If Not dblEgen = 0 Then
							arrGrid(intLinjecount, 12) = dblEgen
						End If
						If blnAktiv Then
							m_Dekning = m_Dekning + dblEgen + dblLTemp
						End If
				End Select
				' DoEvents inside the loop keeps the form responsive while long journals are read.
				intLinjecount = intLinjecount + 1
				intLinjeNr = intLinjeNr + 1
				Call System.Windows.Forms.Application.DoEvents()
				rstGrid.MoveNext()
			Loop 
			' Example: 5 rows with 2 excluded show "Antall linjer: 3 av totalt 5". The suffix
			' appears only when some rows are excluded.
			lblLinjer.Text = "Antall linjer: " & CStr(intLinjeNr)
			If intLinjecount > intLinjeNr Then
				lblLinjer.Text = lblLinjer.Text & " av totalt " & CStr(intLinjecount)
			End If
			
			' txtSum4 always shows total coverage. Sykestue shows minutes and fees, the five
			' treatment types show covered and remaining amounts, and other types show only the
			' technician total in txtSum3.
			txtSum4.Text = CStr(m_Dekning)
			Select Case RegnType
				Case CInt(Norsk.OpusNRefType.Sykestue)
					txtSum2.Text = CStr(m_Tid)
					txtSum3.Text = CStr(m_Hon)
					Select Case m_Tillegg
						Case 1 'Trygdekontor Regel 4. bet 301, 306, 307, 404, 414
							chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Checked
						Case 2 'Trygdekontor regel 4. bet 312, 413
							chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Checked
							chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Checked
					End Select
				Case CInt(Norsk.OpusNRefType.Orto), CInt(Norsk.OpusNRefType.Periodontitt), CInt(Norsk.OpusNRefType.Protese), CInt(Norsk.OpusNRefType.Konservering), CInt(Norsk.OpusNRefType.Endodonti)
					txtSum2.Text = CStr(m_Ref)
					txtSum3.Text = CStr(m_Egen)
				Case Else
					txtSum3.Text = CStr(m_Tekniker)
					Select Case m_Tillegg
						Case 1 'Trygdekontor Regel 4. bet 301, 306, 307, 404, 414
							chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Checked
						Case 2 'Trygdekontor regel 4. bet 312, 413
							chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Checked
							chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Checked
					End Select
					'Plukkes bare inn ved regningsportal, oppgjør har sine egne data
					If RegnID = 0 Then
						str_Renamed = CSVFromCol(cTSIDBrukt)
						If str_Renamed <> "" Then
							dato = Norsk.SisteDatoTilsagnStonadBidrag(False, str_Renamed)
							If IsDate(dato) Then
								chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
								cboDatoVedtakTilsagn.Value = CDate(dato)
							End If
							dato = Norsk.SisteDatoTilsagnStonadBidrag(True, str_Renamed)
							If IsDate(dato) Then
								chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Checked
								cboDatoVedtakTilleggssøknad.Value = CDate(dato)
							End If
						End If
					End If
			End Select
		Else
			' With no matching lines the grid is emptied and OK stays disabled.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If
		' The recordset and connection are released before the grid is rebuilt, which needs no
		' database access.
		rstGrid.Close()
		rstGrid = Nothing
		Conn.Close()
		Conn = Nothing
		'----------------------------------------------
		'Legge på de fastsatte kolonner i DataGrid
		'True, settes vis FK reg
		'----------------------------------------------
        With TDBGrid.Splits.Item(0)
            ' With time-based lines, column 4 holds a date only and columns 7 and 8 are shown.
            ' Otherwise column 4 widens for date and time, and column 5 takes the width of the
            ' hidden columns 7 and 8 minus 450 twips.
            If blnHarTidOgHonorar Then

                .DisplayColumns.Item(4).DataColumn.Caption = "Dato"
                .DisplayColumns.Item(4).Width = VB6.TwipsToPixelsX(915)
                .DisplayColumns.Item(5).Width = VB6.TwipsToPixelsX(3330)
                .DisplayColumns.Item(7).Visible = True
                .DisplayColumns.Item(8).Visible = True
            Else
                .DisplayColumns.Item(4).DataColumn.Caption = "Dato/Tidspunkt"
                .DisplayColumns.Item(4).Width = VB6.TwipsToPixelsX(1365)
                .DisplayColumns.Item(5).Width = VB6.TwipsToPixelsX(3330) + .DisplayColumns.Item(7).Width + .DisplayColumns.Item(8).Width - VB6.TwipsToPixelsX(450)
                .DisplayColumns.Item(7).Visible = False
                .DisplayColumns.Item(8).Visible = False
            End If
        End With
		'----------------------------------------------
		'Legge på de fastsatte kolonner i DataGrid
		'----------------------------------------------
        Select Case InsuranceSystem
            ' IniGridCols runs before binding and ResizeGridCols after Rebind. The same RegnType
            ' integer is cast to the enum of the matching insurance system, and any other
            ' InsuranceSystem value gets no column setup.
            Case 0, Norsk.OpusNInsuranceSystem.IS2007 'Opus eller Wincare
                IniGridCols(CType(RegnType, Norsk.OpusNRefType))
            Case Norsk.OpusNInsuranceSystem.IS2008, Norsk.OpusNInsuranceSystem.IS2009
                IniGridCols08(CType(RegnType, Norsk.OpusNRefType08))
        End Select
        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)
        Select Case InsuranceSystem
            Case 0, Norsk.OpusNInsuranceSystem.IS2007
                ResizeGridCols(CType(RegnType, Norsk.OpusNRefType))
            Case Norsk.OpusNInsuranceSystem.IS2008, Norsk.OpusNInsuranceSystem.IS2009
                ResizeGridCols08(CType(RegnType, Norsk.OpusNRefType08))
        End Select

        ' Restores the cursor set at the start and lets the rebound grid paint.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
