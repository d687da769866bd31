' Members of frmNoEndreRefusjon moved unchanged out of its pieces (s4-forms2). They wait for the Norwegian price and refund
' members they call unqualified (SettNoPriser, VisNoTrRef, VelgNoTrRef): these stand only as frmJrLinje's own members (frmJrLinje.Waiting.vb,
' which waits for Norsk.SettNoRef14-26), no module holds them for both forms; and for VisFrikort/VisFrikort08-24, PasHarFrikort, VisData,
' VisDirekte, VisRefCombo, VisBelopNavn, CheckInsurance, FillcboNODekning and frmJrBehTid (both stand now, s7-E), _editMode.Undefined and the
' Norsk enum members None/HTYPE, which stand nowhere in the build.
' Re-checked s7-T: cmdFinnBehTid_Click and cboNoTrygdetakst_SelectedIndexChanged (frmNoEndreRefusjon.vb) came back. 20 wait; first errors: CheckInsurance, tBel_TextChanged, txtMin_SelectedIndexChanged ...: BC30451 'SettNoPriser' is not declared; HentNoTrRef_, cboDekning_SelectedIndexChanged, HentNoTrRef: BC30451 'VisNoTrRef' is not declared; OKPB_Click: BC30456 'None' is not a member of 'Norsk.OpusNInsuranceSystem'; frmNoEndreRefusjon_Load: BC30451 'VisFrikort09' is not declared; cmdFinnRefTakst_Click: BC30451 'VelgNoTrRef' is not declared; dtpBehDato_ValueChanged: BC30451 'CheckInsurance' is not declared.
' Re-checked s8: Norsk.PasHarFrikort stands now (frmJrLinje's load calls it too); 20 wait, 97 errors, 66 of them SettNoPriser
' (one 3000-line member of frmJrLinje, its only copy), then VisNoTrRef, VisFrikort08-24, VelgNoTrRef, VisData, VisDirekte,
' VisRefCombo, VisBelopNavn, _editMode.Undefined and OpusNInsuranceSystem.None/HTYPE.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmNoEndreRefusjon
    Private Sub frmNoEndreRefusjon_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim lRef As Integer
        Dim sTrygdeTakstDato As String = ""

        ' Stays True while lists are filled and selections set. It is cleared once VisData has
        ' run.
        bStartup = True
        bSaveMode = False
        Try

            'Galbemex Link
            If objJr.rs.Fields("ForhojdErs").Value <> 0 Then
                PasProsent = 100
            Else
                PasProsent = 0
            End If
            PasProsent2 = objPas.Refusjon

            Dim oRs As New ADODB.Recordset
            oRs.Open("Select Name,InsuranceSystem From PriceList Where Type=2 Order By Name", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            ' When Fordeling is non-zero, no year is picked here and InsuranceSystem keeps
            ' whatever value it already held.
            If BNum(objJr.rs.Fields("Fordeling").Value) = 0 Then
                If objJr.rs.Fields("Status").Value = "P" AndAlso (IsDBNull(objJr.rs.Fields("BehDato").Value) Or Not IsDate(objJr.rs.Fields("BehDato").Value)) Then
                    ' This runs before the year checks because they read BehDato. A pending entry
                    ' without a valid treatment date takes Dato and is saved at once.
                    objJr.rs.Fields("BehDato").Value = objJr.rs.Fields("Dato").Value
                    objJr.rs.Update()
                End If
                ' Each year check overwrites the previous result, so the last matching line wins.
                ' Up to 2010 the year comes from Dato; from 2011 on it comes from BehDato. For
                ' example, Dato 30.12.2010 with BehDato 03.01.2011 ends as IS2011. Date literals
                ' are day.month.year, so they rely on a culture that parses that order.
                If CDate(objJr.rs.Fields("Dato").Value).Date < CDate("01.01.2008").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2007
                If CDate(objJr.rs.Fields("Dato").Value).Date >= CDate("01.01.2008").Date And CDate(objJr.rs.Fields("Dato").Value).Date <= CDate("31.12.2008").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2008
                If CDate(objJr.rs.Fields("Dato").Value).Date >= CDate("01.01.2009").Date And CDate(objJr.rs.Fields("Dato").Value).Date <= CDate("31.12.2009").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2009
                If CDate(objJr.rs.Fields("Dato").Value).Date >= CDate("01.01.2010").Date And CDate(objJr.rs.Fields("Dato").Value).Date <= CDate("31.12.2010").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2010
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2011").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2011").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2011
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2012").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2012").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2012
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2013").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2013").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2013
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2014").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2014").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2014
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2015").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2015").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2015
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2016").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2016").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2016
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2017").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2017").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2017
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2018").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2018").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2018 '20181008
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2019").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2019").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2019
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2020").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2020").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2020
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2021").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2021").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2021
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2022").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2022").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2022 ' 20211019
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2023").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2023").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2023 ' 20221101
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2024").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2024").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2024 ' 20231116
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2025").Date And CDate(objJr.rs.Fields("BehDato").Value).Date <= CDate("31.12.2025").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2025
                ' IS2026 has no upper bound, so every treatment date from 2026 onward maps to it.
                If CDate(objJr.rs.Fields("BehDato").Value).Date >= CDate("01.01.2026").Date Then InsuranceSystem = OpusNInsuranceSystem.IS2026 ' 20251031
            End If
            FillcboNOInsuranceSystem(cboNoTrygdetakst)
            ' If no tariff item matches InsuranceSystem, the selection is left unchanged.
            For i = 0 To cboNoTrygdetakst.Items.Count - 1
                If GetItemData(cboNoTrygdetakst, CInt(i)) = InsuranceSystem Then
                    cboNoTrygdetakst.SelectedIndex = i
                    Exit For
                End If
            Next i
            ' IS2007 changes nothing, so Line3, Line6 and chkNoArbTid keep their initial state.
            ' 2011-2013 share the 09 exemption-card view, 2014 has its own, 2015-2023 use the 15
            ' view and 2024 onward use VisFrikort24.
            Select Case InsuranceSystem
                Case OpusNInsuranceSystem.IS2008, OpusNInsuranceSystem.IS2009, OpusNInsuranceSystem.IS2010
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012, OpusNInsuranceSystem.IS2013 ' 2011-2013

                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort09(CType(m_lNoRefType, OpusNRefType09))
                Case OpusNInsuranceSystem.IS2014
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort14(CType(m_lNoRefType, OpusNRefType09))
                Case OpusNInsuranceSystem.IS2015, OpusNInsuranceSystem.IS2016, OpusNInsuranceSystem.IS2017, OpusNInsuranceSystem.IS2018, OpusNInsuranceSystem.IS2019, OpusNInsuranceSystem.IS2020, OpusNInsuranceSystem.IS2021, OpusNInsuranceSystem.IS2022, OpusNInsuranceSystem.IS2023
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort15(CType(m_lNoRefType, OpusNRefType15))
                Case OpusNInsuranceSystem.IS2024, OpusNInsuranceSystem.IS2025, OpusNInsuranceSystem.IS2026
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort24(CType(m_lNoRefType, OpusNRefType15))
                Case OpusNInsuranceSystem.IS2007
            End Select

            ' Direct settlement is set only when neither the worker nor the patient handles
            ' insurance. This is the only place in this method that sets m_bDirekte.
            If Not objWkr.PatDealsWithInsurance And objPas.HandleInsurance = 0 Then '20050921
                m_bDirekte = True '20070606
                chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked
            End If

            FillcboNRefusion(cboRefOrto, False)
            ' Defaults to the first refund category. The patient's own category is chosen further
            ' down.
            cboRefOrto.SelectedIndex = 0

            FillcboNTimeTillegg((cboTimeTillegg))


            FillcboNODekning(cboDekning, InsuranceSystem)

            lRef = DataKonv.IkkeNullTall(objJr.rs.Fields("kode").Value)
            FillcboNRef09(cboTid, OpusNRefType09.Ingen, "501", 0)

            ' Only codes 27500 and 29397 set the technician flag and show the full-fee option.
            If lRef = 27500 OrElse lRef = 29397 Then
                m_bTekniker = True
                chkBrukFulltHon.Visible = True
            End If

            VisNoTrRef(False)

            If objWkr.KjOrt Then
                chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked
            End If

            If objPas.Refusjon = 0 Then
                cboRefOrto.SelectedIndex = 0
            Else
                For i = 0 To cboRefOrto.Items.Count - 1
                    If GetItemData(cboRefOrto, CInt(i)) = objPas.Refusjon Then
                        cboRefOrto.SelectedIndex = i
                        ' This replaces the percentage taken from ForhojdErs. It is 100 only when
                        ' the matched refund category's item data is 3, otherwise 0.
                        PasProsent = VB.IIf(GetItemData(cboRefOrto, CInt(i)) = 3, 100, 0)
                        Exit For
                    End If
                Next i
            End If

            ' The time list is filled for tariff "501" only, so the stored refund is matched only
            ' for that tariff.
            If lblRefTakstVerdi.Text = "501" Then
                For i = 0 To cboTid.Items.Count - 1
                    If GetItemData(cboTid, CInt(i)) = objJr.rs.Fields("Refusjon").Value Then
                        cboTid.SelectedIndex = i
                        Exit For
                    End If
                Next i
            End If

            'sjekk om pasienten har frikort flik
            sTrygdeTakstDato = PasHarFrikort()
            ' The card date is appended only when the patient has an exemption card.
            If sTrygdeTakstDato <> "" Then chkFrikort.Text = "Frikort - " & sTrygdeTakstDato

            'Fyll minuttlisten
            For i = 5 To 120 Step 5
                txtMin.Items.Add(CStr(i))
            Next i
            ' The list runs 5, 10, ... 120 (24 items), so index 5 preselects 30 minutes.
            txtMin.SelectedIndex = 5

            cboAntall.Items.Clear()
            For i = 1 To 99
                cboAntall.Items.Add(CStr(i))
            Next i
            ' Index 0 preselects a count of 1, the lowest of 1-99.
            cboAntall.SelectedIndex = 0
            '20160222
            FillcboTime(cboBehTime, 5, DatoTid)
            VisRegBehTid()
            ' Cleared after the treatment time is shown, so loading does not count as a user
            ' change.
            isDirtyDatoTid = False
            VisData()
            bStartup = False
            bSaveMode = False
            ' bStartup was cleared just above, so this block always runs once loading is done.
            If Not bStartup Then
                SettDeb()
                If IsNumeric(tBel.Text) Then
                    SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = CStr(0)
                    SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    selText(tBel)
                Else
                    SettNoPriser(CDbl(0), CStr(0))
                End If
            End If

            ' The enum is compared by numeric value. Edit locking applies only to systems valued
            ' 201401 or higher.
            If InsuranceSystem >= 201401 Then
                editMode = CheckEditMode(objJr.rs.Fields("ID").Value)
                LockEditMode(editMode)
            End If
            ' With neither a tariff nor a coverage list there is nothing valid to confirm.
            If cboNoTrygdetakst.Items.Count = 0 And cboDekning.Items.Count = 0 Then OKPB.Enabled = False
        Catch myEx As Exception
            ' Any failure while loading leaves OK disabled, so a partly filled dialog cannot be
            ' confirmed.
            OKPB.Enabled = False
        End Try
    End Sub

    Private Sub cboRef_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRef.SelectedIndexChanged

        ' Stored before the bStartup check so the rate chosen while the form loads is still kept.
        m_lNoRefSats = VB6.GetItemData(Me.cboRef, Me.cboRef.SelectedIndex)

        If bStartup Then Exit Sub

        If IsNumeric(Me.tBel.Text) Then
            ' HentNoTrRef runs only when the shown reimbursement code value is above zero.
            If BNum(Me.lblRefTakstVerdi.Text) > 0 Then HentNoTrRef(Me.lblRefTakstVerdi.Text)
            SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
        Else
            If Me.tBel.Text <> "" Then
                ' Non-numeric amount text is replaced by 0 so the prices can still be
                ' recalculated. Focus and selection then return to the field for retyping.
                Me.tBel.Text = 0
                If BNum(Me.lblRefTakstVerdi.Text) > 0 Then HentNoTrRef(Me.lblRefTakstVerdi.Text)
                SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
                Me.tBel.Focus()
                selText(Me.tBel)
            Else
                ' An empty amount prices as zero with no reimbursement code.
                SettNoPriser(0, 0)
            End If
        End If


    End Sub

    Private Sub cboRefOrto_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRefOrto.SelectedIndexChanged

        ' Stored before the bStartup check, as in cboRef, so the load-time selection counts.
        m_lNoRefSats = VB6.GetItemData(Me.cboRefOrto, Me.cboRefOrto.SelectedIndex)

        ' Rate item data 3 gives PasProsent 100. Every other rate gives 0.
        PasProsent = IIf(m_lNoRefSats = 3, 100, 0)

        If bStartup Then Exit Sub

        If IsNumeric(Me.tBel.Text) Then
            SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
        Else
            If Me.tBel.Text <> "" Then
                Me.tBel.Text = 0
                SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
                Me.tBel.Focus()
                selText(Me.tBel)
            Else
                SettNoPriser(0, 0)
            End If
        End If

    End Sub

    Private Sub cboTimeTillegg_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimeTillegg.SelectedIndexChanged

        ' Changes made while bStartup is set do not trigger price recalculation.
        If bStartup Then Exit Sub

        If IsNumeric(Me.tBel.Text) Then
            SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
        Else
            If Me.tBel.Text <> "" Then
                Me.tBel.Text = 0
                SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
                Me.tBel.Focus()
                selText(Me.tBel)
            Else
                SettNoPriser(0, 0)
            End If
        End If

    End Sub

    Private Sub chkBrukFulltHon_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBrukFulltHon.CheckStateChanged
        If Not bStartup Then
            If IsNumeric(Me.tBel.Text) Then
                SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
            Else
                If Me.tBel.Text <> "" Then
                    Me.tBel.Text = 0
                    SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
                    Me.tBel.Focus()
                    selText(Me.tBel)
                Else
                    SettNoPriser(0, 0)
                End If
            End If
        End If

    End Sub

    Private Sub chkFrikort_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFrikort.CheckStateChanged

        If bStartup Then Exit Sub

        ' When the exemption card is unchecked and a code is stored, HentNoTrRef runs with that
        ' code before the prices are recalculated.
        If CType(Me.chkFrikort, System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Unchecked And m_lNoRefTakst <> "" Then HentNoTrRef(m_lNoRefTakst)

        If IsNumeric(Me.tBel.Text) Then
            SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
        Else
            If Me.tBel.Text <> "" Then
                Me.tBel.Text = 0
                SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
                Me.tBel.Focus()
                selText(Me.tBel)
            Else
                SettNoPriser(0, 0)
            End If
        End If

    End Sub

    Private Sub chkNoArbTid_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNoArbTid.CheckStateChanged

        If Not bStartup Then
            If IsNumeric(Me.tBel.Text) Then
                SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
            Else
                If Me.tBel.Text <> "" Then
                    Me.tBel.Text = 0
                    SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
                    Me.tBel.Focus()
                    selText(Me.tBel)
                Else
                    SettNoPriser(0, 0)
                End If
            End If
        End If

    End Sub

    Private Sub chkTilleggSpesialist_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTilleggSpesialist.CheckStateChanged
        If Not bStartup Then
            If IsNumeric(Me.tBel.Text) Then
                SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
            Else
                If Me.tBel.Text <> "" Then
                    Me.tBel.Text = 0
                    SettNoPriser(CType(Me.tBel.Text, Double), BStr(Me.lblRefTakstVerdi.Text))
                    Me.tBel.Focus()
                    selText(Me.tBel)
                Else
                    SettNoPriser(0, 0)
                End If
            End If
        End If

    End Sub

    Private Sub cmdFinnRefTakst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinnRefTakst.Click
        VelgNoTrRef(m_lNoRefType)

    End Sub

    ''' <summary>
    ''' Looks up the tariff row for the code and fills the rate fields and labels. Returns the row's
    ''' InsuranceType. If the code is empty or no row matches, VisNoTrRef gets False and the return
    ''' value stays 0. ByRef: for IS2015 and later, "501" is rewritten to "50130" here, and the
    ''' caller sees that change.
    ''' </summary>
    Private Function HentNoTrRef(ByRef sTakstNr As String) As Integer
        Dim sSQL As String
        Dim oRs As ADODB.Recordset
        'Henter og viser Kodnr, tekst og pris

        Dim bOK As Boolean


        ' An empty code skips the query entirely and clears the display through VisNoTrRef(False).
        If sTakstNr <> "" Then

            sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType from PriceList,Insurance,InsuranceRatesNo "
            sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2008
                    sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    ' The enum is concatenated as its numeric value, which is what
                    ' PriceList.InsuranceSystem is compared to.
                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ")"

                Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012, Norsk.OpusNInsuranceSystem.IS2013, Norsk.OpusNInsuranceSystem.IS2014
                    ' pr 1806
                    If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If
                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ")"

                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
                    'Aktive pr2102 (retning avd 45) 19.06.2019
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    ' The query is rebuilt from scratch so it can also select FraDato. Whatever
                    ' was put in sSQL before the Select Case is discarded here.
                    sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType,FraDato from PriceList,Insurance,InsuranceRatesNo "
                    sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

                    If sTakstNr = "501" Or sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If

                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ") "

                    'p.g.a 1.(og 3) bokstav i systemene så må man ta med nyeste takst fra desssen prislista som er aktiv
                    'Vi tar å havner på det pris listelementet som har Insurance_GUID = InsuranceRatesNo.Insurance_GUID 
                    sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & Norsk.GetPriceListGUIDFromInsuranceSystem(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)) & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "

                Case Norsk.OpusNInsuranceSystem.IS2019
                    'Trenger kanskje ikke TILDATO
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType,FraDato from PriceList,Insurance,InsuranceRatesNo "
                    sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

                    ' From IS2019 on, only "501"/"50130" switch to the cboTid code. "50120",
                    ' "50115" and "50110" entered directly are looked up as typed. IS2015–IS2018
                    ' also switch for those three.
                    If sTakstNr = "501" Or sTakstNr = "50130" Then
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If

                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ") "

                    'p.g.a 1.(og 3) bokstav i systemene så må man ta med nyeste takst fra desssen prislista som er aktiv
                    'Vi tar å havner på det pris listelementet som har Insurance_GUID = InsuranceRatesNo.Insurance_GUID 
                    sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & Norsk.GetPriceListGUIDFromInsuranceSystem(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)) & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
                Case Norsk.OpusNInsuranceSystem.IS2020
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType,FraDato from PriceList,Insurance,InsuranceRatesNo "
                    sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

                    If sTakstNr = "501" Or sTakstNr = "50130" Then
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If

                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ") "

                    'p.g.a 1.(og 3) bokstav i systemene så må man ta med nyeste takst fra desssen prislista som er aktiv
                    'Vi tar å havner på det pris listelementet som har Insurance_GUID = InsuranceRatesNo.Insurance_GUID 
                    sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & Norsk.GetPriceListGUIDFromInsuranceSystem(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)) & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
                Case Norsk.OpusNInsuranceSystem.IS2021
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType,FraDato from PriceList,Insurance,InsuranceRatesNo "
                    sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

                    If sTakstNr = "501" Or sTakstNr = "50130" Then
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If

                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ") "

                    'p.g.a 1.(og 3) bokstav i systemene så må man ta med nyeste takst fra desssen prislista som er aktiv
                    'Vi tar å havner på det pris listelementet som har Insurance_GUID = InsuranceRatesNo.Insurance_GUID 
                    sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & Norsk.GetPriceListGUIDFromInsuranceSystem(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)) & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
                Case Norsk.OpusNInsuranceSystem.IS2022
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType,FraDato from PriceList,Insurance,InsuranceRatesNo "
                    sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

                    If sTakstNr = "501" Or sTakstNr = "50130" Then
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If

                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ") "

                    'p.g.a 1.(og 3) bokstav i systemene så må man ta med nyeste takst fra desssen prislista som er aktiv
                    'Vi tar å havner på det pris listelementet som har Insurance_GUID = InsuranceRatesNo.Insurance_GUID 
                    sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                    ' From IS2022 on, a rate row must also still be valid on the treatment date
                    ' (TilDato empty or not earlier). If the newest row has ended, the code is not
                    ' found; there is no fallback to an older row.
                    sSQL = sSQL & "AND (TilDato >= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & " OR TilDato IS NULL)" & " "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & Norsk.GetPriceListGUIDFromInsuranceSystem(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)) & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
                Case Norsk.OpusNInsuranceSystem.IS2023
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType,FraDato from PriceList,Insurance,InsuranceRatesNo "
                    sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

                    If sTakstNr = "501" Or sTakstNr = "50130" Then
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If

                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ") "

                    'p.g.a 1.(og 3) bokstav i systemene så må man ta med nyeste takst fra desssen prislista som er aktiv
                    'Vi tar å havner på det pris listelementet som har Insurance_GUID = InsuranceRatesNo.Insurance_GUID 
                    sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                    sSQL = sSQL & "AND (TilDato >= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & " OR TilDato IS NULL)" & " "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & Norsk.GetPriceListGUIDFromInsuranceSystem(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)) & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
                Case Norsk.OpusNInsuranceSystem.IS2024
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType,FraDato from PriceList,Insurance,InsuranceRatesNo "
                    sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

                    If sTakstNr = "501" Or sTakstNr = "50130" Then
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If

                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ") "

                    'p.g.a 1.(og 3) bokstav i systemene så må man ta med nyeste takst fra desssen prislista som er aktiv
                    'Vi tar å havner på det pris listelementet som har Insurance_GUID = InsuranceRatesNo.Insurance_GUID 
                    sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                    sSQL = sSQL & "AND (TilDato >= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & " OR TilDato IS NULL)" & " "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & Norsk.GetPriceListGUIDFromInsuranceSystem(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)) & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "

                ' IS2025 and IS2026 share this query text. A change for one year applies to both.
                Case Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026 'Kopier av 2024 hvilket vil si at alle 2024 endringer der må rettes opp i 2025
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType,FraDato from PriceList,Insurance,InsuranceRatesNo "
                    sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

                    If sTakstNr = "501" Or sTakstNr = "50130" Then
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If

                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ") "

                    'p.g.a 1.(og 3) bokstav i systemene så må man ta med nyeste takst fra desssen prislista som er aktiv
                    'Vi tar å havner på det pris listelementet som har Insurance_GUID = InsuranceRatesNo.Insurance_GUID 
                    sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                    sSQL = sSQL & "AND (TilDato >= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & " OR TilDato IS NULL)" & " "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & Norsk.GetPriceListGUIDFromInsuranceSystem(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)) & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "

                Case Else
                    ' No date filter here, and price lists marked InsuranceSystem 0 also match.
                    ' Any system not listed above falls through to this branch.
                    sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = 0 or PriceList.InsuranceSystem = " & InsuranceSystem & ")"
            End Select

            oRs = New ADODB.Recordset
            oRs.Open(sSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            ' Only the first returned row is read. The outer query has no ORDER BY, so if several
            ' rows match, which one is used is not fixed.
            If Not oRs.EOF Then
                'Setter pris


                If DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value) = "50130" Or DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value) = "50120" Or DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value) = "50115" Or DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value) = "50110" Then
                    ' 501 variants are shown as the base "501", and the length is kept in cboTid.
                    ' This keeps the IS2009–IS2014 check above on the cboTid path for later
                    ' lookups.
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value), 1, 3)
                Else
                    lblRefTakstVerdi.Text = DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value)
                End If
                lblRefTakstTekst.Text = BStr(oRs.Fields("InsuranceName").Value)
                toolTip.SetToolTip(lblRefTakstTekst, DataKonv.IkkeNull(oRs.Fields("InsuranceName").Value))

                m_lNoOffHon1L = DataKonv.IkkeNullTall(oRs.Fields("RateLow").Value)
                m_lNoOffHon1M = DataKonv.IkkeNullTall(oRs.Fields("Rate").Value)
                m_lNoOffHon1H = DataKonv.IkkeNullTall(oRs.Fields("RateHigh").Value)
                m_lNoOffTimeHon1 = DataKonv.IkkeNullTall(oRs.Fields("RateHour").Value)
                m_lNoOffRef1 = DataKonv.IkkeNullTall(oRs.Fields("Amount").Value)

                'Så er Refusjon satsene likere hverandre enn Norsk egenandel satsene som innleder behandling satser
                m_lNoOffHon2L = DataKonv.IkkeNullTall(oRs.Fields("RateLow").Value)
                m_lNoOffHon2M = DataKonv.IkkeNullTall(oRs.Fields("Rate").Value)
                m_lNoOffHon2H = DataKonv.IkkeNullTall(oRs.Fields("RateHigh").Value)


                ' E starts as the middle Rate, not a separate column.
                m_lNoOffHon1E = DataKonv.IkkeNullTall(oRs.Fields("Rate").Value)
                m_lNoOffHon2E = DataKonv.IkkeNullTall(oRs.Fields("Rate").Value)

                m_lNoOffTimeHon2 = DataKonv.IkkeNullTall(oRs.Fields("RateHour").Value)

                ' A zero low, high or E rate falls back to the middle Rate. Example: RateLow 0 and
                ' Rate 450 give m_lNoOffHon1L = 450. If Rate is also 0, all of them stay 0.
                If m_lNoOffHon1L = 0 Then m_lNoOffHon1L = m_lNoOffHon1M
                If m_lNoOffHon1H = 0 Then m_lNoOffHon1H = m_lNoOffHon1M
                If m_lNoOffHon2L = 0 Then m_lNoOffHon2L = m_lNoOffHon2M
                If m_lNoOffHon2H = 0 Then m_lNoOffHon2H = m_lNoOffHon2M

                If m_lNoOffHon1E = 0 Then m_lNoOffHon1E = m_lNoOffHon1M
                If m_lNoOffHon2E = 0 Then m_lNoOffHon2E = m_lNoOffHon2M

                ' Ref_ and Hon_ are read straight from the row and do not go through the zero
                ' fallbacks above.
                Ref_ = BNum(oRs.Fields("Amount").Value)
                Hon_ = BNum(oRs.Fields("Rate").Value)

                bOK = True
                VisNoTrRef(bOK)

                ' Set only when a row was found. The other paths return the Integer default 0.
                HentNoTrRef = CInt(DataKonv.IkkeNullTall(oRs.Fields("InsuranceType").Value))
            Else
                bOK = False
                VisNoTrRef(bOK)
            End If
        Else
            bOK = False
            VisNoTrRef(bOK)
        End If



    End Function

	''' <summary>
	''' Recalculates the refund for the code in lblRefTakstVerdi. It does nothing during startup,
	''' when the label is empty, or for an insurance system not listed below. The branches differ
	''' only in which codes are cut back afterwards.
	''' </summary>
	Private Sub CheckInsurance()
        If bStartup Then Exit Sub
		Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then 
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else 
                    Call SettNoPriser(0, 0)
                End If
                ' The cut happens after pricing, so SettNoPriser still gets the full code.
                ' Afterwards the label holds only the base "501", for example "50120" becomes
                ' "501". For IS2015 to IS2018 all four time variants are cut back; from IS2019 on,
                ' only 50130 is.
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50120" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50115" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50110" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2019
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then 
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else 
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2020
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2021
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2022
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then 
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else 
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2023
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then 
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else 
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2024
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
            Case Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                If lblRefTakstVerdi.Text = "" Then Exit Sub
                HentNoTrRef(lblRefTakstVerdi.Text)
                If IsNumeric(tBel.Text) Then
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = 0
                    Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    Call selText(tBel)
                Else
                    Call SettNoPriser(0, 0)
                End If
                If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                End If
        End Select
	End Sub

    ''' <summary>
    ''' A time category is priced by joining the base code and the item data of the selected time.
    ''' If the label is "501" and the item data is 30, the lookup code is "50130".
    ''' </summary>
    Private Sub cboTid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTid.SelectedIndexChanged
        If bStartup Then Exit Sub
        m_lNoRefSats = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
        If IsNumeric(tBel.Text) Then
            ' Only the 501 family gets a fresh HentNoTrRef lookup; other codes are priced with the
            ' refund already loaded.
            If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then
                HentNoTrRef("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex))
            End If
            Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text) & CStr(VB6.GetItemData(cboTid, cboTid.SelectedIndex)))
            ' After a numeric amount, the reimbursement combos are hidden and only the time combo
            ' is shown, labelled Tidsbruk.
            Line7.Visible = True
            lblRefusjon.Visible = True
            cboRef.Visible = False
            cboRefOrto.Visible = False
            cboTid.Visible = True
            lblRefusjon.Text = "Tidsbruk"
        ElseIf tBel.Text <> "" Then 
            tBel.Text = 0
            Call SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
            tBel.Focus()
            Call selText(tBel)
        Else 
            Call SettNoPriser(0, 0)
        End If
    End Sub

	''' <summary>
	''' Fills the labels and fee fields from a matching Trygdetakster row.
	''' </summary>
	Private Function HentNoTrRef_(ByRef sTakstNr As String) As Integer
		
		
		Dim RsTrRef As ADODB.Recordset
		Dim sSQL As String = ""
		Dim retur As Boolean
		Dim iTyp As Integer
		
		If sTakstNr <> "" Then
			
			RsTrRef = New ADODB.Recordset
			RsTrRef.CursorLocation = ADODB.CursorLocationEnum.adUseClient
			
			' Quotes are doubled so they stay inside the SQL string literal.
			sSQL = "SELECT * FROM Trygdetakster WHERE Takstnr LIKE '" & sTakstNr.Replace("'", "''") & "'"
			
			RsTrRef.Open(sSQL, AdoCon)
			
			
			' Only the first matching row is used.
			If Not RsTrRef.EOF Then 'Oppfylte kriteriene
				
				m_lNoRefTakst = RsTrRef.Fields("TakstNr").Value
				lblRefTakstVerdi.Text = RsTrRef.Fields("TakstNr").Value
				lblRefTakstTekst.Text = DataKonv.IkkeNull(RsTrRef.Fields("Behandling").Value)
				ToolTip1.SetToolTip(lblRefTakstTekst, DataKonv.IkkeNull(RsTrRef.Fields("Behandling").Value))
				m_lNoOffHonL = DataKonv.IkkeNullTall(RsTrRef.Fields("HonLav").Value)
				m_lNoOffHonM = DataKonv.IkkeNullTall(RsTrRef.Fields("Hon").Value)
				m_lNoOffHonH = DataKonv.IkkeNullTall(RsTrRef.Fields("HonHoy").Value)
				m_lNoOffTimeHon = DataKonv.IkkeNullTall(RsTrRef.Fields("HonTime").Value)
				m_lNoOffRef = DataKonv.IkkeNullTall(RsTrRef.Fields("Bel").Value)
				' A zero low fee falls back to the normal fee, as does a zero high fee below,
				' so both bounds are nonzero whenever the normal fee is.
				If m_lNoOffHonL = 0 Then m_lNoOffHonL = m_lNoOffHonM
				If m_lNoOffHonH = 0 Then m_lNoOffHonH = m_lNoOffHonM
				
				retur = True
				VisNoTrRef(retur)
				
				iTyp = CInt(DataKonv.IkkeNullTall(RsTrRef.Fields("RefType").Value))
			Else
				retur = False
				VisNoTrRef(retur)
				
				RsTrRef.Close()
				RsTrRef = Nothing
			End If
			
		Else
			retur = False
			VisNoTrRef(retur)
			
		End If
		' Returns 0 when the code is empty or not found, because iTyp is set only on a match.
		Return iTyp
	End Function

    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        On Error GoTo ErrHandler

        Dim varMessage As String
        varMessage = "Behandlingstidspunktet du har valg er ikke passert på nåværende tidspunkt. "
        varMessage = varMessage & "Om du fortsetter vil dato og klokkeslett på journallinjen avvike fra behandlingstidspunktet du "
        varMessage = varMessage & "har valgt. Dette kan medføre at refusjonen etterprøves som ikke godkjent ved en etterkontroll. "
        varMessage = varMessage & "For å unngå dette anbefales at du klikker 'Nei' og sørger for at timeavtalens starttidspunkt er "
        varMessage = varMessage & "passert ved enten å flytte timeavtalen i timeboken eller at du venter med å utføre behandlingen." & vbCrLf
        varMessage = varMessage & "Vil du fortsette?"

        ' The future-time warning applies only from reimbursement year 202001, with a coverage
        ' entry other than the first selected and main group "U".
        If InsuranceSystem >= 202001 AndAlso IIf(cboDekning.Items.Count >= 0, cboDekning.SelectedIndex, 0) > 0 AndAlso GrpMain = "U" Then
            Dim behTime As Date = dtpBehDato.Value & " " & cboBehTime.Text
            If behTime.ToString("G") > Now.ToString("G") Then
                ' No is the default button, so Enter cancels. Answering No leaves without saving
                ' and keeps the dialog open for editing.
                If MessageBox.Show(varMessage, "Avvikende behandlingstidspunkt", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
        End If

        ' The stored fee is the unit price times the quantity, e.g. 450 × 3 = 1350. A blank or
        ' non-numeric quantity stores the unit price alone.
        If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) Then
            objJr.rs.Fields("Hon").Value = CDbl(Val(tBel.Text) * Val(cboAntall.Text))
        Else
            objJr.rs.Fields("Hon").Value = Val(tBel.Text)
        End If

        ' While this is True, the change handlers return early, so controls altered by the year
        ' routines do not trigger a price recalculation.
        bStartup = True

        ' The save rules follow the reimbursement year, and 2012 reuses the 2011 rules. From 2014
        ' the rules run only when editMode is Undefined, and every value from 201501 up uses the
        ' 2015 rules.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2007, Norsk.OpusNInsuranceSystem.None
                Call LagreNorsk()
            Case Norsk.OpusNInsuranceSystem.IS2008
                Call LagreNorsk08()
            Case Norsk.OpusNInsuranceSystem.IS2009
                Call LagreNorsk09()
            Case Norsk.OpusNInsuranceSystem.IS2010
                Call LagreNorsk10()
            Case Norsk.OpusNInsuranceSystem.IS2011
                Call LagreNorsk11()
            Case Norsk.OpusNInsuranceSystem.IS2012
                Call LagreNorsk11()
            Case Norsk.OpusNInsuranceSystem.IS2013
                Call LagreNorsk13()
            Case Norsk.OpusNInsuranceSystem.IS2014
                If editMode = _editMode.Undefined Then Call LagreNorsk14()
            Case Is >= 201501
                If editMode = _editMode.Undefined Then Call LagreNorsk15()
        End Select

        bStartup = False

        ' The treatment date is rewritten only after the date or time was edited. It joins the
        ' picker's date part with the time text.
        If isDirtyDatoTid Then
            Dim foo As Date = dtpBehDato.Value
            objJr.rs.Fields("BehDato").Value = CDate(foo.Date & " " & cboBehTime.Text)
        End If

        ' The audit entry is written only after the update succeeds, and it uses the record's ID.
        objJr.rs.Update()
        Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, objJr.rs.Fields("ID").Value, Nothing, clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record PatientID " & GLBPID, False)

        ' This is reached only on a successful save. The error path closes without setting it.
        GLBLong = 1

        Me.Close()

        Exit Sub
