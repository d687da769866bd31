' Fills the trygd bill form for the 2024 insurance system from Journal lines and shows them in
' TDBGrid. It clears the form and then picks one of two paths. With RegnID 0 it builds a filtered
' query for lines not yet attached to a bill (TVRID IS NULL). Otherwise it reads the TKassen
' header linked through the journal row RegnID, and then the lines carrying that TVRID. Each line
' is copied into the 13-column arrGrid with fee, refund and patient-share columns, and included
' lines are summed into the m_ totals. The grid is bound after IniGridCols13 and resized with
' ResizeGridCols13 after Rebind.
Imports OPUS.Original
Imports Microsoft.VisualBasic.Compatibility
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Namespace Global.OPUS.Original
Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' RegnType selects the Fordeling value and the bill kind. _Dato, when it is a valid date,
    ''' narrows new-bill lines to one minute, one day or one day-range, depending on its length.
    ''' KeepIDC10 keeps the diagnosis fields in the generic new-bill branch. Errors jump to
    ''' vis_feil, which reports the error and closes whatever ADO objects are still open.
    ''' </summary>
    Private Sub VisData24(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
        Dim SQL As String = ""
        Dim sDebitering As String = ""
        Dim sProtID As String = ""
        Dim sDato As String = ""
        Dim sLinje As String = ""
        Dim i As Long
        Dim iAnt As Integer
        Dim iX As Long
        Dim iLinjer As Long
        Dim vID As Object
        Dim cnMain As ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim sCodeX As Long
        Dim nTKFraRef As Double
        Dim nTKEgen As Double
        Dim dHon As Double
        Dim bOK As Boolean
        Dim sTanner As String = ""
        Dim sTakst As String = ""
        On Error GoTo vis_feil

        Dim TilsagnModell As Integer
        Dim arrGridTSIDCol As Collection

        ' TilsagnModell only receives a copy of RegnType here.
        TilsagnModell = RegnType

        ' An unparsable date string is blanked, so every later date filter and the BehDato
        ' ordering are skipped instead of CDate raising an error.
        If Not IsDate(_Dato) Then _Dato = ""

        ' The wait cursor and the cleared controls are shown before any query runs. The DoEvents
        ' call below lets them repaint first.
        Cursor.Current = Cursors.WaitCursor
        ' arrGridTSIDCol gathers the TSID of every included line. For a new Yrkesskadetrygd bill
        ' those IDs are later turned into a CSV to look up approval dates.
        arrGridTSIDCol = New Collection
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
        ' Partial settlement starts checked, and its number box starts blank. The box is refilled
        ' below only when a next number is computed or read from an existing header.
        chkDeloppgjør.Checked = True
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Text = ""
        txtBeløpTidligereFakturert.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""
        lblLinjer.Text = ""

        System.Windows.Forms.Application.DoEvents()

        ' A separate connection is opened from AdoCon's connection string. Every exit path closes
        ' it, including the early exits for type _0 and the error handler.
        cnMain = New ADODB.Connection
        cnMain.ConnectionString = AdoCon.ConnectionString
        cnMain.Open()
        ' RegnID 0 means a new bill or settlement is being composed. Any other value is treated as
        ' the journal ID of an existing one, whose header is read from TKassen.
        If RegnID = 0 Then

            ' KOMBINERT FRIKORT 08
            If RegnType = OpusNRefType08.Kombinert Or RegnType = OpusNRefType08.FrikortRef Then
                ' For combined and frikort-referral bills the HPR field is filled from the actor
                ' found through the referral before the type-specific setup runs.
                txtHPR.Text = GetCustomerHPRNumber(GetCustomerActorIDFromReferral)
            End If

            Select Case RegnType
                ' Type _0 leaves the form cleared and returns at once, without a grid query.
                Case OpusNRefType08._0 ' 0 = Ikke bruk denne!
                    cnMain.Close()
                    Cursor.Current = Cursors.Default
                    Exit Sub

                Case OpusNRefType08.Kombinert, OpusNRefType08.RefusjonKjedeHoved, OpusNRefType08.FrikortRef
                    ' Resets arrGrid to one row of columns 0..12 before the type-specific setup.
                    ' The row array is reset again before the main loop.
                    Me.arrGrid.ReDim(0, 0, 0, 12)
                    Dim rsScope As ADODB.Recordset
                    rsScope = New ADODB.Recordset
                    ' Prefills diagnosis and ICD10 from the newest journal entry of this patient
                    ' with code 29391 that has ICD10 set. Ordering by Dato DESC makes
                    ' EOF-check-then-read take the latest one. The form fields are left as they
                    ' are when none exists.
                    SQL = "Select ID, Tekst,ICD10 From Journal Where Kode=29391 And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    rsScope.Open(SQL, cnMain, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rsScope.EOF Then
                        txtICD10.Text = BStr(rsScope.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rsScope.Fields("Tekst").Value)
                    End If
                    ' For Kombinert, sProtID becomes a SQL fragment that restricts lines to the
                    ' selected coverage degree from lstDekningsgrad08's item data. With nothing
                    ' selected it restricts to Refusjon = 0.
                    If RegnType = OpusNRefType08.Kombinert Then
                        ' Legges til valgt dekningsgrad:
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            sProtID = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            sProtID = " AND Refusjon = 0"
                        End If
                        ' The next part number is the last stored number plus one. Settlements
                        ' (DirekteOppgjor) and bills keep separate sequences. Without a selected
                        ' coverage the number box stays blank. When InsuranceSystem is not IS2024,
                        ' i keeps its initial 0 and the box shows 1.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2024
                                        i = SisteTDelOppgjorNummer24(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = i + 1
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2024
                                        i = SisteTDelRegningNummer24(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = i + 1
                            End If
                        End If
                    End If
                    ' For FrikortRef, sProtID filters on ForhojdErs. Item data 100 keeps only
                    ' lines with a nonzero ForhojdErs, and any other selection keeps only lines
                    ' where it is zero. With nothing selected no ForhojdErs filter is added.
                    If RegnType = OpusNRefType08.FrikortRef Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                sProtID = " AND ForhojdErs <> 0"
                            Else
                                sProtID = " AND ForhojdErs = 0"
                            End If
                        End If
                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2024
                                        i = SisteTDelOppgjorNummer24(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = i + 1
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2024
                                        i = SisteTDelRegningNummer24(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = i + 1
                            End If
                        End If
                    End If

                    ' RefusjonKjedeHoved has no coverage list, so its part number is always looked
                    ' up under OpusNRefusion.Ref0.
                    If RegnType = OpusNRefType08.RefusjonKjedeHoved Then
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2024
                                    i = SisteTDelOppgjorNummer24(GLBPID, lRid, 0, RegnType, OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = i + 1
                        Else
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2024
                                    i = SisteTDelRegningNummer24(GLBPID, lRid, 0, RegnType, OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = i + 1
                        End If
                    End If
                ' All remaining types also use Ref0 for numbering. Unlike the cases above, this
                ' branch calls the numbering functions without checking InsuranceSystem. The
                ' diagnosis fields are cleared unless KeepIDC10 asks to keep them.
                Case Else
                    Me.arrGrid.ReDim(0, 0, 0, 12)
                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If
                    If DirekteOppgjor Then
                        i = SisteTDelOppgjorNummer24(GLBPID, lRid, 0, RegnType, OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = i + 1
                    Else
                        i = SisteTDelRegningNummer24(GLBPID, lRid, 0, RegnType, OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = i + 1
                    End If
            End Select

            ' Velger ut alle linjer for den aktuelle pasient som ikke er godkjent, foreløpig eller typeforskjellig:
            If DirekteOppgjor Then
                ' Picks lines by debit marking. With direct settlement and frikort checked, only
                ' 'F' lines that have FKHon are taken, otherwise only 'D' lines. Without direct
                ' settlement, frikort takes 'F' lines that have FKHon1, otherwise lines whose
                ' Debitering is NULL or empty. Only the direct-settlement branch sets UseFrikort.
                If RegnType = OpusNRefType08.Bidrag Or RegnType = OpusNRefType08.Egen Or RegnType = OpusNRefType08.Private Or RegnType = OpusNRefType08.FrikortRef Then
                    If chkFrikort08(RegnType).Checked Then
                        sDebitering = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        UseFrikort = True
                    Else
                        sDebitering = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    sDebitering = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
                If RegnType = OpusNRefType08.Bidrag Or RegnType = OpusNRefType08.Egen Or RegnType = OpusNRefType08.Private Or RegnType = OpusNRefType08.FrikortRef Then
                    If chkFrikort08(RegnType).Checked Then
                        sDebitering = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        sDebitering = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    sDebitering = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If

            If _Dato <> "" Then
                ' A 16-character value carries a time, so the window is that minute: BehDato from
                ' hh:mm:00 up to, but not including, the next minute.
                If Len(_Dato) = 16 Then
                    sDato = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120)" _
                                & " AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd(DateInterval.Minute, 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"
                ElseIf Len(_Dato) = 10 Then
                    sDato = " AND (BehDato >= CONVERT(nchar(10), '" & Format(CDate(_Dato), "yyyy-MM-dd") & "', 104)" _
                                & " AND BehDato < CONVERT(nchar(10), '" & Format(DateAdd(DateInterval.Day, 1, CDate(_Dato)), "yyyy-MM-dd") & "', 104))"
                Else
                    ' Any other date format falls back to sqlDato bounds between 00:00:01 and
                    ' 23:59:59 of that day. Both bounds are strict comparisons.
                    sDato = " AND (BehDato > " & sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & sqlDato(CDate(_Dato), False, "23:59:59") & ")"
                End If
            End If

            ' TaMedLinjer chooses between all lines, only lines without OrgKode, or only lines
            ' with an OrgKode. A value outside these three cases leaves sLinje empty, the same as
            ' Begge.
            Select Case TaMedLinjer
                Case LinjeTyper.Begge
                    sLinje = ""
                Case LinjeTyper.IkkeTilbakefort
                    sLinje = " AND (OrgKode IS NULL) "
                Case LinjeTyper.Tilbakefort
                    sLinje = " AND (NOT (OrgKode IS NULL)) "
            End Select
            SQL = "SELECT * FROM Journal WHERE "

            ' A positive lBID limits the lines to one provider. With 0 or less, lines from every
            ' provider are listed.
            If (lBID > 0) Then
                SQL = SQL & "BID = " & CStr(lBID) & " AND "
            End If

            ' Candidate lines belong to this RID and patient, have a positive Kode and at least
            ' one of Hon or FKHon, and carry this RegnType in Fordeling. They are not yet attached
            ' to a TKassen row and are not in status P, STP or STU, and they match
            ' InsuranceSystem. The debit, coverage, date and OrgKode fragments built above are
            ' appended in between.
            SQL = SQL & "RID = " & lRid _
                & " AND PID = " & GLBPID _
                & " AND Kode > 0" _
                & " AND (NOT Hon IS NULL OR NOT FKHon IS NULL)" _
                & " AND Fordeling LIKE '" & RegnType & "'" _
                & sDebitering & sProtID & sDato & sLinje _
                & " AND TVRID IS NULL" _
                & " AND (NOT STATUS IN('P','STP','STU')) AND Journal.InsuranceSystem=" & InsuranceSystem

            If _Dato <> "" Then
                SQL = SQL & " ORDER BY BehDato" ' Utført skal settes på visDato-parameteren
            Else
                SQL = SQL & " ORDER BY Dato"
            End If
        Else
            ' Hvis eksisterende:
            SQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            rs2 = New ADODB.Recordset
            rs2.Open(SQL, cnMain, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rs2.EOF Then
                ' lTVRID keeps the header ID for the line query further down and for later use by
                ' the form. It is set to 0 when no header is found.
                lTVRID = IkkeNullTall(rs2.Fields("ID").Value)
                Select Case RegnType
                    Case OpusNRefType08._0
                        rs2.Close()
                        cnMain.Close()
                        Cursor.Current = Cursors.Default
                        Exit Sub

                    ' Most bill kinds share this full header read: patient diagnosis, new-patient
                    ' flag, previous dentist, frikort date and office, HPR, right and giro
                    ' options, part-settlement data and the final-settlement flag.
                    Case OpusNRefType08.Stonad, OpusNRefType08.Bidrag, OpusNRefType08.EROppsummering, OpusNRefType08.EgenRegning, _
                            OpusNRefType08.Yrkesskadetrygd, _
                            OpusNRefType08.FrikortRef, OpusNRefType08.EgenandelRef, OpusNRefType08.Egen, _
                            OpusNRefType08.Times, OpusNRefType08.Private, _
                            OpusNRefType08.OrtodontiStonad, OpusNRefType08.OrtodontiBidrag, OpusNRefType08.OrtodontiPrivat, OpusNRefType08.RefusjonKjedeHoved, OpusNRefType08.RefusjonKjedeDetalj, OpusNRefType08.StonadEFY, OpusNRefType08.BidragEFY

                        Me.arrGrid.ReDim(0, 0, 0, 12)
                        txtDiagnose.Text = IkkeNull(rs2.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rs2.Fields("PasICD10").Value)
                        If rs2.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = IkkeNull(rs2.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = IkkeNull(rs2.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = IkkeNull(rs2.Fields("PasFrikortTrygdekontor").Value)
                        txtHPR.Text = BStr(rs2.Fields("HPR").Value)
                        ' The option pair is inverted against the field: a Rettighet of 0 checks
                        ' option 1, and any other value checks option 0. DirekteGiro below follows
                        ' the same pattern, and it is only loaded when the form is not in direct
                        ' settlement.
                        If rs2.Fields("Rettighet").Value = 0 Then optRettighet(1).Checked = True Else optRettighet(0).Checked = True
                        If DirekteOppgjor = False Then
                            If rs2.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                        sProtID = IkkeNull(rs2.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sProtID
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(rs2.Fields("DelOppgjorTidlFakturert").Value)
                        ' The previous partial-settlement date is copied only when the stored
                        ' value parses as a date, so an empty field leaves the cleared combo
                        ' untouched.
                        If IsDate(rs2.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = rs2.Fields("DelOppgjorTidlDato").Value
                        chkSluttOppgjor.Checked = rs2.Fields("SluttRegning").Value

                    ' Kombinert reads part-settlement number, amount and date, diagnosis, HPR and
                    ' options. It does not read the new-patient, previous-dentist, frikort or
                    ' final-settlement fields.
                    Case OpusNRefType08.Kombinert
                        Me.arrGrid.ReDim(0, 0, 0, 12)
                        sProtID = IkkeNull(rs2.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sProtID
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(rs2.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(rs2.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = IkkeNull(rs2.Fields("DelOppgjorTidlDato").Value)
                        txtDiagnose.Text = IkkeNull(rs2.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rs2.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(rs2.Fields("HPR").Value)
                        If rs2.Fields("Rettighet").Value = 0 Then optRettighet(1).Checked = True Else optRettighet(0).Checked = True
                        If DirekteOppgjor = False Then
                            If rs2.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                    ' Other types read the same fields as Kombinert except the previously invoiced
                    ' amount.
                    Case Else
                        Me.arrGrid.ReDim(0, 0, 0, 12)
                        sProtID = IkkeNull(rs2.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sProtID
                        If IsDate(rs2.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = IkkeNull(rs2.Fields("DelOppgjorTidlDato").Value)
                        txtDiagnose.Text = IkkeNull(rs2.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rs2.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(rs2.Fields("HPR").Value)
                        If rs2.Fields("Rettighet").Value = 0 Then optRettighet(1).Checked = True Else optRettighet(0).Checked = True
                        If DirekteOppgjor = False Then
                            If rs2.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                End Select
                ' A loaded bill keeps its stored coverage and secretary settings, so those
                ' controls are locked.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False
                txtMerknad.Text = BStr(rs2.Fields("Merknad").Value)

                If RegnID > 0 Then
                    If DirekteOppgjor Then
                        ' In direct settlement the treatment-form list is rebuilt for the stored
                        ' RegningType. The item whose item data equals the ID of the stored
                        ' BehForm code is then selected. The disease-list point is shown only when
                        ' that form's code is "1", and the search stops at the first match.
                        FillNoBehForm(rs2.Fields("RegningType").Value)
                        Dim iBehFormID As Long = GetBehFormIDFraKode(BStr(rs2.Fields("BehForm").Value))
                        Dim n As Long = cboBehForm.Items.Count - 1
                        For i = 0 To n
                            If VB6.GetItemData(Me.cboBehForm, i) = iBehFormID Then
                                Me.cboBehForm.SelectedIndex = i
                                If GetBehFormKodeFraID(iBehFormID) = "1" Then
                                    txtSykdomslistepunkt.Text = BStr(rs2.Fields("Sykdomslistepunkt").Value)
                                Else
                                    txtSykdomslistepunkt.Text = ""
                                End If
                                Exit For
                            End If
                        Next i
                    Else
                        ' Outside direct settlement the disease-list point is kept only for Times
                        ' bills.
                        If RegnType = OpusNRefType08.Times Then
                            txtSykdomslistepunkt.Text = BStr(rs2.Fields("Sykdomslistepunkt").Value)

                        Else
                            txtSykdomslistepunkt.Text = ""

                        End If
                    End If

                    ' Occupational-injury bills show their frame with the stored teeth and
                    ' decision date. The date is copied only when it parses.
                    If RegnType = OpusNRefType08.Yrkesskadetrygd Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(rs2.Fields("Tenner").Value)
                        If IsDate(rs2.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = rs2.Fields("Tilsagndato").Value
                    End If
                End If
            Else
                ' With no header, lTVRID 0 makes the line query below look for lines with TVRID =
                ' 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            rs2.Close()
            rs2 = Nothing
            ' An existing bill lists all its lines by TVRID, apart from codes 32000, 32001 and
            ' 22400. The new-bill filters are not applied.
            SQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        ' i was used as a loop counter above and now becomes the grid row index, so it must
        ' restart at 0.
        i = 0
        Me.arrGrid.ReDim(0, 0, 0, 12) ' 0 til record ID

        ' All running totals restart at zero. The loop below changes only m_Ref, m_Hon, m_Egen and
        ' m_Dekning.
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        System.Windows.Forms.Application.DoEvents()
        rs = New ADODB.Recordset
        rs.Open(SQL, cnMain, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            Do While Not rs.EOF

                ' RegnType 500 fills a reduced row: ID, include mark, request mark, provider,
                ' date, text, fee, refund, rate and count. Column 5, the patient share and the
                ' combination check are left out. Rows are grown with ReDim on index i instead of
                ' AppendRows.
                If RegnType = 500 Then
                    Call Me.arrGrid.ReDim(0, i, 0, 12)
                    Me.arrGrid(i, 0) = IkkeNullTall(rs.Fields("ID").Value)
                    ' 0 = ID
                    ' 1 = + eller - 
                    ' 2 = s (Forespørsel fra Trygdekontoret)
                    bOK = True
                    Me.arrGrid(i, 1) = "+"
                    ' A line whose ID is in m_IkkeTaMed is marked "-" and kept out of every total.
                    ' OK is enabled as soon as one line is included.
                    For Each vID In m_IkkeTaMed
                        If vID = Me.arrGrid(i, 0) Then
                            Me.arrGrid(i, 1) = "-"
                            bOK = False
                            Exit For
                        End If
                    Next vID
                    If bOK Then cmdOK.Enabled = True
                    If IkkeNullTall(rs.Fields("TSID").Value) > 0 Then Me.arrGrid(i, 2) = "s"
                    Me.arrGrid(i, 3) = GetProviderNo(rs.Fields("BID").Value)

                    ' The grid date is the treatment date, falling back to the journal date when
                    ' BehDato is empty.
                    sDato = Format(IkkeNull(rs.Fields("BehDato").Value), "Short Date")
                    If sDato = "" Then sDato = Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
                    Me.arrGrid(i, 4) = sDato
                    If IsDBNull(rs.Fields("UtskTekst").Value) Then
                        Me.arrGrid(i, 8) = Strings.Left(IkkeNull(rs.Fields("Tekst").Value), 60)
                    Else
                        Me.arrGrid(i, 8) = Strings.Left(IkkeNull(rs.Fields("UtskTekst").Value), 60)
                    End If


                    ' Column 9 holds FKHon2 as stored, without the Ref50 rounding used in the main
                    ' branch.
                    dHon = IkkeNullTall(rs.Fields("FKHon2").Value)
                    If dHon <> 0 Then
                        Me.arrGrid(i, 9) = dHon
                        If bOK Then
                            m_Hon = m_Hon + dHon
                        End If
                    End If

                    ' Fyller kolonnen for 100%-dekning av HVM:
                    If DirekteOppgjor Then
                        nTKFraRef = IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        nTKFraRef = IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                    If nTKFraRef <> 0 Then
                        Me.arrGrid(i, 10) = nTKFraRef
                        If bOK Then
                            m_Ref = m_Ref + nTKFraRef
                        End If
                    End If


                    sTakst = IkkeNull(rs.Fields("TakstIDRef").Value)
                    Me.arrGrid(i, 6) = sTakst

                    sCodeX = 0
                    ' The count column is shown only for rates that use a count, and only when the
                    ' count is above 1.
                    If RateUsesNoOf(IkkeNullTall(rs.Fields("Kode").Value)) = True Then _
                        sCodeX = IkkeNullTall(rs.Fields("CodeX").Value)
                    If sCodeX > 1 Then
                        Me.arrGrid(i, 7) = sCodeX
                    End If

                    If bOK Then
                        m_Dekning = m_Dekning + nTKFraRef
                    End If

                Else
                    ' The general branch appends one grid row per journal line and writes it at
                    ' index i. i stays equal to the row count because it is incremented once per
                    ' record.
                    Me.arrGrid.AppendRows()
                    Me.arrGrid(i, 0) = IkkeNullTall(rs.Fields("ID").Value)
                    ' 0 = ID
                    ' 1 = + eller - 
                    ' 2 = s (Forespørsel fra Trygdekontoret)
                    bOK = True
                    Me.arrGrid(i, 1) = "+"
                    For Each vID In m_IkkeTaMed
                        If vID = Me.arrGrid(i, 0) Then
                            Me.arrGrid(i, 1) = "-"
                            bOK = False
                            Exit For
                        End If
                    Next vID

                    ' Only included lines contribute their TSID. UpdateCollection is called with
                    ' the TSID as key data, so repeated TSIDs can be held once.
                    If bOK Then
                        cmdOK.Enabled = True
                        iX = IkkeNullTall(rs.Fields("TSID").Value)
                        If iX > 0 Then UpdateCollection(arrGridTSIDCol, CObj(iX), True)
                    End If

                    ' "s" marks lines that have a TSID, whether or not they are included.
                    If IkkeNullTall(rs.Fields("TSID").Value) > 0 Then Me.arrGrid(i, 2) = "s"
                    Me.arrGrid(i, 3) = GetProviderNo(rs.Fields("BID").Value)

                    sDato = Format(IkkeNull(rs.Fields("BehDato").Value), "Short Date")

                    If sDato = "" Then sDato = Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
                    Me.arrGrid(i, 4) = sDato

                    Me.arrGrid(i, 5) = IkkeNull(rs.Fields("Tann").Value)

                    sTakst = IkkeNull(rs.Fields("TakstIDRef").Value)
                    Me.arrGrid(i, 6) = sTakst

                    sCodeX = 0
                    If RateUsesNoOf(IkkeNullTall(rs.Fields("Kode").Value)) = True Then sCodeX = IkkeNullTall(rs.Fields("CodeX").Value)
                    If sCodeX > 1 Then Me.arrGrid(i, 7) = sCodeX

                    If IsDBNull(rs.Fields("UtskTekst").Value) Then
                        Me.arrGrid(i, 8) = Strings.Left(IkkeNull(rs.Fields("Tekst").Value), 60)
                    Else
                        Me.arrGrid(i, 8) = Strings.Left(IkkeNull(rs.Fields("UtskTekst").Value), 60)
                    End If

                    ' Fyller kolonnen for 100%-dekning av HVM:
                    If DirekteOppgjor Then
                        nTKFraRef = IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        nTKFraRef = IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                    If nTKFraRef <> 0 Then
                        Me.arrGrid(i, 10) = nTKFraRef
                        If bOK Then
                            m_Ref = m_Ref + nTKFraRef
                        End If
                    End If

                    ' Til å begynne med tar vi utgangspunkt i kassens egenandel:
                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                        If sTakst.ToUpper() = "NPE1".ToUpper() Then
                            dHon = IkkeNullTall(rs.Fields("FKHon2").Value)
                        Else
                            dHon = System.Math.Round(IkkeNullTall(rs.Fields("FKHon2").Value))
                        End If
                    Else
                        dHon = IkkeNullTall(rs.Fields("FKHon2").Value)
                    End If
                    If dHon <> 0 Then
                        Me.arrGrid(i, 9) = dHon
                        If bOK Then
                            m_Hon = m_Hon + dHon
                        End If
                    End If


                    ' Outside frikort bills only Bidrag has a patient share. That share is the
                    ' rounded fee minus the refund, unrounded for NPE1. Example: FKHon2 812.4 and
                    ' FKHon 600 give 812 - 600 = 212 in column 11.
                    If Not IsFrikortRef24(RegnType, "") Then ' Ikke frikortregning: - Bruker standard egenandelsberegning:
                        If RegnType = OpusNRefType08.Bidrag Then
                            If sTakst.ToUpper() = "NPE1".ToUpper() Then
                                nTKEgen = dHon - nTKFraRef
                            Else
                                nTKEgen = System.Math.Round(dHon) - nTKFraRef
                            End If
                        Else
                            nTKEgen = 0
                        End If
                        If nTKEgen <> 0 Then
                            Me.arrGrid(i, 11) = nTKEgen
                            If bOK Then
                                m_Egen = m_Egen + nTKEgen
                            End If
                        End If
                    Else ' FRIKORTREGNING
                        ' In a frikort bill, 'F' lines have no share, and other lines use the same
                        ' fee-minus-refund rule. Rates 705, 706 and 707 on Egen and Private, and
                        ' every FrikortRef line, are then forced to zero.
                        If BStr(rs.Fields("Debitering").Value) = "F" Then
                            nTKEgen = 0 ' Full frirefusjon, ingen egenandel
                        Else
                            If sTakst.ToUpper() = "NPE1".ToUpper() Then
                                nTKEgen = dHon - nTKFraRef
                            Else
                                nTKEgen = System.Math.Round(dHon) - nTKFraRef
                            End If
                        End If
                        Select Case RegnType
                            Case OpusNRefType08.Egen, OpusNRefType08.Private
                                If sTakst = "705" _
                                    Or sTakst = "706" _
                                    Or sTakst = "707" _
                                Then
                                    ' Legeerklæringer, gjennomslagspapir osv HVM skal ikke være med i egenandelsberegningen:
                                    nTKEgen = 0
                                End If
                            Case OpusNRefType08.FrikortRef
                                nTKEgen = 0
                        End Select

                        If nTKEgen <> 0 Then
                            Me.arrGrid(i, 11) = nTKEgen
                            If bOK Then
                                m_Egen = m_Egen + nTKEgen
                            End If
                        End If
                    End If

                    ' Column 12 holds the result of Check_GyldigKombinasjon. In direct settlement
                    ' it is checked against the date selected in lstDato and left empty when that
                    ' list is empty. Otherwise it is checked against the line's own journal date.
                    If DirekteOppgjor Then
                        If lstDato.Items.Count > 0 Then
                            Me.arrGrid(i, 12) = Check_GyldigKombinasjon(GLBPID, sTakst, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
                        End If
                    Else
                        Me.arrGrid(i, 12) = Check_GyldigKombinasjon(GLBPID, sTakst, rs.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
                    End If

                    If RegnType = OpusNRefType08.Bidrag Or RegnType = OpusNRefType08.Egen Or RegnType = OpusNRefType08.Private Or RegnType = OpusNRefType08.FrikortRef Then
                        ' For a new bill with frikort checked, a frikort date later than the OLE
                        ' Automation zero date is shown, and the office is fetched when the
                        ' patient has a frikort number. Coverage then adds the full fee instead of
                        ' the refund.
                        If chkFrikort08(RegnType).Checked Then
                            If RegnID = 0 Then
                                If m_FrikortDato > Date.FromOADate(0) Then
                                    Me.cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then HentTK2(objPas.PasFKNr)
                                End If
                            End If
                            If bOK Then
                                m_Dekning = m_Dekning + dHon '?? Gjelder bare frikort
                            End If
                        Else
                            ' Without frikort, the frikort date and office are cleared. This runs
                            ' again for every line.
                            Me.cboEgenandelDato.Value = Nothing
                            Me.txtEgenandelTK.Text = ""
                            If bOK Then
                                m_Dekning = m_Dekning + nTKFraRef
                            End If
                        End If
                    Else
                        Me.cboEgenandelDato.Value = Nothing
                        Me.txtEgenandelTK.Text = ""
                        If bOK Then
                            m_Dekning = m_Dekning + nTKFraRef
                        End If
                    End If

                    ' Occupational-injury lines build a comma-separated list of their numeric
                    ' teeth. Lines whose Tann is not positive are skipped, so the list never
                    ' starts with a comma.
                    If RegnType = OpusNRefType08.Yrkesskadetrygd Then 'YRKESSKADE
                        If BNum(rs.Fields("Tann").Value) > 0 Then
                            If i = 0 Then
                                sTanner = rs.Fields("Tann").Value
                            Else
                                If sTanner = "" Then
                                    sTanner = rs.Fields("Tann").Value
                                Else
                                    sTanner = sTanner + ("," & rs.Fields("Tann").Value)
                                End If
                            End If
                        End If
                    End If
                    ' For these four types, column 11 is replaced when Hon is below (RefBel -
                    ' RefHon) times the count. Example: CodeX 3, RefBel 500, RefHon 300 gives a
                    ' limit of 600, and then the share is (FKHon2 - FKHon) * 3, with FKHon1 in place
                    ' of FKHon outside direct settlement.
                    If RegnType = OpusNRefType08.Bidrag Or RegnType = OpusNRefType08.Egen Or RegnType = OpusNRefType08.Private Or RegnType = OpusNRefType08.FrikortRef Then ' @20171118 Mangel på oppdatering av Baner..sats OG Resten
                        If RateUsesNoOf(IkkeNullTall(rs.Fields("Kode").Value)) And IkkeNullTall(rs.Fields("CodeX").Value) > 1 Then
                            ' iAnt is the line's count for counted rates above 1, else 1. It
                            ' multiplies both the limit and the recalculated share.
                            iAnt = CStr(rs.Fields("CodeX").Value)
                        Else
                            iAnt = 1
                        End If
                        If BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * iAnt Then
                            Dim nTKEgenForrige As Double = nTKEgen
                            If DirekteOppgjor Then
                                nTKEgen = (BNum(rs.Fields("FKHon2").Value) - (BNum(rs.Fields("FKHon").Value))) * iAnt
                            Else
                                nTKEgen = (BNum(rs.Fields("FKHon2").Value) - (BNum(rs.Fields("FKHon1").Value))) * iAnt
                            End If
                            If nTKEgen <> 0 Then
                                Me.arrGrid(i, 11) = nTKEgen
                                If bOK Then
                                    ' The earlier share is swapped for the new one, so m_Egen
                                    ' counts each line once. When the recalculated share is zero,
                                    ' column 11 and m_Egen keep the earlier value.
                                    m_Egen = m_Egen - nTKEgenForrige + nTKEgen
                                End If
                            End If
                        End If
                    End If
                End If

                ' iLinjer counts every listed line, including those marked "-", and this count is
                ' shown in lblLinjer.
                iLinjer += 1
                i = i + 1
                Application.DoEvents()
                rs.MoveNext()
            Loop
            lblLinjer.Text = "Antall linjer: " & CStr(iLinjer)

            ' Only the refund, fee and patient-share totals are shown. m_Dekning is kept for other
            ' members.
            txtSum3.Text = m_Ref
            txtSum2.Text = m_Hon
            txtSum4.Text = m_Egen
            Select Case RegnType
                Case OpusNRefType08.Yrkesskadetrygd
                    If RegnID = 0 Then
                        frameYrke.Visible = True
                        ' For a new occupational-injury bill, the TSIDs of included lines are sent
                        ' as a CSV to look up the latest decision date for the approval and for a
                        ' supplementary application. Each date checks its box and fills its combo
                        ' only when it parses. The vedtak date also goes to the
                        ' occupational-injury date.
                        sProtID = CSVFromCol(arrGridTSIDCol)
                        If sProtID <> "" Then
                            sDato = SisteDatoTilsagnStonadBidrag(False, sProtID)
                            If IsDate(sDato) Then
                                chkVedtakTilsagn.Checked = True
                                cboDatoVedtakTilsagn.Value = CDate(sDato)
                                cboYrkeVedtakDato.Value = CDate(sDato)
                            End If
                            sDato = SisteDatoTilsagnStonadBidrag(True, sProtID)
                            If IsDate(sDato) Then
                                chkTilleggssøknad.Checked = True
                                cboDatoVedtakTilleggssøknad.Value = CDate(sDato)
                            End If
                        End If

                        ' The collected teeth fill the field only when it is still empty, so teeth
                        ' already loaded from a header are kept.
                        If sTanner <> "" And txtYrkeTenner.Text = "" Then txtYrkeTenner.Text = sTanner
                    End If
            End Select
        Else
            ' Ingen transaksjoner - alt er deaktivert
            Me.arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        ' Both recordsets are now closed or released, so the connection can be closed before the
        ' grid is rebuilt.
        rs.Close()
        rs = Nothing
        cnMain.Close()
        cnMain = Nothing
        ' Grid columns are only configured for IS2024. They are set up before the data table is
        ' bound, and resized after Rebind so the sizes fit the bound rows.
        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2024
                IniGridCols13(RegnType)
        End Select
        TDBGrid.FetchRowStyles = True
        ' uKurr is reset to empty before the grid is rebound.
        uKurr = ""

        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2024
                ResizeGridCols13(RegnType)
        End Select
        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        Exit Sub
' The handler reports through VisErr, closes any recordset or connection still open, and restores
' the cursor. It does not resume, so the form keeps whatever was filled before the failure.
vis_feil:
        VisErr("frmNOTrygdRegning.VisData24")
        If Not rs Is Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        If Not rs2 Is Nothing AndAlso rs2.State = ADODB.ObjectStateEnum.adStateOpen Then rs2.Close()
        If Not cnMain Is Nothing AndAlso cnMain.State = ADODB.ObjectStateEnum.adStateOpen Then cnMain.Close()
        Cursor.Current = Cursors.Default
    End Sub

End Class
End Namespace
