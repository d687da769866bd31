' Loads the journal lines for one claim type into the settlement form's grid, fills the header
' controls and shows the fee totals. With no existing claim (RegnID 0) it builds a query for lines
' of the patient that are not yet on a claim. That query is filtered by the chosen coverage,
' direct-settlement mode, the free-card checkbox, an optional treatment date and the reversed-line
' option. With an existing claim it first reads the TKassen header linked to that journal row and
' copies it into the form, then queries the lines carrying the header's TVRID. Each line fills a
' row of arrGrid, is marked included or excluded against m_IkkeTaMed, and adds to the form totals
' m_Hon, m_Ref, m_Egen and m_Dekning before the grid is bound to TDBGrid.
Option Strict Off
Option Explicit On

Imports OPUS.Original
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports RALLAVIK.UI.General
Imports ADODB
Imports Rallavik.Common
Imports Rallavik.ERecept
Imports RALLAVIK.UI.Main.GalbemexLink
Imports RALLAVIK.UI.Main.Helfo
Imports RALLAVIK.UI.Main.AutoReader
Imports C1.Win.C1TrueDBGrid


Namespace Global.OPUS.Original
Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' RegnType is the claim type: it is matched against the journal's Fordeling column and, as
    ''' aRef, picks the header and fee rules. _Dato is an optional treatment-date filter. KeepIDC10
    ''' stops the diagnosis fields from being cleared, but only for claim types that fall into the
    ''' new-claim Case Else.
    ''' </summary>
    Private Sub VisData25(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)

        Dim q As String
        Dim i As String = ""
        Dim s As String = ""
        Dim t As String = ""
        Dim v As String = ""
        Dim AdoCon As ADODB.Connection
        Dim Rs As Recordset
        Dim Rs2 As Recordset
        Dim Tall As Long
        Dim Tall2 As Long
        Dim HonorarForEgenandel As Double
        Dim HonorarFør80 As Double
        Dim Diff As Double
        Dim inc As Boolean
        Dim sCodeX As String = ""
        Dim sTann As String = ""

        ' Any runtime error jumps to ERR_Renamed, which closes whatever recordsets and connection
        ' are still open and reports the error.
        On Error GoTo ERR_Renamed
        Dim Oppgjor As Microsoft.VisualBasic.Collection
        Dim aRef As Integer

        ' aRef is the Integer copy of RegnType that every later comparison uses, whether against
        ' RefType08 members or against literal type numbers such as 9 or 500.
        aRef = RegnType

        ' A value that is not a date, for example "abc", becomes empty. The date filter below is
        ' then skipped instead of failing in CDate.
        If Not IsDate(_Dato) Then
            _Dato = ""
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Oppgjor gathers the TSID of every included line. After the loop it is turned into a CSV
        ' list for the type 4 grant-date lookup.
        Oppgjor = New Microsoft.VisualBasic.Collection

        ' OK stays disabled until the line loop meets at least one included line.
        cmdOK.Enabled = False

        ' Every header control is reset first, so values from a previously shown claim or type
        ' never carry over into this one.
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
        ' DoEvents lets the form repaint the cleared controls before the database work blocks the
        ' UI thread.
        Application.DoEvents()

        ' The method opens its own connection, using the connection string of the shared
        ' UpgradeSupport connection. It closes it on every exit path: early exit, normal end and
        ' the error handler.
        AdoCon = New ADODB.Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()

        ' RegnID 0 means a new claim, so lines are gathered from unbilled journal entries.
        ' Otherwise an existing claim header is loaded.
        If RegnID = 0 Then
            ' ingen eksisterende ref.
            If aRef = 7 Or aRef = 18 Then
                ' For claim types 7 and 18 the HPR number is taken from the actor on the patient's
                ' referral.
                txtHPR.Text = Norsk.GetCustomerHPRNumber(Norsk.GetCustomerActorIDFromReferral())
            End If
            Select Case aRef
                ' Type 0 means no claim type is chosen. The method closes the connection, restores
                ' the cursor and leaves with the grid unchanged.
                Case 0
                    AdoCon.Close()
                    AdoCon = Nothing
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                Case 7, 16, 18

                    '...sjekk ICD10 i forrige fornyelse/epikrise
                    arrGrid.ReDim(0, 0, 0, 12)
                    ' This reads the patient's journal entries of the given code that have an
                    ' ICD10 value, newest first. Only the first row is used, so the most recent
                    ' diagnosis pre-fills the fields. If none exists, the fields stay as they
                    ' were.
                    Rs2 = New ADODB.Recordset
                    q = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    Rs2.Open(q, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not Rs2.EOF Then
                        txtICD10.Text = BStr(Rs2.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(Rs2.Fields("Tekst").Value)
                    End If

                    ' For type 7 the line filter t requires Refusjon to equal the ItemData of the
                    ' selected coverage level, or 0 when no level is selected.
                    If aRef = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            t = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            t = " AND Refusjon = 0"
                        End If
                        ' The part-settlement number is the last number stored for this patient,
                        ' type and coverage, plus one. The direct-settlement and invoice variants
                        ' use separate counters. For example, a last number of 2 shows 3. Only
                        ' IS2025 assigns Tall, so for any other system Tall is still 0 and the
                        ' field shows 1.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2025
                                        Tall = Norsk.SisteTDelOppgjorNummer25(GLBPID, lRID, 0, aRef, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(Tall + 1)
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2025
                                        Tall = Norsk.SisteTDelRegningNummer25(GLBPID, lRID, 0, aRef, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(Tall + 1)
                            End If
                        End If
                    End If

                    '... 18.05.2009 kontroll av forhøyet ers

                    If aRef = 18 Then
                        ' For type 18, a selected coverage whose ItemData is 100 restricts lines
                        ' to nonzero ForhojdErs, and any other selection to zero ForhojdErs. With
                        ' nothing selected t stays empty and no such filter applies.
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            If (VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100) Then
                                t = " AND ForhojdErs <> 0"
                            Else
                                t = " AND ForhojdErs = 0"
                            End If
                        End If
                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2025
                                        Tall = Norsk.SisteTDelOppgjorNummer25(GLBPID, lRID, 0, aRef, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(Tall + 1)
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2025
                                        Tall = Norsk.SisteTDelRegningNummer25(GLBPID, lRID, 0, aRef, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(Tall + 1)
                            End If
                        End If
                    End If

                    ' Type 16 has no coverage list, so its counter is always looked up at refund
                    ' level Ref0.
                    If aRef = 16 Then
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2025
                                    Tall = Norsk.SisteTDelOppgjorNummer25(GLBPID, lRID, 0, aRef, Norsk.OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = CStr(Tall + 1)
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2025
                                    Tall = Norsk.SisteTDelRegningNummer25(GLBPID, lRID, 0, aRef, Norsk.OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = CStr(Tall + 1)
                        End If
                    End If

                ' All other types clear the diagnosis unless KeepIDC10 is set. They call the 2025
                ' counter functions directly, without checking InsuranceSystem.
                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)
                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If
                    If DirekteOppgjor Then
                        Tall = Norsk.SisteTDelOppgjorNummer25(GLBPID, lRID, 0, aRef, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = CStr(Tall + 1)
                    Else
                        Tall = Norsk.SisteTDelRegningNummer25(GLBPID, lRID, 0, aRef, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = CStr(Tall + 1)
                    End If
            End Select

            ' s filters on Debitering. In direct settlement, free-card types 9, 11, 12 and 18 with
            ' the free-card box checked take 'F' lines that have FKHon; every other case takes 'D'
            ' lines. UseFrikort records which case was chosen.
            If DirekteOppgjor Then
                If aRef = 9 Or aRef = 11 Or aRef = 12 Or aRef = RefType08.REF18 Then
                    If chkFrikort08(aRef).CheckState Then
                        s = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        UseFrikort = True
                    Else
                        s = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    s = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
                If aRef = 9 Or aRef = 11 Or aRef = 12 Or aRef = RefType08.REF18 Then
                    If chkFrikort08(aRef).CheckState Then
                        s = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        s = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    s = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If

            ' The date filter i depends on the length of _Dato. A 16-character value with hours
            ' and minutes selects a one-minute window, from that minute up to but not including
            ' the next. A 10-character date selects one calendar day up to the next midnight. Any
            ' other date form uses DataKonv.sqlDato bounds from 00:00:01 to 23:59:59 of that day.
            If _Dato <> "" Then
                If VB.Len(_Dato) = 16 Then

                    i = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120) AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd(DateInterval.Minute, 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"

                ElseIf Len(_Dato) = 10 Then

                    i = " AND (BehDato >= CONVERT(nchar(10), '" & Format(CDate(_Dato), "yyyy-MM-dd") & "', 104) AND BehDato < CONVERT(nchar(10), '" & Format(DateAdd(DateInterval.Day, 1, CDate(_Dato)), "yyyy-MM-dd") & "', 104))"

                Else
                    i = " AND (BehDato > " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & DataKonv.sqlDato(CDate(_Dato), False, "23:59:59") & ")"
                End If
            End If

            ' v filters on OrgKode according to TaMedLinjer: all lines, only lines without
            ' OrgKode, or only lines with OrgKode.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    v = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    v = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    v = " AND (NOT (OrgKode IS NULL)) "
            End Select

            ' Candidate lines belong to this RID and patient, and to the provider when lBID is
            ' set. They must have a positive code, carry Hon or FKHon, and have Fordeling matching
            ' RegnType. They must also be on no claim yet (TVRID null), have a status outside P,
            ' STP and STU, and belong to the same insurance system.
            q = "SELECT * FROM Journal WHERE "
            If lBID > 0 Then
                q = q & "BID = " & lBID & " AND "
            End If
            q = q & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & s & t & i & v & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP','STU')) AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)

            ' A date filter orders lines by treatment time (BehDato); otherwise they are ordered
            ' by the journal date.
            If _Dato <> "" Then
                q = q & " ORDER BY BehDato"
            Else
                q = q & " ORDER BY Dato"
            End If
        Else

            ' For an existing claim, the header is the TKassen row that the journal row RegnID
            ' points to through its TVRID.
            q = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & CStr(RegnID)
            Rs = New ADODB.Recordset
            Rs.Open(q, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If (Not Rs.EOF) Then

                ' lTVRID is set from the header when it is found and cleared otherwise. It drives
                ' the line query at the end of this branch.
                lTVRID = CInt(DataKonv.IkkeNullTall(Rs.Fields("ID").Value))

                Select Case aRef
                    Case 0
                        Rs.Close()
                        Rs = Nothing
                        AdoCon.Close()
                        AdoCon = Nothing
                        Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    ' These types copy the full header into the form: diagnosis, new-patient flag,
                    ' previous dentist, free-card date and office, HPR, right and giro options,
                    ' part-settlement data and the final-settlement flag.
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24

                        arrGrid.ReDim(0, 0, 0, 12)
                        txtDiagnose.Text = CStr(DataKonv.IkkeNull(Rs.Fields("PasDiagnose").Value))
                        txtICD10.Text = CStr(DataKonv.IkkeNull(Rs.Fields("PasICD10").Value))
                        If Rs.Fields("NyPasient").Value = True Then
                            chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        txtForrigeTannlege.Text = CStr(DataKonv.IkkeNull(Rs.Fields("PasForrigeTannlege").Value))
                        cboEgenandelDato.Text = CStr(DataKonv.IkkeNull(Rs.Fields("PasFriKortDato").Value))
                        txtEgenandelTK.Text = CStr(DataKonv.IkkeNull(Rs.Fields("PasFrikortTrygdekontor").Value))
                        txtHPR.Text = BStr(Rs.Fields("HPR").Value)

                        ' Rettighet 0 selects option 1 and any other value selects option 0.
                        ' DirekteGiro uses the same mapping, but only outside direct settlement.
                        If Rs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If Not DirekteOppgjor Then
                            If Rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        ' q briefly holds the stored part-settlement number. It is overwritten
                        ' later by the line query.
                        q = CStr(DataKonv.IkkeNull(Rs.Fields("DelOppgjorNr").Value))
                        txtDeloppgjørNummer.Text = q
                        txtBeløpTidligereFakturert.Text = CStr(DataKonv.IkkeNullTall(Rs.Fields("DelOppgjorTidlFakturert").Value))
                        If IsDate(Rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = Rs.Fields("DelOppgjorTidlDato").Value
                        End If

                        chkSluttOppgjor.Checked = Rs.Fields("SluttRegning").Value

                    ' Type 7 restores the part-settlement data, diagnosis, HPR and options, but
                    ' not the new-patient, dentist, free-card or final-settlement fields.
                    Case RefType08.REF07

                        arrGrid.ReDim(0, 0, 0, 12)

                        q = CStr(DataKonv.IkkeNull(Rs.Fields("DelOppgjorNr").Value))
                        txtDeloppgjørNummer.Text = q
                        txtBeløpTidligereFakturert.Text = CStr(DataKonv.IkkeNullTall(Rs.Fields("DelOppgjorTidlFakturert").Value))
                        If IsDate(Rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(Rs.Fields("DelOppgjorTidlDato").Value)
                        End If
                        txtDiagnose.Text = CStr(DataKonv.IkkeNull(Rs.Fields("PasDiagnose").Value))
                        txtICD10.Text = CStr(DataKonv.IkkeNull(Rs.Fields("PasICD10").Value))
                        txtHPR.Text = BStr(Rs.Fields("HPR").Value)

                        If Rs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If Not DirekteOppgjor Then
                            If Rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                    ' Remaining types leave out the previously invoiced amount as well.
                    Case Else

                        arrGrid.ReDim(0, 0, 0, 12)

                        q = CStr(DataKonv.IkkeNull(Rs.Fields("DelOppgjorNr").Value))
                        txtDeloppgjørNummer.Text = q
                        If IsDate(Rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(Rs.Fields("DelOppgjorTidlDato").Value)
                        End If
                        txtDiagnose.Text = CStr(DataKonv.IkkeNull(Rs.Fields("PasDiagnose").Value))
                        txtICD10.Text = CStr(DataKonv.IkkeNull(Rs.Fields("PasICD10").Value))
                        txtHPR.Text = BStr(Rs.Fields("HPR").Value)

                        If Rs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If Not DirekteOppgjor Then
                            If Rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                End Select

                ' Once a header is loaded, the coverage lists and secretary checkboxes are locked,
                ' so the loaded claim's lines cannot be re-filtered.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                txtMerknad.Text = BStr(Rs.Fields("Merknad").Value)

                If RegnID > 0 Then
                    If DirekteOppgjor Then

                        '...er rutinen lest fra startVindu?
                        FillNoBehForm(Rs.Fields("RegningType").Value)
                        Dim lResult As Long
                        lResult = Norsk.GetBehFormIDFraKode(BStr(Rs.Fields("BehForm").Value))
                        For Tall = 0 To cboBehForm.Items.Count - 1
                            If VB6.GetItemData(cboBehForm, Tall) = lResult Then
                                cboBehForm.SelectedIndex = Tall
                                Select Case Norsk.GetBehFormKodeFraID(lResult)
                                    Case "1"
                                        txtSykdomslistepunkt.Text = BStr(Rs.Fields("Sykdomslistepunkt").Value)
                                    Case Else
                                        txtSykdomslistepunkt.Text = ""
                                End Select
                                Exit For
                            End If
                        Next Tall
                    ElseIf RegnType = 3 Then

                        ' Outside direct settlement, claim type 3 always shows the stored
                        ' Sykdomslistepunkt and other types clear it.
                        txtSykdomslistepunkt.Text = BStr(Rs.Fields("Sykdomslistepunkt").Value)
                    Else
                        txtSykdomslistepunkt.Text = ""
                    End If

                    ' Type 4 shows the occupational frame with the stored teeth and, when it is a
                    ' valid date, the grant date.
                    If aRef = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(Rs.Fields("Tenner").Value)
                        If IsDate(Rs.Fields("Tilsagndato").Value) Then
                            cboYrkeVedtakDato.Value = Rs.Fields("Tilsagndato").Value
                        End If
                    End If

                End If

            Else
                ' When no header is found, lTVRID becomes 0 and the following line query looks for
                ' lines with TVRID 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            Rs.Close()
            Rs = Nothing

            ' Lines of the existing claim are all journal rows carrying its TVRID in the same
            ' insurance system, apart from the three listed codes.
            q = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & CStr(lTVRID) & " AND Kode NOT IN (32000,32001,22400)"
        End If

        ' Tall is the grid row index and is reset to 0 here. The form totals are zeroed so that
        ' each call sums only the lines shown now.
        Tall = 0
        arrGrid.ReDim(0, 0, 0, 12)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        Application.DoEvents()

        ' The recordset is forward-only and read-only because the lines are read once, in query
        ' order.
        Rs = New ADODB.Recordset
        Rs.Open(q, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not Rs.EOF Then

            Do While Not Rs.EOF

                ' Type 500 grows the grid with ReDim per row instead of AppendRows. It fills no
                ' tooth column and computes no patient share in column 11.
                If aRef = 500 Then
                    arrGrid.ReDim(0, Tall, 0, 12)
                    arrGrid(Tall, 0) = DataKonv.IkkeNullTall(Rs.Fields("ID").Value)
                    inc = True
                    arrGrid(Tall, 1) = "+"
                    ' A line whose ID appears in m_IkkeTaMed is marked "-" and left out of every
                    ' total, but it still shows in the grid. v is reused as the loop variable; its
                    ' filter text is no longer needed.
                    For Each v In m_IkkeTaMed
                        If v = arrGrid(Tall, 0) Then
                            arrGrid(Tall, 1) = "-"
                            inc = False
                            Exit For
                        End If
                    Next
                    If inc Then
                        cmdOK.Enabled = True
                    End If

                    ' Column 2 shows "s" when the line carries a TSID greater than 0.
                    If DataKonv.IkkeNullTall(Rs.Fields("TSID").Value) > 0 Then
                        arrGrid(Tall, 2) = "s"
                    End If

                    arrGrid(Tall, 3) = GetProviderNo(CInt(Rs.Fields("BID").Value))
                    ' Column 4 shows the treatment date, falling back to the journal date when
                    ' BehDato is null.
                    q = Format(DataKonv.IkkeNull(Rs.Fields("BehDato").Value), "Short Date")
                    If q = "" Then
                        q = Format(DataKonv.IkkeNull(Rs.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(Tall, 4) = q

                    ' Column 8 uses the print text when it is present, otherwise the journal text,
                    ' cut to 60 characters.
                    If IsDBNull(Rs.Fields("UtskTekst").Value) Then
                        arrGrid(Tall, 8) = VB.Left(DataKonv.IkkeNull(Rs.Fields("Tekst").Value), 60)
                    Else
                        arrGrid(Tall, 8) = VB.Left(DataKonv.IkkeNull(Rs.Fields("UtskTekst").Value), 60)
                    End If
                    ' Column 9 and m_Hon take FKHon2 as stored, without the rounding applied to
                    ' other types.
                    HonorarFør80 = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)
                    If HonorarFør80 <> 0 Then
                        arrGrid(Tall, 9) = HonorarFør80
                        If inc Then
                            m_Hon = m_Hon + HonorarFør80
                        End If
                    End If
                    ' The refund comes from FKHon in direct settlement and from FKHon1 otherwise.
                    ' It fills column 10 and adds to both m_Ref and m_Dekning.
                    If DirekteOppgjor Then
                        HonorarForEgenandel = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                    Else
                        HonorarForEgenandel = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                    End If
                    If HonorarForEgenandel <> 0 Then
                        arrGrid(Tall, 10) = HonorarForEgenandel
                        If inc Then
                            m_Ref = m_Ref + HonorarForEgenandel
                        End If
                    End If
                    q = CStr(DataKonv.IkkeNull(Rs.Fields("TakstIDRef").Value))
                    sCodeX = DataKonv.IkkeNull(Rs.Fields("TakstIDRef").Value)
                    arrGrid(Tall, 6) = q
                    Diff = 0
                    ' Column 7 shows the CodeX count only for codes whose rate uses a number of
                    ' units, and only when that count is above 1.
                    If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(Rs.Fields("Kode").Value))) Then
                        Diff = DataKonv.IkkeNullTall(Rs.Fields("CodeX").Value)
                    End If
                    If Diff > 1 Then
                        arrGrid(Tall, 7) = Diff
                    End If
                    If inc Then
                        m_Dekning = m_Dekning + HonorarForEgenandel
                    End If

                Else

                    arrGrid.AppendRows()
                    arrGrid(Tall, 0) = DataKonv.IkkeNullTall(Rs.Fields("ID").Value)

                    inc = True
                    arrGrid(Tall, 1) = "+"
                    For Each v In m_IkkeTaMed
                        If v = arrGrid(Tall, 0) Then
                            arrGrid(Tall, 1) = "-"
                            inc = False
                            Exit For
                        End If
                    Next
                    If inc Then
                        cmdOK.Enabled = True
                        ' Included lines with a TSID add it to Oppgjor. The type 4 grant lookup
                        ' after the loop reads this collection.
                        Diff = DataKonv.IkkeNullTall(Rs.Fields("TSID").Value)
                        If Diff > 0 Then
                            UpdateCollection(Oppgjor, Diff, True)
                        End If
                    End If

                    If DataKonv.IkkeNullTall(Rs.Fields("TSID").Value) > 0 Then
                        arrGrid(Tall, 2) = "s"
                    End If

                    arrGrid(Tall, 3) = GetProviderNo(CInt(Rs.Fields("BID").Value))
                    q = Format(DataKonv.IkkeNull(Rs.Fields("BehDato").Value), "Short Date")
                    If q = "" Then
                        q = Format(DataKonv.IkkeNull(Rs.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(Tall, 4) = q
                    arrGrid(Tall, 5) = DataKonv.IkkeNull(Rs.Fields("Tann").Value)
                    q = CStr(DataKonv.IkkeNull(Rs.Fields("TakstIDRef").Value))
                    sCodeX = DataKonv.IkkeNull(Rs.Fields("TakstIDRef").Value)
                    arrGrid(Tall, 6) = q
                    Diff = 0
                    If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(Rs.Fields("Kode").Value))) Then
                        Diff = DataKonv.IkkeNullTall(Rs.Fields("CodeX").Value)
                    End If
                    If Diff > 1 Then
                        arrGrid(Tall, 7) = Diff
                    End If

                    If IsDBNull(Rs.Fields("UtskTekst").Value) Then
                        arrGrid(Tall, 8) = VB.Left(DataKonv.IkkeNull(Rs.Fields("Tekst").Value), 60)
                    Else
                        arrGrid(Tall, 8) = VB.Left(DataKonv.IkkeNull(Rs.Fields("UtskTekst").Value), 60)
                    End If

                    If DirekteOppgjor Then
                        HonorarForEgenandel = DataKonv.IkkeNullTall(Rs.Fields("FKHon").Value)
                    Else
                        HonorarForEgenandel = DataKonv.IkkeNullTall(Rs.Fields("FKHon1").Value)
                    End If

                    If HonorarForEgenandel <> 0 Then
                        arrGrid(Tall, 10) = HonorarForEgenandel
                        If inc Then
                            m_Ref = m_Ref + HonorarForEgenandel
                        End If
                    End If

                    ' For lines at refund level Ref50, FKHon2 is rounded to a whole number unless
                    ' the code is NPE1. For example, 123.6 becomes 124. Math.Round rounds halves
                    ' to even, so 122.5 becomes 122.
                    If Rs.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        If sCodeX.ToUpper = "NPE1".ToUpper Then    'Nyeproteseregel (NPE1)
                            HonorarFør80 = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)
                        Else
                            HonorarFør80 = Math.Round(DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value))
                        End If
                    Else
                        HonorarFør80 = DataKonv.IkkeNullTall(Rs.Fields("FKHon2").Value)
                    End If

                    If HonorarFør80 <> 0 Then
                        arrGrid(Tall, 9) = HonorarFør80
                        If inc Then
                            m_Hon = m_Hon + HonorarFør80
                        End If
                    End If

                    ' For types that are not free-card types, only type 9 gets a patient share in
                    ' column 11: the rounded FKHon2 minus the refund, or the unrounded FKHon2 for
                    ' NPE1. For example, FKHon2 300.4 and refund 200 give 100.
                    If Not Norsk.IsFrikortRef24(aRef, "") Then

                        If aRef = 9 Then
                            If sCodeX.ToUpper = "NPE1".ToUpper Then      'Nyeproteseregel (NPE1)
                                Dim rr = HonorarFør80 - HonorarForEgenandel
                                Diff = rr
                            Else
                                Dim rr = Math.Round(HonorarFør80) - HonorarForEgenandel
                                Diff = rr
                            End If
                        Else
                            Diff = 0
                        End If
                        If Diff <> 0 Then
                            arrGrid(Tall, 11) = Diff
                            If inc Then
                                m_Egen = m_Egen + Diff
                            End If
                        End If
                    Else    'frikortregning

                        ' For free-card types, 'F' lines have no patient share. For other lines
                        ' the share is FKHon2 minus the refund, set back to 0 for types 11 and 12
                        ' with codes 705, 706 or 707, and always for type 18.
                        If BStr(Rs.Fields("Debitering").Value) = "F" Then
                            Diff = 0
                        Else
                            If sCodeX.ToUpper = "NPE1".ToUpper Then      'Nyeproteseregel (NPE1)
                                Dim rr = HonorarFør80 - HonorarForEgenandel
                                Diff = rr
                            Else
                                Dim rr = Math.Round(HonorarFør80) - HonorarForEgenandel
                                Diff = rr
                            End If

                            If aRef = 11 Or aRef = 12 Then
                                If sCodeX = "705" Or sCodeX = "706" Or sCodeX = "707" Then
                                    Diff = 0
                                End If
                            ElseIf aRef = RefType08.REF18 Then
                                Diff = 0
                            End If
                        End If
                        If Diff <> 0 Then
                            arrGrid(Tall, 11) = Diff
                            If inc Then
                                m_Egen = m_Egen + Diff
                            End If
                        End If

                    End If

                    ' Column 12 holds the result of Norsk.Check_GyldigKombinasjon for this code.
                    ' Direct settlement passes the selected lstDato entry text, and only when the
                    ' list has entries; otherwise the journal date is passed.
                    If DirekteOppgjor Then
                        '....dato returnerer strengen (Datolisten) ikke bare dato
                        If lstDato.Items.Count > 0 Then
                            arrGrid(Tall, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, sCodeX, lstDato.SelectedItem.ToString(), InsuranceSystem, DirekteOppgjor, CInt(Rs.Fields("ID").Value), False)
                        End If
                    Else
                        arrGrid(Tall, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, sCodeX, CStr(Rs.Fields("Dato").Value), InsuranceSystem, DirekteOppgjor, CInt(Rs.Fields("ID").Value), False)
                    End If

                    'OPP001
                    If aRef = 9 Or aRef = 11 Or aRef = 12 Or aRef = RefType08.REF18 Then
                        ' With the free-card box checked, a new claim takes m_FrikortDato as the
                        ' free-card date when it is later than OADate 0, and looks up the office
                        ' from the patient's free-card number. m_Dekning then adds FKHon2 instead
                        ' of the refund. These controls are set again for every line.
                        If chkFrikort08(aRef).Checked Then
                            If RegnID = 0 AndAlso m_FrikortDato > Date.FromOADate(0) Then
                                cboEgenandelDato.Value = m_FrikortDato
                                If UpgradeSupport.objPas.PasFKNr <> "" Then HentTK2(CInt(UpgradeSupport.objPas.PasFKNr))
                            End If
                            If inc Then
                                m_Dekning = m_Dekning + HonorarFør80
                            End If
                        Else
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If inc Then
                                m_Dekning = m_Dekning + HonorarForEgenandel
                            End If
                        End If
                    Else
                        cboEgenandelDato.Value = Nothing
                        txtEgenandelTK.Text = ""
                        If inc Then
                            m_Dekning = m_Dekning + HonorarForEgenandel
                        End If
                    End If

                    ' For type 4, tooth numbers above 0 are joined with commas in sTann. For
                    ' example, teeth 11 and 21 give "11,21".
                    If aRef = RefType08.REF04 Then
                        If BNum(Rs.Fields("Tann").Value) > 0 Then
                            If Tall = 0 Then
                                sTann = CStr(Rs.Fields("Tann").Value)
                            ElseIf sTann = "" Then
                                sTann = CStr(Rs.Fields("Tann").Value)
                            Else
                                sTann = sTann + ("," & Rs.Fields("Tann").Value)
                            End If
                        End If
                    End If

                    ' For these claim types, when Hon is below (RefBel − RefHon) × count, column
                    ' 11 is replaced by (FKHon2 − refund) × count and that amount replaces the
                    ' line's share in m_Egen. The count is CodeX where the rate uses a number of
                    ' units, otherwise 1. With count 3, FKHon2 200 and FKHon 150 this gives 150.
                    If aRef = 9 Or aRef = 11 Or aRef = 12 Or aRef = RefType08.REF18 Then
                        Dim i2 As Integer
                        If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(Rs.Fields("Kode").Value))) And DataKonv.IkkeNullTall(Rs.Fields("CodeX").Value) > 1 Then
                            ' The count comes from CodeX only when the rate uses units and CodeX
                            ' exceeds 1, so for example 3 multiplies by 3. Otherwise the count is
                            ' 1.
                            i2 = CInt(CStr(Rs.Fields("CodeX").Value))
                        Else
                            i2 = 1
                        End If
                        If BNum(Rs.Fields("Hon").Value) < ((Rs.Fields("RefBel").Value - Rs.Fields("RefHon").Value) * i2) Then
                            ' DiffForrige is the column 11 share computed above for this line,
                            ' possibly 0. Subtracting it keeps each line counted once in m_Egen.
                            Dim DiffForrige As Double = Diff
                            If DirekteOppgjor Then
                                Diff = (BNum(Rs.Fields("FKHon2").Value) - BNum(Rs.Fields("FKHon").Value)) * i2
                            Else
                                Diff = (BNum(Rs.Fields("FKHon2").Value) - BNum(Rs.Fields("FKHon1").Value)) * i2
                            End If
                            ' When the recomputed amount is 0, column 11 and m_Egen keep the
                            ' earlier share for this line.
                            If Diff <> 0 Then
                                arrGrid(Tall, 11) = Diff
                                If inc Then
                                    m_Egen = m_Egen - DiffForrige + Diff
                                End If
                            End If
                        End If
                    End If

                End If

                ' Tall2 counts the lines for the label, while Tall is the next grid row index.
                Tall2 = Tall2 + 1

                Tall = Tall + 1
                ' DoEvents once per line keeps the form responsive while long claims load.
                Application.DoEvents()

                Rs.MoveNext()

            Loop
            ' The line count and three totals are shown: Sum2 the FKHon2 total, Sum3 the refund
            ' total and Sum4 the patient share. m_Dekning is not displayed here.
            lblLinjer.Text = "Antall linjer: " & Tall2
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)
            Select Case aRef
                ' These types need no work after the loop.
                Case RefType08.REF03, RefType08.REF05, RefType08.REF06, RefType08.REF07, RefType08.REF08, RefType08.REF09, RefType08.REF10, RefType08.REF11, RefType08.REF12, RefType08.REF13, RefType08.REF14, RefType08.REF15, RefType08.REF16, RefType08.REF17, RefType08.REF18, RefType08.REF19, RefType08.REF20, RefType08.REF21, RefType08.REF22, RefType08.REF23, RefType08.REF24, 500
                ' For a new type 4 claim only, the latest grant date and supplementary-application
                ' date are looked up from the collected TSIDs. A result that is not a date leaves
                ' those boxes unchanged. The collected teeth fill the teeth field only when it is
                ' still empty.
                Case RefType08.REF04
                    If RegnID <> 0 Then
                        Exit Select
                    End If
                    frameYrke.Visible = True
                    q = CSVFromCol(Oppgjor)
                    If q <> "" Then
                        v = Norsk.SisteDatoTilsagnStonadBidrag(False, q)
                        If IsDate(v) Then
                            chkVedtakTilsagn.Checked = True
                            cboDatoVedtakTilsagn.Value = CDate(v)
                            cboYrkeVedtakDato.Value = CDate(v)
                        End If
                        v = Norsk.SisteDatoTilsagnStonadBidrag(True, q)
                        If IsDate(v) Then
                            chkTilleggssøknad.Checked = True
                            cboDatoVedtakTilleggssøknad.Value = CDate(v)
                        End If
                    End If
                    If sTann <> "" And txtYrkeTenner.Text = "" Then
                        txtYrkeTenner.Text = sTann
                    End If
                Case Else
            End Select
        Else
            ' When no line matches, the grid is emptied and OK stays disabled.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If

        Rs.Close()
        Rs = Nothing
        AdoCon.Close()
        AdoCon = Nothing

        ' The IS2025 column layout is set before binding and the column widths are adjusted after
        ' Rebind. Other insurance systems skip both steps.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2025
                IniGridCols13(aRef)
        End Select

        ' FetchRowStyles makes TDBGrid raise its FetchRowStyle event for every row when the new
        ' data is bound.
        TDBGrid.FetchRowStyles = True
        uKurr = ""
        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2025
                ResizeGridCols13(aRef)
        End Select
        Windows.Forms.Cursor.Current = Cursors.Default
        Application.DoEvents()
        Exit Sub

' The handler closes only objects whose State has the open bit set, so it works whether the error
' came before or after each Open. It then restores the cursor and reports the error with this
' method's name.
ERR_Renamed:
        If Not Rs Is Nothing AndAlso (Rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then Rs.Close()
        If Not Rs2 Is Nothing AndAlso (Rs2.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then Rs2.Close()
        If Not AdoCon Is Nothing AndAlso (AdoCon.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then AdoCon.Close()
        Rs = Nothing
        Rs2 = Nothing
        AdoCon = Nothing
        Windows.Forms.Cursor.Current = Cursors.Default
        ErrMod.VisErr("frmNOTrygdRegning.VisData25")

    End Sub

End Class
End Namespace
