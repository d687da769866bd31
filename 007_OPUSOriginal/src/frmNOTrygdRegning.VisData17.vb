' Loads the treatment lines of one insurance claim or settlement into the form's grid and fills
' the surrounding fields and totals. With RegnID zero it builds a query for the patient's Journal
' lines that are not yet tied to a settlement, filtered by claim type, settlement mode, free-card
' choice, optional day and reversal status, and it proposes the next part-settlement number.
' Otherwise it reads the TKassen row reached from Journal row RegnID, restores that row's fields,
' and then selects the Journal lines whose TVRID points at it. Each line becomes a row of arrGrid,
' and lines listed in m_IkkeTaMed are marked "-" and kept out of the totals m_Hon, m_Ref, m_Egen
' and m_Dekning. For the 2017 insurance system the columns are set up before the table is bound to
' TDBGrid and sized after it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports OPUS.UI.General
Imports Opus.Common
Imports Opus.Common.FieldDefinitions
Imports Opus.Common.Util
Imports OPUS.UI.Main
Imports OPUS.Common.Util.Ansatt
Imports OPUS.Common.UtenlandskOpphold
Imports OPUS.Common.Bilag

Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase
	
	


	''' <summary>
	''' RegnType is compared with Fordeling and drives most branches, and InsuranceSystem filters
	''' Journal.InsuranceSystem. _Dato limits new claims to one treatment day, and KeepIDC10 keeps
	''' the diagnosis fields only in the catch-all branch for new claims. The method also reads form
	''' state: RegnID, lRID, lBID, GLBPID, DirekteOppgjor, TaMedLinjer and m_IkkeTaMed.
	''' </summary>
	Private Sub VisData17(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
		
		Dim d As String
        Dim strStatusWhere As String = ""
        Dim strWhere1 As String = ""
        Dim strWhere2 As String = ""
        Dim strFK As String = ""
		Dim cnn As ADODB.Connection
		Dim rs As ADODB.Recordset
		Dim Rs1 As ADODB.Recordset
		Dim J As Integer
		Dim InX As Long
		Dim X As Double
		Dim J_Honorar As Double
		Dim J_Refusjon As Double
		Dim TegnAdvarsel As Boolean
		Dim strYrkeTann As String = ""
		Dim strFirstTann As String = ""
		Dim NumX As Integer
		Dim ColTakst As Collection
		
		' Any error jumps to the handler at the end, which closes whatever is still open, restores
		' the cursor and reports the error under this method's name.
		On Error GoTo ErrorHandler
		
		' A value that is not a date becomes empty. Later tests of _Dato <> "" then decide both
		' the day filter and whether lines are sorted by BehDato or by Dato.
		If IsDate(_Dato) = False Then
			_Dato = ""
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' ColTakst gathers the TSID of each included line. It is read only for new type 4 claims,
		' to look up the latest approval dates.
		ColTakst = New Collection
		' Clears the fields so nothing from a previously shown claim remains. OK stays disabled
		' until the loop finds at least one included line.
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
		
		' Lets the wait cursor and the cleared controls repaint before the database work starts.
		System.Windows.Forms.Application.DoEvents()
		
		' The method uses its own connection built from AdoCon's connection string. It is closed
		' on the normal path, on each early exit and in the error handler.
		cnn = New ADODB.Connection
		cnn.ConnectionString = AdoCon.ConnectionString
		
		cnn.Open()
		
		' RegnID zero means a new claim is being built from unsettled lines. Any other value shows
		' a saved claim.
		If RegnID = 0 Then
			Select Case RegnType
				' Type 0 has nothing to show. The connection and cursor are restored here because
				' the early exit skips the cleanup at the end.
				Case 0
					cnn.Close()
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Exit Sub
				Case 7, 16, 18 '08 F og PSYK08F og Protetikk
					arrGrid.[ReDim](0, 0, 0, 12)
					Rs1 = New ADODB.Recordset
					' Descending Dato puts the latest code 29391 entry that has an ICD10 first, so
					' only that entry fills the diagnosis fields.
					d = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
					Rs1.Open(d, cnn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					If Not Rs1.EOF Then
						txtICD10.Text = mod_Tekniker.BStr(Rs1.Fields("ICD10").Value)
						txtDiagnose.Text = mod_Tekniker.BStr(Rs1.Fields("Tekst").Value)
					End If
					' For type 7, strFK limits lines to the Refusjon value stored as ItemData of
					' the selected coverage item, and with no selection to Refusjon = 0. The next
					' part number is the last one plus one.
					If RegnType = 7 Then
						If lstDekningsgrad08.SelectedIndex > -1 Then
                            strFK = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
						Else
							strFK = " AND Refusjon = 0"
						End If
						' J is computed only for IS2017. For any other system J keeps its starting
						' value 0, so the field shows 1.
						If DirekteOppgjor Then
							If lstDekningsgrad08.SelectedIndex > -1 Then
								' DOB-4810 
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2017
                                        J = Norsk.SisteTDelOppgjorNummer17(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) 'IS2017 DOB-4810
								End Select
								txtDeloppgjørNummer.Text = CStr(J + 1)
							End If
						Else
							If lstDekningsgrad08.SelectedIndex > -1 Then
								' DOB-4810 
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2017
                                        J = Norsk.SisteTDelRegningNummer17(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) 'IS2017 DOB-4810
								End Select
								txtDeloppgjørNummer.Text = CStr(J + 1)
							End If
						End If
					End If
					' ItemData 100 selects lines with a nonzero ForhojdErs, and any other value
					' selects lines where it is zero. With no selection strFK stays empty, so both
					' kinds are taken.
					If RegnType = 18 Then
						If lstDekningsgrad08F.SelectedIndex > -1 Then
							If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
								strFK = " AND ForhojdErs <> 0"
							Else
								strFK = " AND ForhojdErs = 0"
							End If
						End If
						If DirekteOppgjor Then
							If lstDekningsgrad08F.SelectedIndex > -1 Then
                                ' DOB-4810 
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2017
                                        J = Norsk.SisteTDelOppgjorNummer17(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex)) 'IS2017 DOB-4810
                                End Select
                                txtDeloppgjørNummer.Text = CStr(J + 1)
                            End If
						Else
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								' DOB-4810 
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2017
                                        J = Norsk.SisteTDelRegningNummer17(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex)) 'IS2017 DOB-4810
								End Select
								txtDeloppgjørNummer.Text = CStr(J + 1)
							End If
						End If
					End If
					' Type 16 has no coverage list, so the numbering calls pass Ref0.
					If RegnType = 16 Then
						If DirekteOppgjor Then
							' DOB-4810 
							Select Case InsuranceSystem
								Case Norsk.OpusNInsuranceSystem.IS2017
                                    J = Norsk.SisteTDelOppgjorNummer17(GLBPID, lRID, 0, RegnType, Norsk.OpusNRefusion.Ref0) 'IS2017 DOB-4810
							End Select
							txtDeloppgjørNummer.Text = CStr(J + 1)
						Else
							' DOB-4810 
							Select Case InsuranceSystem
								Case Norsk.OpusNInsuranceSystem.IS2017
                                    J = Norsk.SisteTDelRegningNummer17(GLBPID, lRID, 0, RegnType, Norsk.OpusNRefusion.Ref0) 'IS2017 DOB-4810
							End Select

							txtDeloppgjørNummer.Text = CStr(J + 1)
						End If
                    End If
                ' Here the part number is looked up whatever the insurance system, unlike the
                ' three types above.
                Case Else
                    arrGrid.[ReDim](0, 0, 0, 12)

                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    If DirekteOppgjor Then
                        J = Norsk.SisteTDelOppgjorNummer17(GLBPID, lRID, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = CStr(J + 1)
                    Else
                        J = Norsk.SisteTDelRegningNummer17(GLBPID, lRID, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = CStr(J + 1)
                    End If
            End Select

			' strWhere1 picks lines by Debitering. Direct settlement takes 'D' lines, or 'F' lines
			' with FKHon for free-card types. Otherwise it takes lines with empty or NULL
			' Debitering, or 'F' lines with FKHon1. UseFrikort is set only on the
			' direct-settlement side.
			If DirekteOppgjor Then
				' And binds tighter than Or, so this test holds for types 11, 12 and 18 only.
				If RegnType >= 11 And RegnType <= 12 Or RegnType = 18 Then
					' chkFrikort08 is indexed by the claim type, so it must have members at 11, 12
					' and 18.
					If chkFrikort08(RegnType).Checked Then
						strWhere1 = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						UseFrikort = True
					Else
						strWhere1 = " AND Debitering IN ('D')"
						UseFrikort = False
					End If
				Else
					strWhere1 = " AND Debitering IN ('D')"
					UseFrikort = False
				End If
			Else
				If RegnType >= 11 And RegnType <= 12 Or RegnType = 18 Then
					If chkFrikort08(RegnType).Checked Then
						strWhere1 = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
					Else
						strWhere1 = " AND (Debitering IS NULL OR Debitering IN (''))"
					End If
				Else
					strWhere1 = " AND (Debitering IS NULL OR Debitering IN (''))"
				End If
			End If
			
			If _Dato <> "" Then
				' The whole day: from 00:00:00 up to, but not including, 00:00:00 of the next day.
				strWhere2 = " AND (BehDato >= " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:00") & ") AND (BehDato < " & DataKonv.sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato)), False, "00:00:00") & ")"
			End If
			
			' The reversal filter works on OrgKode: Begge adds no condition, IkkeTilbakefort needs
			' it NULL and Tilbakefort needs it set.
			Select Case TaMedLinjer
				Case Norsk.LinjeTyper.Begge
					strStatusWhere = ""
				Case Norsk.LinjeTyper.IkkeTilbakefort
					strStatusWhere = " AND (OrgKode IS NULL) "
				Case Norsk.LinjeTyper.Tilbakefort
					strStatusWhere = " AND (NOT (OrgKode IS NULL)) "
			End Select

            ' Fordeling is matched with LIKE against the bare type number, with no wildcard. Only
            ' lines with a positive Kode, some fee, no TVRID and a status other than P or STP
            ' qualify.
            d = "SELECT * FROM Journal WHERE "
			If lBID > 0 Then
				d = d & "BID = " & lBID & " AND "
			End If
            d = d & "RID = " & lRID & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & strWhere1 & strFK & strWhere2 & strStatusWhere & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem
			' With a day filter the lines come in treatment order, and otherwise in Dato order.
			If _Dato <> "" Then
				d = d & " ORDER BY BehDato"
            Else
                d = d & " ORDER BY Dato"
            End If
		Else
			'Henter SQL for regning
			d = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
			' The saved settlement is found through the TVRID of Journal row RegnID. A
			' forward-only, read-only cursor is enough because the row is read once.
			rs = New ADODB.Recordset
			rs.Open(d, cnn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			If Not rs.EOF Then
				' The line query below selects by lTVRID. It is set when the settlement row is
				' found and cleared otherwise.
				lTVRID = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
				Select Case RegnType
					Case 0
						rs.Close()
						cnn.Close()
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
						Exit Sub
                    ' The clinical types also restore the new-patient flag, previous dentist,
                    ' free-card date and office, and the final-settlement flag. Rettighet 0
                    ' selects option 1 and any other value option 0. DirekteGiro maps the same
                    ' way, but only when not settling directly.
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        'Klinisk regn
                        arrGrid.[ReDim](0, 0, 0, 12)

                        txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)

                        If rs.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If

                        txtForrigeTannlege.Text = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = DataKonv.IkkeNull(rs.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = DataKonv.IkkeNull(rs.Fields("PasFrikortTrygdekontor").Value)
                        txtHPR.Text = BStr(rs.Fields("HPR").Value)

                        If rs.Fields("Rettighet").Value = 0 Then
                            optRettighet.Item(1).Checked = True
                        Else
                            optRettighet.Item(0).Checked = True
                        End If

                        If Not DirekteOppgjor Then
                            If rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro.Item(1).Checked = True
                            Else
                                optDirekteGiro.Item(0).Checked = True
                            End If
                        End If

                        d = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = d
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)

                        If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = rs.Fields("DelOppgjorTidlDato").Value
                        End If

                        chkSluttOppgjor.Checked = rs.Fields("SluttRegning").Value

                    ' Type 7 restores the same part-settlement and diagnosis fields but not the
                    ' new-patient, previous-dentist, free-card or final-settlement fields.
                    Case 7 '08F

                        arrGrid.[ReDim](0, 0, 0, 12)

                        d = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = d

                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)

                        If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(rs.Fields("HPR").Value)


                        If rs.Fields("Rettighet").Value = 0 Then
                            optRettighet.Item(1).Checked = True
                        Else
                            optRettighet.Item(0).Checked = True
                        End If

                        If Not DirekteOppgjor Then
                            If rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro.Item(1).Checked = True
                            Else
                                optDirekteGiro.Item(0).Checked = True
                            End If
                        End If

                    ' The remaining types do not restore the previously invoiced amount either.
                    Case Else
                        arrGrid.[ReDim](0, 0, 0, 12)

                        d = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = d

                        If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(rs.Fields("HPR").Value)

                        If rs.Fields("Rettighet").Value = 0 Then
                            optRettighet.Item(1).Checked = True
                        Else
                            optRettighet.Item(0).Checked = True
                        End If

                        If Not DirekteOppgjor Then
                            If rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro.Item(1).Checked = True
                            Else
                                optDirekteGiro.Item(0).Checked = True
                            End If
                        End If
                End Select
				' A saved settlement's coverage choice and secretary boxes are locked so they
				' cannot be changed here.
				lstDekningsgrad08.Enabled = False
				lstDekningsgrad08F.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False
				txtMerknad.Text = BStr(rs.Fields("Merknad").Value)
				
				If RegnID > 0 Then
					' The treatment-form list is refilled for the stored RegningType, and then the
					' item whose ItemData equals the ID of the stored BehForm code is selected.
					' Sykdomslistepunkt is filled only when that form's code is "1". If no item
					' matches, the selection and text stay as they were.
					FillNoBehForm(CType(rs.Fields("RegningType").Value, Norsk.OpusNRefType14))
					Dim lBehFormID As Long = Norsk.GetBehFormIDFraKode(BStr(rs.Fields("BehForm").Value))
					Dim i As Long
					For i = 0 To cboBehForm.Items.Count - 1
						If VB6.GetItemData(cboBehForm, i) = lBehFormID Then
							cboBehForm.SelectedIndex = i
							If Norsk.GetBehFormKodeFraID(lBehFormID) = "1" Then
								txtSykdomslistepunkt.Text = BStr(rs.Fields("Sykdomslistepunkt").Value)
							Else
								txtSykdomslistepunkt.Text = ""
							End If
							Exit For
						End If
					Next i
					
					' Type 4 shows frameYrke with the stored teeth and approval date.
					If RegnType = 4 Then
						frameYrke.Visible = True
						txtYrkeTenner.Text = BStr(rs.Fields("Tenner").Value)
						If IsDate(rs.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = rs.Fields("Tilsagndato").Value
					End If
				End If
			Else
                lTVRID = 0
                ' The method then carries on, so the line query below runs with TVRID = 0.
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
			End If
			' After the row is closed, d is rebuilt to take this settlement's lines by TVRID and
			' insurance system, leaving out Kode 32000, 32001 and 22400.
			rs.Close()
			rs = Nothing
			'Henter SQL for regning
            d = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
            'IS2017 slette kode 32001, avsluttet uten deloppgjør
		End If
		
		' From here on J is the grid row index, starting at 0, and the totals below start from
		' zero for every load.
		J = 0
		
		arrGrid.[ReDim](0, 0, 0, 12)
		
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0
		
		System.Windows.Forms.Application.DoEvents()
		
        rs = New ADODB.Recordset
		rs.Open(d, cnn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		
		If Not rs.EOF Then
			Do While Not rs.EOF
				
				' Type 500 grows the grid to J+1 rows with ReDim instead of appending. It fills no
				' tooth or patient-share column and adds the refund X to m_Dekning.
				If RegnType = 500 Then
					
					arrGrid.[ReDim](0, J, 0, 12)
					
					arrGrid(J, 0) = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
					TegnAdvarsel = True
					arrGrid(J, 1) = "+"
					' A line whose ID is in m_IkkeTaMed is shown as "-" and TegnAdvarsel turns
					' off, so its amounts stay out of every total. Any included line enables OK.
					For Each iArray As Object In m_IkkeTaMed
						If iArray = arrGrid(J, 0) Then
							arrGrid(J, 1) = "-"
							TegnAdvarsel = False
							Exit For
						End If
					Next
					If TegnAdvarsel Then cmdOK.Enabled = True
					
					If DataKonv.IkkeNullTall(rs.Fields("TSID").Value) > 0 Then arrGrid(J, 2) = "s"
					
					arrGrid(J, 3) = GetProviderNo(rs.Fields("BID").Value)
					
					' The date column prefers BehDato and falls back to Dato when it is empty. The
					' text column prefers UtskTekst over Tekst, cut to 60 characters.
					d = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
					If d = "" Then d = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
					arrGrid(J, 4) = d
					If IsDBNull(rs.Fields("UtskTekst").Value) Then
						arrGrid(J, 8) = VB.Left(DataKonv.IkkeNull(rs.Fields("Tekst").Value), 60)
					Else
						arrGrid(J, 8) = VB.Left(DataKonv.IkkeNull(rs.Fields("UtskTekst").Value), 60)
					End If
					J_Honorar = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
					If J_Honorar <> 0 Then
						arrGrid(J, 9) = J_Honorar
						If TegnAdvarsel Then m_Hon = m_Hon + J_Honorar
					End If
					' The refund comes from FKHon for direct settlement and from FKHon1 otherwise.
					' A zero leaves the cell empty and the total unchanged.
					If DirekteOppgjor Then
						X = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
					Else
						X = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
					End If
					If X <> 0 Then
						arrGrid(J, 10) = X
						If TegnAdvarsel Then m_Ref = m_Ref + X
					End If
					
					d = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
					strYrkeTann = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
					arrGrid(J, 6) = d
					
					' The count column is filled only when RateUsesNoOf accepts the Kode and CodeX
					' is above 1.
					NumX = 0
					If RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) Then NumX = CInt(DataKonv.IkkeNullTall(rs.Fields("CodeX").Value))
					
					If NumX > 1 Then arrGrid(J, 7) = NumX
					
					If TegnAdvarsel Then m_Dekning = m_Dekning + X
				Else
					
					' AppendRows adds row J. An included line with a TSID is also recorded in
					' ColTakst for the type 4 approval-date lookup after the loop.
					arrGrid.AppendRows()
					arrGrid(J, 0) = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
					TegnAdvarsel = True
					arrGrid(J, 1) = "+"
					For Each iArray As Object In m_IkkeTaMed
						If iArray = arrGrid(J, 0) Then
							arrGrid(J, 1) = "-"
							TegnAdvarsel = False
							Exit For
						End If
					Next
					If TegnAdvarsel Then
						cmdOK.Enabled = True
                        Dim lTSID As Long = DataKonv.IkkeNullTall(rs.Fields("TSID").Value)
                        If lTSID > 0 Then
                            UpdateCollection(ColTakst, lTSID, True)
                        End If
                    End If
					
					If DataKonv.IkkeNullTall(rs.Fields("TSID").Value) > 0 Then arrGrid(J, 2) = "s"

                    arrGrid(J, 3) = GetProviderNo(rs.Fields("BID").Value)

                    d = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
                    If d = "" Then d = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                    arrGrid(J, 4) = d

                    arrGrid(J, 5) = DataKonv.IkkeNull(rs.Fields("Tann").Value)

                    d = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
                    strYrkeTann = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
                    arrGrid(J, 6) = d

                    NumX = 0
                    If RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) Then NumX = CInt(DataKonv.IkkeNullTall(rs.Fields("CodeX").Value))

                    If NumX > 1 Then arrGrid(J, 7) = NumX

                    If IsDBNull(rs.Fields("UtskTekst").Value) Then
                        arrGrid(J, 8) = VB.Left(DataKonv.IkkeNull(rs.Fields("Tekst").Value), 60)
                    Else
                        arrGrid(J, 8) = VB.Left(DataKonv.IkkeNull(rs.Fields("UtskTekst").Value), 60)
                    End If

                    If DirekteOppgjor Then
                        X = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        X = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                    If X <> 0 Then
                        arrGrid(J, 10) = X
                        If TegnAdvarsel Then m_Ref = m_Ref + X
                    End If

                    'IS2017 Avrunding til hele tall på Refusjon=50, "risp" fra gammelt system
                    If rs.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        J_Honorar = Math.Round(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                    Else
                        J_Honorar = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    End If


                    If J_Honorar <> 0 Then
                        arrGrid(J, 9) = J_Honorar
                        If TegnAdvarsel Then m_Hon = m_Hon + J_Honorar
                    End If

                    ' The patient share is zero unless IsFrikortRef14 accepts the type. It is then
                    ' the rounded fee minus the refund, so 450.4 and 300 give 150, while 'F' lines
                    ' give zero. Math.Round rounds halves to even, so 450.5 becomes 450.
                    If Not Norsk.IsFrikortRef14(RegnType, "") Then
                        If RegnType = 9 Then
                            J_Refusjon = 0
                        Else
                            J_Refusjon = 0
                        End If
                    Else
                        If BStr(rs.Fields("Debitering").Value) = "F" Then
                            J_Refusjon = 0
                        Else
                            J_Refusjon = Math.Round(J_Honorar) - X
                        End If
                        ' The share is then forced to zero for type 9, for type 18, and for types
                        ' 11 and 12 when TakstIDRef is 705, 706 or 707.
                        If RegnType = 9 Then J_Refusjon = 0
                        Select Case RegnType
                            Case 11, 12
                                'Standardkosten
                                If strYrkeTann = "705" Or strYrkeTann = "706" Or strYrkeTann = "707" Then J_Refusjon = 0
                            Case 18
                                J_Refusjon = 0
                        End Select
                        If J_Refusjon <> 0 Then
                            arrGrid(J, 11) = J_Refusjon
                            If TegnAdvarsel Then m_Egen = m_Egen + J_Refusjon
                        End If
                    End If

                    ' Column 12 holds the combination check for the rate code. Direct settlement
                    ' passes the selected lstDato item, so lstDato needs a selection or the call
                    ' ends in the error handler. Otherwise the line's Dato is passed.
                    If DirekteOppgjor Then
                        arrGrid(J, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, strYrkeTann, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
                    Else
                        arrGrid(J, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, strYrkeTann, CStr(rs.Fields("Dato").Value), InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
                    End If

                    ' For free-card lines of types 11, 12 and 18 the coverage total takes the fee,
                    ' and for all other lines the refund. On new free-card claims the stored
                    ' free-card date and office are shown when a date is set.
                    If RegnType >= 11 And RegnType <= 12 Or RegnType = 18 Then
                        If chkFrikort08(RegnType).Checked Then
                            If RegnID = 0 Then
                                If m_FrikortDato > DateTime.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(CInt(objPas.PasFKNr))
                                    End If
                                End If
                            End If
                            If TegnAdvarsel Then m_Dekning = m_Dekning + J_Honorar
                        Else
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If TegnAdvarsel Then m_Dekning = m_Dekning + X
                        End If
                    Else
                        cboEgenandelDato.Value = Nothing
                        txtEgenandelTK.Text = ""
                        If TegnAdvarsel Then m_Dekning = m_Dekning + X
                    End If

                    ' Type 4 gathers positive tooth numbers into a comma list in line order. For
                    ' example, 11 and then 21 give "11,21".
                    If RegnType = 4 Then
                        If BNum(rs.Fields("Tann").Value) > 0 Then
                            If J = 0 Then
                                strFirstTann = CStr(rs.Fields("Tann").Value)
                            Else
                                If strFirstTann = "" Then
                                    strFirstTann = CStr(rs.Fields("Tann").Value)
                                Else
                                    strFirstTann = strFirstTann + ("," & rs.Fields("Tann").Value)
                                End If
                            End If
                        End If
                    End If
                    'ny linje
                    If RegnType >= 11 And RegnType <= 12 Or RegnType = 18 Then
                        If RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) And DataKonv.IkkeNullTall(rs.Fields("CodeX").Value) > 1 Then
                            NumX = rs.Fields("CodeX").Value
                        Else
                            NumX = 1
                        End If

                        ' For types 11, 12 and 18, when Hon is below (RefBel - RefHon) times the
                        ' count, this overwrites the patient share with (FKHon2 - refund) times the
                        ' count. For example, count 2, FKHon2 500 and FKHon 400 give 200.
                        If BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * NumX Then
                            Dim J_RefusjonForrige As Double = J_Refusjon
                            If DirekteOppgjor Then
                                J_Refusjon = (BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon").Value)) * NumX
                            Else
                                J_Refusjon = (BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon1").Value)) * NumX
                            End If
                            If J_Refusjon <> 0 Then
                                arrGrid(J, 11) = J_Refusjon
                                ' The share counted earlier for this line is taken out before the
                                ' new one is added, so the line counts once. With 100 earlier and
                                ' 200 now, m_Egen rises by 100 net. A new share of zero leaves
                                ' both the cell and the total as they were.
                                If TegnAdvarsel Then m_Egen = m_Egen - J_RefusjonForrige + J_Refusjon
                            End If
                        End If
                    End If

                End If

				' InX counts the rows read and feeds the line-count label.
				InX = InX + 1
				J = J + 1
				System.Windows.Forms.Application.DoEvents()
				
				rs.MoveNext()
			Loop 
			
			'Skriver summer og antall
			lblLinjer.Text = "Antall linjer: " & InX
			' Shows the refund, fee and patient-share totals. m_Dekning is kept but not displayed
			' here.
			txtSum3.Text = m_Ref
			txtSum2.Text = m_Hon
			txtSum4.Text = m_Egen
			
			' Only type 4 does more work here, and only for new claims. The TSIDs are joined into
			' a list, the latest approval and supplementary dates are looked up, and each valid
			' date ticks its box and sets its pickers. strWhere2 is reused to hold each returned
			' text.
			Select Case RegnType
				Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
				Case 4
					If RegnID = 0 Then
						frameYrke.Visible = True
						d = CSVFromCol(ColTakst)
						If d <> "" Then
							strWhere2 = Norsk.SisteDatoTilsagnStonadBidrag(False, d)
							If IsDate(strWhere2) Then
								chkVedtakTilsagn.Checked = True
								cboDatoVedtakTilsagn.Value = CDate(strWhere2)
								cboYrkeVedtakDato.Value = CDate(strWhere2)
							End If
							strWhere2 = Norsk.SisteDatoTilsagnStonadBidrag(True, d)
							If IsDate(strWhere2) Then
								chkTilleggssøknad.Checked = True
								cboDatoVedtakTilleggssøknad.Value = CDate(strWhere2)
							End If
						End If
						' The collected tooth list fills the field only when it is still empty.
						If strFirstTann <> "" And txtYrkeTenner.Text = "" Then txtYrkeTenner.Text = strFirstTann
					End If
			End Select
		Else
			' No matching lines: the grid is emptied and OK stays disabled.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If
		
		rs.Close()
		rs = Nothing
		cnn.Close()
		cnn = Nothing
		
		' Columns are set up before binding and sized after Rebind. Both steps run only for
		' IS2017.
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2017
                IniGridCols13(RegnType)  '2017 Regnskapsoversikt 20180313
		End Select
		
		' Lets the grid ask for a style per row while it draws.
		Me.TDBGrid.FetchRowStyles = True
		
		uKurr = ""
		' Fyller grid
		Me.TDBGrid.DataSource = arrGrid.DataTable
		Me.TDBGrid.Rebind(True)
		
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2017
                ResizeGridCols13(RegnType) '2017 Regnskapsoversikt 20180313
		End Select

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		System.Windows.Forms.Application.DoEvents()
		Exit Sub
		
ErrorHandler: 
		' Each object is closed only if its State has the open bit, so the handler works at
		' whichever step the error happened.
		If Not Rs1 Is Nothing AndAlso (Rs1.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then Rs1.Close()
		If Not rs Is Nothing AndAlso (rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
		If Not cnn Is Nothing AndAlso (cnn.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then cnn.Close()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		ErrMod.VisErr("frmNOTrygdRegning.VisData17")
	End Sub

End Class
