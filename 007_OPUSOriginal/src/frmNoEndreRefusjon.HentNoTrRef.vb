' Looks up one tariff code's price row for the form and loads its rates into the class fields, the
' code and name labels and the tooltip. HentNoTrRef builds a SQL query whose shape depends on the
' current InsuranceSystem. For the 2015 systems and later it pins the rate row valid on the
' treatment date in dtpBehDato, within the price list of the system selected in cboNoTrygdetakst.
' For the 501 family of codes the code sent to the database is built from the cboTid selection
' rather than taken from the argument. VisNoTrRef is then called with True or False for found or
' not found, and the method returns InsuranceType, or 0 when nothing was found.
Imports System.Resources
Imports OPUS.UI.General
Imports System.Data.SqlTypes
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Rate fields are written only by HentNoTrRef, from the first row of its last successful
    ''' lookup. A lookup that finds nothing leaves the earlier values in place.
    ''' </summary>
    Private m_lNoOffHon1L As Double
    Private m_lNoOffHon1M As Double
    Private m_lNoOffHon1H As Double
    ''' <summary>
    ''' Loaded from the Rate column, not from a column of its own. With the zero fallback applied,
    ''' it always ends up equal to m_lNoOffHon1M.
    ''' </summary>
    Private m_lNoOffHon1E As Double
    ''' <summary>
    ''' Loaded from RateHour. Unlike the low and high values, it gets no fallback, so a zero hourly
    ''' rate stays zero.
    ''' </summary>
    Private m_lNoOffTimeHon1 As Double
    ''' <summary>
    ''' Loaded from Amount, the same column that feeds Ref_.
    ''' </summary>
    Private m_lNoOffRef1 As Double
    ''' <summary>
    ''' The second group (Hon2L, Hon2M, Hon2H, Hon2E, TimeHon2) is read from the same columns as the
    ''' first. After a lookup each one equals its group-1 counterpart.
    ''' </summary>
    Private m_lNoOffHon2L As Double
    Private m_lNoOffHon2M As Double
    Private m_lNoOffHon2H As Double
    Private m_lNoOffHon2E As Double
    Private m_lNoOffTimeHon2 As Double





    ''' <summary>
    ''' sTakstNr is ByRef, so the IS2015 and later branches that rewrite "501" to "50130" change the
    ''' caller's variable too. When the code is empty or no row matches, the function never assigns
    ''' its result, so it returns the Integer default 0.
    ''' </summary>
    Private Function HentNoTrRef(ByRef sTakstNr As String) As Integer
        Dim sSQL As String
        Dim oRs As ADODB.Recordset
        'Henter og viser Kodnr, tekst og pris

        Dim bOK As Boolean


        ' An empty code skips the database and reports not found.
        If sTakstNr <> "" Then

            ' FROM lists three tables, and the join conditions live in WHERE. Each Case below must
            ' append the Insurance join, otherwise Insurance would be cross-joined.
            sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType from PriceList,Insurance,InsuranceRatesNo "
            sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

            ' Each insurance system gets its own filter. Newer systems replace this base query
            ' with one that also selects FraDato.
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2008
                    ' Single quotes in the code are doubled so the value stays inside the SQL
                    ' string literal.
                    sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ")"

                ' This branch decides on the 501 family by reading lblRefTakstVerdi, the label
                ' filled by an earlier lookup, not by reading sTakstNr.
                Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011, Norsk.OpusNInsuranceSystem.IS2012, Norsk.OpusNInsuranceSystem.IS2013, Norsk.OpusNInsuranceSystem.IS2014
                    ' pr 1806
                    If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then
                        ' The code is "501" followed by the item data of the selected cboTid
                        ' entry. For example, item data 20 gives InsuranceCode '50120'. This needs
                        ' a selection in cboTid.
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        ' Any other code is looked up as passed, trimmed and with its quotes
                        ' escaped.
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If
                    ' Only price lists of the current insurance system are matched here. Case Else
                    ' also accepts system 0.
                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ")"

                ' A bare "501" is rewritten to "50130" before the check below, so it always takes
                ' the cboTid path.
                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
                    'Aktive pr2102 (retning avd 45) 19.06.2019
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    ' The query is rebuilt from scratch so that FraDato is part of the select
                    ' list.
                    sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType,FraDato from PriceList,Insurance,InsuranceRatesNo "
                    sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

                    ' In this range every 501xx code (50130, 50120, 50115, 50110) is replaced by
                    ' the code built from cboTid, so the cboTid selection wins over what was
                    ' passed.
                    If sTakstNr = "501" Or sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Trim("501" & VB6.GetItemData(cboTid, cboTid.SelectedIndex)) & "'"
                    Else
                        sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    End If

                    ' The trailing space matters, because the next fragment starts directly with
                    ' AND.
                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ") "

                    'p.g.a 1.(og 3) bokstav i systemene så må man ta med nyeste takst fra desssen prislista som er aktiv
                    'Vi tar å havner på det pris listelementet som har Insurance_GUID = InsuranceRatesNo.Insurance_GUID 
                    sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                    ' The subquery keeps only the single InsuranceRatesNo row of this insurance in
                    ' the selected price list that has the latest FraDato not after the treatment
                    ' date. Example: rows from 1 January and 1 July with a treatment date of 15
                    ' March select the January row.
                    sSQL = sSQL & "AND (PriceList_GUID = '" & Norsk.GetPriceListGUIDFromInsuranceSystem(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)) & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "

                ' From IS2019 on, only "501" and "50130" are taken from cboTid. 50120, 50115 and
                ' 50110 are looked up exactly as passed.
                Case Norsk.OpusNInsuranceSystem.IS2019
                    'Trenger kanskje ikke TILDATO
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType,FraDato from PriceList,Insurance,InsuranceRatesNo "
                    sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "

                    ' The same 501 handling appears in each later Case. A change here has to be
                    ' repeated in every one of those branches.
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
                ' Identical to the IS2019 branch: same code handling, same FraDato-only date
                ' filter.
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
                ' Identical to IS2020. There is no upper date bound yet, so an ended rate can
                ' still be picked if it has the newest FraDato.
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
                ' From IS2022 on, the subquery also requires the rate not to have ended before the
                ' treatment date.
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
                    ' A row with TilDato 30 June is excluded for a 15 August treatment date. A
                    ' NULL TilDato counts as open-ended. If every candidate has ended, the
                    ' subquery returns nothing and no row is found.
                    sSQL = sSQL & "AND (TilDato >= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & " OR TilDato IS NULL)" & " "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & Norsk.GetPriceListGUIDFromInsuranceSystem(VB6.GetItemData(cboNoTrygdetakst, cboNoTrygdetakst.SelectedIndex)) & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
                ' Same query as IS2022.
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
                ' Same query as IS2022 and IS2023.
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

                ' IS2025 and IS2026 share the IS2024 query text.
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

                ' Unknown systems get no date subquery, and they also match price lists with
                ' system 0. If several rows match, only the first one returned is used.
                Case Else
                    sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "'"
                    sSQL = sSQL & " AND (PriceList.InsuranceSystem = 0 or PriceList.InsuranceSystem = " & InsuranceSystem & ")"
            End Select

            ' The recordset is created before Try so that the Finally block always has an object
            ' to check.
            oRs = New ADODB.Recordset
            Try
            ' A static cursor is opened on the shared connection. If Open throws, the exception
            ' leaves the method after Finally runs.
            oRs.Open(sSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            ' Only the first row is read, even if the query returns several.
            If Not oRs.EOF Then
                'Setter pris


                If DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value) = "50130" Or DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value) = "50120" Or DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value) = "50115" Or DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value) = "50110" Then
                    ' Mid counts from 1, so Mid(code, 1, 3) keeps the first three characters.
                    lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value), 1, 3)
                Else
                    lblRefTakstVerdi.Text = DataKonv.IkkeNull(oRs.Fields("InsuranceCode").Value)
                End If
                ' The label goes through BStr, while the tooltip carries the name through
                ' DataKonv.IkkeNull.
                lblRefTakstTekst.Text = BStr(oRs.Fields("InsuranceName").Value)
                toolTip.SetToolTip(lblRefTakstTekst, DataKonv.IkkeNull(oRs.Fields("InsuranceName").Value))

                ' The numeric columns are read through DataKonv.IkkeNullTall before they are
                ' stored in the Double fields.
                m_lNoOffHon1L = DataKonv.IkkeNullTall(oRs.Fields("RateLow").Value)
                m_lNoOffHon1M = DataKonv.IkkeNullTall(oRs.Fields("Rate").Value)
                m_lNoOffHon1H = DataKonv.IkkeNullTall(oRs.Fields("RateHigh").Value)
                m_lNoOffTimeHon1 = DataKonv.IkkeNullTall(oRs.Fields("RateHour").Value)
                m_lNoOffRef1 = DataKonv.IkkeNullTall(oRs.Fields("Amount").Value)

                'Så er Refusjon satsene likere hverandre enn Norsk egenandel satsene som innleder behandling satser
                m_lNoOffHon2L = DataKonv.IkkeNullTall(oRs.Fields("RateLow").Value)
                m_lNoOffHon2M = DataKonv.IkkeNullTall(oRs.Fields("Rate").Value)
                m_lNoOffHon2H = DataKonv.IkkeNullTall(oRs.Fields("RateHigh").Value)


                ' Both E fields come from Rate.
                m_lNoOffHon1E = DataKonv.IkkeNullTall(oRs.Fields("Rate").Value)
                m_lNoOffHon2E = DataKonv.IkkeNullTall(oRs.Fields("Rate").Value)

                m_lNoOffTimeHon2 = DataKonv.IkkeNullTall(oRs.Fields("RateHour").Value)

                ' Low and high fall back to the middle rate when they read 0. Example: RateLow 0,
                ' Rate 350, RateHigh 420 gives L 350, M 350, H 420.
                If m_lNoOffHon1L = 0 Then m_lNoOffHon1L = m_lNoOffHon1M
                If m_lNoOffHon1H = 0 Then m_lNoOffHon1H = m_lNoOffHon1M
                If m_lNoOffHon2L = 0 Then m_lNoOffHon2L = m_lNoOffHon2M
                If m_lNoOffHon2H = 0 Then m_lNoOffHon2H = m_lNoOffHon2M

                ' The E fields were read from Rate, so this fallback only copies a zero Rate onto
                ' itself.
                If m_lNoOffHon1E = 0 Then m_lNoOffHon1E = m_lNoOffHon1M
                If m_lNoOffHon2E = 0 Then m_lNoOffHon2E = m_lNoOffHon2M

                ' Ref_ and Hon_ are read straight from the record through BNum. They do not
                ' receive the zero fallback applied to the fields above.
                Ref_ = BNum(oRs.Fields("Amount").Value)
                Hon_ = BNum(oRs.Fields("Rate").Value)

                ' VisNoTrRef is called with True only after all fields and labels have been filled
                ' from this row.
                bOK = True
                VisNoTrRef(bOK)

                ' The method returns the row's InsuranceType. This is the only place the return
                ' value is assigned.
                HentNoTrRef = CInt(DataKonv.IkkeNullTall(oRs.Fields("InsuranceType").Value))
            Else
                ' When no row matches, the labels and rate fields keep whatever the previous
                ' lookup left in them.
                bOK = False
                VisNoTrRef(bOK)
            End If
            Finally
                ' The recordset is closed whether the read succeeded or threw, but only if Open
                ' actually got it into the open state.
                If oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
            End Try
        Else
            ' An empty code reports not found without touching the labels or fields.
            bOK = False
            VisNoTrRef(bOK)
        End If



    End Function

End Class