' Any failure is reported, the pending record changes are cancelled and the dialog closes.
ErrHandler:
        Call VisErr("frmNoEndreRefusjon.OKPB")
        objJr.rs.CancelUpdate()
        Me.Close()

    End Sub

    ''' <summary>
    ''' A non-numeric fee is reset to "0" and reselected. A blank fee is priced as 0 with a
    ''' reference rate of "0".
    ''' </summary>
    Private Sub tBel_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tBel.TextChanged
        Dim lBel As Double
        If bStartup Then Exit Sub
        Call SettDeb()
        If IsNumeric(tBel.Text) Then
            lBel = CDbl(tBel.Text)
            Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
        Else
            If tBel.Text <> "" Then
                tBel.Text = "0"
                lBel = CDbl(tBel.Text)
                Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
                tBel.Focus()
                selText(tBel)
            Else
                lBel = 0
                Call SettNoPriser(lBel, "0")
            End If
        End If
    End Sub

    Private Sub txtDKdanmark_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDKdanmark.TextChanged
        Dim lBel As Double

        If bStartup Then Exit Sub

        ' The coverage amount is cleared if it is not numeric and capped at the fee, e.g. a fee of
        ' 800 with 950 typed becomes 800.
        If Not IsNumeric(txtDKdanmark.Text) Then
            txtDKdanmark.Text = ""
        ElseIf Val(txtDKdanmark.Text) > Val(tBel.Text) Then
            txtDKdanmark.Text = tBel.Text
        End If

        ' A manual entry sets all four price levels to the same amount. While bSettPriser is set,
        ' the levels are left unchanged.
        If Not bSettPriser Then
            m_lNoOffHonL = Val(txtDKdanmark.Text)
            m_lNoOffHonM = m_lNoOffHonL
            m_lNoOffHonH = m_lNoOffHonL
            m_lNoOffHonE = m_lNoOffHonL
            Call SettDeb()
            If IsNumeric(tBel.Text) Then
                lBel = CDbl(tBel.Text)
                Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
            Else
                If tBel.Text <> "" Then
                    tBel.Text = "0"
                    lBel = CDbl(tBel.Text)
                    Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
                    tBel.Focus()
                    selText(tBel)
                Else
                    lBel = 0
                    Call SettNoPriser(lBel, "0")
                End If
            End If
        End If
    End Sub

    Private Sub txtMin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.SelectedIndexChanged
        Dim lBel As Double

        If bStartup Then Exit Sub

        Call SettDeb()
        If IsNumeric(tBel.Text) Then
            lBel = CDbl(tBel.Text)
            Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
        Else
            If tBel.Text <> "" Then
                tBel.Text = "0"
                lBel = CDbl(tBel.Text)
                Call SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
                tBel.Focus()
                selText(tBel)
            Else
                lBel = 0
                Call SettNoPriser(lBel, "0")
            End If
        End If
    End Sub

    Private Sub cboDekning_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDekning.SelectedIndexChanged
        With cboDekning
            'frikort
            If VB6.GetItemData(cboDekning, .SelectedIndex) = 0 Then
                VisNoTrRef(False)
            Else
                ' While prices are being set, the tariff is neither asked for nor reloaded, so a
                ' programmatic change does not open the picker.
                If Not bSettPriser Then
                    'VIS VERDI
                    If lblRefTakstVerdi.Text = "" Then
                        VelgNoTrRef(VB6.GetItemData(cboDekning, .SelectedIndex))
                    End If
                    ' If no refund tariff was chosen, fall back to index 0 (frikort). This raises
                    ' this event again, so the frikort path runs before this call goes on.
                    If lblRefTakstVerdi.Text = "" Then
                        .SelectedIndex = 0
                    Else
                        VB6.GetItemData(cboDekning, .SelectedIndex)
                    End If
                    If BNum(lblRefTakstVerdi.Text) > 0 Then
                        HentNoTrRef(lblRefTakstVerdi.Text)
                    End If
                    VisNoTrRef(True)
                End If
            End If
            ' Read after any fallback above, so the stored type matches the final selection.
            m_lNoRefType = VB6.GetItemData(cboDekning, .SelectedIndex)
            VisDirekte(m_lNoRefType)

            ' Only HTYPE and IS2007 can show the work-time checkbox. Every year unchecks it on a
            ' coverage change, so no earlier choice carries over.
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.HTYPE, Norsk.OpusNInsuranceSystem.IS2007
                    If VB6.GetItemData(cboDekning, .SelectedIndex) = 0 Then
                        Line3.Visible = False
                        Line6.Visible = False
                        chkNoArbTid.Checked = False
                        chkNoArbTid.Visible = False
                    Else
                        Line3.Visible = True
                        Line6.Visible = True
                        chkNoArbTid.Checked = False
                        chkNoArbTid.Visible = True
                    End If
                    VisFrikort(m_lNoRefType)
                Case Norsk.OpusNInsuranceSystem.IS2008
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort08(CType(m_lNoRefType, Norsk.OpusNRefType08))
                Case Norsk.OpusNInsuranceSystem.IS2009
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort09(CType(m_lNoRefType, Norsk.OpusNRefType09))
                Case Norsk.OpusNInsuranceSystem.IS2010
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort09(CType(m_lNoRefType, Norsk.OpusNRefType09))

                Case Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012, Norsk.OpusNInsuranceSystem.IS2013
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort09(CType(m_lNoRefType, Norsk.OpusNRefType09))
                Case Norsk.OpusNInsuranceSystem.IS2014
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    ' IS2014 has its own display routine but still uses the 2009 refund type
                    ' values.
                    VisFrikort14(CType(m_lNoRefType, Norsk.OpusNRefType09))

                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018 _
                 , Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022 _
                 , Norsk.OpusNInsuranceSystem.IS2023
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort15(CType(m_lNoRefType, Norsk.OpusNRefType15))

                Case Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    Line3.Visible = False
                    Line6.Visible = False
                    chkNoArbTid.Checked = False
                    chkNoArbTid.Visible = False
                    VisFrikort24(CType(m_lNoRefType, Norsk.OpusNRefType15))
            End Select


            VisBelopNavn(CType(VB6.GetItemData(cboDekning, .SelectedIndex), Norsk.OpusNRefType))
            ' During startup the stored prices are kept and not recalculated.
            If Not bStartup Then
                VisRefCombo(m_lNoRefType)

                Dim value As Double
                If IsNumeric(tBel.Text) Then
                    value = CDbl(tBel.Text)
                    SettNoPriser(value, BStr(lblRefTakstVerdi.Text))
                Else
                    ' Non-numeric text is reset to 0 and selected so the user can type over it.
                    ' Empty text prices with a zero tariff.
                    If tBel.Text <> "" Then
                        tBel.Text = 0
                        value = CDbl(tBel.Text)
                        SettNoPriser(value, BStr(lblRefTakstVerdi.Text))
                        tBel.Focus()
                        selText(tBel)
                    Else
                        value = 0
                        SettNoPriser(value, 0)
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub optPriceType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPriceType.CheckedChanged
        ' CheckedChanged fires for the button being cleared as well as the one being set, so only
        ' the newly checked button is handled.
        If eventSender.Checked Then
            Dim Index As Short = optPriceType.GetIndex(eventSender)

            ShowToothTechnique()

            ' The hourly rate is refreshed before repricing, from the current amount and minutes.
            SettDeb()
            Select Case Index
                Case 0
                    ' The field is read-only for every price type. Only its background tells type
                    ' 0 apart from the others.
                    txtDKdanmark.ReadOnly = True
                    txtDKdanmark.BackColor = txtDKSFU.BackColor
                Case 1, 2, 3, 4
                    txtDKdanmark.ReadOnly = True
                    txtDKdanmark.BackColor = System.Drawing.Color.White
            End Select
            If Not bStartup Then
                Dim value As Double

                If IsNumeric(tBel.Text) Then
                    value = CDbl(tBel.Text)
                    SettNoPriser(value, BStr(lblRefTakstVerdi.Text))
                Else
                    If tBel.Text <> "" Then
                        tBel.Text = 0
                        value = CDbl(tBel.Text)
                        SettNoPriser(value, BStr(lblRefTakstVerdi.Text))
                        tBel.Focus()
                        selText(tBel)
                    Else
                        value = 0
                        SettNoPriser(value, 0)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub dtpBehDato_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpBehDato.ValueChanged
        ' This also fires when VisRegBehTid or cmdFinnBehTid set Value in code. So the flag is set
        ' and CheckInsurance runs even without a user change.
        isDirtyDatoTid = True
        CheckInsurance()
    End Sub

End Class
