' Members of frmNOTrygdRegning moved unchanged out of its pieces (s4-forms2). They wait for what stands nowhere in the build:
' FillNoBehForm (only in the left-out RALLAVIK/Original pieces), Norsk's Check_GyldigKombinasjon, SisteDatoTilsagnStonadBidrag and
' SkrivNoTrygdRegning/SkrivNoTrygdRegning08-26 (the yearly claim prints), the members of the Norsk enums OpusNRefType/OpusNRefType08/15
' (Konservering, Endodonti, Protese, Periodontitt, Sykestue, TRRegning_0_Den ...) and OpusNInsuranceSystem (None, Unknown),
' VisData/VisData22-25, VisType, VisDatoer20, LstProced/LstProced2/LstKjeveort, GetItemData, CreateGuid, IsFrikortRef15, frmSelect;
' and for members of this form that wait here themselves.
' Re-checked s7-T (with today's forms in): 53 wait, none compiles yet; first errors: lstDekningsgrad08_SelectedIndexChanged, InitForm14 ...: BC30451 'FillNoBehForm' is not declared; TDBGrid_DoubleClick, lstDato_Click ...: BC30451 'VisData22' is not declared; lstDekningsgrad_SelectedIndexChanged, optType_CheckedChanged ...: BC30451 'VisType' is not declared; VisType24, VisType15: BC30456 'BroF' is not a member of 'Norsk.OpusNRefType15'; 28 more with other first errors.
Imports ADODB
Imports C1.Win.C1TrueDBGrid
Imports OPUS.Original.frmNOTrygdRegning
Imports OPUS.Helfo
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmNOTrygdRegning
    Private Sub VisData15(ByVal RegnType As Long, _
                          ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, _
                          Optional ByVal _Dato As String = "", _
                          Optional ByVal KeepIDC10 As Boolean = False)

        Dim lTek As Long
        Dim lCount As Long
        Dim Sql2 As String
        Dim TakstID As String = ""

        Dim DelOID As Long
        Dim strDeb As String = ""
        Dim sqlRk As String = ""
        Dim sqlDato As String = ""
        Dim sqlTap As String = ""

        Dim PasYrke As String = ""

        Dim RsJ As Recordset

        Dim mRef As Double, mHon2 As Double, mEgen As Double
        Dim IkkeTaMed As Boolean
        Dim lSubID As Long
        Dim lAntall As Integer
        Dim BehFormID As Long
        Dim privReturnCol As Collection

        ' Any runtime error jumps to InitErr_Renamed, which reports it under this method's name.
        ' The steps after the failing line, including closing the recordsets and connection and
        ' restoring the cursor, do not run.
        On Error GoTo InitErr_Renamed
        Dim Idx As Integer = RegnType ' fremtidig endring


        ' Anything that is not a date is treated as no date. This skips the day filter at 351 and
        ' the BehDato ordering at 380, and CDate there only ever sees a valid date.
        If Not IsDate(_Dato) Then
            _Dato = ""
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        privReturnCol = New Collection

        ' OK stays disabled until a counting journal line is loaded.
        Me.cmdOK.Enabled = False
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

        ' Lets the cleared fields repaint before the database work starts.
        System.Windows.Forms.Application.DoEvents()

        Dim Sql As String
        ' Each call opens its own connection with the shared connection string. It is closed at
        ' 907.
        Dim DB As New ADODB.Connection

        DB.ConnectionString = AdoCon.ConnectionString
        DB.Open()

        ' RegnID 0 means no saved bill, so the lines are chosen from unbilled journal lines.
        ' Otherwise the saved claim header in TKassen is loaded and its own lines are shown.
        If RegnID = 0 Then
            '-Eksisterende regning ikke funnet

            '--------------
            Select Case RegnType 'Legger til ID linje
                Case 0
                    Exit Sub
                ' Types 7, 16 and 18 prefill the diagnosis from the newest journal line with this
                ' code that has an ICD10. Only the first row is read. If none exists the fields
                ' keep their current text.
                Case 7, 16, 18
                    ' Thirteen columns, 0 to 12, matching the indexes used in the fill loop.
                    arrGrid.ReDim(0, 0, 0, 12)
                    Dim RsRef08 As New ADODB.Recordset

                    Sql = "Select ID, Tekst,ICD10 " & _
                          "From Journal " & _
                          "Where Kode=" & 29391 & " And PID=" & GLBPID & " " & _
                          "AND (NOT (ICD10 IS NULL)) " & _
                          "Order By Dato DESC"
                    RsRef08.Open(Sql, DB, _
                                      CursorTypeEnum.adOpenKeyset, _
                                      LockTypeEnum.adLockOptimistic)
                    If Not RsRef08.EOF Then
                        txtICD10.Text = BStr(RsRef08.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(RsRef08.Fields("Tekst").Value)
                    End If

                    ' The coverage ItemData filters journal lines on Refusjon. With no coverage
                    ' selected, only lines with Refusjon = 0 are taken.
                    If RegnType = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            '-Dekningsgrad er satt
                            'Legger til Refusjon
                            sqlRk = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            '-Dekningsgrad mangler
                            sqlRk = " AND Refusjon = 0"
                        End If

                        ' Direct settlement counts instalments with the oppgjør numbering,
                        ' otherwise the regning numbering. With no coverage selected the number
                        ' stays empty, as cleared above.
                        If DirekteOppgjor Then
                            ' ---------------------------------------------
                            '  2.  Find DO regnr  <------------
                            '
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                ' Any InsuranceSystem other than IS2015 or IS2016 leaves DelOID at
                                ' 0, so the instalment number shown is "1".
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2015
                                        DelOID = [Norsk].SisteTDelOppgjorNummer15( _
                                                GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case OpusNInsuranceSystem.IS2016
                                        DelOID = [Norsk].SisteTDelOppgjorNummer16(GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                            VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                ' The next instalment number is the last one found for this
                                ' patient, RID, bill type and coverage plus one. Example: last 3
                                ' gives "4".
                                txtDeloppgjørNummer.Text = DelOID + 1
                            End If

                        Else
                            '-Direkteoppgjør ikke satt
                            ' ---------------------------------------------
                            '  2.  Find ikke-DO regnr
                            '

                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2015
                                        DelOID = SisteTDelRegningNummer15(GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                    Case OpusNInsuranceSystem.IS2016
                                        DelOID = SisteTDelRegningNummer16( _
                                            GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                            VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = DelOID + 1
                            End If


                        End If
                    End If

                    ' Coverage 100 selects lines with ForhojdErs set, any other coverage selects
                    ' lines without it. With nothing selected no ForhojdErs filter is added.
                    If RegnType = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            '-Dekningsgrad er satt
                            'Legger til Refusjon
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                '-100%
                                sqlRk = " AND ForhojdErs <> 0"
                            Else
                                sqlRk = " AND ForhojdErs = 0"
                            End If
                        End If

                        If DirekteOppgjor Then
                            ' ---------------------------------------------
                            '  2.  Find DO regnr  <------------
                            '
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2015
                                        DelOID = [Norsk].SisteTDelOppgjorNummer15( _
                                                GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case OpusNInsuranceSystem.IS2016
                                        DelOID = [Norsk].SisteTDelOppgjorNummer16( _
                                                GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = DelOID + 1
                            End If

                        Else
                            '-Direkteoppgjør ikke satt
                            ' ---------------------------------------------
                            '  2.  Find ikke-DO regnr
                            '

                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2015
                                        DelOID = SisteTDelRegningNummer15( _
                                                GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                    Case OpusNInsuranceSystem.IS2016
                                        DelOID = SisteTDelRegningNummer16( _
                                                GLBPID, _
                                                lRid, _
                                                0, _
                                                RegnType, _
                                                VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = DelOID + 1
                            End If


                        End If
                    End If

                    ' Type 16 has no coverage list and always numbers its instalments with Ref0.
                    If RegnType = 16 Then
                        If DirekteOppgjor Then
                            ' ---------------------------------------------
                            '  2.  Find DO regnr  <------------
                            '
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2015
                                    DelOID = [Norsk].SisteTDelOppgjorNummer15( _
                                            GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                    [Norsk].OpusNRefusion.Ref0)
                                Case OpusNInsuranceSystem.IS2016
                                    DelOID = [Norsk].SisteTDelOppgjorNummer16( _
                                            GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                    [Norsk].OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = DelOID + 1

                        Else
                            '-Direkteoppgjør ikke satt
                            ' ---------------------------------------------
                            '  2.  Find ikke-DO regnr
                            '
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2015
                                    DelOID = SisteTDelRegningNummer15( _
                                            GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                            OpusNRefusion.Ref0)
                                Case OpusNInsuranceSystem.IS2016
                                    DelOID = SisteTDelRegningNummer16( _
                                            GLBPID, _
                                            lRid, _
                                            0, _
                                            RegnType, _
                                            OpusNRefusion.Ref0)
                            End Select
                            txtDeloppgjørNummer.Text = DelOID + 1
                        End If
                    End If
                ' All other types use the "13" numbering functions whatever InsuranceSystem is.
                ' They keep the diagnosis fields only when KeepIDC10 is set.
                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)
                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    If DirekteOppgjor Then
                        ' ---------------------------------------------
                        '  2.  Find DO regnr  <------------
                        '
                        DelOID = [Norsk].SisteTDelOppgjorNummer13( _
                                GLBPID, _
                                lRid, _
                                0, _
                                RegnType, _
                        OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = DelOID + 1
                    Else
                        '-Direkteoppgjør ikke satt
                        ' ---------------------------------------------
                        '  2.  Find ikke-DO regnr
                        '
                        DelOID = SisteTDelRegningNummer13( _
                                GLBPID, _
                                lRid, _
                                0, _
                                RegnType, _
                        OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = DelOID + 1
                    End If
            End Select
            'Velger å la være å spesialbehandle de andre regningstypene

            '----------------
            If DirekteOppgjor Then
                '-Direkte oppgjør

                'Bruker Frikort sjekkes bare på reg11, 12 og 18
                Select Case CInt(RegnType)
                    ' Frikort applies only to types 11, 12 and 18. chkFrikort08 is indexed by the
                    ' type number itself.
                    Case 11, 12, 18
                        If chkFrikort08(RegnType).Checked Then
                            strDeb = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                            UseFrikort = True
                        Else
                            strDeb = " AND Debitering IN ('D')"
                            ' UseFrikort is set only in the direct-settlement branch. The other
                            ' branch leaves its earlier value.
                            UseFrikort = False
                        End If
                    Case Else
                        strDeb = " AND Debitering IN ('D')"
                        UseFrikort = False
                End Select
            Else
                Select Case CInt(RegnType)
                    Case 11, 12, 18
                        If chkFrikort08(RegnType).Checked Then
                            strDeb = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                        Else
                            ' Without direct settlement, lines count only when Debitering is null
                            ' or empty.
                            strDeb = " AND (Debitering IS NULL OR Debitering IN (''))"
                        End If
                    Case Else
                        strDeb = " AND (Debitering IS NULL OR Debitering IN (''))"
                End Select
            End If


            If _Dato <> "" Then
                ' Both limits are strict, so a BehDato of exactly 00:00:00 or 23:59:59 on that day
                ' is left out.
                sqlDato = " AND (BehDato > " & _
                          DataKonv.sqlDato(CDate(_Dato), False, "00:00:01") & _
                          ") AND (BehDato < " & _
                          DataKonv.sqlDato(CDate(_Dato), False, "23:59:59") & ")"
            End If

            ' Any other TaMedLinjer value leaves sqlTap empty, which is the same as showing both
            ' kinds.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    sqlTap = ""  ' Visa bägge typer
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sqlTap = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    sqlTap = " AND (NOT (OrgKode IS NULL)) "
            End Select

            'Endring for direkteoppgjør
            Sql = "SELECT * FROM Journal WHERE "
            ' A positive lBID limits the lines to that provider.
            If lBID > 0 Then
                Sql = Sql & "BID = " & lBID & " AND "
            End If

            ' Only unbilled lines (TVRID IS NULL) with a code and a fee are taken, leaving out
            ' status P and STP. LIKE without a wildcard matches only a Fordeling equal to the type
            ' number as text.
            Sql = Sql & "RID = " & lRid & _
            " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL)" & _
                        " AND Fordeling LIKE '" & RegnType & "'" & strDeb & _
                        sqlRk & sqlDato & sqlTap & _
                        " AND TVRID IS NULL AND (NOT STATUS IN('P','STP'))" & _
            " AND Journal.InsuranceSystem=" & InsuranceSystem

            ' With a single day the lines are ordered by treatment date, otherwise by entry date.
            If _Dato <> "" Then
                Sql = Sql & " ORDER BY BehDato"
            Else

                Sql = Sql & " ORDER BY Dato"
            End If

        Else
            ' RegnID is a Journal ID. Its TVRID leads to the TKassen header of the saved claim.
            Sql = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID" & _
                  " WHERE Journal.ID = " & RegnID


            Dim TK As Recordset
            TK = New Recordset
            TK.Open(Sql, _
                    DB, _
                    CursorTypeEnum.adOpenForwardOnly, _
                    LockTypeEnum.adLockReadOnly)

            ' When no header is found, lTVRID keeps its earlier value, and the line query at 546
            ' uses that value.
            If TK.EOF = False Then

                lTVRID = CInt(IkkeNullTall(TK.Fields("ID").Value))

                Select Case CInt(RegnType)
                    Case 0
                        Exit Sub
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 12)
                        txtDiagnose.Text = IkkeNull(TK.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(TK.Fields("PasICD10").Value)
                        If TK.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = IkkeNull(TK.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = IkkeNull(TK.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = IkkeNull(TK.Fields("PasFrikortTrygdekontor").Value)


                        txtHPR.Text = BStr(TK.Fields("HPR").Value)
                        ' A Rettighet of 0 selects option 1 and any other value selects option 0.
                        ' The option index runs opposite to the stored value.
                        If TK.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        ' DirekteGiro is restored only for bills without direct settlement.
                        ' Otherwise the option is left as it is.
                        If DirekteOppgjor = False Then
                            If TK.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        Sql = IkkeNull(TK.Fields("DelOppgjorNr").Value)
                        ' -- direkteoppgjor
                        txtDeloppgjørNummer.Text = Sql
                        'DeloppgjorNr
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(TK.Fields("DelOppgjorTidlFakturert").Value)
                        'DeloppgjorTidlFakturert
                        If IsDate(TK.Fields("DelOppgjorTidlDato").Value) Then
                            ' The previous instalment date is set only when a valid date is
                            ' stored. Otherwise the combo keeps the empty text set at 69.
                            cboDatoForrigeDeloppgjør.Value = TK.Fields("DelOppgjorTidlDato").Value
                        End If

                        ' A null SluttRegning cannot be converted by CBool and sends control to
                        ' the error handler.
                        chkSluttOppgjor.Checked = CBool(TK.Fields("SluttRegning").Value)
                        'SluttRegning


                    Case 7 'Ortodonti
                        arrGrid.ReDim(0, 0, 0, 12)
                        Sql = IkkeNull(TK.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = Sql
                        'DeloppgjorNr

                        txtBeløpTidligereFakturert.Text = IkkeNullTall(TK.Fields("DelOppgjorTidlFakturert").Value)
                        'DeloppgjorTidlFakturert

                        If IsDate(TK.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(TK.Fields("DelOppgjorTidlDato").Value)
                        End If


                        'DeloppgjorTidlDato

                        txtDiagnose.Text = IkkeNull(TK.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(TK.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(TK.Fields("HPR").Value)
                        If TK.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If DirekteOppgjor = False Then
                            If TK.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                    ' Other saved types do not load DelOppgjorTidlFakturert, so that field stays
                    ' empty.
                    Case Else
                        arrGrid.ReDim(0, 0, 0, 12)
                        Sql = IkkeNull(TK.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = Sql
                        'DeloppgjorNr


                        If IsDate(TK.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(TK.Fields("DelOppgjorTidlDato").Value)
                        End If
                        'DeloppgjorTidlDato
                        txtDiagnose.Text = IkkeNull(TK.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(TK.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(TK.Fields("HPR").Value)
                        If TK.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If DirekteOppgjor = False Then
                            If TK.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select

                ' On the saved-claim path these controls are disabled. The new-bill path does not
                ' re-enable them in this method.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False

                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                If RegnID > 0 Then
                    ' FillNoBehForm must run before the loop, because the loop searches the items
                    ' it puts in cboBehForm. If no item matches, the selection and
                    ' Sykdomslistepunkt are left unchanged.
                    FillNoBehForm(TK.Fields("RegningType").Value)
                    '-Fyller cboBehForm med verdi
                    BehFormID = GetBehFormIDFraKode(BStr(TK.Fields("BehForm").Value))
                    For lTek = 0 To cboBehForm.Items.Count - 1
                        If VB6.GetItemData(cboBehForm, lTek) = BehFormID Then
                            cboBehForm.SelectedIndex = lTek
                            ' Sykdomslistepunkt is shown only for the treatment form with code
                            ' "1".
                            If GetBehFormKodeFraID(BehFormID) = "1" Then
                                txtSykdomslistepunkt.Text = BStr(TK.Fields("Sykdomslistepunkt").Value)
                            Else
                                txtSykdomslistepunkt.Text = ""
                            End If
                            Exit For
                        End If
                    Next

                    If RegnType = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(TK.Fields("Tenner").Value)
                        If IsDate(TK.Fields("Tilsagndato").Value) Then
                            cboYrkeVedtakDato.Value = TK.Fields("Tilsagndato").Value
                        End If
                    End If
                End If

            Else
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If

            TK = Nothing
            ' Saved claims take every line attached to the header, with no debit, date or coverage
            ' filter. There is no ORDER BY, so rows come in the order the database returns them.
            Sql = "SELECT * FROM Journal WHERE " & _
                         "InsuranceSystem=" & InsuranceSystem & _
                         " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If
        '-------------------------------------------------------------------------------------

        lTek = 0
        ' The grid and all totals are reset before the fill, so a reload never adds to earlier
        ' sums.
        arrGrid.ReDim(0, 0, 0, 12)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        System.Windows.Forms.Application.DoEvents()


        RsJ = New Recordset
        RsJ.Open(Sql, DB, _
                                   CursorTypeEnum.adOpenForwardOnly, _
                                   LockTypeEnum.adLockReadOnly)


        Dim KodeX As Long

        If RsJ.EOF = False Then
            Do While RsJ.EOF = False

                Select Case RegnType
                    ' Credit notes fill no tooth column, no patient share and no combination
                    ' check, and their fee is not rounded for Ref50.
                    Case 500 '    Kreditnota tvungen tilbakeført
                        arrGrid.ReDim(0, lTek, 0, 12)
                        arrGrid(lTek, 0) = IkkeNullTall(RsJ.Fields("ID").Value)

                        ' IkkeTaMed is True for lines that count. It turns False, and the row is
                        ' marked "-", when the ID is in m_IkkeTaMed. Only counting lines add to
                        ' the totals.
                        IkkeTaMed = True
                        arrGrid(lTek, 1) = "+"
                        For Each IkkeTaMedNr As Object In m_IkkeTaMed
                            If IkkeTaMedNr = arrGrid(lTek, 0) Then
                                arrGrid(lTek, 1) = "-"
                                IkkeTaMed = False
                                Exit For
                            End If
                        Next

                        '-Kan utføres kun dersom det er en journallinje
                        If IkkeTaMed Then
                            ' OK becomes available as soon as one counting line is found. It stays
                            ' disabled when every line is excluded.
                            Me.cmdOK.Enabled = True
                        End If


                        '-Markerer følger noe
                        If IkkeNullTall(RsJ.Fields("TSID").Value) > 0 Then
                            arrGrid(lTek, 2) = "s"
                        End If

                        arrGrid(lTek, 3) = GetProviderNo(RsJ.Fields("BID").Value)

                        ' Sql is reused as scratch text. BehDato is shown when present, otherwise
                        ' Dato.
                        Sql = Format(IkkeNull(RsJ.Fields("BehDato").Value), "Short Date")
                        If Sql = "" Then
                            Sql = Format(IkkeNull(RsJ.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(lTek, 4) = Sql
                        If IsDBNull(RsJ.Fields("UtskTekst").Value) Then
                            ' A non-null UtskTekst is preferred, even when empty. Text is cut to
                            ' 60 characters.
                            arrGrid(lTek, 8) = Strings.Left(IkkeNull(RsJ.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(lTek, 8) = Strings.Left(IkkeNull(RsJ.Fields("UtskTekst").Value), 60)
                        End If

                        ' Fee, refund and share are written only when nonzero, so zero leaves the
                        ' cell empty.
                        mHon2 = IkkeNullTall(RsJ.Fields("FKHon2").Value)
                        If mHon2 <> 0 Then
                            arrGrid(lTek, 9) = mHon2
                            If IkkeTaMed Then
                                m_Hon = m_Hon + mHon2
                            End If
                        End If

                        ' The refund column must match the Debitering filter: direct settlement
                        ' reads FKHon, otherwise FKHon1, the same columns the frikort filters at
                        ' 327 and 341 require to be non-null.
                        If DirekteOppgjor Then
                            mRef = IkkeNullTall(RsJ.Fields("FKHon").Value)
                        Else
                            mRef = IkkeNullTall(RsJ.Fields("FKHon1").Value)
                        End If
                        If mRef <> 0 Then
                            arrGrid(lTek, 10) = mRef
                            If IkkeTaMed Then
                                m_Ref = m_Ref + mRef
                            End If
                        End If

                        Sql = IkkeNull(RsJ.Fields("TakstIDRef").Value)

                        TakstID = IkkeNull(RsJ.Fields("TakstIDRef").Value)

                        arrGrid(lTek, 6) = Sql

                        KodeX = 0
                        ' The count goes to column 7 only when the rate uses a count and CodeX is
                        ' above 1.
                        If RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value)) Then
                            KodeX = IkkeNullTall(RsJ.Fields("CodeX").Value)
                        End If
                        If KodeX > 1 Then
                            arrGrid(lTek, 7) = KodeX
                        End If

                        If IkkeTaMed Then
                            m_Dekning = m_Dekning + mRef
                        End If
                    Case Else

                        arrGrid.AppendRows()
                        arrGrid(lTek, 0) = IkkeNullTall(RsJ.Fields("ID").Value)

                        IkkeTaMed = True
                        arrGrid(lTek, 1) = "+"

                        For Each IkkeTaMedNr As Object In m_IkkeTaMed
                            If IkkeTaMedNr = arrGrid(lTek, 0) Then
                                arrGrid(lTek, 1) = "-"
                                IkkeTaMed = False
                                Exit For
                            End If
                        Next

                        '-Kan utføres kun dersom det er en journallinje
                        If IkkeTaMed Then
                            Me.cmdOK.Enabled = True
                            ' TSIDs of counting lines are collected for the grant date lookup for
                            ' type 4 at 874.
                            lSubID = CLng(IkkeNullTall(RsJ.Fields("TSID").Value))
                            If lSubID > 0 Then
                                UpdateCollection(privReturnCol, lSubID, True)
                            End If
                        End If

                        If IkkeNullTall(RsJ.Fields("TSID").Value) > 0 Then
                            arrGrid(lTek, 2) = "s"
                        End If

                        arrGrid(lTek, 3) = GetProviderNo(RsJ.Fields("BID").Value)


                        Sql = Format(IkkeNull(RsJ.Fields("BehDato").Value), "Short Date")
                        If Sql = "" Then
                            Sql = Format(IkkeNull(RsJ.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(lTek, 4) = Sql
                        arrGrid(lTek, 5) = IkkeNull(RsJ.Fields("Tann").Value)

                        Sql = IkkeNull(RsJ.Fields("TakstIDRef").Value)

                        TakstID = IkkeNull(RsJ.Fields("TakstIDRef").Value)

                        arrGrid(lTek, 6) = Sql

                        KodeX = 0
                        If RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value)) Then
                            KodeX = IkkeNullTall(RsJ.Fields("CodeX").Value)
                        End If
                        If KodeX > 1 Then
                            arrGrid(lTek, 7) = KodeX
                        End If

                        If IsDBNull(RsJ.Fields("UtskTekst").Value) Then
                            arrGrid(lTek, 8) = Strings.Left(IkkeNull(RsJ.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(lTek, 8) = Strings.Left(IkkeNull(RsJ.Fields("UtskTekst").Value), 60)
                        End If

                        If DirekteOppgjor Then
                            mRef = IkkeNullTall(RsJ.Fields("FKHon").Value)
                        Else
                            mRef = IkkeNullTall(RsJ.Fields("FKHon1").Value)
                        End If

                        If mRef <> 0 Then
                            arrGrid(lTek, 10) = mRef
                            If IkkeTaMed Then
                                m_Ref = m_Ref + mRef
                            End If
                        End If
                        If RsJ.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                            ' Ref50 lines have their fee rounded to a whole amount. Math.Round
                            ' rounds halves to the even number: 1234.5 becomes 1234 and 1235.5
                            ' becomes 1236.
                            mHon2 = Math.Round(IkkeNullTall(RsJ.Fields("FKHon2").Value))
                        Else
                            mHon2 = IkkeNullTall(RsJ.Fields("FKHon2").Value)
                        End If
                        If mHon2 <> 0 Then
                            arrGrid(lTek, 9) = mHon2
                            If IkkeTaMed Then
                                m_Hon = m_Hon + mHon2
                            End If
                        End If

                        '-Egenandel
                        If Not IsFrikortRef14(RegnType, "") Then
                            If RegnType = 9 Then
                                mEgen = 0
                            Else
                                mEgen = 0
                            End If
                        Else
                            If BStr(RsJ.Fields("Debitering").Value) = "F" Then
                                mEgen = 0
                            Else
                                ' Patient share is the rounded fee minus the refund. Example:
                                ' FKHon2 850.4 and refund 600 give 850 - 600 = 250. Lines debited
                                ' to frikort ("F") carry no share.
                                mEgen = Math.Round(mHon2) - mRef
                            End If
                            If RegnType = 9 Then
                                mEgen = 0
                            End If
                            '-Ortodonti
                            If RegnType = 12 Then
                                If TakstID = "705" Or _
                                    TakstID = "706" Or _
                                    TakstID = "707" Then
                                    mEgen = 0
                                End If
                            End If
                            If mEgen <> 0 Then
                                '-Egenandel
                                arrGrid(lTek, 11) = mEgen
                                If IkkeTaMed Then
                                    m_Egen = m_Egen + mEgen
                                End If
                            End If
                        End If

                        If DirekteOppgjor Then
                            ' Direct settlement checks the rate combination against the date
                            ' selected in lstDato. With no item selected, SelectedItem.ToString
                            ' fails and the error handler runs.
                            arrGrid(lTek, 12) = Check_GyldigKombinasjon(GLBPID, _
                                                                        CStr(TakstID), _
                                                                        CStr(lstDato.SelectedItem.ToString), _
                                                                        InsuranceSystem, _
                                                                        DirekteOppgjor, _
                                                                        RsJ.Fields("ID").Value, _
                                                                        False)
                        Else
                            ' Without direct settlement the line's own Dato is used for the check.
                            arrGrid(lTek, 12) = Check_GyldigKombinasjon(GLBPID, _
                                                                        CStr(TakstID), _
                                                                        CStr(RsJ.Fields("Dato").Value), _
                                                                        InsuranceSystem, _
                                                                        DirekteOppgjor, _
                                                                        RsJ.Fields("ID").Value, _
                                                                        False)
                        End If

                        'Sjekker frikort

                        Select Case CInt(RegnType)
                            Case 11, 12, 18
                                If chkFrikort08(RegnType).Checked Then
                                    ' The stored frikort date is copied only for a new bill and
                                    ' only when it is later than FromOADate(0).
                                    If RegnID = 0 AndAlso m_FrikortDato > Date.FromOADate(0) Then
                                        cboEgenandelDato.Value = m_FrikortDato
                                        If objPas.PasFKNr <> "" Then
                                            HentTK2(objPas.PasFKNr)
                                        End If
                                    End If
                                    If IkkeTaMed Then
                                        ' With frikort, the coverage sum adds the full fee.
                                        ' Otherwise it adds the refund.
                                        m_Dekning = m_Dekning + mHon2
                                    End If
                                Else
                                    ' For types without frikort this clears the date and office on
                                    ' every line. This also overwrites the values loaded from
                                    ' TKassen at 416 and 417.
                                    cboEgenandelDato.Value = Nothing
                                    txtEgenandelTK.Text = ""
                                    If IkkeTaMed Then
                                        m_Dekning = m_Dekning + mRef
                                    End If
                                End If
                            Case Else
                                cboEgenandelDato.Value = Nothing
                                txtEgenandelTK.Text = ""

                                '-Sumerer enkelttimer
                                If IkkeTaMed Then
                                    m_Dekning = m_Dekning + mRef
                                End If

                        End Select

                        ' For type 4 the positive tooth numbers are joined with commas, for
                        ' example "11,21". They are shown at 894 only when txtYrkeTenner is still
                        ' empty.
                        If RegnType = 4 Then
                            'Yrke
                            If BNum(RsJ.Fields("Tann").Value) > 0 Then
                                If lTek = 0 Then
                                    PasYrke = RsJ.Fields("Tann").Value
                                Else
                                    If PasYrke = "" Then
                                        PasYrke = RsJ.Fields("Tann").Value
                                    Else
                                        PasYrke += "," & RsJ.Fields("Tann").Value
                                    End If
                                End If
                            End If
                        End If

                        Select Case RegnType
                            Case 11, 12, 18
                                If RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value)) And (IkkeNullTall(RsJ.Fields("CodeX").Value) > 1) Then
                                    lAntall = CInt(CStr(RsJ.Fields("CodeX").Value))
                                Else
                                    lAntall = 1
                                End If

                                ' When the fee Hon is below (RefBel - RefHon) × count, the patient
                                ' share becomes (FKHon2 - FKHon) × count and overwrites column 11.
                                ' Example: RefBel 500, RefHon 300, count 2 gives a threshold of
                                ' 400; with Hon 350, FKHon2 450 and FKHon 300 the share is 150 × 2
                                ' = 300. If the line already added a share at 762, both amounts
                                ' are in m_Egen.
                                If BNum(RsJ.Fields("Hon").Value) < (RsJ.Fields("RefBel").Value - RsJ.Fields("RefHon").Value) * lAntall Then
                                    '-Klarer ikke å summere de forskjellige dekningsgrader for en takst
                                    mEgen = (BNum(RsJ.Fields("FKHon2").Value) - BNum(RsJ.Fields("FKHon").Value)) * lAntall
                                    If mEgen <> 0 Then
                                        arrGrid(lTek, 11) = mEgen
                                        If IkkeTaMed Then
                                            m_Egen = m_Egen + mEgen
                                        End If
                                    End If
                                End If
                        End Select

                End Select


                ' lTek is the grid row index and must advance once per record, in step with
                ' AppendRows.
                lCount = lCount + 1
                lTek = lTek + 1
                ' DoEvents on each row keeps the form responsive, and also lets other form events
                ' run in the middle of the load.
                System.Windows.Forms.Application.DoEvents()
                RsJ.MoveNext()

            Loop

            ' Only refund, fee and share are shown. m_Dekning is summed but not displayed here.
            lblLinjer.Text = "Antall linjer: " & lCount
            txtSum3.Text = m_Ref
            txtSum2.Text = m_Hon
            txtSum4.Text = m_Egen

            Select Case RegnType
                Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
                    ' Do nothing

                Case 4
                    ' For a new type 4 bill, the latest grant date (False) and supplementary
                    ' application date (True) are looked up from the collected TSIDs.
                    If RegnID = 0 Then
                        frameYrke.Visible = True
                        Sql = CSVFromCol(privReturnCol)
                        If Sql <> "" Then
                            ' If funnet TSID i Journal:
                            Sql2 = SisteDatoTilsagnStonadBidrag(False, _
                                                                Sql)
                            If IsDate(Sql2) Then
                                chkVedtakTilsagn.Checked = True
                                cboDatoVedtakTilsagn.Value = CDate(Sql2)
                                ' Yrkes-delen:
                                cboYrkeVedtakDato.Value = CDate(Sql2)
                            End If

                            Sql2 = SisteDatoTilsagnStonadBidrag(True, _
                                                                Sql)
                            If IsDate(Sql2) Then
                                Me.chkTilleggssøknad.Checked = True
                                cboDatoVedtakTilleggssøknad.Value = CDate(Sql2)
                            End If
                        End If
                        If PasYrke <> "" And txtYrkeTenner.Text = "" Then
                            txtYrkeTenner.Text = PasYrke
                        End If
                    End If
            End Select

        Else
            ' An empty result leaves an empty grid, and OK disabled.
            arrGrid.Clear()
            Me.cmdOK.Enabled = False
        End If

        RsJ.Close()
        RsJ = Nothing

        DB.Close()

        DB = Nothing


        ' Column setup runs only for IS2015 and IS2016. Other systems keep the current column
        ' layout.
        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2015, _
                 OpusNInsuranceSystem.IS2016
                IniGridCols13(RegnType)
        End Select

        ' Makes the grid raise its per-row style event for each row.
        TDBGrid.FetchRowStyles = True

        uKurr = ""
        Me.TDBGrid.DataSource = Me.arrGrid.DataTable
        ' The columns are sized after rebinding, because sizing applies to the columns of the new
        ' data source.
        Me.TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2015, _
                 OpusNInsuranceSystem.IS2016
                ResizeGridCols13(RegnType)
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        System.Windows.Forms.Application.DoEvents()

        Exit Sub

InitErr_Renamed:
        ErrMod.VisErr("frmNOTrygdRegning.VisData15")

    End Sub

	''' <summary>
	''' Fills the grid and the claim fields from Journal. With RegnID = 0 it gathers lines not yet
	''' settled (TVRID IS NULL) for the chosen type. Otherwise it reads the saved TKassen row that
	''' RegnID's Journal row points to, and the lines tied to it.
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
		
		On Error GoTo ErrorHandler
		
		' A value that is not a date clears _Dato. No day filter then applies, and lines are
		' ordered by Dato.
		If IsDate(_Dato) = False Then
			_Dato = ""
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		ColTakst = New Collection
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
		
		' Lets the cleared controls repaint before the queries run.
		System.Windows.Forms.Application.DoEvents()
		
		cnn = New ADODB.Connection
		cnn.ConnectionString = AdoCon.ConnectionString
		
		cnn.Open()
		
		If RegnID = 0 Then
			Select Case RegnType
				Case 0
					Exit Sub
				Case 7, 16, 18 '08 F og PSYK08F og Protetikk
					arrGrid.[ReDim](0, 0, 0, 12)
					Rs1 = New ADODB.Recordset
					' Ordered newest first, so only the latest entry with code 29391 and an ICD10
					' fills the diagnosis.
					d = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
					Rs1.Open(d, cnn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					If Not Rs1.EOF Then
						txtICD10.Text = mod_Tekniker.BStr(Rs1.Fields("ICD10").Value)
						txtDiagnose.Text = mod_Tekniker.BStr(Rs1.Fields("Tekst").Value)
					End If
					If RegnType = 7 Then
						If lstDekningsgrad08.SelectedIndex > -1 Then
                            ' The Refusjon filter uses the coverage percent stored as ItemData.
                            ' With no selection it filters on Refusjon = 0.
                            strFK = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
						Else
							strFK = " AND Refusjon = 0"
						End If
						If DirekteOppgjor Then
							If lstDekningsgrad08.SelectedIndex > -1 Then
								' DOB-4810 
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2017
                                        J = Norsk.SisteTDelOppgjorNummer17(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) 'IS2017 DOB-4810
								End Select
								' J is set only for IS2017. For any other system it stays 0, so
								' the field shows 1. A last part-settlement of 3 shows 4.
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
					If RegnType = 18 Then
						If lstDekningsgrad08F.SelectedIndex > -1 Then
							' ItemData 100 takes lines with ForhojdErs set, and any other value
							' takes lines without it. With no selection, no ForhojdErs filter is
							' added.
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
                ' Here the numbering functions are called whatever InsuranceSystem is.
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

			If DirekteOppgjor Then
				' And binds tighter than Or, so this means types 11 to 12, or type 18.
				' chkFrikort08 is indexed by RegnType, so it needs entries 11, 12 and 18.
				If RegnType >= 11 And RegnType <= 12 Or RegnType = 18 Then
					If chkFrikort08(RegnType).Checked Then
						' A direct settlement with a free card takes only 'F' lines that have
						' FKHon. Without a free card it takes 'D' lines.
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
				' A bill that is not a direct settlement takes lines with an empty Debitering, or
				' 'F' lines that have FKHon1 when the free card is checked.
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
				' Both bounds are strict, so only lines stamped after 00:00:01 and before 23:59:59
				' on that day are taken.
				strWhere2 = " AND (BehDato > " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & DataKonv.sqlDato(CDate(_Dato), False, "23:59:59") & ")"
			End If
			
			' OrgKode set marks a reversed line. Begge adds no condition.
			Select Case TaMedLinjer
				Case Norsk.LinjeTyper.Begge
					strStatusWhere = ""
				Case Norsk.LinjeTyper.IkkeTilbakefort
					strStatusWhere = " AND (OrgKode IS NULL) "
				Case Norsk.LinjeTyper.Tilbakefort
					strStatusWhere = " AND (NOT (OrgKode IS NULL)) "
			End Select

            d = "SELECT * FROM Journal WHERE "
			If lBID > 0 Then
				d = d & "BID = " & lBID & " AND "
			End If
            ' LIKE with no wildcard compares Fordeling to the type number as exact text.
            d = d & "RID = " & lRID & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & strWhere1 & strFK & strWhere2 & strStatusWhere & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem
			' With a day filter, lines sort by treatment date; otherwise by Dato.
			If _Dato <> "" Then
				d = d & " ORDER BY BehDato"
            Else
                d = d & " ORDER BY Dato"
            End If
		Else
			'Henter SQL for regning
			d = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
			rs = New ADODB.Recordset
			rs.Open(d, cnn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			If Not rs.EOF Then
				' The line query below selects by lTVRID. It is set only when the settlement row
				' is found.
				lTVRID = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
				Select Case RegnType
					Case 0
						Exit Sub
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

                        ' Option 1 means Rettighet = 0 and option 0 means any other value.
                        ' DirekteGiro below uses the same inverted mapping.
                        If rs.Fields("Rettighet").Value = 0 Then
                            optRettighet.Item(1).Checked = True
                        Else
                            optRettighet.Item(0).Checked = True
                        End If

                        ' The DirekteGiro options apply only to bills, never to direct
                        ' settlements.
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

                        ' SluttRegning is converted to Boolean. A Null value raises and ends in
                        ' ErrorHandler.
                        chkSluttOppgjor.Checked = rs.Fields("SluttRegning").Value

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
				' A saved settlement keeps its coverage and secretary choices, so these are
				' locked.
				lstDekningsgrad08.Enabled = False
				lstDekningsgrad08F.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False
				txtMerknad.Text = BStr(rs.Fields("Merknad").Value)
				
				If RegnID > 0 Then
					FillNoBehForm(CType(rs.Fields("RegningType").Value, Norsk.OpusNRefType14))
					Dim lBehFormID As Long = Norsk.GetBehFormIDFraKode(BStr(rs.Fields("BehForm").Value))
					Dim i As Long
					' Selects the treatment form whose ItemData matches. The disease-list item is
					' kept only for form code "1". With no match the selection is left unchanged.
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
					
					If RegnType = 4 Then
						frameYrke.Visible = True
						txtYrkeTenner.Text = BStr(rs.Fields("Tenner").Value)
						If IsDate(rs.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = rs.Fields("Tilsagndato").Value
					End If
				End If
			Else
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
			End If
			rs = Nothing
			'Henter SQL for regning
            d = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
            'IS2017 slette kode 32001, avsluttet uten deloppgjør
		End If
		
		' J stops holding the part-settlement number here and becomes the grid row index.
		J = 0
		
		' The grid is reset to one row of columns 0 to 12, and every total is zeroed before the
		' loop.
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
				
				If RegnType = 500 Then
					
					' In type 500 the grid is resized to J + 1 rows for each line instead of
					' appended to. The tooth column is left empty.
					arrGrid.[ReDim](0, J, 0, 12)
					
					arrGrid(J, 0) = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
					TegnAdvarsel = True
					arrGrid(J, 1) = "+"
					' m_IkkeTaMed holds line IDs the user has left out. Those rows show "-" and
					' add nothing to any total. OK is enabled as soon as one row is included.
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
					
					' Shown date is BehDato, or Dato when BehDato is empty.
					d = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
					If d = "" Then d = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
					arrGrid(J, 4) = d
					If IsDBNull(rs.Fields("UtskTekst").Value) Then
						arrGrid(J, 8) = VB.Left(DataKonv.IkkeNull(rs.Fields("Tekst").Value), 60)
					Else
						arrGrid(J, 8) = VB.Left(DataKonv.IkkeNull(rs.Fields("UtskTekst").Value), 60)
					End If
					' In type 500 the fee is taken from FKHon2 without rounding.
					J_Honorar = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
					If J_Honorar <> 0 Then
						arrGrid(J, 9) = J_Honorar
						If TegnAdvarsel Then m_Hon = m_Hon + J_Honorar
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
					
					d = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
					strYrkeTann = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
					arrGrid(J, 6) = d
					
					NumX = 0
					' The count is read only for rates that use one, and shown only when above 1.
					If RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) Then NumX = CInt(DataKonv.IkkeNullTall(rs.Fields("CodeX").Value))
					
					If NumX > 1 Then arrGrid(J, 7) = NumX
					
					If TegnAdvarsel Then m_Dekning = m_Dekning + X
				Else
					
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
                            ' TSIDs of included lines are collected for the type 4 approval-date
                            ' lookup below.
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
                        ' Math.Round rounds halves to even, so 412.5 becomes 412 and 413.5 becomes
                        ' 414.
                        J_Honorar = Math.Round(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                    Else
                        J_Honorar = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    End If


                    If J_Honorar <> 0 Then
                        arrGrid(J, 9) = J_Honorar
                        If TegnAdvarsel Then m_Hon = m_Hon + J_Honorar
                    End If

                    ' Outside the free-card types the patient share is always 0, since both
                    ' branches set 0.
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
                            ' The patient share is the rounded fee minus the refund. For example,
                            ' a fee of 850.4 rounds to 850; with a refund of 600 the share is 250.
                            J_Refusjon = Math.Round(J_Honorar) - X
                        End If
                        If RegnType = 9 Then J_Refusjon = 0
                        ' Type 18 always ends at 0. Types 11 and 12 end at 0 when the rate code is
                        ' 705, 706 or 707.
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

                    If DirekteOppgjor Then
                        ' A direct settlement checks every line against the date picked in
                        ' lstDato, so an item must be selected. A bill checks each line's own
                        ' Dato.
                        arrGrid(J, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, strYrkeTann, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
                    Else
                        arrGrid(J, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, strYrkeTann, CStr(rs.Fields("Dato").Value), InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
                    End If

                    If RegnType >= 11 And RegnType <= 12 Or RegnType = 18 Then
                        If chkFrikort08(RegnType).Checked Then
                            If RegnID = 0 Then
                                ' A date later than the OLE zero date counts as set. HentTK2 needs
                                ' PasFKNr to convert to an integer.
                                If m_FrikortDato > DateTime.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(CInt(objPas.PasFKNr))
                                    End If
                                End If
                            End If
                            ' m_Dekning adds the full fee for free-card lines and the refund for
                            ' all other lines.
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

                    If RegnType = 4 Then
                        If BNum(rs.Fields("Tann").Value) > 0 Then
                            ' Type 4 gathers teeth numbered above 0 as a comma list; for example,
                            ' 11 and 21 give "11,21". It fills txtYrkeTenner only when that field
                            ' is empty.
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
                        ' count, this overwrites the patient share with (FKHon2 - FKHon) times the
                        ' count. For example, count 2, FKHon2 500 and FKHon 400 give 200.
                        If BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * NumX Then
                            J_Refusjon = (BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon").Value)) * NumX
                            If J_Refusjon <> 0 Then
                                arrGrid(J, 11) = J_Refusjon
                                If TegnAdvarsel Then m_Egen = m_Egen + J_Refusjon
                            End If
                        End If
                    End If

                End If

				' InX counts every row, left-out rows included, while the sums count only "+"
				' rows.
				InX = InX + 1
				J = J + 1
				System.Windows.Forms.Application.DoEvents()
				
				rs.MoveNext()
			Loop 
			
			'Skriver summer og antall
			lblLinjer.Text = "Antall linjer: " & InX
			txtSum3.Text = m_Ref
			txtSum2.Text = m_Hon
			txtSum4.Text = m_Egen
			
			Select Case RegnType
				Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
				Case 4
					' For a new type 4 claim, the latest approval date (False) and supplementary
					' decision date (True) are looked up from the collected TSIDs. strWhere2 only
					' holds the returned text.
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
						If strFirstTann <> "" And txtYrkeTenner.Text = "" Then txtYrkeTenner.Text = strFirstTann
					End If
			End Select
		Else
			' No lines found: the grid is emptied and OK stays disabled.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If
		
		rs.Close()
		rs = Nothing
		cnn.Close()
		cnn = Nothing
		
		' Columns are set up before binding and resized after Rebind, both only for IS2017.
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2017
                IniGridCols13(RegnType)  '2017 Regnskapsoversikt 20180313
		End Select
		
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
		ErrMod.VisErr("frmNOTrygdRegning.VisData17")
	End Sub

    ''' <summary>
    ''' Loads journal lines into arrGrid for one claim type. With RegnID = 0 it shows lines not yet
    ''' tied to a till record and proposes the next part-settlement number. Otherwise it reads the
    ''' TKassen row linked through Journal.TVRID and shows the lines tied to that row.
    ''' </summary>
    Private Sub VisData18(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
        'Viser data for regning type 1-11 (prod 50-100)
        'RegnID = oppgjørsID
        Dim tDelOppgNr As Long
        Dim strSQL As String
        Dim strFordeling As String = ""
        Dim strDekning As String = ""
        Dim strDato As String = ""
        Dim strUkurant As String = ""
        Dim cnn As ADODB.Connection
        Dim rsJournal As ADODB.Recordset
        Dim rsTKassen As ADODB.Recordset
        Dim RadNr As Long
        Dim dblHon As Double
        Dim dblRef As Double
        Dim dblEgen As Double
        Dim Forhanddata As Boolean
        Dim Nr As Long
        Dim arrTannNr As String = ""
        Dim Takstkode As String = ""
        Dim Nr2 As Integer
        ' Any runtime error jumps to VisDataErr.
        On Error GoTo VisDataErr
        Dim cIDs As Collection
        Dim RT As Integer = CInt(RegnType)
        ' An invalid date becomes "", which turns off the date filter and makes the query sort by
        ' Dato.
        If Not IsDate(_Dato) Then _Dato = ""
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        cIDs = New Collection

        ' OK stays disabled until at least one included line is loaded.
        cmdOK.Enabled = False
        Me.chkVedtakTilsagn.Checked = False
        Me.cboDatoVedtakTilsagn.Text = ""
        Me.txtAnbefaltBeløpTilsagn.Text = ""
        chkTilleggssøknad.Checked = False
        cboDatoVedtakTilleggssøknad.Text = ""
        txtAnbefaltBeløpTilleggssøknad.Text = ""
        txtBeløpTidligereFakturert.Text = ""

        Me.chkTimeMedEnSekretær.Checked = False
        Me.chkTimeMedEkstraSekretær.Checked = False

        Me.chkDeloppgjør.Checked = True
        Me.txtDeloppgjørNummer.Text = ""
        Me.cboDatoForrigeDeloppgjør.Text = ""
        Me.txtBeløpTidligereFakturert.Text = ""
        Me.txtSum2.Text = ""
        Me.txtSum3.Text = ""
        Me.txtSum4.Text = ""
        lblLinjer.Text = ""

        ' Lets the cleared fields repaint before the queries run.
        Application.DoEvents()


        cnn = New ADODB.Connection
        cnn.ConnectionString = AdoCon.ConnectionString
        cnn.Open()


        If RegnID = 0 Then '(RegnID ikke skal benyttes blir det ikke unikt)
            '------------------------
            'Finn siste delOppgjørsnummer for forrige regning for kontroll
            '------------------------
            Select Case RT
                Case 0 'Forløpig oppgjør
                    ' Nothing is loaded for a provisional settlement. The fields cleared above
                    ' remain empty.
                    Exit Sub

                Case 7, 16, 18 'Spesialtilsagn/stønad
                    arrGrid.ReDim(0, 0, 0, 12)
                    Dim RsIC10 As New ADODB.Recordset
                    ' Only the newest row by Dato is used for the diagnosis and ICD10.
                    strSQL = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    RsIC10.Open(strSQL, cnn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not RsIC10.EOF Then
                        txtICD10.Text = BStr(RsIC10.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(RsIC10.Fields("Tekst").Value)
                    End If
                    If RT = 7 Then
                        'þ-reg.
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            ' Only lines whose Refusjon equals the selected coverage's item data
                            ' are shown. With nothing selected, only Refusjon = 0 lines are shown.
                            strFordeling = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            strFordeling = " AND Refusjon = 0"
                        End If

                        If DirekteOppgjor = True Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        ' The proposed number is the last one plus 1: a last
                                        ' number of 3 shows 4. Direct settlement counts settlement
                                        ' numbers and a claim counts claim numbers. For any system
                                        ' other than IS2018, tDelOppgNr stays 0 and the box shows
                                        ' 1.
                                        tDelOppgNr = Norsk.SisteTDelOppgjorNummer18(GLBPID, lRid, 0, RT, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select

                                txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        tDelOppgNr = Norsk.SisteTDelRegningNummer18(GLBPID, lRid, 0, RT, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select

                                txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                            End If
                        End If
                    End If

                    If RT = 18 Then
                        'F-reg.
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' Item data 100 selects lines with a non-zero ForhojdErs, and any
                            ' other value selects lines where it is zero. With nothing selected,
                            ' no filter is added.
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                strFordeling = " AND ForhojdErs <> 0"
                            Else
                                strFordeling = " AND ForhojdErs = 0"
                            End If
                        End If

                        If DirekteOppgjor = True Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        tDelOppgNr = Norsk.SisteTDelOppgjorNummer18(GLBPID, lRid, 0, RT, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select

                                txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        tDelOppgNr = Norsk.SisteTDelRegningNummer18(GLBPID, lRid, 0, RT, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select

                                txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                            End If
                        End If
                    End If

                    If RT = 16 Then
                        'tilsagn/stønad tannpleier
                        If DirekteOppgjor = True Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2018
                                    ' Type 16 always counts under Ref0, whatever is selected in
                                    ' the coverage lists.
                                    tDelOppgNr = Norsk.SisteTDelOppgjorNummer18(GLBPID, lRid, 0, RT, Norsk.OpusNRefusion.Ref0)
                            End Select

                            txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2018
                                    tDelOppgNr = Norsk.SisteTDelRegningNummer18(GLBPID, lRid, 0, RT, Norsk.OpusNRefusion.Ref0)
                            End Select

                            txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                        End If
                    End If

                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)
                    ' With KeepIDC10, the diagnosis typed on the form survives a reload.
                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If
                    If DirekteOppgjor = True Then
                        ' This branch does not check InsuranceSystem before numbering.
                        tDelOppgNr = Norsk.SisteTDelOppgjorNummer18(GLBPID, lRid, 0, RT, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                    Else
                        tDelOppgNr = Norsk.SisteTDelRegningNummer18(GLBPID, lRid, 0, RT, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = (tDelOppgNr + 1)
                    End If
            End Select

            If DirekteOppgjor Then
                If RT = 11 OrElse RT = 12 OrElse RT = 18 Then
                    'Viser kun Fkort i forhold til oppgjørstype (din/min)
                    If chkFrikort08(RT).Checked Then
                        ' Direct settlement requires FKHon on free-card lines, while a claim
                        ' requires FKHon1. UseFrikort is set only in direct mode.
                        strDekning = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        UseFrikort = True
                    Else
                        strDekning = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    strDekning = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
                'Vis både frikort og ordinær ved kravinnsending
                If RT = 11 OrElse RT = 12 OrElse RT = 18 Then
                    If chkFrikort08(RT).Checked Then
                        strDekning = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        ' Claims take ordinary lines that have no Debitering. Direct settlement
                        ' takes 'D' lines instead.
                        strDekning = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    strDekning = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If

            'sorteringen av grid'en blir endret
            If _Dato <> "" Then
                ' Both bounds are strict, so a line stamped exactly on either bound falls outside
                ' the day.
                strDato = " AND (BehDato > " & sqlDato(_Dato) & ") AND (BehDato < " & sqlDato(_Dato, , "23:59:59") & ")"
            End If

            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    strUkurant = ""

                Case Norsk.LinjeTyper.IkkeTilbakefort
                    ' A null OrgKode marks a line that is not reversed. A non-null OrgKode keeps
                    ' only reversed lines.
                    strUkurant = " AND (OrgKode IS NULL) "

                Case Norsk.LinjeTyper.Tilbakefort
                    strUkurant = " AND (NOT (OrgKode IS NULL)) "

            End Select

            strSQL = "SELECT * FROM Journal WHERE "
            ' When lBID is 0 or less, lines from all providers are included.
            If lBID > 0 Then
                strSQL = strSQL & "BID = " & lBID & " AND "
            End If
            ' Fordeling LIKE is given RegnType with no wildcard, so it matches the whole text
            ' only: type 7 matches '7' but not '17'. TVRID IS NULL keeps out lines already
            ' attached to a till record.
            strSQL = strSQL & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) " & "AND Fordeling LIKE '" & RegnType & "'" & strDekning & strFordeling & strDato & strUkurant & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)
            If _Dato <> "" Then
                strSQL = strSQL & " ORDER BY BehDato"
            Else
                strSQL = strSQL & " ORDER BY Dato"
            End If
        Else
            'hent data fra kasse....

            strSQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID

            rsTKassen = New ADODB.Recordset
            rsTKassen.Open(strSQL, cnn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rsTKassen.EOF Then
                ' lTVRID selects the journal lines loaded below.
                lTVRID = DataKonv.IkkeNullTall(rsTKassen.Fields("ID").Value)
                Select Case RT
                    Case 0 'Forløpig oppgjør
                        Exit Sub

                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24 'ortodonti primær/sekundærregning m.m.
                        arrGrid.ReDim(0, 0, 0, 12)

                        txtDiagnose.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasICD10").Value)

                        If rsTKassen.Fields("NyPasient").Value = True Then
                            Me.chkNyPasient.Checked = True
                        Else
                            Me.chkNyPasient.Checked = False
                        End If

                        txtForrigeTannlege.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasForrigeTannlege").Value)

                        cboEgenandelDato.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasFrikortTrygdekontor").Value)

                        txtHPR.Text = BStr(rsTKassen.Fields("HPR").Value)

                        ' Option indexes are inverted: Rettighet 0 checks option 1, and any other
                        ' value checks option 0.
                        If rsTKassen.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            ' Giro choice is restored only for claims. Direct settlement leaves
                            ' the options as they are.
                            If rsTKassen.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        'Deloppgjørsnr og dato
                        strSQL = DataKonv.IkkeNull(rsTKassen.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = strSQL
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rsTKassen.Fields("DelOppgjorTidlFakturert").Value)
                        ' The previous date is set only when the stored value is a valid date.
                        If IsDate(rsTKassen.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = rsTKassen.Fields("DelOppgjorTidlDato").Value

                        chkSluttOppgjor.Checked = rsTKassen.Fields("SluttRegning").Value

                    Case 7 'þ-reg
                        arrGrid.ReDim(0, 0, 0, 12)

                        strSQL = DataKonv.IkkeNull(rsTKassen.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = strSQL
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rsTKassen.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(rsTKassen.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rsTKassen.Fields("DelOppgjorTidlDato").Value)

                        txtDiagnose.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(rsTKassen.Fields("HPR").Value)
                        If rsTKassen.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If rsTKassen.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                    Case Else
                        arrGrid.ReDim(0, 0, 0, 12)

                        strSQL = DataKonv.IkkeNull(rsTKassen.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = strSQL
                        If IsDate(rsTKassen.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rsTKassen.Fields("DelOppgjorTidlDato").Value)

                        txtDiagnose.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rsTKassen.Fields("PasICD10").Value)

                        txtHPR.Text = BStr(rsTKassen.Fields("HPR").Value)
                        If rsTKassen.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If rsTKassen.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select

                ' Coverage and secretary choices are locked for a stored record, so they cannot
                ' drift from what was saved.
                Me.lstDekningsgrad08.Enabled = False
                Me.lstDekningsgrad08F.Enabled = False
                Me.chkTimeMedEnSekretær.Enabled = False
                Me.chkTimeMedEkstraSekretær.Enabled = False
                Me.txtMerknad.Text = BStr(rsTKassen.Fields("Merknad").Value)


                If RegnID > 0 Then
                    FillNoBehForm(rsTKassen.Fields("RegningType").Value)

                    Dim lBehForm As Long = Norsk.GetBehFormIDFraKode(BStr(rsTKassen.Fields("BehForm").Value))

                    ' Sykdomslistepunkt is filled only when the matched treatment form's code is
                    ' "1". The loop stops at the first match.
                    For Nr = 0 To cboBehForm.Items.Count - 1
                        If VB6.GetItemData(cboBehForm, Nr) = lBehForm Then
                            cboBehForm.SelectedIndex = Nr
                            If Norsk.GetBehFormKodeFraID(lBehForm) = "1" Then
                                txtSykdomslistepunkt.Text = BStr(rsTKassen.Fields("Sykdomslistepunkt").Value)
                            Else
                                txtSykdomslistepunkt.Text = ""
                            End If
                            Exit For
                        End If
                    Next

                    ' Type 4 shows the occupational frame with the stored teeth and decision date.
                    If RT = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(rsTKassen.Fields("Tenner").Value)
                        If IsDate(rsTKassen.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = rsTKassen.Fields("Tilsagndato").Value
                    End If
                End If

            Else
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If

            rsTKassen = Nothing


            'hent legehonorarer..
            strSQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & CStr(lTVRID) & " AND Kode NOT IN (32000,32001,22400)"
        End If

        'Ønsketregnvalg:
        Nr = 0


        'Må slette griden først. når vi kommer til denne rutinen.. slik at vi viser avregning for ønsket regning
        arrGrid.ReDim(0, 0, 0, 12)

        'Totalsummer blir utregnet i denne funksjonen den også..
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        Application.DoEvents()
        rsJournal = New ADODB.Recordset
        rsJournal.Open(strSQL, cnn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rsJournal.EOF Then
            Do While Not rsJournal.EOF
                ' Type 500 grows the grid with ReDim per row. It computes no patient share and
                ' runs no combination check, and it adds the refund to coverage.
                If RT = 500 Then
                    'ortodonti
                    arrGrid.ReDim(0, Nr, 0, 12)
                    arrGrid(Nr, 0) = DataKonv.IkkeNullTall(rsJournal.Fields("ID").Value)

                    Forhanddata = True
                    arrGrid(Nr, 1) = "+"
                    ' A line whose ID is in m_IkkeTaMed is marked "-". It stays in the grid and in
                    ' the line count, but adds nothing to the totals and does not enable OK.
                    For Each IkkeTaMedID As Object In m_IkkeTaMed
                        If IkkeTaMedID = arrGrid(Nr, 0) Then
                            arrGrid(Nr, 1) = "-"
                            Forhanddata = False
                            Exit For
                        End If
                    Next

                    If Forhanddata Then cmdOK.Enabled = True
                    If DataKonv.IkkeNullTall(rsJournal.Fields("TSID").Value) > 0 Then arrGrid(Nr, 2) = "s" 'TSID
                    arrGrid(Nr, 3) = GetProviderNo(rsJournal.Fields("BID").Value)
                    strSQL = Format(DataKonv.IkkeNull(rsJournal.Fields("BehDato").Value), "Short Date")
                    ' When BehDato is empty, the entry date is shown instead.
                    If strSQL = "" Then strSQL = Format(DataKonv.IkkeNull(rsJournal.Fields("Dato").Value), "Short Date")
                    arrGrid(Nr, 4) = strSQL

                    If IsDBNull(rsJournal.Fields("UtskTekst").Value) Then
                        ' UtskTekst takes precedence over Tekst, and either is cut to 60
                        ' characters.
                        arrGrid(Nr, 8) = Strings.Left(DataKonv.IkkeNull(rsJournal.Fields("Tekst").Value), 60)
                    Else
                        arrGrid(Nr, 8) = Strings.Left(DataKonv.IkkeNull(rsJournal.Fields("UtskTekst").Value), 60)
                    End If

                    ' Fee comes from FKHon2, and the refund from FKHon in direct mode or FKHon1
                    ' for a claim. A zero amount leaves its cell empty.
                    dblHon = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon2").Value) 'Honorar
                    If dblHon <> 0 Then
                        arrGrid(Nr, 9) = dblHon
                        If Forhanddata Then m_Hon = m_Hon + dblHon
                    End If

                    If DirekteOppgjor Then
                        dblRef = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon").Value)
                    Else
                        dblRef = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon1").Value)
                    End If
                    If dblRef <> 0 Then
                        arrGrid(Nr, 10) = dblRef
                        If Forhanddata Then m_Ref = m_Ref + dblRef
                    End If

                    strSQL = DataKonv.IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    Takstkode = DataKonv.IkkeNull(rsJournal.Fields("TakstIDRef").Value)

                    arrGrid(Nr, 6) = strSQL
                    tDelOppgNr = 0
                    ' The count from CodeX is shown only when the rate uses a count and the count
                    ' is above 1.
                    If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value)) Then
                        tDelOppgNr = DataKonv.IkkeNullTall(rsJournal.Fields("CodeX").Value)
                    End If
                    If tDelOppgNr > 1 Then arrGrid(Nr, 7) = tDelOppgNr

                    If Forhanddata Then m_Dekning = m_Dekning + dblRef

                Else 'Ordinær og spesialbehandling
                    ' Nr starts at 0 on a cleared grid, so it matches the index of the appended
                    ' row.
                    arrGrid.AppendRows()
                    arrGrid(Nr, 0) = DataKonv.IkkeNullTall(rsJournal.Fields("ID").Value)

                    Forhanddata = True
                    arrGrid(Nr, 1) = "+"
                    For Each IkkeTaMedID As Object In m_IkkeTaMed
                        If IkkeTaMedID = arrGrid(Nr, 0) Then
                            arrGrid(Nr, 1) = "-"
                            Forhanddata = False
                            Exit For
                        End If
                    Next

                    If Forhanddata Then
                        cmdOK.Enabled = True

                        ' tDelOppgNr is reused here as scratch. The part-settlement number was
                        ' already written to the text box.
                        tDelOppgNr = DataKonv.IkkeNullTall(rsJournal.Fields("TSID").Value)
                        ' These TSIDs from included lines later drive the type 4 decision-date
                        ' lookup.
                        If tDelOppgNr > 0 Then UpdateCollection(cIDs, tDelOppgNr, True)

                    End If
                    If DataKonv.IkkeNullTall(rsJournal.Fields("TSID").Value) > 0 Then arrGrid(Nr, 2) = "s" 'TSID
                    arrGrid(Nr, 3) = GetProviderNo(rsJournal.Fields("BID").Value)
                    strSQL = Format(DataKonv.IkkeNull(rsJournal.Fields("BehDato").Value), "Short Date")
                    If strSQL = "" Then strSQL = Format(DataKonv.IkkeNull(rsJournal.Fields("Dato").Value), "Short Date")
                    arrGrid(Nr, 4) = strSQL
                    arrGrid(Nr, 5) = DataKonv.IkkeNull(rsJournal.Fields("Tann").Value)

                    strSQL = DataKonv.IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    Takstkode = DataKonv.IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    arrGrid(Nr, 6) = strSQL

                    tDelOppgNr = 0
                    If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value)) Then
                        tDelOppgNr = DataKonv.IkkeNullTall(rsJournal.Fields("CodeX").Value)
                    End If
                    If tDelOppgNr > 1 Then arrGrid(Nr, 7) = tDelOppgNr

                    If IsDBNull(rsJournal.Fields("UtskTekst").Value) Then
                        arrGrid(Nr, 8) = Strings.Left(DataKonv.IkkeNull(rsJournal.Fields("Tekst").Value), 60)
                    Else
                        arrGrid(Nr, 8) = Strings.Left(DataKonv.IkkeNull(rsJournal.Fields("UtskTekst").Value), 60)
                    End If

                    If DirekteOppgjor Then
                        dblRef = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon").Value)
                    Else
                        dblRef = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon1").Value)
                    End If
                    If dblRef <> 0 Then
                        arrGrid(Nr, 10) = dblRef
                        If Forhanddata Then m_Ref = m_Ref + dblRef
                    End If

                    ' Math.Round rounds halves to even, so a Ref50 fee of 2.5 becomes 2 and 3.5
                    ' becomes 4. Other lines keep the fee unrounded.
                    If rsJournal.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        'Modifisert Agder
                        dblHon = System.Math.Round(DataKonv.IkkeNullTall(rsJournal.Fields("FKHon2").Value)) 'Honorar
                    Else
                        dblHon = DataKonv.IkkeNullTall(rsJournal.Fields("FKHon2").Value) 'Honorar
                    End If
                    If dblHon <> 0 Then
                        arrGrid(Nr, 9) = dblHon
                        If Forhanddata Then m_Hon = m_Hon + dblHon
                    End If

                    ' If IsFrikortRef14 is false, the share is 0 on both branches, so it is
                    ' neither shown nor totalled. Otherwise it is the rounded fee minus the
                    ' refund, set to 0 for Debitering 'F', for RT 9, for RT 11/12 with takst
                    ' 705/706/707, and for RT 18.
                    If Not Norsk.IsFrikortRef14(RegnType, "") Then
                        If RT = 9 Then
                            dblEgen = 0
                        Else
                            dblEgen = 0
                        End If
                    Else
                        If BStr(rsJournal.Fields("Debitering").Value) = "F" Then
                            dblEgen = 0
                        Else
                            ' Example: fee 512.4 rounds to 512, so with a refund of 300 the share
                            ' is 212.
                            dblEgen = (System.Math.Round(dblHon)) - dblRef
                        End If
                        If RT = 9 Then
                            dblEgen = 0
                        End If

                        If RT = 11 OrElse RT = 12 Then
                            'Modifisert Agder
                            If Takstkode = "705" OrElse Takstkode = "706" OrElse Takstkode = "707" Then
                                dblEgen = 0
                            End If
                        ElseIf RT = 18 Then
                            dblEgen = 0
                        End If
                        If dblEgen <> 0 Then
                            arrGrid(Nr, 11) = dblEgen
                            If Forhanddata Then m_Egen = m_Egen + dblEgen
                        End If
                    End If

                    If DirekteOppgjor Then
                        ' Direct settlement checks combinations against the date selected in
                        ' lstDato, while a claim uses each line's own Dato.
                        arrGrid(Nr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, Takstkode, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, rsJournal.Fields("ID").Value, False)
                    Else
                        arrGrid(Nr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, Takstkode, rsJournal.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, rsJournal.Fields("ID").Value, False)
                    End If

                    If RT = 11 OrElse RT = 12 OrElse RT = 18 Then
                        'Viser kun Fkort i forhold til oppgjørstype (din/min)
                        If chkFrikort08(RT).Checked Then
                            ' The free-card date is copied only for a new claim, and only when
                            ' m_FrikortDato is later than the OADate zero point (30 Dec 1899).
                            If RegnID = 0 AndAlso m_FrikortDato > Date.FromOADate(0) Then
                                cboEgenandelDato.Value = m_FrikortDato
                                If objPas.PasFKNr <> "" Then
                                    'følgende gjelder i praksis ikke lenger, de blir utelukket...
                                    HentTK2(objPas.PasFKNr)
                                End If
                            End If
                            ' For free-card lines coverage adds the fee. Otherwise it adds the
                            ' refund.
                            If Forhanddata Then m_Dekning = m_Dekning + dblHon
                        Else
                            ' These fields are cleared again on every non-free-card line.
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If Forhanddata Then m_Dekning = m_Dekning + dblRef
                        End If
                    Else
                        cboEgenandelDato.Value = Nothing
                        txtEgenandelTK.Text = ""
                        If Forhanddata Then m_Dekning = m_Dekning + dblRef
                    End If

                    If RT = 4 Then 'Ortonti primær
                        ' Only teeth above 0 are collected, giving a list such as "11,12". The
                        ' first tooth, or the first after an empty list, starts the list.
                        If CDbl(BNum(rsJournal.Fields("Tann").Value)) > 0 Then
                            If Nr = 0 Then
                                arrTannNr = CStr(rsJournal.Fields("Tann").Value)
                            ElseIf arrTannNr = "" Then
                                arrTannNr = CStr(rsJournal.Fields("Tann").Value)
                            Else
                                arrTannNr += "," & rsJournal.Fields("Tann").Value
                            End If
                        End If
                    End If

                    If RT = 11 OrElse RT = 12 OrElse RT = 18 Then
                        If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rsJournal.Fields("Kode").Value)) And DataKonv.IkkeNullTall(rsJournal.Fields("CodeX").Value) > 1 Then
                            ' The count goes through text to Integer.
                            Nr2 = CInt(CStr(rsJournal.Fields("CodeX").Value))
                        Else
                            Nr2 = 1
                        End If
                        ' For types 11, 12 and 18 this replaces the patient share when Hon is
                        ' below (RefBel - RefHon) times the count. Example: Hon 400, RefBel 500,
                        ' RefHon 50, count 2 gives 400 < 900, so the share becomes (FKHon2 -
                        ' FKHon) * 2.
                        If BNum(rsJournal.Fields("Hon").Value) < (rsJournal.Fields("RefBel").Value - rsJournal.Fields("RefHon").Value) * Nr2 Then
                            dblEgen = (BNum(rsJournal.Fields("FKHon2").Value) - BNum(rsJournal.Fields("FKHon").Value)) * Nr2
                            If dblEgen <> 0 Then
                                arrGrid(Nr, 11) = dblEgen
                                If Forhanddata Then m_Egen = m_Egen + dblEgen
                            End If
                        End If
                    End If

                End If

                ' RadNr counts every row shown, excluded ones too.
                RadNr = RadNr + 1

                Nr = Nr + 1
                Application.DoEvents()

                rsJournal.MoveNext()
            Loop

            lblLinjer.Text = "Antall linjer: " & CStr(RadNr)
            ' Sum3 holds the refund, Sum2 the fee and Sum4 the patient share, covering included
            ' lines only.
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

            Select Case RT
                Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
                    'Akseptere alle

                Case 4
                    ' Decision dates for a new type 4 claim come from the TSIDs of the included
                    ' lines.
                    If RegnID = 0 Then
                        frameYrke.Visible = True
                        strSQL = CSVFromCol(cIDs)
                        If Not strSQL = "" Then
                            ' The False call fills the decision date and the True call fills the
                            ' supplementary application date.
                            strDato = Norsk.SisteDatoTilsagnStonadBidrag(False, strSQL)
                            If IsDate(strDato) Then
                                Me.chkVedtakTilsagn.Checked = True
                                Me.cboDatoVedtakTilsagn.Value = CDate(strDato)
                                Me.cboYrkeVedtakDato.Value = CDate(strDato)
                            End If
                            strDato = Norsk.SisteDatoTilsagnStonadBidrag(True, strSQL)
                            If IsDate(strDato) Then
                                Me.chkTilleggssøknad.Checked = True
                                Me.cboDatoVedtakTilleggssøknad.Value = CDate(strDato)
                            End If
                        End If
                        ' The collected teeth are written only when the field is still empty.
                        If arrTannNr <> "" And Me.txtYrkeTenner.Text = "" Then Me.txtYrkeTenner.Text = arrTannNr
                    End If

            End Select

        Else
            ' With no lines, the grid is emptied and OK stays disabled.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        rsJournal.Close()
        rsJournal = Nothing

        cnn.Close()
        cnn = Nothing

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2018
                ' Columns are set up before binding, and widths are adjusted after the rebind.
                ' Both happen only for IS2018.
                IniGridCols13(CInt(RegnType))
        End Select


        ' This makes the grid ask for a style per row when it draws.
        TDBGrid.FetchRowStyles = True
        uKurr = ""

        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2018
                ResizeGridCols13(CInt(RegnType))
        End Select

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Application.DoEvents()
        Exit Sub

        '------------
VisDataErr:
        VisErr("frmNOTrygdRegning.VisData18")

    End Sub

	''' <summary>
	''' Fills arrGrid with the billable lines, as new-claim candidates when RegnID = 0 or as the
	''' lines of an existing claim otherwise, and sums fee (m_Hon), refund (m_Ref), patient share
	''' (m_Egen) and coverage (m_Dekning).
	''' </summary>
	Private Sub VisData19(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
		
		Dim myIndex As Long
		Dim RsRegn As ADODB.Recordset
		Dim SQLogg As String
		Dim SQLDeloppgj As String
		Dim SQLDiag As String
		Dim SQLBehDato As String
		Dim SQLNotTaMed As String
		Dim SQLKopi As String
		Dim ProsentDekning As Double
		Dim FesteTenner As Long
		
		Dim EgenandelAlene As Double
		Dim i As Long
		Dim IkkeTaMedID As Object
		Dim Yrker As String
		
		Dim Multi As Integer
		Dim LinNr As Long
		
		Dim TakstIDRef As String
		Dim GyldigeMedSatsenuavhengigAvTid As Boolean
		
		Dim rs As ADODB.Recordset
		Dim DelFull As String
		Dim TSIDListe As String
		Dim HonorarEgen As Double
		Dim sCon As ADODB.Connection
		Dim AntTann As Object
		Dim DelOppgjørNr As String
		
		On Error GoTo ERR_DE
		Dim TblColl As VB.Collection
		
		' An unparsable date becomes "", so no BehDato filter is added and lines are ordered by
		' Dato instead.
		If Not IsDate(_Dato) Then
			_Dato = ""
		End If
        
		Cursor.Current = Cursors.WaitCursor
		
		TblColl = New VB.Collection
		
		cmdOK.Enabled = False
		chkVedtakTilsagn.CheckState = 0
		cboDatoVedtakTilsagn.Text = ""
		txtAnbefaltBeløpTilsagn.Text = ""
		chkTilleggssøknad.CheckState = 0
		cboDatoVedtakTilleggssøknad.Text = ""
		txtAnbefaltBeløpTilleggssøknad.Text = ""
		txtBeløpTidligereFakturert.Text = ""
		chkTimeMedEnSekretær.CheckState = 0
		chkTimeMedEkstraSekretær.CheckState = 0
		chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
		txtDeloppgjørNummer.Text = ""
		cboDatoForrigeDeloppgjør.Text = ""
		txtBeløpTidligereFakturert.Text = ""
		txtSum2.Text = ""
		txtSum3.Text = ""
		txtSum4.Text = ""
		lblLinjer.Text = ""
		System.Windows.Forms.Application.DoEvents()
		
		sCon = New ADODB.Connection
		
		sCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
		sCon.Open()
		
		If RegnID = 0 Then
			Select Case RegnType
				Case 0 ' Avbryter
					Exit Sub
				Case 7, 16, 18
					arrGrid.ReDim(0, 0, 0, 12)
					' Setter diagnose/dekningsgrad
					RsRegn = New ADODB.Recordset
					' Only the newest entry (Dato DESC) with an ICD10 code fills the diagnosis
					' fields.
					SQLogg = "Select ID, Tekst,ICD10 From Journal Where Kode=" & CStr(29391) & " And PID=" & CStr(GLBPID) & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
					RsRegn.Open(SQLogg, sCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					If Not RsRegn.EOF Then
						txtICD10.Text = BStr(RsRegn.Fields("ICD10").Value)
						txtDiagnose.Text = BStr(RsRegn.Fields("Tekst").Value)
					End If
					If RegnType = 7 Then
						If lstDekningsgrad08.SelectedIndex > -1 Then
							' The refund filter uses the item data of the selected coverage entry;
							' with no selection only Refusjon = 0 lines match.
							SQLDeloppgj = " AND Refusjon = " & CStr(GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
						Else
							SQLDeloppgj = " AND Refusjon = 0"
						End If
						If DirekteOppgjor = True Then
							If lstDekningsgrad08.SelectedIndex > -1 Then
								
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2019
										myIndex = Norsk.SisteTDelOppgjorNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
									Case Else
								End Select
								
								' The next part-settlement number is the last one plus 1. For
								' other insurance systems myIndex stays 0, giving 1.
								txtDeloppgjørNummer.Text = CStr(myIndex + 1)
							End If
						Else
							If lstDekningsgrad08.SelectedIndex > -1 Then
								
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2019
										myIndex = SisteTDelRegningNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
									Case Else
								End Select
								
								txtDeloppgjørNummer.Text = CStr(myIndex + 1)
							End If
						End If
					End If
					
					If RegnType = 18 Then
						If lstDekningsgrad08F.SelectedIndex > -1 Then
							' Item data 100 selects only lines with a raised rate (ForhojdErs
							' nonzero).
							If GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
								SQLDeloppgj = " AND ForhojdErs <> 0"
							Else
								SQLDeloppgj = " AND ForhojdErs = 0"
							End If
						End If
						If DirekteOppgjor = True Then
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2019
										myIndex = Norsk.SisteTDelOppgjorNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
									Case Else
								End Select
								
								txtDeloppgjørNummer.Text = CStr(myIndex + 1)
							End If
						Else
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2019
										myIndex = SisteTDelRegningNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
									Case Else
								End Select
								
								txtDeloppgjørNummer.Text = CStr(myIndex + 1)
							End If
						End If
					End If
					
					If RegnType = 16 Then
						If DirekteOppgjor = True Then
							
							Select Case InsuranceSystem
								Case Norsk.OpusNInsuranceSystem.IS2019
									myIndex = Norsk.SisteTDelOppgjorNummer19(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
								Case Else
							End Select
							
							txtDeloppgjørNummer.Text = CStr(myIndex + 1)
						Else
							
							Select Case InsuranceSystem
								Case Norsk.OpusNInsuranceSystem.IS2019
									myIndex = SisteTDelRegningNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
								Case Else
							End Select
							
							txtDeloppgjørNummer.Text = CStr(myIndex + 1)
						End If
					End If
				Case Else
					arrGrid.ReDim(0, 0, 0, 12)
					' KeepIDC10 keeps the diagnosis fields from being cleared.
					If Not KeepIDC10 Then ' FJern hvis forrige skjermbilde var en blankett med skjema felter.
						txtDiagnose.Text = ""
						txtICD10.Text = ""
					End If
					If DirekteOppgjor = True Then
						myIndex = Norsk.SisteTDelOppgjorNummer19(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
						txtDeloppgjørNummer.Text = CStr(myIndex + 1)
					Else
						myIndex = SisteTDelRegningNummer19(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
						txtDeloppgjørNummer.Text = CStr(myIndex + 1)
					End If
			End Select
			' Direct settlement takes lines debited 'D'; otherwise it takes undebited lines (NULL
			' or empty). With frikort checked on types 11, 12 or 18, it takes 'F' lines that have
			' the matching FKHon or FKHon1 amount.
			If DirekteOppgjor = True Then
				If RegnType = 11 Or RegnType = 12 Or RegnType = 18 Then
					' chkFrikort08 is indexed by the claim type; CheckState 1 is Checked.
					If chkFrikort08(RegnType).CheckState = 1 Then
						SQLDiag = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						UseFrikort = True
					Else
						SQLDiag = " AND Debitering IN ('D')"
						UseFrikort = False
					End If
				Else
					SQLDiag = " AND Debitering IN ('D')"
					UseFrikort = False
				End If
			Else
				If RegnType = 11 Or RegnType = 12 Or RegnType = 18 Then
					If chkFrikort08(RegnType).CheckState = 1 Then
						SQLDiag = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
					Else
						SQLDiag = " AND (Debitering IS NULL OR Debitering IN (''))"
					End If
				Else
					SQLDiag = " AND (Debitering IS NULL OR Debitering IN (''))"
				End If
			End If
			If _Dato <> "" Then
				' Both bounds are strict, so a BehDato at exactly 00:00:00, 00:00:01 or 23:59:59
				' falls outside the day.
				SQLBehDato = " AND (BehDato > " & sqlDato(CDate(_Dato),  , "00:00:01") & ") AND (BehDato < " & sqlDato(CDate(_Dato),  , "23:59:59") & ")"
			End If
			' Begge adds no filter. IkkeTilbakefort keeps only lines without OrgKode, and
			' Tilbakefort keeps only lines with one.
			Select Case TaMedLinjer
				Case Norsk.LinjeTyper.Begge
					SQLNotTaMed = ""
				Case Norsk.LinjeTyper.IkkeTilbakefort
					SQLNotTaMed = " AND (OrgKode IS NULL) "
				Case Norsk.LinjeTyper.Tilbakefort
					SQLNotTaMed = " AND (NOT (OrgKode IS NULL)) "
			End Select
			
			SQLogg = "SELECT * FROM Journal WHERE "
			If lBID > 0 Then SQLogg = SQLogg & "BID = " & lBID & " AND "
			' Fordeling LIKE with no wildcard matches the type number exactly. TVRID IS NULL keeps
			' out lines already tied to a claim.
			SQLogg = SQLogg & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & CStr(RegnType) & "'" & SQLDiag & SQLDeloppgj & SQLBehDato & SQLNotTaMed & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem

			If _Dato <> "" Then
				SQLogg = SQLogg & " ORDER BY BehDato"
			Else
				SQLogg = SQLogg & " ORDER BY Dato"
			End If
		Else
			' An existing claim is found through the TKassen row its journal entry points to by
			' TVRID.
			SQLogg = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & CStr(RegnID)
			RsRegn = New ADODB.Recordset
			RsRegn.Open(SQLogg, sCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			
			If Not RsRegn.EOF Then
				' lTVRID selects the claim's lines in the query built after this block.
				lTVRID = CInt(IkkeNullTall(RsRegn.Fields("ID").Value))
				Select Case RegnType
					Case 0 ' Avbryter
						Exit Sub
					Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24 ' Alle som har fått egne journalskjema
						arrGrid.ReDim(0, 0, 0, 12)
						txtDiagnose.Text = IkkeNull(RsRegn.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(RsRegn.Fields("PasICD10").Value)
						If RsRegn.Fields("NyPasient").Value = True Then
							chkNyPasient.CheckState = 1
						Else
							chkNyPasient.CheckState = 0
						End If
						txtForrigeTannlege.Text = IkkeNull(RsRegn.Fields("PasForrigeTannlege").Value)
						cboEgenandelDato.Text = IkkeNull(RsRegn.Fields("PasFriKortDato").Value)
						txtEgenandelTK.Text = IkkeNull(RsRegn.Fields("PasFrikortTrygdekontor").Value)
						txtHPR.Text = BStr(RsRegn.Fields("HPR").Value)
						' The option index is inverted: Rettighet 0 selects option 1, any other
						' value selects option 0.
						If RsRegn.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						' DirekteGiro is restored only for claims that are not direct settlements.
						If DirekteOppgjor = False Then
							If RsRegn.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
						DelOppgjørNr = IkkeNull(RsRegn.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = DelOppgjørNr
						txtBeløpTidligereFakturert.Text = IkkeNullTall(RsRegn.Fields("DelOppgjorTidlFakturert").Value)
						If IsDate(RsRegn.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = RsRegn.Fields("DelOppgjorTidlDato").Value
						End If
						chkSluttOppgjor.Checked = CBool(RsRegn.Fields("SluttRegning").Value)
					Case 7
						arrGrid.ReDim(0, 0, 0, 12)
						DelOppgjørNr = IkkeNull(RsRegn.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = DelOppgjørNr
						txtBeløpTidligereFakturert.Text = IkkeNullTall(RsRegn.Fields("DelOppgjorTidlFakturert").Value)
						If IsDate(RsRegn.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = IkkeNull(RsRegn.Fields("DelOppgjorTidlDato").Value)
						End If
						txtDiagnose.Text = IkkeNull(RsRegn.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(RsRegn.Fields("PasICD10").Value)
						txtHPR.Text = BStr(RsRegn.Fields("HPR").Value)
						If RsRegn.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If DirekteOppgjor = False Then
							If RsRegn.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
					Case Else ' Alle som har fått avregningsskjema
						arrGrid.ReDim(0, 0, 0, 12)
						DelOppgjørNr = IkkeNull(RsRegn.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = DelOppgjørNr
						If IsDate(RsRegn.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = IkkeNull(RsRegn.Fields("DelOppgjorTidlDato").Value)
						End If
						txtDiagnose.Text = IkkeNull(RsRegn.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(RsRegn.Fields("PasICD10").Value)
						txtHPR.Text = BStr(RsRegn.Fields("HPR").Value)
						If RsRegn.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If DirekteOppgjor = False Then
							If RsRegn.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
				End Select
				' Coverage and secretary choices are locked for an existing claim, since its lines
				' are already fixed.
				lstDekningsgrad08.Enabled = False
				lstDekningsgrad08F.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False
				txtMerknad.Text = BStr(RsRegn.Fields("Merknad").Value)
				If RegnID > 0 Then
					If DirekteOppgjor = True Then
						FillNoBehForm(CType(RsRegn.Fields("RegningType").Value, Norsk.OpusNRefType14))
						FesteTenner = GetBehFormIDFraKode(BStr(RsRegn.Fields("BehForm").Value))
						
						' Selects the treatment form whose item data matches. If none matches, the
						' selection is left as it was. Sykdomslistepunkt is kept only for form
						' code "1".
						For myIndex = 0 To cboBehForm.Items.Count - 1
							If GetItemData(cboBehForm, myIndex) = FesteTenner Then
								cboBehForm.SelectedIndex = myIndex
								If GetBehFormKodeFraID(FesteTenner) = "1" Then
									txtSykdomslistepunkt.Text = BStr(RsRegn.Fields("Sykdomslistepunkt").Value)
								Else
									txtSykdomslistepunkt.Text = ""
								End If
								Exit For
							End If
						Next
					Else
						If RegnType = 3 Then
							txtSykdomslistepunkt.Text = BStr(RsRegn.Fields("Sykdomslistepunkt").Value)
						Else
							txtSykdomslistepunkt.Text = ""
						End If
					End If
					If RegnType = 4 Then
						frameYrke.Visible = True
						txtYrkeTenner.Text = BStr(RsRegn.Fields("Tenner").Value)
						If IsDate(RsRegn.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = RsRegn.Fields("Tilsagndato").Value
					End If
				End If
			Else
				' lTVRID keeps its earlier value here, and the line query below uses it.
				MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
			End If
			RsRegn = Nothing
			SQLogg = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
		End If
		LinNr = 0
		arrGrid.ReDim(0, 0, 0, 12)
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0
		System.Windows.Forms.Application.DoEvents()
		rs = New ADODB.Recordset
		rs.Open(SQLogg, sCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		If Not rs.EOF Then
			While Not rs.EOF
				' Type 500 shows every line. It grows the grid with ReDim and skips the tooth,
				' patient share and combination-check columns.
				If RegnType = 500 Then ' VisAlt
					arrGrid.ReDim(0, LinNr, 0, 12)
					arrGrid(LinNr, 0) = IkkeNullTall(rs.Fields("ID").Value)
					GyldigeMedSatsenuavhengigAvTid = True
					arrGrid(LinNr, 1) = "+"
					' Lines whose ID is in m_IkkeTaMed are shown with "-" and left out of every
					' total. OK is enabled only once at least one line is included.
					For Each IkkeTaMedID In m_IkkeTaMed
						If IkkeTaMedID = arrGrid(LinNr, 0) Then
							arrGrid(LinNr, 1) = "-"
							GyldigeMedSatsenuavhengigAvTid = False
							Exit For
						End If
					Next IkkeTaMedID
					If GyldigeMedSatsenuavhengigAvTid Then cmdOK.Enabled = True
					If IkkeNullTall(rs.Fields("TSID").Value) > 0 Then arrGrid(LinNr, 2) = "s"
					arrGrid(LinNr, 3) = GetProviderNo(rs.Fields("BID").Value)
					SQLBehDato = Format(IkkeNull(rs.Fields("BehDato").Value), "Short Date")
					If SQLBehDato = "" Then SQLBehDato = Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
					arrGrid(LinNr, 4) = SQLBehDato
					If IsDBNull(rs.Fields("UtskTekst").Value) Then
						arrGrid(LinNr, 8) = VB.Left(IkkeNull(rs.Fields("Tekst").Value), 60)
					Else
						arrGrid(LinNr, 8) = VB.Left(IkkeNull(rs.Fields("UtskTekst").Value), 60)
					End If
					HonorarEgen = IkkeNullTall(rs.Fields("FKHon2").Value)
					If HonorarEgen <> 0 Then
						arrGrid(LinNr, 9) = HonorarEgen
						If GyldigeMedSatsenuavhengigAvTid Then m_Hon = m_Hon + HonorarEgen
					End If
					If DirekteOppgjor Then
						ProsentDekning = IkkeNullTall(rs.Fields("FKHon").Value)
					Else
						ProsentDekning = IkkeNullTall(rs.Fields("FKHon1").Value)
					End If
					If ProsentDekning <> 0 Then
						arrGrid(LinNr, 10) = ProsentDekning
						If GyldigeMedSatsenuavhengigAvTid Then m_Ref = m_Ref + ProsentDekning
					End If

					SQLKopi = CStr(IkkeNull(rs.Fields("TakstIDRef").Value))
					TakstIDRef = IkkeNull(rs.Fields("TakstIDRef").Value)
					arrGrid(LinNr, 6) = SQLKopi
					i = 0
					' A count is shown only for rates that use one and only when CodeX is above 1.
					If RateUsesNoOf(IkkeNullTall(rs.Fields("Kode").Value)) Then
						i = IkkeNullTall(rs.Fields("CodeX").Value)
					End If
					If i > 1 Then
						arrGrid(LinNr, 7) = i
					End If
					If GyldigeMedSatsenuavhengigAvTid Then m_Dekning = m_Dekning + ProsentDekning
				Else
					Call arrGrid.AppendRows()
					arrGrid(LinNr, 0) = IkkeNullTall(rs.Fields("ID").Value)
					GyldigeMedSatsenuavhengigAvTid = True
					arrGrid(LinNr, 1) = "+"
					For Each IkkeTaMedID In m_IkkeTaMed
						If IkkeTaMedID = arrGrid(LinNr, 0) Then
							arrGrid(LinNr, 1) = "-"
							GyldigeMedSatsenuavhengigAvTid = False
							Exit For
						End If
					Next IkkeTaMedID
					If GyldigeMedSatsenuavhengigAvTid Then
						cmdOK.Enabled = True
						' TSIDs of included lines are collected for the approval date lookup done
						' for type 4.
						i = IkkeNullTall(rs.Fields("TSID").Value)
						If i > 0 Then
							Call UpdateCollection(TblColl, i, True)
						End If
					End If
					If IkkeNullTall(rs.Fields("TSID").Value) > 0 Then arrGrid(LinNr, 2) = "s"
					arrGrid(LinNr, 3) = GetProviderNo(rs.Fields("BID").Value)
					SQLBehDato = Format(IkkeNull(rs.Fields("BehDato").Value), "Short Date")
					If SQLBehDato = "" Then SQLBehDato = Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
					arrGrid(LinNr, 4) = SQLBehDato
					arrGrid(LinNr, 5) = IkkeNull(rs.Fields("Tann").Value)
					SQLKopi = CStr(IkkeNull(rs.Fields("TakstIDRef").Value))
					TakstIDRef = IkkeNull(rs.Fields("TakstIDRef").Value)
					arrGrid(LinNr, 6) = SQLKopi
					i = 0
					If RateUsesNoOf(IkkeNullTall(rs.Fields("Kode").Value)) Then
						i = IkkeNullTall(rs.Fields("CodeX").Value)
					End If
					If i > 1 Then
						arrGrid(LinNr, 7) = i
					End If
					If IsDBNull(rs.Fields("UtskTekst").Value) Then
						arrGrid(LinNr, 8) = VB.Left(IkkeNull(rs.Fields("Tekst").Value), 60)
					Else
						arrGrid(LinNr, 8) = VB.Left(IkkeNull(rs.Fields("UtskTekst").Value), 60)
					End If
					If DirekteOppgjor Then
						ProsentDekning = IkkeNullTall(rs.Fields("FKHon").Value)
					Else
						ProsentDekning = IkkeNullTall(rs.Fields("FKHon1").Value)
					End If
					If ProsentDekning <> 0 Then
						arrGrid(LinNr, 10) = ProsentDekning
						If GyldigeMedSatsenuavhengigAvTid Then m_Ref = m_Ref + ProsentDekning
					End If
					' Math.Round defaults to banker's rounding, so with Ref50 a fee of 102.5
					' becomes 102 and 103.5 becomes 104.
					If rs.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
						HonorarEgen = System.Math.Round(IkkeNullTall(rs.Fields("FKHon2").Value))
					Else
						HonorarEgen = IkkeNullTall(rs.Fields("FKHon2").Value)
					End If
					If HonorarEgen <> 0 Then
						arrGrid(LinNr, 9) = HonorarEgen
						If GyldigeMedSatsenuavhengigAvTid Then m_Hon = m_Hon + HonorarEgen
					End If
					' Both branches give 0, so claim types that are not frikort carry no patient
					' share.
					If Norsk.IsFrikortRef14(RegnType, "") = False Then
						If RegnType = 9 Then
							EgenandelAlene = 0
						Else
							EgenandelAlene = 0
						End If
					Else
						' Written-out 'F' lines not invoiced to the patient carry no share, so it
						' is not posted against the insurer on reversal.
						If BStr(rs.Fields("Debitering").Value) = "F" Then
							' Dette er en utskrevet fakturarad som ikke er fakturert til kunde, da skal
							' vi ikke ha med egenandelen. 
							' Det vil si at når vi gjør en reversering, skal ikke journalens egenandelkunde, 
							' bokføres hos kunde mot trygdekontoret når vedkommende får refundert sin egenandel 
							' fra trygdekontoret.
							EgenandelAlene = 0
						Else
							' Share is the rounded fee minus the refund, e.g. FKHon2 450.4 and
							' refund 300 give 450 - 300 = 150.
							EgenandelAlene = System.Math.Round(HonorarEgen) - ProsentDekning
						End If
						If RegnType = 9 Then
							EgenandelAlene = 0
						End If
						' Rates 705, 706 and 707 on types 11 and 12, and all lines of types 9 and
						' 18, have no share here.
						If RegnType = 11 OrElse RegnType = 12 Then
							If SQLKopi = "705" OrElse SQLKopi = "706" OrElse SQLKopi = "707" Then
								EgenandelAlene = 0
							End If
						ElseIf RegnType = 18 Then
							EgenandelAlene = 0
						End If
						If EgenandelAlene <> 0 Then
							arrGrid(LinNr, 11) = EgenandelAlene
							If GyldigeMedSatsenuavhengigAvTid Then m_Egen = m_Egen + EgenandelAlene
						End If
					End If
					
					If DirekteOppgjor Then
						' Direct settlement checks the combination against the date chosen in
						' lstDato, which must have a selection. Other claims use each line's own
						' Dato.
						arrGrid(LinNr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, SQLKopi, CStr(lstDato.SelectedItem.ToString), InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
					Else
						arrGrid(LinNr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, SQLKopi, rs.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
					End If
					
					If RegnType = 11 OrElse RegnType = 12 OrElse RegnType = 18 Then
						If chkFrikort08(RegnType).CheckState = 1 Then
							' The frikort date is copied only for a new claim and only when
							' m_FrikortDato is later than FromOADate(0).
							If RegnID = 0 AndAlso m_FrikortDato > System.DateTime.FromOADate(0) = True Then
								cboEgenandelDato.Value = m_FrikortDato
								If UpgradeSupport.objPas.PasFKNr <> "" Then
									Call HentTK2(CInt(UpgradeSupport.objPas.PasFKNr))
								End If
							End If
							' Under frikort, coverage adds the full fee rather than the refund.
							If GyldigeMedSatsenuavhengigAvTid Then m_Dekning = m_Dekning + HonorarEgen
						Else
							' This runs for every line, so the values loaded from an existing
							' claim above are cleared whenever at least one line loads.
							cboEgenandelDato.Value = Nothing
							txtEgenandelTK.Text = ""
							If GyldigeMedSatsenuavhengigAvTid Then m_Dekning = m_Dekning + ProsentDekning
						End If
					Else
						cboEgenandelDato.Value = Nothing
						txtEgenandelTK.Text = ""
						If GyldigeMedSatsenuavhengigAvTid Then m_Dekning = m_Dekning + ProsentDekning
					End If
					If RegnType = 4 Then
						' For type 4, tooth values with BNum above 0 are joined into a
						' comma-separated list.
						AntTann = BNum(rs.Fields("Tann").Value)
						If AntTann > 0 Then
							If LinNr = 0 Then
								Yrker = rs.Fields("Tann").Value
							Else
								If Yrker = "" Then
									Yrker = rs.Fields("Tann").Value
								Else
									Yrker = Yrker & "," & rs.Fields("Tann").Value
								End If
							End If
						End If
					End If
					If RegnType = 11 OrElse RegnType = 12 OrElse RegnType = 18 Then
						If RateUsesNoOf(IkkeNullTall(rs.Fields("Kode").Value)) And IkkeNullTall(rs.Fields("CodeX").Value) > 1 Then
							Multi = CStr(rs.Fields("CodeX").Value)
						Else
							Multi = 1
						End If
						' Frikort types recompute the share when the fee is below (RefBel -
						' RefHon) * Multi. For example, Hon 200, RefBel 500, RefHon 100 and Multi
						' 2 give 800, so the share becomes (FKHon2 - FKHon) * 2 and overwrites
						' column 11.
						If BNum(rs.Fields("Hon").Value) < ((rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * Multi) Then
							EgenandelAlene = (BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon").Value)) * Multi
							If EgenandelAlene <> 0 Then
								arrGrid(LinNr, 11) = EgenandelAlene
								If GyldigeMedSatsenuavhengigAvTid Then m_Egen = m_Egen + EgenandelAlene
							End If
						End If
					End If
				End If
				
				LinNr = LinNr + 1
				System.Windows.Forms.Application.DoEvents()
				rs.MoveNext()
			End While
			lblLinjer.Text = "Antall linjer: " & CStr(LinNr)
			txtSum3.Text = CStr(m_Ref)
			txtSum2.Text = CStr(m_Hon)
			txtSum4.Text = CStr(m_Egen)
			
			Select Case RegnType
				Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500 ' Alle journalskjemaene, men ikke 2
					
				Case 4 ' Tannbehandlingsregning med yrkesskade/krigsskadevedtak
					' Approval dates are looked up only when building a new claim.
					If RegnID <> 0 Then Exit Select
					frameYrke.Visible = True
					TSIDListe = CSVFromCol(TblColl)
					If TSIDListe <> "" Then
						
						' False reads the original approval date and True reads the supplementary
						' application date.
						DelFull = Norsk.SisteDatoTilsagnStonadBidrag(False, TSIDListe)
						If IsDate(DelFull) Then
							chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
							cboDatoVedtakTilsagn.Value = CDate(DelFull)
							cboYrkeVedtakDato.Value = CDate(DelFull)
						End If
						
						DelFull = Norsk.SisteDatoTilsagnStonadBidrag(True, TSIDListe)
						If IsDate(DelFull) Then
							chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Checked
							cboDatoVedtakTilleggssøknad.Value = CDate(DelFull)
						End If
						
					End If
					' Nummer på yrket eller yrkene.
					If Yrker <> "" And txtYrkeTenner.Text = "" Then txtYrkeTenner.Text = Yrker
				Case Else
			End Select
		Else
			' With no lines, the grid is emptied and OK stays disabled.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If
		rs.Close()
		rs = Nothing
		sCon.Close()
		sCon = Nothing
		
		' Columns are set up and sized only for the 2019 insurance system.
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2019
				Call IniGridCols13(RegnType)
		End Select
		
		TDBGrid.FetchRowStyles = True
		uKurr = ""
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.Rebind(True)
		
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2019
				Call ResizeGridCols13(RegnType)
		End Select
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		System.Windows.Forms.Application.DoEvents()
		
		Exit Sub
ERR_DE: 
		Call VisErr("frmNOTrygdRegning.VisData19")
	End Sub

	''' <summary>
	''' Fills arrGrid with billable Journal lines and sums the fee, refund and patient share. A new
	''' claim (RegnID 0) is filtered by type, coverage, Debitering, date and line kind. An existing
	''' claim loads the lines tied to its TKassen row.
	''' </summary>
	Private Sub VisData20(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
		Dim lID As Long
		Dim n As Long
        Dim Sql As String
		Dim strFilter As String = ""
		Dim strFilter2 As String = ""
		Dim strDato As String = ""
		Dim strLinje As String = ""
		Dim cnADO As ADODB.Connection
		Dim rsJournal, rsTSID As ADODB.Recordset
		Dim RadNr As Integer
		Dim tSum3, tSum2, tEgen As Double
		Dim bOK As Boolean
        Dim strTK As String = ""
		Dim strYrkeTenner As String = ""

		On Error GoTo VisError
        Dim ColTSID As Collection
        Dim intRegnType As Integer

		intRegnType = RegnType
		' Any text that is not a date is cleared, which turns the date filter off.
		If Not IsDate(_Dato) Then _Dato = ""

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ColTSID = New Collection

		' cmdOK stays disabled until at least one included row is found.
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
		' DoEvents lets the cleared fields repaint before the database work starts.
		System.Windows.Forms.Application.DoEvents()

		cnADO = New ADODB.Connection
		cnADO.ConnectionString = AdoCon.ConnectionString
		cnADO.Open()

		If RegnID = 0 Then
            Select Case intRegnType
                Case 0
                    ' Type 0 loads nothing and leaves the grid as it was.
                    Exit Sub
                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 12)

                    Dim rsD As New ADODB.Recordset
                    Dim Sqldiag As String
                    ' Rows are sorted by Dato descending, so the newest entry with an ICD10 value
                    ' prefills the diagnosis.
                    Sqldiag = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    rsD.Open(Sqldiag, cnADO, 1, 3)
                    If Not rsD.EOF Then
                        txtICD10.Text = BStr(rsD.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rsD.Fields("Tekst").Value)
                    End If

                    If intRegnType = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            ' Lines are filtered on the Refusjon value held in the selected
                            ' coverage item. With nothing selected, only Refusjon = 0 lines are
                            ' listed.
                            strFilter2 = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            strFilter2 = " AND Refusjon = 0"
                        End If
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        lID = Norsk.SisteTDelOppgjorNummer20(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                ' The shown part number is the last stored number plus one. For
                                ' example, last 2 gives 3. If InsuranceSystem is not IS2020, lID
                                ' stays 0 and the number shown is 1. With no coverage selected,
                                ' the field stays empty.
                                txtDeloppgjørNummer.Text = CStr(lID + 1)
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        lID = Norsk.SisteTDelRegningNummer20(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(lID + 1)
                            End If
                        End If
                    End If
                    If intRegnType = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' Coverage item data 100 lists only lines with a nonzero ForhojdErs.
                            ' Any other value lists only lines where it is zero. With nothing
                            ' selected, no filter is added.
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                strFilter2 = " AND ForhojdErs <> 0"
                            Else
                                strFilter2 = " AND ForhojdErs = 0"
                            End If
                        End If
                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        lID = Norsk.SisteTDelOppgjorNummer20(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(lID + 1)
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        lID = Norsk.SisteTDelRegningNummer20(GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                End Select
                                txtDeloppgjørNummer.Text = CStr(lID + 1)
                            End If
                        End If
                    End If
                    If intRegnType = 16 Then
                        'Slutt-trygderegning --> Må vite om det ble fakturert ett forsikringsoppgjør eller flere.
                        'Se hele Slutt-trygderegning som ett avsnitt.
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2020
                                    lID = Norsk.SisteTDelOppgjorNummer20(GLBPID, lRid, 0, RegnType, 0)
                            End Select
                            txtDeloppgjørNummer.Text = CStr(lID + 1)
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2020
                                    lID = Norsk.SisteTDelRegningNummer20(GLBPID, lRid, 0, RegnType, 0)
                            End Select
                            txtDeloppgjørNummer.Text = CStr(lID + 1)
                        End If
                    End If
                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)

                    ' KeepIDC10 keeps the diagnosis fields when the list is rebuilt for the same
                    ' claim.
                    If KeepIDC10 = False Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    If DirekteOppgjor Then
                        lID = Norsk.SisteTDelOppgjorNummer20(GLBPID, lRid, 0, RegnType, 0)
                        txtDeloppgjørNummer.Text = CStr(lID + 1)
                    Else
                        lID = Norsk.SisteTDelRegningNummer20(GLBPID, lRid, 0, RegnType, 0)
                        txtDeloppgjørNummer.Text = CStr(lID + 1)
                    End If
            End Select

			If DirekteOppgjor Then
                Select Case intRegnType
                    Case 11, 12, 18
                        ' chkFrikort08 is indexed by the claim type itself. In direct settlement,
                        ' Frikort lines need Debitering 'F' and a non-null FKHon, and other lines
                        ' need 'D'. UseFrikort is set only in this branch.
                        If chkFrikort08(RegnType).Checked Then
                            'Frikort
                            strFilter = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                            UseFrikort = True
                        Else
                            'Egenandel
                            strFilter = " AND Debitering IN ('D')"
                            UseFrikort = False
                        End If
                    Case Else
                        'Egenandel
                        strFilter = " AND Debitering IN ('D')"
                        UseFrikort = False
                End Select
            Else
                Select Case intRegnType
                    Case 11, 12, 18
                        ' Without direct settlement, Frikort lines need Debitering 'F' and a
                        ' non-null FKHon1. Other lines need Debitering null or empty.
                        If chkFrikort08(RegnType).Checked Then
                            'Frikort
                            strFilter = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                        Else
                            'Egenandel
                            strFilter = " AND (Debitering IS NULL OR Debitering IN (''))"
                        End If
                    Case Else
                        'Egenandel
                        strFilter = " AND (Debitering IS NULL OR Debitering IN (''))"
                End Select


            End If

            If _Dato <> "" Then
                ' A 16-character value with hours and minutes selects one minute: from hh:mm:00
                ' inclusive up to the next minute exclusive. Any other date selects lines strictly
                ' after 00:00:01 and strictly before 23:59:59 of that day.
                If Len(_Dato) = 16 Then
                    strDato = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120) AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd("n", 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"
                Else
                    strDato = " AND (BehDato > " & sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & sqlDato(CDate(_Dato), False, "23:59:59") & ")"
                End If
            End If

            ' IkkeTilbakefort keeps rows without OrgKode and Tilbakefort keeps rows that have one.
            ' Begge adds no filter.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    strLinje = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    strLinje = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    strLinje = " AND (NOT (OrgKode IS NULL)) "
            End Select


            Sql = "SELECT * FROM Journal WHERE "
            ' A value of 0 or below leaves the BID filter out, so lines for every BID are listed.
            If lBID > 0 Then
                Sql = Sql & "BID = " & lBID & " AND "
            End If
            ' Fordeling LIKE with the bare type number and no wildcard matches only that exact
            ' text. TVRID IS NULL keeps only lines not yet attached to a claim. Status P and STP
            ' are never listed.
            Sql = Sql & "RID = " & lRid & " AND PID = " & GLBPID & " AND " & _
                    "Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & _
                    strFilter & strFilter2 & strDato & strLinje & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP'))" & _
                    " AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)

            ' With a date filter, lines are sorted by BehDato. Without one, they are sorted by
            ' Dato.
            If _Dato <> "" Then
                Sql = Sql & " ORDER BY BehDato"
            Else
                Sql = Sql & " ORDER BY Dato"
            End If
        Else
            ' An existing claim is found through the TVRID of its own Journal row. lTVRID then
            ' selects every line attached to that claim further down.
            Sql = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON " & _
                    "Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            Dim rsRegn As ADODB.Recordset
            rsRegn = New ADODB.Recordset
            rsRegn.Open(Sql, cnADO, 0, 1)
            If Not rsRegn.EOF Then
                lTVRID = IkkeNullTall(rsRegn.Fields("ID").Value)
                Select Case intRegnType
                    Case 0
                        Exit Sub
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 12)
                        txtDiagnose.Text = CStr(IkkeNull(rsRegn.Fields("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(rsRegn.Fields("PasICD10").Value))
                        If rsRegn.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = CStr(IkkeNull(rsRegn.Fields("PasForrigeTannlege").Value))
                        cboEgenandelDato.Text = CStr(IkkeNull(rsRegn.Fields("PasFriKortDato").Value))
                        txtEgenandelTK.Text = CStr(IkkeNull(rsRegn.Fields("PasFrikortTrygdekontor").Value))
                        txtHPR.Text = CStr(BStr(rsRegn.Fields("HPR").Value))

                        ' Rettighet 0 checks option 1 and any other value checks option 0.
                        ' DirekteGiro is read back only when DirekteOppgjor is False.
                        If rsRegn.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If DirekteOppgjor = False Then
                            If rsRegn.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                        Sql = IkkeNull(rsRegn.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = Sql
                        txtBeløpTidligereFakturert.Text = CStr(IkkeNullTall(rsRegn.Fields("DelOppgjorTidlFakturert").Value))
                        If IsDate(rsRegn.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = rsRegn.Fields("DelOppgjorTidlDato").Value
                        End If
                        chkSluttOppgjor.Checked = rsRegn.Fields("SluttRegning").Value

                    Case 7
                        arrGrid.ReDim(0, 0, 0, 12)
                        Sql = IkkeNull(rsRegn.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = Sql
                        txtBeløpTidligereFakturert.Text = CStr(IkkeNullTall(rsRegn.Fields("DelOppgjorTidlFakturert").Value))
                        If IsDate(rsRegn.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(rsRegn.Fields("DelOppgjorTidlDato").Value)
                        End If
                        txtDiagnose.Text = CStr(IkkeNull(rsRegn.Fields("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(rsRegn.Fields("PasICD10").Value))
                        txtHPR.Text = CStr(BStr(rsRegn.Fields("HPR").Value))

                        If rsRegn.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If DirekteOppgjor = False Then
                            If rsRegn.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                    Case Else
                        arrGrid.ReDim(0, 0, 0, 12)
                        Sql = IkkeNull(rsRegn.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = Sql
                        If IsDate(rsRegn.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = IkkeNull(rsRegn.Fields("DelOppgjorTidlDato").Value)
                        End If
                        txtDiagnose.Text = CStr(IkkeNull(rsRegn.Fields("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(rsRegn.Fields("PasICD10").Value))
                        txtHPR.Text = CStr(BStr(rsRegn.Fields("HPR").Value))

                        If rsRegn.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If DirekteOppgjor = False Then
                            If rsRegn.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select
                ' A loaded claim keeps its stored coverage and secretary settings, so these
                ' controls are locked.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                txtMerknad.Text = BStr(rsRegn.Fields("Merknad").Value)

                If RegnID > 0 Then
                    If DirekteOppgjor Then
                        FillNoBehForm(rsRegn.Fields("RegningType").Value)
                        Dim _BFID As Long
                        _BFID = Norsk.GetBehFormIDFraKode(BStr(rsRegn.Fields("BehForm").Value))
                        For n = 0 To cboBehForm.Items.Count - 1
                            If VB6.GetItemData(cboBehForm, n) = _BFID Then
                                cboBehForm.SelectedIndex = n
                                ' The Sykdomslistepunkt text is kept only for treatment form code
                                ' "1". Without direct settlement it is kept only for type 3. Every
                                ' other case blanks it.
                                If Norsk.GetBehFormKodeFraID(_BFID) = "1" Then
                                    txtSykdomslistepunkt.Text = BStr(rsRegn.Fields("Sykdomslistepunkt").Value)
                                Else
                                    txtSykdomslistepunkt.Text = ""
                                End If
                                Exit For
                            End If
                        Next
                    Else
                        If RegnType = 3 Then
                            txtSykdomslistepunkt.Text = BStr(rsRegn.Fields("Sykdomslistepunkt").Value)
                        Else
                            txtSykdomslistepunkt.Text = ""
                        End If
                    End If

                    If intRegnType = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(rsRegn.Fields("Tenner").Value)
                        If IsDate(rsRegn.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = rsRegn.Fields("Tilsagndato").Value
                    End If

                End If
            Else
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            rsRegn = Nothing

            Sql = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"

        End If

        ' Totals are reset before every load so repeated calls do not add onto earlier results.
        RadNr = 0
        arrGrid.ReDim(0, 0, 0, 12)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        System.Windows.Forms.Application.DoEvents()

        rsJournal = New ADODB.Recordset
        rsJournal.Open(Sql, cnADO, 0, 1)
        If Not rsJournal.EOF Then
            ' Type 500 grows the grid with ReDim and fills no Tann column. m_Egen is never added
            ' to here, so txtSum4 shows 0, and m_Dekning adds the refund.
            If intRegnType = 500 Then
                ' Å_hente_alle_linjer 
                Do Until rsJournal.EOF
                    arrGrid.ReDim(0, RadNr, 0, 12)
                    arrGrid.Item(RadNr, 0) = IkkeNullTall(rsJournal.Fields("ID").Value)
                    bOK = True
                    arrGrid.Item(RadNr, 1) = "+"
                    Dim varIkkeTaMed As Object
                    ' m_IkkeTaMed holds the Journal IDs the user has excluded. A matching row is
                    ' marked "-" and left out of every total. cmdOK is enabled as soon as one row
                    ' stays included.
                    For Each varIkkeTaMed In m_IkkeTaMed
                        If varIkkeTaMed = arrGrid.Item(RadNr, 0) Then
                            arrGrid.Item(RadNr, 1) = "-" : bOK = False : Exit For
                        End If
                    Next
                    If bOK = True Then cmdOK.Enabled = True
                    ' "s" marks rows that carry a TSID above 0.
                    If IkkeNullTall(rsJournal.Fields("TSID").Value) > 0 Then arrGrid.Item(RadNr, 2) = "s"
                    arrGrid.Item(RadNr, 3) = GetProviderNo(rsJournal.Fields("BID").Value)
                    ' BehDato is shown when present; otherwise the row falls back to Dato.
                    Sql = Format(IkkeNull(rsJournal.Fields("BehDato").Value), "Short Date")
                    If Sql = "" Then Sql = Format(IkkeNull(rsJournal.Fields("Dato").Value), "Short Date")
                    arrGrid.Item(RadNr, 4) = Sql
                    ' UtskTekst is preferred over Tekst whenever it is not null. Both are cut to
                    ' 60 characters.
                    If IsDBNull(rsJournal.Fields("UtskTekst").Value) Then
                        arrGrid.Item(RadNr, 8) = Microsoft.VisualBasic.Left(IkkeNull(rsJournal.Fields("Tekst").Value), 60)
                    Else
                        arrGrid.Item(RadNr, 8) = Microsoft.VisualBasic.Left(IkkeNull(rsJournal.Fields("UtskTekst").Value), 60)
                    End If
                    tSum2 = IkkeNullTall(rsJournal.Fields("FKHon2").Value)
                    If tSum2 <> 0 Then
                        arrGrid.Item(RadNr, 9) = tSum2
                        If bOK = True Then m_Hon = m_Hon + tSum2
                    End If
                    If DirekteOppgjor Then
                        tSum3 = IkkeNullTall(rsJournal.Fields("FKHon").Value)
                    Else
                        tSum3 = IkkeNullTall(rsJournal.Fields("FKHon1").Value)
                    End If

                    If tSum3 <> 0 Then
                        arrGrid.Item(RadNr, 10) = tSum3
                        If bOK = True Then m_Ref = m_Ref + tSum3
                    End If

                    Sql = IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    strTK = IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    arrGrid.Item(RadNr, 6) = Sql

                    ' Column 7 shows CodeX only for per-unit rates with a count above 1.
                    Dim invertert_Devisor As Long = 0
                    If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsJournal.Fields("Kode").Value)) Then
                        invertert_Devisor = IkkeNullTall(rsJournal.Fields("CodeX").Value)
                    End If
                    If invertert_Devisor > 1 Then
                        arrGrid.Item(RadNr, 7) = invertert_Devisor
                    End If

                    ' Egenandel vises IKKE i merknadskolonnen ved direkteoppgjør
                    If bOK Then
                        m_Dekning += tSum3
                    End If
                    RadNr = RadNr + 1
                    System.Windows.Forms.Application.DoEvents()
                    rsJournal.MoveNext()
                Loop
                lblLinjer.Text = "Antall linjer: " & RadNr
                txtSum3.Text = m_Ref
                txtSum2.Text = m_Hon
                txtSum4.Text = m_Egen
            Else
                Do Until rsJournal.EOF
                    arrGrid.AppendRows()
                    arrGrid.Item(RadNr, 0) = IkkeNullTall(rsJournal.Fields("ID").Value)
                    bOK = True
                    arrGrid.Item(RadNr, 1) = "+"
                    Dim varIkkeTaMed As Object
                    For Each varIkkeTaMed In m_IkkeTaMed
                        If varIkkeTaMed = arrGrid.Item(RadNr, 0) Then
                            arrGrid.Item(RadNr, 1) = "-" : bOK = False : Exit For
                        End If
                    Next
                    If bOK = True Then
                        cmdOK.Enabled = True
                        lID = IkkeNullTall(rsJournal.Fields("TSID").Value)
                        ' Only included rows add their TSID, so the decision dates looked up for
                        ' type 4 come from the selected lines alone.
                        If lID > 0 Then UpdateCollection(ColTSID, lID, True)
                    End If
                    If IkkeNullTall(rsJournal.Fields("TSID").Value) > 0 Then arrGrid.Item(RadNr, 2) = "s"
                    arrGrid.Item(RadNr, 3) = GetProviderNo(rsJournal.Fields("BID").Value)
                    Sql = Format(IkkeNull(rsJournal.Fields("BehDato").Value), "Short Date")
                    If Sql = "" Then Sql = Format(IkkeNull(rsJournal.Fields("Dato").Value), "Short Date")
                    arrGrid.Item(RadNr, 4) = Sql
                    arrGrid.Item(RadNr, 5) = IkkeNull(rsJournal.Fields("Tann").Value)
                    Sql = IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    strTK = IkkeNull(rsJournal.Fields("TakstIDRef").Value)
                    arrGrid.Item(RadNr, 6) = Sql

                    Dim invertert_Devisor As Long = 0
                    If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsJournal.Fields("Kode").Value)) Then
                        invertert_Devisor = IkkeNullTall(rsJournal.Fields("CodeX").Value)
                    End If
                    If invertert_Devisor > 1 Then
                        arrGrid.Item(RadNr, 7) = invertert_Devisor
                    End If

                    If IsDBNull(rsJournal.Fields("UtskTekst").Value) Then
                        arrGrid.Item(RadNr, 8) = Microsoft.VisualBasic.Left(IkkeNull(rsJournal.Fields("Tekst").Value), 60)
                    Else
                        arrGrid.Item(RadNr, 8) = Microsoft.VisualBasic.Left(IkkeNull(rsJournal.Fields("UtskTekst").Value), 60)
                    End If
                    If DirekteOppgjor Then
                        tSum3 = IkkeNullTall(rsJournal.Fields("FKHon").Value)
                    Else
                        tSum3 = IkkeNullTall(rsJournal.Fields("FKHon1").Value)
                    End If

                    If tSum3 <> 0 Then
                        arrGrid.Item(RadNr, 10) = tSum3
                        If bOK = True Then m_Ref = m_Ref + tSum3
                    End If
                    ' For Ref50 lines the fee is rounded to a whole number with Math.Round, which
                    ' rounds halves to the even neighbour. For example, 12.5 becomes 12 and 13.5
                    ' becomes 14. Other refund levels keep the stored decimals.
                    If rsJournal.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        tSum2 = Math.Round(IkkeNullTall(rsJournal.Fields("FKHon2").Value))
                    Else
                        tSum2 = IkkeNullTall(rsJournal.Fields("FKHon2").Value)
                    End If
                    If tSum2 <> 0 Then
                        arrGrid.Item(RadNr, 9) = tSum2
                        If bOK = True Then m_Hon = m_Hon + tSum2
                    End If

                    ' The patient share stays 0 unless IsFrikortRef14 is True. Otherwise it is the
                    ' rounded fee minus the refund. For example, a fee of 850.40 with a refund of
                    ' 600 gives 850 - 600 = 250. Lines with Debitering "F" get 0.
                    If Not Norsk.IsFrikortRef14(RegnType, "") Then
                        ' Ikke frikort
                        If intRegnType = 9 Then  ' eller eldre?
                            tEgen = 0
                        Else
                            tEgen = 0
                        End If
                    Else
                        If BStr(rsJournal.Fields("Debitering").Value) = "F" Then
                            ' Frikort
                            tEgen = 0
                        Else
                            ' Trygd ref - eget ref
                            tEgen = Math.Round(tSum2) - tSum3
                        End If
                        ' Types 9 and 18 always end with share 0. Types 11 and 12 get 0 only for
                        ' TakstIDRef 705, 706 and 707.
                        If intRegnType = 9 Then
                            ' Eldre 
                            tEgen = 0
                        End If
                        If intRegnType = 11 OrElse intRegnType = 12 Then
                            ' Ref etter Forskrift
                            Select Case strTK
                                Case "705", "706", "707"
                                    tEgen = 0
                            End Select
                        ElseIf intRegnType = 18 Then
                            ' Forhøyet refusjon Varig sykdom/skade
                            tEgen = 0
                        End If
                    End If
                    ' Merknadskolonnen - denne er flyttet til eget felt. Fjerner den også fra
                    'DirekteOppgjør=False, når dette systemet legges inn for ISF/IS2000
                    If tEgen <> 0 Then
                        arrGrid.Item(RadNr, 11) = tEgen
                        If bOK = True Then m_Egen = m_Egen + tEgen
                    End If

                    If DirekteOppgjor Then
                        ' In direct settlement the combination check uses the date chosen in
                        ' lstDato, and column 12 stays empty when lstDato has no items. Otherwise
                        ' the line's own Dato is used.
                        If lstDato.Items.Count > 0 Then
                            arrGrid.Item(RadNr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, strTK, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, rsJournal.Fields("ID").Value, False)
                        End If
                    Else
                        arrGrid.Item(RadNr, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, strTK, rsJournal.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, rsJournal.Fields("ID").Value, False)
                    End If

                    ' For types 11, 12 and 18 with the Frikort box checked, m_Dekning adds the
                    ' full fee (tSum2). In every other case it adds the refund (tSum3). Only
                    ' included rows count.
                    If intRegnType = 11 Or intRegnType = 12 Or intRegnType = 18 Then
                        ' Frikort eller refusjon etter forskrift og trygd etter §5-8
                        If chkFrikort08(RegnType).Checked Then
                            ' Med frikort
                            If RegnID = 0 Then
                                ' Ny regning - default frikortdato
                                If m_FrikortDato > Date.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(objPas.PasFKNr)
                                    End If
                                End If
                            End If
                            If bOK = True Then m_Dekning = m_Dekning + tSum2
                        Else
                            ' Uten frikort
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If bOK = True Then m_Dekning = m_Dekning + tSum3
                        End If
                    Else
                        cboEgenandelDato.Value = Nothing
                        txtEgenandelTK.Text = ""
                        If bOK = True Then m_Dekning = m_Dekning + tSum3
                    End If
                    ' Teeth of type 4 lines with a numeric Tann above 0 are joined with commas,
                    ' for example "11,21".
                    If intRegnType = 4 AndAlso BNum(rsJournal.Fields("Tann").Value) > 0 Then
                        If RadNr = 0 Then
                            strYrkeTenner = rsJournal.Fields("Tann").Value
                        Else
                            If strYrkeTenner = "" Then
                                strYrkeTenner = rsJournal.Fields("Tann").Value
                            Else
                                strYrkeTenner = strYrkeTenner + "," & rsJournal.Fields("Tann").Value
                            End If
                        End If
                    End If
                    If intRegnType = 11 Or intRegnType = 12 Or intRegnType = 18 Then
                        Dim x As Integer
                        ' The multiplier is CodeX only when the rate is counted per unit and CodeX
                        ' is above 1; otherwise it is 1. And does not short-circuit, so CodeX is
                        ' read even when RateUsesNoOf is False.
                        If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsJournal.Fields("Kode").Value)) And IkkeNullTall(rsJournal.Fields("CodeX").Value) > 1 Then
                            x = CStr(rsJournal.Fields("CodeX").Value)
                        Else
                            x = 1
                        End If
                        ' When Hon is below (RefBel - RefHon) * x, the patient share is recomputed
                        ' as (FKHon2 - FKHon) * x and overwrites column 11. For example, Hon 300,
                        ' RefBel 500, RefHon 100 and x 2 gives 300 < 800, so FKHon2 400 and FKHon
                        ' 250 give a share of 300.
                        If BNum(rsJournal.Fields("Hon").Value) < (rsJournal.Fields("RefBel").Value - rsJournal.Fields("RefHon").Value) * x Then
                            tEgen = (BNum(rsJournal.Fields("FKHon2").Value) - BNum(rsJournal.Fields("FKHon").Value)) * x
                            If tEgen <> 0 Then
                                arrGrid.Item(RadNr, 11) = tEgen
                                If bOK = True Then m_Egen = m_Egen + tEgen
                            End If
                        End If
                    End If
                    RadNr = RadNr + 1
                    System.Windows.Forms.Application.DoEvents()
                    rsJournal.MoveNext()
                Loop
                lblLinjer.Text = "Antall linjer: " & RadNr
                txtSum3.Text = m_Ref
                txtSum2.Text = m_Hon
                txtSum4.Text = m_Egen

                Select Case intRegnType
                    ' Only type 4 on a new claim has follow-up work here. All listed types skip
                    ' it.
                    Case 3, 5 To 24, 500
                    Case 4
                        If RegnID = 0 Then
                            frameYrke.Visible = True
                            Sql = CSVFromCol(ColTSID)

                            If Sql <> "" Then
                                ' False asks for the latest decision date and True for the latest
                                ' supplementary decision date. Each is applied only when the
                                ' returned text is a date.
                                strDato = Norsk.SisteDatoTilsagnStonadBidrag(False, Sql)
                                If IsDate(strDato) Then
                                    chkVedtakTilsagn.Checked = True
                                    cboDatoVedtakTilsagn.Value = CDate(strDato)
                                    cboYrkeVedtakDato.Value = CDate(strDato)
                                End If
                                strDato = Norsk.SisteDatoTilsagnStonadBidrag(True, Sql)
                                If IsDate(strDato) Then
                                    chkTilleggssøknad.Checked = True
                                    cboDatoVedtakTilleggssøknad.Value = CDate(strDato)
                                End If
                            End If

                            ' The collected teeth fill txtYrkeTenner only when it is empty, so
                            ' text already loaded is kept.
                            If strYrkeTenner <> "" And txtYrkeTenner.Text = "" Then txtYrkeTenner.Text = strYrkeTenner
                        End If
                End Select
            End If
        Else
            ' With no matching lines, the grid is emptied and nothing can be confirmed.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If

        rsJournal.Close()
		rsJournal = Nothing
		cnADO.Close()
		cnADO = Nothing

        ' Columns are set up before binding, and widths are set after Rebind once the grid has
        ' bound columns. Both steps run only for IS2020.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2020
                IniGridCols13(CType(intRegnType, Norsk.OpusNRefType11))
        End Select

        ' FetchRowStyles makes True DBGrid raise its per-row style event during Rebind.
        TDBGrid.FetchRowStyles = True
        uKurr = ""
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2020
                ResizeGridCols13(CType(intRegnType, Norsk.OpusNRefType08))
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        Exit Sub

VisError:
        VisErr("frmNOTrygdRegning.VisData19")
        Exit Sub

    End Sub

    ''' <summary>
    ''' Loads the treatment lines for the claim into arrGrid and totals refund (m_Ref), fee (m_Hon),
    ''' patient share (m_Egen) and coverage (m_Dekning). With RegnID = 0 it picks journal lines not
    ''' yet attached to any claim; otherwise it reloads the saved claim header and its lines through
    ''' TVRID.
    ''' </summary>
    Private Sub VisData21(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
        Dim sqlSt As String
        Dim FrikortValgtSQL As String = ""
        Dim DatoSQL As String = ""
        Dim DebLinjeSQL As String = ""
        Dim Innslagsperiode As String = ""

        Dim CnReg As ADODB.Connection

        Dim RsJ As ADODB.Recordset
        Dim RsT As ADODB.Recordset
        Dim Linje As Long
        Dim Antall As Long

        Dim Litra As Double
        Dim Trygd As Double
        Dim EgenandelTK As Double
        Dim NoReg As Boolean
        Dim arrRef As String = ""
        Dim sYrkeTenner As String = ""

        On Error GoTo ErrHand

        Dim col As Collection
        Dim i As Integer = RegnType

        ' Anything that is not a valid date becomes empty, so the date filter and the BehDato
        ' ordering below are skipped.
        _Dato = CStr(IIf(IsDate(_Dato), _Dato, ""))

        Dim sSQLTemp As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        col = New Collection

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

        ' Lets the form repaint the cleared fields before the queries run.
        System.Windows.Forms.Application.DoEvents()

        ' A separate connection with the same connection string as AdoCon; it is closed once the
        ' lines are read.
        CnReg = New ADODB.Connection
        CnReg.ConnectionString = AdoCon.ConnectionString
        CnReg.Open()

        If RegnID = 0 Then
            Select Case RegnType
                Case 0
                    ' Type 0 has no lines to load.
                    Exit Sub
                Case 7, 16, 18

                    arrGrid.ReDim(0, 0, 0, 12)
                    RsT = New ADODB.Recordset
                    ' Rows are ordered by Dato descending, so only the newest entry with this code
                    ' and a non-null ICD10 prefills the diagnosis.
                    sqlSt = "Select ID, Tekst,ICD10 From Journal Where Kode=" & CStr(29391) & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    RsT.Open(sqlSt, CnReg, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If Not RsT.EOF Then
                        txtICD10.Text = BStr(RsT.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(RsT.Fields("Tekst").Value)
                    End If

                    If RegnType = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            ' The item data of the selected coverage entry is the Refusjon value
                            ' to match; with no selection only lines with Refusjon = 0 are taken.
                            FrikortValgtSQL = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            FrikortValgtSQL = " AND Refusjon = 0"
                        End If

                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2021
                                        ' Direct settlements and invoices are numbered from
                                        ' separate counters, and the next partial number is the
                                        ' last one plus one, e.g. last 3 gives 4. Only IS2021 sets
                                        ' a number here.
                                        Dim sisteNummer As Long = Norsk.SisteTDelOppgjorNummer21(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                                End Select

                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2021

                                        Dim sisteNummer As Long = Norsk.SisteTDelRegningNummer21(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                                End Select

                            End If
                        End If
                    End If

                    If RegnType = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' Item data 100 selects lines with a nonzero ForhojdErs; any other
                            ' value selects those with ForhojdErs = 0. With no selection the lines
                            ' are not filtered on ForhojdErs.
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                FrikortValgtSQL = " AND ForhojdErs <> 0"
                            Else
                                FrikortValgtSQL = " AND ForhojdErs = 0"
                            End If
                        End If

                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2021
                                        Dim sisteNummer As Long = Norsk.SisteTDelOppgjorNummer21(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                                End Select
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2021
                                        Dim sisteNummer As Long = Norsk.SisteTDelRegningNummer21(GLBPID, lRID, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
                                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                                End Select

                            End If
                        End If
                    End If

                    If RegnType = 16 Then
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2021
                                    Dim sisteNummer As Long = Norsk.SisteTDelOppgjorNummer21(GLBPID, lRID, 0, RegnType, 0)
                                    txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                            End Select
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2021
                                    Dim sisteNummer As Long = Norsk.SisteTDelRegningNummer21(GLBPID, lRID, 0, RegnType, 0)
                                    txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                            End Select

                        End If
                    End If

                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)

                    ' With KeepIDC10 the diagnosis already typed survives a reload of an unsaved
                    ' claim.
                    If KeepIDC10 = False Then
                        'Hvis regningen ikke er lagret skal diagnose/ICD10 blankes
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    If DirekteOppgjor Then
                        Dim sisteNummer = Norsk.SisteTDelOppgjorNummer21(GLBPID, lRID, 0, RegnType, 0)
                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                    Else
                        Dim sisteNummer As Long = Norsk.SisteTDelRegningNummer21(GLBPID, lRID, 0, RegnType, 0)
                        txtDeloppgjørNummer.Text = CStr(sisteNummer + 1)

                    End If
            End Select

            ' Direct settlements take lines debited 'D', or, for free-card types with the box
            ' checked, lines debited 'F' that have an FKHon. Otherwise the lines are those not yet
            ' debited (null or ''), or 'F' lines that have an FKHon1.
            If DirekteOppgjor Then
                Select Case RegnType
                    Case 11, 12, 18
                        If chkFrikort08(RegnType).Checked Then
                            DebLinjeSQL = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                            UseFrikort = True
                        Else
                            DebLinjeSQL = " AND Debitering IN ('D')"
                            UseFrikort = False
                        End If
                    Case Else
                        DebLinjeSQL = " AND Debitering IN ('D')"
                        UseFrikort = False
                End Select
            Else
                Select Case RegnType
                    Case 11, 12, 18
                        If chkFrikort08(RegnType).Checked Then
                            DebLinjeSQL = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                        Else
                            DebLinjeSQL = " AND (Debitering IS NULL OR Debitering IN (''))"
                        End If
                    Case Else
                        DebLinjeSQL = " AND (Debitering IS NULL OR Debitering IN (''))"
                End Select
            End If

            If _Dato <> "" Then
                ' A 16-character value carries a time to the minute; the half-open window takes
                ' that minute only, e.g. 14:05 gives BehDato >= 14:05:00 and < 14:06:00.
                If Len(_Dato) = 16 Then
                    DatoSQL = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120) AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd(DateInterval.Minute, 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"
                Else
                    ' Without a time the whole day is taken, using strict bounds at 00:00:01 and
                    ' 23:59:59.
                    DatoSQL = " AND (BehDato > " & sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & sqlDato(CDate(_Dato), False, "23:59:59") & ")"
                End If
            End If

            ' Lines with an OrgKode are the reversed ones; this picks both kinds, only the
            ' unreversed or only the reversed.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    Innslagsperiode = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    Innslagsperiode = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    Innslagsperiode = " AND (NOT (OrgKode IS NULL)) "
            End Select

            sqlSt = "SELECT * FROM Journal WHERE "
            If lBID > 0 Then
                sqlSt = sqlSt & "BID = " & lBID & " AND "
            End If

            ' TVRID IS NULL keeps lines already on a claim out, so no line is billed twice. The
            ' LIKE has no wildcard and acts as an exact match of Fordeling on the type number.
            ' Lines must have a fee (Hon or FKHon), belong to the same insurance system and not
            ' have status P or STP.
            sqlSt = sqlSt & "RID = " & lRID & " AND " & "PID = " & GLBPID & " AND " & "Kode > 0 AND " & "(NOT Hon IS NULL OR NOT FKHon IS NULL) AND " & "Fordeling LIKE '" & RegnType.ToString & "'" & DebLinjeSQL & FrikortValgtSQL & DatoSQL & Innslagsperiode & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem

            ' A date filter orders by treatment time, otherwise by journal date.
            If _Dato <> "" Then
                sqlSt = sqlSt & " ORDER BY BehDato"
            Else
                sqlSt = sqlSt & " ORDER BY Dato"
            End If
        Else
            'Redigering - fyll ut skjemaet med gamle data
            sqlSt = "SELECT TKassen.* " & "FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID " & "WHERE Journal.ID = " & RegnID

            RsT = New ADODB.Recordset
            RsT.Open(sqlSt, CnReg, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not RsT.EOF Then
                ' lTVRID keys the line query further down.
                lTVRID = IkkeNullTall(RsT("ID").Value)
                Select Case RegnType
                    Case 0
                        Exit Sub
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 12)
                        'Hvis regningen er lagret skal diagnose/ICD10 hentes
                        txtDiagnose.Text = CStr(IkkeNull(RsT("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(RsT("PasICD10").Value))

                        chkNyPasient.Checked = IIf(RsT("NyPasient").Value = True, True, False)
                        txtForrigeTannlege.Text = CStr(IkkeNull(RsT("PasForrigeTannlege").Value))

                        cboEgenandelDato.Text = CStr(IkkeNull(RsT("PasFriKortDato").Value))
                        txtEgenandelTK.Text = CStr(IkkeNull(RsT("PasFrikortTrygdekontor").Value))
                        txtHPR.Text = BStr(RsT("HPR").Value)

                        ' Rettighet 0 maps to option 1 and any other value to option 0.
                        If RsT("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        ' The giro choice is only restored for invoices, not for direct
                        ' settlements.
                        If DirekteOppgjor = False Then
                            If RsT("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                        sSQLTemp = IkkeNull(RsT("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = CStr(sSQLTemp)
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(RsT("DelOppgjorTidlFakturert").Value)

                        If IsDate(RsT("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = RsT("DelOppgjorTidlDato").Value
                        End If
                        chkSluttOppgjor.Checked = CBool(RsT("SluttRegning").Value)

                    Case 7

                        arrGrid.ReDim(0, 0, 0, 12)

                        sSQLTemp = IkkeNull(RsT("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = CStr(sSQLTemp)

                        txtBeløpTidligereFakturert.Text = CStr(IkkeNullTall(RsT("DelOppgjorTidlFakturert").Value))

                        If IsDate(RsT("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = CDate(IkkeNull(RsT("DelOppgjorTidlDato").Value))
                        End If

                        'Hvis regningen er lagret skal diagnose/ICD10 hentes
                        txtDiagnose.Text = CStr(IkkeNull(RsT("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(RsT("PasICD10").Value))

                        txtHPR.Text = BStr(RsT("HPR").Value)
                        If RsT("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If RsT("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                    Case Else

                        arrGrid.ReDim(0, 0, 0, 12)

                        sSQLTemp = IkkeNull(RsT("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = CStr(sSQLTemp)

                        'Last inn forrige deloppgjørsdato
                        If IsDate(RsT("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = CDate(IkkeNull(RsT("DelOppgjorTidlDato").Value))
                        End If

                        'Hvis regningen er lagret skal diagnose/ICD10 hentes
                        txtDiagnose.Text = CStr(IkkeNull(RsT("PasDiagnose").Value))
                        txtICD10.Text = CStr(IkkeNull(RsT("PasICD10").Value))
                        txtHPR.Text = BStr(RsT("HPR").Value)

                        If RsT("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If
                        If Me.DirekteOppgjor = False Then
                            If RsT("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                End Select

                ' The coverage lists are locked while a saved claim is edited, since changing them
                ' would change which lines belong to it.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False

                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                txtMerknad.Text = BStr(RsT.Fields("Merknad").Value)
                If RegnID > 0 Then
                    If Me.DirekteOppgjor Then
                        'NB _ husk å sørge for at selectedIndexChanged venter med å kjøre til alt er ferdig
                        FillNoBehForm(RsT.Fields("RegningType").Value)
                        Dim behFormID As Long = GetBehFormIDFraKode(BStr(RsT.Fields("BehForm").Value))
                        ' i is reused here; it held RegnType only as a copy and is not read again.
                        ' The treatment form is matched on item data, and the disease list point
                        ' is kept only for form code "1".
                        For i = 0 To cboBehForm.Items.Count - 1
                            If VB6.GetItemData(cboBehForm, i) = behFormID Then
                                cboBehForm.SelectedIndex = i

                                If (GetBehFormKodeFraID(behFormID) = "1") Then
                                    txtSykdomslistepunkt.Text = BStr(RsT.Fields("Sykdomslistepunkt").Value)
                                Else
                                    txtSykdomslistepunkt.Text = ""
                                End If

                                Exit For
                            End If
                        Next

                    Else
                        If RegnType = 3 Then
                            txtSykdomslistepunkt.Text = BStr(RsT.Fields("Sykdomslistepunkt").Value)
                        Else
                            txtSykdomslistepunkt.Text = ""
                        End If

                    End If

                    ' For type 4 the teeth and decision date come from the saved claim; for new
                    ' claims they are filled after the line loop.
                    If RegnType = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(RsT.Fields("Tenner").Value)
                        If IsDate(RsT.Fields("Tilsagndato").Value) Then
                            cboYrkeVedtakDato.Value = CDate(CStr(RsT.Fields("Tilsagndato").Value))
                        End If
                    End If
                End If
            Else
                ' If no header is found lTVRID keeps its previous value, and the line query below
                ' uses it.
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If

            RsT = Nothing
            ' Lines of the saved claim, found by TVRID, leaving out codes 32000, 32001 and 22400.
            sqlSt = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"

        End If

        Linje = 0
        ' Grid columns 0-12: 0 ID, 1 "+" included / "-" excluded, 2 "s" when TSID is set, 3
        ' provider number, 4 date, 5 tooth, 6 rate reference, 7 count, 8 text, 9 FKHon2, 10
        ' refund, 11 patient share, 12 combination check.
        arrGrid.ReDim(0, 0, 0, 12)

        ' Totals are reset before the loop because only included lines add to them.
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        System.Windows.Forms.Application.DoEvents()

        RsJ = New ADODB.Recordset
        RsJ.Open(sqlSt, CnReg, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not RsJ.EOF Then
            While Not RsJ.EOF
                ' Type 500 fills the grid differently: it sets no tooth column, no patient share
                ' and no combination check, and it counts only the refund towards coverage.
                If RegnType = 500 Then
                    '------ Leger -------
                    arrGrid.ReDim(0, Linje, 0, 12)
                    arrGrid(Linje, 0) = IkkeNullTall(RsJ.Fields("ID").Value)
                    NoReg = True
                    ' A line whose ID is in m_IkkeTaMed is shown with "-" and adds nothing to the
                    ' totals. OK is enabled only when at least one line is included.
                    arrGrid(Linje, 1) = "+"
                    For Each objCol In m_IkkeTaMed
                        If objCol = arrGrid(Linje, 0) Then
                            arrGrid(Linje, 1) = "-"
                            NoReg = False
                            Exit For
                        End If
                    Next
                    If NoReg Then
                        cmdOK.Enabled = True
                    End If

                    If IkkeNullTall(RsJ.Fields("TSID").Value) > 0 Then
                        arrGrid(Linje, 2) = "s"
                    End If

                    arrGrid(Linje, 3) = GetProviderNo(RsJ.Fields("BID").Value)

                    ' sqlSt is reused as a scratch string; the shown date is BehDato, or Dato when
                    ' BehDato is empty.
                    sqlSt = Format(IkkeNull(RsJ.Fields("BehDato").Value), "Short Date")
                    If sqlSt = "" Then
                        sqlSt = Format(IkkeNull(RsJ.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(Linje, 4) = sqlSt

                    If IsDBNull(RsJ("UtskTekst").Value) Then
                        ' The print text is preferred over the journal text, and both are cut to
                        ' 60 characters.
                        arrGrid(Linje, 8) = Left(IkkeNull(RsJ("Tekst").Value), 60)
                    Else
                        arrGrid(Linje, 8) = Left(IkkeNull(RsJ("UtskTekst").Value), 60)
                    End If


                    Trygd = IkkeNullTall(RsJ.Fields("FKHon2").Value)
                    If Trygd <> 0 Then
                        arrGrid(Linje, 9) = Trygd
                        If NoReg = True Then
                            m_Hon = m_Hon + Trygd
                        End If
                    End If

                    If DirekteOppgjor Then
                        Litra = IkkeNullTall(RsJ.Fields("FKHon").Value)
                    Else
                        Litra = IkkeNullTall(RsJ.Fields("FKHon1").Value)
                    End If

                    If Litra <> 0 Then
                        arrGrid(Linje, 10) = Litra
                        If NoReg = True Then
                            m_Ref = m_Ref + Litra
                        End If
                    End If

                    sqlSt = IkkeNull(RsJ.Fields("TakstIDRef").Value)
                    arrRef = IkkeNull(RsJ.Fields("TakstIDRef").Value)
                    arrGrid(Linje, 6) = sqlSt

                    Antall = 0
                    ' A count is read only for rates that use one, and it is shown only above 1.
                    If RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value)) Then
                        Antall = IkkeNullTall(RsJ.Fields("CodeX").Value)
                    End If
                    If Antall > 1 Then
                        arrGrid(Linje, 7) = Antall
                    End If

                    If NoReg = True Then
                        m_Dekning = m_Dekning + Litra
                    End If

                Else

                    ' One grid row is appended per record, so Linje always matches the last row.
                    arrGrid.AppendRows()
                    arrGrid(Linje, 0) = IkkeNullTall(RsJ.Fields("ID").Value)
                    NoReg = True
                    arrGrid(Linje, 1) = "+"

                    For Each objCol In m_IkkeTaMed
                        If objCol = arrGrid(Linje, 0) Then
                            arrGrid(Linje, 1) = "-"
                            NoReg = False
                            Exit For
                        End If
                    Next

                    If NoReg Then
                        cmdOK.Enabled = True
                        Antall = IkkeNullTall(RsJ.Fields("TSID").Value)
                        ' TSIDs of included lines are gathered for the type 4 decision-date lookup
                        ' after the loop.
                        If Antall > 0 Then UpdateCollection(col, Antall, True)
                    End If

                    If IkkeNullTall(RsJ.Fields("TSID").Value) > 0 Then
                        arrGrid(Linje, 2) = "s"
                    End If
                    arrGrid(Linje, 3) = GetProviderNo(RsJ.Fields("BID").Value)

                    sqlSt = Format(IkkeNull(RsJ.Fields("BehDato").Value), "Short Date")
                    If sqlSt = "" Then
                        sqlSt = Format(IkkeNull(RsJ.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(Linje, 4) = sqlSt

                    arrGrid(Linje, 5) = IkkeNull(RsJ.Fields("Tann").Value)

                    sqlSt = IkkeNull(RsJ.Fields("TakstIDRef").Value)
                    arrRef = IkkeNull(RsJ.Fields("TakstIDRef").Value)
                    arrGrid(Linje, 6) = sqlSt

                    Antall = 0
                    If RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value)) Then
                        Antall = IkkeNullTall(RsJ.Fields("CodeX").Value)
                    End If

                    If Antall > 1 Then
                        arrGrid(Linje, 7) = Antall
                    End If

                    If IsDBNull(RsJ("UtskTekst").Value) Then
                        arrGrid(Linje, 8) = Left(IkkeNull(RsJ("Tekst").Value), 60)
                    Else
                        arrGrid(Linje, 8) = Left(IkkeNull(RsJ("UtskTekst").Value), 60)
                    End If


                    ' Direct settlements refund from FKHon, invoices from FKHon1.
                    If DirekteOppgjor Then
                        Litra = IkkeNullTall(RsJ.Fields("FKHon").Value)
                    Else
                        Litra = IkkeNullTall(RsJ.Fields("FKHon1").Value)
                    End If

                    If Litra <> 0 Then
                        arrGrid(Linje, 10) = Litra
                        If NoReg = True Then
                            m_Ref = m_Ref + Litra
                        End If
                    End If

                    If RsJ.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        ' Math.Round rounds halves to even, e.g. 152.5 gives 152 and 153.5 gives
                        ' 154.
                        Trygd = System.Math.Round(IkkeNullTall(RsJ.Fields("FKHon2").Value))
                    Else
                        Trygd = IkkeNullTall(RsJ.Fields("FKHon2").Value)
                    End If

                    If Trygd <> 0 Then
                        arrGrid(Linje, 9) = Trygd
                        If NoReg = True Then
                            m_Hon = m_Hon + Trygd
                        End If
                    End If

                    ' Only free-card types carry a patient share; for all others it stays 0.
                    If Norsk.IsFrikortRef14(RegnType, "") = False Then
                        If RegnType = 9 Then
                            EgenandelTK = 0
                        Else
                            EgenandelTK = 0
                        End If
                    Else

                        If BStr(RsJ.Fields("Debitering").Value) = "F" Then
                            EgenandelTK = 0
                        Else
                            ' The share is the rounded fee less the refund, e.g. Trygd 350.40 and
                            ' Litra 280 give 350 - 280 = 70. Lines debited 'F' have no share.
                            EgenandelTK = System.Math.Round(Trygd) - Litra
                        End If

                        If RegnType = 9 Then
                            EgenandelTK = 0
                        End If

                        Select Case RegnType
                            Case 11, 12

                                'Her må det også akkumuleres opp for linjer som tas med, men hvor en er oppstartet og en har
                                'fordelt ... det blir rot! - trygdetakstene og FKHon1 blir nå 0 - dvs at hvis fk-takst er
                                'løpende, grunnet oppstart og fordeling, så blir Egenandeler FKH som kommer fra trygden
                                '- ikke egenandel. Kildekoden er fikset, men det blir mer vanskelig å fikse eldre datauttrekk
                                'fordi jeg står foran en låst kolonne i regningstabellen (som heller hadde burdet ligget i TkassenTrans).

                                If arrRef = "705" Or arrRef = "706" Or arrRef = "707" Then
                                    EgenandelTK = 0
                                End If

                            Case 18

                                'Takstene 705, 706 og 707 skal ikke være under egen andel
                                EgenandelTK = 0

                        End Select

                        If EgenandelTK <> 0 Then
                            arrGrid(Linje, 11) = EgenandelTK
                            If NoReg = True Then
                                m_Egen = m_Egen + EgenandelTK
                            End If
                        End If

                    End If

                    ' Direct settlements check the combination against the date chosen in lstDato,
                    ' and only when the list has entries; invoices check it against the line's own
                    ' journal date.
                    If DirekteOppgjor Then
                        'BLOKK-00 - opptatt 02.2002
                        If lstDato.Items.Count > 0 Then
                            arrGrid(Linje, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, arrRef, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, IkkeNullTall(RsJ.Fields("ID").Value), False)
                        End If
                    Else
                        arrGrid(Linje, 12) = Norsk.Check_GyldigKombinasjon(GLBPID, arrRef, CStr(RsJ.Fields("Dato").Value), InsuranceSystem, DirekteOppgjor, IkkeNullTall(RsJ.Fields("ID").Value), False)
                    End If

                    ' With the free card checked, coverage grows by the fee (Trygd), otherwise by
                    ' the refund (Litra).
                    If RegnType = 11 Or RegnType = 12 Or RegnType = 18 Then
                        If chkFrikort08(RegnType).Checked = True Then
                            If RegnID = 0 Then
                                ' A free-card date at or before OADate 0 counts as unset; the date
                                ' and office are filled in for new claims only.
                                If m_FrikortDato > DateTime.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(objPas.PasFKNr)
                                    End If
                                End If
                            End If
                            If NoReg = True Then
                                m_Dekning = m_Dekning + Trygd
                            End If
                        Else
                            ' Without a free card the share date and office are cleared on every
                            ' row.
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""
                            If NoReg = True Then
                                m_Dekning = m_Dekning + Litra
                            End If
                        End If
                    Else
                        cboEgenandelDato.Value = Nothing
                        txtEgenandelTK.Text = ""
                        If NoReg = True Then
                            m_Dekning = m_Dekning + Litra
                        End If
                    End If

                    If RegnType = 4 Then
                        ' Only numeric tooth values above 0 are collected, comma-separated, e.g.
                        ' "11,12,21".
                        If BNum(RsJ.Fields("Tann").Value) > 0 Then
                            If Linje = 0 Then
                                sYrkeTenner = RsJ.Fields("Tann").Value
                            ElseIf sYrkeTenner = "" Then
                                sYrkeTenner = RsJ.Fields("Tann").Value
                            Else
                                sYrkeTenner = sYrkeTenner + ("," & RsJ.Fields("Tann").Value)
                            End If
                        End If
                    End If

                    'legger til Frikortandel litra - blir der dette for avtalepraksls??? Da må Fordeling og Fravær sees på!
                    If RegnType = 11 Or RegnType = 12 Or RegnType = 18 Then
                        ' For free-card types, a fee below (RefBel - RefHon) times the count gives
                        ' a share of (FKHon2 - FKHon) times the count, e.g. 300 - 250 with count 2
                        ' gives 100. It replaces what column 11 held and is added to m_Egen.
                        If (RateUsesNoOf(IkkeNullTall(RsJ.Fields("Kode").Value))) And (IkkeNullTall(RsJ.Fields("CodeX").Value) > 1) Then
                            Antall = IkkeNull(RsJ.Fields("CodeX").Value)
                        Else
                            Antall = 1
                        End If
                        If (BNum(RsJ.Fields("Hon").Value) < ((RsJ.Fields("RefBel").Value - RsJ.Fields("RefHon").Value) * Antall)) Then
                            EgenandelTK = (BNum(RsJ.Fields("FKHon2").Value) - BNum(RsJ.Fields("FKHon").Value)) * Antall
                            If EgenandelTK <> 0 Then
                                arrGrid(Linje, 11) = EgenandelTK
                                If NoReg = True Then
                                    m_Egen = m_Egen + EgenandelTK
                                End If
                            End If
                        End If
                    End If

                End If

                Linje = Linje + 1
                ' Keeps the form responsive while lines load; other form events can run between
                ' records.
                System.Windows.Forms.Application.DoEvents()

                RsJ.MoveNext()
            End While

            ' Linje counts every row shown, including excluded ones, while the sums cover included
            ' lines only.
            lblLinjer.Text = "Antall linjer: " & CStr(Linje)
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

            Select Case RegnType
                Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
                    'Alle
                Case 4
                    ' For a new type 4 claim the latest decision dates are looked up from the
                    ' gathered TSIDs: False gives the commitment date, True the supplementary
                    ' application date.
                    If RegnID = 0 Then
                        frameYrke.Visible = True
                        sqlSt = CSVFromCol(col)
                        If sqlSt <> "" Then 'Vi har vedtak enten ifh til tilsagn eller tilleggssøknad
                            Innslagsperiode = SisteDatoTilsagnStonadBidrag(False, sqlSt)
                            If IsDate(Innslagsperiode) Then
                                chkVedtakTilsagn.Checked = True
                                cboDatoVedtakTilsagn.Value = CDate(Innslagsperiode)
                                cboYrkeVedtakDato.Value = CDate(Innslagsperiode)
                            End If
                            Innslagsperiode = SisteDatoTilsagnStonadBidrag(True, sqlSt)
                            If IsDate(Innslagsperiode) Then
                                chkTilleggssøknad.Checked = True
                                cboDatoVedtakTilleggssøknad.Value = CDate(Innslagsperiode)
                            End If
                        End If
                        ' Teeth collected from the lines only fill an empty field, so text typed
                        ' or loaded earlier is kept.
                        If sYrkeTenner <> "" And txtYrkeTenner.Text = "" Then
                            txtYrkeTenner.Text = sYrkeTenner
                        End If
                    End If
            End Select

        Else
            ' With no matching lines the grid is emptied and OK stays disabled.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If

        RsJ.Close()
        RsJ = Nothing
        CnReg.Close()
        CnReg = Nothing

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2021
                ' Columns are set up before binding and sized after it; only IS2021 has a layout
                ' here.
                IniGridCols13(RegnType)

        End Select

        ' Row styles are fetched per row, so the grid asks for a style for each row as it draws.
        TDBGrid.FetchRowStyles = True

        uKurr = ""
        TDBGrid.DataSource = CType(arrGrid.DataTable, Object)
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2021
                ResizeGridCols13(RegnType)

        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        System.Windows.Forms.Application.DoEvents()

        Exit Sub

ErrHand:
        ' Any error jumps here and is reported under this method's name.
        ErrMod.VisErr("frmNOTrygdRegning.VisData21")


    End Sub

    Private Sub VisData23(ByVal RegnType As Long, _
                          ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, _
                          Optional ByVal _Dato As String = "", _
                          Optional ByVal KeepIDC10 As Boolean = False)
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
        Dim egendel As Double
        Dim bRegn As Boolean
        Dim ForrigeTakstid As String = ""
        Dim Tann As String = ""
        Dim x As Long
        Dim iAntall As Integer

        On Error GoTo ErrorRoutine

        Dim Kolleksjon As Collection

        Dim ct As Integer
        ' CInt fails for a RegnType outside the Integer range, which goes to ErrorRoutine.
        ct = CInt(RegnType)

        ' A value that is not a date clears _Dato, so there is no date filter and lines are
        ' ordered by Dato.
        If Not IsDate(_Dato) Then
            _Dato = ""
        End If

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
        ' Part settlement starts checked for every new load.
        chkDeloppgjør.Checked = True
        txtDeloppgjørNummer.Text = ""
        cboDatoForrigeDeloppgjør.Text = ""
        txtBeløpTidligereFakturert.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""
        lblLinjer.Text = ""

        Windows.Forms.Application.DoEvents()
        cnHandler = New ADODB.Connection
        cnHandler.ConnectionString = AdoCon.ConnectionString
        cnHandler.Open()
        If RegnID = 0 Then
            Select Case ct
                Case 0
                    Exit Sub
                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 12)
                    rsHandler2 = New ADODB.Recordset
                    ' Only the newest journal entry with code 29391 and an ICD10 value is used for
                    ' the diagnosis.
                    sSQL = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    rsHandler2.Open(sSQL, cnHandler, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rsHandler2.EOF Then
                        txtICD10.Text = BStr(rsHandler2.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rsHandler2.Fields("Tekst").Value)
                    End If

                    If ct = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            ' With no grade selected, only lines with Refusjon = 0 match.
                            sRefusjon = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            sRefusjon = " AND Refusjon = 0"
                        End If
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2023
                                        ' Direct settlement and ordinary claims are numbered in
                                        ' separate series, per refund grade.
                                        _RmDato = Norsk.SisteTDelOppgjorNummer23(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                ' The next part number is the last stored one plus one: a last
                                ' number of 3 shows 4. With nothing selected in the list, the
                                ' field stays empty from the reset above.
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
                    If ct = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' Grade 100 takes lines with ForhojdErs set, and any other grade those
                            ' without. With no selection there is no such filter.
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
                    If ct = 16 Then
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2023
                                    ' Type 16 has no grade list and is always numbered under Ref0.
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
                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)
                    ' KeepIDC10 preserves the diagnosis fields already on the form for these
                    ' types. Types 7, 16 and 18 refill them from the journal instead.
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
            ' The Debitering filter must match the amount column summed later. Direct settlement
            ' checks FKHon, otherwise FKHon1. Without an exemption card, direct settlement takes
            ' lines debited "D", and the other mode takes only lines with no debit code.
            If DirekteOppgjor Then
                Select Case ct
                    Case 11, 12, 18
                        ' Only types 11, 12 and 18 consult the exemption-card box for their type.
                        ' Every other type takes the non-exemption filter.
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
                ' UseFrikort is only assigned for direct settlement. In this branch it keeps its
                ' earlier value.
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
            If _Dato <> "" Then
                If Len(_Dato) = 16 Then
                    ' A 16-character date selects the single minute [t, t+1 min). nchar(16) cuts
                    ' the ":00" seconds off each bound, leaving "yyyy-MM-dd HH:mm".
                    sDato2 = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120) AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd(Microsoft.VisualBasic.DateInterval.Minute, 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"
                ElseIf Len(_Dato) = 10 Then
                    ' A 10-character date selects the whole day [d, d+1 day).
                    sDato2 = " AND (BehDato >= CONVERT(nchar(10), '" & Format(CDate(_Dato), "yyyy-MM-dd") & "', 104) AND BehDato < CONVERT(nchar(10), '" & Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, CDate(_Dato)), "yyyy-MM-dd") & "', 104))"
                Else
                    ' Any other date form uses bounds that exclude 00:00:00 and the last second of
                    ' the day.
                    sDato2 = " AND (BehDato > " & sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & sqlDato(CDate(_Dato), False, "23:59:59") & ")"
                End If
            End If
            ' IkkeTilbakefort takes rows with no OrgKode, Tilbakefort only rows that have one, and
            ' Begge takes both.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    sTaMed = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sTaMed = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    sTaMed = " AND (NOT (OrgKode IS NULL)) "
            End Select
            sSQL = "SELECT * FROM Journal WHERE "
            ' A BID of 0 or less leaves the provider unrestricted.
            If lBID > 0 Then
                sSQL = sSQL & "BID = " & lBID & " AND "
            End If

            ' This takes only lines not yet tied to a stored settlement (TVRID IS NULL), of this
            ' type in Fordeling, and with Hon or FKHon present. Status P, STP and STU are
            ' excluded. Fordeling LIKE has no wildcard, so it matches the type number as text.
            sSQL = sSQL & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & sFrikort & sRefusjon & sDato2 & sTaMed & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP','STU')) AND Journal.InsuranceSystem=" & CType(InsuranceSystem, Integer)

            ' With a date filter the lines are ordered by BehDato, otherwise by Dato.
            If _Dato <> "" Then
                sSQL = sSQL & " ORDER BY BehDato"
            Else
                sSQL = sSQL & " ORDER BY Dato"
            End If
        Else
            ' The stored settlement is reached through the journal line RegnID, whose TVRID points
            ' at the TKassen row.
            sSQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            rsHandler = New ADODB.Recordset
            rsHandler.Open(sSQL, cnHandler, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rsHandler.EOF Then
                ' lTVRID is used below to load every journal line attached to this settlement.
                lTVRID = IkkeNullTall(rsHandler.Fields("ID").Value)

                Select Case ct
                    Case 0
                        Exit Sub
                    ' Only these types restore the new-patient flag, previous dentist and
                    ' exemption-card data. Type 7 and the rest leave those fields as they were.
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24 'Alle Perioregningstyper
                        arrGrid.ReDim(0, 0, 0, 12)

                        txtDiagnose.Text = IkkeNull(rsHandler.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rsHandler.Fields("PasICD10").Value)
                        If rsHandler.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = IkkeNull(rsHandler.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = IkkeNull(rsHandler.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = IkkeNull(rsHandler.Fields("PasFrikortTrygdekontor").Value)
                        txtHPR.Text = BStr(rsHandler.Fields("HPR").Value)
                        ' Rettighet 0 selects option 1, and any other value option 0. DirekteGiro
                        ' follows the same rule and is only restored for ordinary claims.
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

                        sDato = IkkeNull(rsHandler.Fields("DelOppgjorNr").Value)
                        txtDeloppgjørNummer.Text = sDato
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(rsHandler.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(rsHandler.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = rsHandler.Fields("DelOppgjorTidlDato").Value
                        End If

                        ' CBool fails on a null SluttRegning, which ends the method in
                        ' ErrorRoutine.
                        chkSluttOppgjor.Checked = CBool(rsHandler.Fields("SluttRegning").Value)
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
                    ' This branch does not restore the previously invoiced amount, so it stays
                    ' blank after the reset.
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
                ' A stored settlement keeps its grade and secretary choices, so these controls are
                ' locked.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False
                txtMerknad.Text = BStr(rsHandler.Fields("Merknad").Value)
                If RegnID > 0 Then
                    If DirekteOppgjor Then
                        FillNoBehForm(rsHandler.Fields("RegningType").Value)
                        Dim Lokal_BehandlingFormID As Long = Norsk.GetBehFormIDFraKode(BStr(rsHandler.Fields("BehForm").Value))
                        ' The treatment form is matched by ItemData. Sykdomslistepunkt is kept
                        ' only for form code "1". With no match, neither control is changed.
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
                        Select Case RegnType
                            ' For ordinary claims only type 3 shows a Sykdomslistepunkt.
                            Case 3 ' Stønad
                                txtSykdomslistepunkt.Text = BStr(rsHandler.Fields("Sykdomslistepunkt").Value)
                            Case Else
                                txtSykdomslistepunkt.Text = ""
                        End Select
                    End If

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
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            rsHandler = Nothing

            ' Codes 32000, 32001 and 22400 are left out of the stored lines. Without ORDER BY, the
            ' row order is whatever the database returns.
            sSQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & CType(InsuranceSystem, Integer) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"

        End If
        ' The totals are rebuilt from zero on every call, from included lines only.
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
        rsHandler.Open(sSQL, cnHandler, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rsHandler.EOF Then
            While Not rsHandler.EOF
                ' Type 500 fills no tooth or co-payment column and always adds the refund to
                ' m_Dekning.
                If ct = 500 Then
                    arrGrid.ReDim(0, i, 0, 12)

                    arrGrid(i, 0) = IkkeNullTall(rsHandler.Fields("ID").Value)
                    bRegn = True
                    arrGrid(i, 1) = "+"
                    ' Lines whose ID is in m_IkkeTaMed are still shown, marked "-". They add
                    ' nothing to any total and do not enable OK.
                    For Each o In m_IkkeTaMed
                        If o = arrGrid(i, 0) Then
                            arrGrid(i, 1) = "-"
                            bRegn = False
                            Exit For
                        End If
                    Next
                    ' OK becomes enabled only once at least one included line has been read.
                    If bRegn Then cmdOK.Enabled = True
                    If IkkeNullTall(rsHandler.Fields("TSID").Value) > 0 Then
                        arrGrid(i, 2) = "s"
                    End If
                    ' Tekn 
                    arrGrid(i, 3) = GetProviderNo(rsHandler.Fields("BID").Value)
                    ' BehDato is preferred, and Dato is used when BehDato is empty.
                    sDato = Format(IkkeNull(rsHandler.Fields("BehDato").Value), "Short Date")
                    If sDato = "" Then
                        sDato = Format(IkkeNull(rsHandler.Fields("Dato").Value), "Short Date")
                    End If
                    arrGrid(i, 4) = sDato
                    If IsDBNull(rsHandler.Fields("UtskTekst").Value) Then
                        ' UtskTekst wins when present, cut to 60 characters like Tekst.
                        arrGrid(i, 8) = Left(CStr(IkkeNull(rsHandler.Fields("Tekst").Value)), 60)
                    Else
                        arrGrid(i, 8) = Left(CStr(IkkeNull(rsHandler.Fields("UtskTekst").Value)), 60)
                    End If
                    s2 = IkkeNullTall(rsHandler.Fields("FKHon2").Value)
                    If s2 <> 0 Then
                        arrGrid(i, 9) = s2
                        If bRegn Then
                            m_Hon = m_Hon + s2
                        End If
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

                    sDato = IkkeNull(rsHandler.Fields("TakstIDRef").Value)
                    ForrigeTakstid = IkkeNull(rsHandler.Fields("TakstIDRef").Value)

                    arrGrid(i, 6) = sDato
                    x = 0
                    ' The count in CodeX is read only for codes that use a count, and shown only
                    ' when it is above 1.
                    If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsHandler.Fields("Kode").Value)) Then
                        x = IkkeNullTall(rsHandler.Fields("CodeX").Value)
                    End If
                    If x > 1 Then
                        arrGrid(i, 7) = x
                    End If

                    If bRegn Then m_Dekning = m_Dekning + s
                Else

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
                    If bRegn Then
                        cmdOK.Enabled = True
                        ' TSIDs of included lines are gathered for the type 4 decision-date lookup
                        ' after the loop.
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
                        arrGrid(i, 8) = Left(CStr(IkkeNull(rsHandler.Fields("Tekst").Value)), 60)
                    Else
                        arrGrid(i, 8) = Left(CStr(IkkeNull(rsHandler.Fields("UtskTekst").Value)), 60)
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
                    ' For Ref50 lines FKHon2 is rounded to a whole number before it is shown and
                    ' totalled. Math.Round uses banker's rounding here, so 412.5 becomes 412 and
                    ' 413.5 becomes 414.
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

                        ' Outside the exemption-card case, only type 9 gets a co-payment: the
                        ' rounded fee minus the refund. Example: FKHon2 850.4 and refund 600 give
                        ' 850 - 600 = 250.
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
                            egendel = 0
                        Else
                            egendel = Math.Round(s2) - s
                        End If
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
                    If DirekteOppgjor Then
                        If lstDato.Items.Count > 0 Then
                            ' Direct settlement checks the combination against the date selected
                            ' in lstDato and skips the check when the list is empty. Otherwise
                            ' each line's own Dato is used.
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
                            ' With an exemption card the full fee counts toward m_Dekning.
                            ' Otherwise the refund counts.
                            If bRegn Then
                                m_Dekning = m_Dekning + s2
                            End If
                        Else
                            ' Ikke Frikort
                            cboEgenandelDato.Value = Nothing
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

                    ' Teeth with a number above 0 are joined with commas, for example "11,12,21".
                    ' The list is used only if txtYrkeTenner is still empty.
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

                    If ct = 9 OrElse ct = 11 OrElse ct = 12 OrElse ct = 18 Then

                        ' Tannlege/Sel for 2006
                        If JOURNAL1.RateUsesNoOf(IkkeNullTall(rsHandler.Fields("Kode").Value)) And IkkeNullTall(rsHandler.Fields("CodeX").Value) > 1 Then
                            iAntall = CInt(CStr(rsHandler.Fields("CodeX").Value))
                        Else
                            iAntall = 1
                        End If

                        ' For types 9, 11, 12 and 18, a co-payment is also set when Hon is below
                        ' (RefBel - RefHon) × count. Example: Hon 300, RefBel 500, RefHon 100,
                        ' CodeX 2 gives 300 < 800, so the co-payment is (FKHon2 - FKHon) × 2. It
                        ' is written to column 11 and added to m_Egen on top of any amount added
                        ' above.
                        If BNum(rsHandler.Fields("Hon").Value) < (rsHandler.Fields("RefBel").Value - rsHandler.Fields("RefHon").Value) * iAntall Then
                            egendel = (BNum(rsHandler.Fields("FKHon2").Value) - BNum(rsHandler.Fields("FKHon").Value)) * iAntall
                            If egendel <> 0 Then
                                arrGrid(i, 11) = egendel
                                If bRegn Then
                                    m_Egen = m_Egen + egendel
                                End If
                            End If
                        End If
                    End If

                End If
                ' lCol counts every row read, excluded lines too.
                lCol = lCol + 1
                i = i + 1
                ' This keeps the form repainting during long loads. Queued user events can run
                ' here while the recordset is open.
                Windows.Forms.Application.DoEvents()

                rsHandler.MoveNext()
            End While
            lblLinjer.Text = "Antall linjer: " & lCol
            ' txtSum3 holds the refund, txtSum2 the fee and txtSum4 the co-payment. m_Dekning is
            ' not shown.
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)
            Select Case ct
                Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
                    ' Regn
                Case 4
                    ' For a new type 4 settlement, the decision dates come from the collected
                    ' TSIDs. False asks for the grant date and True for the supplementary one. An
                    ' empty list skips both.
                    If RegnID = 0 Then
                        ' Vis først da trygdekassen er valgt
                        frameYrke.Visible = True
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
                        If Tann <> "" And txtYrkeTenner.Text = "" Then
                            txtYrkeTenner.Text = Tann
                        End If
                    End If
                Case Else
                    ' Regn
            End Select
        Else
            ' With no lines the grid is emptied and OK stays disabled.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        rsHandler.Close()
        rsHandler = Nothing
        cnHandler.Close()
        cnHandler = Nothing
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2023
                ' Column setup and sizing exist only for IS2023. Other systems bind without them.
                IniGridCols13(RegnType)
        End Select


        TDBGrid.FetchRowStyles = True
        uKurr = ""
        TDBGrid.DataSource = arrGrid.DataTable

        TDBGrid.Rebind(True) ' 02.06.2014 ".Refetch()" BUG selected row

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2023
                ResizeGridCols13(RegnType)
        End Select

        Windows.Forms.Cursor.Current = Cursors.Default
        Windows.Forms.Application.DoEvents()

        Exit Sub

ErrorRoutine:
        ' Any runtime error, including a failed CInt, CBool or CDate conversion, is reported here
        ' and ends the method.
        ErrMod.VisErr("frmNOTrygdRegning.VisData23")
    End Sub

    ''' <summary>
    ''' Fills the grid and header fields for one claim type. With RegnID = 0 it builds a query for
    ''' unsettled Journal lines. Otherwise it loads the existing settlement row from TKassen and
    ''' then all lines attached to it. Totals count only rows not listed in m_IkkeTaMed.
    ''' </summary>
    Private Sub VisData26(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
        'RegnType is to be passed as OpusNRefType08!
        Dim RS As ADODB.Recordset
        Dim RecordSet123 As ADODB.Recordset
        Dim AdoCon As ADODB.Connection
        Dim vlHon As Double
        Dim SQL As String
        Dim vlLinjer As Long
        Dim vlTakstID As String = ""
        Dim _nRefType08 As Integer
        Dim _sTextWhere As String = ""
        Dim Filter As String = "" 'brukes for å få vist kun én ref.kategori om gangen
        Dim _sPeriodeWhere As String = ""
        Dim _sLinjeTypeWhere As String = ""
        Dim Row As Long
        Dim bTaMed As Boolean
        Dim Rate As Long
        Dim iRate As Integer
        Dim vlRef As Double
        Dim vlEgen As Double
        Dim _cAntallTimer As Microsoft.VisualBasic.Collection
        Dim _sAlleYrkeFlerekstraktTenner As String = ""

        On Error GoTo ErrHandler
        _nRefType08 = RegnType

        ' An invalid date is treated as no date, which means no period filter is applied.
        If Not IsDate(_Dato) Then _Dato = ""
        Cursor.Current = Cursors.WaitCursor

        _cAntallTimer = New Microsoft.VisualBasic.Collection

        ' OK stays disabled until at least one included row is loaded.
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
        ' Lets the cleared fields repaint before the queries run.
        System.Windows.Forms.Application.DoEvents()

        AdoCon = New ADODB.Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()

        If RegnID = 0 Then
            If _nRefType08 = 7 Or _nRefType08 = 18 Then
                Me.txtHPR.Text = Norsk.GetCustomerHPRNumber(Norsk.GetCustomerActorIDFromReferral())
            End If

            Select Case _nRefType08
                Case Norsk.OpusNRefType08.IkkeSatt
                    ' IkkeSatt loads nothing, and the fields cleared above stay empty.
                    Exit Sub
                Case 7, 16, 18
                    ' The grid always has 13 columns, numbered 0 to 12.
                    Me.arrGrid.ReDim(0, 0, 0, 12)
                    RS = New ADODB.Recordset
                    ' Only the newest journal entry with this code and an ICD10 value fills the
                    ' diagnosis fields.
                    SQL = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & UpgradeSupport.GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    RS.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If (Not RS.EOF) Then
                        Me.txtICD10.Text = BStr(RS.Fields("ICD10").Value)
                        Me.txtDiagnose.Text = BStr(RS.Fields("Tekst").Value)
                    End If
                    If _nRefType08 = 7 Then
                        If Me.lstDekningsgrad08.SelectedIndex > -1 Then
                            ' The grid shows one coverage category at a time. The selected
                            ' coverage restricts Refusjon, and with nothing selected only Refusjon
                            ' = 0 lines are shown.
                            Filter = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            'kommer altså inn med mulig hjem-hos I og M- på plass i filter
                            Filter = " AND Refusjon = 0"
                        End If
                        If DirekteOppgjor Then
                            If Me.lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        Rate = Norsk.SisteTDelOppgjorNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08, Me.lstDekningsgrad08.SelectedIndex), Norsk.OpusNRefusion))
                                End Select
                                ' The next part-settlement number is the last stored one plus one,
                                ' so last 3 gives 4. For any insurance system other than IS2026,
                                ' Rate keeps its earlier value, which is 0 on first use, giving 1.
                                Me.txtDeloppgjørNummer.Text = Rate + 1
                            End If
                        Else
                            If Me.lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        Rate = Norsk.SisteTDelRegningNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08, Me.lstDekningsgrad08.SelectedIndex), Norsk.OpusNRefusion))
                                End Select
                                Me.txtDeloppgjørNummer.Text = Rate + 1
                            End If
                        End If
                    End If
                    If _nRefType08 = 18 Then
                        If Me.lstDekningsgrad08F.SelectedIndex > -1 Then
                            If VB6.GetItemData(Me.lstDekningsgrad08F, Me.lstDekningsgrad08F.SelectedIndex) = Norsk.OpusNRefusion.Ref100 Then
                                ' For type 18, choosing Ref100 selects lines with a nonzero
                                ' ForhojdErs, and any other choice selects lines where it is zero.
                                ' With nothing selected, no such filter is added.
                                Filter = " AND ForhojdErs <> 0"
                            Else
                                Filter = " AND ForhojdErs = 0"
                            End If
                        End If
                        If DirekteOppgjor Then
                            If Me.lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        Rate = Norsk.SisteTDelOppgjorNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08F, Me.lstDekningsgrad08F.SelectedIndex), Norsk.OpusNRefusion))
                                End Select
                                Me.txtDeloppgjørNummer.Text = Rate + 1
                            End If
                        Else
                            If Me.lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        Rate = Norsk.SisteTDelRegningNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08F, Me.lstDekningsgrad08F.SelectedIndex), Norsk.OpusNRefusion))
                                End Select
                                Me.txtDeloppgjørNummer.Text = Rate + 1
                            End If
                        End If
                    End If
                    ' Type 16 always numbers its part-settlements against Ref0.
                    If _nRefType08 = 16 Then
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2026
                                    Rate = Norsk.SisteTDelOppgjorNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
                            End Select
                            Me.txtDeloppgjørNummer.Text = Rate + 1
                        Else
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.IS2026
                                    Rate = Norsk.SisteTDelRegningNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
                            End Select
                            Me.txtDeloppgjørNummer.Text = Rate + 1
                        End If
                    End If
                Case Else
                    Me.arrGrid.ReDim(0, 0, 0, 12)

                    ' KeepIDC10 keeps the diagnosis fields when the form is reloaded.
                    If Not KeepIDC10 Then
                        Me.txtDiagnose.Text = ""
                        Me.txtICD10.Text = ""
                    End If

                    If DirekteOppgjor Then
                        Rate = Norsk.SisteTDelOppgjorNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
                        Me.txtDeloppgjørNummer.Text = Rate + 1
                    Else
                        Rate = Norsk.SisteTDelRegningNummer26(UpgradeSupport.GLBPID, Me.lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
                        Me.txtDeloppgjørNummer.Text = Rate + 1
                    End If
            End Select ' _nRefType08

            ' Which lines qualify depends on Debitering. With direct settlement, frikort lines
            ' need 'F' and an FKHon value, and all other lines need 'D'. Otherwise, frikort lines
            ' need 'F' and an FKHon1 value, and all other lines must have an empty or null
            ' Debitering.
            If DirekteOppgjor Then
                'Frikort
                If _nRefType08 = 9 _
                    Or _nRefType08 = 11 _
                    Or _nRefType08 = 12 _
                    Or _nRefType08 = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        'FK-saker
                        _sTextWhere = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        UseFrikort = True
                    Else
                        'Ikke frikort
                        _sTextWhere = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    'Ingen frikort
                    _sTextWhere = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else  'helfo - nå tatt sjekk på refType.frikort
                If _nRefType08 = 9 _
                    Or _nRefType08 = 11 _
                    Or _nRefType08 = 12 _
                    Or _nRefType08 = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        _sTextWhere = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        'Ikke frikort
                        _sTextWhere = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    'Ingen frikort
                    _sTextWhere = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If

            ' The period filter depends on the form of _Dato. With 16 characters (date plus hours
            ' and minutes) it matches that one minute, with 10 characters it matches that whole
            ' day, and any other length uses the range from 00:00:01 to 23:59:59. The upper bound
            ' is exclusive in every case, so the next minute or day is never included.
            If _Dato <> "" Then
                If Len(_Dato) = 16 Then
                    _sPeriodeWhere = " AND (BehDato >= CONVERT(nchar(16), '" & Format(CDate(_Dato), "yyyy-MM-dd HH:mm:00") & "', 120)" & _
                    " AND BehDato < CONVERT(nchar(16), '" & Format(DateAdd(DateInterval.Minute, 1, CDate(_Dato)), "yyyy-MM-dd HH:mm:00") & "', 120))"
                ElseIf Len(_Dato) = 10 Then
                    _sPeriodeWhere = " AND (BehDato >= CONVERT(nchar(10), '" & Format(CDate(_Dato), "yyyy-MM-dd") & "', 104)" & _
                    " AND BehDato < CONVERT(nchar(10), '" & Format(DateAdd(DateInterval.Day, 1, CDate(_Dato)), "yyyy-MM-dd") & "', 104))"
                Else
                    _sPeriodeWhere = " AND (BehDato > " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:01") & ")" & _
                    " AND (BehDato < " & DataKonv.sqlDato(CDate(_Dato), False, "23:59:59") & ")"
                End If
            End If
            ' TaMedLinjer chooses lines by OrgKode. Begge adds no filter, IkkeTilbakefort keeps
            ' rows without OrgKode, and Tilbakefort keeps only rows that have one.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    _sLinjeTypeWhere = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    _sLinjeTypeWhere = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    _sLinjeTypeWhere = " AND (NOT (OrgKode IS NULL)) "
            End Select

            ' A positive lBID restricts the lines to that value, and 0 or less takes all.
            SQL = "SELECT * FROM Journal WHERE "
            If lBID > 0 Then
                SQL = SQL & "BID = " & lBID & " AND "
            End If
            ' Fordeling LIKE RegnType has no wildcards, so it matches the type number as text.
            ' TVRID IS NULL keeps only lines not yet attached to a settlement, and lines with
            ' status P, STP or STU are left out.
            SQL = SQL & "RID = " & lRid & " AND PID = " & UpgradeSupport.GLBPID _
             & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & _sTextWhere & Filter _
             & _sPeriodeWhere & _sLinjeTypeWhere & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP','STU')) AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)
            ' With a date the lines are ordered by treatment date, otherwise by entry date.
            If _Dato <> "" Then
                SQL = SQL & " ORDER BY BehDato"
            Else
                SQL = SQL & " ORDER BY Dato"
            End If
        Else
            ' The settlement is found through the Journal row RegnID and its TVRID. Its ID is kept
            ' in lTVRID, which selects the lines loaded after this block.
            SQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            RS = New ADODB.Recordset
            RS.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not RS.EOF Then
                lTVRID = DataKonv.IkkeNullTall(RS.Fields("ID").Value)
                Select Case _nRefType08
                    Case Norsk.OpusNRefType08.IkkeSatt
                        Exit Sub
                    Case 3, 4, 5, 9, 11, 12, 14 To 24
                        Me.arrGrid.ReDim(0, 0, 0, 12)
                        Me.txtDiagnose.Text = DataKonv.IkkeNull(RS.Fields("PasDiagnose").Value)
                        Me.txtICD10.Text = DataKonv.IkkeNull(RS.Fields("PasICD10").Value)
                        If RS.Fields("NyPasient").Value = True Then
                            Me.chkNyPasient.Checked = True
                        Else
                            Me.chkNyPasient.Checked = False
                        End If
                        Me.txtForrigeTannlege.Text = DataKonv.IkkeNull(RS.Fields("PasForrigeTannlege").Value)
                        Me.cboEgenandelDato.Text = DataKonv.IkkeNull(RS.Fields("PasFriKortDato").Value)
                        Me.txtEgenandelTK.Text = DataKonv.IkkeNull(RS.Fields("PasFrikortTrygdekontor").Value)

                        Me.txtHPR.Text = BStr(RS.Fields("HPR").Value)

                        ' Rettighet 0 selects option 1, and any other value selects option 0.
                        If RS.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        ' DirekteGiro is shown only when the settlement is not a direct
                        ' settlement.
                        If DirekteOppgjor = False Then
                            If RS.Fields("DirekteGiro").Value = 0 Then
                                Me.optDirekteGiro(1).Checked = True
                            Else
                                Me.optDirekteGiro(0).Checked = True
                            End If
                        End If

                        ' SQL is used here only as a scratch string. The final query is rebuilt
                        ' after this block.
                        SQL = DataKonv.IkkeNull(RS.Fields("DelOppgjorNr").Value)
                        Me.txtDeloppgjørNummer.Text = SQL

                        Me.txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(RS.Fields("DelOppgjorTidlFakturert").Value)

                        If IsDate(RS.Fields("DelOppgjorTidlDato").Value) Then
                            Me.cboDatoForrigeDeloppgjør.Value = RS.Fields("DelOppgjorTidlDato").Value
                        End If
                        Me.chkSluttOppgjor.Checked = RS.Fields("SluttRegning").Value

                    Case 7
                        Me.arrGrid.ReDim(0, 0, 0, 12)
                        SQL = DataKonv.IkkeNull(RS.Fields("DelOppgjorNr").Value)
                        Me.txtDeloppgjørNummer.Text = SQL

                        Me.txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(RS.Fields("DelOppgjorTidlFakturert").Value)

                        If IsDate(RS.Fields("DelOppgjorTidlDato").Value) Then Me.cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(RS.Fields("DelOppgjorTidlDato").Value)

                        'Helfo
                        Me.txtDiagnose.Text = DataKonv.IkkeNull(RS.Fields("PasDiagnose").Value)
                        Me.txtICD10.Text = DataKonv.IkkeNull(RS.Fields("PasICD10").Value)

                        'Helfo
                        Me.txtHPR.Text = BStr(RS.Fields("HPR").Value)

                        If RS.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If RS.Fields("DirekteGiro").Value = 0 Then
                                Me.optDirekteGiro(1).Checked = True
                            Else
                                Me.optDirekteGiro(0).Checked = True
                            End If
                        End If

                    Case Else
                        Me.arrGrid.ReDim(0, 0, 0, 12)
                        SQL = DataKonv.IkkeNull(RS.Fields("DelOppgjorNr").Value)
                        Me.txtDeloppgjørNummer.Text = SQL

                        If IsDate(RS.Fields("DelOppgjorTidlDato").Value) Then Me.cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(RS.Fields("DelOppgjorTidlDato").Value)

                        Me.txtDiagnose.Text = DataKonv.IkkeNull(RS.Fields("PasDiagnose").Value)
                        Me.txtICD10.Text = DataKonv.IkkeNull(RS.Fields("PasICD10").Value)

                        Me.txtHPR.Text = BStr(RS.Fields("HPR").Value)

                        If RS.Fields("Rettighet").Value = 0 Then
                            Me.optRettighet(1).Checked = True
                        Else
                            Me.optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If RS.Fields("DirekteGiro").Value = 0 Then
                                Me.optDirekteGiro(1).Checked = True
                            Else
                                Me.optDirekteGiro(0).Checked = True
                            End If
                        End If
                End Select ' _nRefType08
                ' For an existing settlement the coverage lists and secretary options are locked,
                ' so the filters used to create it cannot be changed.
                Me.lstDekningsgrad08.Enabled = False
                Me.lstDekningsgrad08F.Enabled = False
                Me.chkTimeMedEnSekretær.Enabled = False
                Me.chkTimeMedEkstraSekretær.Enabled = False

                Me.txtMerknad.Text = BStr(RS.Fields("Merknad").Value)

                If RegnID > 0 Then
                    If DirekteOppgjor Then
                        FillNoBehForm(RS.Fields("RegningType").Value)

                        Dim eBehFormID As Long
                        eBehFormID = Norsk.GetBehFormIDFraKode(BStr(RS.Fields("BehForm").Value))

                        ' The stored BehForm code is matched against the items in the list.
                        ' Sykdomslistepunkt is kept only when the code is "1".
                        For Row = 0 To Me.cboBehForm.Items.Count - 1
                            If VB6.GetItemData(Me.cboBehForm, Row) = eBehFormID Then
                                Me.cboBehForm.SelectedIndex = Row
                                If Norsk.GetBehFormKodeFraID(eBehFormID) = "1" Then
                                    Me.txtSykdomslistepunkt.Text = BStr(RS.Fields("Sykdomslistepunkt").Value)
                                Else
                                    Me.txtSykdomslistepunkt.Text = ""
                                End If
                                Exit For
                            End If
                        Next Row
                    Else
                        ' Without direct settlement, only RegnType 3 keeps Sykdomslistepunkt.
                        If RegnType = 3 Then
                            Me.txtSykdomslistepunkt.Text = BStr(RS.Fields("Sykdomslistepunkt").Value)
                        Else
                            Me.txtSykdomslistepunkt.Text = ""
                        End If
                    End If

                    Select Case _nRefType08
                        Case 4
                            Me.frameYrke.Visible = True
                            Me.txtYrkeTenner.Text = BStr(RS.Fields("Tenner").Value)
                            If IsDate(RS.Fields("Tilsagndato").Value) Then
                                Me.cboYrkeVedtakDato.Value = RS.Fields("Tilsagndato").Value
                            End If
                    End Select
                End If
            Else
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            RS = Nothing

            ' Lines of the loaded settlement with these Kode values are not shown in the grid.
            SQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        ' The totals are reset here so that reloading the form never adds onto amounts from an
        ' earlier call.
        Row = 0
        arrGrid.ReDim(0, 0, 0, 12)

        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        System.Windows.Forms.Application.DoEvents()

        ' New adoDB record set
        RecordSet123 = New ADODB.Recordset

        RecordSet123.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not RecordSet123.EOF Then
            Do While Not RecordSet123.EOF
                ' Type 500 grows the grid with ReDim instead of AppendRows. It fills no tooth
                ' column, computes no co-payment and collects no TSID, and its coverage always
                ' adds the refund.
                If _nRefType08 = 500 Then
                    Me.arrGrid.ReDim(0, CInt(Row), 0, 12)

                    Me.arrGrid(CInt(Row), 0) = DataKonv.IkkeNullTall(RecordSet123.Fields("ID").Value)

                    bTaMed = True
                    Me.arrGrid(CInt(Row), 1) = "+"
                    ' IDs in m_IkkeTaMed are shown with "-" and left out of every total. All other
                    ' rows are shown with "+" and enable OK.
                    For Each VarTaMedID As Object In Me.m_IkkeTaMed
                        If VarTaMedID = arrGrid(CInt(Row), 0) Then
                            Me.arrGrid(CInt(Row), 1) = "-"
                            bTaMed = False
                            Exit For
                        End If
                    Next
                    If bTaMed Then
                        Me.cmdOK.Enabled = True
                    End If
                    If DataKonv.IkkeNullTall(RecordSet123.Fields("TSID").Value) > 0 Then Me.arrGrid(CInt(Row), 2) = "s"
                    Me.arrGrid(CInt(Row), 3) = UpgradeSupport.GetProviderNo(RecordSet123.Fields("BID").Value)

                    ' The date column shows BehDato and falls back to Dato when BehDato is empty.
                    SQL = Format$(DataKonv.IkkeNull(RecordSet123.Fields("BehDato").Value), "Short Date")
                    If SQL = "" Then SQL = Format$(DataKonv.IkkeNull(RecordSet123.Fields("Dato").Value), "Short Date")
                    Me.arrGrid(CInt(Row), 4) = SQL

                    ' The print text is preferred over the journal text, and either is cut to 60
                    ' characters.
                    If IsDBNull(RecordSet123.Fields("UtskTekst").Value) Then ' Trygdekontoret-Tekst
                        Me.arrGrid(CInt(Row), 8) = Strings.Left(DataKonv.IkkeNull(RecordSet123.Fields("Tekst").Value), 60)
                    Else
                        Me.arrGrid(CInt(Row), 8) = Strings.Left(DataKonv.IkkeNull(RecordSet123.Fields("UtskTekst").Value), 60)
                    End If

                    vlHon = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon2").Value)
                    If vlHon <> 0 Then
                        Me.arrGrid(CInt(Row), 9) = vlHon
                        If bTaMed Then
                            Me.m_Hon = Me.m_Hon + vlHon
                        End If
                    End If

                    ' The refund comes from FKHon for direct settlement and from FKHon1 otherwise.
                    If DirekteOppgjor Then
                        vlRef = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon").Value)
                    Else
                        vlRef = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon1").Value)
                    End If

                    If vlRef <> 0 Then
                        Me.arrGrid(CInt(Row), 10) = vlRef
                        If bTaMed Then
                            Me.m_Ref = Me.m_Ref + vlRef
                        End If
                    End If

                    SQL = CStr(DataKonv.IkkeNull(RecordSet123.Fields("TakstIDRef").Value))
                    vlTakstID = CStr(DataKonv.IkkeNull(RecordSet123.Fields("TakstIDRef").Value))
                    Me.arrGrid(CInt(Row), 6) = SQL

                    Rate = 0
                    ' A quantity is shown only when the code uses a count and CodeX is above 1.
                    If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(RecordSet123.Fields("Kode").Value)) Then Rate = DataKonv.IkkeNullTall(RecordSet123.Fields("CodeX").Value)
                    If Rate > 1 Then Me.arrGrid(CInt(Row), 7) = Rate

                    If bTaMed Then
                        Me.m_Dekning = Me.m_Dekning + vlRef
                    End If

                Else
                    Me.arrGrid.AppendRows()

                    Me.arrGrid(CInt(Row), 0) = DataKonv.IkkeNullTall(RecordSet123.Fields("ID").Value)

                    bTaMed = True
                    Me.arrGrid(CInt(Row), 1) = "+"
                    For Each VarTaMedID As Object In Me.m_IkkeTaMed
                        If VarTaMedID = arrGrid(CInt(Row), 0) Then
                            Me.arrGrid(CInt(Row), 1) = "-"
                            bTaMed = False
                            Exit For
                        End If
                    Next
                    If bTaMed Then
                        Me.cmdOK.Enabled = True
                        ' The TSID of each included row is collected. For type 4 these IDs are
                        ' used to look up the latest decision dates.
                        Rate = DataKonv.IkkeNullTall(RecordSet123.Fields("TSID").Value)
                        If Rate > 0 Then
                            UpdateCollection(_cAntallTimer, Rate, True)
                        End If
                    End If

                    If DataKonv.IkkeNullTall(RecordSet123.Fields("TSID").Value) > 0 Then Me.arrGrid(CInt(Row), 2) = "s"
                    Me.arrGrid(CInt(Row), 3) = UpgradeSupport.GetProviderNo(RecordSet123.Fields("BID").Value)

                    SQL = Format$(DataKonv.IkkeNull(RecordSet123.Fields("BehDato").Value), "Short Date")
                    If SQL = "" Then SQL = Format$(DataKonv.IkkeNull(RecordSet123.Fields("Dato").Value), "Short Date")
                    Me.arrGrid(CInt(Row), 4) = SQL
                    Me.arrGrid(CInt(Row), 5) = DataKonv.IkkeNull(RecordSet123.Fields("Tann").Value)

                    SQL = CStr(DataKonv.IkkeNull(RecordSet123.Fields("TakstIDRef").Value))
                    vlTakstID = CStr(DataKonv.IkkeNull(RecordSet123.Fields("TakstIDRef").Value))
                    Me.arrGrid(CInt(Row), 6) = SQL

                    Rate = 0
                    If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(RecordSet123.Fields("Kode").Value)) Then Rate = DataKonv.IkkeNullTall(RecordSet123.Fields("CodeX").Value)
                    If Rate > 1 Then Me.arrGrid(CInt(Row), 7) = Rate

                    If IsDBNull(RecordSet123.Fields("UtskTekst").Value) Then ' Trygdekontoret-Tekst
                        Me.arrGrid(CInt(Row), 8) = Strings.Left(DataKonv.IkkeNull(RecordSet123.Fields("Tekst").Value), 60)
                    Else
                        Me.arrGrid(CInt(Row), 8) = Strings.Left(DataKonv.IkkeNull(RecordSet123.Fields("UtskTekst").Value), 60)
                    End If

                    If DirekteOppgjor Then
                        vlRef = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon").Value)
                    Else
                        vlRef = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon1").Value)
                    End If

                    If vlRef <> 0 Then
                        Me.arrGrid(CInt(Row), 10) = vlRef
                        If bTaMed Then
                            Me.m_Ref = Me.m_Ref + vlRef
                        End If
                    End If

                    ' For Ref50 lines the fee is rounded to whole units before it is shown and
                    ' totalled, except for takst NPE1, which keeps its decimals. Math.Round rounds
                    ' halves to the even neighbour, so 12.5 becomes 12 and 13.5 becomes 14.
                    If RecordSet123.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                        If vlTakstID.ToUpper = "NPE1".ToUpper Then
                            vlHon = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon2").Value)
                        Else
                            vlHon = Math.Round(DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon2").Value))
                        End If
                    Else
                        vlHon = DataKonv.IkkeNullTall(RecordSet123.Fields("FKHon2").Value)
                    End If

                    If vlHon <> 0 Then
                        Me.arrGrid(CInt(Row), 9) = vlHon
                        If bTaMed Then
                            Me.m_Hon = Me.m_Hon + vlHon
                        End If
                    End If

                    'NB! Brukes denne når det kun er frikort-egenandeler.
                    '"direkte oppgjør" - det er Frikort-saker (de eneste vi har gjort).

                    'Eigenandel
                    If Not Norsk.IsFrikortRef24(RegnType, "") Then
                        ' Outside the frikort types, only type 9 gets a co-payment. It is the fee
                        ' minus the refund, with the fee rounded except for NPE1. Example: fee
                        ' 500.4 and refund 300 give 500 - 300 = 200.
                        If _nRefType08 = 9 Then
                            If vlTakstID.ToUpper = "NPE1".ToUpper Then
                                vlEgen = vlHon - vlRef
                            Else
                                vlEgen = Math.Round(vlHon) - vlRef
                            End If
                        Else
                            vlEgen = 0
                        End If
                        If vlEgen <> 0 Then
                            Me.arrGrid(CInt(Row), 11) = vlEgen
                            If bTaMed Then
                                Me.m_Egen = Me.m_Egen + vlEgen
                            End If
                        End If
                    Else
                        ' For frikort types, lines debited 'F' carry no co-payment. Types 11 and
                        ' 12 also set it to zero for takst 705, 706 and 707, and type 18 always
                        ' sets it to zero.
                        If BStr(RecordSet123.Fields("Debitering").Value) = "F" Then
                            vlEgen = 0
                        Else
                            'Eigenandel
                            If vlTakstID.ToUpper = "NPE1".ToUpper Then
                                vlEgen = vlHon - vlRef
                            Else
                                vlEgen = Math.Round(vlHon) - vlRef
                            End If
                        End If
                        Select Case _nRefType08
                            Case 11, 12
                                Select Case vlTakstID
                                    Case "705", "706", "707"
                                        vlEgen = 0
                                    Case Else
                                End Select
                            Case 18
                                vlEgen = 0
                            Case Else
                        End Select
                        If vlEgen <> 0 Then
                            Me.arrGrid(CInt(Row), 11) = vlEgen
                            If bTaMed Then
                                Me.m_Egen = Me.m_Egen + vlEgen
                            End If
                        End If
                    End If

                    'Sjekking av ugyldige takstkombinasjoner
                    If DirekteOppgjor Then
                        ' With direct settlement the combination check uses the date selected in
                        ' lstDato and is skipped when that list is empty. Otherwise it uses the
                        ' line's own Dato.
                        If Me.lstDato.Items.Count > 0 Then
                            Me.arrGrid(CInt(Row), 12) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, vlTakstID, Me.lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, RecordSet123.Fields("ID").Value, False)
                        End If
                    Else
                        Me.arrGrid(CInt(Row), 12) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, vlTakstID, RecordSet123.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, RecordSet123.Fields("ID").Value, False)
                    End If

                    If _nRefType08 = 9 _
                        Or _nRefType08 = 11 _
                        Or _nRefType08 = 12 _
                        Or _nRefType08 = 18 Then
                        ' With frikort checked, the coverage total adds the full fee. Otherwise it
                        ' adds only the refund. The frikort date is filled in only for a new claim
                        ' and only when m_FrikortDato is later than OADate zero.
                        If chkFrikort08(RegnType).Checked Then
                            If RegnID = 0 Then
                                If Me.m_FrikortDato > Date.FromOADate(0) Then
                                    Me.cboEgenandelDato.Value = Me.m_FrikortDato
                                    If UpgradeSupport.objPas.PasFKNr <> "" Then HentTK2(UpgradeSupport.objPas.PasFKNr)
                                End If
                            End If
                            If bTaMed Then Me.m_Dekning = Me.m_Dekning + vlHon
                        Else
                            Me.cboEgenandelDato.Value = Nothing
                            Me.txtEgenandelTK.Text = ""
                            If bTaMed Then Me.m_Dekning = Me.m_Dekning + vlRef
                        End If
                    Else
                        Me.cboEgenandelDato.Value = Nothing
                        Me.txtEgenandelTK.Text = ""
                        If bTaMed Then Me.m_Dekning = Me.m_Dekning + vlRef
                    End If

                    ' For type 4, teeth with a number above 0 are collected as a comma-separated
                    ' list.
                    If _nRefType08 = 4 Then
                        If BNum(RecordSet123.Fields("Tann").Value) > 0 Then
                            If Row = 0 Then
                                _sAlleYrkeFlerekstraktTenner = RecordSet123.Fields("Tann").Value
                            Else
                                If _sAlleYrkeFlerekstraktTenner = "" Then
                                    _sAlleYrkeFlerekstraktTenner = RecordSet123.Fields("Tann").Value
                                Else
                                    _sAlleYrkeFlerekstraktTenner = _sAlleYrkeFlerekstraktTenner + ("," & RecordSet123.Fields("Tann").Value)
                                End If
                            End If
                        End If
                    End If

                    If _nRefType08 = 9 _
                        Or _nRefType08 = 11 _
                        Or _nRefType08 = 12 _
                        Or _nRefType08 = 18 Then
                        ' iRate is the line's count, taken from CodeX when the code uses a count
                        ' and CodeX is above 1, otherwise 1. Example: Hon 200, RefBel 400, RefHon
                        ' 100 and iRate 2 give 200 < (400 - 100) * 2 = 600, so the co-payment
                        ' becomes (FKHon2 - FKHon) * 2, for instance (250 - 150) * 2 = 200. This
                        ' replaces the value already shown in column 11.
                        iRate = If(JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(RecordSet123.Fields("Kode").Value)) And DataKonv.IkkeNullTall(RecordSet123.Fields("CodeX").Value) > 1, CInt(CStr(RecordSet123.Fields("CodeX").Value)), 1)
                        If BNum(RecordSet123.Fields("Hon").Value) < (RecordSet123.Fields("RefBel").Value - RecordSet123.Fields("RefHon").Value) * iRate Then
                            vlEgen = (BNum(RecordSet123.Fields("FKHon2").Value) - BNum(RecordSet123.Fields("FKHon").Value)) * iRate
                            If vlEgen <> 0 Then
                                Me.arrGrid(CInt(Row), 11) = vlEgen
                                If bTaMed Then
                                    Me.m_Egen = Me.m_Egen + vlEgen
                                End If
                            End If
                        End If
                    End If
                End If
                vlLinjer = vlLinjer + 1
                Row = Row + 1
                System.Windows.Forms.Application.DoEvents()
                RecordSet123.MoveNext()
            Loop
            ' Only the fee, refund and co-payment totals are displayed. m_Dekning is kept only in
            ' the member.
            Me.lblLinjer.Text = "Antall linjer: " & vlLinjer
            Me.txtSum3.Text = CStr(Me.m_Ref)
            Me.txtSum2.Text = CStr(Me.m_Hon)
            Me.txtSum4.Text = CStr(Me.m_Egen)

            Select Case _nRefType08
                Case 3, 5 To 24, 500

                ' For a new type 4 claim, the latest grant date fills the decision fields (False)
                ' and the latest supplementary date fills the supplementary fields (True).
                ' Collected teeth are copied only into an empty field.
                Case 4
                    If Me.RegnID = 0 Then
                        Me.frameYrke.Visible = True
                        SQL = CSVFromCol(_cAntallTimer)
                        If SQL <> "" Then
                            _sPeriodeWhere = Norsk.SisteDatoTilsagnStonadBidrag(False, SQL)
                            If IsDate(_sPeriodeWhere) Then
                                Me.chkVedtakTilsagn.Checked = True
                                Me.cboDatoVedtakTilsagn.Value = CDate(_sPeriodeWhere)
                                Me.cboYrkeVedtakDato.Value = CDate(_sPeriodeWhere)
                            End If
                            _sPeriodeWhere = Norsk.SisteDatoTilsagnStonadBidrag(True, SQL)
                            If IsDate(_sPeriodeWhere) Then
                                Me.chkTilleggssøknad.Checked = True
                                Me.cboDatoVedtakTilleggssøknad.Value = CDate(_sPeriodeWhere)
                            End If
                        End If
                        If _sAlleYrkeFlerekstraktTenner <> "" And Me.txtYrkeTenner.Text = "" Then Me.txtYrkeTenner.Text = _sAlleYrkeFlerekstraktTenner
                    End If
                Case Else
            End Select
        Else
            ' No records for SQL
            Me.arrGrid.Clear()
            Me.cmdOK.Enabled = False
        End If
        RecordSet123.Close() : RecordSet123 = Nothing
        AdoCon.Close() : AdoCon = Nothing

        ' Columns are set up only for IS2026. The same RegnType is cast to OpusNRefType11 here and
        ' to OpusNRefType08 when resizing.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2026
                Me.IniGridCols13(CType(RegnType, Norsk.OpusNRefType11))
            Case Else
        End Select

        ' FetchRowStyles makes the grid request a style for each row as it draws.
        Me.TDBGrid.FetchRowStyles = True
        uKurr = ""
        Me.TDBGrid.DataSource = Me.arrGrid.DataTable

        ' Rebind(True) keeps the column layout set up above while it reloads the data.
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2026
                Me.ResizeGridCols13(CType(RegnType, Norsk.OpusNRefType08))
            Case Else
        End Select

        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        Exit Sub

' Every error is reported under this method's name.
ErrHandler:
        ErrMod.VisErr("frmNOTrygdRegning.VisData26")
    End Sub

    ''' <summary>
    ''' Saves one claim row in TKassen for the current patient, writes its journal rows and tags the
    ''' selected treatment entries with the claim's ID, all in one transaction on its own
    ''' connection. Returns the ID of the journal row whose TVRID is the new claim. Returns 0 when
    ''' RegnType is 0, when a selected entry already belongs to a claim, when that lookup gives 0,
    ''' or when any step raises an error. A non-empty hpr replaces the HPR taken from the form.
    ''' </summary>
    Private Function NyTrygdRegning(ByVal RegnType As Integer, Optional ByVal _Dato As String = "", Optional ByVal hpr As String = "") As Integer
        Dim strSQL, strTekst, strKode, strRef As String
        Dim bKomma As Boolean
        Dim strPatName As String


        On Error GoTo ErrorHandler

        ' RegnType 0 leaves at once with the default return of 0. Nothing has been opened yet, so
        ' no cleanup is needed.
        If RegnType = 0 Then Exit Function

        Cursor.Current = Cursors.WaitCursor

        Dim adoCon As New ADODB.Connection
        Dim i As Integer
        Dim iRad As Integer

        ' A separate connection carries the transaction, so the claim, its journal rows and the
        ' linking update commit or roll back together. Every path below must end in CommitTrans or
        ' RollbackTrans before the connection is closed.
        adoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        adoCon.Open()
        adoCon.BeginTrans()

        Dim adotmp As New ADODB.Recordset
        ' No row has ID -1, so this opens an empty recordset only to get the table's fields for
        ' AddNew. The keyset, optimistic cursor is what the later Update and the read of the new
        ' ID rely on.
        adotmp.Open("SELECT * FROM TKassen WHERE ID = -1", adoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        adotmp.AddNew()
        adotmp.Fields("Regningtype").Value = RegnType
        adotmp.Fields("DirekteOppgjor").Value = DirekteOppgjor
        ' For a returning patient the previous municipality and dentist are stored as empty
        ' strings, not as nulls.
        If chkNyPasient.CheckState = CheckState.Checked Then
            adotmp.Fields("NyPasient").Value = True
            adotmp.Fields("PasForrigeKommune").Value = TilNull(txtTidlKommune.Text)
            adotmp.Fields("PasForrigeTannlege").Value = TilNull(txtForrigeTannlege.Text)
        Else
            adotmp.Fields("NyPasient").Value = False
            adotmp.Fields("PasForrigeKommune").Value = ""
            adotmp.Fields("PasForrigeTannlege").Value = ""
        End If

        ' This first block fills diagnosis, exemption-card, HPR and related fields, using a
        ' separate rule set for each insurance system. IS2007 and the value 0 share the oldest
        ' rules.
        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2007, 0
                ' Under the oldest rules, diagnosis and exemption-card data are kept only for
                ' these claim types. chkFrikort is indexed by RegnType, so every type listed here
                ' needs a matching checkbox.
                If RegnType = 1 Or RegnType = 11 Or RegnType = 12 Or RegnType = 9 Or RegnType = 10 Then
                    adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                    adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                    ' With the exemption card unchecked, both card fields are reset to null so no
                    ' stale date is saved.
                    If chkFrikort(RegnType).CheckState = CheckState.Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
            ' IS2008 does not set BID, PID, CID, RegningGuid, Sykdomslistepunkt or BehForm on the
            ' claim row; those are written from IS2009 onward.
            Case OpusNInsuranceSystem.IS2008
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                ' Whether a claim type carries exemption-card data is decided by IsFrikortRef08
                ' here, and by IsFrikortRef09, 14, 15 or 24 in the later cases. chkFrikort08 is
                ' indexed by RegnType, the same way as chkFrikort.
                If IsFrikortRef08(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                ' Rettighet and DirekteGiro are stored as -1 or 0, the Visual Basic integer values
                ' of True and False.
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                ' DirekteGiro is written only for ordinary claims. For a direct settlement the
                ' column keeps whatever the new row had.
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2009, OpusNInsuranceSystem.IS2010, OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                If IsFrikortRef09(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                ' BID falls back to pubWID when lBID is not positive. The journal inserts below
                ' repeat the same rule, so all rows of one claim carry the same BID.
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                ' Every claim gets a fresh GUID.
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                ' The treatment form is read from the selected item of cboBehForm, so an item is
                ' expected to be selected before saving.
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
            Case OpusNInsuranceSystem.IS2013
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                If IsFrikortRef09(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                ' For RegnType 4 the decision date is saved only when it parses as a date. The
                ' teeth field is always written, even when empty.
                If RegnType = 4 Then
                    If IsDate(cboYrkeVedtakDato.Value) Then
                        adotmp.Fields("TilsagnDato").Value = cboYrkeVedtakDato.Value
                    End If
                    adotmp.Fields("Tenner").Value = BStr(txtYrkeTenner.Text)
                End If
            Case OpusNInsuranceSystem.IS2014
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                If IsFrikortRef14(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                If RegnType = 4 Then
                    If IsDate(cboYrkeVedtakDato.Value) Then
                        adotmp.Fields("TilsagnDato").Value = cboYrkeVedtakDato.Value
                    End If
                    adotmp.Fields("Tenner").Value = BStr(txtYrkeTenner.Text)
                End If
            Case OpusNInsuranceSystem.IS2015, OpusNInsuranceSystem.IS2016
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                If IsFrikortRef15(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                If RegnType = 4 Then
                    If IsDate(cboYrkeVedtakDato.Value) Then
                        adotmp.Fields("TilsagnDato").Value = cboYrkeVedtakDato.Value
                    End If
                    adotmp.Fields("Tenner").Value = BStr(txtYrkeTenner.Text)
                End If
            ' From IS2017 on, the remark field Merknad is also saved; otherwise these systems
            ' follow the IS2015 rules.
            Case OpusNInsuranceSystem.IS2017, OpusNInsuranceSystem.IS2018, OpusNInsuranceSystem.IS2019,
                OpusNInsuranceSystem.IS2020, OpusNInsuranceSystem.IS2021, OpusNInsuranceSystem.IS2022, OpusNInsuranceSystem.IS2023
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                adotmp.Fields("Merknad").Value = BStr(txtMerknad.Text)
                If IsFrikortRef15(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                If RegnType = 4 Then
                    If IsDate(cboYrkeVedtakDato.Value) Then
                        adotmp.Fields("TilsagnDato").Value = cboYrkeVedtakDato.Value
                    End If
                    adotmp.Fields("Tenner").Value = BStr(txtYrkeTenner.Text)
                End If
            Case OpusNInsuranceSystem.IS2024, OpusNInsuranceSystem.IS2025, OpusNInsuranceSystem.IS2026
                adotmp.Fields("PasDiagnose").Value = TilNull(txtDiagnose.Text)
                adotmp.Fields("PasICD10").Value = TilNull(txtICD10.Text)
                adotmp.Fields("Merknad").Value = BStr(txtMerknad.Text)
                If IsFrikortRef24(RegnType) Then
                    If chkFrikort08(RegnType).Checked Then
                        adotmp.Fields("PasFrikortDato").Value = cboEgenandelDato.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = TilNull(txtEgenandelTK.Text)
                    Else
                        adotmp.Fields("PasFrikortDato").Value = System.DBNull.Value
                        adotmp.Fields("PasFrikortTrygdekontor").Value = System.DBNull.Value
                    End If
                End If
                adotmp.Fields("HPR").Value = BStr(txtHPR.Text)
                If optRettighet(0).Checked = True Then
                    adotmp.Fields("Rettighet").Value = -1
                Else
                    adotmp.Fields("Rettighet").Value = 0
                End If
                If Not DirekteOppgjor Then
                    If optDirekteGiro(0).Checked = True Then
                        adotmp.Fields("DirekteGiro").Value = -1
                    Else
                        adotmp.Fields("DirekteGiro").Value = 0
                    End If
                End If
                If lBID > 0 Then
                    adotmp.Fields("BID").Value = lBID
                Else
                    adotmp.Fields("BID").Value = UpgradeSupport.pubWID
                End If
                adotmp.Fields("PID").Value = UpgradeSupport.GLBPID
                adotmp.Fields("CID").Value = lRid
                adotmp.Fields("RegningGuid").Value = CreateGuid()
                adotmp.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                adotmp.Fields("BehForm").Value = GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                If RegnType = 4 Then
                    If IsDate(cboYrkeVedtakDato.Value) Then
                        adotmp.Fields("TilsagnDato").Value = cboYrkeVedtakDato.Value
                    End If
                    adotmp.Fields("Tenner").Value = BStr(txtYrkeTenner.Text)
                End If
        End Select
        ' This second block sets RefusjonOrto. RegnType 7 stores the item data of the chosen
        ' coverage entry. RegnType 18 stores 100 only when the chosen entry's item data is 100,
        ' and 0 for anything else. With no entry selected the column is left untouched.
        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2007, 0
                If RegnType = 7 And lstDekningsgrad.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex)
                End If
            Case OpusNInsuranceSystem.IS2008
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2009
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2010
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2011
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2012
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2013
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            Case OpusNInsuranceSystem.IS2014
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
            ' This case holds every InsuranceSystem value from 201501 upward, so a system added
            ' after IS2026 lands here without being listed.
            Case Is >= 201501
                If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                    adotmp.Fields("RefusjonOrto").Value = VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                End If
                If RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                    If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                        adotmp.Fields("RefusjonOrto").Value = 100
                    Else
                        adotmp.Fields("RefusjonOrto").Value = 0
                    End If
                End If
        End Select
        ' Approval and supplementary-application data exist only under IS2007, and their amounts
        ' are kept only for RegnType 7.
        If InsuranceSystem = OpusNInsuranceSystem.IS2007 Then
            If chkVedtakTilsagn.CheckState = CheckState.Checked Then
                adotmp.Fields("TilsagnDato").Value = cboDatoVedtakTilsagn.Value
                If RegnType = 7 Then adotmp.Fields("TilsagnBelop").Value = TilNull(txtAnbefaltBeløpTilsagn.Text)
            End If
            If chkTilleggssøknad.CheckState = CheckState.Checked Then
                adotmp.Fields("TilleggsSoknadDato").Value = cboDatoVedtakTilleggssøknad.Value
                If RegnType = 7 Then adotmp.Fields("TilleggsSoknadBelop").Value = TilNull(txtAnbefaltBeløpTilleggssøknad.Text)
            End If
            ' TimeHonTillegg counts secretaries: 0 with none, 1 with one, and 2 when the extra
            ' secretary is also checked. The extra box alone, without the first, still gives 0.
            If chkTimeMedEnSekretær.CheckState = CheckState.Checked Then
                adotmp.Fields("TimeHonTillegg").Value = 1
                If chkTimeMedEkstraSekretær.CheckState = CheckState.Checked Then
                    adotmp.Fields("TimeHonTillegg").Value = 2
                End If
            Else
                adotmp.Fields("TimeHonTillegg").Value = 0
            End If
        End If
        ' Sluttregning is written only when InsuranceSystem is 200801 or above. Without a partial
        ' settlement the number is 0, and the earlier-billed amount and date are null.
        If chkDeloppgjør.CheckState = CheckState.Checked Then
            adotmp.Fields("DelOppgjorNr").Value = TilNull(txtDeloppgjørNummer.Text)
            adotmp.Fields("DelOppgjorTidlFakturert").Value = TilNull(txtBeløpTidligereFakturert.Text)
            adotmp.Fields("DelOppgjorTidlDato").Value = cboDatoForrigeDeloppgjør.Value
            Select Case InsuranceSystem
                Case Is >= 200801
                    adotmp.Fields("Sluttregning").Value = chkSluttOppgjor.Checked
            End Select
        Else
            adotmp.Fields("DelOppgjorNr").Value = 0
            adotmp.Fields("DelOppgjorTidlFakturert").Value = System.DBNull.Value
            adotmp.Fields("DelOppgjorTidlDato").Value = System.DBNull.Value
            Select Case InsuranceSystem
                Case Is >= 200801
                    adotmp.Fields("Sluttregning").Value = 0
            End Select
        End If

        If _isOrthodontist Then
            adotmp.Fields("HenvisningsDato").Value = dtpHenvisningsDato.Value
        End If

        ' This runs after every year-specific block, so a non-empty hpr argument always wins over
        ' txtHPR. Under IS2007 it is the only place HPR gets set.
        If hpr <> "" Then
            adotmp.Fields("HPR").Value = hpr
        End If
        adotmp.Update()

        ' The new claim ID becomes the TVRID of every journal row below and appears in their
        ' texts, so it must be read before the recordset is closed.
        i = CInt(adotmp.Fields("ID").Value)

        ' Only the recordset is closed here; the transaction stays open on adoCon for the journal
        ' inserts.
        adotmp.Close()
        System.Windows.Forms.Application.DoEvents()

        ' A direct settlement writes two journal rows, both with TVRID set to the claim ID, while
        ' an ordinary claim writes one. A partial settlement changes the code and text but not the
        ' number of rows.
        If DirekteOppgjor Then
            If chkDeloppgjør.CheckState = CheckState.Checked Then
                strKode = "32001"
                ' The text shows m_Dekning as plain string conversion gives it, while the SQL
                ' values below swap the decimal comma for a point.
                strTekst = "Direkte deloppgjør " & txtDeloppgjørNummer.Text & ", ID " & i & ", kr " & m_Dekning
            Else
                strKode = "32000"
                strTekst = "Direkte oppgjør, ID " & i & ", kr " & m_Dekning
            End If
            ' Sixteen columns. The values appended below must stay in exactly this order, since
            ' the statement is built positionally.
            strSQL = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TVRID, BID, RID,User_ID, PID, Hon, FKHon, Fakturert, Status, InsuranceSystem) VALUES ("
            strSQL = strSQL & strKode & ", "
            strSQL = strSQL & "'" & sqlFix(strTekst) & "', "
            ' Fordeling holds the claim type as text.
            strSQL = strSQL & "'" & RegnType & "', "
            ' Debitering is 'F' when the exemption-card box for this claim type is checked and 'D'
            ' otherwise. The claim types that can be 'F' change by year; type 9 is absent from
            ' IS2014 to IS2023.
            Select Case InsuranceSystem
                Case OpusNInsuranceSystem.IS2007, 0
                    Select Case RegnType
                        Case 1, 9, 10, 11, 12
                            If chkFrikort(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2008
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2009
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2010
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2011
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2012
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2013
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2014
                    Select Case RegnType
                        Case 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2015, OpusNInsuranceSystem.IS2016, OpusNInsuranceSystem.IS2017,
                    OpusNInsuranceSystem.IS2018, OpusNInsuranceSystem.IS2019, OpusNInsuranceSystem.IS2020,
                    OpusNInsuranceSystem.IS2021, OpusNInsuranceSystem.IS2022, OpusNInsuranceSystem.IS2023
                    Select Case RegnType
                        Case 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2024, OpusNInsuranceSystem.IS2025, OpusNInsuranceSystem.IS2026
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
            End Select
            ' Only RegnType 7 puts a coverage value in Refusjon here. strRef keeps the matching
            ' percentage text from SettRefProsent for the second row's text and is empty
            ' otherwise.
            Select Case InsuranceSystem
                Case OpusNInsuranceSystem.IS2007, 0
                    If RegnType = 7 And lstDekningsgrad.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2008
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2009
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2010
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2011
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2012
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2013
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2014
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
                Case OpusNInsuranceSystem.IS2015, OpusNInsuranceSystem.IS2016, OpusNInsuranceSystem.IS2017,
                    OpusNInsuranceSystem.IS2018, OpusNInsuranceSystem.IS2019, OpusNInsuranceSystem.IS2020,
                    OpusNInsuranceSystem.IS2021, OpusNInsuranceSystem.IS2022, OpusNInsuranceSystem.IS2023,
                    OpusNInsuranceSystem.IS2024, OpusNInsuranceSystem.IS2025, OpusNInsuranceSystem.IS2026
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                        strRef = " " & SettRefProsent(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)) & "%"
                    Else
                        strSQL = strSQL & "NULL, "
                        strRef = ""
                    End If
            End Select
            ' Dato is today's date combined with the current time of day.
            strSQL = strSQL & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
            strSQL = strSQL & i & ", "
            If lBID > 0 Then
                strSQL = strSQL & lBID & ", "
            Else
                strSQL = strSQL & UpgradeSupport.pubWID & ", "
            End If
            strSQL = strSQL & lRid & ", "
            strSQL = strSQL & OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
            strSQL = strSQL & UpgradeSupport.GLBPID & ", "
            ' Hon and FKHon both carry the negated amount with the decimal comma replaced. Where
            ' the number converts with a decimal comma, 1250,5 becomes -1250.5 in the statement.
            strSQL = strSQL & Replace(-m_Dekning, ",", ".") & ", "
            strSQL = strSQL & Replace(-m_Dekning, ",", ".") & ", "
            ' This row is marked as invoiced (1), and the second row is not (0).
            strSQL = strSQL & 1 & ", "
            strSQL = strSQL & "'U', "
            strSQL = strSQL & (CInt(InsuranceSystem)) & ")"
            adoCon.Execute(strSQL)
            ' This lookup must run before the second insert and before the linking UPDATE, because
            ' both add rows whose TVRID equals the claim ID. At this point only the row just
            ' inserted matches.
            strSQL = "SELECT ID FROM Journal WHERE TVRID=" & i
            NyTrygdRegning = sqlGetNumber(strSQL, False, adoCon)

            ' The protected-name form from AddressProtection is used only in the texts for systems
            ' from 201501 onward. Older texts join surname and first name directly.
            strPatName = AddressProtection.GetPatientName(UpgradeSupport.objPas.PasENavn, UpgradeSupport.objPas.PasFNavn, UpgradeSupport.objPas.AddressProtection)
            If chkDeloppgjør.CheckState = CheckState.Checked Then
                strKode = "32001"
                Select Case InsuranceSystem
                    Case OpusNInsuranceSystem.IS2007, 0
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2008
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst08(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2009
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2010
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2011
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2012
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2013
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst13(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2014
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst14(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case Is >= 201501
                        strTekst = "Deloppgjør " & TilNull(txtDeloppgjørNummer.Text) & " - " & NoRefTypeLangTekst15(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & strPatName) & ", kr " & m_Dekning
                End Select
            Else
                strKode = "32000"
                Select Case InsuranceSystem
                    Case OpusNInsuranceSystem.IS2007, 0
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2008
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst08(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2009
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2010
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2011
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2012
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst09(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2013
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst13(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case OpusNInsuranceSystem.IS2014
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst14(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & UpgradeSupport.objPas.PasENavn) & ", " & UpgradeSupport.objPas.PasFNavn & ", kr " & m_Dekning
                    Case Is >= 201501
                        strTekst = "Oppgjør - " & NoRefTypeLangTekst15(RegnType) & strRef & ", ID " & i & " - fra " & (UpgradeSupport.objPas.Code1 & " " & strPatName) & ", kr " & m_Dekning
                End Select
            End If
            ' Fifteen columns. This row has no FKHon, so the values below must not include one.
            strSQL = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TVRID, BID, RID,User_ID, PID, Hon, Fakturert, Status, InsuranceSystem) values ("
            strSQL = strSQL & strKode & ", "
            strSQL = strSQL & "'" & sqlFix(strTekst) & "', "
            strSQL = strSQL & "'" & RegnType & "', "
            Select Case InsuranceSystem
                Case OpusNInsuranceSystem.IS2007, 0
                    Select Case RegnType
                        Case 1, 9, 10, 11, 12
                            If chkFrikort(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2008
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2009
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2010
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2011
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2012
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2013
                    Select Case RegnType
                        Case 9, 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case OpusNInsuranceSystem.IS2014
                    Select Case RegnType
                        Case 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
                Case Is >= 201501
                    Select Case RegnType
                        Case 11, 12, 18
                            If chkFrikort08(RegnType).CheckState = CheckState.Checked Then
                                strSQL = strSQL & "'F', "
                            Else
                                strSQL = strSQL & "'D', "
                            End If
                        Case Else
                            strSQL = strSQL & "'D', "
                    End Select
            End Select
            If RegnType = 7 And lstDekningsgrad.SelectedIndex > -1 Then
                strSQL = strSQL & VB6.GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex) & ", "
            Else
                strSQL = strSQL & "NULL, "
            End If
            strSQL = strSQL & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
            strSQL = strSQL & i & ", "
            If lBID > 0 Then
                strSQL = strSQL & lBID & ", "
            Else
                strSQL = strSQL & UpgradeSupport.pubWID & ", "
            End If
            strSQL = strSQL & lRid & ", "
            strSQL = strSQL & OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
            ' This row's PID comes from Svensk.FinnTVRPID(-32000), not from GLBPID as in the first
            ' row.
            strSQL = strSQL & Svensk.FinnTVRPID(-32000) & ", "
            ' The positive amount balances the first row's negative Hon. With m_Dekning 1000 the
            ' two rows hold -1000 and 1000, summing to 0.
            strSQL = strSQL & Replace(m_Dekning, ",", ".") & ", "
            strSQL = strSQL & 0 & ", "
            strSQL = strSQL & "'U', "
            strSQL = strSQL & (CInt(InsuranceSystem)) & ")"
            adoCon.Execute(strSQL)

            System.Windows.Forms.Application.DoEvents()
        Else
            ' An ordinary claim writes a single journal row with code 22400.
            strKode = CStr(22400)
            If chkDeloppgjør.CheckState = CheckState.Checked Then
                strTekst = "Delregning " & txtDeloppgjørNummer.Text & ", ID " & i & ", kr " & m_Dekning
            Else
                strTekst = "Regning, ID " & i & ", kr " & m_Dekning
            End If
            ' Fifteen columns. The amount goes to FKHon1 only, and Hon is not set on this row.
            strSQL = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TVRID, BID, RID,User_ID, PID, FKHon1, Fakturert, Status, InsuranceSystem) VALUES ("
            strSQL = strSQL & strKode & ", "
            strSQL = strSQL & "'" & sqlFix(strTekst) & "', "
            strSQL = strSQL & "'" & RegnType & "', "
            ' Debitering is written as an empty string for ordinary claims.
            strSQL = strSQL & "'" & "', "
            ' Unlike the direct-settlement rows, RegnType 18 here gets 100 or 0, matching what was
            ' stored in RefusjonOrto on the claim row.
            Select Case InsuranceSystem
                Case OpusNInsuranceSystem.IS2007, 0
                    If RegnType = 7 And lstDekningsgrad.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex) & ", "
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2008
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2009
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2010
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2011
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2012
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2013
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case OpusNInsuranceSystem.IS2014
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
                Case Is >= 201501
                    If RegnType = 7 And lstDekningsgrad08.SelectedIndex > -1 Then
                        strSQL = strSQL & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex) & ", "
                    ElseIf RegnType = 18 And lstDekningsgrad08F.SelectedIndex > -1 Then
                        If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                            strSQL = strSQL & "100" & ", "
                        Else
                            strSQL = strSQL & "0" & ", "
                        End If
                    Else
                        strSQL = strSQL & "NULL, "
                    End If
            End Select
            strSQL = strSQL & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
            strSQL = strSQL & i & ", "
            If lBID > 0 Then
                strSQL = strSQL & lBID & ", "
            Else
                strSQL = strSQL & UpgradeSupport.pubWID & ", "
            End If
            strSQL = strSQL & lRid & ", "
            strSQL = strSQL & OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
            strSQL = strSQL & UpgradeSupport.GLBPID & ", "
            strSQL = strSQL & Replace(-m_Dekning, ",", ".") & ", "
            strSQL = strSQL & 0 & ", "
            strSQL = strSQL & "'U', "
            strSQL = strSQL & (CInt(InsuranceSystem)) & ")"
            adoCon.Execute(strSQL)
            ' Same ordering rule as in the direct branch: this lookup must come before the UPDATE
            ' that tags the selected entries.
            strSQL = "SELECT ID FROM Journal WHERE TVRID=" & i
            NyTrygdRegning = sqlGetNumber(strSQL, False, adoCon)

            System.Windows.Forms.Application.DoEvents()
        End If

        ' Oppdaterer valgte journalposter med TVR-nummeret
        strTekst = ""
        ' Column 1 holds "+" for a marked row and column 0 holds its journal ID. The IDs are
        ' joined with ", " between them, so marked IDs 12 and 15 give "12, 15".
        For iRad = 0 To arrGrid.UpperBound - 1
            If arrGrid(iRad, 1) = "+" Then
                If bKomma Then
                    strTekst = strTekst & ", "
                Else
                    bKomma = True
                End If
                strTekst = strTekst & arrGrid(iRad, 0)
            End If
        Next
        ' With no marked row the list is empty and the query reads "ID IN()".
        strSQL = "SELECT COUNT(*) FROM Journal WHERE TVRID IS NOT NULL AND ID IN(" & strTekst & ")"
        ' This check runs inside the open transaction. If any marked entry already has a TVRID,
        ' the claim and every journal row written above are rolled back and 0 is returned, so an
        ' entry already on a claim is not taken again.
        If sqlGetNumber(strSQL, False, adoCon) > 0 Then
            UserMessage.ShowWarning(Me, "En eller flere av journalpostene er allerede tatt med på regning/oppgjør" & vbCrLf & "Regning/oppgjør avbrytes og data leses inn på nytt")
            NyTrygdRegning = 0
            adoCon.RollbackTrans()
        Else
            ' A lookup result of 0 means the journal row could not be found, so the whole claim is
            ' rolled back.
            If NyTrygdRegning = 0 Then
                UserMessage.ShowWarning(Me, "Oppretting av regning/oppgjør mislyktes" & vbCrLf & "Data leses inn på nytt")
                adoCon.RollbackTrans()
            Else
                ' Linking happens last and only on this path, directly before the commit.
                strSQL = "UPDATE Journal SET TVRID = " & i & " WHERE ID IN(" & strTekst & ")"
                adoCon.Execute(strSQL)

                adoCon.CommitTrans()
            End If
        End If

        ' These form fields are cleared only for IS2008 and IS2009, and this also happens after a
        ' rollback.
        If InsuranceSystem = OpusNInsuranceSystem.IS2008 _
           Or InsuranceSystem = OpusNInsuranceSystem.IS2009 Then
            txtDiagnose.Text = ""
            txtICD10.Text = ""
            txtHPR.Text = ""
            If optDirekteGiro(0).Checked = True Then
                optDirekteGiro(0).Checked = False
            End If
            If optDirekteGiro(1).Checked = True Then
                optDirekteGiro(1).Checked = False
            End If
        End If

        adoCon.Close()
        adoCon = Nothing
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.Default

        ' The refresh also runs after either warning, so the forms show the rolled-back state.
        OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)

        Exit Function

ErrorHandler:
        ErrMod.VisErr("frmNOTrygdRegning.NyTrygdRegning")
        ' Resume Next lets the rollback and close go ahead even when the connection or transaction
        ' was never opened or has already ended. The caller always gets 0 from this path, after
        ' VisErr has reported the error.
        On Error Resume Next
        adoCon.RollbackTrans()
        adoCon.Close()
        adoCon = Nothing
        NyTrygdRegning = 0
        Cursor.Current = Cursors.Default
    End Function

	''' <summary>
	''' The search window returns its pick through the global GLBLong. The old value is saved so a
	''' change can be read as a selection, then restored so callers relying on GLBLong keep their
	''' value.
	''' </summary>
	Private Sub cmdForrigeTannlege_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForrigeTannlege.Click
		Dim saveGLBLong As Integer
        saveGLBLong = GLBLong

        Call OpenSearchWindow(eventSender, OPUS.Data.Main.ActorType.Tannlege, False, False, Nothing)
		' An unchanged GLBLong means the search was closed without a pick, and the dentist fields
		' are left alone.
		If saveGLBLong <> GLBLong Then
			HentTL(GLBLong)
		End If
        GLBLong = saveGLBLong
	End Sub

	Private Sub cmdGetEgenandelTK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetEgenandelTK.Click
		Dim saveGLBLong As Integer
        saveGLBLong = GLBLong

        ' Same save-and-restore of GLBLong as the dentist search, here for the company health
        ' insurance fund that pays the patient's share.
        Call OpenSearchWindow(eventSender, OPUS.Data.Main.ActorType.Firmakasse, False, False, Nothing)
		If saveGLBLong <> GLBLong Then
			HentTK(GLBLong)
		End If
        GLBLong = saveGLBLong
	End Sub
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' Captured before the bulk loop, which reloads the form once per date.
		Dim HPRNumber As String = txtHPR.Text
		' And evaluates both sides. A checked partial-settlement box with a non-numeric number is
		' stopped here, before any claim is made.
		If chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked And IsNumeric(txtDeloppgjørNummer.Text) = False Then
			Call OPUS.UI.General.UserMessage.ShowWarning(Me, "Du må angi et tall i feltet for deloppgjørsnummer")
		Else
			
			' RegnID 0 means the form is creating claims. Any positive value means it is editing
			' that existing claim, which OK updates and never prints.
			If RegnID = 0 Then
				If DirekteOppgjor = True Then
                    If lstDato.Items.Count > 0 Then
                        If Stopp = False Then
                            ' Bulk mode makes one claim per treatment date. Each pass takes the
                            ' first date in lstDato, reloads the form for it, saves and prints,
                            ' then rebuilds the list. The loop only ends once that rebuild leaves
                            ' lstDato empty, so every pass must settle the date it took.
                            While lstDato.Items.Count > 0
                                lstDato.SelectedIndex = 0
                                ' Reset on every pass so the reload and NyTrygdRegning treat this
                                ' date as a new claim, not the one saved in the previous pass.
                                RegnID = 0

                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2012
                                        VisData12(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2013
                                        VisData13(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2014
                                        VisData14(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2015
                                        VisData15(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2016
                                        VisData16(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2017
                                        VisData17(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        VisData18(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2019
                                        VisData19(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        VisData20(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2021
                                        VisData21(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2022
                                        VisData22(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2023
                                        VisData23(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2024
                                        VisData24(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2025
                                        VisData25(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        VisData26(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Else
                                        ' Every system not listed above, including those before
                                        ' 2012, is loaded with the 2009 routine.
                                        VisData09(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                End Select
                                ' Lets the reloaded fields paint before the claim is built from
                                ' them. This also runs any other queued window messages in the
                                ' middle of the loop.
                                System.Windows.Forms.Application.DoEvents()
                                ' The per-date reload can leave the HPR box empty. The number
                                ' present when OK was pressed is then put back, so every claim in
                                ' the batch carries it.
                                If String.IsNullOrWhiteSpace(txtHPR.Text) Then txtHPR.Text = HPRNumber

                                ' The bulk path passes m_Fordeling and the selected date. The
                                ' single-claim paths below pass m_RegnType and empty strings
                                ' instead.
                                RegnID = NyTrygdRegning(m_Fordeling, lstDato.SelectedItem.ToString, txtHPR.Text)
                                ' Only a positive ID is printed. Zero or less means no claim was
                                ' created for this date, but the loop still moves on.
                                If RegnID > 0 Then
                                    ' Unknown, IS2007 and IS2008 have no case here, so bulk claims
                                    ' under those systems are saved but not printed. IS2009 and
                                    ' IS2010 share the 2009 form.
                                    Select Case InsuranceSystem
                                        Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010
                                            Call Norsk.SkrivNoTrygdRegning09(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2011
                                            Call Norsk.SkrivNoTrygdRegning11(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2012
                                            Call Norsk.SkrivNoTrygdRegning12(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2013
                                            Call Norsk.SkrivNoTrygdRegning13(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2014
                                            Call Norsk.SkrivNoTrygdRegning14(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2015
                                            Call Norsk.SkrivNoTrygdRegning15(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2016
                                            Call Norsk.SkrivNoTrygdRegning16(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2017
                                            Call Norsk.SkrivNoTrygdRegning17(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2018
                                            Call Norsk.SkrivNoTrygdRegning18(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2019
                                            Call Norsk.SkrivNoTrygdRegning19(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2020
                                            Call Norsk.SkrivNoTrygdRegning20(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2021
                                            Call Norsk.SkrivNoTrygdRegning21(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2022
                                            Call Norsk.SkrivNoTrygdRegning22(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2023
                                            Call Norsk.SkrivNoTrygdRegning23(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2024
                                            Call Norsk.SkrivNoTrygdRegning24(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2025
                                            Call Norsk.SkrivNoTrygdRegning25(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2026
                                            Call Norsk.SkrivNoTrygdRegning26(RegnID, True, False, "")
                                    End Select
                                End If

                                ' The date list is rebuilt with the builder for the system's year
                                ' group: 2014–2019, 2020–2026, or the 2009 builder for all others.
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2014, Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018, Norsk.OpusNInsuranceSystem.IS2019
                                        VisDatoer14(m_Fordeling, UseFrikort, "", True)
                                    Case Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                                        VisDatoer14and20(m_Fordeling, UseFrikort, "")
                                    Case Else
                                        VisDatoer09(m_Fordeling, UseFrikort, "")
                                End Select
                                System.Windows.Forms.Application.DoEvents()
                            End While

                            ' Back to 0 after the batch so the form stays in create mode. The next
                            ' OK then makes new claims instead of updating the last one, and Print
                            ' warns that there is nothing to print.
                            RegnID = 0

                            ' Refreshes the unsettled distribution for the application so the
                            ' claims just made drop out of it.
                            Call VisIkkeOppgjortFordeling(SoknID)
                        End If
                    Else
                        If Stopp = False Then
                            ' With direct settlement but no dates listed, a single claim is made
                            ' from m_RegnType with no date and no HPR number.
                            RegnID = NyTrygdRegning(m_RegnType, "", "")
                            If RegnID > 0 Then
                                Select Case InsuranceSystem
                                    ' For Unknown and IS2007 under direct settlement, only the
                                    ' types in this list are printed. Other types are saved
                                    ' without a printout.
                                    Case Norsk.OpusNInsuranceSystem.Unknown, Norsk.OpusNInsuranceSystem.IS2007
                                        If DirekteOppgjor = True Then
                                            Select Case m_RegnType
                                                Case 1, 9, 10, 11, 12
                                                    Call Norsk.SkrivNoTrygdRegning(RegnID, True)
                                            End Select
                                        Else
                                            Call Norsk.SkrivNoTrygdRegning(RegnID, True)
                                        End If
                                    Case Norsk.OpusNInsuranceSystem.IS2008
                                        Call Norsk.SkrivNoTrygdRegning08(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        Call Norsk.SkrivNoTrygdRegning09(RegnID, True, False, "")
                                    ' IS2010 uses the 2009 claim form.
                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        Call Norsk.SkrivNoTrygdRegning09(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        Call Norsk.SkrivNoTrygdRegning11(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2012
                                        Call Norsk.SkrivNoTrygdRegning12(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2013
                                        Call Norsk.SkrivNoTrygdRegning13(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2014
                                        Call Norsk.SkrivNoTrygdRegning14(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2015
                                        Call Norsk.SkrivNoTrygdRegning15(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2016
                                        Call Norsk.SkrivNoTrygdRegning16(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2017
                                        Call Norsk.SkrivNoTrygdRegning17(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        Call Norsk.SkrivNoTrygdRegning18(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2019
                                        Call Norsk.SkrivNoTrygdRegning19(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        Call Norsk.SkrivNoTrygdRegning20(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2021
                                        Call Norsk.SkrivNoTrygdRegning21(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2022
                                        Call Norsk.SkrivNoTrygdRegning22(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2023
                                        Call Norsk.SkrivNoTrygdRegning23(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2024
                                        Call Norsk.SkrivNoTrygdRegning24(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2025
                                        Call Norsk.SkrivNoTrygdRegning25(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        Call Norsk.SkrivNoTrygdRegning26(RegnID, True, False, "")
                                End Select
                            End If

                            ' Reset as in the bulk path, so a second OK creates another claim
                            ' rather than editing this one.
                            RegnID = 0

                            Call VisIkkeOppgjortFordeling(SoknID)
                        End If
                    End If
				Else
					If Stopp = False Then
                        RegnID = NyTrygdRegning(m_RegnType, "", "")
                        If RegnID > 0 Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.Unknown, Norsk.OpusNInsuranceSystem.IS2007
                                    If DirekteOppgjor = True Then
                                        Select Case m_RegnType
                                            Case 1, 9, 10, 11, 12
                                                Call Norsk.SkrivNoTrygdRegning(RegnID, True)
                                        End Select
                                    Else
                                        Call Norsk.SkrivNoTrygdRegning(RegnID, True)
                                    End If
                                Case Norsk.OpusNInsuranceSystem.IS2008
                                    Call Norsk.SkrivNoTrygdRegning08(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2009
                                    Call Norsk.SkrivNoTrygdRegning09(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2010
                                    Call Norsk.SkrivNoTrygdRegning09(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2011
                                    Call Norsk.SkrivNoTrygdRegning11(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2012
                                    Call Norsk.SkrivNoTrygdRegning12(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2013
                                    Call Norsk.SkrivNoTrygdRegning13(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2014
                                    Call Norsk.SkrivNoTrygdRegning14(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2015
                                    Call Norsk.SkrivNoTrygdRegning15(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2016
                                    Call Norsk.SkrivNoTrygdRegning16(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2017
                                    Call Norsk.SkrivNoTrygdRegning17(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2018
                                    Call Norsk.SkrivNoTrygdRegning18(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2019
                                    Call Norsk.SkrivNoTrygdRegning19(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2020
                                    Call Norsk.SkrivNoTrygdRegning20(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2021
                                    Call Norsk.SkrivNoTrygdRegning21(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2022
                                    Call Norsk.SkrivNoTrygdRegning22(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2023
                                    Call Norsk.SkrivNoTrygdRegning23(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2024
                                    Call Norsk.SkrivNoTrygdRegning24(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2025
                                    Call Norsk.SkrivNoTrygdRegning25(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2026
                                    Call Norsk.SkrivNoTrygdRegning26(RegnID, True, False, "")
                            End Select
                        End If

                        RegnID = 0

                        Call VisIkkeOppgjortFordeling(SoknID)
                    End If
				End If
			Else
				' An existing claim is only updated here. Printing it again is left to the Print
				' button.
				If Stopp = False Then
					Call OppdaterTrygdRegning(m_RegnType, RegnID)
				End If
			End If
		End If
	End Sub

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		
		' Every save path resets RegnID to 0, so this is only positive when the form was opened on
		' an existing claim.
		If RegnID > 0 Then
			Select Case InsuranceSystem
				' Unknown and IS2007 use the two-argument print routine. Every later system gets
				' True as its third argument here, while the save paths pass False.
				Case Norsk.OpusNInsuranceSystem.Unknown, Norsk.OpusNInsuranceSystem.IS2007
					Call Norsk.SkrivNoTrygdRegning(RegnID, True)
				Case Norsk.OpusNInsuranceSystem.IS2008
					Call Norsk.SkrivNoTrygdRegning08(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2009
					Call Norsk.SkrivNoTrygdRegning09(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2010
					Call Norsk.SkrivNoTrygdRegning09(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2011
					Call Norsk.SkrivNoTrygdRegning11(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2012
					Call Norsk.SkrivNoTrygdRegning12(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2013
					Call Norsk.SkrivNoTrygdRegning13(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2014
					Call Norsk.SkrivNoTrygdRegning14(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2015
					Call Norsk.SkrivNoTrygdRegning15(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2016
					Call Norsk.SkrivNoTrygdRegning16(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2017
					Call Norsk.SkrivNoTrygdRegning17(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2018
					Call Norsk.SkrivNoTrygdRegning18(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2019
					Call Norsk.SkrivNoTrygdRegning19(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2020
					Call Norsk.SkrivNoTrygdRegning20(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2021
					Call Norsk.SkrivNoTrygdRegning21(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2022
					Call Norsk.SkrivNoTrygdRegning22(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2023
					Call Norsk.SkrivNoTrygdRegning23(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2024
					Call Norsk.SkrivNoTrygdRegning24(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2025
					Call Norsk.SkrivNoTrygdRegning25(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2026
					Call Norsk.SkrivNoTrygdRegning26(RegnID, True, True, "")
			End Select
		Else
            Call OPUS.UI.General.UserMessage.ShowWarning(Me, "Intet å skrive ut")
		End If
	End Sub
  ''' <summary>
  ''' m_IkkeTaMed holds the IDs of lines left out of the claim, keyed by the ID as text.
  ''' </summary>
  Private Sub OppdaterIkkeTaMed(ByVal ID As Integer, ByVal add As Boolean)
    On Error GoTo FError

    If add = True Then
      m_IkkeTaMed.Add(ID, CType(ID, String))

      ' When every grid row is excluded, the user is only informed. The ID stays in the
      ' collection.
      If m_IkkeTaMed.Count = CType(TDBGrid, C1.Win.C1TrueDBGrid.BaseGrid.Frame).RowCount Then
        UserMessage.ShowInformation("Minst 1 linje må være valgt!")
      End If
    Else
      m_IkkeTaMed.Remove(CType(ID, String))
    End If

    Exit Sub

FError:

    ' Error 457 comes from adding an ID that is already excluded, and that repeat add is ignored.
    Select Case Err.Number
      Case 457
        Exit Sub
    End Select
  End Sub

  Private Sub TDBGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDBGrid.DoubleClick
    ' From 2009 on, with direct settlement, a row with an empty column 12 cannot be switched off,
    ' so the handler stops before any toggle or recalculation.
    If InsuranceSystem > Norsk.OpusNInsuranceSystem.IS2008 AndAlso DirekteOppgjor Then
      TDBGrid.Row = TDBGrid.DestinationRow
      If CStr(DataKonv.IkkeNull(TDBGrid.Columns(12).Value)) = "" Then
        UserMessage.ShowInformation("Det er ikke mulig å slå av linjer når elektronisk innsending benyttes.")
        Exit Sub
      End If
    End If

    ' When RegnID is above zero, lines are never toggled or recalculated here.
    If RegnID > 0 Then Exit Sub
    If IsNumeric(TDBGrid.DestinationRow) Then
      TDBGrid.Row = TDBGrid.DestinationRow
      ' Column 0 holds the line ID that is used as the key in m_IkkeTaMed.
      Dim regtype As Integer = CInt(DataKonv.IkkeNullTall(TDBGrid.Columns(0).Value))
      Dim doHide As Boolean
      'sett/slå av linjer
      If TDBGrid.Columns(1).Value = "+" Then
        doHide = True
      Else
        doHide = False
      End If

      OppdaterIkkeTaMed(regtype, doHide)
    End If

    ' IS2009 to IS2011 share the 2009 calculation. From 2012 each year has its own VisData
    ' routine.
    Select Case InsuranceSystem
      Case 0, Norsk.OpusNInsuranceSystem.IS2007
        VisData(m_RegnType)
      Case Norsk.OpusNInsuranceSystem.IS2008
        VisData08(m_RegnType)
      Case Norsk.OpusNInsuranceSystem.IS2009
        ' With direct settlement the selected date in lstDato is passed on, so an item must be
        ' selected there or ToString fails.
        If DirekteOppgjor Then
          VisData09(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData09(m_RegnType, InsuranceSystem, "", False)
        End If
        ' DoEvents lets the grid repaint with the recalculated values before the handler
        ' continues.
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2010
        If DirekteOppgjor Then
          VisData09(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData09(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2011
        If DirekteOppgjor Then
          VisData09(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData09(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2012
        If DirekteOppgjor Then
          VisData12(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData12(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2013
        If DirekteOppgjor Then
          VisData13(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData13(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2014
        If DirekteOppgjor Then
          VisData14(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData14(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2015
        If DirekteOppgjor Then
          VisData15(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData15(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2016
        If DirekteOppgjor Then
          VisData16(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData16(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2017
        If DirekteOppgjor Then
          VisData17(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData17(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2018
        If DirekteOppgjor Then
          VisData18(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData18(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2019
        If DirekteOppgjor Then
          VisData19(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData19(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2020
        If DirekteOppgjor Then
          VisData20(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData20(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2021
        If DirekteOppgjor Then
          VisData21(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData21(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2022
        If DirekteOppgjor Then
          VisData22(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData22(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2023
        If DirekteOppgjor Then
          VisData23(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData23(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2024
        If DirekteOppgjor Then
          VisData24(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData24(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2025
        If DirekteOppgjor Then
          VisData25(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData25(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
      Case Norsk.OpusNInsuranceSystem.IS2026
        If DirekteOppgjor Then
          VisData26(m_RegnType, InsuranceSystem, lstDato.SelectedItem.ToString, False)
        Else
          VisData26(m_RegnType, InsuranceSystem, "", False)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Select


    ' The EEA check runs only for claims without direct settlement.
    If DirekteOppgjor = False Then
      'Hvis dette systemet benyttes må vi ta en sjekk mot innsendelse mot EØS-land:
      Me.ApplyEeaSettlementCheck()
    End If
  End Sub

  ''' <summary>
  ''' Lays out the form for the 2008 to 2012 rules. Values are reset only for those years, and any
  ''' other system keeps its current values.
  ''' </summary>
  Private Sub InitForm08()
    Select Case InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2008
        Me.ResetValues08()
      Case Norsk.OpusNInsuranceSystem.IS2009
        Me.ResetValues09()
      Case Norsk.OpusNInsuranceSystem.IS2010
        Me.ResetValues09()
      Case Norsk.OpusNInsuranceSystem.IS2011
        Me.ResetValues09()
      Case Norsk.OpusNInsuranceSystem.IS2012
        Me.ResetValues09()
    End Select
    Frame1.Height = 107
    Me.chkNyPasient.Visible = False
    Line4.Visible = False
    Me.lblTidlKommune.Visible = False
    Me.txtTidlKommune.Visible = False
    Me.cmdTidlKommune.Visible = False
    Me.Line12.Visible = False
    Me.lblForrigeTannlege.Visible = False
    Me.txtForrigeTannlege.Visible = False
    Me.cmdForrigeTannlege.Visible = False
    ' The own-share controls take the diagnosis row's old position before the diagnosis row moves
    ' up into the former municipality row. Reversing the order would place both rows at the same
    ' height.
    Me.lblEgenandelDato.Top = Me.lblDiagnose.Top
    Me.lblEgenandelTK.Top = Me.lblDiagnose.Top
    Me.cmdGetEgenandelTK.Top = Me.cmdGetICD10.Top
    Me.cboEgenandelDato.Top = Me.txtDiagnose.Top
    Me.txtEgenandelTK.Top = Me.txtDiagnose.Top
    Me.lblDiagnose.Top = Me.lblTidlKommune.Top
    Me.lblICD10.Top = Me.lblTidlKommune.Top
    Me.txtDiagnose.Top = Me.txtTidlKommune.Top
    Me.txtICD10.Top = Me.txtTidlKommune.Top
    Me.cmdGetICD10.Top = Me.cmdTidlKommune.Top
    Me.lblTidlKommune.Visible = False
    Me.lblForrigeTannlege.Left = 840
    Me.txtForrigeTannlege.Left = 780
    Me.txtForrigeTannlege.Width = 6195
    Me.lblEgenandelDato.Visible = True
    Me.Line15.Visible = True
    Me.lblEgenandelTK.Visible = True
    Me.txtEgenandelTK.Visible = True
    Me.cmdGetEgenandelTK.Visible = True
    Me.lblDiagnose.Visible = True
    Me.txtDiagnose.Visible = True
    Me.lblICD10.Visible = True
    Me.txtICD10.Visible = True
    Me.cmdGetICD10.Visible = True
    Me.Frame8.Visible = True
    ' Frame8 takes the place of the hidden Frame6.
    Me.Frame8.Top = Me.Frame6.Top
    Me.Frame8.Left = Me.Frame6.Left
    Me.Frame9.Left = Me.Frame6.Left
    ' Frame9 is stacked 4 units below Frame8 and shown only without direct settlement. Otherwise
    ' its top and visibility stay unchanged.
    If DirekteOppgjor = False Then
      Me.Frame9.Top = Me.Frame8.Top + Me.Frame8.Height + 4
      Me.Frame9.Visible = True
    End If
    Me.Frame4.Visible = False
    Me.Frame6.Visible = False
    Me.lstDekningsgrad08.Visible = False
    Me.lstDekningsgrad08F.Visible = False
    Me.Line10.Visible = False
    Me.Line11.Visible = False
    Me.Line13.Visible = False
    Me.Label3.Visible = False
    Me.Label4.Visible = False
    Me.txtAnbefaltBeløpTilsagn.Visible = False
    Me.txtAnbefaltBeløpTilleggssøknad.Visible = False

    Me.lblSum2.Visible = True
    Me.lblSum2.Text = "Sum honorar"
    Me.txtSum2.Visible = True
    Me.lblSum3.Visible = True
    Me.lblSum3.Text = "Sum refusjon"
    Me.txtSum3.Visible = True
    Me.lblSum4.Visible = True
    Me.lblSum4.Text = "Sum egenandel"
    Me.txtSum4.Visible = True
    Me.Line8.Visible = False
    Me.Line2.Visible = False
    Me.Line9.Visible = False
    Me.lblFakturaForrigeDeloppgjør.Visible = False
    Me.cboDatoForrigeDeloppgjør.Visible = False
    Me.lblTidligereFakturert.Visible = False
    Me.txtBeløpTidligereFakturert.Visible = False
    Me.chkSluttOppgjor.Visible = True
    If InsuranceSystem >= Norsk.OpusNInsuranceSystem.IS2009 Then
      Me.lblBehForm.Visible = True
      Me.cboBehForm.Visible = True
      Me.lblSykdomslistepunkt.Visible = True
      Me.txtSykdomslistepunkt.Visible = True
      Me.FillNoBehForm(Norsk.OpusNRefType14.Ingen)
    End If

    ' The age is counted by calendar year only. A patient who turns 21 later this year already
    ' gets option 1, while a patient who is 20 or younger by year gets option 0. If the birth date
    ' is not a valid date, neither option is changed.
    If IsDate(objPas.PasFDato) Then
      If Year(Now) - Year(objPas.PasFDato) < 21 Then
        Me.optRettighet(0).Checked = True
      Else
        Me.optRettighet(1).Checked = True
      End If
    End If

  End Sub

  ''' <summary>
  ''' Lays out the form for the 2013 rules. It matches InitForm08 except where noted, and values are
  ''' reset only under IS2013.
  ''' </summary>
  Private Sub InitForm13()
    Select Case InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2013
        Me.ResetValues13()
    End Select
    Frame1.Height = 107
    Me.chkNyPasient.Visible = False
    Line4.Visible = False
    Me.lblTidlKommune.Visible = False
    Me.txtTidlKommune.Visible = False
    Me.cmdTidlKommune.Visible = False
    Me.Line12.Visible = False
    Me.lblForrigeTannlege.Visible = False
    Me.txtForrigeTannlege.Visible = False
    Me.cmdForrigeTannlege.Visible = False
    Me.lblEgenandelDato.Top = Me.lblDiagnose.Top
    Me.lblEgenandelTK.Top = Me.lblDiagnose.Top
    Me.cmdGetEgenandelTK.Top = Me.cmdGetICD10.Top
    Me.cboEgenandelDato.Top = Me.txtDiagnose.Top
    Me.txtEgenandelTK.Top = Me.txtDiagnose.Top
    Me.lblDiagnose.Top = Me.lblTidlKommune.Top
    Me.lblICD10.Top = Me.lblTidlKommune.Top
    Me.txtDiagnose.Top = Me.txtTidlKommune.Top
    Me.txtICD10.Top = Me.txtTidlKommune.Top
    Me.cmdGetICD10.Top = Me.cmdTidlKommune.Top
    Me.lblTidlKommune.Visible = False
    Me.lblForrigeTannlege.Left = 840
    Me.txtForrigeTannlege.Left = 780
    Me.txtForrigeTannlege.Width = 6195
    Me.lblEgenandelDato.Visible = True
    Me.Line15.Visible = True
    Me.lblEgenandelTK.Visible = True
    Me.txtEgenandelTK.Visible = True
    Me.cmdGetEgenandelTK.Visible = True
    Me.lblDiagnose.Visible = True
    Me.txtDiagnose.Visible = True
    Me.lblICD10.Visible = True
    Me.txtICD10.Visible = True
    Me.cmdGetICD10.Visible = True
    Me.Frame8.Visible = True
    Me.Frame8.Top = Me.Frame6.Top
    Me.Frame8.Left = Me.Frame6.Left
    Me.frameYrke.Left = Me.Frame6.Left
    ' frameYrke is placed directly below Frame8 with no gap but is left hidden here.
    Me.frameYrke.Top = Me.Frame8.Top + Me.Frame8.Height
    Me.frameYrke.Visible = False
    txtYrkeTenner.TextAlign = HorizontalAlignment.Left
    ' Only Frame9's left edge is set. Its top and visibility are left as they were.
    Me.Frame9.Left = Me.Frame6.Left
    Me.Frame4.Visible = False
    Me.Frame6.Visible = False
    Me.lstDekningsgrad08.Visible = False
    Me.lstDekningsgrad08F.Visible = False
    Me.Line10.Visible = False
    Me.Line11.Visible = False
    Me.Line13.Visible = False
    Me.Label3.Visible = False
    Me.Label4.Visible = False
    Me.txtAnbefaltBeløpTilsagn.Visible = False
    Me.txtAnbefaltBeløpTilleggssøknad.Visible = False


    Me.lblSum2.Visible = True
    Me.lblSum2.Text = "Sum honorar"
    Me.txtSum2.Visible = True
    Me.lblSum3.Visible = True
    Me.lblSum3.Text = "Sum refusjon"
    Me.txtSum3.Visible = True
    Me.lblSum4.Visible = True
    Me.lblSum4.Text = "Sum egenandel"
    Me.txtSum4.Visible = True
    Me.Line8.Visible = False
    Me.Line2.Visible = False
    Me.Line9.Visible = False
    Me.lblFakturaForrigeDeloppgjør.Visible = False
    Me.cboDatoForrigeDeloppgjør.Visible = False
    Me.lblTidligereFakturert.Visible = False
    Me.txtBeløpTidligereFakturert.Visible = False
    Me.chkSluttOppgjor.Visible = True
    ' Under this layout, partial settlement cannot be toggled by the user, so its handler does not
    ' change whether final settlement is enabled from here.
    Me.chkDeloppgjør.Enabled = False
    If InsuranceSystem >= Norsk.OpusNInsuranceSystem.IS2009 Then
      Me.lblBehForm.Visible = True
      Me.cboBehForm.Visible = True
      Me.lblSykdomslistepunkt.Visible = True
      Me.txtSykdomslistepunkt.Visible = True
      Me.FillNoBehForm(Norsk.OpusNRefType14.Ingen)
    End If

    If IsDate(objPas.PasFDato) Then
      If Year(Now) - Year(objPas.PasFDato) < 21 Then
        Me.optRettighet(0).Checked = True
      Else
        Me.optRettighet(1).Checked = True
      End If
    End If

  End Sub

  ''' <summary>
  ''' Lays out the claim screen and sets the entitlement option. Only IS2014 gets ResetValues09
  ''' here. Other systems keep whatever optType08, coverage-list and BehForm state they already had.
  ''' </summary>
  Private Sub InitForm14()

    ' Any system other than IS2014 skips the reset, even though IS2009 to IS2013 still get the
    ' BehForm fields shown further down.
    Select Case Me.InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2014
        Call ResetValues09()
    End Select

    Me.Frame1.Height = 107 'Changed 43,71342,75
    ' The previous-municipality and previous-dentist rows are hidden, and their positions are
    ' reused below. The egenandel controls first take the diagnose row's Top, and only then do the
    ' diagnose and ICD10 controls move up to the TidlKommune row. Swapping those two groups would
    ' put both rows at the same height.
    Me.chkNyPasient.Visible = False
    Me.Line4.Visible = False
    Me.lblTidlKommune.Visible = False
    Me.txtTidlKommune.Visible = False
    Me.cmdTidlKommune.Visible = False
    Me.Line12.Visible = False
    Me.lblForrigeTannlege.Visible = False
    Me.txtForrigeTannlege.Visible = False
    Me.cmdForrigeTannlege.Visible = False

    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelDato.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelTK.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetKode2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetEgenandelTK.Top = Me.cmdGetICD10.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cboEgenandelDato2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cboEgenandelDato.Top = Me.txtDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtEgenandelTK2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtEgenandelTK.Top = Me.txtDiagnose.Top

    'UPGRADE_WARNING: Couldn't resolve default property of object lblDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblDiagnose.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object lblKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblICD10.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtDiagnose.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtICD10.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetICD10.Top = Me.cmdTidlKommune.Top

    Me.lblTidlKommune.Visible = False

    ' These controls are hidden at this point, so this Left and Width only show once something
    ' makes them visible.
    Me.lblForrigeTannlege.Left = 840
    Me.txtForrigeTannlege.Left = 780
    Me.txtForrigeTannlege.Width = 6195

    Me.lblEgenandelDato.Visible = True
    Me.Line15.Visible = True
    Me.lblEgenandelTK.Visible = True
    Me.txtEgenandelTK.Visible = True
    Me.cmdGetEgenandelTK.Visible = True
    Me.lblDiagnose.Visible = True
    Me.txtDiagnose.Visible = True
    Me.lblICD10.Visible = True
    Me.txtICD10.Visible = True
    Me.cmdGetICD10.Visible = True

    ' Frame8 takes Frame6's slot, and Frame6 is hidden below, so only one of them shows there.
    ' frameYrke stacks directly under Frame8 and must be placed after Frame8 has moved. For
    ' example, Top 120 and Height 90 put frameYrke at 210.
    Me.Frame8.Visible = True
    Me.Frame8.Top = Me.Frame6.Top
    Me.Frame8.Left = Me.Frame6.Left
    Me.frameYrke.Left = Me.Frame6.Left
    Me.frameYrke.Top = Me.Frame8.Top + Me.Frame8.Height
    Me.frameYrke.Visible = False
    Me.txtYrkeTenner.TextAlign = 0 '0 = left align, 1 = Right Align, 2 = Center
    Me.Frame9.Left = Me.Frame6.Left

    Dim hasDirekteOppgjor As Boolean = DirekteOppgjor

    Me.Frame4.Visible = False
    Me.Frame6.Visible = False

    Me.lstDekningsgrad08.Visible = False
    Me.lstDekningsgrad08F.Visible = False

    Me.Line10.Visible = False
    Me.Line11.Visible = False
    Me.Line13.Visible = False

    Me.Label3.Visible = False
    Me.Label4.Visible = False

    Me.txtAnbefaltBeløpTilsagn.Visible = False
    Me.txtAnbefaltBeløpTilleggssøknad.Visible = False

    ' The three sum boxes are relabelled as fee, refund and patient share regardless of the
    ' earlier captions.
    Me.lblSum2.Visible = True
    Me.lblSum2.Text = "Sum honorar"
    Me.txtSum2.Visible = True
    Me.lblSum3.Visible = True
    Me.lblSum3.Text = "Sum refusjon"
    Me.txtSum3.Visible = True
    Me.lblSum4.Visible = True
    Me.lblSum4.Text = "Sum egenandel"
    Me.txtSum4.Visible = True

    Me.Line8.Visible = False
    Me.Line2.Visible = False
    Me.Line9.Visible = False
    Me.lblFakturaForrigeDeloppgjør.Visible = False
    Me.cboDatoForrigeDeloppgjør.Visible = False
    Me.lblTidligereFakturert.Visible = False
    Me.txtBeløpTidligereFakturert.Visible = False

    ' The partial-settlement fields above are hidden and chkDeloppgjør is disabled, which leaves
    ' only the final-settlement checkbox usable.
    Me.chkSluttOppgjor.Visible = True
    Me.chkDeloppgjør.Enabled = False

    ' The treatment-form list is refilled with the Ingen reference type only after its controls
    ' are made visible. Systems outside this list leave the BehForm controls as the last reset
    ' left them.
    Select Case Me.InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012 _
         , Norsk.OpusNInsuranceSystem.IS2013, Norsk.OpusNInsuranceSystem.IS2014
        Me.lblBehForm.Visible = True
        Me.cboBehForm.Visible = True
        Me.lblSykdomslistepunkt.Visible = True
        Me.txtSykdomslistepunkt.Visible = True
        Call FillNoBehForm(Norsk.OpusNRefType14.Ingen)
    End Select

    ' If PasFDato is not a date, neither option is touched and the previous selection stays.
    If IsDate(objPas.PasFDato) Then
      ' Only calendar years are compared, not the birthday. A patient born on 31 December 2004
      ' counts as 21 on 1 January 2025 and gets optRettighet(1), although still 20.
      If DateAndTime.Year(Now) - DateAndTime.Year(objPas.PasFDato) < 21 Then
        Me.optRettighet(0).Checked = True
      Else
        Me.optRettighet(1).Checked = True
      End If
    End If

  End Sub

  ''' <summary>
  ''' Same layout as InitForm14. The reset runs only for IS2015 and IS2016, while the BehForm fields
  ''' are shown for IS2015 to IS2018.
  ''' </summary>
  Private Sub InitForm15()

    Select Case Me.InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016
        Call ResetValues09()
    End Select

    Me.Frame1.Height = 107 'Changed 43.71342
    Me.chkNyPasient.Visible = False
    Me.Line4.Visible = False
    Me.lblTidlKommune.Visible = False
    Me.txtTidlKommune.Visible = False
    Me.cmdTidlKommune.Visible = False
    Me.Line12.Visible = False
    Me.lblForrigeTannlege.Visible = False
    Me.txtForrigeTannlege.Visible = False
    Me.cmdForrigeTannlege.Visible = False

    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelDato.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelTK.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetKode2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetEgenandelTK.Top = Me.cmdGetICD10.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cboEgenandelDato2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cboEgenandelDato.Top = Me.txtDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtEgenandelTK2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtEgenandelTK.Top = Me.txtDiagnose.Top

    'UPGRADE_WARNING: Couldn't resolve default property of object lblDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblDiagnose.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object lblKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblICD10.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtDiagnose.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtICD10.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetICD10.Top = Me.cmdTidlKommune.Top

    Me.lblTidlKommune.Visible = False

    Me.lblForrigeTannlege.Left = 840
    Me.txtForrigeTannlege.Left = 780
    Me.txtForrigeTannlege.Width = 6195

    Me.lblEgenandelDato.Visible = True
    Me.Line15.Visible = True
    Me.lblEgenandelTK.Visible = True
    Me.txtEgenandelTK.Visible = True
    Me.cmdGetEgenandelTK.Visible = True
    Me.lblDiagnose.Visible = True
    Me.txtDiagnose.Visible = True
    Me.lblICD10.Visible = True
    Me.txtICD10.Visible = True
    Me.cmdGetICD10.Visible = True

    Me.Frame8.Visible = True
    Me.Frame8.Top = Me.Frame6.Top
    Me.Frame8.Left = Me.Frame6.Left
    Me.frameYrke.Left = Me.Frame6.Left
    Me.frameYrke.Top = Me.Frame8.Top + Me.Frame8.Height
    Me.frameYrke.Visible = False
    Me.txtYrkeTenner.TextAlign = 0 '0 = left align, 1 = Right Align, 2 = Center
    Me.Frame9.Left = Me.Frame6.Left

    Dim hasDirekteOppgjor = DirekteOppgjor

    Me.Frame4.Visible = False
    Me.Frame6.Visible = False

    Me.lstDekningsgrad08.Visible = False
    Me.lstDekningsgrad08F.Visible = False

    Me.Line10.Visible = False
    Me.Line11.Visible = False
    Me.Line13.Visible = False

    Me.Label3.Visible = False
    Me.Label4.Visible = False

    Me.txtAnbefaltBeløpTilsagn.Visible = False
    Me.txtAnbefaltBeløpTilleggssøknad.Visible = False

    Me.lblSum2.Visible = True
    Me.lblSum2.Text = "Sum honorar"
    Me.txtSum2.Visible = True
    Me.lblSum3.Visible = True
    Me.lblSum3.Text = "Sum refusjon"
    Me.txtSum3.Visible = True
    Me.lblSum4.Visible = True
    Me.lblSum4.Text = "Sum egenandel"
    Me.txtSum4.Visible = True

    Me.Line8.Visible = False
    Me.Line2.Visible = False
    Me.Line9.Visible = False
    Me.lblFakturaForrigeDeloppgjør.Visible = False
    Me.cboDatoForrigeDeloppgjør.Visible = False
    Me.lblTidligereFakturert.Visible = False
    Me.txtBeløpTidligereFakturert.Visible = False

    Me.chkSluttOppgjor.Visible = True
    Me.chkDeloppgjør.Enabled = False

    ' IS2017 and IS2018 reach this point without the reset above, so their optType08 and coverage
    ' lists keep their earlier state.
    Select Case Me.InsuranceSystem
      Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
        Me.lblBehForm.Visible = True
        Me.cboBehForm.Visible = True
        Me.lblSykdomslistepunkt.Visible = True
        Me.txtSykdomslistepunkt.Visible = True
        Call FillNoBehForm(Norsk.OpusNRefType14.Ingen)
    End Select

    ' Same calendar-year age rule as in InitForm14. An unparsable birth date leaves the selection
    ' unchanged.
    If IsDate(objPas.PasFDato) Then
      If DateAndTime.Year(Now) - DateAndTime.Year(objPas.PasFDato) < 21 Then
        Me.optRettighet(0).Checked = True
      Else
        Me.optRettighet(1).Checked = True
      End If
    End If

  End Sub

  ''' <summary>
  ''' Resets the values for the current insurance system, then applies a compact layout: Frame1 is
  ''' 85 high instead of 107, and Frame8 and Frame2 sit directly under Frame1. The BehForm fields
  ''' depend on the system value and DirekteOppgjor.
  ''' </summary>
  Private Sub InitForm17()

    'Make sure that all Values are in a good state
    Select Case Me.InsuranceSystem
      ' Each system has its own reset. An enum value not listed here gets no reset at all and runs
      ' the layout with its old option state.
      Case Norsk.OpusNInsuranceSystem.IS2008
        Call ResetValues08()
      Case Norsk.OpusNInsuranceSystem.IS2009 _
        , Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011 _
        , Norsk.OpusNInsuranceSystem.IS2012
        Call ResetValues09()
      Case Norsk.OpusNInsuranceSystem.IS2013
        Call ResetValues13()
      Case Norsk.OpusNInsuranceSystem.IS2014
        Call ResetValues14()
      Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018 _
            , Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022 _
            , Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024
        Call ResetValues15()
      Case Norsk.OpusNInsuranceSystem.IS2025
        Call ResetValues25()
      Case Norsk.OpusNInsuranceSystem.IS2026
        Call ResetValues26()
    End Select

    'Initialize Basic Values

    Me.Frame1.Height = 85 'Changed 43.71342
    Me.chkNyPasient.Visible = False
    Me.Line4.Visible = False
    Me.lblTidlKommune.Visible = False
    Me.txtTidlKommune.Visible = False
    Me.cmdTidlKommune.Visible = False
    Me.Line12.Visible = False
    Me.lblForrigeTannlege.Visible = False
    Me.txtForrigeTannlege.Visible = False
    Me.cmdForrigeTannlege.Visible = False

    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelDato.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object LabelEgenandel2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblEgenandelTK.Top = Me.lblDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetKode2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetEgenandelTK.Top = Me.cmdGetICD10.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cboEgenandelDato2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cboEgenandelDato.Top = Me.txtDiagnose.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtEgenandelTK2008.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtEgenandelTK.Top = Me.txtDiagnose.Top

    'UPGRADE_WARNING: Couldn't resolve default property of object lblDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblDiagnose.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object lblKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.lblICD10.Top = Me.lblTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtDiagnose.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object txtKode.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.txtICD10.Top = Me.txtTidlKommune.Top
    'UPGRADE_WARNING: Couldn't resolve default property of object cmdGetDiagnose.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
    Me.cmdGetICD10.Top = Me.cmdTidlKommune.Top

    Me.lblTidlKommune.Visible = False

    Me.lblForrigeTannlege.Left = 840
    Me.txtForrigeTannlege.Left = 780
    Me.txtForrigeTannlege.Width = 6195

    Me.lblEgenandelDato.Visible = True
    Me.Line15.Visible = True
    Me.lblEgenandelTK.Visible = True
    Me.txtEgenandelTK.Visible = True
    Me.cmdGetEgenandelTK.Visible = True
    Me.lblDiagnose.Visible = True
    Me.txtDiagnose.Visible = True
    Me.lblICD10.Visible = True
    Me.txtICD10.Visible = True
    Me.cmdGetICD10.Visible = True

    Me.Frame8.Visible = True
    ' Unlike InitForm14 and InitForm15, Frame8 goes directly below Frame1 rather than onto
    ' Frame6's position. This depends on Frame1.Height already being set to 85 above.
    Me.Frame8.Top = Me.Frame1.Top + Me.Frame1.Height 'Changed 43.71342
    Me.Frame8.Left = Me.Frame6.Left
    ' Frame2 must be aligned before gbMerknad is computed from it. gbMerknad starts at Frame2's
    ' bottom edge with Frame2's width. For example, Top 85 and Height 200 put gbMerknad at 285, 80
    ' high.
    Me.Frame2.Top = Me.Frame8.Top 'Changed 43.71342
    Me.gbMerknad.Left = Me.Frame2.Left
    Me.gbMerknad.Top = Me.Frame2.Top + Me.Frame2.Height
    Me.gbMerknad.Width = Me.Frame2.Width
    Me.gbMerknad.Height = 80
    Me.frameYrke.Left = Me.Frame6.Left
    Me.frameYrke.Top = Me.Frame8.Top + Me.Frame8.Height
    Me.frameYrke.Visible = False
    Me.txtYrkeTenner.TextAlign = 0 '0 = left align, 1 = Right Align, 2 = Center
    Me.Frame9.Left = Me.Frame6.Left

    Me.Frame4.Visible = False
    Me.Frame6.Visible = False

    Me.lstDekningsgrad08.Visible = False
    Me.lstDekningsgrad08F.Visible = False

    Me.Line10.Visible = False
    Me.Line11.Visible = False
    Me.Line13.Visible = False

    Me.Label3.Visible = False
    Me.Label4.Visible = False

    Me.txtAnbefaltBeløpTilsagn.Visible = False
    Me.txtAnbefaltBeløpTilleggssøknad.Visible = False

    Me.lblSum2.Visible = True
    Me.lblSum2.Text = "Sum honorar"
    Me.txtSum2.Visible = True
    Me.lblSum3.Visible = True
    Me.lblSum3.Text = "Sum refusjon"
    Me.txtSum3.Visible = True
    Me.lblSum4.Visible = True
    Me.lblSum4.Text = "Sum egenandel"
    Me.txtSum4.Visible = True

    Me.Line8.Visible = False
    Me.Line2.Visible = False
    Me.Line9.Visible = False
    Me.lblFakturaForrigeDeloppgjør.Visible = False
    Me.cboDatoForrigeDeloppgjør.Visible = False
    Me.lblTidligereFakturert.Visible = False
    Me.txtBeløpTidligereFakturert.Visible = False

    Me.chkSluttOppgjor.Visible = True
    Me.chkDeloppgjør.Enabled = False

    'Behandlingsform, henvisningsdato og sykdomslistepunkt
    If Me.InsuranceSystem >= 201501 AndAlso DirekteOppgjor Then
      ' Reached only when the numeric value of InsuranceSystem is at least 201501 and
      ' DirekteOppgjor is true. Otherwise these controls keep whatever visibility the reset gave
      ' them.
      Me.lblBehForm.Visible = True
      Me.cboBehForm.Visible = True
      Me.lblSykdomslistepunkt.Visible = True
      Me.txtSykdomslistepunkt.Visible = True
      ' AndAlso stops at the first False, so objWkr.KjOrt and objPas.KjOrt are read only when
      ' _isOrthodontist is set.
      If _isOrthodontist AndAlso objWkr.KjOrt AndAlso objPas.KjOrt Then
        ' The referral date may be Nothing, and it is passed on unchanged.
        Dim henvisningsDato As System.Nullable(Of Date) = GetHenvisningsDato()
        Call ActivateHenvisningsDato(henvisningsDato)
      End If
      ' The treatment-form list is filled whether or not the referral date was activated.
      Call FillNoBehForm(Norsk.OpusNRefType14.Ingen)
    End If

    ' Same calendar-year age rule as in InitForm14. An unparsable birth date leaves the selection
    ' unchanged.
    If IsDate(objPas.PasFDato) Then
      If DateAndTime.Year(Now) - DateAndTime.Year(objPas.PasFDato) < 21 Then
        Me.optRettighet(0).Checked = True
      Else
        Me.optRettighet(1).Checked = True
      End If
    End If

  End Sub

    ''' <summary>
    ''' Runs when the clerk picks a bill type. It shows the pane for the active rule set and, for
    ''' direct settlement, lists the treatment dates. For most rule sets it then sets the
    ''' entitlement by age and, on a bill with RegnID = 0, selects the first date and calls
    ''' FillNoBehForm.
    ''' </summary>
    Private Sub optType08_CheckedChanged(ByVal eventSender As System.Object, ByVal e As System.EventArgs) Handles optType08.CheckedChanged
        ' The array raises CheckedChanged for the button being cleared as well as the one being
        ' set. Returning on the cleared one makes the work run once per pick.
        If Not eventSender.Checked Then Return
        Dim Index As Short = optType08.GetIndex(eventSender)
        m_RegnType = Index
        ' The bill type doubles as the distribution value passed to every VisData routine.
        m_Fordeling = m_RegnType
        ' Kun Frikort kan være valgbart for enkelte regningstyper.
        ' Sjekk derfor at frikort er tilgjengelig.
        Try
            ' The checkbox array is indexed by the same Index as the type buttons. A type with no
            ' matching checkbox throws here, and the catch below treats that as no frikort.
            UseFrikort = chkFrikort08(Index).Checked
        Catch ex As Exception
            UseFrikort = False
        End Try

        ' IS2008 shows only the type and data panes. It lists no dates and sets no entitlement.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2008
                VisType08(m_RegnType)
                VisData08(m_RegnType)
            ' The 2009 to 2011 rule sets share one layout. VisData09 gets InsuranceSystem so it
            ' can tell them apart.
            Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011
                VisType09(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer09(m_RegnType, UseFrikort, "")
                    ' VisDatoer09 must run first, because it fills lstDato. An empty list still
                    ' renders the direct settlement pane, with an empty date.
                    If lstDato.Items.Count > 0 Then
                        VisData09(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData09(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    ' Without direct settlement no date is passed and the last flag is False.
                    VisData09(m_Fordeling, InsuranceSystem, "", False)
                End If

                'Sett aktuelt pasientgodtgjørelse valg
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    ' Types 7 and 18 always get the second entitlement, whatever the patient's
                    ' age.
                    optRettighet(1).Checked = True
                Else
                    If IsDate(objPas.PasFDato) Then
                        ' DateDiff by year counts calendar year boundaries, not birthdays. Someone
                        ' born on 31 December 2005 counts as 20 on 1 January 2025, although they
                        ' are still 19. If PasFDato is not a date, neither option is set and the
                        ' previous choice stays.
                        If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                            optRettighet(0).Checked = True
                        Else
                            optRettighet(1).Checked = True
                        End If
                    End If
                End If
                If DirekteOppgjor Then
                    Try
                        ' Only a bill with RegnID = 0 gets the first date selected. Any exception
                        ' here is swallowed, so the form stays as it is.
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
                ' FillNoBehForm runs only when RegnID is zero. Other bills keep what they already
                ' show.
                If RegnID = 0 Then FillNoBehForm(m_RegnType)
                ' DoEvents processes pending messages before returning, so other event handlers on
                ' this form can run at this point.
                System.Windows.Forms.Application.DoEvents()
            Case Norsk.OpusNInsuranceSystem.IS2012
                VisType09(m_RegnType)

                If DirekteOppgjor Then
                    VisDatoer09(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData12(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData12(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData12(m_Fordeling, InsuranceSystem, "", False)
                End If

                'Sett aktuelt pasientgodtgjørelse valg
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                Else
                    If IsDate(objPas.PasFDato) Then
                        If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                            optRettighet(0).Checked = True
                        Else
                            optRettighet(1).Checked = True
                        End If
                    End If
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
                If RegnID = 0 Then FillNoBehForm(m_RegnType)
                System.Windows.Forms.Application.DoEvents()
            Case Norsk.OpusNInsuranceSystem.IS2013
                VisType09(m_RegnType)

                If DirekteOppgjor Then
                    VisDatoer09(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData13(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData13(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData13(m_Fordeling, InsuranceSystem, "", False)
                End If

                'Sett aktuelt pasientgodtgjørelse valg
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                Else
                    If IsDate(objPas.PasFDato) Then
                        If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                            optRettighet(0).Checked = True
                        Else
                            optRettighet(1).Checked = True
                        End If
                    End If
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
                If RegnID = 0 Then FillNoBehForm(m_RegnType)
                System.Windows.Forms.Application.DoEvents()
            Case Norsk.OpusNInsuranceSystem.IS2014
                ' IS2014 is the first rule set to pass True as the last argument of VisDatoer14.
                VisType14(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData14(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData14(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData14(m_Fordeling, InsuranceSystem, "", False)
                End If

                'Sett aktuelt pasientgodtgjørelse valg
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                Else
                    If IsDate(objPas.PasFDato) Then
                        If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                            optRettighet(0).Checked = True
                        Else
                            optRettighet(1).Checked = True
                        End If
                    End If
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
                If RegnID = 0 Then FillNoBehForm(m_RegnType)
                System.Windows.Forms.Application.DoEvents()
            Case Norsk.OpusNInsuranceSystem.IS2015
                ' IS2015 to IS2023 share VisType15, and each has its own VisData routine.
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData15(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData15(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData15(m_Fordeling, InsuranceSystem, "", False)
                End If

            Case Norsk.OpusNInsuranceSystem.IS2016
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData16(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData16(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData16(m_Fordeling, InsuranceSystem, "", False)
                End If

            Case Norsk.OpusNInsuranceSystem.IS2017
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData17(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData17(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData17(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2018
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData18(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData18(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData18(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2019
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then
                        VisData19(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData19(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData19(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2020
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    ' From IS2020 on, dates are listed by VisDatoer14and20, which takes no fourth
                    ' argument.
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData20(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData20(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData20(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2021
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData21(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData21(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData21(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2022
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData22(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData22(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData22(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2023
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData23(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData23(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData23(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2024
                ' IS2024 to IS2026 share VisType24.
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData24(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData24(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData24(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2025
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData25(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData25(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData25(m_Fordeling, InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2026
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then
                        VisData26(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                    Else
                        VisData26(m_Fordeling, InsuranceSystem, "", True)
                    End If
                Else
                    VisData26(m_Fordeling, InsuranceSystem, "", False)
                End If
        End Select
        ' From IS2015 on, the cases above only render the pane. The entitlement, first date and
        ' FillNoBehForm step is done once here instead.
        If InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2015 OrElse InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2016 Then
            'Sett aktuelt pasientgodtgjørelse valg
            If m_RegnType = 7 Or m_RegnType = 18 Then
                optRettighet(1).Checked = True
            Else
                If IsDate(objPas.PasFDato) Then
                    If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                        optRettighet(0).Checked = True
                    Else
                        optRettighet(1).Checked = True
                    End If
                End If
            End If
            If DirekteOppgjor Then
                Try
                    If RegnID = 0 Then lstDato.SelectedIndex = 0
                Catch ex As Exception
                End Try
            End If
            If RegnID = 0 Then FillNoBehForm(m_RegnType)
            System.Windows.Forms.Application.DoEvents()
        Else
            ' Later rule sets are matched by their numeric enum value, not by name. A new member
            ' at or above this value gets the entitlement and date step without a change here.
            ' Members that already do this step inside the Select must stay below this value, or
            ' it runs twice.
            If CInt(InsuranceSystem) >= 201701 Then
                'Sett aktuelt pasientgodtgjørelse valg
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                Else
                    If IsDate(objPas.PasFDato) Then
                        If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then
                            optRettighet(0).Checked = True
                        Else
                            optRettighet(1).Checked = True
                        End If
                    End If
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                    End Try
                End If
                If RegnID = 0 Then FillNoBehForm(m_RegnType)
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
    End Sub

	Private Sub chkFrikort08_CheckedChanged(ByVal eventSender As System.Object, ByVal e As System.EventArgs) Handles chkFrikort08.CheckedChanged
		Dim Index As Short = chkFrikort08.GetIndex(eventSender)


		' Nothing runs until bLoaded is set, so setting the boxes while the form is prepared
		' triggers no queries.
		If bLoaded Then
            Select Case InsuranceSystem
                ' IS2008 uses its own type and data views and never fills lstDato.
                Case Norsk.OpusNInsuranceSystem.IS2008
                    VisType08(m_RegnType)
                    VisData08(m_RegnType)
                ' IS2009 to IS2011 share VisData09. From IS2012 on, each system has its own
                ' VisDataNN.
                Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011
                    VisType09(m_RegnType)
                    ' With direct settlement, dates are listed by m_RegnType, but the figures are
                    ' drawn by m_Fordeling for the selected date. Without it, the figures use
                    ' m_RegnType and no date.
                    If DirekteOppgjor = True Then
                        ' The Checked state of the box that raised the event decides whether F or
                        ' D lines are listed.
                        VisDatoer09(m_RegnType, chkFrikort08.Item(Index).Checked)
                        ' VisDatoer sets SelectedIndex to 0 whenever it adds rows, so a non-empty
                        ' list always has a SelectedItem here. An empty list sends an empty date
                        ' string instead.
                        If lstDato.Items.Count > 0 Then
                            VisData09(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData09(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData09(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2012
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer09(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData12(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                        Else
                            VisData12(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData12(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2013
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer09(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData13(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData13(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData13(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2014
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        ' IS2014 to IS2019 list only the dates before the cutoff. From IS2020 on,
                        ' VisDatoer14and20 adds a second pass.
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData14(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData14(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData14(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2015
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData15(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData15(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData15(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2016
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData16(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData16(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData16(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2017
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData17(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData17(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData17(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2018
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData18(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData18(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData18(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2019
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData19(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData19(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData19(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2020
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData20(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData20(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData20(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2021
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData21(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData21(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData21(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2022
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData22(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData22(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData22(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2023
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData23(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData23(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData23(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2024
                    ' From IS2024 on, VisType24 replaces VisType09.
                    VisType24(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData24(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData24(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData24(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2025
                    VisType24(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData25(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData25(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData25(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2026
                    VisType24(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData26(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData26(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData26(m_RegnType, InsuranceSystem, "", False)
                    End If
            End Select
        End If

	End Sub

    Private Sub lstDato_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDato.Click
        If lstDato.SelectedItem Is Nothing Then Exit Sub
        ' A ten-character item is a bare dd.mm.yyyy date, so only the date is kept. Anything
        ' longer is taken to carry a time and keeps hours and minutes. CDate reads the text in the
        ' current culture, so the list text must match its date order.
        If Len(lstDato.SelectedItem.ToString()) = 10 Then
            _treatmentDate = CDate(lstDato.SelectedItem.ToString()).ToString("yyyy-MM-dd")
        Else
            _treatmentDate = CDate(lstDato.SelectedItem.ToString()).ToString("yyyy-MM-dd HH:mm")
        End If


        ' There is no case for IS2008 to IS2010, so for those systems picking a date changes only
        ' _treatmentDate.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2011
                VisData09(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2012
                VisData12(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2013
                VisData13(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2014
                VisData14(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2015
                VisData15(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2016
                VisData16(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2017
                VisData17(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2018
                VisData18(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2019
                VisData19(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2020
                VisData20(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2021
                VisData21(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2022
                VisData22(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2023
                VisData23(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2024
                VisData24(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2025
                VisData25(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2026
                VisData26(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
        End Select
    End Sub

    Private Sub lstDato_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDato.SelectedIndexChanged
        If lstDato.SelectedItem Is Nothing Then Exit Sub
        ' Unlike the click handler, this always keeps only the date part in _treatmentDate.
        _treatmentDate = CDate(lstDato.SelectedItem.ToString()).ToString("yyyy-MM-dd")
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2011
                VisData09(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2012
                VisData12(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2013
                VisData13(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2014
                VisData14(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2015
                VisData15(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2016
                VisData16(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2017
                VisData17(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2018
                VisData18(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2019
                VisData19(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2020
                VisData20(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2021
                VisData21(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2022
                VisData22(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2023
                VisData23(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2024
                VisData24(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2025
                VisData25(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2026
                VisData26(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
        End Select
    End Sub

    ''' <summary>
    ''' Fills lstDato in two passes. VisDatoer14 clears the list and adds the dates before
    ''' Norsk.HelfoTimeRegDato, then the second filler appends to the same list because it gets
    ''' _clearList False. Swapping the calls, or passing True to the second one, would wipe out the
    ''' first pass.
    ''' </summary>
    Private Sub VisDatoer14and20(ByVal Regntype As Integer, ByVal Frikort As Boolean, Optional ByVal _Dato As String = "")
        ' The enum value is compared as a number, so every system at or above 202301 takes this
        ' branch. Only there does the IndependentPractitioner flag of the active employee choose
        ' VisDatoer23 over VisDatoer20.
        If InsuranceSystem >= 202301 Then
            If DataKonv.IkkeNullBool(OpusGlobal.Instance().ActiveEmployee.drActor.Item("IndependentPractitioner")) Then
                VisDatoer14(Regntype, Frikort, , True)
                VisDatoer23(Regntype, Frikort, , False, True)
            Else
                VisDatoer14(Regntype, Frikort, , True)
                VisDatoer20(Regntype, Frikort, , False)
            End If

        Else
            VisDatoer14(Regntype, Frikort, , True)
            VisDatoer20(Regntype, Frikort, , False)
        End If

    End Sub

    Private Sub lstDekningsgrad08_SelectedIndexChanged(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles lstDekningsgrad08.SelectedIndexChanged
        ' The coverage type is set to 7 whichever item is selected. m_Fordeling carries the same
        ' number as a Short.
        m_RegnType = 7
        m_Fordeling = CShort(m_RegnType)
        Try
            ' If the check box array has no element at this index, the exception is caught and
            ' UseFrikort falls back to False.
            UseFrikort = chkFrikort08(CShort(m_RegnType)).Checked
        Catch ex As Exception
            UseFrikort = False
        End Try
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2008
                VisType08(CType(m_RegnType, Norsk.OpusNRefType08))
                VisData08(m_RegnType)
            Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011
                VisType09(CType(m_RegnType, Norsk.OpusNRefType09))
                If DirekteOppgjor Then
                    Call VisDatoer09(m_RegnType, UseFrikort, "")
                    ' With no dates listed, an empty date is passed. The last argument is True
                    ' only under direct settlement.
                    If lstDato.Items.Count > 0 Then Call VisData09(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData09(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData09(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
                ' Types 7 and 18 always get option 1. Otherwise the choice follows the birth date,
                ' and a missing or invalid birth date leaves the options as they were.
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                ElseIf IsDate(objPas.PasFDato) Then
                    ' DateDiff with Year counts calendar-year boundaries, not full years. A
                    ' patient born late in a year and checked early in the year 20 years later
                    ' counts as 20 while still 19, and so gets option 1.
                    If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then optRettighet(0).Checked = True Else optRettighet(1).Checked = True
                End If
                If DirekteOppgjor Then
                    Try
                        ' Setting index 0 on an empty list throws. The Catch below turns that into
                        ' doing nothing. Only a new claim (RegnID 0) gets its first date
                        ' preselected.
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                        'Ingen datoer tilgjengelig
                    End Try
                End If
                ' FillNoBehForm only runs for a new claim, so an opened claim keeps its stored
                ' treatment form.
                If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

                ' Lets queued window messages, such as repaints after the list and option changes,
                ' run before the handler returns.
                System.Windows.Forms.Application.DoEvents()
            Case Norsk.OpusNInsuranceSystem.IS2012
                VisType09(CType(m_RegnType, Norsk.OpusNRefType09))
                If DirekteOppgjor Then
                    Call VisDatoer09(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData12(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData12(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData12(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                ElseIf IsDate(objPas.PasFDato) Then
                    If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then optRettighet(0).Checked = True Else optRettighet(1).Checked = True
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                        'Ingen datoer tilgjengelig
                    End Try
                End If
                If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

                System.Windows.Forms.Application.DoEvents()
            Case Norsk.OpusNInsuranceSystem.IS2013
                VisType09(CType(m_RegnType, Norsk.OpusNRefType09))
                If DirekteOppgjor Then
                    Call VisDatoer09(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData13(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData13(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData13(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    optRettighet(1).Checked = True
                ElseIf IsDate(objPas.PasFDato) Then
                    If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then optRettighet(0).Checked = True Else optRettighet(1).Checked = True
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then lstDato.SelectedIndex = 0
                    Catch ex As Exception
                        'Ingen datoer tilgjengelig
                    End Try
                End If
                If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

                System.Windows.Forms.Application.DoEvents()
            Case Norsk.OpusNInsuranceSystem.IS2014
                VisType14(CType(m_RegnType, Norsk.OpusNRefType14))
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData14(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData14(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData14(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
                If m_RegnType = 7 Or m_RegnType = 18 Then
                    Me.optRettighet(1).Checked = True
                ElseIf IsDate(objPas.PasFDato) Then
                    If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then Me.optRettighet(0).Checked = True Else Me.optRettighet(1).Checked = True
                End If
                If DirekteOppgjor Then
                    Try
                        If RegnID = 0 Then Me.lstDato.SelectedIndex = 0
                    Catch ex As Exception
                        'Ingen datoer tilgjengelig
                    End Try
                End If
                If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

                System.Windows.Forms.Application.DoEvents()
            Case Norsk.OpusNInsuranceSystem.IS2015
                ' IS2015 and later branches stop after loading data. Their option and date steps
                ' follow after the Select.
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData15(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData15(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData15(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2016
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData16(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData16(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData16(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2017
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData17(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData17(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData17(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2018
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData18(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData18(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData18(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2019
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14(m_RegnType, UseFrikort, "", True)
                    If lstDato.Items.Count > 0 Then Call VisData19(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData19(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData19(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2020
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    ' From IS2020 on, the dates come from VisDatoer14and20 instead of VisDatoer14.
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData20(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData20(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData20(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2021
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData21(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData21(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData21(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2022
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData22(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData22(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData22(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2023
                VisType15(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData23(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData23(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData23(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2024
                ' From IS2024 on, the type display uses VisType24 instead of VisType15.
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData24(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData24(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData24(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2025
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData25(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData25(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData25(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2026
                VisType24(m_RegnType)
                If DirekteOppgjor Then
                    Call VisDatoer14and20(m_RegnType, UseFrikort, "")
                    If lstDato.Items.Count > 0 Then Call VisData26(m_Fordeling, Me.InsuranceSystem, lstDato.SelectedItem.ToString, True) Else Call VisData26(m_Fordeling, Me.InsuranceSystem, "", True)
                Else
                    Call VisData26(m_Fordeling, Me.InsuranceSystem, "", False)
                End If
        End Select

        ' The Select branches for IS2015 and IS2016 only load type and data, so the option,
        ' first-date and form steps for them run here, after the data is in place.
        If Me.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2015 Or Me.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2016 Then
            If m_RegnType = 7 Or m_RegnType = 18 Then
                Me.optRettighet(1).Checked = True
            ElseIf IsDate(objPas.PasFDato) Then
                If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then Me.optRettighet(0).Checked = True Else Me.optRettighet(1).Checked = True
            End If
            If DirekteOppgjor Then
                Try
                    If RegnID = 0 Then Me.lstDato.SelectedIndex = 0
                Catch ex As Exception
                    'Ingen datoer tilgjengelig
                End Try
            End If
            If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

            System.Windows.Forms.Application.DoEvents()
        ElseIf Me.InsuranceSystem >= 201701 Then
            If m_RegnType = 7 Or m_RegnType = 18 Then
                Me.optRettighet(1).Checked = True
            ElseIf IsDate(objPas.PasFDato) Then
                If DateDiff(DateInterval.Year, objPas.PasFDato, Today) < 20 Then Me.optRettighet(0).Checked = True Else Me.optRettighet(1).Checked = True
            End If
            If DirekteOppgjor Then
                Try
                    If RegnID = 0 Then Me.lstDato.SelectedIndex = 0
                Catch ex As Exception
                    'Ingen datoer tilgjengelig
                End Try
            End If
            If RegnID = 0 Then Call FillNoBehForm(CType(m_RegnType, Norsk.OpusNRefType14))

            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub btGetSpecialistHpr_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btGetSpecialistHpr.Click
        Dim tmp As Integer = MainOpus.GLBLong

        Call OpenSearchWindow(sender, OPUS.Data.Main.ActorType.Orthodontist, False, False, Nothing)
        If tmp <> MainOpus.GLBLong Then Call GetHpr(MainOpus.GLBLong)
        MainOpus.GLBLong = tmp

    End Sub

    Private Sub btnGetDentalHygenistHpr_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnGetDentalHygenistHpr.Click
        Dim tmp As Integer = MainOpus.GLBLong

        Call OpenSearchWindow(sender, OPUS.Data.Main.ActorType.DentalHygienist, False, False, Nothing)
        If tmp <> MainOpus.GLBLong Then Call GetHpr(MainOpus.GLBLong)
        MainOpus.GLBLong = tmp
    End Sub

    Private Function GetEeaBannerLines() As IList(Of String)
        Dim p = OpusGlobal.Instance.ActiveCustomerHandler.Data
        Dim idStatus = EeaIdStatusRule.FromPatient(CType(p.BirthDate, Date?), CStr(p.PersonalNo), CBool(p.HasDNumber))
        ' When the coverage lock is not active, the empty list makes the banner go away.
        If Not EeaRules.IsCoverageLockActive(idStatus, Date.Today) Then Return New List(Of String)()
        ' Documents are loaded once per form instance and reused by every later check.
        If _eeaDocuments Is Nothing Then
            _eeaDocuments = (New NoPatientEeaDocumentAccessor()).GetOpenDocuments(OpusGlobal.Instance.ActiveCustomer.ActorID)
        End If
        Return EeaMessages.ForSettlementBanner(
            idStatus,
            _eeaDocuments,
            GetSettlementTreatmentDates(),
            Date.Today,
            "dd.MM.yyyy")
    End Function

    Public Sub LoadForm()

        On Error GoTo Feil

        Cursor.Current = Cursors.WaitCursor
        ' A new collection is created on each call, so calling LoadForm again starts with no
        ' excluded entries.
        m_IkkeTaMed = New Collection
        'Init
        m_RegnType = 0
        m_KanEndre = False
        ' m_Dato keeps the OLE Automation zero date unless a later step sets it; a new claim sets
        ' it to today below.
        m_Dato = Date.FromOADate(0)
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0

        'Vis
        cboDatoForrigeDeloppgjør.MinDate = MakeDate("1990", "01", "01")
        cboDatoForrigeDeloppgjør.MaxDate = Today
        cboDatoForrigeDeloppgjør.Value = Nothing

        ' Decision dates go back to 1900, while the previous partial settlement and exemption date
        ' start in 1990. Today is read once at load, so a form left open past midnight keeps the
        ' earlier limit.
        cboDatoVedtakTilsagn.MinDate = MakeDate("1900", "01", "01")
        cboDatoVedtakTilsagn.MaxDate = Today
        cboDatoVedtakTilsagn.Value = Nothing

        cboDatoVedtakTilleggssøknad.MinDate = MakeDate("1900", "01", "01")
        cboDatoVedtakTilleggssøknad.MaxDate = Today
        cboDatoVedtakTilleggssøknad.Value = Nothing

        cboEgenandelDato.MinDate = MakeDate("1990", "01", "01")
        ' Unlike the decision dates, which stop at today, the exemption date may fall anywhere up
        ' to the end of the current year.
        cboEgenandelDato.MaxDate = MakeDate(Year(Today), "12", "31")
        cboEgenandelDato.Value = Today
        cboEgenandelDato.Value = Nothing

        cboYrkeVedtakDato.MinDate = MakeDate("1900", "01", "01")
        cboYrkeVedtakDato.MaxDate = Today
        cboYrkeVedtakDato.Value = Today
        cboYrkeVedtakDato.Value = Nothing

        lblPasNavnTxt.Text = objPas.PasENavn & ", " & objPas.PasFNavn
        ' In VB6.Format, "dd" and "mm" mean day and month; in .NET format strings "mm" would be
        ' minutes.
        lblPasPersNrTxt.Text = VB6.Format(objPas.PasFDato, "ddmmyy") & " " & objPas.PasPersNr
        lblPasAdresseTxt.Text = objPas.PasAdr1 & " " & objPas.PasPostNr & " " & objPas.PasPostSted
        ' The municipality name comes from the patient's municipality number when one is stored,
        ' otherwise from the postal code.
        If objPas.Kommune <> "" Then
            lblPasKommuneTxt.Text = POST.KommNavnAvKommnr(objPas.Kommune)
        Else
            lblPasKommuneTxt.Text = POST.KommNavnAvPostnr(objPas.PasPostNr)
        End If
        m_FrikortDato = objPas.PasFKDato
        ' This is overwritten below when BID is not positive and pubWID is. If both are zero or
        ' less, the value from BID stays.
        _isOrthodontist = IsOrthodontist(BID)

        ' Only an explicit BID adds the practitioner text sBeh to the title. Falling back to
        ' pubWID leaves sBeh empty.
        If BID > 0 Then
            lBID = BID
            sBeh = HentBeh(lBID)
        Else
            lBID = pubWID
            If lBID > 0 Then
                _isOrthodontist = IsOrthodontist(lBID)
            End If
            sBeh = ""
        End If

        ' The print worker is set up with the chosen practitioner and pubCID before any InitForm
        ' call.
        lRid = pubCID
        WkrPrint.IniWorker(lBID, lRid)

        ' This relies on enum member names being "IS" plus a four-digit year, so IS2015 gives
        ' "2015" and then 2015. Renaming members changes every HELFO title that uses iYear.
        Dim iYear As Integer = Integer.Parse(InsuranceSystem.ToString.Substring(2, 4))
        ' A year added to the enum must be listed here, in the direct-settlement block, in the
        ' option labels and in the HentType dispatch. An unlisted member gets no title, no
        ' InitForm call and no saved claim data.
        If DirekteOppgjor = False Then
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2007, Norsk.OpusNInsuranceSystem.None
                    Text = "Regning Folketrygden 2007"
                    ' Mapping None to IS2007 makes the later Select blocks and the HentType
                    ' dispatch treat it as 2007. The 2007 title omits sBeh, and no InitForm runs
                    ' for it.
                    If InsuranceSystem = Norsk.OpusNInsuranceSystem.None Then
                        'Vi vet ikke hvilket system saken er oppgjort på, bruk 2007
                        InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2007
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2008
                    Text = "Regning Folketrygden 2008" & sBeh
                    InitForm08()
                Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                    Text = "Regning HELFO " & iYear & sBeh
                    InitForm08()
                Case Norsk.OpusNInsuranceSystem.IS2013
                    Text = "Regning HELFO 2013" & sBeh
                    InitForm13()
                Case Norsk.OpusNInsuranceSystem.IS2014
                    Text = "Regning HELFO 2014" & sBeh
                    InitForm14()
                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016
                    Text = "Regning HELFO " & iYear & sBeh
                    InitForm15()
                Case Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018,
                    Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020,
                    Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022,
                    Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024,
                    Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    Text = "Regning HELFO " & iYear & sBeh
                    InitForm17()
            End Select
        Else
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2007, Norsk.OpusNInsuranceSystem.None
                    Text = "Direkte oppgjør Folketrygden 2007"
                    If InsuranceSystem = Norsk.OpusNInsuranceSystem.None Then
                        'Vi vet ikke hvilket system saken er oppgjort på, bruk 2007
                        InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2007
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2008
                    Text = "Direkte oppgjør Folketrygden 2008" & sBeh
                    InitForm08()
                Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                    Text = "Direkte oppgjør HELFO " & iYear & sBeh
                    InitForm08()
                Case Norsk.OpusNInsuranceSystem.IS2013
                    Text = "Direkte oppgjør HELFO 2013" & sBeh
                    InitForm13()

                Case Norsk.OpusNInsuranceSystem.IS2014
                    Text = "Direkte oppgjør HELFO 2014" & sBeh
                    InitForm14()

                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016
                    Text = "Direkte oppgjør HELFO " & iYear & sBeh
                    InitForm15()

                Case Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018,
                    Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020,
                    Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022,
                    Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024,
                    Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    Text = "Direkte oppgjør HELFO " & iYear & sBeh
                    InitForm17()

            End Select
        End If
        ' Option captions and visibility are set by index. Index 28 is shown only for 2013, and
        ' index 29 replaces it from 2014 on. Index 14 is relabelled only from 2015.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                optType08(15).Text = "Svulster i munnhulen m.m."

            Case Norsk.OpusNInsuranceSystem.IS2013
                optType08(15).Text = "Svulster i munnhulen m.m."
                optType08(24).Text = "Sterkt nedsatt evne til egenomsorg ved langv. sykdom"
                optType08(24).Width = 300

                optType08(28).Visible = True
                optType08(29).Visible = False

            Case Norsk.OpusNInsuranceSystem.IS2014
                optType08(15).Text = "Svulster i munnhulen m.m."
                optType08(24).Text = "Sterkt nedsatt evne til egenomsorg hos person"
                optType08(24).Width = 300
                optType08(28).Visible = False
                optType08(29).Visible = True

            Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016,
                Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018,
                Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020,
                Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022,
                Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024,
                Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026

                optType08(14).Text = "Infeksjonsforebyggende tannbehandling"
                optType08(14).Width = 300
                optType08(15).Text = "Svulster i munnhulen m.m."
                optType08(24).Text = "Sterkt nedsatt evne til egenomsorg hos person"
                optType08(24).Width = 300
                optType08(28).Visible = False
                optType08(29).Visible = True

        End Select

        ' RegnID above zero opens a saved claim. Otherwise a new claim is built from the unsettled
        ' distribution of application SoknID.
        If RegnID > 0 Then
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2007, Norsk.OpusNInsuranceSystem.None
                    Call HentType(RegnID)
                Case Norsk.OpusNInsuranceSystem.IS2008
                    Call HentType08(RegnID)
                Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012
                    Call HentType09(RegnID)
                Case Norsk.OpusNInsuranceSystem.IS2013
                    Call HentType13(RegnID)
                Case Norsk.OpusNInsuranceSystem.IS2014
                    Call HentType14(RegnID)
                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016,
                    Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018,
                    Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020,
                    Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022,
                    Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024,
                    Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    Call HentType15(RegnID)
            End Select
            Dim RR As New ADODB.Recordset
            ' The claim's Journal row supplies TVRID, which selects the TKassen row holding the
            ' exemption date and office. If either row is missing, the two fields stay as cleared
            ' above.
            RR.Open("Select * From Journal Where ID=" & RegnID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not RR.EOF Then
                Dim lTVRID As Long = RR.Fields("TVRID").Value
                RR = New ADODB.Recordset
                RR.Open("Select * From TKassen Where ID=" & lTVRID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not RR.EOF Then
                    ' The office is read only when the exemption date is a valid date, so a row
                    ' with an office but no date leaves both fields empty.
                    If IsDate(RR.Fields("PasFrikortDato").Value) Then
                        cboEgenandelDato.Value = RR.Fields("PasFrikortDato").Value
                        txtEgenandelTK.Text = BStr(RR.Fields("PasFrikortTrygdekontor").Value)
                    End If
                End If
            End If
            ' PreventSaving is read only for an existing claim. A new claim keeps OK enabled
            ' whatever its value.
            If PreventSaving Then cmdOK.Enabled = False
            cmdPrint.Visible = True
            cmdOK.Text = "&Lagre"
        Else
            'Søknad med å registrere regning
            m_Dato = Today
            m_KanEndre = True
            VisIkkeOppgjortFordeling(SoknID)
        End If

        If m_KanEndre = False Then
        End If

        ' This runs after the insurance year, option labels and claim data are settled.
        ApplyEeaSettlementCheck()

        ' bLoaded becomes True only when every step above succeeds. After an error it stays False.
        bLoaded = True

        Cursor.Current = Cursors.Default

        Exit Sub
' The error is shown and not raised again, so the form stays open but may be partly loaded.
Feil:
        Cursor.Current = Cursors.Default
        Call VisErr("frmTrygdRegning.Load")

    End Sub

    ''' <summary>
    ''' This adds empty columns for the 2007 reference types. ResizeGridCols then captions and sizes
    ''' them.
    ''' </summary>
    Private Sub IniGridCols(ByVal RefType As Norsk.OpusNRefType)

        'Lager plass til det antall kolonner vi trenger minus 1.

        Dim lWidth As Integer
        Dim i As Integer
        Dim lCols As Integer

        With TDBGrid
            lWidth = .Width - 50

            ' Turning off record selectors keeps the row-selector strip from taking width away
            ' from the data columns.
            .RecordSelectors = False
            ' The rightmost column stretches to the grid's width, so its Width in ResizeGridCols
            ' works as a minimum.
            .Splits(0).ExtendRightColumn = True

            ' lCols is the highest column index, not the count, so 11 gives columns 0 to 11. These
            ' values must stay in step with ResizeGridCols, which addresses DisplayColumns up to
            ' the same index for the same RefType.
            Select Case RefType
                Case Norsk.OpusNRefType.Tak2
                    lCols = 11
                Case Norsk.OpusNRefType.Orto
                    lCols = 13
                Case Norsk.OpusNRefType.Tann, Norsk.OpusNRefType.ProteIns, Norsk.OpusNRefType.ProteG, Norsk.OpusNRefType.ProteOU
                    lCols = 11
                Case Else
                    lCols = 12
            End Select

            For i = 0 To lCols
                ' Columns.Add returns the new column's index, and assigning it to i ties the loop
                ' to the grid's column count. On an empty grid i keeps its value and the loop adds
                ' lCols + 1 columns. Columns already present make it skip ahead.
                i = .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next

        End With

    End Sub

    ''' <summary>
    ''' This must run after IniGridCols with the same RefType. Otherwise DisplayColumns(i) can name
    ''' a column that does not exist.
    ''' </summary>
    Private Sub ResizeGridCols(ByVal RefType As Norsk.OpusNRefType)
        'Docs:
        ' 01.06.06 Trygdemodul 2
        'Små endringer redsarbeid rundt 07.06.06

        Dim lWidth As Integer
        Dim i As Integer
        Dim lCols As Integer

        With TDBGrid
            lWidth = .Width - 50

            ' Column 0 holds the row ID and is hidden with zero width, but it still counts in the
            ' index layout below.
            .Columns(0).Caption = "ID"
            .Splits(0).DisplayColumns(0).DataColumn.Caption = "ID"
            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False

            .Columns(1).Caption = ""
            .Splits(0).DisplayColumns(1).DataColumn.Caption = ""
            .Splits(0).DisplayColumns(1).Width = 10

            .Columns(2).Caption = "#"
            .Splits(0).DisplayColumns(2).DataColumn.Caption = "#"
            .Splits(0).DisplayColumns(2).Width = 10

            Select Case RefType
                ' Orthodontic claims have no tooth column and add Materiale and Lab./tekn., ending
                ' at index 13.
                Case Norsk.OpusNRefType.Orto

                    lCols = 13
                    For i = 3 To lCols
                        With .Splits(0).DisplayColumns(i)
                            Select Case i
                                Case 3
                                    .DataColumn.Caption = "Beh"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 28
                                Case 4
                                    .DataColumn.Caption = "Dato"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 62
                                Case 5
                                    .DataColumn.Caption = "Behandling"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 190
                                Case 6
                                    .DataColumn.Caption = "Takstnr."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 50
                                Case 7
                                    .DataColumn.Caption = "Timesats"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 8
                                    .DataColumn.Caption = "Tidsforbruk"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 68
                                Case 9
                                    .DataColumn.Caption = "Stykkpris"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 10
                                    .DataColumn.Caption = "Antall"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 36
                                Case 11
                                    .DataColumn.Caption = "Materiale"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 12
                                    .DataColumn.Caption = "Lab./tekn."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 13
                                    .DataColumn.Caption = "Honorar"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                            End Select
                        End With
                    Next

                ' Tak2 shares this layout with the tooth and prosthesis types, which matches the
                ' 11 columns IniGridCols gives it.
                Case Norsk.OpusNRefType.Tak2, Norsk.OpusNRefType.Tann, Norsk.OpusNRefType.ProteIns, Norsk.OpusNRefType.ProteG, Norsk.OpusNRefType.ProteOU

                    lCols = 11
                    For i = 3 To lCols
                        With .Splits(0).DisplayColumns(i)
                            Select Case i
                                Case 3
                                    .DataColumn.Caption = "Beh"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 28
                                Case 4
                                    .DataColumn.Caption = "Dato"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 62
                                Case 5
                                    .DataColumn.Caption = "Tann"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 34
                                Case 6
                                    .DataColumn.Caption = "Tidsforbruk"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 68
                                Case 7
                                    .DataColumn.Caption = "Takstnr."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 50
                                Case 8
                                    .DataColumn.Caption = "Tjeneste/behandling"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 270
                                Case 9
                                    .DataColumn.Caption = "Honorartakst"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 76
                                Case 10
                                    .DataColumn.Caption = "Refusjon"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 55
                                Case 11
                                    .DataColumn.Caption = "Godkj. egenandel"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 80
                            End Select
                        End With
                    Next

                Case Else
                    '<<<--- Allmennpraktiserende og andre terminaler

                    lCols = 12
                    For i = 3 To lCols
                        With .Splits(0).DisplayColumns(i)
                            Select Case i
                                Case 3
                                    .DataColumn.Caption = "Beh"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 28
                                Case 4
                                    .DataColumn.Caption = "Dato"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 62
                                Case 5
                                    .DataColumn.Caption = "Tann"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 34
                                Case 6
                                    .DataColumn.Caption = "Takstnr."
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 50
                                Case 7
                                    .DataColumn.Caption = "Timesats"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 8
                                    .DataColumn.Caption = "Tidsforbruk"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 68
                                Case 9
                                    .DataColumn.Caption = "Stykkpris"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                                Case 10
                                    .DataColumn.Caption = "Antall"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 36
                                Case 11
                                    .DataColumn.Caption = "Behandling/merknader"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                                    .Width = 268
                                Case 12
                                    .DataColumn.Caption = "Honorar"
                                    .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                    .Width = 56
                            End Select
                        End With
                    Next

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Sets visibility, positions and total labels for the claim types of the original scheme. Each
    ''' branch sets most controls explicitly, so the result does not depend on the previous type.
    ''' </summary>
    Private Sub VisType(ByVal RegnType As Norsk.OpusNRefType)
        ' Each change of type discards the previous grid array and starts a new one.
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        Select Case InsuranceSystem
            ' Grid columns are built here only for the Unknow and IS2007 schemes. For any other
            ' scheme, arrGrid is still replaced but this method sets no columns.
            Case Norsk.OpusNInsuranceSystem.Unknow, Norsk.OpusNInsuranceSystem.IS2007
                Me.IniGridCols(RegnType)
        End Select

        Select Case RegnType
            Case Norsk.OpusNRefType.Tak2, Norsk.OpusNRefType.Tak2Perio, Norsk.OpusNRefType.Tak2Kirurgi
                lblTidlKommune.Visible = False
                ' These are twip positions. At 96 DPI one pixel is 15 twips, so 840 twips is 56 px
                ' and 6195 twips is 413 px. The label sits 60 twips (4 px) to the right of its
                ' text box in both layouts: 840 against 780 here, 3300 against 3240 in the other
                ' branches.
                lblForrigeTannlege.Left = VB6.TwipsToPixelsX(840)
                txtForrigeTannlege.Left = VB6.TwipsToPixelsX(780)
                txtForrigeTannlege.Width = VB6.TwipsToPixelsX(6195)
                lblEgenandelDato.Visible = True
                cboEgenandelDato.Visible = True
                Line15.Visible = True
                lblEgenandelTK.Visible = True
                txtEgenandelTK.Visible = True
                cmdGetEgenandelTK.Visible = True
                lblDiagnose.Visible = True
                txtDiagnose.Visible = True
                lblICD10.Visible = True
                txtICD10.Visible = True
                cmdGetICD10.Visible = True
                ' A tall frame (3195 twips, 213 px at 96 DPI) makes room for the date, diagnosis
                ' and ICD-10 rows shown above. The other branches shrink it to 795 twips (53 px)
                ' and hide those rows.
                Frame1.Height = VB6.TwipsToPixelsY(3195)
                Frame2.Visible = False
                Frame4.Visible = False
                Frame6.Visible = False
                lstDekningsgrad.Visible = False
                Line10.Visible = False
                Line11.Visible = False
                Line13.Visible = False
                Label3.Visible = False
                Label4.Visible = False
                txtAnbefaltBeløpTilsagn.Visible = False
                txtAnbefaltBeløpTilleggssøknad.Visible = False
                chkFrikort(1).Visible = False
                chkFrikort(11).Visible = False
                chkFrikort(12).Visible = False
                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False
                ' Shows the exemption checkbox whose index equals the claim type's enum value.
                ' chkFrikort must have an element at that index for every type in this branch, or
                ' the lookup fails.
                chkFrikort(RegnType).Visible = True
                lblSum2.Visible = True
                lblSum2.Text = "Sum refusjon"
                txtSum2.Visible = True
                lblSum3.Visible = True
                lblSum3.Text = "Sum egenandel"
                txtSum3.Visible = True
            ' The layout here matches the Tak2 branch line for line. A change to one usually has
            ' to be repeated in the other.
            Case Norsk.OpusNRefType.PerioRehab, Norsk.OpusNRefType.PerioRehabImplantat
                lblTidlKommune.Visible = False
                lblForrigeTannlege.Left = VB6.TwipsToPixelsX(840)
                txtForrigeTannlege.Left = VB6.TwipsToPixelsX(780)
                txtForrigeTannlege.Width = VB6.TwipsToPixelsX(6195)
                lblEgenandelDato.Visible = True
                cboEgenandelDato.Visible = True
                Line15.Visible = True
                lblEgenandelTK.Visible = True
                txtEgenandelTK.Visible = True
                cmdGetEgenandelTK.Visible = True
                lblDiagnose.Visible = True
                txtDiagnose.Visible = True
                lblICD10.Visible = True
                txtICD10.Visible = True
                cmdGetICD10.Visible = True
                Frame1.Height = VB6.TwipsToPixelsY(3195)
                Frame2.Visible = False
                Frame4.Visible = False
                Frame6.Visible = False
                lstDekningsgrad.Visible = False
                Line10.Visible = False
                Line11.Visible = False
                Line13.Visible = False
                Label3.Visible = False
                Label4.Visible = False
                txtAnbefaltBeløpTilsagn.Visible = False
                txtAnbefaltBeløpTilleggssøknad.Visible = False
                chkFrikort(1).Visible = False
                chkFrikort(11).Visible = False
                chkFrikort(12).Visible = False
                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False
                chkFrikort(RegnType).Visible = True
                lblSum2.Visible = True
                lblSum2.Text = "Sum refusjon"
                txtSum2.Visible = True
                lblSum3.Visible = True
                lblSum3.Text = "Sum egenandel"
                txtSum3.Visible = True
            Case Norsk.OpusNRefType.Orto
                If chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked Then
                    lblTidlKommune.Visible = True
                End If
                lblForrigeTannlege.Left = VB6.TwipsToPixelsX(3300)
                txtForrigeTannlege.Left = VB6.TwipsToPixelsX(3240)
                txtForrigeTannlege.Width = VB6.TwipsToPixelsX(3795)
                lblEgenandelDato.Visible = False
                cboEgenandelDato.Visible = False
                Line15.Visible = False
                lblEgenandelTK.Visible = False
                txtEgenandelTK.Visible = False
                cmdGetEgenandelTK.Visible = False
                lblDiagnose.Visible = False
                txtDiagnose.Visible = False
                lblICD10.Visible = False
                txtICD10.Visible = False
                cmdGetICD10.Visible = False
                Frame1.Height = VB6.TwipsToPixelsY(795)
                Frame2.Visible = True
                Frame4.Visible = True
                Frame6.Visible = True
                lstDekningsgrad.Visible = True
                Line10.Visible = True
                Line11.Visible = True
                Line13.Visible = True
                Label3.Visible = True
                Label4.Visible = True
                txtAnbefaltBeløpTilsagn.Visible = True
                txtAnbefaltBeløpTilleggssøknad.Visible = True
                ' For Orto no exemption checkbox is re-shown, so all five stay hidden.
                chkFrikort(1).Visible = False
                chkFrikort(11).Visible = False
                chkFrikort(12).Visible = False
                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False
                lblSum2.Visible = True
                ' For Orto, Sum2 and Sum3 hold time used and fee rather than refund and patient
                ' share.
                lblSum2.Text = "Sum tidsforbruk"
                txtSum2.Visible = True
                lblSum3.Visible = True
                lblSum3.Text = "Sum honorar"
                txtSum3.Visible = True
            Case Else
                If chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked Then
                    lblTidlKommune.Visible = True
                End If
                lblForrigeTannlege.Left = VB6.TwipsToPixelsX(3300)
                txtForrigeTannlege.Left = VB6.TwipsToPixelsX(3240)
                txtForrigeTannlege.Width = VB6.TwipsToPixelsX(3795)
                lblEgenandelDato.Visible = False
                cboEgenandelDato.Visible = False
                Line15.Visible = False
                lblEgenandelTK.Visible = False
                txtEgenandelTK.Visible = False
                cmdGetEgenandelTK.Visible = False
                lblDiagnose.Visible = False
                txtDiagnose.Visible = False
                lblICD10.Visible = False
                txtICD10.Visible = False
                cmdGetICD10.Visible = False
                Frame1.Height = VB6.TwipsToPixelsY(795)
                Frame2.Visible = True
                Frame4.Visible = True
                Frame6.Visible = True
                lstDekningsgrad.Visible = False
                Line10.Visible = False
                Line11.Visible = False
                Line13.Visible = False
                Label3.Visible = False
                Label4.Visible = False
                txtAnbefaltBeløpTilsagn.Visible = False
                txtAnbefaltBeløpTilleggssøknad.Visible = False
                chkFrikort(1).Visible = False
                chkFrikort(11).Visible = False
                chkFrikort(12).Visible = False
                chkFrikort(9).Visible = False
                chkFrikort(10).Visible = False
                ' Only the technician total is shown for these types. Sum2 is hidden and its label
                ' text is cleared.
                lblSum2.Visible = False
                lblSum2.Text = ""
                txtSum2.Visible = False
                lblSum3.Visible = True
                lblSum3.Text = "Sum tanntekniker"
                txtSum3.Visible = True
                If RegnType = Norsk.OpusNRefType.Bidrag Then
                    ' lblSum4 is relabelled only in this branch. For Tak2, PerioRehab and Orto
                    ' types it keeps the text from the last type that reached here.
                    lblSum4.Text = "Bidragsgrunnlag"
                Else
                    lblSum4.Text = "Sum dekning"
                End If
        End Select
        ' DoEvents processes queued window messages so the new layout paints before VisData runs.
        ' Those messages can include user input, so other event handlers on this form may run
        ' before this method returns.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Layout for the 2008 scheme. Every optional control is hidden first, then only what the
    ''' chosen type needs is shown again.
    ''' </summary>
    Private Sub VisType08(ByVal RegnType As Norsk.OpusNRefType08)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        ' lstDato is hidden here and never shown in this method. Under the 2008 scheme the date
        ' list is not offered, even for direct settlement.
        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        lstDato.Visible = False
        lblBehForm.Visible = False
        cboBehForm.Visible = False
        lblSykdomslistepunkt.Visible = False
        txtSykdomslistepunkt.Visible = False

        Select Case RegnType
            Case Norsk.OpusNRefType08.BroF, Norsk.OpusNRefType08.BittF, Norsk.OpusNRefType08.BittFTKJ, Norsk.OpusNRefType08.EkstraKjFK
                If RegnType = Norsk.OpusNRefType08.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                ' Shows the exemption checkbox whose index equals the enum value. This needs a
                ' chkFrikort08 element at that index for each type in this branch.
                chkFrikort08(RegnType).Visible = True
            Case Else
                If RegnType = Norsk.OpusNRefType08.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Layout for the 2009 scheme. Unlike VisType08, it does not hide lstDato, lblBehForm,
    ''' cboBehForm or the Sykdomslistepunkt fields, so they keep their current visibility apart from
    ''' the lstDato rule below.
    ''' </summary>
    Private Sub VisType09(ByVal RegnType As Norsk.OpusNRefType09)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        ' The date list is offered only for direct settlement. When DirekteOppgjor is False,
        ' lstDato is left as it is.
        If DirekteOppgjor Then
            lstDato.Visible = True
        End If
        Select Case RegnType
            Case Norsk.OpusNRefType09.BroF, Norsk.OpusNRefType09.BittF, Norsk.OpusNRefType09.BittFTKJ, Norsk.OpusNRefType09.EkstraKjFK, Norsk.OpusNRefType09.PerioB
                ' Of the types in this group, only BittF gets the F coverage list. Bitt in Case
                ' Else gets the other list. All remaining types show neither.
                If RegnType = Norsk.OpusNRefType09.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                ' The same index-equals-enum-value rule as in VisType08. PerioB is included in
                ' this group for this scheme.
                chkFrikort08(RegnType).Visible = True
            Case Else
                If RegnType = Norsk.OpusNRefType09.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Layout for the 2013 scheme. It is the same as VisType09, including PerioB in the checkbox
    ''' group.
    ''' </summary>
    Private Sub VisType13(ByVal RegnType As Norsk.OpusNRefType13)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        If DirekteOppgjor Then
            lstDato.Visible = True
        End If
        Select Case RegnType
            Case Norsk.OpusNRefType13.BroF, Norsk.OpusNRefType13.BittF, Norsk.OpusNRefType13.BittFTKJ, Norsk.OpusNRefType13.EkstraKjFK, Norsk.OpusNRefType13.PerioB
                If RegnType = Norsk.OpusNRefType13.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                chkFrikort08(RegnType).Visible = True
            Case Else
                If RegnType = Norsk.OpusNRefType13.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Layout for the 2014 scheme. It is the same as VisType13 except for PerioB, which is handled
    ''' as noted in the Select below.
    ''' </summary>
    Private Sub VisType14(ByVal RegnType As Norsk.OpusNRefType14)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        If DirekteOppgjor Then
            lstDato.Visible = True
        End If
        Select Case RegnType
            ' PerioB is not listed here, so under this scheme it falls to Case Else and no
            ' exemption checkbox is shown.
            Case Norsk.OpusNRefType14.BroF, Norsk.OpusNRefType14.BittF, Norsk.OpusNRefType14.BittFTKJ, Norsk.OpusNRefType14.EkstraKjFK
                If RegnType = Norsk.OpusNRefType14.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                chkFrikort08(RegnType).Visible = True
            Case Else
                If RegnType = Norsk.OpusNRefType14.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Layout for the 2015 scheme. Like VisType14, it leaves PerioB without an exemption checkbox.
    ''' </summary>
    Private Sub VisType15(ByVal RegnType As Norsk.OpusNRefType15)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        If DirekteOppgjor Then
            lstDato.Visible = True
        End If
        Select Case RegnType
            Case Norsk.OpusNRefType15.BroF, Norsk.OpusNRefType15.BittF, Norsk.OpusNRefType15.BittFTKJ, Norsk.OpusNRefType15.EkstraKjFK
                If RegnType = Norsk.OpusNRefType15.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                chkFrikort08(RegnType).Visible = True
            Case Else
                If RegnType = Norsk.OpusNRefType15.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Layout used for the 2024 scheme numbering. It shares the OpusNRefType15 values, so its
    ''' chkFrikort08 indices are the same as for 2015.
    ''' </summary>
    Private Sub VisType24(ByVal RegnType As Norsk.OpusNRefType15)
        arrGrid = New OPUS.Rome.Service.OPUSXarrayDB

        lstDekningsgrad08.Visible = False
        lstDekningsgrad08F.Visible = False
        If DirekteOppgjor Then
            lstDato.Visible = True
        End If
        Select Case RegnType

            ' This method takes OpusNRefType15 values, like VisType15. Unlike VisType15, it puts
            ' PerioB in this group, so PerioB gets its own exemption checkbox here.
            Case Norsk.OpusNRefType15.BroF, Norsk.OpusNRefType15.BittF, Norsk.OpusNRefType15.BittFTKJ, Norsk.OpusNRefType15.EkstraKjFK, Norsk.OpusNRefType15.PerioB
                If RegnType = Norsk.OpusNRefType15.BittF Then lstDekningsgrad08F.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
                chkFrikort08(RegnType).Visible = True
            Case Else
                If RegnType = Norsk.OpusNRefType15.Bitt Then lstDekningsgrad08.Visible = True
                chkFrikort08(12).Visible = False
                chkFrikort08(11).Visible = False
                chkFrikort08(9).Visible = False
                chkFrikort08(18).Visible = False
                chkFrikort08(19).Visible = False
                chkFrikort08(20).Visible = False
                chkFrikort08(21).Visible = False
                chkFrikort08(22).Visible = False
                chkFrikort08(24).Visible = False
        End Select
        System.Windows.Forms.Application.DoEvents()

    End Sub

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
		Dim cTSIDBrukt As New Collection
		
        Dim sql As String = ""
        Dim sql2 As String = ""
		
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        '------------------------
		'Tøm verdier i skjema
		'------------------------
		cmdOK.Enabled = False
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
		' Lets the cleared fields repaint before the queries run.
		Call System.Windows.Forms.Application.DoEvents()
		
		'----------------------------------------------
		' Åpne forbindelse til database Paseint i Access
		' Spør etter journalinjer på valgt regningsperiode og refusjonstype
		'----------------------------------------------
		Conn = New ADODB.Connection
        ' A separate connection opened with AdoCon's string. It is closed after the grid is
        ' filled.
        Conn.ConnectionString = AdoCon.ConnectionString
		Call Conn.Open()
		
		
		If RegnID = 0 Then
			Select Case RegnType
				Case 0
					Exit Sub
				Case CInt(Norsk.OpusNRefType.Orto), CInt(Norsk.OpusNRefType.Periodontitt), CInt(Norsk.OpusNRefType.Protese)
					' The last ReDim bound fixes the highest column index the row loop may write.
					' Here it is 11 (12 columns), 13 for Sykestue and 12 for the rest. A new
					' column in the loop needs a larger bound here and in the matching branch
					' further down.
					arrGrid.[ReDim](0, 0, 0, 11)
				Case CInt(Norsk.OpusNRefType.Konservering), CInt(Norsk.OpusNRefType.Endodonti)
					arrGrid.[ReDim](0, 0, 0, 11)

				Case CInt(Norsk.OpusNRefType.Sykestue)
					arrGrid.[ReDim](0, 0, 0, 13)
					' sql2 stays empty for every other type. For Sykestue it limits the line query
					' to the selected coverage level.
					sql2 = " AND Refusjon = " & CStr(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex))
					' Only the first row is read, so with DESC the most recent 29370 line for this
					' RID and PID supplies the approval data. With no match the fields stay at
					' their cleared values and intTemp stays 0.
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
						intTemp = DataKonv.IkkeNullTall(rstTKasse.Fields("StonadTidligere").Value)
					End If
					rstTKasse = Nothing
					chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
					'Sjekke om deloppgjør for denne refusjonsstypen er bokført
					'Sjekke siste deloppgjørsnummer
					'Hvis deloppgjør, sette nummeret
					If DirekteOppgjor Then
						' The next partial-settlement number is the last one plus 1, e.g. 2 gives
						' 3, looked up for the selected coverage level.
						intNRRef = Norsk.SisteTDelOppgjorNummer(GLBPID, lRid, 0, Norsk.OpusNRefType.Orto, CType(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex), Norsk.OpusNRefusion))
						txtDeloppgjørNummer.Text = CStr(intNRRef + 1)
						' The shown amount is StonadTidligere minus what was already transferred,
						' e.g. 5000 - 3000 = 2000. A result of 0 leaves the field blank.
						intNRRef = intTemp - Norsk.BelopTDelOppgjorOverfort(GLBPID, lRid, 0, Norsk.OpusNRefType.Orto, CType(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex), Norsk.OpusNRefusion))
						If intNRRef <> 0 Then
							txtBeløpTidligereFakturert.Text = CStr(intNRRef)
						End If
						str_Renamed = Norsk.DatoTSisteDelOppgjorOverfort(GLBPID, lRid, 0, Norsk.OpusNRefType.Orto, CType(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex), Norsk.OpusNRefusion))
						If str_Renamed <> "" Then
							cboDatoForrigeDeloppgjør.Value = CDate(str_Renamed)
						End If
					Else
						intNRRef = Norsk.SisteTDelRegningNummer(GLBPID, lRid, 0, Norsk.OpusNRefType.Orto, CType(GetItemData(lstDekningsgrad, lstDekningsgrad.SelectedIndex), Norsk.OpusNRefusion))
						txtDeloppgjørNummer.Text = CStr(intNRRef + 1)
						' The shown amount is StonadTidligere minus the sum of earlier partial
						' invoices, e.g. 5000 - 3000 = 2000. A result of 0 leaves the field blank.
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
			
			
			' Which lines qualify depends on settlement mode and free card. Direct settlement
			' takes Debitering 'D', otherwise empty or null. Free card takes 'F' lines that have
			' an amount in FKHon (direct) or FKHon1. chkFrikort is indexed by RegnType, so it must
			' have an entry for each of the five types.
			If DirekteOppgjor Then
				Select Case RegnType
					Case CInt(Norsk.OpusNRefType.Orto), CInt(Norsk.OpusNRefType.Periodontitt), CInt(Norsk.OpusNRefType.Protese), CInt(Norsk.OpusNRefType.Konservering), CInt(Norsk.OpusNRefType.Endodonti)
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
			
			' Only lines not yet tied to a claim (TVRID IS NULL) are picked, excluding status 'P'.
			' Each needs a code above 0 and at least one of Hon or FKHon. Fordeling is matched
			' against the type number with no wildcard. ORDER BY Dato sets the grid row order.
			sql = "SELECT * FROM Journal " & "WHERE RID = " & CStr(lRid) & " AND PID = " & CStr(GLBPID) & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) " & "AND Fordeling LIKE '" & CStr(RegnType) & "'" & sqlsArg & sql2 & " AND TVRID IS NULL AND STATUS <> 'P' And (Insurancesystem=0 or InsuranceSystem=" & CStr(200701) & ") ORDER BY Dato"
			
		Else
			' An existing claim is found through the journal line whose ID is RegnID, joined to
			' its TKassen row by TVRID.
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
					Case 0
						Exit Sub
					Case CInt(Norsk.OpusNRefType.Orto), CInt(Norsk.OpusNRefType.Periodontitt), CInt(Norsk.OpusNRefType.Protese), CInt(Norsk.OpusNRefType.Konservering), CInt(Norsk.OpusNRefType.Endodonti)
						arrGrid.[ReDim](0, 0, 0, 11)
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
				
				' An opened claim keeps its stored coverage, secretary and partial flags, so these
				' controls are locked.
				lstDekningsgrad.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False
				chkDeloppgjør.Enabled = False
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
				Call OPUS.UI.General.UserMessage.ShowError(Me, "Fant ikke regning/oppgjør")
			End If
			rstTKasse = Nothing
			
			
			'Teste om dette er en slettet regning
			sql = "SELECT * FROM Journal " & "WHERE Journal.TVRID = " & CStr(lTVRID) & " AND Kode NOT IN (32000,32001,22400)"
		End If
		' The m_ totals live on the form and are only added to in the loop, so they must be zeroed
		' before each load.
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


		If Not rstGrid.EOF Then
			Do While Not rstGrid.EOF
				Select Case RegnType
					Case CInt(Norsk.OpusNRefType.Sykestue)
						arrGrid.AppendRows()
						arrGrid(intLinjecount, 0) = DataKonv.IkkeNullTall(rstGrid.Fields("ID").Value)
						blnAktiv = True
						arrGrid(intLinjecount, 1) = "+"
						' Lines whose ID is in m_IkkeTaMed are marked "-" and left out of every
						' total. intLinjeNr is lowered here and raised again after the row, so it
						' counts only included lines while intLinjecount counts all of them.
						For Each e In m_IkkeTaMed
							If e = arrGrid(intLinjecount, 0) Then
								arrGrid(intLinjecount, 1) = "-"
								intLinjeNr = intLinjeNr - 1
								blnAktiv = False
								Exit For
							End If
						Next 
						' OK is enabled only when at least one line is included.
						If blnAktiv Then
							cmdOK.Enabled = True
						End If
						
						If DataKonv.IkkeNullTall(rstGrid.Fields("TSID").Value) > 0 Then
							arrGrid(intLinjecount, 2) = "s"
						End If
						arrGrid(intLinjecount, 3) = GetProviderNo(CInt(rstGrid.Fields("BID").Value))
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
                        dblfakturabeløp = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon2").Value)
						If DirekteOppgjor Then
							dblEgen = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon").Value)
						Else
							dblEgen = DataKonv.IkkeNullTall(rstGrid.Fields("FKHon1").Value)
						End If
						dato = DataKonv.IkkeNull(rstGrid.Fields("TakstIDRef").Value)
						arrGrid(intLinjecount, 6) = dato
						intNRRef = 0
						If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(rstGrid.Fields("Kode").Value))) Then
							intNRRef = DataKonv.IkkeNullTall(rstGrid.Fields("CodeX").Value)
						End If
						intLTemp = DataKonv.IkkeNullTall(rstGrid.Fields("TidsDebTid").Value)
						dblTempBeløp = DataKonv.IkkeNullTall(rstGrid.Fields("FkHonTime").Value)
						' Time and hourly rate are shown only when both are above 0. This is the
						' only place that sets blnHarTidOgHonorar, which later switches the grid
						' layout.
						If intLTemp > 0 And dblTempBeløp > 0 Then
							arrGrid(intLinjecount, 8) = (intLTemp)
							blnHarTidOgHonorar = True
							dblTempBeløp = DataKonv.IkkeNullTall(rstGrid.Fields("FkHonTime").Value)
							If dblTempBeløp = 0 Then
								dblTempBeløp = System.Math.Round(dblfakturabeløp * 60 / intLTemp)
							End If
							arrGrid(intLinjecount, 7) = dblTempBeløp
							If blnAktiv Then
								m_Tid = m_Tid + intLTemp
							End If
							intLTemp = DataKonv.IkkeNullTall(rstGrid.Fields("AdditionalCharge").Value)
							' m_Tillegg only rises: 2 outranks 1, so a later line with charge 1 or
							' 3 never lowers a 2 set by an earlier line. Excluded lines never
							' change it.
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
							arrGrid(intLinjecount, 10) = intNRRef '1 Andre parentes andelen inkludert her
							arrGrid(intLinjecount, 9) = dblfakturabeløp / intNRRef
						End If
						arrGrid(intLinjecount, 11) = modKjOrt.OrtoMaterialeAvKode(CInt(DataKonv.IkkeNullTall(rstGrid.Fields("Kode").Value)))
						'Teknikkbehandling
						Select Case rstGrid.Fields("Kode").Value
							' Technician codes are added to m_Tekniker, and as an ordinary fee
							' they still reach m_Hon below.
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
                        arrGrid(intLinjecount, 4) = Format(DataKonv.IkkeNull(rstGrid.Fields("Dato").Value), "Short Date")
                        arrGrid(intLinjecount, 5) = DataKonv.IkkeNull(rstGrid.Fields("Tann").Value)
						arrGrid(intLinjecount, 6) = DataKonv.IkkeNull(rstGrid.Fields("TidsDebTid").Value)
						dato = DataKonv.IkkeNull(rstGrid.Fields("TakstIDRef").Value)
						intNRRef = DataKonv.IkkeNullTall(rstGrid.Fields("CodeX").Value)
						' A count above 1 is appended to the rate code, e.g. "x3".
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
                                ' Single quotes in the rate code are doubled so the text stays
                                ' inside the SQL literal. If no Behandling is found, the printed
                                ' or plain text is used, cut to 60 characters.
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
						' Patient share is invoice minus refund, e.g. 1200 - 800 = 400, shown in
						' column 11 and summed into m_Egen.
						dblHon = dblfakturabeløp - dblEgen
						If Not dblHon = 0 Then
							arrGrid(intLinjecount, 11) = dblHon
							If blnAktiv Then
								m_Egen = m_Egen + dblHon
							End If
						End If
						
						' With a free card, coverage counts the whole invoice amount (FKHon2).
						' Otherwise only the refund part counts. The card date and office are
						' filled only for a new claim (RegnID = 0).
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
							' This runs for every row when the free-card box is unchecked,
							' including rows of an opened claim, so the date and office read from
							' TKassen are cleared too.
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
							' TSIDs of included lines are gathered so that the latest approval and
							' supplement dates can be looked up after the loop.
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
						
						intLTemp = DataKonv.IkkeNullTall(rstGrid.Fields("TidsDebTid").Value)
						If intLTemp > 0 Then
							arrGrid(intLinjecount, 8) = intLTemp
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
						
						Select Case rstGrid.Fields("Kode").Value
							' Technician codes move their amount out of dblEgen into column 9.
							' This overwrites any per-unit value set just above. They still reach
							' m_Dekning through dblLTemp, so coverage keeps the full amount.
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
							' For a technician line dblEgen is 0 here, so this adds the original
							' amount once. Other lines add dblEgen and 0.
							m_Dekning = m_Dekning + dblEgen + dblLTemp
						End If
				End Select
				intLinjecount = intLinjecount + 1
				intLinjeNr = intLinjeNr + 1
				' Lets the form repaint while a long list loads.
				Call System.Windows.Forms.Application.DoEvents()
				rstGrid.MoveNext()
			Loop 
			lblLinjer.Text = "Antall linjer: " & CStr(intLinjeNr)
			' With 5 lines read and 2 excluded, the label reads "Antall linjer: 3 av totalt 5".
			' The suffix appears only when something was excluded.
			If intLinjecount > intLinjeNr Then
				lblLinjer.Text = lblLinjer.Text & " av totalt " & CStr(intLinjecount)
			End If
			
			txtSum4.Text = CStr(m_Dekning)
			' Sum fields differ by type. Sykestue shows time and fee, the five treatment types
			' show refund and patient share, and the rest show only the technician sum.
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
							' False asks for the approval date and True for the supplement date. A
							' box is ticked only when a real date comes back.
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
			' With no lines the grid is emptied and OK stays off. The totals stay 0 and the sum
			' fields stay blank.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If
		rstGrid.Close()
		rstGrid = Nothing
		Conn.Close()
		Conn = Nothing
		'----------------------------------------------
		'Legge på de fastsatte kolonner i DataGrid
		'True, settes vis FK reg
		'----------------------------------------------
        With TDBGrid.Splits.Item(0)
            ' Without time and rate the date column widens and column 5 takes over the widths of
            ' columns 7 and 8, less 450 twips.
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
            Case 0, Norsk.OpusNInsuranceSystem.IS2007 'Opus eller Wincare
                ' Columns are set up before binding and resized after the rebind. InsuranceSystem
                ' values not listed skip both steps.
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

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call System.Windows.Forms.Application.DoEvents()
    End Sub

	''' <summary>
	''' Fills the claim grid and its header fields for one claim type. It either queries unbilled
	''' journal lines (RegnID = 0) or loads the lines of an existing claim, then sums fee, refund
	''' and patient share.
	''' </summary>
	Private Sub VisData12(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
		Dim Sql As String
		Dim PasFKlausulSQL As String = ""
		Dim DebiteringsSQL As String = ""
		Dim DatoSQL As String = ""
		Dim OrgKodeSQL As String = ""
		Dim cnSik As ADODB.Connection
		Dim rs, rs2 As ADODB.Recordset
		Dim num As Long
		Dim MaxLines As Long
		Dim LinesShown As Long
		Dim Teller As Long
		Dim CurLastEgenandel, CurLastRefusjon As Double
		Dim CurHonorar, CurRefusjon, CurEgenandel, strRefundable, CurBeløpPåFrikort As Double
		Dim OK As Boolean
		Dim strTakstID As String = ""

		On Error GoTo ErrHandler
		Select Case RegnType
			' Type 0 loads nothing: the grid, totals and fields keep their previous contents.
			Case Norsk.OpusNRefType08.TRRegning_0_Den : 'TR-Regning for frikort pasienter (spesiell hvis det er kun frikort pasienter - skriver Fritatt i TATNR-felt)

			Case Else
				' A value that is not a date is treated as no date filter.
				If Not IsDate(_Dato) Then _Dato = ""

				Cursor.Current = Cursors.WaitCursor
				Dim nCol As New VB.Collection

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

				' Lets the cleared fields repaint before the database work starts.
				System.Windows.Forms.Application.DoEvents()

				cnSik = New ADODB.Connection
				' A separate connection with the same connection string is used, and it is closed
				' after the lines are read.
				cnSik.ConnectionString = AdoCon.ConnectionString
				cnSik.Open()


				' CREATE SQL:
				If RegnID = 0 Then ' Not a specific invoice
					Select Case RegnType
						Case Norsk.OpusNRefType08.Retrokasseoppgjor_7_Syv, Norsk.OpusNRefType08.SluttRegning_16_Seksten, Norsk.OpusNRefType08.TilskuddSupplering_18_Atten

							arrGrid.ReDim(0, 0, 0, 11)

							rs = New ADODB.Recordset

							' Hent ICD10
							Sql = "Select ID, Tekst,ICD10 From Journal Where Kode=" & CStr(29391) & " And PID=" & CStr(GLBPID) & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"

							' Cursor type 1 and lock type 3 are ADO keyset and optimistic. The
							' later queries use 0 and 1, which are forward-only and read-only.
							rs.Open(Sql, cnSik, 1, 3)
							' The newest journal entry with code 29391 and an ICD10 value supplies
							' the diagnosis. If there is none, the fields keep their current text.
							If Not rs.EOF Then
								txtICD10.Text = BStr(rs("ICD10").Value)
								txtDiagnose.Text = BStr(rs("Tekst").Value)
							End If

							MaxLines = 30
							' Type 7 filters on the refund grade stored as item data in
							' lstDekningsgrad08. With no selection, it falls back to Refusjon = 0.
							If RegnType = 7 Then
								If lstDekningsgrad08.SelectedIndex > -1 Then
									PasFKlausulSQL = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
								Else
									PasFKlausulSQL = " AND Refusjon = 0"
								End If
								chkDeloppgjør.Checked = True

								If DirekteOppgjor Then
									If lstDekningsgrad08.SelectedIndex > -1 Then
										Select Case InsuranceSystem
											Case Norsk.OpusNInsuranceSystem.IS2012
												num = Norsk.SisteTDelOppgjorNummer12(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
											Case Else

										End Select
										' The next partial-settlement number is the last one plus
										' 1, so a last number of 2 shows 3. Outside IS2012, num
										' stays 0 and 1 is shown.
										txtDeloppgjørNummer.Text = num + 1
									End If
								Else
									If lstDekningsgrad08.SelectedIndex > -1 Then
										Select Case InsuranceSystem
											Case Norsk.OpusNInsuranceSystem.IS2012
												num = Norsk.SisteTDelRegningNummer12(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
											Case Else

										End Select
										txtDeloppgjørNummer.Text = num + 1
									End If
								End If
							End If
							If RegnType = 18 Then
								If lstDekningsgrad08F.SelectedIndex > -1 Then
									' Item data 100 picks lines with raised compensation
									' (ForhojdErs <> 0). Any other grade picks lines without it.
									If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
										PasFKlausulSQL = " AND ForhojdErs <> 0"
									Else
										PasFKlausulSQL = " AND ForhojdErs = 0"
									End If
								Else
									' With no grade selected, type 18 falls back to a Refusjon
									' filter instead of a ForhojdErs filter.
									PasFKlausulSQL = " AND Refusjon = 0"
								End If

								If DirekteOppgjor Then
									If lstDekningsgrad08F.SelectedIndex > -1 Then
										Select Case InsuranceSystem
											Case Norsk.OpusNInsuranceSystem.IS2012
												num = Norsk.SisteTDelOppgjorNummer12(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
											Case Else

										End Select
										txtDeloppgjørNummer.Text = num + 1
									End If
								Else
									If lstDekningsgrad08F.SelectedIndex > -1 Then
										Select Case InsuranceSystem
											Case Norsk.OpusNInsuranceSystem.IS2012
												num = Norsk.SisteTDelRegningNummer12(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
											Case Else

										End Select
										txtDeloppgjørNummer.Text = num + 1
									End If
								End If
							End If

						Case Else

							arrGrid.ReDim(0, 0, 0, 11)
							If Not KeepIDC10 Then
								txtDiagnose.Text = ""
								txtICD10.Text = ""
							End If
							MaxLines = 30
							' Type 11 always opens as a partial settlement.
							If RegnType = 11 Then
								chkDeloppgjør.Checked = True
							Else
								chkDeloppgjør.Checked = False
							End If
							If DirekteOppgjor Then
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2012
										' Types without a grade list look up the last number under
										' Ref0.
										num = Norsk.SisteTDelOppgjorNummer12(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
									Case Else

								End Select
								txtDeloppgjørNummer.Text = num + 1
							Else
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2012
										num = Norsk.SisteTDelRegningNummer12(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
									Case Else

								End Select
								txtDeloppgjørNummer.Text = num + 1
							End If

					End Select

					' For types 9, 11, 12 and 18, the exemption-card checkbox indexed by RegnType
					' selects 'F' lines. Direct settlement requires FKHon and the other mode
					' requires FKHon1, which are the same columns the refund is read from below.
					If DirekteOppgjor Then
						If RegnType = 9 Or (RegnType >= 11 And RegnType <= 12) Or RegnType = 18 Then
							If chkFrikort08.Item(RegnType).Checked Then
								DebiteringsSQL = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
								UseFrikort = True
							Else
								DebiteringsSQL = " AND Debitering IN ('D')"
								UseFrikort = False
							End If
						Else
							DebiteringsSQL = " AND Debitering IN ('D')"
							UseFrikort = False
						End If
					Else
						' Without direct settlement, only lines not yet debited (NULL or empty
						' Debitering) are offered.
						If RegnType = 9 Or (RegnType >= 11 And RegnType <= 12) Or RegnType = 18 Then
							If chkFrikort08.Item(RegnType).Checked Then
								DebiteringsSQL = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
							Else
								DebiteringsSQL = " AND (Debitering IS NULL OR Debitering IN (''))"
							End If
						Else
							DebiteringsSQL = " AND (Debitering IS NULL OR Debitering IN (''))"
						End If
					End If

					If _Dato <> "" Then
						' Restricts lines to the calendar day of _Dato. Both bounds are exclusive.
						DatoSQL = " AND (BehDato > " & DataKonv.sqlDato(_Dato, False, "00:00:01") & ") AND (BehDato < " & DataKonv.sqlDato(_Dato, False, "23:59:59") & ")"
					End If

					Select Case TaMedLinjer
						Case Norsk.LinjeTyper.Begge
							OrgKodeSQL = ""
						Case Norsk.LinjeTyper.IkkeTilbakefort
							OrgKodeSQL = " AND (OrgKode IS NULL) "
						Case Norsk.LinjeTyper.Tilbakefort
							OrgKodeSQL = " AND (NOT (OrgKode IS NULL)) "
					End Select
					Sql = "SELECT * FROM Journal WHERE "
					If lBID > 0 Then
						Sql = Sql & "BID = " & lBID & " AND "
					End If
					' Fordeling LIKE without wildcards matches the RegnType text exactly. TVRID IS
					' NULL keeps only lines not yet attached to a claim.
					Sql = Sql & "RID = " & CStr(lRid) & " AND PID = " & CStr(GLBPID) & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL)" & " AND Fordeling LIKE '" & RegnType & "'" & DebiteringsSQL & PasFKlausulSQL & DatoSQL & OrgKodeSQL & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem
					If _Dato <> "" Then
						Sql = Sql & " ORDER BY BehDato"
					Else
						Sql = Sql & " ORDER BY Dato"
					End If

				Else
					' Hent TR-Regn:
					Sql = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
					' For an existing claim, the TKassen header is reached through the journal
					' line's TVRID.
					rs = New ADODB.Recordset
					rs.Open(Sql, cnSik, 0, 1)
					If Not rs.EOF Then
						' lTVRID selects the claim's lines in the query built after this header
						' block.
						lTVRID = IkkeNullTall(rs("ID").Value)

						Select Case RegnType
							Case Norsk.OpusNRefType08.TRRegning_0_Den : 'TR-Regning for frikort pasienter (spesiell hvis det er kun frikort pasienter - skriver Fritatt i TATNR-felt)
								Exit Sub
							Case Norsk.OpusNRefType08.TilskuddsRegning_3_Tre, Norsk.OpusNRefType08.ProteseRegning_4_Fire, Norsk.OpusNRefType08.KjeveortRegning_5_Fem, Norsk.OpusNRefType08.TRRegningUtenFriKort_9_Ni, _
							Norsk.OpusNRefType08.ForlengetRegning_11_Elleve, Norsk.OpusNRefType08.EndeligRegning_12_Toll, _
							Norsk.OpusNRefType08.MellombehandlingsRegning_14_Fjorten, 15, Norsk.OpusNRefType08.SluttRegning_16_Seksten, 17, Norsk.OpusNRefType08.TilskuddSupplering_18_Atten, _
							Norsk.OpusNRefType08.DirekteRegningTilSosialkontor_19_Nitten, Norsk.OpusNRefType08.ForlengetRegningMillomstadieTilskottoreListepris_20_Tjue, _
							Norsk.OpusNRefType08.EndeligRegningTilbakebetaling_21_Tjueen, Norsk.OpusNRefType08.EndeligRegningIkkeServant_22_Tjueto, Norsk.OpusNRefType08.FlereTannreguleringsregninger2004_23_Tjuetre, _
							Norsk.OpusNRefType08.RegningForTannbehandlingUtført2004_24_Tjuefire

								arrGrid.ReDim(0, 0, 0, 11)
								MaxLines = 30

								txtDiagnose.Text = IkkeNull(rs("PasDiagnose").Value)
								txtICD10.Text = IkkeNull(rs("PasICD10").Value)
								If rs("NyPasient").Value = True Then 'ja,true testet
									chkNyPasient.Checked = True
								Else
									chkNyPasient.Checked = False
								End If
								txtForrigeTannlege.Text = IkkeNull(rs("PasForrigeTannlege").Value)

								cboEgenandelDato.Text = IkkeNull(rs("PasFriKortDato").Value)
								txtEgenandelTK.Text = IkkeNull(rs("PasFrikortTrygdekontor").Value)

								txtHPR.Text = BStr(rs("HPR").Value)

								' The mapping is inverted: 0 selects option 1 and any other value
								' selects option 0.
								If rs("Rettighet").Value = 0 Then
									optRettighet.Item(1).Checked = True
								Else
									optRettighet.Item(0).Checked = True
								End If

								' The giro choice is shown from the header only when not settling
								' directly.
								If Not DirekteOppgjor Then
									If rs("DirekteGiro").Value = 0 Then
										optDirekteGiro.Item(1).Checked = True
									Else
										optDirekteGiro.Item(0).Checked = True
									End If
								End If
								' Sql temporarily holds DelOppgjorNr. An empty value means the
								' claim is not a partial settlement.
								Sql = IkkeNull(rs("DelOppgjorNr").Value)
								If Sql <> "" Then
									chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
								Else
									chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
								End If
								txtDeloppgjørNummer.Text = Sql

								txtBeløpTidligereFakturert.Text = IkkeNullTall(rs("DelOppgjorTidlFakturert").Value)

								If IsDate(rs("DelOppgjorTidlDato").Value) Then
									cboDatoForrigeDeloppgjør.Value = rs("DelOppgjorTidlDato").Value
								End If

								chkSluttOppgjor.Checked = rs("SluttRegning").Value

							Case Norsk.OpusNRefType08.Retrokasseoppgjor_7_Syv
								'Bare når hjemmetannlegen former regningene
								arrGrid.ReDim(0, 0, 0, 11)
								MaxLines = 30
								Sql = IkkeNull(rs("DelOppgjorNr").Value)
								If Sql <> "" Then
									chkDeloppgjør.Checked = True
								Else
									chkDeloppgjør.Checked = False
								End If
								txtDeloppgjørNummer.Text = Sql
								txtBeløpTidligereFakturert.Text = IkkeNullTall(rs("DelOppgjorTidlFakturert").Value)

								If IsDate(rs("DelOppgjorTidlDato").Value) Then
									cboDatoForrigeDeloppgjør.Value = IkkeNull(rs("DelOppgjorTidlDato").Value)
								End If

								txtDiagnose.Text = IkkeNull(rs("PasDiagnose").Value)
								txtICD10.Text = IkkeNull(rs("PasICD10").Value)

								txtHPR.Text = BStr(rs("HPR").Value)

								If rs("Rettighet").Value = 0 Then
									optRettighet.Item(1).Checked = True
								Else
									optRettighet.Item(0).Checked = True
								End If
								If Not DirekteOppgjor Then
									If rs("DirekteGiro").Value = 0 Then
										optDirekteGiro.Item(1).Checked = True
									Else
										optDirekteGiro.Item(0).Checked = True
									End If
								End If
							Case Else
								arrGrid.ReDim(0, 0, 0, 11)
								MaxLines = 30
								Sql = IkkeNull(rs("DelOppgjorNr").Value)
								If Sql <> "" Then
									chkDeloppgjør.Checked = True
								Else
									chkDeloppgjør.Checked = False
								End If
								txtDeloppgjørNummer.Text = Sql
								If IsDate(rs("DelOppgjorTidlDato").Value) Then
									cboDatoForrigeDeloppgjør.Value = IkkeNull(rs("DelOppgjorTidlDato").Value)
								End If
								txtDiagnose.Text = IkkeNull(rs("PasDiagnose").Value)
								txtICD10.Text = IkkeNull(rs("PasICD10").Value)
								txtHPR.Text = BStr(rs("HPR").Value)
								If rs("Rettighet").Value = 0 Then
									optRettighet.Item(1).Checked = True
								Else
									optRettighet.Item(0).Checked = True
								End If
								If Not DirekteOppgjor Then
									If rs("DirekteGiro").Value = 0 Then
										optDirekteGiro.Item(1).Checked = True
									Else
										optDirekteGiro.Item(0).Checked = True
									End If
								End If
						End Select

						' Avled Deloppgjør fra Regnfordling
						lstDekningsgrad08.Enabled = False
						lstDekningsgrad08F.Enabled = False

						chkTimeMedEnSekretær.Enabled = False
						chkTimeMedEkstraSekretær.Enabled = False
						chkDeloppgjør.Enabled = False

						' The partial-settlement fields are hidden when the claim is not partial.
						' Otherwise the checkbox is re-enabled after the blanket disable above.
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

						If RegnID > 0 Then
							FillNoBehForm(rs("RegningType").Value)
							Dim E As Long = Norsk.GetBehFormIDFraKode(BStr(rs("BehForm").Value))
							For Teller = 0 To cboBehForm.Items.Count - 1
								If VB6.GetItemData(cboBehForm, Teller) = E Then
									cboBehForm.SelectedIndex = Teller
									' Sykdomslistepunkt is kept only for treatment form code "1"
									' and is cleared for any other form.
									If Norsk.GetBehFormKodeFraID(E) = "1" Then
										txtSykdomslistepunkt.Text = BStr(rs("Sykdomslistepunkt").Value)
									Else
										txtSykdomslistepunkt.Text = ""
									End If
									Exit For
								End If
							Next
						End If
					Else
						MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
					End If
					Sql = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & CStr(lTVRID) & " AND Kode NOT IN (32000,32001,22400)"
					rs = Nothing
				End If

				' Totals and counters are reset so that the sums reflect only this load.
				LinesShown = 0
				Teller = 0
				arrGrid.ReDim(0, 0, 0, 11)
				CurLastRefusjon = 0
				CurLastEgenandel = 0
				CurBeløpPåFrikort = 0
				m_Tekniker = 0
				m_Tid = 0
				m_Ref = 0
				m_Egen = 0
				m_Hon = 0
				m_Dekning = 0
				m_Tillegg = 0
				System.Windows.Forms.Application.DoEvents()
				rs2 = New ADODB.Recordset
				rs2.Open(Sql, cnSik, 0, 1)
				If Not rs2.EOF Then
					Do While Not rs2.EOF

						' Only the first MaxLines lines go into the grid, but Teller counts them
						' all. For example, 45 lines give "Antall linjer: 30 av totalt 45".
						If LinesShown < MaxLines Then

							' Type 500 grows the grid by ReDim per line, leaves the tooth and
							' patient-share columns empty, and takes the fee unrounded.
							If RegnType = 500 Then
								arrGrid.ReDim(0, LinesShown, 0, 11)
								arrGrid(LinesShown, 0) = IkkeNullTall(rs2("ID").Value)
								OK = True

								arrGrid(LinesShown, 1) = "+"
								' Line IDs listed in m_IkkeTaMed are marked "-" and left out of
								' every total. OK becomes enabled as soon as one included line is
								' found.
								For Each strTakstID In m_IkkeTaMed
									If strTakstID = arrGrid(LinesShown, 0) Then
										arrGrid(LinesShown, 1) = "-"
										OK = False
										Exit For
									End If
								Next
								If OK Then cmdOK.Enabled = True

								If IkkeNullTall(rs2("TSID").Value) > 0 Then
									arrGrid(LinesShown, 2) = "s"
								End If
								arrGrid(LinesShown, 3) = GetProviderNo(rs2("BID").Value)

								Sql = Format(IkkeNull(rs2("BehDato").Value), "Short Date")
								If Sql = "" Then
									Sql = Format(IkkeNull(rs2("Dato").Value), "Short Date")
								End If
								arrGrid(LinesShown, 4) = Sql
								If IsDBNull(rs2("UtskTekst").Value) Then
									arrGrid(LinesShown, 8) = Strings.Left(IkkeNull(rs2("Tekst").Value), 60)
								Else
									arrGrid(LinesShown, 8) = Strings.Left(IkkeNull(rs2("UtskTekst").Value), 60)
								End If


								CurHonorar = IkkeNullTall(rs2("FKHon2").Value)
								If CurHonorar <> 0 Then
									arrGrid(LinesShown, 9) = CurHonorar
									If OK Then m_Hon = m_Hon + CurHonorar
								End If

								If DirekteOppgjor Then
									CurRefusjon = IkkeNullTall(rs2("FKHon").Value)
								Else
									CurRefusjon = IkkeNullTall(rs2("FKHon1").Value)
								End If
								If CurRefusjon <> 0 Then
									arrGrid(LinesShown, 10) = CurRefusjon
									If OK Then m_Ref = m_Ref + CurRefusjon
								End If

								Sql = IkkeNull(rs2("TakstIDRef").Value)
								strTakstID = IkkeNull(rs2("TakstIDRef").Value)
								arrGrid(LinesShown, 6) = Sql

								CurLastRefusjon = 0
								' The count column is filled only when the rate uses a count and
								' that count is above 1.
								If JOURNAL1.RateUsesNoOf(IkkeNullTall(rs2("Kode").Value)) Then
									CurLastRefusjon = IkkeNullTall(rs2("CodeX").Value)
								End If
								If CurLastRefusjon > 1 Then arrGrid(LinesShown, 7) = CurLastRefusjon

								If OK Then m_Dekning = m_Dekning + CurRefusjon
							Else

								arrGrid.AppendRows()
								arrGrid(LinesShown, 0) = IkkeNullTall(rs2("ID").Value)
								OK = True

								arrGrid(LinesShown, 1) = "+"
								For Each strTakstID In m_IkkeTaMed
									If strTakstID = arrGrid(LinesShown, 0) Then
										arrGrid(LinesShown, 1) = "-"
										OK = False
										Exit For
									End If
								Next
								If OK Then cmdOK.Enabled = True

								If IkkeNullTall(rs2("TSID").Value) > 0 Then
									arrGrid(LinesShown, 2) = "s"
								End If
								arrGrid(LinesShown, 3) = GetProviderNo(rs2("BID").Value)

								Sql = Format(IkkeNull(rs2("BehDato").Value), "Short Date")
								If Sql = "" Then
									Sql = Format(IkkeNull(rs2("Dato").Value), "Short Date")
								End If
								arrGrid(LinesShown, 4) = Sql
								arrGrid(LinesShown, 5) = IkkeNull(rs2("Tann").Value)

								Sql = IkkeNull(rs2("TakstIDRef").Value)
								strTakstID = IkkeNull(rs2("TakstIDRef").Value)
								arrGrid(LinesShown, 6) = Sql

								CurLastRefusjon = 0
								If JOURNAL1.RateUsesNoOf(IkkeNullTall(rs2("Kode").Value)) Then
									CurLastRefusjon = IkkeNullTall(rs2("CodeX").Value)
								End If
								If CurLastRefusjon > 1 Then arrGrid(LinesShown, 7) = CurLastRefusjon
								If IsDBNull(rs2("UtskTekst").Value) Then
									arrGrid(LinesShown, 8) = Strings.Left(IkkeNull(rs2("Tekst").Value), 60)
								Else
									arrGrid(LinesShown, 8) = Strings.Left(IkkeNull(rs2("UtskTekst").Value), 60)
								End If

								If DirekteOppgjor Then
									CurRefusjon = IkkeNullTall(rs2("FKHon").Value)
								Else
									CurRefusjon = IkkeNullTall(rs2("FKHon1").Value)
								End If
								If CurRefusjon <> 0 Then
									arrGrid(LinesShown, 10) = CurRefusjon
									If OK Then m_Ref = m_Ref + CurRefusjon
								End If

								' For 50 % refund lines the fee is rounded to a whole amount,
								' using .NET's default banker's rounding: 412.5 becomes 412 and
								' 413.5 becomes 414.
								If rs2("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
									CurHonorar = System.Math.Round(IkkeNullTall(rs2("FKHon2").Value))
								Else
									CurHonorar = IkkeNullTall(rs2("FKHon2").Value)
								End If
								If CurHonorar <> 0 Then
									arrGrid(LinesShown, 9) = CurHonorar
									If OK Then m_Hon = m_Hon + CurHonorar
								End If

								If Not Norsk.IsFrikortRef08(RegnType) Then
									'Only the frikort patient can have an EGENANDEL:
									If RegnType = 9 Then 'Can't contain EGENANDEL
										CurEgenandel = 0
									Else
										CurEgenandel = 0
									End If
								Else ' ADD Frikort:
									If BStr(rs2("Debitering").Value) = "F" Then
										CurEgenandel = 0
									Else
										' The patient share is the rounded fee minus the refund.
										' For example, a fee of 850.4 and a refund of 600 give 850
										' - 600 = 250. Lines debited as 'F' carry no share.
										CurEgenandel = System.Math.Round(CurHonorar) - CurRefusjon
									End If
									If RegnType = 9 Then 'Can't contain EGENANDEL
										CurEgenandel = 0
									End If
									' On a type 12 claim, lines with TakstIDRef 705, 706 or 707
									' never carry a patient share.
									If RegnType = 12 Then 'EndeligRegning
										If strTakstID = "705" Or strTakstID = "706" Or strTakstID = "707" Then
											Debug.Print(strTakstID)
											CurEgenandel = 0
										End If
									End If

									If CurEgenandel <> 0 Then
										arrGrid(LinesShown, 11) = CurEgenandel
										If OK Then m_Egen = m_Egen + CurEgenandel
									End If
								End If

								' Coverage adds the full fee on exemption-card claims and only the
								' refund otherwise.
								If RegnType = 9 Or (RegnType >= 11 And RegnType <= 12) Or RegnType = 18 Then
									'Only the frikort patient can have an egenandel
									If chkFrikort08.Item(RegnType).Checked Then
										' The exemption-card date is filled only for a new claim
										' (RegnID = 0), and only when m_FrikortDato is later than
										' the OLE Automation zero date.
										If RegnID = 0 And m_FrikortDato > System.DateTime.FromOADate(0) Then
											cboEgenandelDato.Value = m_FrikortDato
											If Not objPas.PasFKNr = "" Then
												HentTK2(objPas.PasFKNr)
											End If
										End If
										If OK Then m_Dekning = m_Dekning + CurHonorar
									Else
										' For claims without an exemption card, the date and
										' office fields are cleared again on every line.
										cboEgenandelDato.Value = Nothing
										txtEgenandelTK.Text = ""
										If OK Then m_Dekning = m_Dekning + CurRefusjon
									End If
								Else
									cboEgenandelDato.Value = Nothing
									txtEgenandelTK.Text = ""
									If OK Then m_Dekning = m_Dekning + CurRefusjon
								End If


							End If
							' <st-199328> start
							LstProced = Trim(LstProced) & Trim(LstProced2(strTakstID))
							LstKjeveort = Trim(LstKjeveort) & Trim(LstProced2(strTakstID))
							' <st-199328> slutt

							LinesShown = LinesShown + 1
						End If

						Teller = Teller + 1
						Application.DoEvents()
						rs2.MoveNext()
					Loop
					lblLinjer.Text = "Antall linjer: " & LinesShown
					If Teller > LinesShown Then
						lblLinjer.Text = lblLinjer.Text & " av totalt " & Teller
					End If
					' <st-199328> start
					ProsedyreLst &= LstProced & vbCrLf
					' Both collected lists are appended to on each load, never replaced, here.
					KjeveortLst &= LstKjeveort & vbCrLf
					' <st-199328> slutt
					txtSum3.Text = CStr(m_Ref)
					txtSum2.Text = CStr(m_Hon)
					txtSum4.Text = CStr(m_Egen)

					Select Case RegnType
						Case Norsk.OpusNRefType08.ProteseRegning_4_Fire
						Case Norsk.OpusNRefType08.TilskuddsRegning_3_Tre
					End Select

				Else
					' With no matching lines, the grid is emptied and OK stays disabled.
					arrGrid.Clear()
					cmdOK.Enabled = False
				End If

				rs2.Close()
				rs2 = Nothing
				cnSik.Close()
				cnSik = Nothing

				' The column layout must be set before binding, and the column widths after the
				' rebind.
				Select Case InsuranceSystem
					Case Norsk.OpusNInsuranceSystem.IS2012
						IniGridCols08(RegnType)
				End Select
				TDBGrid.DataSource = arrGrid.DataTable
				TDBGrid.Rebind(True)
				Select Case InsuranceSystem
					Case Norsk.OpusNInsuranceSystem.IS2012
						ResizeGridCols08(RegnType)
				End Select
				Cursor.Current = Cursors.Default

				Application.DoEvents()
		End Select
		Exit Sub
ErrHandler:
		ErrMod.VisErr("frmNOTrygdRegning.VisData12")
		' After the error is shown, execution continues with the statement after the one that
		' failed, so the rest of the load still runs.
		Resume Next
	End Sub

	''' <summary>
	''' Fills the claim form and grid for one settlement type. With RegnID = 0 it builds a new
	''' claim from the patient's unclaimed journal lines. Otherwise it shows the saved claim
	''' that journal line RegnID belongs to. Totals count only lines not listed in m_IkkeTaMed.
	''' </summary>
	Private Sub VisData14(ByVal RegnType As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)

		Dim DeloppgjorNummer As Long
		Dim NyRID As Long
		Dim s As String
		Dim debFilter As String = ""
		Dim FordelingsFilter As String = ""
		Dim DatoFilter As String = ""
		Dim tilbakeFortFilter As String = ""
		Dim lokalCon As ADODB.Connection
		Dim sqlQuery As ADODB.Recordset
		Dim sqlQ2 As ADODB.Recordset
		Dim i As Long
		Dim F As Long
		Dim ANT As Long
		Dim RefSats As Double
		Dim FakSats As Double
		Dim EgetProc As Double
		Dim JaID As Boolean
		Dim regstat As String = ""
		Dim TanntpTakstID As String = ""
		Dim SvartTann As String
		Dim Behandlingsdato As String
		Dim aktTID As Object
		Dim ANTSql As Integer
		On Error GoTo ErrorHand

		Dim cb As Collection

		' Any text that is not a date is treated as no date, so the BehDato filter and BehDato
		' ordering below apply only to a real date.
		If Not IsDate(_Dato) Then
			_Dato = ""
		End If

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		cb = New Collection

		' Every claim field is reset first so values from the previously shown claim never
		' carry over to this one.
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
		' Lets the cleared fields repaint before the queries run.
		System.Windows.Forms.Application.DoEvents()

		lokalCon = New ADODB.Connection
		lokalCon.ConnectionString = AdoCon.ConnectionString
		lokalCon.Open()

		If RegnID = 0 Then

			Select Case RegnType

				Case 0
					Exit Sub

				Case 7, 16, 18
					arrGrid.ReDim(0, 0, 0, 12)

					' Diagnose/ICD10
					sqlQ2 = New ADODB.Recordset
					' Ordered by Dato DESC, so the most recent diagnosis line with an ICD10
					' code fills the fields.
					s = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & glbPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
					sqlQ2.Open(s, lokalCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					If Not sqlQ2.EOF Then
						txtICD10.Text = BStr(sqlQ2.Fields("ICD10").Value)
						txtDiagnose.Text = BStr(sqlQ2.Fields("Tekst").Value)
					End If

					If RegnType = 7 Then
						If lstDekningsgrad08.SelectedIndex > -1 Then
							' The selected coverage item's ItemData is the Refusjon value to
							' match. With nothing selected, only lines with Refusjon = 0 are
							' listed.
							FordelingsFilter = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
						Else
							FordelingsFilter = " AND Refusjon = 0"
						End If
						If DirekteOppgjor Then
							If lstDekningsgrad08.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case OpusNInsuranceSystem.IS2014
										DeloppgjorNummer = SisteTDelOppgjorNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex), OpusNRefusion))
								End Select
								' The next partial number is the last one plus one, e.g. last
								' 2 gives 3. If no system case matches, DeloppgjorNummer stays
								' 0 and the field shows 1.
								txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
							End If
						ElseIf lstDekningsgrad08.SelectedIndex > -1 Then
							Select Case InsuranceSystem
								Case OpusNInsuranceSystem.IS2014
									DeloppgjorNummer = SisteTDelRegningNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex), OpusNRefusion))
							End Select
							txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
						End If
					End If

					If RegnType = 18 Then
						If lstDekningsgrad08F.SelectedIndex > -1 Then
							' ItemData 100 selects lines with ForhojdErs set. Any other item
							' selects lines without it.
							If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
								FordelingsFilter = " AND ForhojdErs <> 0"
							Else
								FordelingsFilter = " AND ForhojdErs = 0"
							End If
						End If
						If DirekteOppgjor Then
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case OpusNInsuranceSystem.IS2014
										DeloppgjorNummer = SisteTDelOppgjorNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex), OpusNRefusion))
								End Select
								txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
							End If
						ElseIf lstDekningsgrad08F.SelectedIndex > -1 Then
							Select Case InsuranceSystem
								Case OpusNInsuranceSystem.IS2014
									DeloppgjorNummer = SisteTDelRegningNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), CType(VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex), OpusNRefusion))
							End Select
							txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
						End If
					End If

					If RegnType = 16 Then
						If DirekteOppgjor Then
							Select Case InsuranceSystem
								Case OpusNInsuranceSystem.IS2014
									DeloppgjorNummer = SisteTDelOppgjorNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), OpusNRefusion.Ref0)
							End Select
							txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
						Else
							Select Case InsuranceSystem
								Case OpusNInsuranceSystem.IS2014
									DeloppgjorNummer = SisteTDelRegningNummer14(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), OpusNRefusion.Ref0)
							End Select
							txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
						End If
					End If

				Case Else
					arrGrid.ReDim(0, 0, 0, 12)
					If Not KeepIDC10 Then
						txtDiagnose.Text = ""
						txtICD10.Text = ""
					End If
					If DirekteOppgjor Then

						' --------------------------------------------
						'Direkteregning på eget journalkort
						' --------------------------------------------
						DeloppgjorNummer = SisteTDelOppgjorNummer13(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), OpusNRefusion.Ref0)
						txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
					Else

						' --------------------------------------------
						'Ikke direkteregning
						' --------------------------------------------
						DeloppgjorNummer = SisteTDelRegningNummer13(glbPID, lRid, 0, CType(RegnType, OpusNRefType08), OpusNRefusion.Ref0)
						txtDeloppgjørNummer.Text = DeloppgjorNummer + 1
					End If
			End Select

			' -------------------------------------------
			' Kontroller og slå av komboer
			' -------------------------------------------
			If DirekteOppgjor Then

				' For types 11, 12 and 18 with the free-card box checked, only 'F' lines with
				' a refund amount are taken. Direct settlement requires FKHon and the other
				' path requires FKHon1, the same fields RefSats reads below.
				If (RegnType = 11) Or _
					(RegnType = 12) Or _
					(RegnType = 18) Then
					If chkFrikort08(CShort(RegnType)).Checked = True Then
						debFilter = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						UseFrikort = True
					Else
						debFilter = " AND Debitering IN ('D')"
						UseFrikort = False
					End If
				Else
					debFilter = " AND Debitering IN ('D')"
					UseFrikort = False
				End If

			Else

				If (RegnType = 11) Or _
					(RegnType = 12) Or _
					(RegnType = 18) Then
					If chkFrikort08(CShort(RegnType)).Checked = True Then
						debFilter = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
					Else
						debFilter = " AND (Debitering IS NULL OR Debitering IN (''))"
					End If

				Else
					debFilter = " AND (Debitering IS NULL OR Debitering IN (''))"
				End If
			End If

			' -------------------------------------------
			' Finn linjer som skal tas med
			' -------------------------------------------
			If _Dato <> "" Then
				' Both bounds are strict, so only BehDato times strictly between 00:00:01 and
				' 23:59:59 on that day match.
				DatoFilter = " AND (BehDato > " & sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & sqlDato(CDate(_Dato), False, "23:59:59") & ")"
			End If

			Select Case TaMedLinjer
				Case LinjeTyper.Begge
					tilbakeFortFilter = ""
				Case LinjeTyper.IkkeTilbakefort
					' Lines with OrgKode set count as reversed lines. This filter leaves them
					' out, and the next one keeps only them.
					tilbakeFortFilter = " AND (OrgKode IS NULL) "
				Case LinjeTyper.Tilbakefort
					tilbakeFortFilter = " AND (NOT (OrgKode IS NULL)) "
			End Select

			s = "SELECT * FROM Journal WHERE "
			If lBID > 0 Then
				s = s & "BID = " & lBID & " AND "
			End If
			' TVRID IS NULL keeps lines already attached to a claim out of a new claim.
			' Fordeling must equal the settlement type, and lines with status P or STP are
			' never listed.
			s = s & "RID = " & lRid & " AND PID = " & glbPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & debFilter & FordelingsFilter & DatoFilter & tilbakeFortFilter & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem

			If _Dato <> "" Then
				s = s & " ORDER BY BehDato"
			Else
				s = s & " ORDER BY Dato"
			End If

		Else

			' -------------------------------------------
			' Hvis det klikket på en regning
			' -------------------------------------------
			s = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
			sqlQuery = New ADODB.Recordset
			sqlQuery.Open(s, lokalCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

			If Not sqlQuery.EOF Then

				' lTVRID is the claim header ID. The line query after this block lists every
				' journal line attached to it.
				lTVRID = IkkeNullTall(sqlQuery.Fields("ID").Value)

				' -------------------------------------------
				' Hente data fra oppgjørstilleg
				' -------------------------------------------
				Select Case RegnType

					Case 0
						Exit Sub

					Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24

						arrGrid.ReDim(0, 0, 0, 12)

						' Diagnose/ICD10
						txtDiagnose.Text = IkkeNull(sqlQuery.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(sqlQuery.Fields("PasICD10").Value)

						' Ny pasient
						If sqlQuery.Fields("NyPasient").Value = True Then
							chkNyPasient.Checked = True
						Else
							chkNyPasient.Checked = False
						End If

						' Forrige tannlege
						txtForrigeTannlege.Text = IkkeNull(sqlQuery.Fields("PasForrigeTannlege").Value)

						' Egenandel gjelder fra dato/eget TK
						cboEgenandelDato.Text = IkkeNull(sqlQuery.Fields("PasFriKortDato").Value)
						txtEgenandelTK.Text = IkkeNull(sqlQuery.Fields("PasFrikortTrygdekontor").Value)

						' Behandler HPR nr.
						txtHPR.Text = BStr(sqlQuery.Fields("HPR").Value)

						' Rettighetskode
						If sqlQuery.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True 'Klientgruppe ekskl.tilsk.
						Else
							optRettighet(0).Checked = True 'Klientgruppe inkl. tilsk.
						End If

						' DirekteGiro
						If Not DirekteOppgjor Then
							If sqlQuery.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If

						' Deloppgjør nr
						s = IkkeNull(sqlQuery.Fields("DelOppgjorNr").Value)         ' Henter Deloppgjørsnr til siste oppgjør
						txtDeloppgjørNummer.Text = s

						' Deloppgjør tidligere fakturert
						txtBeløpTidligereFakturert.Text = IkkeNullTall(sqlQuery.Fields("DelOppgjorTidlFakturert").Value)

						' Deloppgjør dato
						If IsDate(sqlQuery.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = sqlQuery.Fields("DelOppgjorTidlDato").Value
						End If

						' Sluttoppgjør
						chkSluttOppgjor.Checked = sqlQuery.Fields("SluttRegning").Value

					Case 7

						arrGrid.ReDim(0, 0, 0, 12)

						' Deloppgjør nr
						s = IkkeNull(sqlQuery.Fields("DelOppgjorNr").Value)         ' Henter Deloppgjørsnr til siste oppgjør
						txtDeloppgjørNummer.Text = s

						' Deloppgjør tidligere fakturert
						txtBeløpTidligereFakturert.Text = IkkeNullTall(sqlQuery.Fields("DelOppgjorTidlFakturert").Value)

						' Deloppgjør dato
						If IsDate(sqlQuery.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = IkkeNull(sqlQuery.Fields("DelOppgjorTidlDato").Value)
						End If

						' Diagnose/ICD10
						txtDiagnose.Text = IkkeNull(sqlQuery.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(sqlQuery.Fields("PasICD10").Value)

						' Behandler HPR nr.
						txtHPR.Text = BStr(sqlQuery.Fields("HPR").Value)

						' Rettighetskode
						If sqlQuery.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True 'Klientgruppe ekskl.tilsk.
						Else
							optRettighet(0).Checked = True 'Klientgruppe inkl. tilsk.
						End If

						' DirekteGiro
						If Not DirekteOppgjor Then
							If sqlQuery.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If

					Case Else

						'Resetter griden
						arrGrid.ReDim(0, 0, 0, 12)

						' Deloppgjør nr
						s = IkkeNull(sqlQuery.Fields("DelOppgjorNr").Value)         ' Henter Deloppgjørsnr til siste oppgjør
						txtDeloppgjørNummer.Text = s

						' Deloppgjør dato
						If IsDate(sqlQuery.Fields("DelOppgjorTidlDato").Value) Then
							cboDatoForrigeDeloppgjør.Value = IkkeNull(sqlQuery.Fields("DelOppgjorTidlDato").Value)
						End If

						' Diagnose/ICD10
						txtDiagnose.Text = IkkeNull(sqlQuery.Fields("PasDiagnose").Value)
						txtICD10.Text = IkkeNull(sqlQuery.Fields("PasICD10").Value)

						' Behandler HPR nr.
						txtHPR.Text = BStr(sqlQuery.Fields("HPR").Value)

						' Rettighetskode
						If sqlQuery.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True 'Klientgruppe ekskl.tilsk.
						Else
							optRettighet(0).Checked = True 'Klientgruppe inkl. tilsk.
						End If

						' DirekteGiro
						If Not DirekteOppgjor Then
							If sqlQuery.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
				End Select

				' These inputs are locked while a saved claim is shown.
				lstDekningsgrad08.Enabled = False
				lstDekningsgrad08F.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False

				' Vis behandlingsform
				If RegnID > 0 Then

					FillNoBehForm(sqlQuery.Fields("RegningType").Value)
					Dim IDBand As Long = GetBehFormIDFraKode(BStr(sqlQuery.Fields("BehForm").Value))

					' Selects the treatment form stored on the claim. Sykdomslistepunkt is
					' only shown when that form's code is "1".
					For F = 0 To cboBehForm.Items.Count - 1
						If VB6.GetItemData(cboBehForm, F) = IDBand Then
							cboBehForm.SelectedIndex = F

							If GetBehFormKodeFraID(IDBand) = "1" Then
								txtSykdomslistepunkt.Text = BStr(sqlQuery.Fields("Sykdomslistepunkt").Value)
							Else
								txtSykdomslistepunkt.Text = ""
							End If
							Exit For
						End If
					Next

					' Vis yrke
					If RegnType = 4 Then
						frameYrke.Visible = True
						txtYrkeTenner.Text = BStr(sqlQuery.Fields("Tenner").Value)
						If IsDate(sqlQuery.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = sqlQuery.Fields("Tilsagndato").Value
					End If

				End If

			Else

				MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)

			End If

			sqlQuery = Nothing
			' Journal codes 32000, 32001 and 22400 are left out of the listed lines.
			s = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"

		End If


		' -------------------------------------------
		' Hent og fordel linjer
		' -------------------------------------------
		i = 0
		' The grid and every total are reset before accumulating, since each row below adds to
		' them.
		arrGrid.ReDim(0, 0, 0, 12)
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0

		System.Windows.Forms.Application.DoEvents()

		sqlQuery = New ADODB.Recordset
		sqlQuery.Open(s, lokalCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

		If Not sqlQuery.EOF Then
			Do While Not sqlQuery.EOF

				If RegnType = 500 Then  'BRUKER 500 TIL AA VISE ALLE TJEKK'ET AV
					arrGrid.ReDim(0, i, 0, 12)

					'ID og sjekk
					arrGrid(i, 0) = IkkeNullTall(sqlQuery.Fields("ID").Value)
					JaID = True
					arrGrid(i, 1) = "+"

					' Lines whose ID is in m_IkkeTaMed are still shown, marked "-", but add
					' nothing to any total. OK is enabled as soon as one included line exists.
					For Each aktTID In m_IkkeTaMed
						If aktTID = arrGrid(i, 0) Then
							arrGrid(i, 1) = "-"
							JaID = False
							Exit For
						End If
					Next aktTID
					If JaID = True Then
						cmdOK.Enabled = True
					End If

					'Frata sekretær
					If IkkeNullTall(sqlQuery.Fields("TSID").Value) > 0 Then arrGrid(i, 2) = "s"

					arrGrid(i, 3) = GetProviderNo(sqlQuery.Fields("BID").Value) 'Behandler

					s = Format(IkkeNull(sqlQuery.Fields("BehDato").Value), "Short Date")
					If s = "" Then s = Format(IkkeNull(sqlQuery.Fields("Dato").Value), "Short Date")
					arrGrid(i, 4) = s 'Dato
					If IsDBNull(sqlQuery.Fields("UtskTekst").Value) Then
						arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(sqlQuery.Fields("Tekst").Value)), 60)
					Else
						arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(sqlQuery.Fields("UtskTekst").Value)), 60)
					End If 'Tekst
					FakSats = IkkeNullTall(sqlQuery.Fields("FKHon2").Value)
					If FakSats <> 0 Then
						arrGrid(i, 9) = FakSats 'Fakturert sats
						If JaID = True Then m_Hon = m_Hon + FakSats
					End If

					If DirekteOppgjor = True Then
						'Refusjon
						RefSats = IkkeNullTall(sqlQuery.Fields("FKHon").Value)
					Else
						RefSats = IkkeNullTall(sqlQuery.Fields("FKHon1").Value)
					End If
					If RefSats <> 0 Then
						arrGrid(i, 10) = RefSats 'Refusjon 
						If JaID = True Then m_Ref = m_Ref + RefSats
					End If

					s = IkkeNull(sqlQuery.Fields("TakstIDRef").Value)
					regstat = IkkeNull(sqlQuery.Fields("TakstIDRef").Value)
					arrGrid(i, 6) = s 'Refusjonstakst

					ANT = 0
					If RateUsesNoOf(IkkeNullTall(sqlQuery.Fields("Kode").Value)) = True Then ANT = IkkeNullTall(sqlQuery.Fields("CodeX").Value)

					If ANT > 1 Then arrGrid(i, 7) = ANT 'Ant/X

					'Egen andel totalt
					If JaID = True Then m_Dekning = m_Dekning + RefSats


				Else

					arrGrid.AppendRows()
					'ID og sjekk
					arrGrid(i, 0) = IkkeNullTall(sqlQuery.Fields("ID").Value)
					JaID = True

					arrGrid(i, 1) = "+"

					For Each aktTID In m_IkkeTaMed
						If aktTID = arrGrid(i, 0) Then
							arrGrid(i, 1) = "-"
							JaID = False
							Exit For
						End If
					Next aktTID

					'Legg til i kollektion for ny sjekk
					If JaID = True Then
						cmdOK.Enabled = True
						ANT = IkkeNullTall(sqlQuery.Fields("TSID").Value)
						' The TSID of each included line is collected in cb. For type 4 these
						' IDs later select the teeth used to look up earlier approvals.
						If ANT > 0 Then UpdateCollection(cb, ANT, True)
					End If

					If IkkeNullTall(sqlQuery.Fields("TSID").Value) > 0 Then arrGrid(i, 2) = "s"

					arrGrid(i, 3) = GetProviderNo(sqlQuery.Fields("BID").Value) 'Behandler

					s = Format(IkkeNull(sqlQuery.Fields("BehDato").Value), "Short Date")
					If s = "" Then s = Format(IkkeNull(sqlQuery.Fields("Dato").Value), "Short Date")
					arrGrid(i, 4) = s 'Dato
					arrGrid(i, 5) = IkkeNull(sqlQuery.Fields("Tann").Value) 'Tann
					s = CStr(IkkeNull(sqlQuery.Fields("TakstIDRef").Value))
					regstat = IkkeNull(sqlQuery.Fields("TakstIDRef").Value)
					arrGrid(i, 6) = s 'Refusjonstakst

					ANT = 0
					If RateUsesNoOf(IkkeNullTall(sqlQuery.Fields("Kode").Value)) = True Then ANT = IkkeNullTall(sqlQuery.Fields("CodeX").Value)
					If ANT > 1 Then arrGrid(i, 7) = ANT 'Ant/X
					If IsDBNull(sqlQuery.Fields("UtskTekst").Value) Then
						arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(sqlQuery.Fields("Tekst").Value)), 60)
					Else
						arrGrid(i, 8) = Strings.Left(CStr(IkkeNull(sqlQuery.Fields("UtskTekst").Value)), 60)
					End If 'Tekst

					'Refusjon
					If DirekteOppgjor = True Then
						RefSats = IkkeNullTall(sqlQuery.Fields("FKHon").Value)
					Else
						RefSats = IkkeNullTall(sqlQuery.Fields("FKHon1").Value)
					End If
					If RefSats <> 0 Then
						arrGrid(i, 10) = RefSats 'Refusjon
						If JaID = True Then m_Ref = m_Ref + RefSats
					End If

					'Fakturert sats
					If sqlQuery.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
						FakSats = Math.Round(IkkeNullTall(sqlQuery.Fields("FKHon2").Value))
					Else
						FakSats = IkkeNullTall(sqlQuery.Fields("FKHon2").Value)
					End If
					If FakSats <> 0 Then
						arrGrid(i, 9) = FakSats 'Fakturert sats
						If JaID = True Then m_Hon = m_Hon + FakSats
					End If

					'ikke garantert data
					If Not Norsk.IsFrikortRef14(CType(RegnType, OpusNRefType09), "") Then
						'Ikke frikortoppgjør
						If RegnType = 9 Then
							EgetProc = 0
						Else
							EgetProc = 0
						End If
					Else
						'Frikortoppgjør
						If BStr(sqlQuery.Fields("Debitering").Value) = "F" Then
							'Egetandel betalt på gammt journalkort. Skal ikke vises.
							EgetProc = 0
						Else
							' Own share is the rounded invoiced fee minus the refund, e.g.
							' FakSats 850.4 and RefSats 600 give 250.
							EgetProc = Math.Round(FakSats) - RefSats
						End If

						If RegnType = 9 Then
							EgetProc = 0
						End If
						If RegnType = 12 Then
							' For type 12, rate codes 705, 706 and 707 never carry an own
							' share.
							If regstat = "705" OrElse regstat = "706" OrElse regstat = "707" Then EgetProc = 0
						End If

						If EgetProc <> 0 Then
							arrGrid(i, 11) = EgetProc 'Egen andel
							If JaID = True Then m_Egen = m_Egen + EgetProc
						End If

					End If

					' -----------------------------------------------
					' Kopi fra bekreftelse ved utskrift
					' -----------------------------------------------
					If DirekteOppgjor Then
						' Direct settlement checks the combination against the date selected
						' in lstDato. If no date is selected, ToString fails and the error
						' handler runs.
						arrGrid(i, 12) = Norsk.Check_GyldigKombinasjon(glbPID, regstat, lstDato.SelectedItem.ToString, InsuranceSystem, DirekteOppgjor, CInt(sqlQuery.Fields("ID").Value), False)
					Else
						arrGrid(i, 12) = Norsk.Check_GyldigKombinasjon(glbPID, regstat, Nothing, InsuranceSystem, DirekteOppgjor, CInt(sqlQuery.Fields("ID").Value), False)
					End If
					' -----------------------------------------------
					' Kompenser for kunde- manglende rettighetskode
					' -----------------------------------------------
					If (RegnType = 11) Or _
						(RegnType = 12) Or _
						(RegnType = 18) Then

						If chkFrikort08(CShort(RegnType)).Checked = True Then

							' The free-card date and office are only filled when building a
							' new claim and a free-card date is known. A saved claim keeps the
							' values loaded from its header.
							If RegnID = 0 AndAlso m_FrikortDato > Date.FromOADate(0) Then
								' Write only if directly from Treatment
								cboEgenandelDato.Value = m_FrikortDato
								If objPas.PasFKNr <> "" Then HentTK2(CInt(objPas.PasFKNr))
							End If
							' With a free card the coverage counts the full invoiced fee.
							' Otherwise it counts the refund.
							If JaID = True Then m_Dekning = m_Dekning + FakSats

						Else

							cboEgenandelDato.Value = Nothing
							txtEgenandelTK.Text = ""

							If JaID = True Then m_Dekning = m_Dekning + RefSats
						End If
					Else

						cboEgenandelDato.Value = Nothing
						txtEgenandelTK.Text = ""

						If JaID = True Then m_Dekning = m_Dekning + RefSats
					End If

					'Tannbeh/yrkesskade
					If RegnType = 4 AndAlso BNum(sqlQuery.Fields("Tann").Value) > 0 Then
						If i = 0 Then
							TanntpTakstID = CStr(sqlQuery.Fields("Tann").Value)
						ElseIf TanntpTakstID = "" Then
							TanntpTakstID = CStr(sqlQuery.Fields("Tann").Value)
						Else
							' Teeth are joined with commas, e.g. lines on teeth 11 and 21 give
							' "11,21".
							TanntpTakstID = TanntpTakstID + ("," & sqlQuery.Fields("Tann").Value)
						End If
					End If

					'egen andel på hele oppgjør med takst
					If (RegnType = 11) Or _
						(RegnType = 12) Or _
						(RegnType = 18) Then
						' ANTSql is the count multiplier: CodeX when the rate uses a count and
						' CodeX is above 1, else 1.
						If (RateUsesNoOf(IkkeNullTall(sqlQuery.Fields("Kode").Value)) = True) And IkkeNullTall(sqlQuery.Fields("CodeX").Value) > 1 Then
							ANTSql = CStr(sqlQuery.Fields("CodeX").Value)
						Else
							ANTSql = 1
						End If
						If (BNum(sqlQuery.Fields("Hon").Value) < (sqlQuery.Fields("RefBel").Value - sqlQuery.Fields("RefHon").Value) * ANTSql) Then
							' When the fee is below (RefBel - RefHon) * ANTSql, own share
							' becomes (FKHon2 - FKHon) * ANTSql. For example 900 and 700 with
							' a count of 2 give 400. This replaces the own share shown in
							' column 11.
							EgetProc = (sqlQuery.Fields("FKHon2").Value - sqlQuery.Fields("FKHon").Value) * ANTSql
							If EgetProc <> 0 Then
								arrGrid(i, 11) = EgetProc 'Egen andel
								If JaID = True Then m_Egen = m_Egen + EgetProc
							End If
						End If
					End If
					' -------------------------------------------

				End If

				' NyRID counts every listed line, including excluded ones, so the line count
				' can exceed the lines behind the totals.
				NyRID = NyRID + 1
				i = i + 1

				System.Windows.Forms.Application.DoEvents()
				sqlQuery.MoveNext()

			Loop

			lblLinjer.Text = "Antall linjer: " & NyRID

			' The refund, fee and own-share totals include only lines not excluded.
			txtSum3.Text = m_Ref
			txtSum2.Text = m_Hon
			txtSum4.Text = m_Egen

			Select Case RegnType

				Case 4
					'Yrke: Vis datoer for foregående bidrag/stønad/tilsagn samt tenner fra forrige tilsagn (når det gis tilsagn for nytt tenner/fluor)

					If RegnID = 0 Then
						frameYrke.Visible = True
						' The earlier approval and supplement dates are only looked up when at
						' least one included line has a TSID.
						SvartTann = CSVFromCol(cb) 'Hent tannnr fra valgt tannarbeider
						If SvartTann <> "" Then
							Behandlingsdato = SisteDatoTilsagnStonadBidrag(False, SvartTann) 'Siste tilsagn
							If IsDate(Behandlingsdato) Then
								chkVedtakTilsagn.Checked = True
								cboDatoVedtakTilsagn.Value = CDate(Behandlingsdato)
								cboYrkeVedtakDato.Value = CDate(Behandlingsdato)
							End If
							Behandlingsdato = SisteDatoTilsagnStonadBidrag(True, SvartTann) 'Siste tillegssøknad
							If IsDate(Behandlingsdato) Then
								chkTilleggssøknad.Checked = True
								cboDatoVedtakTilleggssøknad.Value = CDate(Behandlingsdato)
							End If
						End If
						' Teeth from the lines fill the field only when it is empty, so text
						' already in it is kept.
						If TanntpTakstID <> "" And txtYrkeTenner.Text = "" Then txtYrkeTenner.Text = TanntpTakstID
					End If

			End Select
		Else
			' With no matching lines the grid is emptied and OK stays disabled.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If

		sqlQuery.Close()
		sqlQuery = Nothing

		lokalCon.Close()
		lokalCon = Nothing

		Select Case InsuranceSystem
			Case OpusNInsuranceSystem.IS2014
				' Columns are set up before binding, and widths are adjusted only after Rebind
				' has loaded the data.
				IniGridCols13(CType(RegnType, OpusNRefType11))
		End Select

		' With FetchRowStyles on, the grid raises a FetchRowStyle event for every row as it
		' draws.
		TDBGrid.FetchRowStyles = True
		uKurr = ""


		TDBGrid.DataSource = arrGrid.DataTable


		TDBGrid.Rebind(True)

		Select Case InsuranceSystem
			Case OpusNInsuranceSystem.IS2014
				ResizeGridCols13(CType(RegnType, OpusNRefType08))
		End Select

		System.Windows.Forms.Cursor.Current = Cursors.Default
		System.Windows.Forms.Application.DoEvents()
		Exit Sub
ErrorHand:
		ErrMod.VisErr("frmNOTrygdRegning.VisData14")
	End Sub

    ''' <summary>
    ''' Fills the grid with the treatment lines for claim type RegnType under the given insurance
    ''' system. Totals, diagnosis, instalment number and dates are prefilled as well. When RegnID =
    ''' 0, a new claim is built from unbilled lines. Otherwise the lines and header of the existing
    ''' claim are loaded. _Dato limits a new claim to one treatment day. KeepIDC10 keeps the
    ''' diagnosis fields for types outside 7, 16 and 18.
    ''' </summary>
    Private Sub VisData16(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
        Dim Rad As Long
        Dim strSQL As String
        Dim SkreddeddForrige As String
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
        Dim iMultiplier As Long

        On Error GoTo VisErr

        Dim colTSID As Collection
        Dim intTakstKombi As Integer = CInt(RegnType)

        ' Any text that is not a date becomes "", so the CDate calls below only ever see valid
        ' dates. An empty value means no day filter and ordering by Dato.
        If Not IsDate(_Dato) Then _Dato = ""

        Cursor.Current = Cursors.WaitCursor

        colTSID = New Collection
        ' OK stays disabled until at least one included line is read.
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

        ' Lets the cleared fields and wait cursor repaint before the queries run.
        System.Windows.Forms.Application.DoEvents()

        Dish = New ADODB.Connection
        Dish.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        Dish.Open()

        If RegnID = 0 Then
            Select Case intTakstKombi
                Case 0
                    ' Type 0 leaves the form cleared and the grid unchanged.
                    Exit Sub
                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 12)
                    D55 = New ADODB.Recordset
                    ' Taking the newest journal entry with this code and a non-null ICD10 prefills
                    ' the diagnosis. Ordering by Dato DESC makes the first row the latest.
                    strSQL = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & UpgradeSupport.GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    D55.Open(strSQL, Dish, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If D55.EOF = False Then
                        txtICD10.Text = BStr(D55.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(D55.Fields("Tekst").Value)
                    End If
                    If intTakstKombi = 7 Then
                        ' Vanlig behandling
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            Dekningsgrad = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            ' With no coverage item selected, only lines with Refusjon = 0 are
                            ' included.
                            Dekningsgrad = " AND Refusjon = 0"
                        End If

                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2016
                                        ' The next instalment number is the last stored one plus
                                        ' one: last 2 gives 3. With no coverage item selected, the
                                        ' field stays empty from the reset above.
                                        i = Norsk.SisteTDelOppgjorNummer16(UpgradeSupport.GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2017
                                        i = Norsk.SisteTDelOppgjorNummer17(UpgradeSupport.GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                End Select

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

                    If intTakstKombi = 18 Then
                        'hvis vi har flere dekningsgrader med f.eks. forhåndsbetaling
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' Item data 100 selects lines with a nonzero ForhojdErs, and any other
                            ' item selects zero ones. With nothing selected, no coverage filter is
                            ' added.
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

                    If intTakstKombi = 16 Then
                        'pasientforsikring
                        If DirekteOppgjor Then
                            Select Case InsuranceSystem

                                Case Norsk.OpusNInsuranceSystem.IS2016
                                    ' Patient insurance always numbers against refund level Ref0,
                                    ' whatever the lists show.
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

                Case Else
                    arrGrid.ReDim(0, 0, 0, 12)

                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    If DirekteOppgjor Then
                        ' This branch uses the 2016 numbering functions whatever InsuranceSystem
                        ' is.
                        i = Norsk.SisteTDelOppgjorNummer16(UpgradeSupport.GLBPID, lRid, 0, CType(RegnType, Norsk.OpusNRefType08), Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = i + 1
                    Else
                        i = Norsk.SisteTDelRegningNummer16(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
                        txtDeloppgjørNummer.Text = i + 1
                    End If
            End Select

            ' Which lines are billable follows the settlement mode. Direct settlement takes lines
            ' debited "D", or with the free-card box checked, "F" lines with FKHon. Otherwise it
            ' takes undebited lines (NULL or empty), or "F" lines with FKHon1. UseFrikort is only
            ' set in the direct branch.
            If DirekteOppgjor Then
                If intTakstKombi = 11 Or intTakstKombi = 12 Or intTakstKombi = 18 Then
                    ' chkFrikort08 is indexed by RegnType, so the control array must hold an entry
                    ' for types 11, 12 and 18.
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
                ' Both date bounds are strict comparisons on BehDato.
                DatoString = " AND (BehDato > " & DataKonv.sqlDato(CDate(_Dato)) & ") AND (BehDato < " & DataKonv.sqlDato(CDate(_Dato), , "23:59:59") & ")"
            End If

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

            ' A new claim picks up only lines not yet attached to a claim (TVRID IS NULL). They
            ' must have a fee, match this claim type in Fordeling, not have status P or STP, and
            ' belong to this insurance system. Lines are limited to one provider only when lBID >
            ' 0.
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

            ' Single-day loads are ordered by treatment time.
            If _Dato <> "" Then
                strSQL = strSQL & " ORDER BY BehDato"
            Else
                strSQL = strSQL & " ORDER BY Dato"
            End If

        Else
            ' For an existing claim, the header comes from TKassen through the TVRID of the
            ' claim's journal row.
            strSQL = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID

            D55 = New ADODB.Recordset
            D55.Open(strSQL, Dish, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If D55.EOF = False Then
                ' The line query built after this block selects on lTVRID.
                lTVRID = DataKonv.IkkeNullTall(D55.Fields("ID").Value)

                Select Case intTakstKombi
                    Case 0
                        Exit Sub

                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 12)

                        txtDiagnose.Text = DataKonv.IkkeNull(D55.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(D55.Fields("PasICD10").Value)
                        If D55.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = DataKonv.IkkeNull(D55.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = DataKonv.IkkeNull(D55.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = DataKonv.IkkeNull(D55.Fields("PasFrikortTrygdekontor").Value)


                        txtHPR.Text = BStr(D55.Fields("HPR").Value)
                        ' Rettighet 0 selects option 1 (egenandel). Any other value selects option
                        ' 0.
                        If D55.Fields("Rettighet").Value = 0 Then
                            'Egenandel
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        ' The giro choice is only loaded when the claim is not a direct
                        ' settlement.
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

                        chkSluttOppgjor.Checked = D55.Fields("SluttRegning").Value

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

                ' An existing claim shows its coverage and secretary settings but has them
                ' disabled.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False

                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                If RegnID > 0 Then
                    'Regning
                    FillNoBehForm(CInt(D55.Fields("RegningType").Value))
                    Dim NoBehFormIDStr As String = BStr(D55.Fields("BehForm").Value)
                    Dim NoBehFormID As Long = Norsk.GetBehFormIDFraKode(NoBehFormIDStr)

                    ' The combo item whose item data equals the ID from the stored code is
                    ' selected. Sykdomslistepunkt is only filled when that form's code is "1".
                    ' With no match, the selection is left as it was.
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

                    If intTakstKombi = 4 Then
                        frameYrke.Visible = True
                        txtYrkeTenner.Text = BStr(D55.Fields("Tenner").Value)

                        If IsDate(D55.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = D55.Fields("Tilsagndato").Value

                    End If
                End If
            Else
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            D55 = Nothing

            ' The claim's own lines, excluding codes 32000, 32001 and 22400.
            strSQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        ' The totals are reset before reading so a reload does not add to the previous figures.
        ' m_Tekniker, m_Tid and m_Tillegg are only reset here.
        Dim lCount As Long
        lCount = 0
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
        D51.Open(strSQL, Dish, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If D51.EOF = False Then
            Do While Not D51.EOF
                ' Type 500 grows the array with ReDim to lCount + 1 rows and leaves the tooth
                ' column empty. All other types add rows with AppendRows. Columns: 0 ID, 1 +/-, 2
                ' "s", 3 provider number, 4 date, 5 tooth, 6 rate, 7 count, 8 text, 9 gross, 10
                ' refund, 11 patient share, 12 combination check.
                If intTakstKombi = 500 Then
                    'viser ikke oppgjorte linjer

                    arrGrid.ReDim(0, lCount, 0, 12)

                    arrGrid(lCount, 0) = DataKonv.IkkeNullTall(D51.Fields("ID").Value)
                    TaMed = True

                    arrGrid(lCount, 1) = "+"
                    ' A line whose ID is in m_IkkeTaMed is marked "-" and kept out of every total.
                    ' OK is enabled as soon as one line is included.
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

                    If DataKonv.IkkeNullTall(D51.Fields("TSID").Value) > 0 Then
                        'Journaltilleggslinje etter behandling (tenners tekniker)
                        arrGrid(lCount, 2) = "s"
                    End If

                    arrGrid(lCount, 3) = UpgradeSupport.GetProviderNo(D51.Fields("BID").Value)

                    ' The line date falls back to Dato when BehDato is empty.
                    SkreddeddForrige = Format(DataKonv.IkkeNull(D51.Fields("BehDato").Value), "Short Date")
                    If SkreddeddForrige = "" Then
                        SkreddeddForrige = Format(DataKonv.IkkeNull(D51.Fields("Dato").Value), "Short Date")
                    End If

                    arrGrid(lCount, 4) = SkreddeddForrige

                    If IsDBNull(D51.Fields("UtskTekst").Value) Then
                        ' Text is capped at 60 characters, and UtskTekst is preferred whenever it
                        ' is not null.
                        arrGrid(lCount, 8) = Left(DataKonv.IkkeNull(D51.Fields("Tekst").Value), 60)
                    Else
                        'New 29/06-01 - får bruke Utskrevet tekst også, dersom den er tilgjengelig.
                        arrGrid(lCount, 8) = Left(DataKonv.IkkeNull(D51.Fields("UtskTekst").Value), 60)
                    End If

                    z3 = DataKonv.IkkeNullTall(D51.Fields("FKHon2").Value)

                    If z3 <> 0 Then
                        'Her viser vi bruttobeløpet!
                        arrGrid(lCount, 9) = z3

                        If TaMed Then
                            m_Hon = m_Hon + z3
                        End If
                    End If

                    ' The refund comes from FKHon for direct settlement and from FKHon1 otherwise.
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

                    SkreddeddForrige = DataKonv.IkkeNull(D51.Fields("TakstIDRef").Value)
                    Taksttreffy = DataKonv.IkkeNull(D51.Fields("TakstIDRef").Value)
                    arrGrid(lCount, 6) = SkreddeddForrige

                    ' A count is shown only when the rate uses one and it is above 1.
                    iMultiplier = 0

                    If RateUsesNoOf(DataKonv.IkkeNullTall(D51.Fields("Kode").Value)) Then
                        iMultiplier = DataKonv.IkkeNullTall(D51.Fields("CodeX").Value)
                    End If

                    If iMultiplier > 1 Then
                        'Benytter multiplikator
                        arrGrid(lCount, 7) = iMultiplier
                    End If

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

                        ' iMultiplier briefly holds the line's TSID here. Only included lines add
                        ' their TSID to colTSID, which feeds the type 4 decision-date lookup after
                        ' the loop. The variable is reset to 0 before it is used as a count.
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
                        arrGrid(lCount, 8) = Left(DataKonv.IkkeNull(D51.Fields("Tekst").Value), 60)
                    Else
                        'New 29/06-01 - får bruke Utskrevet tekst også, dersom den er tilgjengelig.
                        arrGrid(lCount, 8) = Left(DataKonv.IkkeNull(D51.Fields("UtskTekst").Value), 60)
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

                    ' Gross for Ref50 lines is rounded to whole units with Math.Round, which
                    ' rounds a half to even. So 412.50 becomes 412 and 413.50 becomes 414. Other
                    ' refund levels keep their decimals.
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

                    ' The patient share is nonzero only for claim types where IsFrikortRef14 holds
                    ' and the line is not debited "F". It is the rounded gross minus the refund.
                    ' Example: gross 500.40 and refund 300 give 200. Type 9 and rates 705, 706 and
                    ' 707 on types 11 and 12 always give 0.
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

                    If z1 <> 0 Then
                        arrGrid(lCount, 11) = z1
                        If TaMed Then
                            m_Egen = m_Egen + z1
                        End If
                    End If

                    If DirekteOppgjor Then
                        ' Direct settlement checks the combination against the date selected in
                        ' lstDato, so an item must be selected there. Invoices use the line's own
                        ' Dato.
                        arrGrid(lCount, 12) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, Taksttreffy, lstDato.SelectedItem.ToString(), InsuranceSystem, DirekteOppgjor, D51.Fields("ID").Value)
                    Else
                        arrGrid(lCount, 12) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, Taksttreffy, D51.Fields("Dato").Value, InsuranceSystem, DirekteOppgjor, D51.Fields("ID").Value)
                    End If

                    ' What goes into m_Dekning depends on the free-card box. With the box checked
                    ' on types 11, 12 and 18 it adds the gross (z3). In every other case it adds
                    ' the refund (z2).
                    If intTakstKombi = 11 Or intTakstKombi = 12 Or intTakstKombi = 18 Then
                        If chkFrikort08(RegnType).Checked Then
                            If RegnID = 0 Then
                                ' The free-card date and office are only prefilled for a new
                                ' claim. It needs a stored date later than OADate 0, and the
                                ' office lookup also needs a non-empty card number.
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

                    If intTakstKombi = 4 Then
                        ' Teeth with a numeric value above 0 are joined with commas. Lines with
                        ' teeth 11, 0 and 21 give "11,21".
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
                        ' RefHon) times the count, the patient share becomes (FKHon2 - FKHon)
                        ' times the count. Example: Hon 100, RefBel 300, RefHon 100, count 2 gives
                        ' 100 < 400, and FKHon2 250 with FKHon 150 gives a share of 200. Column 11
                        ' is overwritten, but m_Egen gets this amount on top of any share already
                        ' added for the same line.
                        If BNum(D51.Fields("Hon").Value) < ((D51.Fields("RefBel").Value - D51.Fields("RefHon").Value) * i) Then
                            z1 = (BNum(D51.Fields("FKHon2").Value) - BNum(D51.Fields("FKHon").Value)) * i
                            If z1 <> 0 Then
                                arrGrid(lCount, 11) = z1
                                If TaMed Then
                                    m_Egen = m_Egen + z1
                                End If
                            End If
                        End If

                    End If
                End If

                ' lCount is the next grid row, and Rad counts rows for the label. Both advance
                ' together.
                lCount = lCount + 1
                Rad = Rad + 1

                Windows.Forms.Application.DoEvents()
                D51.MoveNext()
            Loop

            'Settte inn sum her ...
            lblLinjer.Text = "Antall linjer: " & Rad
            ' Sum3 is the refund, Sum2 the gross and Sum4 the patient share. m_Dekning is not
            ' shown here.
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

            Select Case intTakstKombi
                Case 3, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 500
                    'L6, L7, L34
                Case 4
                    ' Type 4 on a new claim looks up decision dates from the collected TSIDs.
                    ' False fills the grant decision date and True the additional application
                    ' date. Each is set only when a valid date comes back.
                    If RegnID = 0 Then
                        frameYrke.Visible = True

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

                        ' Teeth are prefilled only when the field is still empty.
                        If TannList <> "" And txtYrkeTenner.Text = "" Then
                            txtYrkeTenner.Text = TannList
                        End If

                    End If
            End Select
        Else
            ' With no lines, the grid is cleared and OK stays disabled.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        D51.Close()
        D51 = Nothing

        Dish.Close()
        Dish = Nothing

        ' Grid columns are set up only for IS2016 and IS2017. RegnType is cast to OpusNRefType11
        ' for setup and to OpusNRefType08 for resizing.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017
                IniGridCols13(CType(RegnType, Norsk.OpusNRefType11))
        End Select

        ' Row styles are fetched per row, so the grid raises its row-style event for each row.
        TDBGrid.FetchRowStyles = True
        uKurr = ""

        ' Binding comes after the column setup, and the resize comes after Rebind, so widths apply
        ' to the bound columns.
        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017
                ResizeGridCols13(CType(RegnType, Norsk.OpusNRefType08))
        End Select
        Cursor.Current = Cursors.Default

        Windows.Forms.Application.DoEvents()

        Exit Sub
VisErr:
        ' Reports the error under this method's name.
        ErrMod.VisErr("frmNOTrygdRegning.VisData16")
    End Sub

    ''' <summary>
    ''' Fills arrGrid with journal lines for one claim type and insurance system, and totals fee,
    ''' refund, patient share and coverage. RegnID = 0 builds a new claim from unbilled lines. Any
    ''' other RegnID reloads the TKassen record linked through the journal's TVRID, along with its
    ''' lines.
    ''' </summary>
    Private Sub VisData09(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)

        '  10.10.07 904424: Lagt på min og max datokriterier til ramme for tilsagns perioden.

        Dim sKrit As String
        Dim RT As Long
        Dim rs As ADODB.Recordset

        Dim EB As String = ""
        Dim StatusString As String = ""

        Dim J As String = ""

        Dim rsUt As ADODB.Connection
        Dim i As Long
        Dim iAntLinjerLagt As Long

        Dim sRefusjon As String = ""
        Dim fHonFradrag As Double
        Dim SkalTaMed As Boolean
        Dim dHon As Double
        Dim lCodeX As Long
        Dim dEgenandelTillegg As Double
        Dim sBIDRef As String = ""

        On Error GoTo ErrorHandler

        ' Anything that is not a date clears _Dato, so the single-day filter and the BehDato
        ' ordering are skipped.
        If Not IsDate(_Dato) Then
            _Dato = ""
        End If

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim ColFiltered As New Collection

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
        System.Windows.Forms.Application.DoEvents()
        rsUt = New ADODB.Connection
        rsUt.ConnectionString = AdoCon.ConnectionString
        rsUt.Open()

        If RegnID = 0 Then

            Select Case CInt(RegnType)
                ' Type 0 loads nothing; the fields cleared above stay empty.
                Case 0
                    'Do nothing
                    Exit Sub

                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 11)
                    'NY: KODEVERK = HISTORISK 30
                    rs = New ADODB.Recordset

                    ' Orders by newest first, so the first row gives the most recent diagnosis.
                    ' With no row, the diagnosis fields keep whatever they held, because this
                    ' branch does not clear them.
                    sKrit = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"

                    ' Cursor type 1 is keyset and lock type 3 is optimistic.
                    rs.Open(sKrit, rsUt, 1, 3)
                    If Not rs.EOF Then
                        txtICD10.Text = BStr(rs.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rs.Fields("Tekst").Value)
                    End If


                    ' RT is the row cap applied in the read loop below.
                    RT = 30

                    If CInt(RegnType) = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            ' The filter uses the selected coverage's ItemData. With no selection
                            ' it falls back to Refusjon = 0.
                            sRefusjon = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            sRefusjon = " AND Refusjon = 0"
                        End If

                        chkDeloppgjør.Checked = True

                        ' Direct settlement numbers from the last settlement, otherwise from the
                        ' last claim; the next number is last + 1. With no coverage selected the
                        ' number field stays empty.
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then

                                'NY: INSURANCESYSTEM..

                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        i = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        i = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        i = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = CStr(i + 1)
                            End If
                        Else
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        i = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        i = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        i = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = CStr(i + 1)
                            End If
                        End If

                    End If

                    If CInt(RegnType) = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' ItemData 100 picks lines where ForhojdErs is non-zero; any other
                            ' selection picks lines where it is zero.
                            If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                sRefusjon = " AND ForhojdErs <> 0"
                            Else
                                sRefusjon = " AND ForhojdErs = 0"
                            End If
                        Else
                            ' With no selection this filters on Refusjon rather than ForhojdErs.
                            sRefusjon = " AND Refusjon = 0"
                        End If

                        If DirekteOppgjor Then
                            If lstDekningsgrad08F.SelectedIndex > -1 Then

                                'NY: INSURANCESYSTEM..

                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        i = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        i = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        i = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = CStr(i + 1)
                            End If
                        Else
                            If lstDekningsgrad08F.SelectedIndex > -1 Then
                                Select Case InsuranceSystem

                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        i = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        i = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        i = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))

                                End Select

                                txtDeloppgjørNummer.Text = CStr(i + 1)
                            End If
                        End If

                    End If

                Case Else
                    arrGrid.ReDim(0, 0, 0, 11)
                    ' KeepIDC10 keeps the diagnosis and ICD10 already on the form across a reload.
                    If KeepIDC10 = False Then

                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If


                    'NY: KODEVERK = HISTORISK 30
                    RT = 30

                    ' In this branch only type 11 starts as a partial settlement.
                    If CInt(RegnType) = 11 Then
                        chkDeloppgjør.Checked = True
                    Else
                        chkDeloppgjør.Checked = False
                    End If


                    If DirekteOppgjor Then
                        Select Case InsuranceSystem

                            Case Norsk.OpusNInsuranceSystem.IS2009
                                ' Types without a coverage list pass 0 as the coverage argument.
                                i = Norsk.SisteTDelOppgjorNummer09(GLBPID, lRid, 0, RegnType, 0)

                            Case Norsk.OpusNInsuranceSystem.IS2010
                                i = Norsk.SisteTDelOppgjorNummer10(GLBPID, lRid, 0, RegnType, 0)

                            Case Norsk.OpusNInsuranceSystem.IS2011
                                i = Norsk.SisteTDelOppgjorNummer11(GLBPID, lRid, 0, RegnType, 0)

                        End Select
                        txtDeloppgjørNummer.Text = CStr(i + 1)
                    Else
                        Select Case InsuranceSystem

                            Case Norsk.OpusNInsuranceSystem.IS2009
                                i = Norsk.SisteTDelRegningNummer09(GLBPID, lRid, 0, RegnType, 0)

                            Case Norsk.OpusNInsuranceSystem.IS2010
                                i = Norsk.SisteTDelRegningNummer10(GLBPID, lRid, 0, RegnType, 0)

                            Case Norsk.OpusNInsuranceSystem.IS2011
                                i = Norsk.SisteTDelRegningNummer11(GLBPID, lRid, 0, RegnType, 0)

                        End Select
                        txtDeloppgjørNummer.Text = CStr(i + 1)
                    End If
            End Select


            ' Debitering filter. Direct settlement takes 'D' lines, or, for frikort on types 9,
            ' 11, 12 and 18, 'F' lines that have FKHon. Otherwise it takes lines with no debit
            ' mark, or 'F' lines that have FKHon1. UseFrikort is set only on the direct-settlement
            ' path.
            If DirekteOppgjor Then
                If CInt(RegnType) = 9 Or CInt(RegnType) = 11 Or CInt(RegnType) = 12 Or CInt(RegnType) = 18 Then
                    ' chkFrikort08 is indexed by RegnType, so the control array must hold entries
                    ' at 9, 11, 12 and 18.
                    If chkFrikort08(RegnType).Checked Then
                        EB = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        UseFrikort = True
                    Else
                        EB = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    EB = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
                If CInt(RegnType) = 9 Or CInt(RegnType) = 11 Or CInt(RegnType) = 12 Or CInt(RegnType) = 18 Then
                    If chkFrikort08(RegnType).Checked Then
                        EB = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
                    Else
                        EB = " AND (Debitering IS NULL OR Debitering IN (''))"
                    End If
                Else
                    EB = " AND (Debitering IS NULL OR Debitering IN (''))"
                End If
            End If

            '++++++++++++++++++++++++++++++++ DATO BEHANDLING ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            If _Dato <> "" Then
                'NY: BEHDATO
                J = " AND (BehDato > " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & DataKonv.sqlDato(CDate(_Dato), False, "23:59:59") & ")"
            End If
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            'NY: LinjeTyper
            Select Case TaMedLinjer
                ' A TaMedLinjer value outside these three leaves StatusString empty, which is the
                ' same as Begge.
                Case Norsk.LinjeTyper.Begge
                    StatusString = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    StatusString = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    StatusString = " AND (NOT (OrgKode IS NULL)) "
            End Select


            ' The J filter compares BehDato strictly between 00:00:01 and 23:59:59 of _Dato. A
            ' line stamped at exactly midnight or at either bound is therefore not picked up.
            sKrit = "SELECT * FROM Journal WHERE "
            If lBID > 0 Then sKrit = sKrit & "BID = " & lBID & " AND "
            ' Fordeling LIKE has no wildcards, so it matches the type number exactly as text.
            ' TVRID IS NULL keeps out lines already tied to a claim. A line needs Hon or FKHon,
            ' and lBID of 0 or less takes every provider.
            sKrit = sKrit & "RID = " & lRid & " AND PID = " & GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & EB & sRefusjon & J & StatusString & _
                    " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem

            ' With a date filter the rows are sorted by BehDato, otherwise by Dato.
            If _Dato <> "" Then
                sKrit = sKrit & " ORDER BY BehDato"
            Else
                sKrit = sKrit & " ORDER BY Dato"
            End If

        Else
            'Treatment update
            sKrit = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            rs = New ADODB.Recordset
            ' Forward-only (0), read-only (1) cursor; the record is read once.
            rs.Open(sKrit, rsUt, 0, 1)
            If Not rs.EOF Then
                ' lTVRID selects the claim's lines in the query built after this block.
                lTVRID = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
                Select Case CInt(RegnType)
                    Case 0
                        'Do nothing
                        Exit Sub

                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 11)
                        RT = 30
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
                        ' Rettighet 0 selects option 1; any other value selects option 0.
                        If rs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        ' DirekteGiro is restored only for claims that are not direct settlements.
                        If DirekteOppgjor = False Then
                            If rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If
                        ' sKrit is reused to hold DelOppgjorNr; a non-empty value means the claim
                        ' is a partial settlement.
                        sKrit = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
                        If sKrit <> "" Then
                            chkDeloppgjør.CheckState = CheckState.Checked
                        Else
                            chkDeloppgjør.CheckState = CheckState.Unchecked
                        End If
                        txtDeloppgjørNummer.Text = sKrit
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = rs.Fields("DelOppgjorTidlDato").Value
                        End If
                        chkSluttOppgjor.Checked = rs.Fields("SluttRegning").Value
                        'NY: TILT MED FRIKORT
                    Case 7
                        arrGrid.ReDim(0, 0, 0, 11)

                        RT = 30

                        sKrit = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
                        If sKrit <> "" Then
                            chkDeloppgjør.Checked = True
                        Else
                            chkDeloppgjør.Checked = False
                        End If
                        txtDeloppgjørNummer.Text = sKrit
                        txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)
                        If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value)
                        End If

                        txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                        'NY: DOKTOR = ÅPEN HPR
                        txtHPR.Text = BStr(rs.Fields("HPR").Value)
                        If rs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If


                        If DirekteOppgjor = False Then
                            If rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If


                    Case Else
                        arrGrid.ReDim(0, 0, 0, 11)
                        RT = 30

                        sKrit = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
                        If sKrit <> "" Then
                            chkDeloppgjør.Checked = True
                        Else
                            chkDeloppgjør.Checked = False
                        End If
                        txtDeloppgjørNummer.Text = sKrit
                        If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value)
                        End If
                        'NY: DIAGNOSE IKKE LAGRET I GRIDEN, MEN I TKASSEN
                        txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                        txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                        txtHPR.Text = BStr(rs.Fields("HPR").Value)
                        If rs.Fields("Rettighet").Value = 0 Then
                            optRettighet(1).Checked = True
                        Else
                            optRettighet(0).Checked = True
                        End If

                        If DirekteOppgjor = False Then
                            If rs.Fields("DirekteGiro").Value = 0 Then
                                optDirekteGiro(1).Checked = True
                            Else
                                optDirekteGiro(0).Checked = True
                            End If
                        End If

                End Select

                ' A saved claim keeps its coverage, secretary and partial-settlement choices
                ' fixed.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False
                chkDeloppgjør.Enabled = False

                ' Without a partial settlement its number, date and amount controls are hidden.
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
                Else
                    chkDeloppgjør.Enabled = True ' CANCEL DELOPPGJØR
                End If


                ' A negative RegnID also reaches this branch but skips the treatment-form lookup.
                If RegnID > 0 Then
                    FillNoBehForm(rs.Fields("RegningType").Value)

                    Dim BehFormID As Long = Norsk.GetBehFormIDFraKode(BStr(rs.Fields("BehForm").Value))
                    'Find the relevant item in the cboBehforms.
                    For i = 0 To cboBehForm.Items.Count - 1

                        ' BehForm is matched through ItemData. With no match, the selection and
                        ' Sykdomslistepunkt stay as they were.
                        If VB6.GetItemData(cboBehForm, i) = BehFormID Then
                            cboBehForm.SelectedIndex = i

                            ' Sykdomslistepunkt applies only to BehForm code "1" and is cleared
                            ' for the others.
                            If Norsk.GetBehFormKodeFraID(BehFormID) = "1" Then
                                txtSykdomslistepunkt.Text = BStr(rs.Fields("Sykdomslistepunkt").Value)
                            Else
                                txtSykdomslistepunkt.Text = ""
                            End If

                            Exit For
                        End If
                    Next

                End If
            Else
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
            End If
            rs = Nothing

            ' just copy details from the old journal
            sKrit = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        ' i is now the row counter for the grid and must start at 0.
        i = 0
        arrGrid.ReDim(0, 0, 0, 11)

        ' Totals restart at zero so a reload does not add to the previous sums.
        m_Tekniker = 0
        m_Tid = 0
        m_Ref = 0
        m_Egen = 0
        m_Hon = 0
        m_Dekning = 0
        m_Tillegg = 0
        System.Windows.Forms.Application.DoEvents()
        Dim rs1_AktuellRad = New ADODB.Recordset
        rs1_AktuellRad.Open(sKrit, rsUt, 0, 1)
        If Not rs1_AktuellRad.EOF Then


            While Not rs1_AktuellRad.EOF
                ' Only the first RT rows go into the grid, but i keeps counting every row read.
                ' With 35 matching lines the label reads "Antall linjer: 30 av totalt 35".
                If i < RT Then

                    ' Type 500 has its own layout. It has no tooth column, its fee is never
                    ' rounded, it gets no patient share, and its coverage always takes the refund.
                    If CInt(RegnType) = 500 Then
                        ' The grid is grown to cover row i before the row's cells are written.
                        arrGrid.ReDim(0, i, 0, 11)

                        arrGrid(i, 0) = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("ID").Value)
                        SkalTaMed = True

                        arrGrid(i, 1) = "+"

                        ' m_IkkeTaMed holds the IDs of excluded lines. A matching row is marked
                        ' "-" and kept out of every total. cmdOK is enabled only once at least one
                        ' row is included.
                        For Each cl As Object In m_IkkeTaMed
                            If cl = arrGrid(i, 0) Then
                                arrGrid(i, 1) = "-"
                                SkalTaMed = False
                                Exit For
                            End If
                        Next
                        If SkalTaMed = True Then cmdOK.Enabled = True

                        ' "s" marks lines that carry a TSID.
                        If DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("TSID").Value) > 0 Then
                            arrGrid(i, 2) = "s"
                        End If

                        arrGrid(i, 3) = GetProviderNo(CInt(rs1_AktuellRad.Fields("BID").Value))

                        ' Falls back to Dato when BehDato is empty.
                        sKrit = Format(DataKonv.IkkeNull(rs1_AktuellRad.Fields("BehDato").Value), "Short Date")
                        If sKrit = "" Then
                            sKrit = Format(DataKonv.IkkeNull(rs1_AktuellRad.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(i, 4) = sKrit


                        ' UtskTekst wins whenever it is not null, even when empty; either text is
                        ' cut to 60 characters.
                        If IsDBNull(rs1_AktuellRad.Fields("UtskTekst").Value) Then
                            arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(rs1_AktuellRad.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(rs1_AktuellRad.Fields("UtskTekst").Value), 60)
                        End If

                        ' Zero fees and refunds leave their cell empty and do not change the
                        ' totals.
                        dHon = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon2").Value)
                        If dHon <> 0 Then
                            arrGrid(i, 9) = dHon
                            If SkalTaMed = True Then
                                m_Hon += CDbl(dHon)
                            End If
                        End If

                        ' The refund source follows the settlement kind: FKHon for direct
                        ' settlement, FKHon1 otherwise. This matches the columns the Debitering
                        ' filter required.
                        If DirekteOppgjor Then
                            fHonFradrag = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon").Value)
                        Else
                            fHonFradrag = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon1").Value)
                        End If
                        If fHonFradrag <> 0 Then
                            arrGrid(i, 10) = fHonFradrag
                            If SkalTaMed = True Then
                                m_Ref += CDbl(fHonFradrag)
                            End If
                        End If

                        sKrit = DataKonv.IkkeNull(rs1_AktuellRad.Fields("TakstIDRef").Value)

                        sBIDRef = DataKonv.IkkeNull(rs1_AktuellRad.Fields("TakstIDRef").Value)
                        arrGrid(i, 6) = sKrit

                        lCodeX = 0
                        ' The count is read only for codes where RateUsesNoOf holds, and shown
                        ' only when greater than 1.
                        If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("Kode").Value))) Then
                            lCodeX = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("CodeX").Value)
                        End If
                        If lCodeX > 1 Then arrGrid(i, 7) = lCodeX

                        If SkalTaMed = True Then
                            m_Dekning += fHonFradrag
                        End If

                    Else
                        'NY: INSURANCESYSTEM

                        arrGrid.AppendRows()

                        arrGrid(i, 0) = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("ID").Value)
                        SkalTaMed = True

                        arrGrid(i, 1) = "+"
                        For Each cl As Object In m_IkkeTaMed
                            If cl = arrGrid(i, 0) Then
                                arrGrid(i, 1) = "-"
                                SkalTaMed = False
                                Exit For
                            End If
                        Next
                        If SkalTaMed = True Then cmdOK.Enabled = True


                        If DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("TSID").Value) > 0 Then
                            arrGrid(i, 2) = "s"
                        End If
                        arrGrid(i, 3) = GetProviderNo(CInt(rs1_AktuellRad.Fields("BID").Value))

                        sKrit = Format(DataKonv.IkkeNull(rs1_AktuellRad.Fields("BehDato").Value), "Short Date")
                        If sKrit = "" Then
                            sKrit = Format(DataKonv.IkkeNull(rs1_AktuellRad.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(i, 4) = sKrit

                        arrGrid(i, 5) = DataKonv.IkkeNull(rs1_AktuellRad.Fields("Tann").Value)
                        sKrit = DataKonv.IkkeNull(rs1_AktuellRad.Fields("TakstIDRef").Value)

                        sBIDRef = DataKonv.IkkeNull(rs1_AktuellRad.Fields("TakstIDRef").Value)
                        arrGrid(i, 6) = sKrit

                        lCodeX = 0
                        If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("Kode").Value))) Then
                            lCodeX = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("CodeX").Value)
                        End If
                        If lCodeX > 1 Then arrGrid(i, 7) = lCodeX

                        If IsDBNull(rs1_AktuellRad.Fields("UtskTekst").Value) Then
                            arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(rs1_AktuellRad.Fields("Tekst").Value), 60)
                        Else
                            arrGrid(i, 8) = Strings.Left(DataKonv.IkkeNull(rs1_AktuellRad.Fields("UtskTekst").Value), 60)
                        End If

                        If DirekteOppgjor Then
                            fHonFradrag = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon").Value)
                        Else
                            fHonFradrag = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon1").Value)
                        End If
                        If fHonFradrag <> 0 Then
                            arrGrid(i, 10) = fHonFradrag
                            If SkalTaMed = True Then
                                m_Ref += CDbl(fHonFradrag)
                            End If
                        End If

                        ' Ref50 lines have their fee rounded to a whole amount. Math.Round without
                        ' a mode rounds halves to even, so 152.5 becomes 152 and 153.5 becomes
                        ' 154.
                        If rs1_AktuellRad.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
                            dHon = System.Math.Round(DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon2").Value))
                        Else
                            dHon = DataKonv.IkkeNullTall(rs1_AktuellRad.Fields("FKHon2").Value)
                        End If
                        If dHon <> 0 Then
                            arrGrid(i, 9) = dHon
                            If SkalTaMed = True Then
                                m_Hon += CDbl(dHon)
                            End If
                        End If

                        ' Patient share is Round(dHon) minus the refund. For example, a fee of
                        ' 450.40 with a refund of 300 gives 450 - 300 = 150 in column 11. For
                        ' non-frikort types only type 9 lines with TakstIDRef 1 to 4 get a share,
                        ' and every other line gets zero.
                        If Norsk.IsFrikortRef08(RegnType) = False Then

                            If CInt(RegnType) = 9 Then

                                If sBIDRef = "1" Or sBIDRef = "2" Or sBIDRef = "3" Or sBIDRef = "4" Then
                                    dEgenandelTillegg = System.Math.Round(dHon) - fHonFradrag
                                    If dEgenandelTillegg <> 0 Then
                                        arrGrid(i, 11) = dEgenandelTillegg
                                        If SkalTaMed = True Then
                                            m_Egen += CDbl(dEgenandelTillegg)
                                        End If
                                    End If
                                Else
                                    dEgenandelTillegg = 0
                                End If

                            Else
                                dEgenandelTillegg = 0
                            End If

                        Else
                            'frikortDecutions

                            If BStr(rs1_AktuellRad.Fields("Debitering").Value) = "F" Then
                                dEgenandelTillegg = 0
                            Else
                                dEgenandelTillegg = System.Math.Round(dHon) - fHonFradrag
                            End If

                            ' Type 9 never carries a patient share on the frikort path, whatever
                            ' the Debitering value.
                            If CInt(RegnType) = 9 Then
                                dEgenandelTillegg = 0
                            End If

                            If dEgenandelTillegg <> 0 Then
                                arrGrid(i, 11) = dEgenandelTillegg
                                If SkalTaMed = True Then
                                    m_Egen += CDbl(dEgenandelTillegg)
                                End If
                            End If

                        End If
                        ' The coverage total takes the full fee (dHon) on frikort claims and only
                        ' the refund otherwise. The frikort date is filled in only for a new claim
                        ' and when m_FrikortDato is later than OADate 0. Without frikort, the date
                        ' and office fields are cleared on every row.
                        If CInt(RegnType) = 9 Or CInt(RegnType) = 11 Or CInt(RegnType) = 12 Or CInt(RegnType) = 18 Then


                            If chkFrikort08(RegnType).Checked Then
                                If RegnID = 0 And m_FrikortDato > Date.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato
                                    ' CInt on a non-numeric PasFKNr raises an error and jumps to
                                    ' ErrorHandler, which skips the rest of the load.
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(CInt(objPas.PasFKNr))
                                    End If
                                End If
                                If SkalTaMed = True Then
                                    m_Dekning += dHon
                                End If
                            Else
                                cboEgenandelDato.Value = Nothing
                                txtEgenandelTK.Text = ""
                                If SkalTaMed = True Then
                                    m_Dekning += fHonFradrag
                                End If
                            End If
                        Else
                            cboEgenandelDato.Value = Nothing
                            txtEgenandelTK.Text = ""

                            If SkalTaMed = True Then
                                m_Dekning += fHonFradrag
                            End If
                        End If

                    End If
                    iAntLinjerLagt += 1
                End If

                i = i + 1




                ' DoEvents per row keeps the form painting during a long read, and also lets other
                ' form events run mid-load.
                System.Windows.Forms.Application.DoEvents()
                rs1_AktuellRad.MoveNext()
            End While

            lblLinjer.Text = "Antall linjer: " & iAntLinjerLagt
            If i > iAntLinjerLagt Then
                lblLinjer.Text = lblLinjer.Text & " av totalt " & CStr(i)
            End If


            ' Only refund, fee and patient share are shown here; m_Dekning is kept for use
            ' elsewhere.
            txtSum3.Text = CStr(m_Ref)
            txtSum2.Text = CStr(m_Hon)
            txtSum4.Text = CStr(m_Egen)

            Select Case CInt(RegnType)
                Case 3
                Case 4
                Case 5
                Case 6
                Case 7
                Case 8
                Case 9
                Case 10
                Case 11
                Case 12
                Case 13
                Case 14
                Case 15
                Case 16
                Case 17
                Case 18
                Case 19
                Case 20
                Case 21
                Case 22
                Case 23
                Case 24
                Case 500
            End Select
        Else
            ' With no matching lines the grid is emptied and the sum fields stay blank from the
            ' reset at the top.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If

        rs1_AktuellRad.Close()
        rs1_AktuellRad = Nothing


        rsUt.Close()
        rsUt = Nothing


        ' All three insurance systems share the 08 column setup. Columns are set before binding
        ' and sized after Rebind.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009
                IniGridCols08(RegnType)
            Case Norsk.OpusNInsuranceSystem.IS2010
                IniGridCols08(RegnType)
            Case Norsk.OpusNInsuranceSystem.IS2011
                IniGridCols08(RegnType)
        End Select

        TDBGrid.DataSource = arrGrid.DataTable
        TDBGrid.Rebind(True)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009
                ResizeGridCols08(CInt(RegnType))
            Case Norsk.OpusNInsuranceSystem.IS2010
                ResizeGridCols08(CInt(RegnType))
            Case Norsk.OpusNInsuranceSystem.IS2011
                ResizeGridCols08(CInt(RegnType))
        End Select


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        Exit Sub

' Any error is reported under this method's name, and the remaining steps are not run.
ErrorHandler:
        ErrMod.VisErr("frmNOTrygdRegning.VisData09")

    End Sub

	''' <summary>
	''' Fills the claim grid and header. When RegnID is 0 it lists journal lines not yet on a claim
	''' for RegnType; otherwise it reads the stored header from TKassen and the lines linked to it
	''' by TVRID. _Dato limits the lines to one treatment day. KeepIDC10 keeps the diagnosis fields
	''' for new claims of types outside 7, 16 and 18.
	''' </summary>
	Private Sub VisData13(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)
		Dim ns As Integer
		Dim sqlBetingelse As String = ""
		Dim DatoBetingelse As String = ""
		Dim OrgKodeBetingelse As String = ""
		
		Dim tKode As String
		Dim LinjetypeBetingelse As String = ""
		
		Dim tAdo As ADODB.Connection
		Dim rs As ADODB.Recordset
		Dim iRad, i, number, lTarif, tTakst, ENr As Long
		Dim lASID As Integer
		Dim vRef, vHon, vEgen As Double
		Dim TBID As String = ""
		Dim TRefusjon As String = ""
		
		Dim ErSpesialist As Boolean
		
		Dim TannListe As String = ""
		
		On Error GoTo ErrorHandler
		
		Dim MyTSIDs As Collection
		
		Dim iRegnType As Integer = RegnType
		
		' A value that is not a date becomes empty, so the later _Dato <> "" checks alone guard
		' CDate.
		If Not IsDate(_Dato) Then
			_Dato = ""
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		MyTSIDs = New Collection
		
		' Header fields are reset so values from the previously shown claim do not remain. OK
		' stays disabled until a row marked "+" is loaded.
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
		Application.DoEvents()
		
		tAdo = New ADODB.Connection
		tAdo.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
		tAdo.Open()
		
		If RegnID = 0 Then
			Select Case iRegnType
				Case 0
					Exit Sub
				Case 7, 16, 18
					arrGrid.ReDim(0, 0, 0, 12)
					rs = New ADODB.Recordset
					' Prefills the diagnosis from the newest journal entry with this code that has
					' an ICD10, ordered by Dato DESC.
					rs.Open("Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & UpgradeSupport.GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC", tAdo, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
					If Not rs.EOF Then
						txtICD10.Text = mod_Tekniker.BStr(rs.Fields("ICD10").Value)
						txtDiagnose.Text = mod_Tekniker.BStr(rs.Fields("Tekst").Value)
					End If
					ENr = 16
					If iRegnType = 7 Then
						If lstDekningsgrad08.SelectedIndex > -1 Then
							' With no coverage item selected, only lines with Refusjon 0 are
							' taken.
							sqlBetingelse = " AND Refusjon = " & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
						Else
							sqlBetingelse = " AND Refusjon = 0"
						End If
						
						If DirekteOppgjor = True Then
							If lstDekningsgrad08.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2013
										' The next part-settlement number is the last one plus 1.
										' Only IS2013 sets number; for any other system it stays 0
										' and the field shows 1. With no coverage item selected,
										' the field stays empty.
										number = Norsk.SisteTDelOppgjorNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
								End Select
								
								txtDeloppgjørNummer.Text = number + 1
							End If
						Else
							If lstDekningsgrad08.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2013
										number = Norsk.SisteTDelRegningNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
								End Select
								txtDeloppgjørNummer.Text = number + 1
							End If
						End If
					End If
					If iRegnType = 18 Then
						If lstDekningsgrad08F.SelectedIndex > -1 Then
							' An item whose data is 100 selects lines with ForhojdErs set; any
							' other item selects lines without it.
							If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
								sqlBetingelse = " AND ForhojdErs <> 0"
							Else
								sqlBetingelse = " AND ForhojdErs = 0"
							End If
						Else
							sqlBetingelse = " AND Refusjon = 0"
						End If
						
						If DirekteOppgjor = True Then
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2013
										number = Norsk.SisteTDelOppgjorNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
								End Select
								
								txtDeloppgjørNummer.Text = number + 1
							End If
						Else
							If lstDekningsgrad08F.SelectedIndex > -1 Then
								Select Case InsuranceSystem
									Case Norsk.OpusNInsuranceSystem.IS2013
										number = Norsk.SisteTDelRegningNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex))
								End Select
								txtDeloppgjørNummer.Text = number + 1
							End If
						End If
					End If
					If iRegnType = 16 Then
						If DirekteOppgjor Then
							Select Case InsuranceSystem
								Case Norsk.OpusNInsuranceSystem.IS2013
									number = Norsk.SisteTDelOppgjorNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
							End Select
							txtDeloppgjørNummer.Text = number + 1
						Else
							Select Case InsuranceSystem
								Case Norsk.OpusNInsuranceSystem.IS2013
									number = Norsk.SisteTDelRegningNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
							End Select
							txtDeloppgjørNummer.Text = number + 1
						End If
					End If
				Case Else
					arrGrid.ReDim(0, 0, 0, 12)
					If Not KeepIDC10 Then
						txtDiagnose.Text = ""
						txtICD10.Text = ""
					End If
					ENr = 16
					If DirekteOppgjor Then
						Select Case InsuranceSystem
							Case Norsk.OpusNInsuranceSystem.IS2013
								number = Norsk.SisteTDelOppgjorNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
						End Select
						txtDeloppgjørNummer.Text = number + 1
					Else
						Select Case InsuranceSystem
							Case Norsk.OpusNInsuranceSystem.IS2013
								number = Norsk.SisteTDelRegningNummer13(UpgradeSupport.GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref0)
						End Select
						txtDeloppgjørNummer.Text = number + 1
					End If
			End Select
			
			' The refund column read later (FKHon for direct settlement, FKHon1 otherwise) follows
			' the same split, so each filter pairs with the field the loop sums.
			If DirekteOppgjor Then
				If iRegnType = 9 Or iRegnType = 11 Or iRegnType = 12 Or iRegnType = 18 Then
					If chkFrikort08(RegnType).Checked Then
						LinjetypeBetingelse = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						UseFrikort = True
					Else
						LinjetypeBetingelse = " AND Debitering IN ('D')"
						UseFrikort = False
					End If
				Else
					LinjetypeBetingelse = " AND Debitering IN ('D')"
					UseFrikort = False
				End If
			Else
				If iRegnType = 9 Or iRegnType = 11 Or iRegnType = 12 Or iRegnType = 18 Then
					If chkFrikort08(RegnType).Checked Then
						LinjetypeBetingelse = " AND (Debitering IN ('F') AND NOT FKHon1 IS NULL)"
					Else
						LinjetypeBetingelse = " AND (Debitering IS NULL OR Debitering IN (''))"
					End If
				Else
					LinjetypeBetingelse = " AND (Debitering IS NULL OR Debitering IN (''))"
				End If
			End If
			
			If _Dato <> "" Then ' Vise enkeltlinjer fra en dag
				' Both bounds are exclusive, so a BehDato stored at exactly 00:00:00, 00:00:01 or
				' 23:59:59 on that day is not matched.
				DatoBetingelse = " AND (BehDato > " & DataKonv.sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & DataKonv.sqlDato(CDate(_Dato), False, "23:59:59") & ")"
			End If
			
			Select Case TaMedLinjer
				Case Norsk.LinjeTyper.Begge
					OrgKodeBetingelse = ""
				Case Norsk.LinjeTyper.IkkeTilbakefort
					OrgKodeBetingelse = " AND (OrgKode IS NULL) "
				Case Norsk.LinjeTyper.Tilbakefort
					OrgKodeBetingelse = " AND (NOT (OrgKode IS NULL)) "
			End Select
			
			tKode = "SELECT * FROM Journal WHERE "
			' With lBID 0 or less, lines from every provider are included.
			If lBID > 0 Then
				tKode = tKode & "BID = " & lBID & " AND "
			End If
			' RegnType is placed in LIKE without wildcards, so Fordeling must equal it. TVRID IS
			' NULL keeps lines already attached to a claim out of a new one.
			tKode = tKode & "RID = " & lRid & " AND PID = " & UpgradeSupport.GLBPID & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & LinjetypeBetingelse & sqlBetingelse & DatoBetingelse & OrgKodeBetingelse & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & CInt(InsuranceSystem)
			' A single day is sorted by treatment time, a full list by journal date.
			If _Dato <> "" Then ' vise en enkel dag
				tKode = tKode & " ORDER BY BehDato"
			Else
				tKode = tKode & " ORDER BY Dato"
			End If
		Else
			tKode = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
			rs = New ADODB.Recordset
			rs.Open(tKode, tAdo, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			If Not rs.EOF Then
				' lTVRID selects the claim's lines in the query built after this block.
				lTVRID = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
				
				Select Case iRegnType
					Case 0
						Exit Sub
					Case 3, 4, 5, 9, 11, 12, 14 To 24
						arrGrid.ReDim(0, 0, 0, 12)
						ENr = 16
						
						txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
						txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
						If rs.Fields("NyPasient").Value = True Then
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
						txtForrigeTannlege.Text = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)
						cboEgenandelDato.Text = DataKonv.IkkeNull(rs.Fields("PasFriKortDato").Value)
						txtEgenandelTK.Text = DataKonv.IkkeNull(rs.Fields("PasFrikortTrygdekontor").Value)
						txtHPR.Text = mod_Tekniker.BStr(rs.Fields("HPR").Value)
						If rs.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If Not DirekteOppgjor Then
							If rs.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
						
						tKode = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = tKode
						txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)
						' The previous part-settlement date is only copied when it is a valid
						' date, so a null value does not overwrite the control.
						If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = rs.Fields("DelOppgjorTidlDato").Value
						
						chkSluttOppgjor.Checked = CBool(rs.Fields("SluttRegning").Value)
					Case 7
						arrGrid.ReDim(0, 0, 0, 12)
						ENr = 16
						
						tKode = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = tKode
						txtBeløpTidligereFakturert.Text = DataKonv.IkkeNullTall(rs.Fields("DelOppgjorTidlFakturert").Value)
						If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value)
						txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
						txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
						txtHPR.Text = mod_Tekniker.BStr(rs.Fields("HPR").Value)
						If rs.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If Not DirekteOppgjor Then
							If rs.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
					Case Else
						arrGrid.ReDim(0, 0, 0, 12)
						ENr = 16
						
						tKode = DataKonv.IkkeNull(rs.Fields("DelOppgjorNr").Value)
						txtDeloppgjørNummer.Text = tKode
						If IsDate(rs.Fields("DelOppgjorTidlDato").Value) Then cboDatoForrigeDeloppgjør.Value = DataKonv.IkkeNull(rs.Fields("DelOppgjorTidlDato").Value)
						txtDiagnose.Text = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
						txtICD10.Text = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
						txtHPR.Text = mod_Tekniker.BStr(rs.Fields("HPR").Value)
						If rs.Fields("Rettighet").Value = 0 Then
							optRettighet(1).Checked = True
						Else
							optRettighet(0).Checked = True
						End If
						If Not DirekteOppgjor Then
							If rs.Fields("DirekteGiro").Value = 0 Then
								optDirekteGiro(1).Checked = True
							Else
								optDirekteGiro(0).Checked = True
							End If
						End If
				End Select
				' An existing claim's coverage and secretary choices cannot be changed from this
				' form.
				lstDekningsgrad08.Enabled = False
				lstDekningsgrad08F.Enabled = False
				chkTimeMedEnSekretær.Enabled = False
				chkTimeMedEkstraSekretær.Enabled = False
				
				If RegnID > 0 Then
					FillNoBehForm(rs.Fields("RegningType").Value)
					
					Dim lID As Long = Norsk.GetBehFormIDFraKode(mod_Tekniker.BStr(rs.Fields("BehForm").Value))
					Dim ti As Long = Me.cboBehForm.Items.Count - 1
					' Selects the treatment form whose item data equals the stored form ID.
					' Sykdomslistepunkt is kept only for form code "1". If no entry matches, the
					' selection and text are left unchanged.
					For i = 0 To ti
						If VB6.GetItemData(cboBehForm, i) = lID Then
							Me.cboBehForm.SelectedIndex = i
							If Norsk.GetBehFormKodeFraID(lID) = "1" Then
								txtSykdomslistepunkt.Text = mod_Tekniker.BStr(rs.Fields("Sykdomslistepunkt").Value)
							Else
								txtSykdomslistepunkt.Text = ""
							End If
							Exit For
						End If
					Next i
					If iRegnType = 4 Then
						frameYrke.Visible = True
						txtYrkeTenner.Text = mod_Tekniker.BStr(rs.Fields("Tenner").Value)
						If IsDate(rs.Fields("Tilsagndato").Value) Then cboYrkeVedtakDato.Value = rs.Fields("Tilsagndato").Value
					End If
				End If
			Else
				MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
			End If
			rs = Nothing
			
			tKode = "SELECT * FROM Journal WHERE InsuranceSystem=" & CInt(InsuranceSystem) & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
		End If
		
		' i counts every row read and iRad counts rows placed in the grid; the totals start from
		' zero for each load.
		i = 0
		arrGrid.ReDim(0, 0, 0, 12)
		m_Tekniker = 0
		m_Tid = 0
		m_Ref = 0
		m_Egen = 0
		m_Hon = 0
		m_Dekning = 0
		m_Tillegg = 0
		Application.DoEvents()
		
		rs = New ADODB.Recordset
		rs.Open(tKode, tAdo, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		
		If Not rs.EOF Then
			Do While Not rs.EOF
				' Only the first ENr rows (16) go into the grid. Later rows are still read and
				' counted in i, so the label can report the full total.
				If i < ENr Then
					' Type 500 grows the grid by redimensioning to iRad on each row, while every
					' other type appends a row. Both fill the same columns, counted from lASID: 0
					' ID, 1 +/-, 2 "s", 3 provider, 4 date, 5 tooth, 6 posting number, 7 count, 8
					' text, 9 fee, 10 refund, 11 patient share, 12 combination check.
					If iRegnType = 500 Then ' Splitting av regn.
						
						'Valgmulighet
						arrGrid.ReDim(0, iRad, 0, 12)
						arrGrid(iRad, 0) = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
						ErSpesialist = True
						arrGrid(iRad, 1) = "+"
						' Line IDs listed in m_IkkeTaMed are marked "-" and ErSpesialist is set
						' False for them. That flag gates every running total, so excluded lines
						' stay visible in the grid but add nothing to the sums.
						For Each MayTSID As Object In m_IkkeTaMed
							If MayTSID = arrGrid(iRad, 0) Then
								arrGrid(iRad, 1) = "-"
								ErSpesialist = False
								Exit For
							End If
						Next MayTSID
						If ErSpesialist Then
							cmdOK.Enabled = True
						End If
						
						If DataKonv.IkkeNullTall(rs.Fields("TSID").Value) > 0 Then
							'Spesialist linje
							arrGrid(iRad, 2) = "s"
						End If
						lASID = 3
						arrGrid(iRad, lASID) = UpgradeSupport.GetProviderNo(rs.Fields("BID").Value) ' framstår ellers i dypfryst.. sikkert et grid-bug :/
						' The journal date stands in when the line has no treatment date.
						tKode = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
						If tKode = "" Then
							tKode = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
						End If
						arrGrid(iRad, lASID + 1) = tKode
						If IsDBNull(rs.Fields("UtskTekst").Value) Then
							' Print text is preferred over journal text, cut to 60 characters.
							arrGrid(iRad, lASID + 5) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(rs.Fields("Tekst").Value), 60)
						Else
							arrGrid(iRad, lASID + 5) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(rs.Fields("UtskTekst").Value), 60)
						End If
						
						vHon = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
						If vHon <> 0 Then
							arrGrid(iRad, lASID + 6) = vHon
							If ErSpesialist Then m_Hon = m_Hon + vHon
						End If
						
						If DirekteOppgjor Then
							vRef = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
						Else
							vRef = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
						End If
						If vRef <> 0 Then
							arrGrid(iRad, lASID + 7) = vRef
							If ErSpesialist Then m_Ref = m_Ref + vRef
						End If
						'Dette er utskriftpostnr.
						TBID = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
						TRefusjon = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
						
						arrGrid(iRad, lASID + 3) = TBID
						
						tTakst = 0
						' The count column is filled only for rates that use a count, and only
						' when it is above 1.
						If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) Then
							tTakst = DataKonv.IkkeNullTall(rs.Fields("CodeX").Value)
						End If
						If tTakst > 1 Then
							arrGrid(iRad, lASID + 4) = tTakst
						End If
						'Egenandel.
						If ErSpesialist Then m_Dekning = m_Dekning + vRef
					Else
						arrGrid.AppendRows()
						arrGrid(iRad, 0) = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
						ErSpesialist = True
						arrGrid(iRad, 1) = "+"
						For Each MayTSID As Object In m_IkkeTaMed
							If MayTSID = arrGrid(iRad, 0) Then
								arrGrid(iRad, 1) = "-"
								ErSpesialist = False
								Exit For
							End If
						Next MayTSID
						If ErSpesialist Then
							cmdOK.Enabled = True
							lTarif = DataKonv.IkkeNullTall(rs.Fields("TSID").Value)
							' TSIDs of included lines are gathered so that type 4 can look up
							' approval dates after the loop.
							If lTarif > 0 Then UpdateCollection(MyTSIDs, lTarif, True)
						End If
						
						If DataKonv.IkkeNullTall(rs.Fields("TSID").Value) > 0 Then
							'Spesialist linje
							arrGrid(iRad, 2) = "s"
						End If
						lASID = 3
						arrGrid(iRad, lASID) = UpgradeSupport.GetProviderNo(rs.Fields("BID").Value) ' framstår ellers i dypfryst.. sikkert et grid-bug :/
						tKode = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
						If tKode = "" Then
							tKode = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
						End If
						arrGrid(iRad, lASID + 1) = tKode
						
						arrGrid(iRad, lASID + 2) = DataKonv.IkkeNull(rs.Fields("Tann").Value)
						
						'Dette er utskriftpostnr.
						TBID = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
						TRefusjon = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
						arrGrid(iRad, lASID + 3) = TBID
						
						tTakst = 0
						If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) Then
							tTakst = DataKonv.IkkeNullTall(rs.Fields("CodeX").Value)
						End If
						If tTakst > 1 Then
							arrGrid(iRad, lASID + 4) = tTakst
						End If
						If IsDBNull(rs.Fields("UtskTekst").Value) Then
							arrGrid(iRad, lASID + 5) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(rs.Fields("Tekst").Value), 60)
						Else
							arrGrid(iRad, lASID + 5) = Microsoft.VisualBasic.Left(DataKonv.IkkeNull(rs.Fields("UtskTekst").Value), 60)
						End If
						If DirekteOppgjor Then
							vRef = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
						Else
							vRef = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
						End If
						If vRef <> 0 Then
							arrGrid(iRad, lASID + 7) = vRef
							If ErSpesialist Then m_Ref = m_Ref + vRef
						End If
						
						' Fees on Ref50 lines are rounded to whole units with Math.Round's default
						' to-even rule, so 412.5 becomes 412 and 413.5 becomes 414.
						If rs.Fields("Refusjon").Value = Norsk.OpusNRefusion.Ref50 Then
							vHon = System.Math.Round(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
						Else
							vHon = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
						End If
						If vHon <> 0 Then
							arrGrid(iRad, lASID + 6) = vHon
							If ErSpesialist Then m_Hon = m_Hon + vHon
						End If
						If Not Norsk.IsFrikortRef08(RegnType) Then
							If iRegnType = 9 Then
								vEgen = 0
							Else
								vEgen = 0
							End If
						Else
							' Patient share is the rounded fee minus the refund, and zero on lines
							' debited as 'F'. Example: fee 412.4 and refund 300 give 412 - 300 =
							' 112. Type 9 always gets zero, and so do type 12 lines with posting
							' number 705, 706 or 707.
							vEgen = IIf(mod_Tekniker.BStr(rs.Fields("Debitering").Value) = "F", 0, System.Math.Round(vHon) - vRef)
							If iRegnType = 9 Then
								vEgen = 0
							End If
							If iRegnType = 12 Then
								If (TBID = "705" Or TBID = "706" Or TBID = "707") Then
									vEgen = 0
								End If
							End If
							If vEgen <> 0 Then
								arrGrid(iRad, lASID + 8) = vEgen
								If ErSpesialist Then m_Egen = m_Egen + vEgen
							End If
						End If
						
						If DirekteOppgjor Then
							' Direct settlement passes the date selected in lstDato. With no item
							' selected, SelectedItem.ToString raises and the load ends in the
							' error handler.
							arrGrid(iRad, lASID + 9) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, TBID, lstDato.SelectedItem.ToString(), InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
						Else
							arrGrid(iRad, lASID + 9) = Norsk.Check_GyldigKombinasjon(UpgradeSupport.GLBPID, TBID, Nothing, InsuranceSystem, DirekteOppgjor, rs.Fields("ID").Value, False)
						End If
						
						
						' On frikort claims the coverage total adds the full fee instead of the
						' refund. The frikort date and office are only prefilled for a new claim
						' with m_FrikortDato set; otherwise they are cleared on every row.
						If iRegnType = 9 Or iRegnType = 11 Or iRegnType = 12 Or iRegnType = 18 Then
							If chkFrikort08(RegnType).Checked Then
								If RegnID = 0 Then
									If m_FrikortDato > Date.FromOADate(0) Then
										cboEgenandelDato.Value = m_FrikortDato
										If UpgradeSupport.objPas.PasFKNr <> "" Then
											HentTK2(UpgradeSupport.objPas.PasFKNr)
										End If
									End If
								End If
								If ErSpesialist Then m_Dekning = m_Dekning + vHon
							Else
								cboEgenandelDato.Value = Nothing
								txtEgenandelTK.Text = ""
								If ErSpesialist Then m_Dekning = m_Dekning + vRef
							End If
						Else
							cboEgenandelDato.Value = Nothing
							txtEgenandelTK.Text = ""
							If ErSpesialist Then m_Dekning = m_Dekning + vRef
						End If
						' Type 4 collects tooth numbers greater than 0 into a comma list, for
						' example "11,12,21", for the occupational injury field.
						If iRegnType = 4 Then
							If mod_Tekniker.BNum(rs.Fields("Tann").Value) > 0 Then
								If i = 0 Then
									TannListe = rs.Fields("Tann").Value
								ElseIf TannListe = "" Then 
									TannListe = rs.Fields("Tann").Value
								Else
									TannListe = TannListe + ("," & rs.Fields("Tann").Value)
								End If
							End If
						End If
						' For types 11, 12 and 18, a fee below the limit (RefBel - RefHon) × ns
						' replaces the patient share with (FKHon2 - FKHon) × ns. ns is the line's
						' count when its rate uses a count above 1, else 1. Example: RefBel 500,
						' RefHon 100, ns 2 gives a limit of 800; Hon 700 is below it, so with
						' FKHon2 450 and FKHon 300 the share becomes 300.
						If iRegnType = 11 Or iRegnType = 12 Or iRegnType = 18 Then
							If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) And (DataKonv.IkkeNullTall(rs.Fields("CodeX").Value) > 1) Then
								ns = CStr(rs.Fields("CodeX").Value)
							Else
								ns = 1
							End If
							If mod_Tekniker.BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * ns Then
								vEgen = ((rs.Fields("FKHon2").Value - rs.Fields("FKHon").Value) * ns)
								If vEgen <> 0 Then
									arrGrid(iRad, lASID + 8) = vEgen
									If ErSpesialist Then m_Egen = m_Egen + vEgen
								End If
							End If
						End If
						
					End If
					iRad = iRad + 1
				End If
				
				i = i + 1
				Application.DoEvents()
				rs.MoveNext()
			Loop 
			
			lblLinjer.Text = "Antall linjer: " & iRad
			' Example: 20 rows read with the cap of 16 shows "Antall linjer: 16 av totalt 20".
			If i > iRad Then
				lblLinjer.Text = lblLinjer.Text & " av totalt " & i
			End If
			
			txtSum3.Text = CType(m_Ref, String)
			txtSum2.Text = CType(m_Hon, String)
			txtSum4.Text = CType(m_Egen, String)

			Select Case iRegnType
				Case 3, 5 To 24, 500
					
				Case 4
					
					' For a new type 4 claim, the latest approval date (False) and supplementary
					' application date (True) are looked up from the included TSIDs. The tooth
					' list only fills an empty field.
					If RegnID = 0 Then
						
						frameYrke.Visible = True
						tKode = CSVFromCol(MyTSIDs)
						If tKode <> "" Then
							sqlBetingelse = Norsk.SisteDatoTilsagnStonadBidrag(False, tKode)
							If IsDate(sqlBetingelse) Then
								chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked
								cboDatoVedtakTilsagn.Value = CDate(sqlBetingelse)
								cboYrkeVedtakDato.Value = CDate(sqlBetingelse)
							End If
							sqlBetingelse = Norsk.SisteDatoTilsagnStonadBidrag(True, tKode)
							If IsDate(sqlBetingelse) Then
								chkTilleggssøknad.CheckState = System.Windows.Forms.CheckState.Checked
								cboDatoVedtakTilleggssøknad.Value = CDate(sqlBetingelse)
							End If
						End If
						
						If Len(TannListe) > 0 And Me.txtYrkeTenner.Text = "" Then
							txtYrkeTenner.Text = TannListe
						End If

					End If

			End Select
		Else 
			' With no rows the grid is emptied and OK stays disabled.
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If
		rs.Close()
		rs = Nothing
		
		tAdo.Close()
		tAdo = Nothing
		
		' Columns are set up after arrGrid is filled and sized after binding, so both see the
		' final rows.
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2013
				IniGridCols13(RegnType)
		End Select
		
		TDBGrid.FetchRowStyles = True
		uKurr = ""
		TDBGrid.DataSource = arrGrid.DataTable
		TDBGrid.Rebind(True)
		
		Select Case InsuranceSystem
			Case Norsk.OpusNInsuranceSystem.IS2013
				ResizeGridCols13(RegnType)
		End Select
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Application.DoEvents()
		
		Exit Sub
		
' Errors anywhere above end here and are reported under this method's name.
ErrorHandler: 
		ErrMod.VisErr("frmNOTrygdRegning.VisData13")
	End Sub

	''' <summary>
	''' Fills the grid and totals for claim type RegnType. When RegnID = 0 it builds a new claim
	''' from the patient's unbilled journal lines, otherwise it shows the claim linked to journal
	''' line RegnID.
	''' </summary>
	Private Sub VisData08(RegnType As Long)

		Dim d, f As String
		Dim Ref, Hon, Egen As Double
		Dim Teller As Long
		Dim Vis As Long
		Dim rsTrygd As Recordset
		Dim Rs As Recordset
		Dim LinePos As Long
		Dim TaMed As Boolean
		Dim NoOf0 As Long
		Dim StrStart As String
		Dim Connect As Connection
		Dim TannlegeTK As Collection

		On Error GoTo VisDataErr

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		TannlegeTK = New Collection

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

		' This lets the cleared fields repaint before the queries run.
		System.Windows.Forms.Application.DoEvents()

		Connect = New Connection
		Connect.ConnectionString = AdoCon.ConnectionString
		Connect.Open()

		If RegnID = 0 Then

			Select Case RegnType
				Case 0
					Exit Sub
				Case 7, 18

					arrGrid.ReDim(0, 0, 0, 11)

					'Hvis ny pasient, les forrige diagnoser
					Rs = New Recordset
					' This reads the newest journal diagnosis that has an ICD-10 code. Only the
					' first row is used.
					d = "Select ID, Tekst,ICD10 " & "From Journal " & "Where Kode=29391 " & "And PID=" & CStr(GLBPID) & " " & "AND (NOT (ICD10 IS NULL)) " & "Order By Dato DESC"
					Rs.Open(d, Connect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
					If Not Rs.EOF Then
						txtICD10.Text = BStr(Rs.Fields("ICD10").Value)
						txtDiagnose.Text = BStr(Rs.Fields("Tekst").Value)
					End If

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
								' The next part-settlement number is the last one plus one. With
								' no coverage selected the number stays blank.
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
					If RegnType = 18 Then
						If lstDekningsgrad08F.SelectedIndex > -1 Then
							If VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
								' For type 18, coverage 100 selects lines with ForhojdErs set, and
								' any other selection picks those without. With nothing selected,
								' the filter falls back to Refusjon = 0.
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
				' Direct settlement picks lines marked 'D', otherwise unbilled lines (Debitering
				' empty or NULL). With a free card on types 11, 12 and 18, only 'F' lines that
				' carry the matching free-card fee are picked.
				Select Case RegnType
					Case 11, 12, 18
						' chkFrikort08 is indexed by claim type, so it needs elements for 11, 12
						' and 18, and also for 9, which is used further down.
						If chkFrikort08(RegnType).Checked = True Then
							StrStart = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
						Else
							StrStart = " AND Debitering IN ('D')"
						End If
					Case Else
						StrStart = " AND Debitering IN ('D')"
				End Select
			Else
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
			' The provider filter applies only when lBID is positive.
			If lBID > 0 Then
				d = d & "BID = " & CStr(lBID) & " AND "
			End If
			' This picks only lines not yet on a claim (TVRID IS NULL), not in status 'P', with a
			' fee, and under the 2008 scheme. Fordeling LIKE without wildcards matches the claim
			' type exactly.
			d = d & "RID = " & CStr(lRid) & " " & "AND PID = " & CStr(GLBPID) & " " & "AND Kode > 0 " & "AND (NOT Hon IS NULL OR NOT FKHon IS NULL) " & "AND Fordeling LIKE '" & RegnType & "'" & StrStart & f & " " & "AND TVRID IS NULL " & "AND STATUS <> 'P' " & "AND Journal.InsuranceSystem=" & CStr(200801) & " " & "ORDER BY Dato"
		Else
			'Vis eksisterende regning/oppgjør
			d = "SELECT TKassen.* " & "FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID " & "WHERE Journal.ID = " & CStr(RegnID)

			Rs = New Recordset
			Rs.Open(d, Connect, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
			If Not Rs.EOF Then

				lTVRID = IkkeNullTall(Rs.Fields("ID").Value)

				Select Case RegnType
					Case 0  'Ingen
						rsTrygd = Nothing
						Exit Sub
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

						' A Rettighet of 0 selects option 1, and any other value selects option 0.
						' DirekteGiro follows the same rule and is set only when the claim is not
						' a direct settlement.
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

				' An existing claim cannot be changed here, so coverage and part-settlement
				' choices are locked. Part-settlement fields are hidden when the claim has none.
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
				MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical)
			End If
			Rs = Nothing

			' For an existing claim, its lines are found through TVRID, which is set above from
			' the TKassen row. The listed codes are kept out of the grid.
			d = "SELECT * FROM Journal WHERE " _
			  & "InsuranceSystem=" & CStr(200801) & " AND " _
			  & "Journal.TVRID = " & lTVRID & " " _
			  & "AND Kode NOT IN (32000,32001,22400)"
		End If

		Teller = 0

		' Grid and totals are reset on every call, so reloading does not add to earlier sums.
		arrGrid.ReDim(0, 0, 0, 11)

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
				' Only the first LinePos rows (30) go into the grid and the totals. Teller still
				' counts every row, so 45 journal lines show as "Antall linjer: 30 av totalt 45".
				If Teller < LinePos Then
					Select Case RegnType
						' Type 500 fills a different column set, with no tooth and no patient
						' share, and its coverage total sums the refund.
						Case 500
							arrGrid.ReDim(0, CInt(Teller), 0, 11)
							arrGrid(Teller, 0) = IkkeNullTall(rsTrygd.Fields("ID").Value)
							TaMed = True
							arrGrid(Teller, 1) = "+" 'Velg som standard
							' A line whose ID is in m_IkkeTaMed is shown with "-" and left out of
							' every total. cmdOK is enabled only if at least one line is included.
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
							' The treatment date falls back to the journal date when BehDato is
							' empty.
							d = Format(IkkeNull(rsTrygd.Fields("BehDato").Value), "Short Date")
							If d = "" Then d = Format(IkkeNull(rsTrygd.Fields("Dato").Value), "Short Date")
							arrGrid(Teller, 4) = d
							If IsDBNull(rsTrygd.Fields("UtskTekst").Value) = True Then
								' The printed text is preferred over the journal text, cut to 60
								' characters.
								arrGrid(Teller, 8) = Left(CStr(IkkeNull(rsTrygd.Fields("Tekst").Value)), 60)
							Else
								arrGrid(Teller, 8) = Left(CStr(IkkeNull(rsTrygd.Fields("UtskTekst").Value)), 60)
							End If
							Hon = IkkeNullTall(rsTrygd.Fields("FKHon2").Value)
							If Hon <> 0 Then
								arrGrid(Teller, 9) = Hon
								If TaMed = True Then
									m_Hon = m_Hon + Hon
								End If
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
							d = CStr(IkkeNull(rsTrygd.Fields("TakstIDRef").Value))
							arrGrid(Teller, 6) = d
							NoOf0 = 0
							' The count is shown only for rates that use a count, and only when it
							' is above 1.
							If RateUsesNoOf(IkkeNullTall(rsTrygd.Fields("Kode").Value)) Then NoOf0 = IkkeNullTall(rsTrygd.Fields("CodeX").Value)
							If NoOf0 > 1 Then
								arrGrid(Teller, 7) = NoOf0
							End If
							If TaMed = True Then
								m_Dekning = m_Dekning + Ref
							End If
						Case Else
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
							If IsDBNull(rsTrygd.Fields("UtskTekst").Value) = True Then
								arrGrid(Teller, 8) = Left(CStr(IkkeNull(rsTrygd.Fields("Tekst").Value)), 60)
							Else
								arrGrid(Teller, 8) = Left(CStr(IkkeNull(rsTrygd.Fields("UtskTekst").Value)), 60)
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

							' Lines whose Refusjon equals OpusNRefusion.Ref50 have their fee
							' rounded to whole kroner before display and totals. Other lines keep
							' their decimals.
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

							If IsFrikortRef08(RegnType) = False Then
								Egen = 0 'Ikke mulig å fakturere egenandel
							Else
								' 'F' lines have no patient share yet.
								If BStr(rsTrygd.Fields("Debitering").Value) = "F" Then
									Egen = 0 'Ikke betalt av egenandel ennå
								Else
									' The patient share is the whole-krone fee less the refund. A
									' fee of 250.40 with a refund of 150 gives 250 - 150 = 100.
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

							Select Case RegnType
								Case 9, 11, 12, 18 'Pas.oppgjør, Ny pas. og Oppgj.protese
									' With a free card, the coverage total takes the full fee Hon
									' instead of the refund. The free-card date and office are
									' filled in only for a new claim (RegnID = 0).
									If chkFrikort08(RegnType).Checked = True Then
										If RegnID = 0 Then
											' A free-card date later than the zero OLE date counts
											' as set.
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

				System.Windows.Forms.Application.DoEvents()

				rsTrygd.MoveNext()
			Loop

			lblLinjer.Text = "Antall linjer: " & CStr(Vis)
			If Teller > Vis Then lblLinjer.Text = lblLinjer.Text & " av totalt " & CStr(Teller)
			txtSum3.Text = CStr(m_Ref)
			txtSum2.Text = CStr(m_Hon)
			txtSum4.Text = CStr(m_Egen)
		Else
			arrGrid.Clear()
			cmdOK.Enabled = False
		End If

		rsTrygd.Close()
		rsTrygd = Nothing

		Connect.Close()
		Connect = Nothing

		' Columns are set up before binding and sized after Rebind, once the data is in.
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
		VisErr("frmNOTrygdRegning.VisData08")

	End Sub

	Private Sub lstDekningsgrad_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDekningsgrad.SelectedIndexChanged
		' A change in coverage degree reloads both the layout and the data for the current claim
		' type.
		If bLoaded = True Then
			VisType(m_RegnType)
			VisData(m_RegnType)
		End If
	End Sub

	Private Sub chkFrikort_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFrikort.CheckStateChanged
		Dim Index As Integer = chkFrikort.GetIndex(eventSender)
		' Toggling any free-card box re-runs the same reload as a change in coverage degree.
		If bLoaded = True Then
			VisType(m_RegnType)
			VisData(m_RegnType)
		End If
	End Sub

	Private Sub frmNOTrygdRegning_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' The form is kept hidden while LoadForm fills its controls.
		Me.Visible = False
        LoadForm()
    End Sub

    ''' <summary>
    ''' Shows a banner when the patient's EEA documents do not cover the
    ''' treatment dates of the settlement, and blocks direct settlement
    ''' (the OK button) while the banner applies.
    ''' Only runs for a new settlement (RegnID = 0).
    ''' </summary>
    Private Sub ApplyEeaSettlementCheck()
        ' Settlements that already exist are never checked.
        If RegnID <> 0 Then Exit Sub
        Try
            Dim bannerLines As IList(Of String) = GetEeaBannerLines()
            If bannerLines.Count > 0 Then
                SetEeaBanner(String.Join(vbCrLf, bannerLines) & vbCrLf & EeaMessages.SettlementBannerClosing)
            Else
                SetEeaBanner("")
            End If
            If DirekteOppgjor Then
                ' Recomputed on every check. An empty result clears the flag, which stops the
                ' EnabledChanged handler from holding OK disabled.
                _eeaBlocksDirectSettlement = bannerLines.Count > 0
                If _eeaBlocksDirectSettlement Then cmdOK.Enabled = False
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmNOTrygdRegning.ApplyEeaSettlementCheck")
        End Try
    End Sub

    Private Sub optType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optType.CheckedChanged
        ' CheckedChanged fires for the button being cleared as well as the one being set. Acting
        ' only on Checked means each click runs the layout and data code once, for the new type.
        If eventSender.Checked Then
            Dim Index As Short = optType.GetIndex(eventSender)
            ' The radio button's index is stored as the claim type and later read as a
            ' Norsk.OpusNRefType value. The optType array indices must therefore equal the enum
            ' values, or the wrong layout is shown.
            m_RegnType = Index
            VisType(m_RegnType)
            ' VisType runs first, so arrGrid is replaced and the grid columns are set up for the
            ' new type before VisData runs.
            VisData(m_RegnType)
        End If
    End Sub

    Private Sub lstDato_SelectedIndexChanged_Eea(sender As Object, e As EventArgs) Handles lstDato.SelectedIndexChanged
        If bLoaded AndAlso DirekteOppgjor Then ApplyEeaSettlementCheck()
    End Sub

    Private Sub optType_CheckedChanged_Eea(sender As Object, e As EventArgs) Handles optType.CheckedChanged, optType08.CheckedChanged
        If bLoaded AndAlso Not DirekteOppgjor AndAlso CBool(sender.Checked) Then
            ' Unchecking a button also raises CheckedChanged, so only the newly checked one
            ' triggers the check. BeginInvoke runs it after the current event handling has
            ' finished.
            BeginInvoke(New MethodInvoker(AddressOf ApplyEeaSettlementCheck))
        End If
    End Sub

End Class
