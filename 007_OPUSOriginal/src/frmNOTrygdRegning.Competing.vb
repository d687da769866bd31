' Competing copies of frmNOTrygdRegning members: each member here stands again, in another version, in the file that the
' comment above it names, and that copy builds. These copies stay out of the build (a second copy would not compile).

Partial Public Class frmNOTrygdRegning
    ' competing copy of the member that builds in frmNOTrygdRegning.VisData12.vb
    Private Sub VisData12(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)

        ' lVal has two jobs. It first holds the last stored part-settlement number for the
        ' patient, and later counts every journal row read. lRet counts only the rows actually put
        ' into the grid, so the two differ once the row cap is reached.
        Dim lVal As Long, lType As Integer, sSQL08 As String, lRet As Long
        ' Extra WHERE clause on coverage level. Only types 7 and 18 set it; every other type
        ' leaves it empty, so their lines are not filtered on Refusjon or ForhojdErs.
        Dim sDekningsgradFilter As String = ""
        Dim sDato As String = ""
        Dim sDirekteOppgjor As String = ""
        ' rst2 reads either the newest diagnosis line (new claim) or the stored TKassen row
        ' (existing claim); rst then reads the journal lines that fill the grid.
        Dim rst As ADODB.Recordset, rst2 As ADODB.Recordset
        ' Row cap for the grid, set to 30 on each branch that reads lines. If the stored claim is
        ' not found it stays 0, so no row is copied into the grid, although every row read is
        ' still counted.
        Dim nLine08 As Long
        ' Per line: dTemp holds the refund amount, dHon the fee and dDekning the patient's own
        ' share.
        Dim dTemp As Double, dDekning As Double, dHon As Double
        ' True when the line's ID is not listed in m_IkkeTaMed. Only such lines add to the totals
        ' and enable cmdOK.
        Dim bTakstLeg As Boolean
        ' Scratch text, used first for the formatted date and then for the tariff reference of the
        ' current line.
        Dim sDebitering As String = ""
        Dim sBTakst As String = ""
        ' Count of teeth for the line. It is shown only when the line's Kode uses a count and the
        ' count is above 1.
        Dim NoOf As Long

        ' Any runtime error jumps to ErrH, which reports it under this method's name and closes
        ' whichever of rst, rst2 and AdoCon are still open.
        On Error GoTo ErrH

        ' RegnType is narrowed to Integer here. The Case tests below use lType, while the SQL text
        ' and the number lookups use RegnType itself.
        lType = RegnType
        ' A value that is not a valid date is treated like no date, so the one-day filter further
        ' down is skipped.
        If Not IsDate(_Dato) Then _Dato = ""
        ' The wait cursor is set back to Default on every normal exit: type 0 and the end of the
        ' method.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim colLek As New Collection
        ' OK stays disabled until at least one line that counts (marked "+") is read.
        cmdOK.Enabled = False
        ' Every claim field is blanked first. Neither branch below sets all of them, so without
        ' this reset values from the previously shown claim would stay on screen.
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

        ' Totals and the line counter start blank. If no journal line is found they stay blank,
        ' because the totals are only written after the loop.
        txtSum2.Text = "" : txtSum3.Text = "" : txtSum4.Text = "" : lblLinjer.Text = ""
        ' Lets the form repaint the cleared fields before the database work starts.
        Application.DoEvents()

        ' A separate connection is opened from the shared connection string and closed again on
        ' every exit path: type 0, the normal end and ErrH.
        Dim AdoCon As New ADODB.Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()

        ' RegnID = 0 means a new claim: it collects the patient's journal lines not yet attached
        ' to any claim. Any other RegnID loads the stored claim and the lines attached to it.
        If RegnID = 0 Then

            ' lType picks which fields are prepared. Type 0 has nothing to show, so the connection
            ' is closed and the method leaves at once.
            Select Case lType
                Case 0
                    AdoCon.Close()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                ' For types 7, 16 and 18 the diagnosis fields are prefilled from the patient's
                ' newest journal line with Kode 29391 that carries an ICD10 value.
                Case 7, 16, 18
                    ' The grid is reset before anything is filled in. Columns 0 to 11 are the ones
                    ' the loop below writes.
                    arrGrid.ReDim(0, 0, 0, 11)

                    rst2 = New ADODB.Recordset
                    sSQL08 = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    rst2.Open(sSQL08, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    ' Only the first row is read, which is the newest because of ORDER BY Dato
                    ' DESC. If no such line exists, the diagnosis fields keep whatever they held;
                    ' for these types they are not cleared.
                    If Not rst2.EOF Then
                        txtICD10.Text = BStr(rst2.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rst2.Fields("Tekst").Value)
                    End If

                    'Required20082
                    nLine08 = 30

                    ' Type 7 restricts lines to the Refusjon value stored as item data on the
                    ' selected coverage entry. For example, item data 40 gives " AND Refusjon =
                    ' 40". With nothing selected the filter is Refusjon = 0.
                    If lType = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            sDekningsgradFilter = " AND Refusjon = " & Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            sDekningsgradFilter = " AND Refusjon = 0"
                        End If
                        ' A type 7 claim is always marked as a part settlement.
                        chkDeloppgjør.Checked = True
                        ' The next part number is only looked up when a coverage entry is
                        ' selected; otherwise the number field stays blank from the reset.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        ' In direct settlement under IS2011 the lookup is always
                                        ' made with Ref50, whatever entry is selected. IS2012
                                        ' passes the selected entry's item data.
                                        lVal = Norsk.SisteTDelOppgjorNummer(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref50)
                                    Case Norsk.OpusNInsuranceSystem.IS2012
                                        lVal = Norsk.SisteTDelOppgjorNummer12(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                ' The shown number is the last stored number plus one. If the last
                                ' stored part is 4, the field shows 5. Under an insurance system
                                ' other than IS2011 or IS2012, lVal keeps its initial 0 and the
                                ' field shows 1.
                                txtDeloppgjørNummer.Text = lVal + 1
                            End If
                        Else 'Trygderegning
                            ' For a claim (no direct settlement) the number comes from the claim
                            ' counters rather than the settlement counters. Here IS2011 also
                            ' passes the selected item data.
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        lVal = Norsk.SisteTDelRegningNummer(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2012
                                        lVal = Norsk.SisteTDelRegningNummer12(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = lVal + 1
                            End If
                        End If
                    End If

                    ' Type 18 filters on ForhojdErs instead of Refusjon, based on the selected
                    ' entry of its own coverage list.
                    If lType = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' An entry with item data 100 keeps only lines where ForhojdErs is
                            ' nonzero. Any other entry keeps only lines where it is zero.
                            If Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                sDekningsgradFilter = " AND ForhojdErs <> 0"
                            Else
                                sDekningsgradFilter = " AND ForhojdErs = 0"
                            End If
                        Else
                            ' With nothing selected, type 18 falls back to the same Refusjon = 0
                            ' filter as type 7.
                            sDekningsgradFilter = " AND Refusjon = 0"
                        End If
                        ' The numbering follows the type 7 rules, but chkDeloppgjør is not checked
                        ' here, so type 18 stays unchecked after the reset.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        lVal = Norsk.SisteTDelOppgjorNummer(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref50)
                                    Case Norsk.OpusNInsuranceSystem.IS2012
                                        lVal = Norsk.SisteTDelOppgjorNummer12(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = lVal + 1
                            End If
                        Else 'Trygderegning
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        lVal = Norsk.SisteTDelRegningNummer(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2012
                                        lVal = Norsk.SisteTDelRegningNummer12(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = lVal + 1
                            End If
                        End If
                    End If


                ' All other types get no coverage filter. The diagnosis is cleared unless the
                ' caller passed KeepIDC10.
                Case Else

                    arrGrid.ReDim(0, 0, 0, 11)
                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    'Required20082
                    nLine08 = 30

                    ' Only type 11 is marked as a part settlement. The number below is still
                    ' filled in for every type in this branch.
                    If lType = 11 Then
                        chkDeloppgjør.Checked = True
                    Else
                        chkDeloppgjør.Checked = False
                    End If


                    ' The lookup here ignores the coverage lists: IS2011 uses Ref50 and IS2012
                    ' uses Ref0. Other insurance systems show 1.
                    If DirekteOppgjor Then
                        Select Case InsuranceSystem
                            Case Norsk.OpusNInsuranceSystem.IS2011
                                lVal = Norsk.SisteTDelOppgjorNummer(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref50)
                            Case Norsk.OpusNInsuranceSystem.IS2012
                                lVal = Norsk.SisteTDelOppgjorNummer12(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        End Select
                        txtDeloppgjørNummer.Text = lVal + 1

                    Else
                        Select Case InsuranceSystem
                            Case Norsk.OpusNInsuranceSystem.IS2011
                                lVal = Norsk.SisteTDelRegningNummer(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref50)
                            Case Norsk.OpusNInsuranceSystem.IS2012
                                lVal = Norsk.SisteTDelRegningNummer12(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        End Select
                        txtDeloppgjørNummer.Text = lVal + 1
                    End If


            End Select


            ' Chooses which debit state of the lines is collected. Free-card claims, meaning types
            ' 9, 11, 12 and 18 with the free-card box for this RegnType checked, take lines
            ' debited "F". The amount column that must be non-null depends on direct settlement
            ' (FKHon) or claim (FKHon1).
            If DirekteOppgjor Then
                If lType = 9 OrElse (lType = 11 OrElse lType = 12) OrElse lType = 18 Then
                    ' chkFrikort08 is a control array indexed by RegnType, so each claim type has
                    ' its own free-card checkbox.
                    If chkFrikort08(RegnType).Checked = True Then
                        sSQL08 = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        ' UseFrikort is written only in the direct-settlement branch. In the claim
                        ' branch it keeps the value it already had.
                        UseFrikort = True
                    Else
                        ' Direct settlement without the free card takes lines debited "D".
                        sSQL08 = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    sSQL08 = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
                ' Claims without the free card take lines that have not been debited yet:
                ' Debitering is NULL or empty.
                If lType = 9 OrElse (lType = 11 OrElse lType = 12) OrElse lType = 18 Then
                    If chkFrikort08(RegnType).Checked = True Then
                        sSQL08 = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        sSQL08 = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    sSQL08 = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If

            ' Limits the lines to one treatment day, from 00:00:00 to 23:59:59 inclusive on both
            ' ends.
            If _Dato <> "" Then
                sDato = " AND (BehDato >= " & sqlDato(CDate(_Dato), False, "00:00:00") & ") AND (BehDato <= " & sqlDato(CDate(_Dato), False, "23:59:59") & ")"
            End If

            ' TaMedLinjer controls whether reversed lines (OrgKode set) are included. Begge takes
            ' both, IkkeTilbakefort only non-reversed lines, Tilbakefort only reversed ones. Any
            ' other value adds no filter.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    sDirekteOppgjor = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sDirekteOppgjor = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    sDirekteOppgjor = " AND (NOT (OrgKode IS NULL)) "
            End Select

            ' Lines must belong to this referral and patient, and to this provider when lBID > 0.
            ' They must have a positive Kode and a fee, a Fordeling equal to the claim type, no
            ' claim yet (TVRID IS NULL), a status other than P or STP, and the given insurance
            ' system. The debit, coverage, date and reversal clauses built above are appended in
            ' that order.
            sSQL08 = "SELECT * FROM Journal WHERE " & If(lBID > 0, "BID = " & lBID & " AND ", "") & "RID = " & lRid & " AND PID = " & GLBPID &
                     " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & sSQL08 & sDekningsgradFilter & sDato & sDirekteOppgjor & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem

            ' A one-day claim is ordered by treatment date; otherwise lines are ordered by journal
            ' date.
            If _Dato <> "" Then
                sSQL08 = sSQL08 & " ORDER BY BehDato"
            Else
                sSQL08 = sSQL08 & " ORDER BY Dato"
            End If

        Else

            'fyller inn data fra denne regningen
            sSQL08 = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            ' For an existing claim, the TKassen row is found through the journal line whose ID is
            ' RegnID, using that line's TVRID.
            rst2 = New ADODB.Recordset

            rst2.Open(sSQL08, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not rst2.EOF Then
                ' lTVRID keeps the claim's TKassen ID. The line query at the end of this branch
                ' uses it.
                lTVRID = IkkeNullTall(rst2.Fields("ID").Value)

                Select Case lType
                    ' Type 0 also leaves here, after closing both the recordset and the
                    ' connection.
                    Case 0
                        rst2.Close()
                        AdoCon.Close()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    ' These types restore the patient fields stored with the claim: diagnosis, new
                    ' patient, previous dentist, free-card date and office, HPR and the
                    ' part-settlement data.
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 11)
                        'Required20082
                        nLine08 = 30


                        txtDiagnose.Text = IkkeNull(rst2.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rst2.Fields("PasICD10").Value)

                        ' The NyPasient field is compared with True; any other value leaves the
                        ' box unchecked.
                        If rst2.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = IkkeNull(rst2.Fields("PasForrigeTannlege").Value)
                        ' The free-card date goes in as text, while the part-settlement date below
                        ' is set through Value.
                        cboEgenandelDato.Text = IkkeNull(rst2.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = IkkeNull(rst2.Fields("PasFrikortTrygdekontor").Value)

                        txtHPR.Text = BStr(rst2.Fields("HPR").Value)

                        ' The mapping is inverted by index: a stored Rettighet of 0 selects option
                        ' 1, and any other value selects option 0.
                        If rst2.Fields("Rettighet").Value = 0 Then
                            optRettighet.Item(1).Checked = True
                        Else
                            optRettighet.Item(0).Checked = True
                        End If
                        ' DirekteGiro is only restored for claims. In direct settlement those
                        ' options are left as they are.
                        If Not DirekteOppgjor Then
                            If rst2.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro.Item(1).Checked = True
                            Else
                                optDirekteGiro.Item(0).Checked = True
                            End If
                        End If

                        ' sSQL08 is reused as scratch for the stored part number. A non-empty
                        ' number marks the claim as a part settlement.
                        sSQL08 = IkkeNull(rst2.Fields("DelOppgjorNr").Value)
                        If sSQL08 <> "" Then
                            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        txtDeloppgjørNummer.Text = sSQL08
                        ' The amount invoiced earlier is restored for these types and for type 7,
                        ' but not for the types under Case Else.
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(rst2.Fields("DelOppgjorTidlFakturert").Value)

                        ' The earlier part date is only set when the stored value is a valid date;
                        ' otherwise the field stays blank from the reset.
                        If IsDate(rst2.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = rst2.Fields("DelOppgjorTidlDato").Value
                        End If

                        chkSluttOppgjor.Checked = CBool(rst2.Fields("SluttRegning").Value)

                    ' Type 7 restores the part-settlement data, diagnosis, HPR and options, but
                    ' not the new-patient and free-card fields or the final-settlement box.
                    Case 7
                        arrGrid.ReDim(0, 0, 0, 11)

                        'Required20082
                        nLine08 = 30

                        sSQL08 = IkkeNull(rst2.Fields("DelOppgjorNr").Value)
                        If sSQL08 <> "" Then
                            chkDeloppgjør.Checked = True
                        Else
                            chkDeloppgjør.Checked = False
                        End If
                        txtDeloppgjørNummer.Text = sSQL08
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(rst2.Fields("DelOppgjorTidlFakturert").Value)

                        If IsDate(rst2.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(rst2.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = IkkeNull(rst2.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rst2.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(rst2.Fields("HPR").Value)

                        If rst2.Fields("Rettighet").Value = 0 Then
                            optRettighet.Item(1).Checked = True
                        Else
                            optRettighet.Item(0).Checked = True
                        End If
                        If Not DirekteOppgjor Then
                            If rst2.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro.Item(1).Checked = True
                            Else
                                optDirekteGiro.Item(0).Checked = True
                            End If
                        End If


                    ' The remaining types restore the part number and date but not the amount
                    ' invoiced earlier, which stays blank.
                    Case Else
                        arrGrid.ReDim(0, 0, 0, 11)

                        'Required20082
                        nLine08 = 30
                        sSQL08 = IkkeNull(rst2.Fields("DelOppgjorNr").Value)
                        If sSQL08 <> "" Then
                            chkDeloppgjør.Checked = True
                        Else
                            chkDeloppgjør.Checked = False
                        End If
                        txtDeloppgjørNummer.Text = sSQL08

                        If IsDate(rst2.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(rst2.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = IkkeNull(rst2.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rst2.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(rst2.Fields("HPR").Value)

                        If rst2.Fields("Rettighet").Value = 0 Then
                            optRettighet.Item(1).Checked = True
                        Else
                            optRettighet.Item(0).Checked = True
                        End If

                        If Not DirekteOppgjor Then
                            If rst2.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro.Item(1).Checked = True
                            Else
                                optDirekteGiro.Item(0).Checked = True
                            End If
                        End If

                End Select

                ' A stored claim cannot change its coverage, its secretary options or its
                ' part-settlement state, so these controls are locked.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                chkDeloppgjør.Enabled = False
                ' When the claim is not a part settlement, all part-settlement fields and their
                ' separator lines are hidden. Otherwise the checkbox is enabled again right after
                ' being disabled above.
                If chkDeloppgjør.Checked = False Then
                    Line1.Visible = False : Line2.Visible = False : Line8.Visible = False : Line9.Visible = False
                    lblOppgjørNr.Visible = False : txtDeloppgjørNummer.Visible = False
                    lblFakturaForrigeDeloppgjør.Visible = False : cboDatoForrigeDeloppgjør.Visible = False
                    lblTidligereFakturert.Visible = False : txtBeløpTidligereFakturert.Visible = False
                Else
                    chkDeloppgjør.Enabled = True
                End If
            Else
                ' If the stored claim is missing, lTVRID is set to 0 and a message is shown; the
                ' line query below then runs with TVRID = 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            End If

            ' rst2 is closed here only on the stored-claim branch. On the new-claim branch it may
            ' stay open, or never be created.
            rst2.Close()
            rst2 = Nothing


            ' Every line attached to the claim is read, except lines with Kode 32000, 32001 or
            ' 22400, regardless of debit state or date.
            sSQL08 = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        ' lVal is reused from here on as the count of all rows read.
        lVal = 0
        arrGrid.ReDim(0, 0, 0, 11)
        ' All running totals start at zero. This loop adds only to m_Hon, m_Ref, m_Egen and
        ' m_Dekning.
        m_Tekniker = 0 : m_Tid = 0 : m_Ref = 0 : m_Egen = 0 : m_Hon = 0 : m_Dekning = 0 : m_Tillegg = 0
        Application.DoEvents()

        rst = New ADODB.Recordset

        ' A forward-only, read-only cursor is enough because the rows are read once, in order.
        rst.Open(sSQL08, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        If Not rst.EOF Then
            Do While Not rst.EOF
                ' Only the first nLine08 rows are shown and added to the totals. Later rows are
                ' still counted in lVal so the label can show the full count.
                If lVal < nLine08 Then
                    'hvis denne endres her, endres den i frmNOErsReg: VisData
                    If lType = 500 Then
                        arrGrid.ReDim(0, lVal, 0, 11)

                        ' Column 0 holds the journal line ID. The exclusion check compares against
                        ' it.
                        arrGrid(lVal, 0) = IkkeNullTall(rst.Fields("ID").Value)

                        bTakstLeg = True

                        ' Column 1 is "+" for a line that counts and "-" for one whose ID is in
                        ' m_IkkeTaMed. Excluded lines are still shown but add nothing to the
                        ' totals.
                        arrGrid(lVal, 1) = "+"
                        For Each vIkkeID As Object In m_IkkeTaMed
                            If vIkkeID = arrGrid(lVal, 0) Then
                                arrGrid(lVal, 1) = "-"
                                bTakstLeg = False
                                Exit For
                            End If
                        Next

                        ' A single line that counts is enough to enable OK.
                        If bTakstLeg Then
                            cmdOK.Enabled = True
                        End If

                        ' Column 2 gets "s" when the line has a TSID above 0.
                        If IkkeNullTall(rst.Fields("TSID").Value) > 0 Then
                            arrGrid(lVal, 2) = "s"
                        End If

                        ' Column 3 shows the provider number for the line's BID.
                        arrGrid(lVal, 3) = GetProviderNo(CInt(rst.Fields("BID").Value))

                        ' Column 4 shows the treatment date, or the journal date when BehDato is
                        ' empty, in short date format.
                        sDebitering = Format(IkkeNull(rst.Fields("BehDato").Value), "Short Date")

                        If sDebitering = "" Then
                            sDebitering = Format(IkkeNull(rst.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(lVal, 4) = sDebitering

                        ' Column 8 shows the print text when it is not null, otherwise the journal
                        ' text, in both cases cut to 60 characters.
                        If IsDBNull(rst.Fields("UtskTekst").Value) Then
                            arrGrid(lVal, 8) = Left(CStr(IkkeNull(rst.Fields("Tekst").Value)), 60)
                        Else
                            arrGrid(lVal, 8) = Left(CStr(IkkeNull(rst.Fields("UtskTekst").Value)), 60)
                        End If

                        ' Column 9 shows the fee FKHon2. A fee of zero leaves the cell empty and
                        ' adds nothing.
                        dHon = IkkeNullTall(rst.Fields("FKHon2").Value)
                        If dHon <> 0 Then
                            arrGrid(lVal, 9) = dHon
                            If bTakstLeg Then m_Hon = m_Hon + dHon
                        End If

                        ' Column 10 shows the refund: FKHon in direct settlement, FKHon1 for a
                        ' claim.
                        If DirekteOppgjor Then
                            dTemp = IkkeNullTall(rst.Fields("FKHon").Value)
                        Else
                            dTemp = IkkeNullTall(rst.Fields("FKHon1").Value)
                        End If
                        If dTemp <> 0 Then
                            arrGrid(lVal, 10) = dTemp
                            If bTakstLeg Then m_Ref = m_Ref + dTemp
                        End If


                        ' Column 6 shows the tariff reference. sBTakst keeps a copy that is not
                        ' used in this branch.
                        sDebitering = IkkeNull(rst.Fields("TakstIDRef").Value)
                        sBTakst = IkkeNull(rst.Fields("TakstIDRef").Value)
                        arrGrid(lVal, 6) = sDebitering
                        NoOf = 0 'Antall tenner (regel 7)
                        ' RateUsesNoOf decides whether CodeX counts teeth for this Kode. If it
                        ' does not, the count stays 0 and column 7 stays empty.
                        If JOURNAL1.RateUsesNoOf(IkkeNullTall(rst.Fields("Kode").Value)) Then NoOf = IkkeNullTall(rst.Fields("CodeX").Value)


                        If NoOf > 1 Then arrGrid(lVal, 7) = NoOf
                        ' For type 500 the coverage total is the sum of refunds of the lines that
                        ' count. A line with a zero refund adds 0.
                        If bTakstLeg Then m_Dekning = m_Dekning + dTemp

                    Else

                        ' Other types add a new row for each line read instead of resizing the
                        ' grid.
                        arrGrid.AppendRows()

                        arrGrid(lVal, 0) = IkkeNullTall(rst.Fields("ID").Value)

                        bTakstLeg = True

                        arrGrid(lVal, 1) = "+"
                        For Each vIkkeID As Object In m_IkkeTaMed
                            If vIkkeID = arrGrid(lVal, 0) Then
                                arrGrid(lVal, 1) = "-"
                                bTakstLeg = False
                                Exit For
                            End If
                        Next

                        If bTakstLeg Then
                            cmdOK.Enabled = True
                        End If

                        If IkkeNullTall(rst.Fields("TSID").Value) > 0 Then
                            arrGrid(lVal, 2) = "s"
                        End If

                        arrGrid(lVal, 3) = GetProviderNo(CInt(rst.Fields("BID").Value))

                        sDebitering = Format(IkkeNull(rst.Fields("BehDato").Value), "Short Date")
                        If sDebitering = "" Then
                            sDebitering = Format(IkkeNull(rst.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(lVal, 4) = sDebitering

                        ' Column 5 shows the tooth. Only this branch fills it.
                        arrGrid(lVal, 5) = IkkeNull(rst.Fields("Tann").Value)

                        ' sBTakst keeps the tariff reference for the Skjema 197 rule further down.
                        sDebitering = IkkeNull(rst.Fields("TakstIDRef").Value)
                        sBTakst = IkkeNull(rst.Fields("TakstIDRef").Value)

                        arrGrid(lVal, 6) = sDebitering

                        ' Column 7 shows the tooth count when the Kode uses one and the count is
                        ' above 1.
                        NoOf = 0 'Antall tenner (regel 7)
                        If JOURNAL1.RateUsesNoOf(IkkeNullTall(rst.Fields("Kode").Value)) Then NoOf = IkkeNullTall(rst.Fields("CodeX").Value)

                        If NoOf > 1 Then arrGrid(lVal, 7) = NoOf


                        If IsDBNull(rst.Fields("UtskTekst").Value) Then
                            arrGrid(lVal, 8) = Left(CStr(IkkeNull(rst.Fields("Tekst").Value)), 60)
                        Else
                            arrGrid(lVal, 8) = Left(CStr(IkkeNull(rst.Fields("UtskTekst").Value)), 60)
                        End If

                        'Required20082

                        If DirekteOppgjor Then
                            ' The refund column is filled before the fee here, because the own
                            ' share below needs both values.
                            dTemp = IkkeNullTall(rst.Fields("FKHon").Value)
                        Else
                            dTemp = IkkeNullTall(rst.Fields("FKHon1").Value)
                        End If
                        If dTemp <> 0 Then
                            arrGrid(lVal, 10) = dTemp
                            If bTakstLeg Then m_Ref = m_Ref + dTemp
                        End If
                        ' Lines at Ref50 have their fee rounded to a whole amount with Math.Round,
                        ' which rounds halves to even: 812.5 becomes 812 and 813.5 becomes 814.
                        ' Other lines keep the exact fee.
                        If rst.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                            dHon = System.Math.Round(IkkeNullTall(rst.Fields("FKHon2").Value))
                        Else
                            dHon = IkkeNullTall(rst.Fields("FKHon2").Value)
                        End If
                        If dHon <> 0 Then
                            arrGrid(lVal, 9) = dHon
                            If bTakstLeg Then
                                m_Hon = m_Hon + dHon
                            End If
                        End If

                        ' The own share is only worked out when IsFrikortRef08 holds for RegnType.
                        ' Otherwise it is 0 for every type.
                        If Not Norsk.IsFrikortRef08(RegnType) Then
                            Select Case lType
                                Case 9 'Frikort
                                    dDekning = 0
                                Case Else
                                    dDekning = 0
                            End Select
                        Else
                            ' Lines debited "F" are covered by the free card, so they carry no own
                            ' share.
                            If BStr(rst.Fields("Debitering").Value) = "F" Then
                                dDekning = 0
                            Else
                                ' The own share is the rounded fee minus the refund. For a fee of
                                ' 812.40 and a refund of 600, that gives 812 - 600 = 212.
                                dDekning = System.Math.Round(dHon) - dTemp
                            End If

                            ' Type 9 never shows an own share, even on lines not debited "F".
                            If lType = 9 Then dDekning = 0 'Frikort

                            ' On Skjema 197 (type 12), tariffs 705, 706 and 707 carry no own
                            ' share.
                            If lType = 12 Then 'Skjema 197
                                If sBTakst = "705" OrElse sBTakst = "706" OrElse sBTakst = "707" Then dDekning = 0
                            End If

                            ' Only a nonzero share is written to column 11 and, for a line that
                            ' counts, added to m_Egen.
                            If dDekning <> 0 Then
                                arrGrid(lVal, 11) = dDekning
                                If bTakstLeg Then m_Egen = m_Egen + dDekning
                            End If
                        End If


                        ' For free-card claim types with the box checked, the coverage total adds
                        ' the fee. In every other case it adds the refund.
                        If lType = 9 OrElse (lType = 11 OrElse lType = 12) OrElse lType = 18 Then
                            ' 197_Nr12: Frikort?
                            If chkFrikort08(RegnType).Checked = True Then
                                ' On a new claim with a free-card date set (later than OADate 0),
                                ' the date is put into the form and the free-card office is looked
                                ' up from the patient's free-card number. This is repeated for
                                ' each line read.
                                If RegnID = 0 AndAlso m_FrikortDato > Date.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then
                                        ' PasFKNr is converted with CInt before the lookup, so it
                                        ' must hold a number that fits in an Integer.
                                        HentTK2(CInt(objPas.PasFKNr))
                                    End If
                                End If
                                If bTakstLeg Then m_Dekning = m_Dekning + dHon
                            Else
                                ' Without the free card, the free-card date and office are cleared
                                ' again for each line.
                                cboEgenandelDato.Value = Nothing
                                txtEgenandelTK.Text = ""
                                If bTakstLeg Then m_Dekning = m_Dekning + dTemp
                            End If
                        Else
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If bTakstLeg Then m_Dekning = m_Dekning + dTemp
                        End If
                    End If

                    ' Counts only the rows that were put into the grid.
                    lRet = lRet + 1 'Telleren til ModVerdi

                End If

                ' Counts every row read, including rows past the cap.
                lVal = lVal + 1
                ' Keeps the form responsive while many rows are read.
                Application.DoEvents()
                rst.MoveNext()
            Loop

            ' With 35 matching rows and a cap of 30, the label reads "Antall linjer: 30 av totalt
            ' 35". Up to the cap, only the first part is shown.
            lblLinjer.Text = "Antall linjer: " & CStr(lRet)
            If lVal > lRet Then
                lblLinjer.Text = lblLinjer.Text & " av totalt " & CStr(lVal)
            End If
            ' txtSum3 shows the refund total, txtSum2 the fee total and txtSum4 the own-share
            ' total. m_Dekning is not shown here.
            txtSum3.Text = m_Ref
            txtSum2.Text = m_Hon
            txtSum4.Text = m_Egen

            ' Every case is empty. The labels only list the lType values and their names, so
            ' nothing is done per type after the totals.
            Select Case lType

                Case 3 ' Helfo %
                Case 4 ' Ortodonti
                Case 5 ' Protetikk
                Case 6 ' Refusjon
                Case 7 ' Direktehjelp
                Case 8 ' Forebyggende
                Case 9 ' Frikort
                Case 10 ' Oral kir
                Case 11 ' Oppgjør
                Case 12 ' Skjema 197
                Case 13 ' Unntak 197
                Case 14 ' TK % 197
                Case 15 ' Narkose 197
                Case 16 ' Frikort 197
                Case 17 ' Oppgjør 197
                Case 18 ' TK Forhøyet
                Case 19 'Journal seksjon
                Case 20 ' Pasientstatistikk
                Case 21
                Case 22
                Case 23
                Case 24

                Case 500 'Seksjon Regning

            End Select
        Else
            ' With no lines, the grid is emptied and OK stays disabled. The totals stay blank from
            ' the reset.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        ' rst and AdoCon are closed here on the normal path. ErrH closes them on the error path.
        rst.Close()
        rst = Nothing
        AdoCon.Close()
        AdoCon = Nothing

        ' Only IS2012 sets the grid columns for the claim type, before the data is bound. Other
        ' systems keep the current columns.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2012
                IniGridCols08(RegnType)
        End Select

        ' The grid is bound to the rebuilt table and redrawn. The column widths can only be
        ' adjusted after this.
        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2012
                ResizeGridCols08(RegnType)
        End Select

        ' The cursor is reset and the form repainted before the normal exit, which skips the error
        ' block.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Application.DoEvents()

        Exit Sub

' Shows the error under this method's name.
ErrH:
        ErrMod.VisErr("frmNOTrygdRegning.VisData12")
        ' Each object is only closed when it was created and is still open, so closing it here
        ' cannot raise a second error from a state that is already closed.
        If rst IsNot Nothing AndAlso rst.State <> ObjectStateEnum.adStateClosed Then rst.Close()
        If rst2 IsNot Nothing AndAlso rst2.State <> ObjectStateEnum.adStateClosed Then rst2.Close()
        If AdoCon IsNot Nothing AndAlso AdoCon.State <> ObjectStateEnum.adStateClosed Then AdoCon.Close()

    End Sub

    ' Competing copy of the member that builds in frmNOTrygdRegning.VisData09.vb
    ''' <summary>
    ''' Fills the form for one claim or settlement. With RegnID = 0 it gathers the patient's
    ''' unsettled journal lines for RegnType. Otherwise it loads the stored settlement and its
    ''' lines. Totals and grid are rebuilt on each call.
    ''' </summary>
    Private Sub VisData09(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)

        ' Dette er frmNOTrygdRegning.VisData
        ' Denne rutinen viser data på skjermbildet.

        Dim NyPasient As Integer
        ' Row cap for the grid, set to 30 on each branch that reads lines.
        Dim lTid As Long
        Dim Tekst As String
        Dim sSQL As String
        Dim Text As String
        Dim sTekst As String
        ' sSorEnden holds the debit-state clause; s holds the coverage clause and Text the one-day
        ' clause. Text is later reused for date and tariff text in the loop.
        Dim sSorEnden As String
        Dim BefKode As String
        Dim s As String
        Dim LinjeReferanser As String
        Dim FKNr As Integer
        Dim i As Short
        Dim sBID As String
        Dim sRID As String
        Dim sPID As String
        Dim DeloppgjorNummer As Long
        Dim Dodatt As Double
        Dim IDC10 As String
        Dim Forhojd As String
        Dim bNyRegn As Boolean
        Dim sMessageArray(0) As String
        Dim oMessage As Object
        Dim oBox As Object
        Dim bWithinRateUse As Boolean
        Dim oCon As ADODB.Connection
        Dim oRs As ADODB.Recordset
        Dim oSubRs As ADODB.Recordset
        ' lCount counts every row read; lLinjeCount counts only the rows put into the grid.
        Dim lCount As Long
        Dim lLinjeCount As Long
        Dim lCodeX As Long
        ' Per line: dHon1 holds the refund, dHon2 the fee and dEgen the patient's own share.
        Dim dHon1 As Double
        Dim dHon2 As Double
        Dim dEgen As Double
        ' True when the line's ID is not in m_IkkeTaMed. Only such lines add to the totals and
        ' enable OK.
        Dim bInkluder As Boolean
        ' Tariff reference of the current line. The own-share rules test it.
        Dim sTakstId As String = ""

        ' Any runtime error jumps to ErrorHandler, which only shows the error under this method's
        ' name.
        On Error GoTo ErrorHandler

        ' x narrows RegnType to Integer for the Case tests. The SQL and the number lookups use
        ' RegnType.
        Dim x As Integer : x = RegnType

        ' An invalid date string means no one-day filter.
        If Not IsDate(_Dato) Then _Dato = ""

        'Initialize...
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim mKolBenevnelse As New Collection
        '----------------------
        cmdOK.Enabled = False

        ' All claim fields are blanked first, so nothing from the previously shown claim stays on
        ' screen.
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

        ' Totals and the line count start blank. They are only written after the loop, so an empty
        ' result leaves them blank.
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""

        lblLinjer.Text = ""

        ' Lets the cleared fields repaint before the database work starts.
        System.Windows.Forms.Application.DoEvents()

        ' A separate connection is opened with the shared connection string for this call's reads.
        oCon = New ADODB.Connection
        oCon.ConnectionString = AdoCon.ConnectionString
        oCon.Open()
        '*************************************************************************
        If RegnID = 0 Then
            ' x selects how the fields are prepared. Type 0 ends the call here.
            Select Case x
                Case 0
                    Exit Sub
                ' Types 7, 16 and 18 prefill the diagnosis from the patient's newest journal line
                ' with Kode 29391 that has an ICD10 value.
                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 11)
                    Dim rs As New ADODB.Recordset
                    sSQL = "Select ID, Tekst,ICD10 From Journal " & _
                        "Where Kode=" & 29391 & " And PID=" & GLBPID & " " & _
                        "AND (NOT (ICD10 IS NULL)) " & _
                        "Order By Dato DESC"
                    rs.Open(sSQL, oCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    ' Only the first row, the newest by Dato, is used. Without a row, the
                    ' diagnosis fields keep their current text.
                    If Not rs.EOF Then
                        txtICD10.Text = BStr(rs.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rs.Fields("Tekst").Value)
                    End If
                    lTid = 30
                    ' Type 7 filters lines on the Refusjon value held as item data on the selected
                    ' coverage entry, or on Refusjon = 0 when nothing is selected, and is always a
                    ' part settlement.
                    If x = 7 Then
                        'Select the rette
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            s = " AND Refusjon = " & Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            s = " AND Refusjon = 0"
                        End If
                        chkDeloppgjør.Checked = True
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                'Hent nummer fra DB
                                Select Case InsuranceSystem
                                    ' The next part number comes from the lookup for IS2009,
                                    ' IS2010 or IS2011, each given the selected entry's item data.
                                    ' Under any other insurance system DeloppgjorNummer stays 0.
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                ' The shown number is the last stored number plus one: a last part
                                ' of 4 shows 5, and no lookup shows 1.
                                txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)
                            End If
                        Else
                            ' Claims (no direct settlement) use the claim counters, chosen by
                            ' insurance system in the same way.
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                'Hent nummer fra DB
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)
                            End If
                        End If
                    End If
                    ' Type 18 filters on ForhojdErs. Item data 100 keeps lines where it is
                    ' nonzero, any other entry keeps lines where it is zero, and no selection
                    ' falls back to Refusjon = 0.
                    If x = 18 Then
                        'Select the rette REFUSJON?!?
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                s = " AND ForhojdErs <> 0"
                            Else
                                s = " AND ForhojdErs = 0"
                            End If
                        Else
                            s = " AND Refusjon = 0"
                        End If
                        ' The number follows the type 7 rules, but the part-settlement box is not
                        ' checked for type 18.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                'Hent nummer fra DB
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                'Hent nummer fra DB
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        DeloppgjorNummer = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)
                            End If
                        End If
                    End If
                ' Other types get no coverage filter. The diagnosis is cleared unless KeepIDC10 is
                ' set.
                Case Else
                    arrGrid.ReDim(0, 0, 0, 11)
                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If
                    lTid = 30
                    ' Only type 11 is marked as a part settlement. The number below is filled in
                    ' for every type in this branch.
                    If x = 11 Then
                        chkDeloppgjør.Checked = True
                    Else
                        chkDeloppgjør.Checked = False
                    End If
                    ' All three insurance systems look up the number with Ref0 here, independent
                    ' of the coverage lists.
                    If DirekteOppgjor Then
                        Select Case InsuranceSystem
                            Case Norsk.OpusNInsuranceSystem.IS2009
                                DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            Case Norsk.OpusNInsuranceSystem.IS2010
                                DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            Case Norsk.OpusNInsuranceSystem.IS2011
                                DeloppgjorNummer = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        End Select
                        txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)
                    Else
                        Select Case InsuranceSystem
                            Case Norsk.OpusNInsuranceSystem.IS2009
                                DeloppgjorNummer = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            Case Norsk.OpusNInsuranceSystem.IS2010
                                DeloppgjorNummer = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                            Case Norsk.OpusNInsuranceSystem.IS2011
                                DeloppgjorNummer = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        End Select
                        txtDeloppgjørNummer.Text = CStr(DeloppgjorNummer + 1)

                    End If
            End Select
            ' Free-card claims (types 9, 11, 12 and 18 with this type's free-card box checked)
            ' take lines debited "F" that have FKHon in direct settlement or FKHon1 for a claim.
            ' UseFrikort is only written in direct settlement.
            If DirekteOppgjor Then
                If x = 9 OrElse x = 11 OrElse x = 12 OrElse x = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        sSorEnden = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        UseFrikort = True
                    Else
                        sSorEnden = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    sSorEnden = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
                ' For a claim, lines that are not yet debited (NULL or empty) are taken unless the
                ' free card applies.
                If x = 9 OrElse x = 11 OrElse x = 12 OrElse x = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        sSorEnden = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        sSorEnden = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    sSorEnden = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If
            ' Both bounds are exclusive, so a line stamped exactly 00:00:00, 00:00:01 or 23:59:59
            ' falls outside the day.
            If _Dato <> "" Then
                'Reg only for one day
                Text = " AND (BehDato > " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & DataKonv.sqlDato(CDate(_Dato), False, "23:59:59") & ")"
            End If
            ' Chooses between all lines, only non-reversed lines (OrgKode NULL) and only reversed
            ' lines.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    sTekst = "" 'Tar med både ikke tilbakeført og tilbakeførte linjer
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sTekst = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    sTekst = " AND (NOT (OrgKode IS NULL)) "
            End Select

            ' The provider filter is only added when lBID is above 0.
            sSQL = "SELECT * FROM Journal WHERE "
            If lBID > 0 Then
                sSQL = sSQL & "BID = " & lBID & " AND "
            End If
            ' Lines must match referral, patient, a positive Kode, an existing fee, the claim type
            ' in Fordeling, no claim yet and a status other than P or STP. The debit, coverage,
            ' date and reversal clauses follow, then the insurance system as a number.
            sSQL = sSQL & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & sSorEnden & s & Text & sTekst & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)

            ' A one-day claim is ordered by treatment date; otherwise lines are ordered by journal
            ' date.
            If _Dato <> "" Then
                sSQL = sSQL & " ORDER BY BehDato"
            Else
                sSQL = sSQL & " ORDER BY Dato"
            End If

        Else

            'Tar med alle linjene
            sSQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID

            ' For an existing claim the TKassen row is reached through the journal line RegnID and
            ' its TVRID.
            oRs = New ADODB.Recordset
            oRs.Open(sSQL, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not oRs.EOF Then
                'Join TKassen with Journal
                'Det er altså TVR i KF og Journal
                lTVRID = DataKonv.IkkeNullTall(oRs.Fields("ID").Value)
                ' The stored claim's fields are restored by type. Type 0 ends the call here.
                Select Case x
                    Case 0
                        Exit Sub
                    ' These types restore the diagnosis, new patient, previous dentist, free card,
                    ' HPR, options, part-settlement data and final-settlement box.
                    Case 3, 4, 5, 9, 11, 12, 14 To 24
                        'Normal
                        arrGrid.ReDim(0, 0, 0, 11)
                        lTid = 30
                        txtDiagnose.Text = DataKonv.IkkeNull(oRs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(oRs.Fields("PasICD10").Value)

                        ' NyPasient is compared with True; any other stored value leaves the box
                        ' unchecked.
                        If oRs.Fields("NyPasient").Value = True Then 'Integer = -1
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = DataKonv.IkkeNull(oRs.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = DataKonv.IkkeNull(oRs.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = DataKonv.IkkeNull(oRs.Fields("PasFrikortTrygdekontor").Value)
                        txtHPR.Text = BStr(oRs.Fields("HPR").Value)
                        ' Stored Rettighet 0 selects option 1, and any other value selects option
                        ' 0.
                        If oRs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        ' DirekteGiro is only restored for claims, not for direct settlement.
                        If Not DirekteOppgjor Then
                            If oRs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        'Set Deloppgjør
                        s = DataKonv.IkkeNull(oRs.Fields("DelOppgjorNr").Value)
                        ' A non-empty stored part number marks the claim as a part settlement.
                        If s <> "" Then
                            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        txtDeloppgjørNummer.Text = s
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(oRs.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(oRs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = oRs.Fields("DelOppgjorTidlDato").Value
                        End If
                        ' The stored SluttRegning value is assigned straight to Checked through
                        ' implicit conversion.
                        chkSluttOppgjor.Checked = oRs.Fields("SluttRegning").Value
                    ' Type 7 restores part data, diagnosis, HPR and options, but not the
                    ' new-patient or free-card fields.
                    Case 7
                        arrGrid.ReDim(0, 0, 0, 11)
                        lTid = 30

                        'Set Deloppgjør
                        s = DataKonv.IkkeNull(oRs.Fields("DelOppgjorNr").Value)
                        If s <> "" Then
                            chkDeloppgjør.Checked = True
                        Else
                            chkDeloppgjør.Checked = False
                        End If
                        txtDeloppgjørNummer.Text = s
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(oRs.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(oRs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(oRs.Fields("DelOppgjorTidlDato").Value)
                        End If
                        txtDiagnose.Text = DataKonv.IkkeNull(oRs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(oRs.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(oRs.Fields("HPR").Value)
                        If oRs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Not DirekteOppgjor Then
                            If oRs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                    ' The remaining types restore no amount invoiced earlier; that field stays
                    ' blank.
                    Case Else
                        arrGrid.ReDim(0, 0, 0, 11)
                        lTid = 30

                        'Set Deloppgjør
                        s = DataKonv.IkkeNull(oRs.Fields("DelOppgjorNr").Value)
                        If s <> "" Then
                            chkDeloppgjør.Checked = True
                        Else
                            chkDeloppgjør.Checked = False
                        End If
                        txtDeloppgjørNummer.Text = s
                        If IsDate(oRs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(oRs.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = DataKonv.IkkeNull(oRs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(oRs.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(oRs.Fields("HPR").Value)
                        If oRs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Not DirekteOppgjor Then
                            If oRs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select

                ' A stored claim cannot change its coverage, secretary options or part-settlement
                ' state. The part fields are hidden unless it is a part settlement, in which case
                ' the box is enabled again.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False
                chkDeloppgjør.Enabled = False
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
            Else
                ' A missing claim sets lTVRID to 0 and shows a message; the line query then looks
                ' for TVRID = 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            oRs.Close()
            oRs = Nothing
            ' Every line attached to the claim is read, except Kode 32000, 32001 and 22400.
            sSQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        ' Row counter and totals restart for each call. m_Tekniker, m_Tid and m_Tillegg are reset
        ' but this loop does not add to them.
        lCount = 0
        arrGrid.ReDim(0, 0, 0, 11)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        System.Windows.Forms.Application.DoEvents()

        ' A forward-only, read-only cursor is used, since the rows are read once in order.
        oRs = New ADODB.Recordset
        oRs.Open(sSQL, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not oRs.EOF Then
            While Not oRs.EOF
                ' Rows past the cap are counted in lCount but not shown or totalled.
                If lCount < lTid Then
                    ' Type 500 has no tooth column and no own share. Its fee is not rounded, and
                    ' the refund is what it adds to m_Dekning.
                    If x = 500 Then

                        arrGrid.ReDim(0, lCount, 0, 11)
                        arrGrid(lCount, 0) = DataKonv.IkkeNullTall(oRs.Fields("ID").Value)

                        bInkluder = True
                        ' Column 1 is "+" for a line that counts and "-" when its ID is in
                        ' m_IkkeTaMed. Excluded lines are shown but not totalled.
                        arrGrid(lCount, 1) = "+"
                        For Each itm As Object In m_IkkeTaMed
                            If itm = arrGrid(lCount, 0) Then
                                arrGrid(lCount, 1) = "-"
                                bInkluder = False
                                Exit For
                            End If
                        Next
                        If bInkluder Then
                            cmdOK.Enabled = True
                        End If
                        If DataKonv.IkkeNullTall(oRs.Fields("TSID").Value) > 0 Then
                            arrGrid(lCount, 2) = "s"
                        End If

                        ' Column 3 shows the provider number for BID. The raw field value is
                        ' passed here without conversion.
                        arrGrid(lCount, 3) = GetProviderNo(oRs.Fields("BID").Value)

                        ' Column 4 shows BehDato, or Dato when that is empty, in short date
                        ' format.
                        Text = Format(DataKonv.IkkeNull(oRs.Fields("BehDato").Value), "Short Date")
                        If Text = "" Then Text = Format(DataKonv.IkkeNull(oRs.Fields("Dato").Value), "Short Date")
                        arrGrid(lCount, 4) = Text

                        If IsDBNull(oRs.Fields("UtskTekst").Value) Then
                            arrGrid(lCount, 8) = VB.Left(DataKonv.IkkeNull(oRs.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(lCount, 8) = VB.Left(DataKonv.IkkeNull(oRs.Fields("UtskTekst").Value), 60)
                        End If

                        ' Column 9 shows the fee; a zero fee leaves the cell empty.
                        dHon2 = DataKonv.IkkeNullTall(oRs.Fields("FKHon2").Value)
                        If dHon2 <> 0 Then
                            arrGrid(lCount, 9) = dHon2

                            If bInkluder Then
                                m_Hon = m_Hon + dHon2
                            End If

                        End If
                        'Refusjon
                        If DirekteOppgjor Then
                            ' The refund is FKHon in direct settlement and FKHon1 for a claim,
                            ' shown in column 10.
                            dHon1 = DataKonv.IkkeNullTall(oRs.Fields("FKHon").Value)
                        Else
                            dHon1 = DataKonv.IkkeNullTall(oRs.Fields("FKHon1").Value)
                        End If

                        If dHon1 <> 0 Then
                            arrGrid(lCount, 10) = dHon1
                            If bInkluder Then
                                m_Ref = m_Ref + dHon1
                            End If
                        End If

                        'takst
                        Text = DataKonv.IkkeNull(oRs.Fields("TakstIDRef").Value)
                        sTakstId = DataKonv.IkkeNull(oRs.Fields("TakstIDRef").Value)
                        arrGrid(lCount, 6) = Text

                        ' CodeX counts teeth only when RateUsesNoOf holds for the Kode. Column 7
                        ' shows it only above 1.
                        lCodeX = 0
                        If RateUsesNoOf(CInt(DataKonv.IkkeNullTall(oRs.Fields("Kode").Value))) Then
                            lCodeX = DataKonv.IkkeNullTall(oRs.Fields("CodeX").Value)
                        End If
                        If lCodeX > 1 Then arrGrid(lCount, 7) = lCodeX

                        'Egenandel
                        If bInkluder Then
                            ' For type 500 the coverage total sums the refunds of the lines that
                            ' count.
                            m_Dekning = m_Dekning + dHon1
                        End If

                    Else

                        ' Other types append one grid row for each line read.
                        arrGrid.AppendRows()

                        arrGrid(lCount, 0) = DataKonv.IkkeNullTall(oRs.Fields("ID").Value)

                        bInkluder = True
                        arrGrid(lCount, 1) = "+"
                        For Each itm As Object In m_IkkeTaMed
                            If itm = arrGrid(lCount, 0) Then
                                arrGrid(lCount, 1) = "-"
                                bInkluder = False
                                Exit For
                            End If
                        Next
                        If bInkluder Then
                            cmdOK.Enabled = True
                        End If
                        If DataKonv.IkkeNullTall(oRs.Fields("TSID").Value) > 0 Then
                            arrGrid(lCount, 2) = "s"
                        End If

                        arrGrid(lCount, 3) = GetProviderNo(oRs.Fields("BID").Value)

                        Text = Format(DataKonv.IkkeNull(oRs.Fields("BehDato").Value), "Short Date")
                        If Text = "" Then Text = Format(DataKonv.IkkeNull(oRs.Fields("Dato").Value), "Short Date")
                        arrGrid(lCount, 4) = Text
                        ' Column 5 shows the tooth; only this branch fills it.
                        arrGrid(lCount, 5) = DataKonv.IkkeNull(oRs.Fields("Tann").Value)
                        'takst
                        Text = DataKonv.IkkeNull(oRs.Fields("TakstIDRef").Value)
                        sTakstId = DataKonv.IkkeNull(oRs.Fields("TakstIDRef").Value)
                        arrGrid(lCount, 6) = Text

                        lCodeX = 0
                        If RateUsesNoOf(CInt(DataKonv.IkkeNullTall(oRs.Fields("Kode").Value))) Then
                            lCodeX = DataKonv.IkkeNullTall(oRs.Fields("CodeX").Value)
                        End If
                        If lCodeX > 1 Then arrGrid(lCount, 7) = lCodeX

                        If IsDBNull(oRs.Fields("UtskTekst").Value) Then
                            arrGrid(lCount, 8) = VB.Left(DataKonv.IkkeNull(oRs.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(lCount, 8) = VB.Left(DataKonv.IkkeNull(oRs.Fields("UtskTekst").Value), 60)
                        End If

                        'Honorar
                        'Refusjon
                        If DirekteOppgjor Then
                            ' The refund is read before the fee, since the own share below needs
                            ' both.
                            dHon1 = DataKonv.IkkeNullTall(oRs.Fields("FKHon").Value)
                        Else
                            dHon1 = DataKonv.IkkeNullTall(oRs.Fields("FKHon1").Value)
                        End If
                        If dHon1 <> 0 Then
                            arrGrid(lCount, 10) = dHon1
                            If bInkluder Then
                                m_Ref = m_Ref + dHon1
                            End If
                        End If

                        ' Fees on Ref50 lines are rounded with Math.Round, halves to even: 812.5
                        ' becomes 812 and 813.5 becomes 814.
                        If oRs.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                            dHon2 = Math.Round(DataKonv.IkkeNullTall(oRs.Fields("FKHon2").Value))
                        Else
                            dHon2 = DataKonv.IkkeNullTall(oRs.Fields("FKHon2").Value)
                        End If
                        If dHon2 <> 0 Then
                            arrGrid(lCount, 9) = dHon2
                            If bInkluder Then
                                m_Hon = m_Hon + dHon2
                            End If
                        End If

                        'Egenandel
                        If Not Norsk.IsFrikortRef08(RegnType) Then
                            ' When IsFrikortRef08 does not hold, only type 9 lines with tariff
                            ' "1", "2", "3" or "4" get an own share. Every other line gets 0.
                            If x = 9 Then
                                If sTakstId = "1" OrElse sTakstId = "2" OrElse sTakstId = "3" OrElse sTakstId = "4" Then
                                    ' The own share is the rounded fee minus the refund: a fee of
                                    ' 812.40 and a refund of 600 give 212.
                                    dEgen = Math.Round(dHon2) - dHon1
                                    If dEgen <> 0 Then
                                        arrGrid(lCount, 11) = dEgen
                                        If bInkluder Then
                                            m_Egen = m_Egen + dEgen
                                        End If
                                    End If
                                Else
                                    dEgen = 0
                                End If
                            Else
                                dEgen = 0
                            End If
                        Else
                            ' When IsFrikortRef08 holds, lines debited "F" carry no own share. The
                            ' others get the rounded fee minus the refund, except on type 9, which
                            ' is forced to 0.
                            If BStr(oRs.Fields("Debitering").Value) = "F" Then
                                dEgen = 0
                            Else
                                dEgen = Math.Round(dHon2) - dHon1
                            End If
                            If x = 9 Then
                                dEgen = 0
                            End If
                            ' Only a nonzero share goes into column 11 and, for a line that
                            ' counts, into m_Egen.
                            If dEgen <> 0 Then
                                arrGrid(lCount, 11) = dEgen
                                If bInkluder Then
                                    m_Egen = m_Egen + dEgen
                                End If
                            End If
                        End If

                        ' Free-card claim types with the box checked add the fee to the coverage
                        ' total; all other cases add the refund.
                        If x = 9 OrElse x = 11 OrElse x = 12 OrElse x = 18 Then
                            If chkFrikort08(RegnType).Checked Then

                                'Refusjon/honorar
                                'Frikort sjekkes ut hver gang.. :-)
                                If RegnID = 0 AndAlso m_FrikortDato > DateTime.FromOADate(0) Then
                                    'Hent nytt
                                    cboEgenandelDato.Value = m_FrikortDato
                                    ' On a new claim with a free-card date set, the date and the
                                    ' office looked up from the patient's free-card number are
                                    ' filled in again for each line.
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(objPas.PasFKNr)
                                    End If
                                End If
                                If bInkluder Then
                                    m_Dekning = m_Dekning + dHon2
                                End If
                            Else
                                'Nullstill beløpene..
                                cboEgenandelDato.Value = Nothing
                                ' Without the free card, the free-card date and office are cleared
                                ' for each line.
                                txtEgenandelTK.Text = ""
                                If bInkluder Then
                                    m_Dekning = m_Dekning + dHon1
                                End If
                            End If
                        Else
                            'Nullstill beløpene..
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If bInkluder Then
                                m_Dekning = m_Dekning + dHon1
                            End If
                        End If
                    End If

                    ' Counts only the rows placed in the grid.
                    lLinjeCount = lLinjeCount + 1

                End If
                ' Counts every row read, so the label can report the total past the cap.
                lCount = lCount + 1
                System.Windows.Forms.Application.DoEvents()
                oRs.MoveNext()
            End While
            ' With 35 rows and a cap of 30, the label reads "Antall linjer: 30 av totalt 35".
            lblLinjer.Text = "Antall linjer: " & CStr(lLinjeCount)
            If lCount > lLinjeCount Then
                lblLinjer.Text = lblLinjer.Text & " av totalt " & CStr(lCount)
            End If
            ' txtSum3 shows the refund total, txtSum2 the fee total and txtSum4 the own-share
            ' total. m_Dekning is not shown.
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

        Else
            ' With no lines, the grid is emptied and OK stays disabled.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If

        oRs.Close()
        oRs = Nothing
        oCon.Close()
        oCon = Nothing

        ' For IS2009, IS2010 and IS2011 the columns are set up for RegnType, cast to the 08 claim
        ' type, before binding.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009
                IniGridCols08(CType(RegnType, Norsk.OpusNRefType08))
            Case Norsk.OpusNInsuranceSystem.IS2010
                IniGridCols08(CType(RegnType, Norsk.OpusNRefType08))
            Case Norsk.OpusNInsuranceSystem.IS2011
                IniGridCols08(CType(RegnType, Norsk.OpusNRefType08))
        End Select
        ' The rebuilt table is bound and redrawn. The column widths below depend on it.
        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)
        ' Column widths are adjusted after binding, for the same three insurance systems.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009
                ResizeGridCols08(CType(RegnType, Norsk.OpusNRefType08))
            Case Norsk.OpusNInsuranceSystem.IS2010
                ResizeGridCols08(CType(RegnType, Norsk.OpusNRefType08))
            Case Norsk.OpusNInsuranceSystem.IS2011
                ResizeGridCols08(CType(RegnType, Norsk.OpusNRefType08))
        End Select

        'Done...
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The cursor is reset and the form repainted before the normal exit skips the error block.
        System.Windows.Forms.Application.DoEvents()
        Exit Sub

' Shows the error under this method's name; nothing is closed here.
ErrorHandler:
        ErrMod.VisErr("frmNOTrygdRegning.VisData09")

    End Sub

End Class
