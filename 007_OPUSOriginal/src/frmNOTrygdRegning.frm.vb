Option Strict Off
Option Explicit On

Imports ADODB
Imports Rallavik.BusinessLogic
Imports DataDynamics.ActiveReports
Imports OPUS.Kassa

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

    Private Sub VisData12(ByVal RegnType As Long, ByVal InsuranceSystem As Norsk.OpusNInsuranceSystem, Optional ByVal _Dato As String = "", Optional ByVal KeepIDC10 As Boolean = False)

        Dim lVal As Long, lType As Integer, sSQL08 As String, lRet As Long
        Dim sDekningsgradFilter As String = ""
        Dim sDato As String = ""
        Dim sDirekteOppgjor As String = ""
        Dim rst As ADODB.Recordset, rst2 As ADODB.Recordset
        Dim nLine08 As Long
        Dim dTemp As Double, dDekning As Double, dHon As Double
        Dim bTakstLeg As Boolean
        Dim sDebitering As String = ""
        Dim sBTakst As String = ""
        Dim NoOf As Long

        On Error GoTo ErrH

        lType = RegnType
        ' Any text that is not a date becomes "", which turns the date filter off; CDate later
        ' only sees valid dates.
        If Not IsDate(_Dato) Then _Dato = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim colLek As New Collection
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

        txtSum2.Text = "" : txtSum3.Text = "" : txtSum4.Text = "" : lblLinjer.Text = ""
        Application.DoEvents()

        Dim AdoCon As New ADODB.Connection
        AdoCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoCon.Open()

        If RegnID = 0 Then

            Select Case lType
                Case 0
                    Exit Sub
                Case 7, 16, 18
                    arrGrid.ReDim(0, 0, 0, 11)

                    rst2 = New ADODB.Recordset
                    ' The newest journal entry with code 29391 that has an ICD10 prefills
                    ' diagnosis and ICD10; with none, both keep their current text.
                    sSQL08 = "Select ID, Tekst,ICD10 From Journal Where Kode=" & 29391 & " And PID=" & GLBPID & " AND (NOT (ICD10 IS NULL)) Order By Dato DESC"
                    rst2.Open(sSQL08, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If Not rst2.EOF Then
                        txtICD10.Text = BStr(rst2.Fields("ICD10").Value)
                        txtDiagnose.Text = BStr(rst2.Fields("Tekst").Value)
                    End If

                    'Required20082
                    nLine08 = 30

                    If lType = 7 Then
                        If lstDekningsgrad08.SelectedIndex > -1 Then
                            ' Lines must have the selected coverage grade as Refusjon; with
                            ' nothing selected only Refusjon = 0 lines are taken.
                            sDekningsgradFilter = " AND Refusjon = " & Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
                        Else
                            sDekningsgradFilter = " AND Refusjon = 0"
                        End If
                        ' Type 7 is always marked as a partial settlement.
                        chkDeloppgjør.Checked = True
                        If DirekteOppgjor Then
                            If lstDekningsgrad08.SelectedIndex > -1 Then
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        ' For IS2011 direct settlement the last number is always
                                        ' looked up under Ref50, whatever coverage is selected;
                                        ' IS2012 uses the selected item. Any other insurance
                                        ' system leaves lVal at 0, so the next number shown is 1.
                                        lVal = Norsk.SisteTDelOppgjorNummer(GLBPID, lRid, 0, RegnType, Norsk.OpusNRefusion.Ref50)
                                    Case Norsk.OpusNInsuranceSystem.IS2012
                                        lVal = Norsk.SisteTDelOppgjorNummer12(GLBPID, lRid, 0, RegnType, Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
                                End Select
                                ' The next partial-settlement number is the last one plus 1, e.g.
                                ' last 3 shows 4.
                                txtDeloppgjørNummer.Text = lVal + 1
                            End If
                        Else 'Trygderegning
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

                    If lType = 18 Then
                        If lstDekningsgrad08F.SelectedIndex > -1 Then
                            ' Item data 100 keeps only lines with increased compensation
                            ' (ForhojdErs nonzero); any other item keeps lines without it. With
                            ' nothing selected the filter falls back to Refusjon = 0.
                            If Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100 Then
                                sDekningsgradFilter = " AND ForhojdErs <> 0"
                            Else
                                sDekningsgradFilter = " AND ForhojdErs = 0"
                            End If
                        Else
                            sDekningsgradFilter = " AND Refusjon = 0"
                        End If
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


                Case Else

                    arrGrid.ReDim(0, 0, 0, 11)
                    ' KeepIDC10 keeps the diagnosis fields the caller already filled; by default
                    ' they are blanked.
                    If Not KeepIDC10 Then
                        txtDiagnose.Text = ""
                        txtICD10.Text = ""
                    End If

                    'Required20082
                    nLine08 = 30

                    ' Of the types in this branch, only type 11 is marked as a partial settlement.
                    If lType = 11 Then
                        chkDeloppgjør.Checked = True
                    Else
                        chkDeloppgjør.Checked = False
                    End If


                    If DirekteOppgjor Then
                        Select Case InsuranceSystem
                            Case Norsk.OpusNInsuranceSystem.IS2011
                                ' Here IS2011 looks up the last number under Ref50 and IS2012
                                ' under Ref0, independent of any list selection.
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


            If DirekteOppgjor Then
                ' Types 9, 11, 12 and 18 can bill free-card lines. With the box checked only
                ' Debitering 'F' lines carrying a fee are taken: FKHon for direct settlement,
                ' FKHon1 for a claim. Otherwise direct settlement takes 'D' lines and a claim
                ' takes lines with no Debitering.
                If lType = 9 OrElse (lType = 11 OrElse lType = 12) OrElse lType = 18 Then
                    If chkFrikort08(RegnType).Checked = True Then
                        sSQL08 = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
                        UseFrikort = True
                    Else
                        sSQL08 = " AND Debitering IN ('D')"
                        UseFrikort = False
                    End If
                Else
                    sSQL08 = " AND Debitering IN ('D')"
                    UseFrikort = False
                End If
            Else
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

            If _Dato <> "" Then
                ' Limits lines to those treated on the given day.
                sDato = " AND (BehDato > " & sqlDato(CDate(_Dato), False, "00:00:01") & ") AND (BehDato < " & sqlDato(CDate(_Dato), False, "23:59:59") & ")"
            End If

            ' Begge takes all lines, IkkeTilbakefort only lines without OrgKode, and Tilbakefort
            ' only lines with one.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    sDirekteOppgjor = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sDirekteOppgjor = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    sDirekteOppgjor = " AND (NOT (OrgKode IS NULL)) "
            End Select

            ' A line qualifies only if it is not yet on a claim (TVRID IS NULL), has a positive
            ' Kode and a fee in Hon or FKHon, and its status is not P or STP. Fordeling must match
            ' the claim type text. BID narrows the set only when lBID is above 0.
            sSQL08 = "SELECT * FROM Journal WHERE " & If(lBID > 0, "BID = " & lBID & " AND ", "") & "RID = " & lRid & " AND PID = " & GLBPID &
                     " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND Fordeling LIKE '" & RegnType & "'" & sSQL08 & sDekningsgradFilter & sDato & sDirekteOppgjor & " AND TVRID IS NULL AND (NOT STATUS IN('P','STP')) AND Journal.InsuranceSystem=" & InsuranceSystem

            ' With a date filter the lines are ordered by treatment date, otherwise by entry date.
            If _Dato <> "" Then
                sSQL08 = sSQL08 & " ORDER BY BehDato"
            Else
                sSQL08 = sSQL08 & " ORDER BY Dato"
            End If

        Else

            'fyller inn data fra denne regningen
            sSQL08 = "SELECT TKassen.* FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID
            ' RegnID is a journal line whose TVRID points to the saved TKassen claim; the claim's
            ' fields refill the form, and its ID picks the lines loaded below.
            rst2 = New ADODB.Recordset

            rst2.Open(sSQL08, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not rst2.EOF Then
                lTVRID = IkkeNullTall(rst2.Fields("ID").Value)

                Select Case lType
                    Case 0
                        Exit Sub
                    Case 3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24
                        arrGrid.ReDim(0, 0, 0, 11)
                        'Required20082
                        nLine08 = 30


                        txtDiagnose.Text = IkkeNull(rst2.Fields("PasDiagnose").Value)
                        txtICD10.Text = IkkeNull(rst2.Fields("PasICD10").Value)

                        If rst2.Fields("NyPasient").Value = True Then
                            chkNyPasient.Checked = True
                        Else
                            chkNyPasient.Checked = False
                        End If
                        txtForrigeTannlege.Text = IkkeNull(rst2.Fields("PasForrigeTannlege").Value)
                        cboEgenandelDato.Text = IkkeNull(rst2.Fields("PasFriKortDato").Value)
                        txtEgenandelTK.Text = IkkeNull(rst2.Fields("PasFrikortTrygdekontor").Value)

                        txtHPR.Text = BStr(rst2.Fields("HPR").Value)

                        ' Rettighet 0 selects option 1 and any other value option 0; DirekteGiro
                        ' follows the same mapping but only for a claim, not a direct settlement.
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

                        sSQL08 = IkkeNull(rst2.Fields("DelOppgjorNr").Value)
                        ' A saved claim counts as a partial settlement whenever DelOppgjorNr is
                        ' not empty.
                        If sSQL08 <> "" Then
                            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        txtDeloppgjørNummer.Text = sSQL08
                        txtBeløpTidligereFakturert.Text = IkkeNullTall(rst2.Fields("DelOppgjorTidlFakturert").Value)

                        If IsDate(rst2.Fields("DelOppgjorTidlDato").Value) Then
                            cboDatoForrigeDeloppgjør.Value = rst2.Fields("DelOppgjorTidlDato").Value
                        End If

                        chkSluttOppgjor.Checked = CBool(rst2.Fields("SluttRegning").Value)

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


                    ' Unlike the other branches, this one does not refill the previously invoiced
                    ' amount, so it stays as blanked at the start.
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

                ' Since the saved claim's lines ignore these selectors, they are locked.
                lstDekningsgrad08.Enabled = False
                lstDekningsgrad08F.Enabled = False
                chkTimeMedEnSekretær.Enabled = False
                chkTimeMedEkstraSekretær.Enabled = False

                ' The checkbox is re-enabled only when the claim is a partial settlement;
                ' otherwise it stays locked and all partial-settlement fields are hidden.
                chkDeloppgjør.Enabled = False
                If chkDeloppgjør.Checked = False Then
                    Line1.Visible = False : Line2.Visible = False : Line8.Visible = False : Line9.Visible = False
                    lblOppgjørNr.Visible = False : txtDeloppgjørNummer.Visible = False
                    lblFakturaForrigeDeloppgjør.Visible = False : cboDatoForrigeDeloppgjør.Visible = False
                    lblTidligereFakturert.Visible = False : txtBeløpTidligereFakturert.Visible = False
                Else
                    chkDeloppgjør.Enabled = True
                End If
            Else
                MsgBox("Fant ikke regning/oppgjør", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            End If

            rst2 = Nothing


            ' A saved claim shows all of its lines regardless of the coverage, free-card, date and
            ' line-type filters, except codes 32000, 32001 and 22400.
            sSQL08 = "SELECT * FROM Journal WHERE InsuranceSystem=" & InsuranceSystem & " AND Journal.TVRID = " & lTVRID & " AND Kode NOT IN (32000,32001,22400)"
        End If

        ' lVal switches from last-number holder to row counter here, and all running totals
        ' restart at 0 for this load.
        lVal = 0
        arrGrid.ReDim(0, 0, 0, 11)
        m_Tekniker = 0 : m_Tid = 0 : m_Ref = 0 : m_Egen = 0 : m_Hon = 0 : m_Dekning = 0 : m_Tillegg = 0
        Application.DoEvents()

        rst = New ADODB.Recordset

        rst.Open(sSQL08, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        If Not rst.EOF Then
            Do While Not rst.EOF
                ' Only the first nLine08 rows go into the grid; lVal counts every row read and
                ' lRet counts rows added. With 42 matching lines the label reads "Antall linjer:
                ' 30 av totalt 42". If the saved claim is not found, nLine08 stays 0 and no row is
                ' added.
                If lVal < nLine08 Then
                    'hvis denne endres her, endres den i frmNOErsReg: VisData
                    If lType = 500 Then
                        arrGrid.ReDim(0, lVal, 0, 11)

                        arrGrid(lVal, 0) = IkkeNullTall(rst.Fields("ID").Value)

                        bTakstLeg = True

                        arrGrid(lVal, 1) = "+"
                        ' A line whose ID is in m_IkkeTaMed is shown with "-" and left out of
                        ' every total. cmdOK starts disabled and is enabled only once some line is
                        ' included, so it stays off when every line is excluded.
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

                        ' The date column falls back to Dato when BehDato is empty; sDebitering is
                        ' reused as scratch text.
                        sDebitering = Format(IkkeNull(rst.Fields("BehDato").Value), "Short Date")

                        If sDebitering = "" Then
                            sDebitering = Format(IkkeNull(rst.Fields("Dato").Value), "Short Date")
                        End If
                        arrGrid(lVal, 4) = sDebitering

                        ' UtskTekst wins over Tekst whenever it is not Null, even if empty; either
                        ' is cut to 60 characters.
                        If IsDBNull(rst.Fields("UtskTekst").Value) Then
                            arrGrid(lVal, 8) = Left(CStr(IkkeNull(rst.Fields("Tekst").Value)), 60)
                        Else
                            arrGrid(lVal, 8) = Left(CStr(IkkeNull(rst.Fields("UtskTekst").Value)), 60)
                        End If

                        dHon = IkkeNullTall(rst.Fields("FKHon2").Value)
                        If dHon <> 0 Then
                            arrGrid(lVal, 9) = dHon
                            If bTakstLeg Then m_Hon = m_Hon + dHon
                        End If

                        ' The refund column comes from FKHon for direct settlement and FKHon1 for
                        ' a claim.
                        If DirekteOppgjor Then
                            dTemp = IkkeNullTall(rst.Fields("FKHon").Value)
                        Else
                            dTemp = IkkeNullTall(rst.Fields("FKHon1").Value)
                        End If
                        If dTemp <> 0 Then
                            arrGrid(lVal, 10) = dTemp
                            If bTakstLeg Then m_Ref = m_Ref + dTemp
                        End If


                        sDebitering = IkkeNull(rst.Fields("TakstIDRef").Value)
                        sBTakst = IkkeNull(rst.Fields("TakstIDRef").Value)
                        arrGrid(lVal, 6) = sDebitering
                        NoOf = 0 'Antall tenner (regel 7)
                        ' The tooth count is taken from CodeX only for rates that use it, and
                        ' shown only when above 1.
                        If JOURNAL1.RateUsesNoOf(IkkeNullTall(rst.Fields("Kode").Value)) Then NoOf = IkkeNullTall(rst.Fields("CodeX").Value)


                        If NoOf > 1 Then arrGrid(lVal, 7) = NoOf
                        If bTakstLeg Then m_Dekning = m_Dekning + dTemp

                    Else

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

                        arrGrid(lVal, 5) = IkkeNull(rst.Fields("Tann").Value)

                        sDebitering = IkkeNull(rst.Fields("TakstIDRef").Value)
                        sBTakst = IkkeNull(rst.Fields("TakstIDRef").Value)

                        arrGrid(lVal, 6) = sDebitering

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
                            dTemp = IkkeNullTall(rst.Fields("FKHon").Value)
                        Else
                            dTemp = IkkeNullTall(rst.Fields("FKHon1").Value)
                        End If
                        If dTemp <> 0 Then
                            arrGrid(lVal, 10) = dTemp
                            If bTakstLeg Then m_Ref = m_Ref + dTemp
                        End If
                        ' Lines with Ref50 refund have their fee rounded to whole kroner before
                        ' display and summing. Math.Round rounds halves to even, so 12.5 becomes
                        ' 12 and 13.5 becomes 14.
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

                        ' Patient share exists only for claim types where IsFrikortRef08 is true;
                        ' for every other type it stays 0 and column 11 and m_Egen are left alone.
                        ' Otherwise share is rounded fee minus refund, e.g. 850.4 and 600 give
                        ' 250. Debitering "F" lines, type 9 and type 12 with takst 705, 706 or 707
                        ' get 0, and a zero share is neither shown nor summed.
                        If Not Norsk.IsFrikortRef08(RegnType) Then
                            Select Case lType
                                Case 9 'Frikort
                                    dDekning = 0
                                Case Else
                                    dDekning = 0
                            End Select
                        Else
                            If BStr(rst.Fields("Debitering").Value) = "F" Then
                                dDekning = 0
                            Else
                                dDekning = System.Math.Round(dHon) - dTemp
                            End If

                            If lType = 9 Then dDekning = 0 'Frikort

                            If lType = 12 Then 'Skjema 197
                                If sBTakst = "705" OrElse sBTakst = "706" OrElse sBTakst = "707" Then dDekning = 0
                            End If

                            If dDekning <> 0 Then
                                arrGrid(lVal, 11) = dDekning
                                If bTakstLeg Then m_Egen = m_Egen + dDekning
                            End If
                        End If


                        ' On free-card types with the free-card box checked, the coverage total
                        ' adds the fee rather than the refund. This runs per row after the
                        ' saved-claim header was loaded, so when the box is unchecked it blanks
                        ' the free-card date and office that were filled from TKassen.
                        If lType = 9 OrElse (lType = 11 OrElse lType = 12) OrElse lType = 18 Then
                            ' 197_Nr12: Frikort?
                            If chkFrikort08(RegnType).Checked = True Then
                                ' The free-card date is prefilled only for a new claim and only
                                ' when m_FrikortDato is later than OLE date zero. HentTK2 needs
                                ' PasFKNr to convert with CInt.
                                If RegnID = 0 AndAlso m_FrikortDato > Date.FromOADate(0) Then
                                    cboEgenandelDato.Value = m_FrikortDato
                                    If objPas.PasFKNr <> "" Then
                                        HentTK2(CInt(objPas.PasFKNr))
                                    End If
                                End If
                                If bTakstLeg Then m_Dekning = m_Dekning + dHon
                            Else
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

                    lRet = lRet + 1 'Telleren til ModVerdi

                End If

                ' DoEvents lets the form repaint during a long load; other UI events can run
                ' meanwhile.
                lVal = lVal + 1
                Application.DoEvents()
                rst.MoveNext()
            Loop

            lblLinjer.Text = "Antall linjer: " & CStr(lRet)
            If lVal > lRet Then
                lblLinjer.Text = lblLinjer.Text & " av totalt " & CStr(lVal)
            End If
            ' Sum3 holds refund, Sum2 fee and Sum4 patient share; m_Dekning is summed but not
            ' shown here.
            txtSum3.Text = m_Ref
            txtSum2.Text = m_Hon
            txtSum4.Text = m_Egen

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
            ' With no matching lines the grid is emptied and OK stays disabled.
            arrGrid.Clear()
            cmdOK.Enabled = False
        End If
        rst.Close()
        rst = Nothing
        AdoCon.Close()
        AdoCon = Nothing

        ' For IS2012, columns are set up before binding and sized after the rebind.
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

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Application.DoEvents()

        Exit Sub

ErrH:
        ' Any runtime error in the method is reported here under this name.
        ErrMod.VisErr("frmNOTrygdRegning.VisData12")

    End Sub

End Class
