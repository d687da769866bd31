' Looks up the rate row for a tariff code in the selected price list that is valid on the
' treatment date. It copies the row's fee tiers, refund amount and name into form fields and
' labels, then shows or hides the refund controls. For systems IS2022 to IS2026, HentNoTrRef2022
' first tries NoInsuranceRates and otherwise falls back to a joined
' PriceList/Insurance/InsuranceRatesNo query. Every path ends in VisNoTrRef, whose "501" check
' reads the code label HentNoTrRef2022 has just written. SettIsPriser works on its own, computing
' price, refund and patient share from _selectedRow, the specialist checkbox, the price type
' option and the minutes box.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Returns the InsuranceType of the matched rate row, or 0 when nothing matches or the code is
    ''' empty. sTakstNr is ByRef, so a "501" input reaches the caller as "50130". The fee tiers,
    ''' Ref_ and Hon_ left behind here are what the panel's amounts come from.
    ''' </summary>
    Private Function HentNoTrRef2022(ByRef sTakstNr As String) As Integer
        Dim oRs As ADODB.Recordset
        Dim sSQL As String
        Dim i As Integer
        Dim gPriceListGUID As Guid

        ' The E rates are zeroed first so that the later "if zero, use the middle rate" fallback
        ' fires; in the joined-table branch nothing else assigns them, so there they always end
        ' equal to the middle rate.
        m_lNoOffHon1E = 0
        m_lNoOffHon2E = 0

        ' An empty code skips both lookups, zeroes Ref_ and Hon_ and hides the refund panel.
        If Not sTakstNr = "" Then
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                    ' "501" is looked up as "50130"; the displayed code is later cut back to its
                    ' first three characters, which gives "501" again.
                    If sTakstNr = "501" Then 'Trenger endring her da dette koden fort kan bli foreldet.
                        sTakstNr = "50130"
                    End If
                    sSQL = "SELECT 'NyReg' AS Origin, PriceListGUID, Name, InsuranceGUID, InsuranceCode, InsuranceName, InsuranceRatesNoGUID, FraDato, TilDato, SortIndex, Amount AS insAmount, "
                    sSQL = sSQL & "Rate AS insRate, maksRepetisjoner, repetisjonsprosent, ugyldigKombinasjon, repetisjoner_pa, RateLow AS insRateLow, RateHigh AS insRateHigh, "
                    sSQL = sSQL & "RateHour AS insRateHour, Rate2, RateLow2, RateHigh2, RateHour2, InsuranceType FROM NoInsuranceRates "
                    ' Quotes in the price list value and the code are doubled so they cannot end
                    ' the SQL string literal. The date filter keeps rows valid on the treatment
                    ' date, including open-ended ones, and ORDER BY FraDato DESC puts the newest
                    ' start date first, so only the first record is used.
                    sSQL = sSQL & "WHERE (PriceListGUID = '" & Replace(cboInsurancelist.SelectedValue.ToString, "'", "''") & "') AND (InsuranceCode = '" & Replace(sTakstNr, "'", "''") & "') "
                    sSQL = sSQL & "AND (FraDato <= " & sqlDato(dtpBehDato.Value, False) & ")" & " AND (TilDato >= " & sqlDato(dtpBehDato.Value, False) & " OR TilDato IS NULL) "
                    sSQL = sSQL & "ORDER BY FraDato DESC"
                    oRs = New ADODB.Recordset
                    oRs.Open(sSQL, ADOCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            End Select

            ' The first record is accepted only when its code equals the trimmed requested code;
            ' an empty result or a different code falls through to the joined-table query below.
            If Not oRs.EOF AndAlso IkkeNull(oRs.Fields("InsuranceCode").Value) = Trim(sTakstNr) Then

                ' With the first coverage entry (index 0) selected, a found rate is ignored: Ref_
                ' and Hon_ are zeroed and the panel is hidden.
                If cboDekning.SelectedIndex > 0 Then
                    lblRefTakstVerdi.Text = IkkeNull(oRs.Fields("InsuranceCode").Value)
                    lblRefTakstTekst.Text = IkkeNull(oRs.Fields("InsuranceName").Value)
                    txtIncuranceCode.Text = IkkeNull(oRs.Fields("InsuranceCode").Value)
                    toolTip.SetToolTip(lblRefTakstTekst, IkkeNull(oRs.Fields("InsuranceName").Value))
                    ' The low, middle, high and hourly tiers of the first and second rate sets
                    ' come from separately named columns; a null column becomes 0 through
                    ' IkkeNullTall.
                    m_lNoOffHon1L = IkkeNullTall(oRs.Fields("insRateLow").Value)
                    m_lNoOffHon1M = IkkeNullTall(oRs.Fields("insRate").Value)
                    m_lNoOffHon1H = IkkeNullTall(oRs.Fields("insRateHigh").Value)
                    m_lNoOffTimeHon1 = IkkeNullTall(oRs.Fields("insRateHour").Value)

                    m_lNoOffRef1 = IkkeNullTall(oRs.Fields("insAmount").Value)

                    m_lNoOffHon2L = IkkeNullTall(oRs.Fields("RateLow2").Value)
                    m_lNoOffHon2M = IkkeNullTall(oRs.Fields("Rate2").Value)
                    m_lNoOffHon2H = IkkeNullTall(oRs.Fields("RateHigh2").Value)
                    m_lNoOffTimeHon2 = IkkeNullTall(oRs.Fields("RateHour2").Value)

                    m_lNoOffHon1E = IkkeNullTall(oRs.Fields("insRate").Value)
                    m_lNoOffHon2E = IkkeNullTall(oRs.Fields("insRate").Value)

                    ' A zero low or high tier falls back to the middle rate. For example, RateLow
                    ' 0 and Rate 450 give Hon1L 450, so a later tier choice never lands on an
                    ' empty price.
                    If m_lNoOffHon1L = 0 Then
                        m_lNoOffHon1L = m_lNoOffHon1M
                    End If
                    If m_lNoOffHon1H = 0 Then
                        m_lNoOffHon1H = m_lNoOffHon1M
                    End If
                    If m_lNoOffHon2L = 0 Then
                        m_lNoOffHon2L = m_lNoOffHon2M
                    End If
                    If m_lNoOffHon2H = 0 Then
                        m_lNoOffHon2H = m_lNoOffHon2M
                    End If
                    If m_lNoOffHon1E = 0 Then
                        m_lNoOffHon1E = m_lNoOffHon1M
                    End If
                    If m_lNoOffHon2E = 0 Then
                        m_lNoOffHon2E = m_lNoOffHon2M
                    End If

                    ''''''Siden Taks 404 og 424 er utgått, bruker vi taksten lagt inn med bel i 307.
                    Select Case InsuranceSystem
                        Case Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                            ' For code "504" (or "424" under other systems), the refund is the
                            ' amount typed into tBel and the fee is zero, instead of the table
                            ' values.
                            If sTakstNr = "504" Then
                                Ref_ = BNum(tBel.Text)
                                Hon_ = 0
                            Else
                                Ref_ = BNum(oRs.Fields("insAmount").Value)
                                Hon_ = BNum(oRs.Fields("insRate").Value)
                            End If
                        Case Else
                            If sTakstNr = "424" Then
                                Ref_ = BNum(tBel.Text)
                                Hon_ = 0
                            Else
                                Ref_ = BNum(oRs.Fields("insAmount").Value)
                                Hon_ = BNum(oRs.Fields("insRate").Value)
                            End If
                    End Select

                    ' A stored code "50130" is shown as "501". VisNoTrRef checks for exactly "501"
                    ' to show cboTid instead of cboRef, so this truncation must happen before the
                    ' call below.
                    If IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                        lblRefTakstVerdi.Text = Mid(IkkeNull(oRs.Fields("InsuranceCode").Value), 1, 3)
                    Else
                        lblRefTakstVerdi.Text = IkkeNull(oRs.Fields("InsuranceCode").Value)
                    End If
                    VisNoTrRef(True)
                    ' The row's InsuranceType becomes the return value; it stays 0 on every path
                    ' that finds no row.
                    i = CInt(IkkeNullTall(oRs.Fields("InsuranceType").Value))
                Else
                    Ref_ = 0
                    Hon_ = 0
                    VisNoTrRef(False)
                End If
            Else
                ' This base query is used as built only by the Case Else branch; the two
                ' year-range branches rebuild sSQL from scratch and add a FraDato column.
                sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType from PriceList,Insurance,InsuranceRatesNo "
                sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "
                ' The selected price list value is unboxed as a Guid here, while the other filters
                ' use its string form.
                gPriceListGUID = CType(cboInsurancelist.SelectedValue, Guid)
                sSQL = sSQL & "AND InsuranceRatesNo.PriceList_GUID = '" & gPriceListGUID.ToString & "' "
                Select Case InsuranceSystem
                    Case Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021
                        sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType, FraDato from PriceList,Insurance,InsuranceRatesNo "
                        sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "
                        If sTakstNr = "501" Then
                            sTakstNr = "50130"
                        End If
                        ' Both cboTid branches append the same code filter, so the selected time
                        ' entry does not alter the query text.
                        If sTakstNr = "50130" Then
                            If VB6.GetItemData(cboTid, cboTid.SelectedIndex) < 0 Then
                                sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                            Else
                                sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                            End If
                        Else
                            sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        End If
                        sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & CInt(InsuranceSystem) & ") "
                        ' The subquery keeps, for each insurance, only the rate row with the
                        ' latest FraDato on or before the treatment date within the selected price
                        ' list, so superseded rates drop out.
                        sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & sqlDato(dtpBehDato.Value, False) & ") "
                        sSQL = sSQL & "AND (PriceList_GUID = '" & Replace(cboInsurancelist.SelectedValue.ToString, "'", "''") & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
                    Case Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                        sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType, FraDato from PriceList,Insurance,InsuranceRatesNo "
                        sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "
                        If sTakstNr = "501" Then
                            sTakstNr = "50130"
                        End If
                        If sTakstNr = "50130" Then
                            If VB6.GetItemData(cboTid, cboTid.SelectedIndex) < 0 Then
                                sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                            Else
                                sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                            End If
                        Else
                            sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        End If
                        sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & CInt(InsuranceSystem) & ") "
                        sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & sqlDato(dtpBehDato.Value, False) & ") "
                        ' Unlike the 2019–2021 query, rows whose TilDato has passed are excluded
                        ' before TOP (1) picks, so the newest row still valid on the treatment
                        ' date is chosen.
                        sSQL = sSQL & " AND (TilDato >= " & sqlDato(dtpBehDato.Value, False) & " OR TilDato IS NULL) "
                        sSQL = sSQL & "AND (PriceList_GUID = '" & Replace(cboInsurancelist.SelectedValue.ToString, "'", "''") & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
                    Case Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        ' Other systems take a rate for the code from price lists marked 0 or
                        ' 200701, with no date filter or ordering, and use whichever row comes
                        ' first.
                        sSQL = sSQL & " AND (PriceList.InsuranceSystem = 0 or PriceList.InsuranceSystem = " & 200701 & ")"
                End Select
                ' The first recordset is closed before the variable is replaced, so only one is
                ' left open for the final Close.
                oRs.Close()
                oRs = New ADODB.Recordset
                oRs.Open(sSQL, ADOCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not oRs.EOF Then
                    ' As in the first branch, "50130" is displayed as its first three characters
                    ' so that VisNoTrRef sees "501".
                    If sTakstNr = "50130" Then
                        lblRefTakstVerdi.Text = Mid(IkkeNull(oRs.Fields("InsuranceCode").Value), 1, 3)
                    Else
                        lblRefTakstVerdi.Text = IkkeNull(oRs.Fields("InsuranceCode").Value)
                    End If
                    lblRefTakstTekst.Text = IkkeNull(oRs.Fields("InsuranceName").Value)
                    txtIncuranceCode.Text = IkkeNull(oRs.Fields("InsuranceCode").Value)
                    toolTip.SetToolTip(lblRefTakstTekst, IkkeNull(oRs.Fields("InsuranceName").Value))
                    m_lNoOffHon1L = IkkeNullTall(oRs.Fields("RateLow").Value)
                    m_lNoOffHon1M = IkkeNullTall(oRs.Fields("Rate").Value)
                    m_lNoOffHon1H = IkkeNullTall(oRs.Fields("RateHigh").Value)
                    m_lNoOffTimeHon1 = IkkeNullTall(oRs.Fields("RateHour").Value)

                    m_lNoOffRef1 = IkkeNullTall(oRs.Fields("Amount").Value)

                    ' Here the second rate set copies the same columns as the first, because this
                    ' query returns only one set of rates.
                    m_lNoOffHon2L = IkkeNullTall(oRs.Fields("RateLow").Value)
                    m_lNoOffHon2M = IkkeNullTall(oRs.Fields("Rate").Value)
                    m_lNoOffHon2H = IkkeNullTall(oRs.Fields("RateHigh").Value)
                    m_lNoOffTimeHon2 = IkkeNullTall(oRs.Fields("RateHour").Value)

                    If m_lNoOffHon1L = 0 Then
                        m_lNoOffHon1L = m_lNoOffHon1M
                    End If
                    If m_lNoOffHon1H = 0 Then
                        m_lNoOffHon1H = m_lNoOffHon1M
                    End If
                    If m_lNoOffHon2L = 0 Then
                        m_lNoOffHon2L = m_lNoOffHon2M
                    End If
                    If m_lNoOffHon2H = 0 Then
                        m_lNoOffHon2H = m_lNoOffHon2M
                    End If
                    If m_lNoOffHon1E = 0 Then
                        m_lNoOffHon1E = m_lNoOffHon1M
                    End If
                    If m_lNoOffHon2E = 0 Then
                        m_lNoOffHon2E = m_lNoOffHon2M
                    End If

                    Ref_ = BNum(oRs.Fields("Amount").Value)
                    Hon_ = BNum(oRs.Fields("Rate").Value)
                    VisNoTrRef(True)
                    i = CInt(IkkeNullTall(oRs.Fields("InsuranceType").Value))
                Else
                    Ref_ = 0
                    Hon_ = 0
                    VisNoTrRef(False)
                End If
            End If
            ' Closes whichever recordset was opened last on either lookup path.
            oRs.Close()

        Else
            Ref_ = 0
            Hon_ = 0
            VisNoTrRef(False)
        End If


        Return i
    End Function

    ''' <summary>
    ''' Shows or hides the refund panel according to YesNo. It picks which refund selector is
    ''' visible from the coverage entry's item data and the displayed code. Exceptions are reported
    ''' through VisErr with the method name and are not rethrown.
    ''' </summary>
    Private Sub VisNoTrRef(ByRef YesNo As Boolean)
        Dim iDekning As Short
        Dim iInsSys As Norsk.OpusNInsuranceSystem

        ' Coverage is decided by the entry's item data, not by its position in cboDekning.
        iDekning = VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)

        Try
            Line1.Visible = YesNo
            Line2.Visible = YesNo
            Line3.Visible = YesNo
            Line6.Visible = YesNo
            Line7.Visible = YesNo
            Line8.Visible = YesNo
            Line10.Visible = YesNo


            lblTakstNr.Visible = YesNo
            lblRefTakstVerdi.Visible = YesNo
            cmdFinnRefTakst.Visible = YesNo
            lblRefusjon.Visible = YesNo


            ' Both selectors start hidden; only coverage 7, or a coverage other than 0 and 7,
            ' turns one back on.
            cboRefOrto.Visible = False
            cboRef.Visible = False

            Select Case iDekning
                ' Coverage 7 shows cboRefOrto according to YesNo and relabels lblRefusjon;
                ' coverage 0 keeps both selectors hidden.
                Case 0, 7

                    Select Case iDekning
                        Case 0
                            cboRefOrto.Visible = False
                            cboRef.Visible = False
                        Case 7
                            cboRefOrto.Visible = YesNo
                            lblRefusjon.Text = "Stønad"

                    End Select
                Case Else
                    ' For other coverages the choice ignores YesNo: code "501" shows cboTid and
                    ' any other code shows cboRef. When hiding, this check reads the label before
                    ' it is cleared below.
                    If lblRefTakstVerdi.Text = "501" Then
                        cboRef.Visible = False
                        cboTid.Visible = True

                    Else
                        cboRef.Visible = True
                        cboTid.Visible = False
                    End If
            End Select
            lblRefTakstTekst.Visible = YesNo
            chkDirekte.Visible = YesNo
            lblHonTekst.Visible = YesNo
            lblRefTekst.Visible = YesNo
            lblEgenTekst.Visible = YesNo
            lblHon.Visible = YesNo
            lblRef.Visible = YesNo
            lblEgen.Visible = YesNo

            iInsSys = InsuranceSystem
            Select Case iInsSys
                ' chkNoArbTid follows YesNo only for IS2007 or 0; from 200801 upward it is hidden,
                ' and any other value leaves it as it was.
                Case Norsk.OpusNInsuranceSystem.IS2007, 0
                    chkNoArbTid.Visible = YesNo
                Case Is >= 200801
                    chkNoArbTid.Visible = False

            End Select
            ' Hiding also clears the displayed code, name, tooltip and amounts, and hides extra
            ' lines and supplement controls that showing the panel does not touch.
            If YesNo = False Then
                lblRefTakstVerdi.Text = ""
                lblRefTakstTekst.Text = ""
                toolTip.SetToolTip(lblRefTakstTekst, "")
                lblHon.Text = ""
                lblRef.Text = ""
                lblEgen.Text = ""
                Line4.Visible = YesNo
                Line5.Visible = YesNo
                Line9.Visible = YesNo
                chkTilleggSpesialist.Visible = YesNo
                cboTimeTillegg.Visible = YesNo

            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.VisNoTrRef")
        End Try

    End Sub
    Private Sub VisIsTrRef(ByRef YesNo As Boolean)

    End Sub

    ''' <summary>
    ''' Works only while txtIncuranceCode is visible. dHon is the billed amount; when it is 0, the
    ''' three amount boxes are cleared instead of filled. The chosen hourly price is also stored in
    ''' m_lNoOffTimeTakst.
    ''' </summary>
    Private Sub SettIsPriser(ByRef dHon As Double)

        Dim bIsTrRefVisible As Boolean
        Dim lTimePrice As Double
        Dim lHonPrice1 As Double
        Dim dHon1 As Double
        Dim lRefRate As Integer
        Dim lRef As Double
        Dim lEgen As Double
        bIsTrRefVisible = True

        If txtIncuranceCode.Visible Then

            cboDekningIs.SelectedIndex = 0

            ' Without an InsuranceCode column in the row, both labels are blanked and both prices
            ' stay 0.
            If _selectedRow.Table.Columns.Contains("InsuranceCode") Then


                lblRefTakstVerdiIs.Text = IkkeNull(_selectedRow("InsuranceCode"))
                lblRefTakstTekstIs.Text = IkkeNull(_selectedRow("InsuranceName"))
                lTimePrice = IkkeNullTall(_selectedRow("insRateHour"))
                lHonPrice1 = IkkeNullTall(_selectedRow("insRate1"))

            Else
                lblRefTakstVerdiIs.Text = ""
                lblRefTakstTekstIs.Text = ""

            End If


            ' The specialist supplement raises prices by 20 percent, rounded by Math.Round's
            ' default to-even rule; for example, an hourly 4512 becomes 5414. A numeric
            ' lblPriceType1 replaces the computed fee price.
            If chkTilleggSpesialistIs.Checked Then

                lTimePrice = System.Math.Round(lTimePrice * 1.2)

                If Double.TryParse(lblPriceType1.Text, dHon1) Then
                    lHonPrice1 = System.Math.Round(dHon1)
                Else
                    lHonPrice1 = System.Math.Round(lHonPrice1 * 1.2)
                End If

            End If


            ' With optPriceType0 and a positive hourly price, the hourly price replaces the fee
            ' price. The other price type zeroes the hourly price, so the minute proration below
            ' is skipped.
            If optPriceType0.Checked = True Then

                If lTimePrice > 0 Then
                    lblHonTekstIs.Text = "Timagjald"
                    lHonPrice1 = lTimePrice
                Else
                    lblHonTekstIs.Text = "Verð"
                End If
            Else
                lblHonTekstIs.Text = "Verð"
                lTimePrice = 0
            End If

            m_lNoOffTimeTakst = lTimePrice

            ' The refund percentage comes from the patient class in cboRefIs's item data; index 1
            ' uses SetRefundRateOrthoIs instead.
            Select Case cboDekningIs.SelectedIndex

                Case 0
                    lRefRate = SetRefundRateIs(VB6.GetItemData(cboRefIs, cboRefIs.SelectedIndex))
                    'Spec tilskudd refusion kun ved time honorar
                    Select Case VB6.GetItemData(cboRefIs, cboRefIs.SelectedIndex)
                        ' Patient classes 2 and 3 get 100 percent for these codes, overriding the
                        ' rate from SetRefundRateIs.
                        ' Classes 2 and 3 of the older numbering are BAUM and SAMB of PatientClassIs (the same stored values).
                        Case OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs.BAUM, OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs.SAMB
                            Select Case lblRefTakstVerdiIs.Text
                                Case "1003", "1012", "004", "1006"
                                    lRefRate = 100
                            End Select
                    End Select


                Case 1
                    lRefRate = SetRefundRateOrthoIs(VB6.GetItemData(cboRefIs, cboRefIs.SelectedIndex))

            End Select

            ' The label refund is computed as if the billed amount equals the list price.
            lblHonIs.Text = lHonPrice1
            lblRefIs.Text = SettRefundIs(lHonPrice1, lHonPrice1, lRefRate)


            If dHon <> 0 Then

                If optPriceType0.Checked = True And lTimePrice > 0 Then

                    ' Hourly pricing is prorated by minutes: 45 minutes at 1200 per hour gives
                    ' Round(45 / 60 * 1200) = 900. Without a fee selected in lstHon or numeric
                    ' minutes, the price becomes 0.
                    If lstHon.SelectedIndex > -1 And IsNumeric(txtMin.Text) = True Then
                        lHonPrice1 = System.Math.Round(CShort(txtMin.Text) / 60 * lHonPrice1)

                    Else
                        lHonPrice1 = 0
                    End If
                End If

                ' The refund uses the uncapped price; the cap to dHon just below only changes the
                ' price shown in txtDKdanmark.
                lRef = SettRefundIs(dHon, lHonPrice1, lRefRate)
                If lHonPrice1 > dHon Then
                    lHonPrice1 = dHon

                End If

                ' The patient pays the remainder, e.g. dHon 1000 with refund 800 leaves 200. Zero
                ' or negative amounts are displayed as blank boxes.
                lEgen = dHon - lRef

                txtDKdanmark.Text = IIf(lHonPrice1 > 0, lHonPrice1, "")
                txtDKSFU.Text = IIf(lRef > 0, lRef, "")
                txtPat.Text = IIf(lEgen > 0, lEgen, "")

            Else
                txtDKdanmark.Text = ""
                txtDKSFU.Text = ""
                txtPat.Text = ""
            End If

        End If

    End Sub
End Class
