' Loads journal lines into the form's grid and fills the surrounding fields, either for lines not
' yet linked to a TKassen row or for a TKassen row that already exists. VisData16 uses one ADO
' connection. With RegnID at 0 it resets the inputs, proposes the next value for
' txtDeloppgjørNummer and builds a filtered query for unlinked lines. Otherwise it reads the
' TKassen row reached through Journal.TVRID, restores the fields from it, and queries the lines
' carrying that TVRID. Each line becomes a row of arrGrid, and the form-level totals m_Ref, m_Hon,
' m_Egen and m_Dekning sum every line not listed in m_IkkeTaMed. The grid columns are then set up
' for the insurance system and arrGrid is bound to TDBGrid.
Imports Microsoft.VisualBasic.Compatibility

Partial Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase




    ''' <summary>
    ''' RegnType has several roles: it is the type number tested below, the pattern in the Fordeling
    ''' LIKE filter, the index into chkFrikort08, and the value cast to the Norsk enums. _Dato only
    ''' matters when RegnID is 0, where it limits the lines to one BehDato day. KeepIDC10 only
    ''' matters for new lines of a type outside 0, 7, 16 and 18.
    ''' </summary>
    Private Sub VisData16(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
        Dim Rad As Long
        Dim strSQL As String
        Dim SkreddeddForrige As String
        ' These SQL fragments start empty, so any fragment no branch sets adds nothing to the
        ' WHERE clause.
        Dim Frikort As String = ""
        Dim Dekningsgrad As String = ""
        Dim DatoString As String = ""
        Dim TakstTreff As String = ""
        Dim Dish As ADODB.Connection, D55 As ADODB.Recordset, D51 As ADODB.Recordset
        Dim i As Long
        Dim z1 As Double, z2 As Double, z3 As Double
        Dim TaMed As Boolean
        Dim Taksttreffy As String = ""
        Dim TannList As String = ""
        ' iMultiplier is also used to carry a line's TSID in the all-lines branch, and is reset
        ' before each multiplier use.
        Dim iMultiplier As Long

        ' Any runtime error, including failed casts of database values, jumps to VisErr, which
        ' closes the connection if it is open, restores the cursor and reports the error.
        On Error GoTo VisErr

        Dim colTSID As Collection
        ' The same number drives every Select Case below. A RegnType outside the Integer range
        ' raises an overflow error here and goes to VisErr.
        Dim intTakstKombi As Integer = CInt(RegnType)

        ' Text that is not a date is treated as no date. For example, "abc" becomes "" and no day
        ' filter is added.
        If Not IsDate(_Dato) Then _Dato = ""

        Cursor.Current = Cursors.WaitCursor

        colTSID = New Collection
        ' The OK button stays disabled until the loop finds at least one line that is not excluded
        ' through m_IkkeTaMed.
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
        ' Partial settlement is checked by default, and the number and previous-date fields start
        ' empty, so a branch that does not set them leaves them blank.
        chkDeloppgjør.Checked = True
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Text = ""
        txtBeløpTidligereFakturert.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""
        lblLinjer.Text = ""

        ' Lets the form repaint the cleared fields before the database work starts.
        System.Windows.Forms.Application.DoEvents()

        ' Every recordset below shares this one connection, so it must stay open until the line
        ' loop ends. It is closed at the end or in VisErr.
        Dish = New ADODB.Connection
        Dish.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        Dish.Open()

        ' RegnID 0 means the lines are still unlinked (TVRID IS NULL). Any other value names a
        ' journal row whose TVRID points to an existing TKassen row.
        If RegnID = 0 Then
            Select Case intTakstKombi
                ' Type 0 has nothing to show. The method returns before arrGrid is touched, so the
                ' grid keeps whatever it showed before.
                Case 0
                    Dish.Close()
                    Cursor.Current = Cursors.Default
                    Exit Sub
                ' For these types the diagnosis fields are prefilled from the patient's newest
                ' Journal row with Kode 29391 and a non-null ICD10, taken as the first record of a
                ' query sorted by Dato DESC. When no such row exists, the fields stay as they
                ' were.
                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 12)
                    D55 = New ADODB.Recordset
                    strSQL = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & UpgradeSupport.GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    D55.Open(strSQL, Dish, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If D55.EOF = False Then
                        txtICD10.Text = BStr(D55.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(D55.Fields("Tekst").Value)
                    End If
                    ' For type 7 the Refusjon filter uses the item data of the selected
                    ' lstDekningsgrad08 entry. With no selection it filters on Refusjon = 0, and
                    ' the number field stays empty because both numbering branches below need a
                    ' selection.
                    If intTakstKombi = 7 Then
                        ' Vanlig behandling
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            Dekningsgrad = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            Dekningsgrad = " AND Refusjon = 0"
                        End If

                        ' The proposed number is the last one returned by the Norsk lookup plus
                        ' one. The direct-settlement (DirekteOppgjor) and non-direct paths call
                        ' different lookups, and the InsuranceSystem value chooses the 16 or 17
                        ' variant.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2016
                                        i = Norsk.SisteTDelOppgjorNummer16(UpgradeSupport.GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2017
                                        i = Norsk.SisteTDelOppgjorNummer17(UpgradeSupport.GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                End Select

                                ' If InsuranceSystem matches neither case, i keeps its previous
                                ' value, which is 0 on this path, so the field shows 1. A lookup
                                ' returning 3 shows 4.
                                txtDeloppgjørNummer.Text = i + 1
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2016
                                        i = Norsk.SisteTDelRegningNummer16(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2017
                                        i = Norsk.SisteTDelRegningNummer17(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = i + 1
                            End If
                        End If
                    End If

                    ' For type 18 the filter is on ForhojdErs, not Refusjon. An entry whose item
                    ' data is 100 keeps lines with a non-zero ForhojdErs, any other entry keeps
                    ' lines where it is 0, and no selection adds no filter.
                    If intTakstKombi = 18 Then
                        'hvis vi har flere dekningsgrader med f.eks. forhåndsbetaling
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                Dekningsgrad = " AND ForhojdErs <> 0"
                            Else
                                Dekningsgrad = " AND ForhojdErs = 0"
                            End If
                        End If

                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2016
                                        i = Norsk.SisteTDelOppgjorNummer16(UpgradeSupport.GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2017
                                        i = Norsk.SisteTDelOppgjorNummer17(UpgradeSupport.GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = i + 1
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2016
                                        i = Norsk.SisteTDelRegningNummer16(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2017
                                        i = Norsk.SisteTDelRegningNummer17(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = i + 1
                            End If
                        End If
                    End If

                    ' Type 16 ignores the coverage lists and always numbers against Ref0.
                    If intTakstKombi = 16 Then
                        'pasientforsikring
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem

                                Case Norsk.OpusNInsuranceSystem.IS2016
                                    i = Norsk.SisteTDelOppgjorNummer16(UpgradeSupport.GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)

                                Case Norsk.OpusNInsuranceSystem.IS2017
                                    i = Norsk.SisteTDelOppgjorNummer17(UpgradeSupport.GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)

                            End Select

                            txtDeloppgjørNummer.Text = i + 1
                        Else
                            Select Case InsuranceSystem

                                Case Norsk.OpusNInsuranceSystem.IS2016
                                    i = Norsk.SisteTDelRegningNummer16(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)

                                Case Norsk.OpusNInsuranceSystem.IS2017
                                    i = Norsk.SisteTDelRegningNummer17(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)

                            End Select

                            txtDeloppgjørNummer.Text = i + 1
                        End If
                    End If

                ' Other types clear the diagnosis unless the caller asked to keep it. They always
                ' call the 16 lookups with Ref0, whatever InsuranceSystem is.
                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)

                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    If DirekteOppgjor Then
                        i = Norsk.SisteTDelOppgjorNummer16(UpgradeSupport.GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = i + 1
                    Else
                        i = Norsk.SisteTDelRegningNummer16(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = i + 1
                    End If
            End Select

            ' Debitering decides which lines belong to this kind of settlement. Only types 11, 12
            ' and 18 honour the chkFrikort08 box. UseFrikort is set only on the direct-settlement
            ' path and is left untouched otherwise.
            If DirekteOppgjor Then
                If intTakstKombi = 11 Or intTakstKombi = 12 Or intTakstKombi = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        Frikort = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        UseFrikort = True
                    Else
                        Frikort = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    Frikort = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
                ' Without direct settlement, the checked box needs FKHon1 instead of FKHon, and
                ' otherwise lines with a null or empty Debitering are taken.
                If intTakstKombi = 11 Or intTakstKombi = 12 Or intTakstKombi = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        Frikort = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        Frikort = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    Frikort = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If

            If _Dato <> "" Then
                ' The whole day: from midnight up to, but not including, midnight of the next day.
                DatoString = " AND (BehDato >= " & DataKonv.sqlDato(CDate(_Dato)) & ") AND (BehDato < " & DataKonv.sqlDato(DateAdd(DateInterval.Day, 1, CDate(_Dato))) & ")"
            End If

            ' A TaMedLinjer value outside the three cases leaves the OrgKode filter empty, the
            ' same as Begge.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    TakstTreff = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    'Bare linjer registrert av den som sender inn regningen 
                    TakstTreff = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    'Bare linjer som er tikkleggsbehandlet av andre 
                    TakstTreff = " AND (NOT (OrgKode IS NULL)) "
            End Select

            ' The query keeps the patient's lines for lRid, optionally one BID, that have a
            ' positive Kode, some Hon or FKHon, a matching Fordeling, no TVRID yet, a status other
            ' than P or STP, and the same insurance system. Fordeling LIKE '7' has no wildcard, so
            ' it matches only the text 7.
            strSQL = "SELECT * FROM Journal WHERE "
            If lBID > 0 Then strSQL = strSQL & "BID = " & lBID & " AND "
            strSQL = strSQL _
            & "RID = " & lRid _
            & " AND PID = " & UpgradeSupport.GLBPID _
            & " AND Kode > 0" _
            & " AND (NOT Hon IS NULL OR NOT FKHon IS NULL)" _
            & " AND Fordeling LIKE '" & RegnType & "'" _
            & Frikort & Dekningsgrad & DatoString & TakstTreff _
            & " AND TVRID IS NULL" _
            & " AND (NOT STATUS IN('P','STP'))" _
            & " AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)

            ' With a day filter the lines are sorted by treatment date, otherwise by Dato.
            If _Dato <> "" Then
                strSQL = strSQL & " ORDER BY BehDato"
            Else
                strSQL = strSQL & " ORDER BY Dato"
            End If

        Else
            ' Loads the TKassen row that the journal row RegnID is linked to.
            strSQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID

            D55 = New ADODB.Recordset
            D55.Open(strSQL, Dish, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If D55.EOF = False Then
                ' lTVRID is kept at form level and selects the lines for the grid after this
                ' block.
                lTVRID = DataKonv.IkkeNullTall(D55.Fields("ID").Value)

                Select Case intTakstKombi
                    Case 0
                        Dish.Close()
                        Cursor.Current = Cursors.Default
                        Exit Sub

                    ' For these types every stored patient and settlement field is restored,
                    ' including new-patient, previous dentist, exemption date and office, amount
                    ' already invoiced, and the closing flag.
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 12)

                        txtDiagnose.Text = DataKonv.IkkeNull(D55.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(D55.Fields("PasICD10").Value)
                        ' The comparison with True raises a cast error, and so goes to VisErr, if
                        ' NyPasient is null.
                        If D55.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = DataKonv.IkkeNull(D55.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = DataKonv.IkkeNull(D55.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = DataKonv.IkkeNull(D55.Fields("PasFrikortTrygdekontor").Value)


                        txtHPR.Text = BStr(D55.Fields("HPR").Value)
                        ' Rettighet 0 selects option 1, and any other value selects option 0. The
                        ' giro option is only restored when settlement is not direct, because it
                        ' does not apply otherwise.
                        If D55.Fields("Rettighet").Value = 0 Then
                            'Egenandel
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If Not DirekteOppgjor Then
                            If D55.Fields("DirekteGiro").Value = 0 Then
                                'Giro til pasienten
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        SkreddeddForrige = DataKonv.IkkeNull(D55.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = SkreddeddForrige

                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(D55.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(D55.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = D55.Fields("DelOppgjorTidlDato").Value
                        End If

                        ' Assigning the stored value straight to Checked fails on a null
                        ' SluttRegning and ends in VisErr.
                        chkSluttOppgjor.Checked = D55.Fields("SluttRegning").Value

                    ' Type 7 restores the settlement number, amount, date, diagnosis, HPR and
                    ' options, but not the new-patient, previous-dentist, exemption or closing
                    ' fields.
                    Case 7
                        arrGrid.ReDim(0, 0, 0, 12)

                        SkreddeddForrige = DataKonv.IkkeNull(D55.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = SkreddeddForrige

                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(D55.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(D55.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(D55.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = DataKonv.IkkeNull(D55.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(D55.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(D55.Fields("HPR").Value)
                        If D55.Fields("Rettighet").Value = 0 Then
                            'Egenandel
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If Not DirekteOppgjor Then
                            If D55.Fields("DirekteGiro").Value = 0 Then
                                'Giro til pasienten
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                    ' Other types restore the same fields as type 7 except the amount already
                    ' invoiced, which stays empty from the reset.
                    Case Else
                        arrGrid.ReDim(0, 0, 0, 12)

                        SkreddeddForrige = DataKonv.IkkeNull(D55.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = SkreddeddForrige

                        If IsDate(D55.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(D55.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = DataKonv.IkkeNull(D55.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(D55.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(D55.Fields("HPR").Value)
                        If D55.Fields("Rettighet").Value = 0 Then
                            'Egenandel
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If Not DirekteOppgjor Then
                            If D55.Fields("DirekteGiro").Value = 0 Then
                                'Giro til pasienten
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                End Select

                ' When a TKassen row exists, coverage choices and secretary options are locked, so
                ' the shown lines stay tied to what was saved.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False

                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                ' The treatment-form list is rebuilt for the stored RegningType, then the entry
                ' whose item data equals the ID derived from the stored BehForm code is selected.
                ' Sykdomslistepunkt is shown only when that ID maps back to code "1". If no entry
                ' matches, the selection and that field are left unchanged.
                If RegnID > 0 Then
                    'Regning
                    FillNoBehForm(CInt(D55.Fields("RegningType").Value))
                    Dim NoBehFormIDStr As String = BStr(D55.Fields("BehForm").Value)
                    Dim NoBehFormID As Long = Norsk.GetBehFormIDFraKode(NoBehFormIDStr)

                    For i = 0 To CLng(Me.cboBehForm.Items.Count - 1)
                        If VB6.GetItemData(Me.cboBehForm, CInt(i)) = NoBehFormID Then
                            cboBehForm.SelectedIndex = i

                            If Norsk.GetBehFormKodeFraID(NoBehFormID) = "1" Then
                                txtSykdomslistepunkt.Text = BStr(D55.Fields("Sykdomslistepunkt").Value)
                            Else
                                txtSykdomslistepunkt.Text = ""
                            End If

                            Exit For
                        End If
                    Next

                    ' Type 4 shows frameYrke with the stored teeth and, when it is a valid date,
                    ' the Tilsagndato.
                    If intTakstKombi = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(D55.Fields("Tenner").Value)

                        If IsDate(D55.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = D55.Fields("Tilsagndato").Value

                    End If
                End If
            Else
                ' With no TKassen row, lTVRID becomes 0, so the line query below looks for TVRID =
                ' 0.
                lTVRID = 0
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            D55.Close()
            D55 = Nothing

            ' Lines of the linked row, leaving out Kode 32000, 32001 and 22400. No date or
            ' coverage filters apply here, since the lines already belong to the row.
            strSQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        Dim lCount As Long
        lCount = 0
        ' The grid and all form-level totals are reset before the loop, so a call with no lines
        ' leaves them at zero. m_Tekniker and m_Tid are zeroed but not summed in this method.
        arrGrid.ReDim(0, 0, 0, 12)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        Windows.Forms.Application.DoEvents()

        D51 = New ADODB.Recordset
        ' A forward-only, read-only cursor is enough because the lines are read once in order and
        ' never written.
        D51.Open(strSQL, Dish, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If D51.EOF = False Then
            Do While Not D51.EOF
                ' Type 500 uses a reduced layout: no tooth column, no patient share, no
                ' combination check, and the grid is resized to lCount + 1 rows on each line.
                ' Every other type appends one row per line.
                If intTakstKombi = 500 Then
                    'viser ikke oppgjorte linjer

                    arrGrid.ReDim(0, lCount, 0, 12)

                    ' Column 0 holds the journal ID, which is matched against m_IkkeTaMed. A
                    ' matching line shows "-" and adds nothing to any total. Otherwise it shows
                    ' "+".
                    arrGrid(lCount, 0) = DataKonv.IkkeNullTall(D51.Fields("ID").Value)
                    TaMed = True

                    arrGrid(lCount, 1) = "+"
                    For Each IkkeTaMedID As Object In m_IkkeTaMed
                        If IkkeTaMedID = arrGrid(lCount, 0) Then
                            arrGrid(lCount, 1) = "-"
                            TaMed = False
                            Exit For
                        End If
                    Next
                    If TaMed = True Then
                        cmdOK.Enabled = True
                    End If

                    ' Column 2 marks lines with a TSID.
                    If DataKonv.IkkeNullTall(D51.Fields("TSID").Value) > 0 Then
                        'Journaltilleggslinje etter behandling (tenners tekniker)
                        arrGrid(lCount, 2) = "s"
                    End If

                    ' Column 3 is the provider number for the line's BID. Column 4 is the
                    ' treatment date in short format, falling back to Dato when BehDato is empty.
                    arrGrid(lCount, 3) = UpgradeSupport.GetProviderNo(D51.Fields("BID").Value)

                    SkreddeddForrige = Format(DataKonv.IkkeNull(D51.Fields("BehDato").Value), "Short Date")
                    If SkreddeddForrige = "" Then
                        SkreddeddForrige = Format(DataKonv.IkkeNull(D51.Fields("Dato").Value), "Short Date")
                    End If

                    arrGrid(lCount, 4) = SkreddeddForrige

                    ' Column 8 prefers UtskTekst over Tekst and is cut to 60 characters.
                    If IsDBNull(D51.Fields("UtskTekst").Value) Then
                        arrGrid(lCount, 8) = Strings.Left(DataKonv.IkkeNull(D51.Fields("Tekst").Value), 60)
                    Else
                        'New 29/06-01 - får bruke Utskrevet tekst også, dersom den er tilgjengelig.
                        arrGrid(lCount, 8) = Strings.Left(DataKonv.IkkeNull(D51.Fields("UtskTekst").Value), 60)
                    End If

                    ' Column 9 holds FKHon2 and column 10 holds the refund: FKHon under direct
                    ' settlement, FKHon1 otherwise. A zero leaves the cell empty and the total
                    ' unchanged.
                    z3 = DataKonv.IkkeNullTall(D51.Fields("FKHon2").Value)

                    If z3 <> 0 Then
                        'Her viser vi bruttobeløpet!
                        arrGrid(lCount, 9) = z3

                        If TaMed Then
                            m_Hon = m_Hon + z3
                        End If
                    End If

                    If DirekteOppgjor Then
                        z2 = DataKonv.IkkeNullTall(D51.Fields("FKHon").Value)
                    Else
                        z2 = DataKonv.IkkeNullTall(D51.Fields("FKHon1").Value)
                    End If

                    If z2 <> 0 Then
                        arrGrid(lCount, 10) = z2
                        If TaMed Then
                            m_Ref = m_Ref + z2
                        End If
                    End If

                    ' Column 6 shows TakstIDRef. Taksttreffy keeps the same value for the checks
                    ' further down.
                    SkreddeddForrige = DataKonv.IkkeNull(D51.Fields("TakstIDRef").Value)
                    Taksttreffy = DataKonv.IkkeNull(D51.Fields("TakstIDRef").Value)
                    arrGrid(lCount, 6) = SkreddeddForrige

                    ' Column 7 shows a count only when the rate's Kode uses one and CodeX is above
                    ' 1. A CodeX of 1 or 0 leaves it blank.
                    iMultiplier = 0

                    If RateUsesNoOf(DataKonv.IkkeNullTall(D51.Fields("Kode").Value)) Then
                        iMultiplier = DataKonv.IkkeNullTall(D51.Fields("CodeX").Value)
                    End If

                    If iMultiplier > 1 Then
                        'Benytter multiplikator
                        arrGrid(lCount, 7) = iMultiplier
                    End If

                    ' In this layout m_Dekning always adds the refund of included lines.
                    If TaMed Then
                        m_Dekning = m_Dekning + z2
                    End If
                Else
                    'OK - alle linjer
                    arrGrid.AppendRows()

                    arrGrid(lCount, 0) = DataKonv.IkkeNullTall(D51.Fields("ID").Value)
                    TaMed = True
                    arrGrid(lCount, 1) = "+"
                    For Each IkkeTaMedID As Object In m_IkkeTaMed
                        If IkkeTaMedID = arrGrid(lCount, 0) Then
                            arrGrid(lCount, 1) = "-"
                            TaMed = False
                            Exit For
                        End If
                    Next
                    If TaMed = True Then
                        cmdOK.Enabled = True

                        ' Included lines with a TSID add that TSID to colTSID. For type 4 this
                        ' collection is later joined into a comma list for the date lookups.
                        iMultiplier = DataKonv.IkkeNullTall(D51.Fields("TSID").Value)
                        If iMultiplier > 0 Then
                            'Journaltilleggssjekk, dersom Tilbehandling linjen blir tatt med.
                            UpdateCollection(colTSID, iMultiplier, True)
                        End If
                    End If

                    If DataKonv.IkkeNullTall(D51.Fields("TSID").Value) > 0 Then
                        'Journaltilleggslinje etter behandling (tenners tekniker)
                        arrGrid(lCount, 2) = "s"
                    End If

                    arrGrid(lCount, 3) = UpgradeSupport.GetProviderNo(D51.Fields("BID").Value)

                    SkreddeddForrige = Format(DataKonv.IkkeNull(D51.Fields("BehDato").Value), "Short Date")
                    If SkreddeddForrige = "" Then
                        SkreddeddForrige = Format(DataKonv.IkkeNull(D51.Fields("Dato").Value), "Short Date")
                    End If

                    arrGrid(lCount, 4) = SkreddeddForrige

                    ' Column 5 is the tooth, shown only in this layout.
                    arrGrid(lCount, 5) = DataKonv.IkkeNull(D51.Fields("Tann").Value)

                    SkreddeddForrige = DataKonv.IkkeNull(D51.Fields("TakstIDRef").Value)
                    Taksttreffy = DataKonv.IkkeNull(D51.Fields("TakstIDRef").Value)
                    arrGrid(lCount, 6) = SkreddeddForrige

                    iMultiplier = 0

                    If RateUsesNoOf(DataKonv.IkkeNullTall(D51.Fields("Kode").Value)) Then
                        iMultiplier = DataKonv.IkkeNullTall(D51.Fields("CodeX").Value)
                    End If

                    If iMultiplier > 1 Then
                        'Benytter multiplikator
                        arrGrid(lCount, 7) = iMultiplier
                    End If

                    If IsDBNull(D51.Fields("UtskTekst").Value) Then
                        arrGrid(lCount, 8) = Strings.Left(DataKonv.IkkeNull(D51.Fields("Tekst").Value), 60)
                    Else
                        'New 29/06-01 - får bruke Utskrevet tekst også, dersom den er tilgjengelig.
                        arrGrid(lCount, 8) = Strings.Left(DataKonv.IkkeNull(D51.Fields("UtskTekst").Value), 60)
                    End If

                    If DirekteOppgjor Then
                        z2 = DataKonv.IkkeNullTall(D51.Fields("FKHon").Value)
                    Else
                        z2 = DataKonv.IkkeNullTall(D51.Fields("FKHon1").Value)
                    End If

                    If z2 <> 0 Then
                        arrGrid(lCount, 10) = z2
                        If TaMed Then
                            m_Ref = m_Ref + z2
                        End If
                    End If

                    ' For Ref50 lines FKHon2 is rounded with Math.Round, which rounds halves to
                    ' even: 12.5 becomes 12 and 13.5 becomes 14. Other lines keep decimals.
                    If D51.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        z3 = Math.Round(DataKonv.IkkeNullTall(D51.Fields("FKHon2").Value))
                    Else
                        z3 = DataKonv.IkkeNullTall(D51.Fields("FKHon2").Value)
                    End If

                    If z3 <> 0 Then
                        arrGrid(lCount, 9) = z3
                        If TaMed Then
                            m_Hon = m_Hon + z3
                        End If
                    End If

                    ' The patient share z1 is 0 unless IsFrikortRef14 holds for RegnType. When it
                    ' holds, the share is 0 for F lines and otherwise the rounded gross minus the
                    ' refund. For example, gross 250.4 and refund 150 give 250 - 150 = 100.
                    If Norsk.IsFrikortRef14(CInt(RegnType)) = False Then
                        If intTakstKombi = 9 Then
                            'Verner ingen egenandel!
                            z1 = 0
                        Else
                            z1 = 0#
                        End If
                    Else
                        'Trygdekontor
                        If BStr(D51.Fields("Debitering").Value) = "F" Then
                            'Frikort
                            z1 = 0#
                        Else
                            z1 = Math.Round(z3) - z2
                        End If

                        ' Type 9, and types 11 and 12 with TakstIDRef 705, 706 or 707, then force
                        ' the share back to 0.
                        If intTakstKombi = 9 Then
                            'Verner ingen egenandel!
                            z1 = 0
                        End If

                        If intTakstKombi = 11 Or intTakstKombi = 12 Then
                            If Taksttreffy = "705" Or Taksttreffy = "706" Or Taksttreffy = "707" Then
                                'Legemidler verner ingen egenandel, men får betale moms...
                                z1 = 0#
                            End If
                        End If
                    End If

                    ' Column 11 holds the share. A zero share leaves both the cell and m_Egen
                    ' unchanged.
                    If z1 <> 0 Then
                        arrGrid(lCount, 11) = z1
                        If TaMed Then
                            m_Egen = m_Egen + z1
                        End If
                    End If

                    ' Column 12 holds the result of Norsk.Check_GyldigKombinasjon for the line.
                    ' Direct settlement checks against the date selected in lstDato, which must
                    ' have a selection or the call fails into VisErr. Otherwise the line's own
                    ' Dato is used.
                    If DirekteOppgjor Then
                        arrGrid(lCount, 12) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, Taksttreffy, lstDato.SelectedItem.ToString(), InsuranceSystem, DirekteOppgjor, D51.Fields("ID").Value)
                    Else
                        arrGrid(lCount, 12) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, Taksttreffy, D51.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, D51.Fields("ID").Value)
                    End If

                    ' With the exemption box checked for types 11, 12 and 18, m_Dekning sums the
                    ' gross z3. Otherwise it sums the refund z2.
                    If intTakstKombi = 11 Or intTakstKombi = 12 Or intTakstKombi = 18 Then
                        If chkFrikort08(RegnType).Checked Then
                            ' For unlinked lines, a stored m_FrikortDato after the OLE zero date
                            ' fills the exemption date, and a non-empty PasFKNr loads the office
                            ' through HentTK2. A PasFKNr that is not numeric fails the CInt and
                            ' goes to VisErr.
                            If RegnID = 0 Then
                                If m_FrikortDato > Date.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato

                                    If UpgradeSupport.objPas.PasFKNr <> "" Then
                                        HentTK2(CInt(UpgradeSupport.objPas.PasFKNr))
                                    End If
                                End If
                            End If

                            If TaMed Then
                                m_Dekning = m_Dekning + z3
                            End If
                        Else
                            ' These fields are written once per line, so after the loop they
                            ' reflect the last line's branch.
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If TaMed Then
                                m_Dekning = m_Dekning + z2
                            End If
                        End If
                    Else
                        cboEgenandelDato.Value = Nothing
                        txtEgenandelTK.Text = ""
                        If TaMed Then
                            m_Dekning = m_Dekning + z2
                        End If
                    End If

                    ' Type 4 collects teeth with a positive numeric value into a comma list, for
                    ' example 11,12,21. It is used later only if txtYrkeTenner is still empty.
                    If intTakstKombi = 4 Then
                        If BNum(D51.Fields("Tann").Value) > 0 Then
                            If lCount = 0 Then
                                TannList = D51.Fields("Tann").Value
                            Else
                                If TannList = "" Then
                                    TannList = D51.Fields("Tann").Value
                                Else
                                    TannList += "," & D51.Fields("Tann").Value
                                End If
                            End If
                        End If
                    End If

                    ' The count i is CodeX when the rate uses a count above 1, else 1. i no longer
                    ' holds the earlier settlement number after this point.
                    If intTakstKombi = 11 Or intTakstKombi = 12 Or _
                       intTakstKombi = 18 _
                       Then
                        'Sjekke reiser!
                        If RateUsesNoOf(DataKonv.IkkeNullTall(D51.Fields("Kode").Value)) And _
                           DataKonv.IkkeNullTall(D51.Fields("CodeX").Value) > 1 Then
                            i = CInt(CStr(D51.Fields("CodeX").Value))
                        Else
                            i = 1
                        End If

                        ' Travel check for types 11, 12 and 18. When Hon is below (RefBel -
                        ' RefHon) times the count, the patient share becomes (FKHon2 - refund)
                        ' times the count, the refund being FKHon in direct settlement, else FKHon1. Example: Hon 100, RefBel 300, RefHon 100, count 2 gives
                        ' 100 < 400, and FKHon2 250 with FKHon 150 gives a share of 200. Column 11
                        ' is overwritten, and m_Egen gets this amount in place of any share already
                        ' added for the same line.
                        If BNum(D51.Fields("Hon").Value) < ((D51.Fields("RefBel").Value - D51.Fields("RefHon").Value) * i) Then
                            Dim zForrige As Double = z1
                            If DirekteOppgjor Then
                                z1 = (BNum(D51.Fields("FKHon2").Value) - BNum(D51.Fields("FKHon").Value)) * i
                            Else
                                z1 = (BNum(D51.Fields("FKHon2").Value) - BNum(D51.Fields("FKHon1").Value)) * i
                            End If
                            If z1 <> 0 Then
                                arrGrid(lCount, 11) = z1
                                If TaMed Then
                                    m_Egen = m_Egen - zForrige + z1
                                End If
                            End If
                        End If

                    End If
                End If

                ' lCount indexes the grid rows, and Rad counts the same rows for the label. Rad
                ' starts at the Long default of 0.
                lCount = lCount + 1
                Rad = Rad + 1

                ' Yields to the message loop after each line so the form stays responsive during
                ' long result sets.
                Windows.Forms.Application.DoEvents()
                D51.MoveNext()
            Loop

            'Settte inn sum her ...
            lblLinjer.Text = "Antall linjer: " & Rad
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

            ' Only type 4 with RegnID 0 does extra work after the loop. Every other listed type,
            ' or one not listed, goes straight to binding.
            Select Case intTakstKombi
                Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
                    'L6, L7, L34
                Case 4
                    If RegnID = 0 Then
                        frameYrke.Visible = True

                        ' The collected TSID list drives two lookups: False fills the first
                        ' decision date into both date pickers, and True fills the supplementary
                        ' one. Each is set only when the lookup returns a valid date.
                        Dim Tennene As String = CSVFromCol(colTSID)

                        If Not Tennene = "" Then
                            DatoString = Norsk.SisteDatoTilsagnStonadBidrag(False, Tennene)
                            If IsDate(DatoString) Then
                                chkVedtakTilsagn.Checked = True
                                cboDatoVedtakTilsagn.Value = CDate(DatoString)
                                cboYrkeVedtakDato.Value = CDate(DatoString)
                            End If

                            DatoString = Norsk.SisteDatoTilsagnStonadBidrag(True, Tennene)
                            If IsDate(DatoString) Then
                                chkTilleggssøknad.Checked = True
                                cboDatoVedtakTilleggssøknad.Value = CDate(DatoString)
                            End If

                        End If

                        If TannList <> "" And txtYrkeTenner.Text = "" Then
                            txtYrkeTenner.Text = TannList
                        End If

                    End If
            End Select
        Else
            ' With no lines, the grid is emptied and OK stays off. Totals and labels keep the
            ' zeros and blanks set earlier.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        ' Recordsets and the connection are closed before binding, because the grid reads from
        ' arrGrid's DataTable, not from ADO.
        D51.Close()
        D51 = Nothing

        Dish.Close()
        Dish = Nothing

        ' Columns are configured before the bind and resized after it. Both happen only for IS2016
        ' and IS2017, with RegnType cast to different enum types in the two calls.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017
                IniGridCols13(CType(RegnType, Norsk.OpusNRefType11))
        End Select

        ' FetchRowStyles makes the grid request per-row styles, and uKurr is cleared for that
        ' styling.
        TDBGrid.FetchRowStyles = True
        uKurr = ""

        ' Rebind(True) reloads the grid from the new DataTable.
        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017
                ResizeGridCols13(CType(RegnType, Norsk.OpusNRefType08))
        End Select
        Cursor.Current = Cursors.Default

        Windows.Forms.Application.DoEvents()

        ' Exit Sub keeps the normal path from running into the error handler below.
        Exit Sub
VisErr:
        ' Only the connection is closed here. The cursor is restored and ErrMod.VisErr reports the
        ' error with this method's name.
        If Not Dish Is Nothing AndAlso Dish.State = ADODB.ObjectStateEnum.adStateOpen Then Dish.Close()
        Cursor.Current = Cursors.Default
        ErrMod.VisErr("frmNOTrygdRegning.VisData16")
    End Sub

End Class
