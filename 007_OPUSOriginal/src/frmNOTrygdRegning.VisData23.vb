' Loads the journal lines for one insurance claim or settlement into the form's grid array, fills
' the claim's header controls and totals the fee, refund and co-payment amounts. When RegnID is 0
' a new claim is being prepared: the SQL filter is built from the claim type, direct-settlement
' mode, the free-card checkbox, an optional treatment date and TaMedLinjer, and the next
' part-settlement number comes from Norsk. Otherwise the TKassen row linked to journal entry
' RegnID supplies the header values and lTVRID, and the lines attached to that record are loaded.
' Each row is written into columns 0 to 12 of arrGrid, and only rows whose ID is absent from
' m_IkkeTaMed add to m_Hon, m_Ref, m_Egen and m_Dekning. The grid is rebound to arrGrid.DataTable
' last, with IniGridCols13 before and ResizeGridCols13 after the binding, both for IS2023 only.
Imports Rallavik.BusinessLogic
Imports C1.Win.C1TrueDBGrid
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase



    ''' <summary>
    ''' RegnType selects the claim type and drives every Select Case through ct. _Dato narrows a new
    ''' claim to one treatment minute or day. KeepIDC10 keeps the diagnosis fields for types not
    ''' handled in the 7, 16, 18 case. Must run on the UI thread because it writes form controls and
    ''' calls DoEvents.
    ''' </summary>
    Private Sub VisData23(ByVal RegnType As Long, _
                          ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, _
                          Optional ByVal _Dato As String = "", _
                          Optional ByVal KeepIDC10 As Boolean = False)
        ' Receives the last part-settlement or part-claim number from Norsk. When InsuranceSystem
        ' is not IS2023 in the 7, 16 and 18 branches, no call is made, it stays 0 and the
        ' displayed number becomes 1.
        Dim _RmDato As Long
        Dim lCol As Long
        Dim sDato As String
        Dim sSQL As String
        Dim sFrikort As String = ""
        Dim sRefusjon As String = ""
        Dim sDato2 As String = ""
        Dim sTaMed As String = ""
        Dim sFrikortDato As String = ""
        Dim cnHandler As ADODB.Connection
        Dim rsHandler2 As ADODB.Recordset
        Dim rsHandler As ADODB.Recordset
        Dim i As Long ' Radnummer
        Dim s As Double ' Utregnet hon for en kode
        Dim s2 As Double ' Honoraret
        ' Co-payment for the current row. Written to column 11 and added to m_Egen only when
        ' non-zero.
        Dim egendel As Double
        ' True when the current row's ID is not in m_IkkeTaMed. Only such rows enable cmdOK and
        ' add to the totals.
        Dim bRegn As Boolean
        ' Holds the current row's TakstIDRef. The 705/706/707 check and Check_GyldigKombinasjon
        ' both use it.
        Dim ForrigeTakstid As String = ""
        ' Comma-separated Tann values gathered for type 4 only. Used after the loop to prefill
        ' txtYrkeTenner.
        Dim Tann As String = ""
        ' Reused for two purposes: the row's TSID when collecting it, and the CodeX count shown in
        ' column 7.
        Dim x As Long
        Dim iAntall As Integer

        On Error GoTo ErrorRoutine

        ' Collects the TSID of every included row in the non-500 path. For a new type 4 claim it
        ' is turned into a CSV list to look up decision dates.
        Dim Kolleksjon As Collection

        Dim ct As Integer
        ' CInt raises an overflow for RegnType values outside Integer range. That error jumps to
        ' ErrorRoutine.
        ct = CInt(RegnType)

        ' Any value that is not a date is treated as no date filter, so sDato2 stays empty below.
        If Not IsDate(_Dato) Then
            _Dato = ""
        End If

        ' The wait cursor is restored on every exit path: the early Exit Sub cases, the normal end
        ' and ErrorRoutine.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Kolleksjon = New Collection

        ' Nullstill bevaringsverdiene for en ny berekning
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
        ' Part settlement starts checked for every load. The header values below then overwrite
        ' the number and previous-settlement fields for an existing claim.
        chkDeloppgjør.Checked = True
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Text = ""
        txtBeløpTidligereFakturert.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""
        lblLinjer.Text = ""

        ' Lets the cleared controls and the wait cursor repaint before the database work starts.
        Windows.Forms.Application.DoEvents()
        ' A private connection is opened with the shared AdoCon connection string. It is closed at
        ' the end or in ErrorRoutine.
        cnHandler = New ADODB.Connection
        cnHandler.ConnectionString = AdoCon.ConnectionString
        cnHandler.Open()
        ' RegnID 0 means a new claim is built from unattached journal lines. Any other value loads
        ' an existing claim through its TKassen record.
        If RegnID = 0 Then
            Select Case ct
                ' Type 0 has nothing to show, so the connection is closed and the grid is left as
                ' it was.
                Case 0
                    cnHandler.Close()
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                ' Types 7, 16 and 18 prefill the diagnosis from the patient's newest journal row
                ' with Kode 29391 and a non-null ICD10. Ordering by Dato DESC makes the first
                ' record the latest one.
                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 12)
                    rsHandler2 = New ADODB.Recordset
                    sSQL = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    rsHandler2.Open(sSQL, cnHandler, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rsHandler2.EOF Then
                        txtICD10.Text = BStr(rsHandler2.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rsHandler2.Fields("Tekst").Value)
                    End If

                    ' Type 7 filters lines by the coverage level held in the selected list item's
                    ' data. With nothing selected, only lines with Refusjon = 0 match.
                    If ct = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            sRefusjon = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            sRefusjon = " AND Refusjon = 0"
                        End If
                        ' Direct settlement counts part settlements and the other mode counts part
                        ' claims. Both are numbered per patient, claim type and coverage level.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2023
                                        _RmDato = Norsk.SisteTDelOppgjorNummer23(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                ' The next number is one past the last one. For example, a
                                ' returned 2 shows "3" through implicit string conversion.
                                txtDeloppgjørNummer.Text = _RmDato + 1
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2023
                                        _RmDato = Norsk.SisteTDelRegningNummer23(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = _RmDato + 1
                            End If
                        End If
                    End If
                    ' Type 18 splits on the increased-refund flag: item data 100 keeps lines with
                    ' ForhojdErs <> 0, any other value keeps ForhojdErs = 0. With nothing
                    ' selected, sRefusjon stays empty and no refund filter applies.
                    If ct = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                sRefusjon = " AND ForhojdErs <> 0"
                            Else
                                sRefusjon = " AND ForhojdErs = 0"
                            End If
                        End If
                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2023
                                        _RmDato = Norsk.SisteTDelOppgjorNummer23(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = _RmDato + 1
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2023
                                        _RmDato = Norsk.SisteTDelRegningNummer23(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = _RmDato + 1
                            End If
                        End If
                    End If
                    ' Type 16 always numbers against refund level Ref0.
                    If ct = 16 Then
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2023
                                    _RmDato = Norsk.SisteTDelOppgjorNummer23(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = _RmDato + 1
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2023
                                    _RmDato = Norsk.SisteTDelRegningNummer23(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = _RmDato + 1
                        End If
                    End If
                ' All other new-claim types number against Ref0 whatever InsuranceSystem is. They
                ' clear the diagnosis fields unless the caller asked to keep them.
                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)
                    If KeepIDC10 = False Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If
                    If DirekteOppgjor Then
                        _RmDato = Norsk.SisteTDelOppgjorNummer23(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = _RmDato + 1
                    Else
                        _RmDato = Norsk.SisteTDelRegningNummer23(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = _RmDato + 1
                    End If
            End Select
            ' Direct settlement uses the FKHon refund column and debit code 'D'. The other mode
            ' uses FKHon1 and an empty or null Debitering. Free-card lines ('F') are taken only
            ' for types 11, 12 and 18 when that type's free-card box is checked. UseFrikort is
            ' only updated in direct mode.
            If DirekteOppgjor Then
                Select Case ct
                    Case 11, 12, 18
                        If chkFrikort08(RegnType).Checked Then
                            sFrikort = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                            UseFrikort = True
                        Else
                            sFrikort = " AND Debitering IN ('D')"
                            UseFrikort = False
                        End If
                    Case Else
                        sFrikort = " AND Debitering IN ('D')"
                        UseFrikort = False
                End Select
            Else
                Select Case ct
                    Case 11, 12, 18
                        If chkFrikort08(RegnType).Checked Then
                            sFrikort = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                        Else
                            sFrikort = " AND (Debitering IS NULL OR Debitering IN (''))"
                        End If
                    Case Else
                        sFrikort = " AND (Debitering IS NULL OR Debitering IN (''))"
                End Select
            End If
            ' The filter window depends on the text length. 16 characters (date plus hours and
            ' minutes) selects one minute of BehDato, 10 characters selects one day, and any other
            ' length falls back to sqlDato bounds from 00:00:01 to 23:59:59.
            If _Dato <> "" Then
                If Len(_Dato) = 16 Then
                    sDato2 = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120) AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd(Microsoft.VisualBasic.DateInterval.Minute, 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"
                ElseIf Len(_Dato) = 10 Then
                    sDato2 = " AND (BehDato >= CONVERT(nchar(10), '" & Format(CDate(_Dato), "yyyy-MM-dd") & "', 104) AND BehDato < CONVERT(nchar(10), '" & Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, CDate(_Dato)), "yyyy-MM-dd") & "', 104))"
                Else
                    sDato2 = " AND (BehDato > " & sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & sqlDato(CDate(_Dato), False, "23:59:59") & ")"
                End If
            End If
            ' Begge adds no filter, IkkeTilbakefort keeps lines without OrgKode and Tilbakefort
            ' keeps lines with one. Any other value also adds nothing, because sTaMed starts
            ' empty.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    sTaMed = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sTaMed = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    sTaMed = " AND (NOT (OrgKode IS NULL)) "
            End Select
            sSQL = "SELECT * FROM Journal WHERE "
            ' A positive lBID limits the lines to one practitioner. Otherwise all BIDs for this
            ' RID and patient match.
            If lBID > 0 Then
                sSQL = sSQL & "BID = " & lBID & " AND "
            End If

            ' Only unattached lines (TVRID IS NULL) with a positive Kode, a fee or free-card fee,
            ' and a status outside P, STP and STU are offered. Fordeling LIKE compares against the
            ' claim type number as text.
            sSQL = sSQL & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & sFrikort & sRefusjon & sDato2 & sTaMed & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP','STU')) AND Journal.InsuranceSystem=" & CType(InsuranceSystem, Integer)

            ' A date-filtered load is ordered by treatment time; otherwise lines are ordered by
            ' journal date.
            If _Dato <> "" Then
                sSQL = sSQL & " ORDER BY BehDato"
            Else
                sSQL = sSQL & " ORDER BY Dato"
            End If
        Else
            ' The claim header lives in TKassen, reached through the TVRID of journal entry
            ' RegnID.
            sSQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            rsHandler = New ADODB.Recordset
            rsHandler.Open(sSQL, cnHandler, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rsHandler.EOF Then
                ' lTVRID is kept in the form state and selects the attached lines in the query
                ' built below.
                lTVRID = IkkeNullTall(rsHandler.Fields("ID").Value)

                Select Case ct
                    ' As in the new-claim branch, type 0 exits without touching the grid. Here the
                    ' recordset is closed as well.
                    Case 0
                        rsHandler.Close()
                        cnHandler.Close()
                        Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    ' The period claim types restore the full header: diagnosis, new-patient flag,
                    ' previous dentist, free-card date and office, HPR, right, payment route and
                    ' part-settlement data.
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24 'Alle Perioregningstyper
                        arrGrid.ReDim(0, 0, 0, 12)

                        txtDiagnose.Text = IkkeNull(rsHandler.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rsHandler.Fields("PasICD10").Value)
                        ' NyPasient is compared to True directly, so the checkbox is set only for
                        ' a true value.
                        If rsHandler.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = IkkeNull(rsHandler.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = IkkeNull(rsHandler.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = IkkeNull(rsHandler.Fields("PasFrikortTrygdekontor").Value)
                        txtHPR.Text = BStr(rsHandler.Fields("HPR").Value)
                        ' Rettighet 0 selects option 1; any other value selects option 0. The same
                        ' mapping is used for DirekteGiro.
                        If rsHandler.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        ' The payment-route options matter only outside direct settlement, so they
                        ' are left unchanged in direct mode.
                        If Not DirekteOppgjor Then
                            If rsHandler.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        ' The stored part-settlement number replaces the empty text set at the
                        ' start. The date combo is only set when the stored value is a valid date.
                        sDato = IkkeNull(rsHandler.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sDato
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(rsHandler.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(rsHandler.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = rsHandler.Fields("DelOppgjorTidlDato").Value
                        End If

                        ' CBool raises an error on a null SluttRegning. That error goes to
                        ' ErrorRoutine.
                        chkSluttOppgjor.Checked = CBool(rsHandler.Fields("SluttRegning").Value)
                    ' Type 7 restores the same part-settlement and diagnosis fields as the period
                    ' types. It leaves out the new-patient, previous-dentist, free-card and
                    ' final-settlement fields.
                    Case 7
                        'Tilskudd/Fast kjevegruppe
                        arrGrid.ReDim(0, 0, 0, 12)

                        sDato = IkkeNull(rsHandler.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sDato
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(rsHandler.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(rsHandler.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(rsHandler.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = IkkeNull(rsHandler.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rsHandler.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(rsHandler.Fields("HPR").Value)
                        If rsHandler.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Not DirekteOppgjor Then
                            If rsHandler.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                    ' The remaining types do not restore the previously invoiced amount, so
                    ' txtBeløpTidligereFakturert stays empty from the reset.
                    Case Else
                        ' Resten
                        arrGrid.ReDim(0, 0, 0, 12)
                        sDato = IkkeNull(rsHandler.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sDato
                        If IsDate(rsHandler.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(rsHandler.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = IkkeNull(rsHandler.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rsHandler.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(rsHandler.Fields("HPR").Value)
                        If rsHandler.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Not DirekteOppgjor Then
                            If rsHandler.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select
                ' Coverage level and secretary options are fixed by the stored claim, so they are
                ' locked for an existing one.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False
                txtMerknad.Text = BStr(rsHandler.Fields("Merknad").Value)
                ' A negative RegnID still loads the header above but skips the treatment-form and
                ' type 4 fields.
                If RegnID > 0 Then
                    If DirekteOppgjor Then
                        ' The treatment-form combo is refilled for the stored claim type. The
                        ' stored BehForm code is then mapped to an ID and matched against each
                        ' item's data. If nothing matches, the selection is left unchanged.
                        FillNoBehForm(rsHandler.Fields("RegningType").Value)
                        Dim Lokal_BehandlingFormID As Long = Norsk.GetBehFormIDFraKode(BStr(rsHandler.Fields("BehForm").Value))
                        ' The disease-list point is shown only when the matched form's code is
                        ' "1"; any other form clears it.
                        For i = 0 To cboBehForm.Items.Count - 1
                            If VB6.GetItemData(cboBehForm, i) = Lokal_BehandlingFormID Then
                                cboBehForm.SelectedIndex = i
                                If Norsk.GetBehFormKodeFraID(Lokal_BehandlingFormID) = "1" Then
                                    txtSykdomslistepunkt.Text = BStr(rsHandler.Fields("Sykdomslistepunkt").Value)
                                Else
                                    txtSykdomslistepunkt.Text = ""
                                End If
                                Exit For
                            End If
                        Next i
                    Else
                        ' Outside direct settlement only type 3 carries a disease-list point.
                        Select Case RegnType
                            Case 3 ' Stønad
                                txtSykdomslistepunkt.Text = BStr(rsHandler.Fields("Sykdomslistepunkt").Value)
                            Case Else
                                txtSykdomslistepunkt.Text = ""
                        End Select
                    End If

                    ' Type 4 shows the occupational frame with the stored teeth. The decision date
                    ' is set only when the stored value is a valid date.
                    Select Case ct
                        Case 4 ' ASK
                            frameYrke.Visible = True
                            txtYrkeTenner.Text = BStr(rsHandler.Fields("Tenner").Value)
                            If IsDate(rsHandler.Fields("Tilsagndato").Value) Then
                                cboYrkeVedtakDato.Value = rsHandler.Fields("Tilsagndato").Value
                            End If
                    End Select
                End If
            Else
                ' With no TKassen row, lTVRID becomes 0 and the line query below filters on TVRID
                ' = 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            rsHandler.Close()
            rsHandler = Nothing

            ' Lines attached to the claim are loaded regardless of status. Journal codes 32000,
            ' 32001 and 22400 are left out.
            sSQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & CType(InsuranceSystem, Integer) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"

        End If
        ' The grid and the running totals are reset before reading. This method only adds to
        ' m_Ref, m_Hon, m_Egen and m_Dekning; the other members stay 0 here.
        i = 0
        arrGrid.ReDim(0, 0, 0, 12)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        Windows.Forms.Application.DoEvents()
        rsHandler = New ADODB.Recordset
        ' Forward-only, read-only access suits the single pass below.
        rsHandler.Open(sSQL, cnHandler, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' An empty result clears the grid and leaves the sum fields empty from the reset.
        If Not rsHandler.EOF Then
            While Not rsHandler.EOF
                ' Type 500 fills a reduced set of columns. It has no tooth (5) and no co-payment
                ' (11), m_Dekning adds the refund, and the array is resized to the current row
                ' index instead of appended to.
                If ct = 500 Then
                    arrGrid.ReDim(0, i, 0, 12)

                    arrGrid(i, 0) = IkkeNullTall(rsHandler.Fields("ID").Value)
                    bRegn = True
                    arrGrid(i, 1) = "+"
                    ' A row whose ID appears in m_IkkeTaMed is marked "-" and kept visible but
                    ' left out of every total. Included rows are marked "+".
                    For Each o In m_IkkeTaMed
                        If o = arrGrid(i, 0) Then
                            arrGrid(i, 1) = "-"
                            bRegn = False
                            Exit For
                        End If
                    Next
                    ' OK becomes available as soon as one included row exists. An all-excluded
                    ' load leaves it disabled.
                    If bRegn Then cmdOK.Enabled = True
                    ' Column 2 flags rows that have a TSID with "s".
                    If IkkeNullTall(rsHandler.Fields("TSID").Value) > 0 Then
                        arrGrid(i, 2) = "s"
                    End If
                    ' Tekn 
                    arrGrid(i, 3) = GetProviderNo(rsHandler.Fields("BID").Value)
                    ' The shown date prefers BehDato and falls back to Dato when BehDato is null.
                    sDato = Format(IkkeNull(rsHandler.Fields("BehDato").Value), "Short Date")
                    If sDato = "" Then
                        sDato = Format(IkkeNull(rsHandler.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(i, 4) = sDato
                    ' The print text wins over the journal text when present. Either is cut to 60
                    ' characters for column 8.
                    If IsDBNull(rsHandler.Fields("UtskTekst").Value) Then
                        arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(rsHandler.Fields("Tekst").Value)), 60)
                    Else
                        arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(rsHandler.Fields("UtskTekst").Value)), 60)
                    End If
                    ' Zero amounts leave their cells empty. Only included rows add to the totals.
                    s2 = IkkeNullTall(rsHandler.Fields("FKHon2").Value)
                    If s2 <> 0 Then
                        arrGrid(i, 9) = s2
                        If bRegn Then
                            m_Hon = m_Hon + s2
                        End If
                    End If
                    ' The refund amount comes from FKHon in direct settlement and FKHon1
                    ' otherwise, matching the filter built for a new claim.
                    If DirekteOppgjor Then
                        s = IkkeNullTall(rsHandler.Fields("FKHon").Value)
                    Else
                        s = IkkeNullTall(rsHandler.Fields("FKHon1").Value)
                    End If
                    If s <> 0 Then
                        arrGrid(i, 10) = s
                        If bRegn Then
                            m_Ref = m_Ref + s
                        End If
                    End If

                    ' Column 6 shows the rate reference. The same value feeds the later
                    ' 705/706/707 check and the combination check.
                    sDato = IkkeNull(rsHandler.Fields("TakstIDRef").Value)
                    ForrigeTakstid = IkkeNull(rsHandler.Fields("TakstIDRef").Value)

                    arrGrid(i, 6) = sDato
                    x = 0
                    ' Column 7 shows the count only for rates that use a count and only when it
                    ' exceeds 1, so a count of 1 stays blank.
                    If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsHandler.Fields("Kode").Value)) Then
                        x = IkkeNullTall(rsHandler.Fields("CodeX").Value)
                    End If
                    If x > 1 Then
                        arrGrid(i, 7) = x
                    End If

                    ' For type 500 the covered amount is the sum of refunds over included rows.
                    If bRegn Then m_Dekning = m_Dekning + s
                Else

                    ' The append makes row i exist before the cells are written. i and the row
                    ' count advance together, one row per record.
                    arrGrid.AppendRows()
                    arrGrid(i, 0) = IkkeNullTall(rsHandler.Fields("ID").Value)
                    bRegn = True
                    arrGrid(i, 1) = "+"
                    For Each o In m_IkkeTaMed
                        If o = arrGrid(i, 0) Then
                            arrGrid(i, 1) = "-"
                            bRegn = False
                            Exit For
                        End If
                    Next
                    ' TSIDs of included rows are gathered for the type 4 decision-date lookup
                    ' after the loop.
                    If bRegn Then
                        cmdOK.Enabled = True
                        x = IkkeNullTall(rsHandler.Fields("TSID").Value)
                        If x > 0 Then
                            UpdateCollection(Kolleksjon, x, True)
                        End If
                    End If
                    If IkkeNullTall(rsHandler.Fields("TSID").Value) > 0 Then
                        arrGrid(i, 2) = "s"
                    End If
                    ' Tekn
                    arrGrid(i, 3) = GetProviderNo(rsHandler.Fields("BID").Value)
                    sDato = Format(IkkeNull(rsHandler.Fields("BehDato").Value), "Short Date")
                    If sDato = "" Then
                        sDato = Format(IkkeNull(rsHandler.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(i, 4) = sDato
                    ' Only this path shows the tooth in column 5.
                    arrGrid(i, 5) = IkkeNull(rsHandler.Fields("Tann").Value)
                    sDato = IkkeNull(rsHandler.Fields("TakstIDRef").Value)
                    ForrigeTakstid = IkkeNull(rsHandler.Fields("TakstIDRef").Value)

                    arrGrid(i, 6) = sDato
                    x = 0
                    If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsHandler.Fields("Kode").Value)) Then
                        x = IkkeNullTall(rsHandler.Fields("CodeX").Value)
                    End If
                    If x > 1 Then
                        arrGrid(i, 7) = x
                    End If
                    If IsDBNull(rsHandler.Fields("UtskTekst").Value) Then
                        arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(rsHandler.Fields("Tekst").Value)), 60)
                    Else
                        arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(rsHandler.Fields("UtskTekst").Value)), 60)
                    End If
                    If DirekteOppgjor Then
                        s = IkkeNullTall(rsHandler.Fields("FKHon").Value)
                    Else
                        s = IkkeNullTall(rsHandler.Fields("FKHon1").Value)
                    End If
                    If s <> 0 Then
                        arrGrid(i, 10) = s
                        If bRegn Then
                            m_Ref = m_Ref + s
                        End If
                    End If
                    ' Lines at refund level Ref50 show a whole-number fee. Math.Round uses
                    ' banker's rounding, so 212.5 becomes 212 and 213.5 becomes 214.
                    If rsHandler.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        s2 = Math.Round(IkkeNullTall(rsHandler.Fields("FKHon2").Value))
                    Else
                        s2 = IkkeNullTall(rsHandler.Fields("FKHon2").Value)
                    End If
                    If s2 <> 0 Then
                        arrGrid(i, 9) = s2
                        If bRegn Then
                            m_Hon = m_Hon + s2
                        End If
                    End If


                    ' Hvis ikke frikort
                    If Not Norsk.IsFrikortRef14(RegnType, "") Then

                        ' Outside free-card types only type 9 has a co-payment: the rounded fee
                        ' minus the refund. For example, FKHon2 450.4 and refund 300 give 450 -
                        ' 300 = 150.
                        If ct = 9 Then
                            ' Bare for refusjonsgradene og ikke frikort
                            egendel = Math.Round(s2) - s
                        Else
                            egendel = 0
                        End If

                        If egendel <> 0 Then
                            arrGrid(i, 11) = egendel
                            If bRegn Then
                                m_Egen = m_Egen + egendel
                            End If
                        End If

                    Else
                        ' Frikort
                        If BStr(rsHandler.Fields("Debitering").Value) = "F" Then
                            ' A free-card line debited 'F' has no co-payment. Other lines pay the
                            ' rounded fee minus the refund.
                            egendel = 0
                        Else
                            egendel = Math.Round(s2) - s
                        End If
                        ' Types 11 and 12 drop the co-payment for rate references 705, 706 and
                        ' 707, and type 18 never has one in this branch. The block further down
                        ' may still set a co-payment for these types.
                        Select Case ct
                            Case 11, 12
                                ' Tannpleie for 2006
                                If ForrigeTakstid = "705" OrElse ForrigeTakstid = "706" OrElse ForrigeTakstid = "707" Then
                                    ' Backward inkludering. ingen egenandel
                                    egendel = 0
                                End If
                            Case 18
                                egendel = 0
                        End Select
                        If egendel <> 0 Then
                            arrGrid(i, 11) = egendel
                            If bRegn Then
                                m_Egen = m_Egen + egendel
                            End If
                        End If
                    End If
                    ' Column 12 holds the result of Norsk's combination check for this line.
                    ' Direct settlement checks against the date selected in lstDato and skips the
                    ' check when the list is empty. The other mode uses the line's own journal
                    ' date.
                    If DirekteOppgjor Then
                        If lstDato.Items.Count > 0 Then
                            arrGrid(i, 12) = Norsk.Check_GyldigKombinasjon(GLBPID,
                                                                           ForrigeTakstid,
                                                                           lstDato.SelectedItem.ToString(),
                                                                           InsuranceSystem,
                                                                           DirekteOppgjor,
                                                                           rsHandler.Fields("ID").Value,
                                                                           False)
                        End If
                    Else
                        arrGrid(i, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, ForrigeTakstid, CStr(rsHandler.Fields("Dato").Value), InsuranceSystem, DirekteOppgjor, rsHandler.Fields("ID").Value, False)
                    End If
                    ' For types 11, 12 and 18 with the free-card box checked, a new claim shows
                    ' the stored free-card date when it is later than the OLE automation zero
                    ' date. The office is looked up only when the patient has a free-card number.
                    If ct = 11 Or ct = 12 Or ct = 18 Then
                        ' Tannpleie
                        If chkFrikort08(RegnType).Checked Then
                            ' Frikort
                            If RegnID = 0 AndAlso m_FrikortDato > Date.FromOADate(0) Then
                                cboEgenandelDato.Value = m_FrikortDato
                                If objPas.PasFKNr <> "" Then
                                    HentTK2(CInt(objPas.PasFKNr))
                                End If
                            End If
                            ' With a free card the covered amount is the full fee; without one it
                            ' is the refund.
                            If bRegn Then
                                m_Dekning = m_Dekning + s2
                            End If
                        Else
                            ' Ikke Frikort
                            cboEgenandelDato.Value = Nothing
                            ' Without a free card the free-card date and office are cleared on
                            ' every row. For an existing claim this also replaces the values
                            ' loaded from TKassen above.
                            txtEgenandelTK.Text = ""
                            If bRegn Then
                                m_Dekning = m_Dekning + s
                            End If
                        End If
                    Else
                        cboEgenandelDato.Value = Nothing
                        txtEgenandelTK.Text = ""
                        If bRegn Then
                            m_Dekning = m_Dekning + s
                        End If
                    End If

                    ' For type 4, teeth with a positive number are joined with commas, so rows
                    ' with 11 and 12 give "11,12".
                    If ct = 4 Then
                        If BNum(rsHandler.Fields("Tann").Value) > 0 Then
                            If i = 0 Then
                                Tann = rsHandler.Fields("Tann").Value
                            ElseIf Tann = "" Then
                                Tann = rsHandler.Fields("Tann").Value
                            Else
                                Tann = Tann + ("," & rsHandler.Fields("Tann").Value)
                            End If
                        End If
                    End If

                    ' For types 9, 11, 12 and 18 the line count is CodeX when the rate uses a
                    ' count and CodeX exceeds 1; otherwise it is 1.
                    If ct = 9 OrElse ct = 11 OrElse ct = 12 OrElse ct = 18 Then

                        ' Tannlege/Sel for 2006
                        If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsHandler.Fields("Kode").Value)) And IkkeNullTall(rsHandler.Fields("CodeX").Value) > 1 Then
                            ' CodeX is converted through its string form. A non-numeric value
                            ' raises an error that goes to ErrorRoutine.
                            iAntall = CInt(CStr(rsHandler.Fields("CodeX").Value))
                        Else
                            iAntall = 1
                        End If

                        ' For types 9, 11, 12 and 18, a co-payment is also set when Hon is below
                        ' (RefBel - RefHon) × count. Example: Hon 300, RefBel 500, RefHon 100,
                        ' CodeX 2 gives 300 < 800, so the co-payment is (FKHon2 - refund) × 2. It
                        ' is written to column 11 and added to m_Egen in place of any amount added
                        ' above for the same line.
                        If BNum(rsHandler.Fields("Hon").Value) < (rsHandler.Fields("RefBel").Value - rsHandler.Fields("RefHon").Value) * iAntall Then
                            ' The amount already added for this line is kept, so m_Egen can be
                            ' corrected rather than counting the line twice.
                            Dim egendelForrige As Double = egendel
                            If DirekteOppgjor Then
                                egendel = (BNum(rsHandler.Fields("FKHon2").Value) - BNum(rsHandler.Fields("FKHon").Value)) * iAntall
                            Else
                                egendel = (BNum(rsHandler.Fields("FKHon2").Value) - BNum(rsHandler.Fields("FKHon1").Value)) * iAntall
                            End If
                            If egendel <> 0 Then
                                arrGrid(i, 11) = egendel
                                If bRegn Then
                                    ' The correction happens only when the new amount is non-zero.
                                    ' If it is zero, the earlier amount stays in column 11 and in
                                    ' m_Egen.
                                    m_Egen = m_Egen - egendelForrige + egendel
                                End If
                            End If
                        End If
                    End If

                End If
                ' lCol counts every loaded row, included or not, and is shown as the line count.
                lCol = lCol + 1
                i = i + 1
                Windows.Forms.Application.DoEvents()

                rsHandler.MoveNext()
            End While
            ' Sums are shown with the default number-to-string conversion of CStr, without
            ' formatting.
            lblLinjer.Text = "Antall linjer: " & lCol
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)
            ' Only type 4 needs follow-up work. It reaches it only for a new claim, where the
            ' frame is first made visible here.
            Select Case ct
                Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
                    ' Regn
                Case 4
                    If RegnID = 0 Then
                        ' Vis først da trygdekassen er valgt
                        frameYrke.Visible = True
                        ' The collected TSIDs are passed as one CSV string. The first lookup
                        ' (False) gives the decision date and the second (True) gives the
                        ' supplementary-application date. Each is applied only when it parses as a
                        ' date.
                        sDato = CSVFromCol(Kolleksjon)
                        If sDato <> "" Then
                            sFrikortDato = Norsk.SisteDatoTilsagnStonadBidrag(False, sDato)
                            If IsDate(sFrikortDato) Then
                                chkVedtakTilsagn.Checked = True
                                cboDatoVedtakTilsagn.Value = CDate(sFrikortDato)
                                cboYrkeVedtakDato.Value = CDate(sFrikortDato)
                            End If
                            sFrikortDato = Norsk.SisteDatoTilsagnStonadBidrag(True, sDato)
                            If IsDate(sFrikortDato) Then
                                chkTilleggssøknad.Checked = True
                                cboDatoVedtakTilleggssøknad.Value = CDate(sFrikortDato)
                            End If

                        End If
                        ' The collected teeth fill the field only when nothing is already there.
                        If Tann <> "" And txtYrkeTenner.Text = "" Then
                            txtYrkeTenner.Text = Tann
                        End If
                    End If
                Case Else
                    ' Regn
            End Select
        Else
            ' With no lines, the grid is emptied and OK stays disabled, so an empty claim cannot
            ' be confirmed.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        ' On the normal path both objects are closed here, after all row data has been copied into
        ' arrGrid.
        rsHandler.Close()
        rsHandler = Nothing
        cnHandler.Close()
        cnHandler = Nothing
        ' Column setup depends on RegnType and must happen before binding. Only IS2023 has a
        ' layout here.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2023
                IniGridCols13(RegnType)
        End Select


        ' FetchRowStyles makes TrueDBGrid raise its FetchRowStyle event for each row, so row
        ' styling can use the marks in columns 1 and 2.
        TDBGrid.FetchRowStyles = True
        uKurr = ""
        ' The grid shows arrGrid's DataTable, so later edits to arrGrid need a rebind to appear.
        TDBGrid.DataSource = arrGrid.DataTable

        TDBGrid.Rebind(True) ' 02.06.2014 ".Refetch()" BUG selected row

        ' Column widths are adjusted after binding, when the new data is in place.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2023
                ResizeGridCols13(RegnType)
        End Select

        Windows.Forms.Cursor.Current = Cursors.Default
        Windows.Forms.Application.DoEvents()

        ' Leaves before ErrorRoutine so the normal path does not report an error.
        Exit Sub

' The error is reported under this method's name. The recordset and connection are closed only if
' they exist and are still open, and the cursor is restored.
ErrorRoutine:
        ErrMod.VisErr("frmNOTrygdRegning.VisData23")
        If rsHandler IsNot Nothing AndAlso rsHandler.State <> ADODB.ObjectStateEnum.adStateClosed Then
            rsHandler.Close()
        End If
        rsHandler = Nothing
        If cnHandler IsNot Nothing AndAlso cnHandler.State <> ADODB.ObjectStateEnum.adStateClosed Then
            cnHandler.Close()
        End If
        cnHandler = Nothing
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
