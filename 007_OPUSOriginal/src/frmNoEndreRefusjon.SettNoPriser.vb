' Prices the refund part of a Norwegian journal line on frmNoEndreRefusjon, manages the controls
' that show it, and loads a stored line back into them. SettNoPriser starts from the fee fields
' m_lNoOff* and the line amount, then adjusts fee and refund per insurance system, coverage type
' (m_lNoRefType) and tariff number. It fills lblHon, lblRef and lblEgen and the amount boxes
' txtDKdanmark, txtDKSFU and txtPat, which LagreNorsk15 stores, and leaves m_lNoOffTimeTakst and
' m_bFrikort for the save. The Vis* members set which lists, boxes and labels apply to a coverage
' and system, and VisData selects list entries from the stored row. VelgNoTrRef lets the user pick
' a tariff from the database and reprices through HentNoTrRef and SettNoPriser.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
' The members frmNoEndreRefusjon's load, OK and change handlers call. frmNoEndreRefusjon is a copy of the journal line editor for the refund part of a Norwegian line:
' its SettNoPriser and VisNoTrRef are frmJrLinje's (frmJrLinje.SettNoPriser.vb, frmJrLinje.HentNoTrRef2022.vb), which read the same
' controls and fields this form holds (its price types are the control array optPriceType(0-4) where frmJrLinje has
' optPriceType0-4). The frikort, direct settlement, refund list and amount names follow the types SettNoPriser and the
' LagreNorsk* of this form give; VisData shows the stored line as LagreNorsk15 writes it.
Partial Friend Class frmNoEndreRefusjon


    ''' <summary>
    ''' dHon is the line amount (VelgNoTrRef passes tBel) and TakstNr the tariff number. The work
    ''' runs in stages: base fee by price type, refund rate from the lists, refund cap and
    ''' working-time supplement, partial correction per system and type, overrides for single
    ''' tariffs, the labels via Norsk.SettNoRef*, then the amount boxes from dHon. dHon is ByRef but
    ''' is not assigned here.
    ''' </summary>
    Private Sub SettNoPriser(ByRef dHon As Double, ByVal TakstNr As String)

        ' Refund rate code, taken from the item data of the chosen refund list entry. Rate 6
        ' triggers the halving rules below, and some tariff rules reset it to 7, 2 or 3 before the
        ' Norsk refund functions receive it.
        Dim iRefusjon As Int32
        Dim dHonNy As Double
        ' The coverage code as read from cboDekning. The 2009 to 2011 rule below may move it to
        ' 11, and it keys the patient-share rules near the end, while most other steps switch on
        ' m_lNoRefType.
        Dim iTannlege As Int32
        ' Hourly fee including supplements. It ends in m_lNoOffTimeTakst for the save and stays 0
        ' for fixed price types.
        Dim dArbtid As Double

        ' Selects the second fee columns (m_lNoOffHon2*, m_lNoOffTimeHon2). Only IS2007 with
        ' coverage 8 sets it.
        Dim bOpp700 As Boolean
        Dim ref As Double, Pas As Double

        ' iTannlege is read straight from cboDekning here. The rate and correction steps instead
        ' switch on the field m_lNoRefType, which is set outside this method.
        iTannlege = VB6.GetItemData(cboDekning, cboDekning.SelectedIndex)

        If InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2007 Then
            If iTannlege = 8 Then  'Kiropraktor
                bOpp700 = True
            End If
        End If

        ' For 2009, 2010 and 2011, coverage 9 with tariff "1" to "4" becomes 11, but only in
        ' iTannlege. m_lNoRefType stays 9, so only the patient-share block near the end sees the
        ' change.
        If InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2009 Then
            If iTannlege = 9 Then
                Select Case TakstNr
                    Case "1", "2", "3", "4"
                        iTannlege = 11
                End Select
            End If
        End If

        If InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2010 Then
            If iTannlege = 9 Then
                Select Case TakstNr
                    Case "1", "2", "3", "4"
                        iTannlege = 11
                End Select
            End If
        End If

        If InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2011 Then
            If iTannlege = 9 Then
                Select Case TakstNr
                    Case "1", "2", "3", "4"
                        iTannlege = 11
                End Select
            End If
        End If

        ' Always True, so the test below only asks whether the hourly option optPriceType(0) is
        ' checked.
        Dim tfPriceTPType As Boolean = True

        'Hvis timehonorar er valgt
        If tfPriceTPType = optPriceType(0).Checked Then
            ' Hourly pricing needs a coverage past the first entry and a positive hourly fee. The
            ' chiropractor case takes m_lNoOffTimeHon2 when it is non-zero, else the base
            ' m_lNoOffTimeHon. Example: 900 per hour plus a specialist supplement S and an
            ' assistant supplement A gives 900+S+A as the hourly fee.
            If cboDekning.SelectedIndex > 0 And bOpp700 And (m_lNoOffTimeHon2 > 0 Or m_lNoOffTimeHon > 0) Then
                lblHonTekst.Text = "Timehon."
                ' These supplement controls stay visible until another branch here or VisNoTrRef
                ' with False hides them again.
                chkTilleggSpesialist.Visible = True
                cboTimeTillegg.Visible = True
                Line4.Visible = True
                Line5.Visible = True

                Line9.Visible = True

                If m_lNoOffTimeHon2 <> 0 Then
                    dArbtid = m_lNoOffTimeHon2
                Else
                    dArbtid = m_lNoOffTimeHon
                End If

                ' CheckState 1 is Checked. The specialist supplement and the assistant supplement
                ' (by combo index) both come from Norsk and add to the hourly fee, not to a fixed
                ' fee.
                If chkTilleggSpesialist.CheckState = 1 Then
                    dArbtid += Norsk.SettNoTilleggSpesialist()
                End If

                dArbtid += Norsk.SettNoTilleggTannhelseSekretær(cboTimeTillegg.SelectedIndex)

                dHonNy = dArbtid
            ElseIf cboDekning.SelectedIndex > 0 And (m_lNoOffTimeHon1 > 0 Or m_lNoOffTimeHon > 0) Then
                lblHonTekst.Text = "Timehon."
                chkTilleggSpesialist.Visible = True
                cboTimeTillegg.Visible = True
                Line4.Visible = True
                Line5.Visible = True

                Line9.Visible = True

                If m_lNoOffTimeHon1 <> 0 Then
                    dArbtid = m_lNoOffTimeHon1
                Else
                    dArbtid = m_lNoOffTimeHon
                End If

                If chkTilleggSpesialist.CheckState = 1 Then
                    dArbtid += Norsk.SettNoTilleggSpesialist()
                End If

                dArbtid += Norsk.SettNoTilleggTannhelseSekretær(cboTimeTillegg.SelectedIndex)

                dHonNy = dArbtid
            Else
                ' The hourly option without any hourly fee (or without coverage) prices at the
                ' medium column M and hides the supplement controls. dArbtid is 0 here, so no
                ' hourly fee is saved.
                lblHonTekst.Text = "Honorar"
                chkTilleggSpesialist.Visible = False
                cboTimeTillegg.Visible = False
                Line4.Visible = False
                Line5.Visible = False

                Line9.Visible = False

                ' The specific column wins when it is non-zero, else the base column. Example:
                ' m_lNoOffHon1M = 0 and m_lNoOffHonM = 450 gives 450.
                If bOpp700 Then
                    If m_lNoOffHon2M <> 0 Then
                        dHonNy = m_lNoOffHon2M
                    Else
                        dHonNy = m_lNoOffHonM
                    End If
                Else
                    If m_lNoOffHon1M <> 0 Then
                        dHonNy = m_lNoOffHon1M
                    Else
                        dHonNy = m_lNoOffHonM
                    End If
                End If

                dArbtid = 0
            End If
        Else
            'Zoom-Til fast tabell
            lblHonTekst.Text = "Honorar"
            ' Fixed price types hide all hourly controls. When none of options 1 to 4 is checked,
            ' dHonNy stays 0.
            chkTilleggSpesialist.Visible = False
            cboTimeTillegg.Visible = False
            Line4.Visible = False
            Line5.Visible = False

            Line9.Visible = False
            ' Each fixed type reads its column (H, M, L, E) from the specific set, the second set
            ' for bOpp700 and the first otherwise, and falls back to the base set on 0. Example:
            ' low price with m_lNoOffHon1L = 0 and m_lNoOffHonL = 300 gives 300.
            Select Case True
                Case optPriceType(1).Checked 'Hvis høy pris
                    dHonNy = IIf(bOpp700, m_lNoOffHon2H, m_lNoOffHon1H)
                    If dHonNy = 0 Then dHonNy = m_lNoOffHonH
                Case optPriceType(2).Checked 'Hvis medium pris
                    dHonNy = IIf(bOpp700, m_lNoOffHon2M, m_lNoOffHon1M)
                    If dHonNy = 0 Then dHonNy = m_lNoOffHonM
                Case optPriceType(3).Checked 'Hvis lav pris
                    dHonNy = IIf(bOpp700, m_lNoOffHon2L, m_lNoOffHon1L)
                    If dHonNy = 0 Then dHonNy = m_lNoOffHonL
                Case optPriceType(4).Checked 'Hvis egenandel pris
                    dHonNy = IIf(bOpp700, m_lNoOffHon2E, m_lNoOffHon1E)
                    If dHonNy = 0 Then dHonNy = m_lNoOffHonE
            End Select
            dArbtid = 0
        End If

        ' Rate selection per system. Almost every listed type reads cboRef's chosen item data,
        ' type 7 reads cboRefOrto, and from 2010 type 27 is fixed at 75. A type missing from its
        ' system's list leaves iRefusjon at 0. Example: type 28 reads cboRef under IS2013 but
        ' stays 0 under IS2012.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2007, 0
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    ' IS2007 and the unset system 0 know types 0 to 12. Types 1 and 2 appear only
                    ' here.
                    Case 1, 11, 12
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9, 10
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 2, 13
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 6
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        ' Type 7 is the only type that reads cboRefOrto, the list VisNoTrRef shows
                        ' for coverage 7.
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    Case 8
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2008
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    ' IS2008 adds types 16 to 24. Types 1, 2, 6 and 8 are no longer listed, so
                    ' they leave the rate at 0.
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24 '2009 er lagt til 19, 20, 21, 22 og 24
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfed enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2009
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    ' IS2009 adds 25 and 26 to the lists of 2008.
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24, 26
                        'refusjon overfoert enhet avh. av frikort
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfoert enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23, 25
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15
                        'disse er ulike (ref enhet avh. av frikort)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2010
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24, 26
                        'refusjon overfoert enhet avh. av frikort
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfoert enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23, 25
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15
                        'disse er ulike (ref enhet avh. av frikort)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    ' From 2010 type 27 gets the fixed rate 75 whatever the refund list shows.
                    ' This is the same offset LagreNorsk15 adds when storing type 27 as 16.
                    Case 27
                        iRefusjon = 75 'Takst 1369
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2011
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24, 26
                        'refusjon overfoert enhet avh. av frikort
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfoert enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23, 25
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15
                        'disse er ulike (ref enhet avh. av frikort)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    Case 27
                        iRefusjon = 75 'Takst 1369
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2012
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24, 26
                        'refusjon overfoert enhet avh. av frikort
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfoert enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23, 25
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15
                        'disse er ulike (ref enhet avh. av frikort)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    Case 27
                        iRefusjon = 75 'Takst 1369
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2013
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    ' Only IS2013 lists type 28. In later systems a type 28 line keeps rate 0.
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24, 26, 28
                        'refusjon overfoert enhet avh. av frikort
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfoert enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23, 25
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15
                        'disse er ulike (ref enhet avh. av frikort)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    Case 27
                        iRefusjon = 75 'Takst 1369
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2014
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24, 26
                        'refusjon overfoert enhet avh. av frikort
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfoert enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23, 25
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    ' From 2014 type 29 joins the 3, 14, 15 group.
                    Case 3, 14, 15, 29
                        'disse er ulike (ref enhet avh. av frikort)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    Case 27
                        iRefusjon = 75 'Takst 1369
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2015
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24, 26
                        'refusjon overfoert enhet avh. av frikort
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfoert enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23, 25
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15, 29
                        'disse er ulike (ref enhet avh. av frikort)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    Case 27
                        iRefusjon = 75 'Takst 1369
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2016
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24, 26
                        'refusjon overfoert enhet avh. av frikort
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfoert enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23, 25
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15, 29
                        'disse er ulike (ref enhet avh. av frikort)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    Case 27
                        iRefusjon = 75 'Takst 1369
                End Select
            ' IS2017 to IS2024 share one table, which is the same as the tables of 2014 to 2016.
            Case Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018, Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24, 26
                        'refusjon overfoert enhet avh. av frikort
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfoert enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23, 25
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15, 29
                        'disse er ulike (ref enhet avh. av frikort)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    Case 27
                        iRefusjon = 75 'Takst 1369
                End Select
            ' 2025 and 2026 use the same table again.
            Case Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                Select Case m_lNoRefType
                    Case 0
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 11, 12, 16, 18, 19, 20, 21, 22, 24, 26
                        'refusjon overfoert enhet avh. av frikort
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 9 'Refusjon overfoert enhet.(2004-01-10)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 17, 23, 25
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 3, 14, 15, 29
                        'disse er ulike (ref enhet avh. av frikort)
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 4
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 5
                        iRefusjon = VB6.GetItemData(cboRef, cboRef.SelectedIndex)
                    Case 7
                        iRefusjon = VB6.GetItemData(cboRefOrto, cboRefOrto.SelectedIndex)
                    Case 27
                        iRefusjon = 75 'Takst 1369
                End Select
        End Select



        ' The hourly fee is kept for LagreNorsk15 before any halving or capping. It is 0 for fixed
        ' price types and for the hourly option without an hourly fee.
        m_lNoOffTimeTakst = dArbtid

        ' The refund base is m_lNoOffRef1 when positive, else m_lNoOffRef. It is capped at the fee
        ' so the refund cannot exceed it. Example: base 800 against fee 600 gives 600.
        If m_lNoOffRef1 > 0 Then
            ref = m_lNoOffRef1
        Else
            ref = m_lNoOffRef
        End If

        If ref > dHonNy Then ref = dHonNy

        'sjekk av arbeidstid
        If chkNoArbTid.CheckState = 1 Then
            ' With the working-time box checked, fee and refund each gain
            ' Norsk.SettNoTilleggArbTid of their own value, after the cap. VisNoTrRef shows this
            ' box only for IS2007 and the unset system.
            dHonNy += Norsk.SettNoTilleggArbTid(dHonNy)
            ref += Norsk.SettNoTilleggArbTid(ref)
        End If

        'Delkorrigering(refusjon)
        Select Case InsuranceSystem
            ' Partial correction. For listed types, rate 6 halves both fee and refund. A checked
            ' frikort sets m_bFrikort and raises the refund to the whole fee, so the patient share
            ' becomes 0. Types not listed leave m_bFrikort as an earlier call set it. Example:
            ' IS2007 type 1, fee 600, refund 400, rate 6 gives 300 and 200, and with frikort the
            ' refund becomes 300.
            Case Norsk.OpusNInsuranceSystem.IS2007, 0
                Select Case m_lNoRefType
                    Case 1, 9, 10, 11, 12  'Foerstegangsbehandling, rotfyllinger, rotfiksjon
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If

                End Select
            Case Norsk.OpusNInsuranceSystem.IS2008
                Select Case m_lNoRefType
                    ' From 2008 the consultation and journal types in the first list only take
                    ' frikort, without halving. The treatment types in the second list take both.
                    Case 3, 4, 5, 14, 15, 17, 23 'Kons, journalopptak, avanserte undersøkelser
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 9, 11, 12, 16, 18, 19, 20, 21, 22, 24 '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                End Select

            Case Norsk.OpusNInsuranceSystem.IS2009
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 17, 23, 25 'Kons, journalopptak, avanserte undersøkelser
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 9, 11, 12, 16, 18, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If

                End Select

            Case Norsk.OpusNInsuranceSystem.IS2010
                Select Case m_lNoRefType
                    ' From 2010 types 16 and 27 move into the frikort-only group.
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 25, 27 'Kons, journalopptak, avanserte undersøkelser
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 9, 11, 12, 18, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                End Select

            Case Norsk.OpusNInsuranceSystem.IS2011
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 25, 27 'Kons, journalopptak, avanserte undersøkelser
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 9, 11, 12, 18, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                End Select

            Case Norsk.OpusNInsuranceSystem.IS2012
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 25, 27 'Kons, journalopptak, avanserte undersøkelser, endret alder 2012
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 9, 11, 12, 18, 19, 20, 21, 22, 24, 26 'Endret alder 2012
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                End Select

            Case Norsk.OpusNInsuranceSystem.IS2013
                Select Case m_lNoRefType
                    ' 2013 moves type 24 into the frikort-only group and adds 28 to the halving
                    ' group.
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27 'Kons, journalopptak, avanserte undersøkelser, Endret alder til 25 år
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 9, 11, 12, 18, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                End Select

            Case Norsk.OpusNInsuranceSystem.IS2014
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29 'Kons, journalopptak, avanserte undersøkelser, Endret alder til 25 år
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    ' From 2014 type 12 leaves the shared group and gets its own case by tariff.
                    Case 9, 11, 18, 19, 20, 21, 22, 26  '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    ' For periodontal tariffs 705 to 707, rate 6 still halves and frikort still
                    ' sets m_bFrikort, but the refund is not raised to the fee. Other type 12
                    ' tariffs behave like the group above. Example: fee 800, refund 500, frikort:
                    ' periodontal keeps refund 500, other tariffs get 800.
                    Case 12
                        Select Case TakstNr
                            Case "705", "706", "707" 'periodontal
                                If iRefusjon = 6 Then
                                    dHonNy = dHonNy * 50 / 100
                                    ref = ref * 50 / 100
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                Else
                                    m_bFrikort = False
                                End If
                            Case Else
                                If iRefusjon = 6 Then
                                    dHonNy = dHonNy * 50 / 100
                                    ref = ref * 50 / 100
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                    ref = dHonNy
                                Else
                                    m_bFrikort = False
                                End If
                        End Select

                End Select

            Case Norsk.OpusNInsuranceSystem.IS2015
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29 'Kons, journalopptak, avanserte undersøkelser
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 9, 11, 18, 19, 20, 21, 22, 26  '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 12
                        Select Case TakstNr
                            Case "705", "706", "707" 'periodontal
                                If iRefusjon = 6 Then
                                    dHonNy = dHonNy * 50 / 100
                                    ref = ref * 50 / 100
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                Else
                                    m_bFrikort = False
                                End If
                            Case Else
                                If iRefusjon = 6 Then
                                    dHonNy = dHonNy * 50 / 100
                                    ref = ref * 50 / 100
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                    ref = dHonNy
                                Else
                                    m_bFrikort = False
                                End If
                        End Select

                End Select

            Case Norsk.OpusNInsuranceSystem.IS2016
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29 'Kons, journalopptak, avanserte undersøkelser
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    ' From 2016 types 11 and 18 keep halving plus frikort.
                    Case 11, 18
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                        'alle er halve
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    ' From 2016 types 9, 19 to 22 and 26 still halve at rate 6 but ignore the
                    ' frikort box and leave m_bFrikort unchanged.
                    Case 9, 19, 20, 21, 22, 26  '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = dHonNy * 50 / 100
                            ref = ref * 50 / 100
                        End If
                    Case 12
                        Select Case TakstNr
                            Case "705", "706", "707" 'periodontal
                                If iRefusjon = 6 Then
                                    dHonNy = dHonNy * 50 / 100
                                    ref = ref * 50 / 100
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                Else
                                    m_bFrikort = False
                                End If
                            Case Else
                                If iRefusjon = 6 Then
                                    dHonNy = dHonNy * 50 / 100
                                    ref = ref * 50 / 100
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                    ref = dHonNy
                                Else
                                    m_bFrikort = False
                                End If
                        End Select

                End Select
            Case Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29 'Kons, journalopptak, avanserte undersøkelser
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 11, 18
                        If iRefusjon = 6 Then
                            ' 2017 and 2018 halve with Math.Floor, so odd amounts round down.
                            ' Example: 1235 becomes 617 where the older systems gave 617.5.
                            dHonNy = Math.Floor(dHonNy / 2)
                            ref = Math.Floor(ref / 2)
                        End If
                        'alle er halve
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 9, 19, 20, 21, 22, 26  '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = Math.Floor(dHonNy / 2)
                            ref = Math.Floor(ref / 2)
                        End If
                    Case 12
                        Select Case TakstNr
                            Case "705", "706", "707" 'periodontal
                                If iRefusjon = 6 Then
                                    dHonNy = Math.Floor(dHonNy / 2)
                                    ref = Math.Floor(ref / 2)
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                Else
                                    m_bFrikort = False
                                End If
                            Case Else
                                If iRefusjon = 6 Then
                                    dHonNy = Math.Floor(dHonNy / 2)
                                    ref = Math.Floor(ref / 2)
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                    ref = dHonNy
                                Else
                                    m_bFrikort = False
                                End If
                        End Select

                End Select

            Case Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29 'Kons, journalopptak, avanserte undersøkelser
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 11, 18
                        If iRefusjon = 6 Then
                            ' From 2019 types 11 and 18 halve Hon_ and Ref_ instead of the running
                            ' fee and refund. Any cap or working-time supplement applied so far is
                            ' therefore not carried into the result. Example: Hon_ 1235 gives 617.
                            dHonNy = Math.Floor(Hon_ / 2)
                            ref = Math.Floor(Ref_ / 2)
                        End If
                        'alle er halve
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 9, 19, 20, 21, 22, 26  '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = Math.Floor(dHonNy / 2)
                            ref = Math.Floor(ref / 2)
                        End If
                    Case 12
                        Select Case TakstNr
                            Case "705", "706", "707" 'periodontal
                                If iRefusjon = 6 Then
                                    dHonNy = Math.Floor(dHonNy / 2)
                                    ref = Math.Floor(ref / 2)
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                Else
                                    m_bFrikort = False
                                End If
                            Case Else
                                If iRefusjon = 6 Then
                                    dHonNy = Math.Floor(dHonNy / 2)
                                    ref = Math.Floor(ref / 2)
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                    ref = dHonNy
                                Else
                                    m_bFrikort = False
                                End If
                        End Select

                End Select
            Case Norsk.OpusNInsuranceSystem.IS2024
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29 'Kons, journalopptak, avanserte undersøkelser
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    ' 2024 moves type 9 into the 11 and 18 case, so its halving also starts from
                    ' Hon_ and Ref_ and frikort applies to it again.
                    Case 9, 11, 18
                        If iRefusjon = 6 Then
                            dHonNy = Math.Floor(Hon_ / 2)
                            ref = Math.Floor(Ref_ / 2)
                        End If
                        'alle er halve
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 19, 20, 21, 22, 26  '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = Math.Floor(dHonNy / 2)
                            ref = Math.Floor(ref / 2)
                        End If
                    Case 12
                        Select Case TakstNr
                            Case "705", "706", "707" 'periodontal
                                If iRefusjon = 6 Then
                                    dHonNy = Math.Floor(dHonNy / 2)
                                    ref = Math.Floor(ref / 2)
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                Else
                                    m_bFrikort = False
                                End If
                            Case Else
                                If iRefusjon = 6 Then
                                    dHonNy = Math.Floor(dHonNy / 2)
                                    ref = Math.Floor(ref / 2)
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                    ref = dHonNy
                                Else
                                    m_bFrikort = False
                                End If
                        End Select
                End Select
            ' 2025 and 2026 repeat the rules of 2024.
            Case Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29 'Kons, journalopptak, avanserte undersøkelser
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 9, 11, 18
                        If iRefusjon = 6 Then
                            dHonNy = Math.Floor(Hon_ / 2)
                            ref = Math.Floor(Ref_ / 2)
                        End If
                        'alle er halve
                        If chkFrikort.Checked = True Then
                            m_bFrikort = True
                            ref = dHonNy
                        Else
                            m_bFrikort = False
                        End If
                    Case 19, 20, 21, 22, 26  '2009 er lagt til 19, 20, 21, 22 og 24
                        If iRefusjon = 6 Then
                            dHonNy = Math.Floor(dHonNy / 2)
                            ref = Math.Floor(ref / 2)
                        End If
                    Case 12
                        Select Case TakstNr
                            Case "705", "706", "707" 'periodontal
                                If iRefusjon = 6 Then
                                    dHonNy = Math.Floor(dHonNy / 2)
                                    ref = Math.Floor(ref / 2)
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                Else
                                    m_bFrikort = False
                                End If
                            Case Else
                                If iRefusjon = 6 Then
                                    dHonNy = Math.Floor(dHonNy / 2)
                                    ref = Math.Floor(ref / 2)
                                End If
                                If chkFrikort.Checked = True Then
                                    m_bFrikort = True
                                    ref = dHonNy
                                Else
                                    m_bFrikort = False
                                End If
                        End Select

                End Select
        End Select
        'END Delkorrigering

        'glatte tall

        Select Case InsuranceSystem
            ' Tariff overrides reset the fee to the line amount dHon. IS2008 tariff 424 refunds
            ' the consultation types in full, or half at rate 6. Other types get 80% of dHon; rate
            ' 6 then halves both, any other rate becomes 7, and frikort raises the refund to the
            ' fee. Example: dHon 1000, type 11, rate 2 gives fee 1000, refund 800, rate 7.
            Case Norsk.OpusNInsuranceSystem.IS2008
                If TakstNr = "424" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 17, 23 'Kons, Journalopptak, avanserte undersøkelser
                            ' For the consultation types the fee stays at the whole dHon even at
                            ' rate 6; only the refund is halved. Example: dHon 1000 gives refund
                            ' 500.
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2009
                If TakstNr = "424" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 16, 17, 23, 25 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else
                            dHonNy = dHon
                            ' 2009 and 2010 use 75% and rate 2 instead of 80% and 7. Example: dHon
                            ' 1000 gives refund 750, or 375 with fee 500 at rate 6.
                            ref = dHon / 100 * 75 'endret prosensats fra .80 til .75
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 2
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select
                ElseIf TakstNr = "314" Then
                    ' Tariff 314 applies only to types 3, 15 and 17, with the same full or half
                    ' refund. Other types keep the values from the correction step.
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2010
                If TakstNr = "424" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 16, 17, 23, 25 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else
                            dHonNy = dHon
                            ref = dHon / 100 * 75 'endret prosensats fra .80 til .75
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 2
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select
                ElseIf TakstNr = "314" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2011
                If TakstNr = "424" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 16, 17, 23, 25 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else
                            dHonNy = dHon
                            ' 2011 goes back to 80% and rate 7 for tariff 424.
                            ref = dHon / 100 * 80 'bruk av prosentsats
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select
                ElseIf TakstNr = "314" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
                ' IS2011, types 19 and 20 with the listed tariffs: the refund becomes 70% of the
                ' current fee and m_bFrikort is cleared. This runs after the frikort rule, so it
                ' wins over it. Example: fee 500 gives refund 350.
                Select Case m_lNoRefType
                    Case 19, 20
                        Select Case TakstNr
                            Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                ref = dHonNy / 100 * 70
                                m_bFrikort = False
                        End Select
                End Select

            Case Norsk.OpusNInsuranceSystem.IS2012
                ' From 2012 tariffs 423 and 504 follow the rules of 424, and 316 those of 314.
                If TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 16, 17, 23, 25 'Kons, Journalopptak, avanserte undersøkelser, endret alder 2012
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2013
                If TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If

            Case Norsk.OpusNInsuranceSystem.IS2014
                If TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 29 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2015
                If TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 29 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2016
                If TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 29 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018 'Norsk.OpusNInsuranceSystem.IS2017 til IS2018
                If TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 29 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020
                If TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 29 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2021
                If TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        ' From 2021 types 7 and 18 join the full-refund group for tariffs 423 and
                        ' 504.
                        Case 3, 4, 5, 7, 14, 15, 16, 17, 18, 23, 24, 25, 29 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2022
                ' From 2022 tariff 613 with type 7 refunds the whole line amount, without a rate
                ' or frikort rule. Other types of tariff 613 keep the corrected values.
                If TakstNr = "613" Then
                    Select Case m_lNoRefType 'Fotopning per bildeance
                        Case 7 'Fotopning per bildeance
                            dHonNy = dHon
                            ref = dHon
                    End Select

                ElseIf TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 7, 14, 15, 16, 17, 18, 23, 24, 25, 29 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2023
                If TakstNr = "613" Then
                    Select Case m_lNoRefType 'Fotopning per bildeance
                        Case 7 'Fotopning per bildeance
                            dHonNy = dHon
                            ref = dHon
                    End Select

                ElseIf TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 7, 14, 15, 16, 17, 18, 23, 24, 25, 29 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2024
                If TakstNr = "613" Then
                    Select Case m_lNoRefType 'Fotopning per bildeance
                        Case 7 'Fotopning per bildeance
                            dHonNy = dHon
                            ref = dHon
                    End Select

                ElseIf TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 7, 14, 15, 16, 17, 18, 23, 24, 25, 29 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
            Case Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                If TakstNr = "613" Then
                    Select Case m_lNoRefType 'Fotopning per bildeance
                        Case 7 'Fotopning per bildeance
                            dHonNy = dHon
                            ref = dHon
                    End Select

                ElseIf TakstNr = "423" Or TakstNr = "504" Then
                    Select Case m_lNoRefType
                        Case 3, 4, 5, 7, 14, 15, 16, 17, 18, 23, 24, 25, 29 'Kons, Journalopptak, avanserte undersøkelser, endret alder til 25 år
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                        Case Else 'Bittspltlll
                            dHonNy = dHon
                            ref = dHon / 100 * 80
                            If iRefusjon = 6 Then
                                dHonNy = dHonNy * 50 / 100
                                ref = ref * 50 / 100
                            Else
                                iRefusjon = 7
                            End If
                            If chkFrikort.Checked = True Then
                                m_bFrikort = True
                                ref = dHonNy
                            Else
                                m_bFrikort = False
                            End If
                    End Select

                ElseIf TakstNr = "316" Then
                    Select Case m_lNoRefType 'Utvidet undersøkelse
                        Case 3, 15, 17 'Kons, Journalopptak, avanserte undersøkelser
                            dHonNy = dHon
                            If iRefusjon = 6 Then
                                ref = dHon * 50 / 100
                            Else
                                dHonNy = dHon
                                ref = dHon
                            End If
                    End Select
                End If
        End Select

        'gir ikke frikort på delbertalinger
        If chkBrukFulltHon.Checked Then
            ' chkBrukFulltHon restores the fee to the line amount after all the rules above, but
            ' the refund keeps its corrected value.
            dHonNy = dHon
        End If

        ' lblHon shows the fee. Option Strict Off lets the Double be assigned to Text through
        ' implicit conversion.
        lblHon.Text = dHonNy

        ' For systems whose value is 201901 or more, types 24 and 29 at rate 6 show half the fee,
        ' rounded down. dHonNy itself stays whole, so the refund functions below still receive the
        ' whole fee.
        If InsuranceSystem >= 201901 Then
            Select Case m_lNoRefType
                Case 24, 29
                    If iRefusjon = 6 Then
                        lblHon.Text = Math.Floor(dHonNy / 2)
                    End If
            End Select
        End If

        Select Case (InsuranceSystem)
            Case Norsk.OpusNInsuranceSystem.IS2009,
                Norsk.OpusNInsuranceSystem.IS2010,
                Norsk.OpusNInsuranceSystem.IS2011,
                Norsk.OpusNInsuranceSystem.IS2012
                ' The refund label comes from the system's Norsk.SettNoRef* function, with dHonNy
                ' passed as both fee arguments. Systems outside the list, such as 2007, 2008 and
                ' 0, use SettNoRef. The same functions run again near the end with dHon as the
                ' first fee.
                lblRef.Text = Norsk.SettNoRef09(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2013
                lblRef.Text = Norsk.SettNoRef13(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2014
                lblRef.Text = Norsk.SettNoRef14(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2015
                lblRef.Text = Norsk.SettNoRef15(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2016
                lblRef.Text = Norsk.SettNoRef16(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2017
                lblRef.Text = Norsk.SettNoRef17(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2018
                lblRef.Text = Norsk.SettNoRef18(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2019
                lblRef.Text = Norsk.SettNoRef19(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2020
                lblRef.Text = Norsk.SettNoRef20(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2021
                lblRef.Text = Norsk.SettNoRef21(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2022
                lblRef.Text = Norsk.SettNoRef22(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2023
                lblRef.Text = Norsk.SettNoRef23(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2024
                lblRef.Text = Norsk.SettNoRef24(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2025
                lblRef.Text = Norsk.SettNoRef25(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2026
                lblRef.Text = Norsk.SettNoRef26(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
            Case Else
                lblRef.Text = Norsk.SettNoRef(m_lNoRefType, dHonNy, dHonNy, ref, iRefusjon, PasProsent)
        End Select

        ' The patient share is fee label minus refund label, read back with Val. The per-system
        ' block below then replaces it for the types where the patient pays nothing.
        lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)

        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2007
                lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)

            Case Norsk.OpusNInsuranceSystem.IS2008
                If TakstNr = "424" Then
                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23 'Kons
                            If TakstNr <> "424" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If

                        ' In 2008 these coverage codes get share 0 whatever the tariff.
                        Case 9, 16, 19, 20, 21, 22, 24 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 19, 20, 21, 22, 24 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                End If
                ' In 2008 and 2009 the consultation types at rate 6 show half the fee label with
                ' share 0, while the refund label stays as computed. Example: label 600 becomes
                ' 300.
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 17, 23 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = lblHon.Text / 2
                            lblEgen.Text = Val(0)
                        End If
                End Select

            Case Norsk.OpusNInsuranceSystem.IS2009
                If TakstNr = "424" Then
                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 25 'Kons
                            If TakstNr <> "424" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If

                        Case 9, 16, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                End If
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 17, 23 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = lblHon.Text / 2
                            lblEgen.Text = Val(0)
                        End If
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2010
                If TakstNr = "424" Then
                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 25 'Kons
                            If TakstNr <> "424" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If

                        Case 9, 16, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                End If
                Select Case m_lNoRefType
                    ' From 2010 types 16 and 27 are also halved here.
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = lblHon.Text / 2
                            lblEgen.Text = Val(0)
                        End If
                End Select

            Case Norsk.OpusNInsuranceSystem.IS2011
                If TakstNr = "424" Then
                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 25 'Kons
                            If TakstNr <> "424" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If

                        Case 9, 16, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                End If
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            ' From 2011 the halved fee label is Hon_ / 2 instead of half the
                            ' label, so a label changed by the rules above is replaced.
                            lblHon.Text = Hon_ / 2
                            lblEgen.Text = Val(0)
                        End If
                End Select
            ' From 2012 the codes in the first lists apply to tariffs 423 and 504, and the Else
            ' branch covers every other tariff.
            Case Norsk.OpusNInsuranceSystem.IS2012
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                If TakstNr = "423" Or TakstNr = "504" Then

                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 25 'Kons
                            If TakstNr <> "423" And TakstNr <> "504" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If

                        Case 9, 16, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 19, 20, 21, 22, 24, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        ' For coverage 12 only the periodontal tariffs 705 to 707 get share 0.
                        ' Other type 12 tariffs keep the share from the subtraction above, because
                        ' the inner Select has no Else.
                        Case 12
                            Select Case TakstNr
                                Case "705", "706", "707" 'periodontal
                                    lblEgen.Text = Val(0)
                            End Select
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                End If
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = Hon_ / 2
                            lblEgen.Text = Val(0)
                        End If
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2013
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                If TakstNr = "423" Or TakstNr = "504" Then

                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 24, 25 'Kons
                            If TakstNr <> "423" And TakstNr <> "504" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If

                        Case 9, 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case 12
                            Select Case TakstNr
                                Case "705", "706", "707" 'periodontal
                                    lblEgen.Text = Val(0)
                            End Select
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                End If
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = Hon_ / 2
                            lblEgen.Text = Val(0)
                        End If
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2014
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                If TakstNr = "423" Or TakstNr = "504" Then

                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 24, 25 'Kons
                            If TakstNr <> "423" And TakstNr <> "504" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If

                        Case 9, 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case 12
                            Select Case TakstNr
                                Case "705", "706", "707" 'periodontal
                                    lblEgen.Text = Val(0)
                            End Select
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                End If
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = Hon_ / 2
                            lblEgen.Text = Val(0)
                        End If
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2015
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                If TakstNr = "423" Or TakstNr = "504" Then

                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 24, 25 'Kons
                            If TakstNr <> "423" And TakstNr <> "504" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If
                        Case 9, 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case 12
                            Select Case TakstNr
                                Case "705", "706", "707" 'periodontal
                                    lblEgen.Text = Val(0)
                            End Select
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                End If
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = Hon_ / 2
                            lblEgen.Text = Val(0)
                        End If
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2016
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                If TakstNr = "423" Or TakstNr = "504" Then

                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 24, 25 'Kons
                            If TakstNr <> "423" And TakstNr <> "504" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If
                        Case 9, 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 19, 20, 21, 22, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        ' From 2016 coverage 11 gets the same periodontal rule as 12.
                        Case 11, 12
                            Select Case TakstNr
                                Case "705", "706", "707" 'periodontal
                                    lblEgen.Text = Val(0)
                            End Select
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select

                    'sett de plasser hvor pas ikke kan vere med til 0, dette har bare blitt med etter hvert og ikke alle disse er stadfeste i txer 

                    If iTannlege = 9 Or iTannlege = 19 Or iTannlege = 20 Or iTannlege = 21 Or iTannlege = 22 Or iTannlege = 26 Then
                        ' In 2016 to 2018, coverages 9, 19 to 22 and 26 of other tariffs untick
                        ' frikort, clear m_bFrikort and zero the share, and they show Ref_ as the
                        ' refund. dHonNy becomes Hon_ and the rate 3, and both feed the second
                        ' refund calculation below.
                        chkFrikort.Checked = False
                        m_bFrikort = False
                        lblEgen.Text = Val(0)
                        lblRef.Text = Ref_
                        dHonNy = Hon_
                        iRefusjon = 3
                    End If
                End If

                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = Hon_ / 2
                            lblEgen.Text = Val(0)
                        End If
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018 'Norsk.OpusNInsuranceSystem.IS2017 til IS2018
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                If TakstNr = "423" Or TakstNr = "504" Then

                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 24, 25 'Kons
                            If TakstNr <> "423" And TakstNr <> "504" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If
                        Case 9, 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 18, 19, 20, 21, 22, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case 11, 12
                            Select Case TakstNr
                                Case "705", "706", "707" 'periodontal
                                    lblEgen.Text = Val(0)
                            End Select
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select

                    'sett de plasser hvor pas ikke kan vere med til 0, dette har bare blitt med etter hvert og ikke alle disse er stadfeste i txer 

                    If iTannlege = 9 Or iTannlege = 19 Or iTannlege = 20 Or iTannlege = 21 Or iTannlege = 22 Or iTannlege = 26 Then
                        chkFrikort.Checked = False
                        m_bFrikort = False
                        lblEgen.Text = Val(0)
                        lblRef.Text = Ref_
                        dHonNy = Hon_
                        iRefusjon = 3
                    End If
                End If

                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            ' From 2017 the halved fee label is rounded down, e.g. Hon_ 735 shows
                            ' 367.
                            lblHon.Text = Math.Floor(Hon_ / 2)
                            lblEgen.Text = Val(0)
                        End If
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                If TakstNr = "423" Or TakstNr = "504" Then

                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 24, 25 'Kons
                            If TakstNr <> "423" And TakstNr <> "504" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If
                        Case 9, 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 9, 16, 18, 19, 20, 21, 22, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case 11, 12
                            Select Case TakstNr
                                Case "705", "706", "707" 'periodontal
                                    lblEgen.Text = Val(0)
                            End Select
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select

                    'sett de plasser hvor pas ikke kan vere med til 0, dette har bare blitt med etter hvert og ikke alle disse er stadfeste i txer 

                    If iTannlege = 9 Or iTannlege = 19 Or iTannlege = 20 Or iTannlege = 21 Or iTannlege = 22 Or iTannlege = 26 Then
                        ' From 2019 these coverages only untick frikort and zero the share. The
                        ' refund label, fee and rate stay as computed.
                        chkFrikort.Checked = False
                        m_bFrikort = False
                        lblEgen.Text = Val(0)
                    End If
                End If

                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = Math.Floor(Hon_ / 2)
                            lblEgen.Text = Val(0)
                        End If
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2023
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                If TakstNr = "423" Or TakstNr = "504" Then

                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 24, 25 'Kons
                            If TakstNr <> "423" And TakstNr <> "504" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If
                        ' 2023 takes coverage 9 out of the no-share lists, so its share is the
                        ' plain difference again.
                        Case 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 16, 18, 19, 20, 21, 22, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case 11, 12
                            Select Case TakstNr
                                Case "705", "706", "707" 'periodontal
                                    lblEgen.Text = Val(0)
                            End Select
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select

                    'sett de plasser hvor pas ikke kan vere med til 0, dette har bare blitt med etter hvert og ikke alle disse er stadfeste i txer 

                    If iTannlege = 19 Or iTannlege = 20 Or iTannlege = 21 Or iTannlege = 22 Or iTannlege = 26 Then
                        chkFrikort.Checked = False
                        m_bFrikort = False
                        lblEgen.Text = Val(0)
                    End If
                End If

                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = Math.Floor(Hon_ / 2)
                            lblEgen.Text = Val(0)
                        End If
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2024
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                If TakstNr = "423" Or TakstNr = "504" Then

                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 24, 25 'Kons
                            If TakstNr <> "423" And TakstNr <> "504" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If
                        Case 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        ' From 2024 coverage 7 of other tariffs has share 0.
                        Case 7, 16, 18, 19, 20, 21, 22, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case 11, 12
                            Select Case TakstNr
                                Case "705", "706", "707" 'periodontal
                                    lblEgen.Text = Val(0)
                            End Select
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select

                    'sett de plasser hvor pas ikke kan vere med til 0, dette har bare blitt med etter hvert og ikke alle disse er stadfeste i txer 

                    If iTannlege = 19 Or iTannlege = 20 Or iTannlege = 21 Or iTannlege = 22 Or iTannlege = 26 Then
                        chkFrikort.Checked = False
                        m_bFrikort = False
                        lblEgen.Text = Val(0)
                    End If
                End If

                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = Math.Floor(Hon_ / 2)
                            lblEgen.Text = Val(0)
                        End If
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                If TakstNr = "423" Or TakstNr = "504" Then

                    Select Case iTannlege
                        Case 3, 4, 5, 14, 15, 17, 23, 24, 25 'Kons
                            If TakstNr <> "423" And TakstNr <> "504" Then
                                lblEgen.Text = Val(0)
                                lblRef.Text = dHon
                                dHonNy = dHon
                                iRefusjon = 3
                            Else
                                lblEgen.Text = Val(0)
                            End If
                        Case 16, 19, 20, 21, 22, 26, 28 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select
                Else
                    Select Case iTannlege
                        Case 7, 16, 18, 19, 20, 21, 22, 26 '2009 er lagt til 19, 20, 21, 22 og 24
                            lblEgen.Text = Val(0)
                        Case 11, 12
                            Select Case TakstNr
                                Case "705", "706", "707" 'periodontal
                                    lblEgen.Text = Val(0)
                            End Select
                        Case Else
                            lblEgen.Text = Val(lblHon.Text) - Val(lblRef.Text)
                    End Select

                    'sett de plasser hvor pas ikke kan vere med til 0, dette har bare blitt med etter hvert og ikke alle disse er stadfeste i txer 

                    If iTannlege = 19 Or iTannlege = 20 Or iTannlege = 21 Or iTannlege = 22 Or iTannlege = 26 Then
                        chkFrikort.Checked = False
                        m_bFrikort = False
                        lblEgen.Text = Val(0)
                    End If
                End If

                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 27 'journalopptak vanlig undersøkelse
                        If iRefusjon = 6 Then
                            lblHon.Text = Math.Floor(Hon_ / 2)
                            lblEgen.Text = Val(0)
                        End If
                End Select


        End Select

        'vis pasientdel!


        If (dHon = 0) Then

            ' With a zero line amount the three amount boxes are emptied and pricing stops, after
            ' the labels were set. LagreNorsk15 then stores null in FKHon, FKHon1 and FKHon2,
            ' because the boxes are not numeric.
            txtDKdanmark.Text = ""
            txtDKSFU.Text = ""
            txtPat.Text = ""
            Exit Sub
        End If


        ' And binds tighter than Or, so this reads as optPriceType(0) And a coverage entry past the
        ' first one And ((bOpp700 And m_lNoOffTimeHon2 > 0) Or m_lNoOffTimeHon1 > 0 Or
        ' m_lNoOffTimeHon > 0). Like the hourly branch above, it looks at cboDekning.
        If (optPriceType(0).Checked And cboDekning.SelectedIndex > 0 And (bOpp700 And m_lNoOffTimeHon2 > 0 Or m_lNoOffTimeHon1 > 0 Or m_lNoOffTimeHon > 0)) Then
            ' In hourly pricing the fee becomes minutes/60 times the hourly fee, rounded by
            ' Math.Round to the nearest even whole number. Example: 45 minutes at 1000 gives 750,
            ' and 30 minutes at 1001 gives 500 (500.5 rounds to even). Without a selected lstHon
            ' entry or numeric minutes the fee is 0.
            If (lstHon.SelectedIndex > -1) And IsNumeric(txtMin.Text) Then
                dHonNy = System.Math.Round(CInt(txtMin.Text) / 60 * dHonNy)
            Else
                dHonNy = 0
            End If
        End If

        Select Case (InsuranceSystem)
            Case Norsk.OpusNInsuranceSystem.IS2009,
                Norsk.OpusNInsuranceSystem.IS2010,
                Norsk.OpusNInsuranceSystem.IS2011,
                Norsk.OpusNInsuranceSystem.IS2012
                ' Second refund pass: the same system function, now given the line amount dHon as
                ' the first fee and the timed or corrected fee as the second. Its result replaces
                ' ref before the caps.
                ref = Norsk.SettNoRef09(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2013
                ref = Norsk.SettNoRef13(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2014
                ref = Norsk.SettNoRef14(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2015
                ref = Norsk.SettNoRef15(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2016
                ref = Norsk.SettNoRef16(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2017
                ref = Norsk.SettNoRef17(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2018
                ref = Norsk.SettNoRef18(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2019
                ref = Norsk.SettNoRef19(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2020
                ref = Norsk.SettNoRef20(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2021
                ref = Norsk.SettNoRef21(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2022
                ref = Norsk.SettNoRef22(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2023
                ref = Norsk.SettNoRef23(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2024
                ref = Norsk.SettNoRef24(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2025
                ref = Norsk.SettNoRef25(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Norsk.OpusNInsuranceSystem.IS2026
                ref = Norsk.SettNoRef26(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
            Case Else
                ref = Norsk.SettNoRef(m_lNoRefType, dHon, dHonNy, ref, iRefusjon, PasProsent)
        End Select

        ' Fee and refund are capped at the line amount. Example: 750 minutes-based fee with dHon
        ' 600 gives 600.
        If dHonNy > dHon Then dHonNy = dHon
        If ref > dHon Then ref = dHon

        ' The patient amount is whatever the refund leaves of the line amount. Example: dHon 1000,
        ' refund 800 gives 200.
        Pas = dHon - ref

        ' The fee box txtDKdanmark, stored by LagreNorsk15 as FKHon2, shows the fee when positive
        ' and is empty otherwise. Consultation types at rate 6 with tariffs other than 424 (from
        ' 2012, other than 423 and 504) are halved instead.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2008
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 17, 23
                        If TakstNr <> "424" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                ' In 2008 and 2009 only the shown fee is halved. The refund and
                                ' patient amount keep their values. Example: 600 shows 300.
                                dHonNy = dHonNy / 2
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select
            Case Norsk.OpusNInsuranceSystem.IS2009
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 17, 23, 25
                        If TakstNr <> "424" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                dHonNy = dHonNy / 2
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select

            Case Norsk.OpusNInsuranceSystem.IS2010
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 25, 27
                        If TakstNr <> "424" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                ' From 2010 both fee and refund become Hon_ / 2, capped at dHon,
                                ' and the patient amount is recomputed. Example: Hon_ 700, dHon
                                ' 1000 gives 350, 350 and patient 650. Hon_ 2500 gives 1000 each
                                ' and patient 0.
                                dHonNy = Hon_ / 2
                                ref = Hon_ / 2
                                If ref > dHon Then ref = dHon 'tilanke på frikort
                                If dHonNy > dHon Then dHonNy = dHon
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                Pas = dHon - ref

                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select

            Case Norsk.OpusNInsuranceSystem.IS2011
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 25, 27
                        If TakstNr <> "424" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                dHonNy = Hon_ / 2
                                ref = Hon_ / 2
                                If ref > dHon Then ref = dHon 'tilanke på frikort
                                If dHonNy > dHon Then dHonNy = dHon
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                Pas = dHon - ref

                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select
            Case Norsk.OpusNInsuranceSystem.IS2012
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 25, 27
                        'bitespint - invisjon denne beregningen er for bitespint - bridge

                        If TakstNr <> "423" And TakstNr <> "504" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                dHonNy = Hon_ / 2
                                ref = Hon_ / 2
                                If ref > dHon Then ref = dHon 'tilanke på frikort
                                If dHonNy > dHon Then dHonNy = dHon
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                Pas = dHon - ref

                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select
            Case Norsk.OpusNInsuranceSystem.IS2013
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27
                        'bitespint - invisjon denne beregningen er for bitespint - bridge

                        If TakstNr <> "423" And TakstNr <> "504" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                dHonNy = Hon_ / 2
                                ref = Hon_ / 2
                                If ref > dHon Then ref = dHon 'tilanke på frikort
                                If dHonNy > dHon Then dHonNy = dHon
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                Pas = dHon - ref

                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select
            Case Norsk.OpusNInsuranceSystem.IS2014
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29
                        'bitespint - invisjon denne beregningen er for bitespint - bridge

                        If TakstNr <> "423" And TakstNr <> "504" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                dHonNy = Hon_ / 2
                                ref = Hon_ / 2
                                If ref > dHon Then ref = dHon 'tilanke på frikort
                                If dHonNy > dHon Then dHonNy = dHon
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                Pas = dHon - ref

                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    ' From 2014, coverage 12 halves from Hon_ at rate 6 for tariffs other than
                    ' 423, 504 and 705 to 707. Tariffs 423 and 504 fall to Case Else and show the
                    ' fee unchanged.
                    Case 12
                        Select Case True
                            Case TakstNr <> "423" And TakstNr <> "504" And TakstNr <> "705" And TakstNr <> "706" And TakstNr <> "707"
                                If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                    dHonNy = Hon_ / 2
                                    ref = Hon_ / 2
                                    If ref > dHon Then ref = dHon 'tilanke på frikort
                                    If dHonNy > dHon Then dHonNy = dHon
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                    Pas = dHon - ref

                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case TakstNr = "705", TakstNr = "706", TakstNr = "707" 'periodontal
                                If m_bFrikort Then
                                    If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                        ' Periodontal tariffs with frikort show the refund instead
                                        ' of the fee in the box; at rate 6 both come from Ref_ /
                                        ' 2. Example: Ref_ 600 gives 300. Without frikort the box
                                        ' shows the fee.
                                        dHonNy = Ref_ / 2
                                        ref = Ref_ / 2
                                        If ref > dHon Then ref = dHon 'tilanke på frikort
                                        If dHonNy > dHon Then dHonNy = dHon
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                        Pas = dHon - ref

                                    Else
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                    End If
                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End Select
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select


            Case Norsk.OpusNInsuranceSystem.IS2015
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29
                        'bitespint - invisjon denne beregningen er for bitespint - bridge

                        If TakstNr <> "423" And TakstNr <> "504" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                dHonNy = Hon_ / 2
                                ref = Hon_ / 2
                                If ref > dHon Then ref = dHon 'tilanke på frikort
                                If dHonNy > dHon Then dHonNy = dHon
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                Pas = dHon - ref

                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    Case 12
                        Select Case True
                            Case TakstNr <> "423" And TakstNr <> "504" And TakstNr <> "705" And TakstNr <> "706" And TakstNr <> "707"
                                If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                    dHonNy = Hon_ / 2
                                    ref = Hon_ / 2
                                    If ref > dHon Then ref = dHon 'tilanke på frikort
                                    If dHonNy > dHon Then dHonNy = dHon
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                    Pas = dHon - ref

                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case TakstNr = "705", TakstNr = "706", TakstNr = "707" 'periodontal
                                If m_bFrikort Then
                                    If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                        dHonNy = Ref_ / 2
                                        ref = Ref_ / 2
                                        If ref > dHon Then ref = dHon 'tilanke på frikort
                                        If dHonNy > dHon Then dHonNy = dHon
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                        Pas = dHon - ref

                                    Else
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                    End If
                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End Select
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select
            Case Norsk.OpusNInsuranceSystem.IS2016
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29
                        'bitespint - invisjon denne beregningen er for bitespint - bridge

                        If TakstNr <> "423" And TakstNr <> "504" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                dHonNy = Hon_ / 2
                                ref = Hon_ / 2
                                If ref > dHon Then ref = dHon 'tilanke på frikort
                                If dHonNy > dHon Then dHonNy = dHon
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                Pas = dHon - ref

                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    ' From 2016 coverage 11 is handled with 12.
                    Case 11, 12
                        Select Case True
                            Case TakstNr <> "423" And TakstNr <> "504" And TakstNr <> "705" And TakstNr <> "706" And TakstNr <> "707"
                                If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                    dHonNy = Hon_ / 2
                                    ref = Hon_ / 2
                                    If ref > dHon Then ref = dHon 'tilanke på frikort
                                    If dHonNy > dHon Then dHonNy = dHon
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                    Pas = dHon - ref

                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case TakstNr = "705", TakstNr = "706", TakstNr = "707" 'periodontal
                                If m_bFrikort Then
                                    If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                        dHonNy = Ref_ / 2
                                        ref = Ref_ / 2
                                        If ref > dHon Then ref = dHon 'tilanke på frikort
                                        If dHonNy > dHon Then dHonNy = dHon
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                        Pas = dHon - ref

                                    Else
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                    End If
                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End Select
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select
            Case Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29
                        'bitespint - invisjon denne beregningen er for bitespint - bridge

                        If TakstNr <> "423" And TakstNr <> "504" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                ' From 2017 the halves round down, e.g. Hon_ 735 gives 367 for fee
                                ' and refund.
                                dHonNy = Math.Floor(Hon_ / 2)
                                ref = Math.Floor(Hon_ / 2)
                                If ref > dHon Then ref = dHon 'tilanke på frikort
                                If dHonNy > dHon Then dHonNy = dHon
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                Pas = dHon - ref

                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    Case 11, 12
                        Select Case True
                            Case TakstNr <> "423" And TakstNr <> "504" And TakstNr <> "705" And TakstNr <> "706" And TakstNr <> "707"
                                If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                    dHonNy = Math.Floor(Hon_ / 2)
                                    ref = Math.Floor(Hon_ / 2)
                                    If ref > dHon Then ref = dHon 'tilanke på frikort
                                    If dHonNy > dHon Then dHonNy = dHon
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                    Pas = dHon - ref

                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case TakstNr = "705", TakstNr = "706", TakstNr = "707" 'periodontal
                                If m_bFrikort Then
                                    If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                        dHonNy = Math.Floor(Ref_ / 2)
                                        ref = Math.Floor(Ref_ / 2)
                                        If ref > dHon Then ref = dHon 'tilanke på frikort
                                        If dHonNy > dHon Then dHonNy = dHon
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                        Pas = dHon - ref

                                    Else
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                    End If
                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End Select
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select
            Case Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020,
                 Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023,
                 Norsk.OpusNInsuranceSystem.IS2024
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29
                        'bitespint - invisjon denne beregningen er for bitespint - bridge

                        If TakstNr <> "423" And TakstNr <> "504" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                dHonNy = Math.Floor(Hon_ / 2)
                                ref = Math.Floor(Hon_ / 2)
                                If ref > dHon Then ref = dHon 'tilanke på frikort
                                If dHonNy > dHon Then dHonNy = dHon
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                Pas = dHon - ref

                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    Case 11, 12
                        Select Case True
                            Case TakstNr <> "423" And TakstNr <> "504" And TakstNr <> "705" And TakstNr <> "706" And TakstNr <> "707"
                                If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                    dHonNy = Math.Floor(Hon_ / 2)
                                    ref = Math.Floor(Hon_ / 2)
                                    If ref > dHon Then ref = dHon 'tilanke på frikort
                                    If dHonNy > dHon Then dHonNy = dHon
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                    Pas = dHon - ref

                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case TakstNr = "705", TakstNr = "706", TakstNr = "707" 'periodontal
                                If m_bFrikort Then
                                    If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                        dHonNy = Math.Floor(Ref_ / 2)
                                        ref = Math.Floor(Ref_ / 2)
                                        If ref > dHon Then ref = dHon 'tilanke på frikort
                                        If dHonNy > dHon Then dHonNy = dHon
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                        Pas = dHon - ref

                                    Else
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                    End If
                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End Select
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                End Select
            Case Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                'bitespint - invisjon denne beregningen er for bitespint - bridge
                Select Case m_lNoRefType
                    Case 3, 4, 5, 14, 15, 16, 17, 23, 24, 25, 27, 29
                        'bitespint - invisjon denne beregningen er for bitespint - bridge

                        If TakstNr <> "423" And TakstNr <> "504" Then
                            If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                dHonNy = Math.Floor(Hon_ / 2)
                                ref = Math.Floor(Hon_ / 2)
                                If ref > dHon Then ref = dHon 'tilanke på frikort
                                If dHonNy > dHon Then dHonNy = dHon
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                Pas = dHon - ref

                            Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                            End If
                        Else
                            txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End If
                    Case 11, 12
                        Select Case True
                            Case TakstNr <> "423" And TakstNr <> "504" And TakstNr <> "705" And TakstNr <> "706" And TakstNr <> "707"
                                If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                    dHonNy = Math.Floor(Hon_ / 2)
                                    ref = Math.Floor(Hon_ / 2)
                                    If ref > dHon Then ref = dHon 'tilanke på frikort
                                    If dHonNy > dHon Then dHonNy = dHon
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                    Pas = dHon - ref

                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case TakstNr = "705", TakstNr = "706", TakstNr = "707" 'periodontal
                                If m_bFrikort Then
                                    If iRefusjon = 6 Then 'Kons nok kan brukes av alle tannreger, hvorfor skal ikke ob nmd6 kunne brukes
                                        dHonNy = Math.Floor(Ref_ / 2)
                                        ref = Math.Floor(Ref_ / 2)
                                        If ref > dHon Then ref = dHon 'tilanke på frikort
                                        If dHonNy > dHon Then dHonNy = dHon
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                        Pas = dHon - ref

                                    Else
                                        txtDKdanmark.Text = IIf(ref > 0, ref, "")
                                    End If
                                Else
                                    txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                                End If
                            Case Else
                                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")
                        End Select
                    Case Else
                        txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

                End Select

            Case Else
                ' 2007, 2008 before this block and the unset system show the fee without halving
                ' here.
                txtDKdanmark.Text = IIf(dHonNy > 0, dHonNy, "")

        End Select


        ' The refund box, which LagreNorsk15 stores as FKHon or FKHon1, is empty when the refund
        ' is zero or less.
        txtDKSFU.Text = IIf(ref > 0, ref, "")

        ' The patient box is filled only when the patient amount, formatted as "Standard",
        ' compares above 0; otherwise it is empty.
        txtPat.Text = IIf(Format(BNum(Pas), "Standard") > 0, Pas, "")


    End Sub

    ''' <summary>
    ''' Shows (True) or hides (False) the tariff and refund part of the form. YesNo is passed ByRef
    ''' but only read.
    ''' </summary>
    Private Sub VisNoTrRef(ByRef YesNo As Boolean)
        Dim iDekning As Short
        Dim iInsSys As Norsk.OpusNInsuranceSystem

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


            ' Both refund lists are hidden first, then at most one is shown. Coverage 7 shows
            ' cboRefOrto (only when YesNo is True) and names the refund "Stønad". Coverage 0 shows
            ' none. Any other coverage shows cboRef, or cboTid for tariff 501, regardless of
            ' YesNo.
            cboRefOrto.Visible = False
            cboRef.Visible = False

            Select Case iDekning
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
                ' The working-time box is shown for IS2007 and the unset system, and hidden for
                ' systems from 200801 up.
                Case Norsk.OpusNInsuranceSystem.IS2007, 0
                    chkNoArbTid.Visible = YesNo
                Case Is >= 200801
                    chkNoArbTid.Visible = False

            End Select
            ' Hiding also clears the tariff, the refund texts and the tooltip, and hides the
            ' hourly controls, so the next SettNoPriser starts from empty labels.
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
            VisErr(Me, ex, "frmNoEndreRefusjon.VisNoTrRef")
        End Try

    End Sub

    ' cmdFinnRefTakst and a coverage chosen without a tariff number: the public tariffs of the line's system for the
    ' coverage (the tables HentNoTrRef prices from), in a plain list; the chosen number becomes the line's tariff number,
    ' looked up and, once loaded, priced again as the refund handlers price a changed number.
    Private Sub VelgNoTrRef(ByVal refType As Integer)
        ' The query is parameterised: the system goes in as its integer value and the coverage
        ' type as InsuranceType. It returns each distinct code and name that has a rate in a price
        ' list of that system, ordered by code.
        Dim parameters As New List(Of System.Data.SqlClient.SqlParameter)
        parameters.Add(New System.Data.SqlClient.SqlParameter("@InsuranceSystem", CInt(InsuranceSystem)))
        parameters.Add(New System.Data.SqlClient.SqlParameter("@InsuranceType", refType))
        Dim ds As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT DISTINCT InsuranceCode, InsuranceName FROM PriceList, Insurance, InsuranceRatesNo WHERE PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID AND InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID AND PriceList.InsuranceSystem = @InsuranceSystem AND InsuranceType = @InsuranceType ORDER BY InsuranceCode", Nothing, parameters)
        ' Using disposes the improvised dialog and its list. The list fills the form, with one row
        ' per result in result order.
        Using f As New System.Windows.Forms.Form(), lst As New System.Windows.Forms.ListBox()
            f.Text = lblTakstNr.Text
            f.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            lst.Dock = System.Windows.Forms.DockStyle.Fill
            For Each r As DataRow In ds.Tables(0).Rows
                lst.Items.Add(CStr(r("InsuranceCode")) & " " & DataKonv.IkkeNull(r("InsuranceName")))
            Next
            ' A double click sets DialogResult to OK, which closes the modal form. Closing it any
            ' other way, or confirming with nothing selected, returns with the tariff unchanged.
            AddHandler lst.DoubleClick, Sub() f.DialogResult = System.Windows.Forms.DialogResult.OK
            f.Controls.Add(lst)
            If f.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK OrElse lst.SelectedIndex = -1 Then Exit Sub
            ' The list index equals the row index because items were added in row order.
            lblRefTakstVerdi.Text = CStr(ds.Tables(0).Rows(lst.SelectedIndex)("InsuranceCode"))
        End Using
        ' The chosen tariff is looked up, then priced again only outside startup and when the line
        ' amount tBel is numeric.
        HentNoTrRef(lblRefTakstVerdi.Text)
        If Not bStartup And IsNumeric(tBel.Text) Then SettNoPriser(CDbl(tBel.Text), BStr(lblRefTakstVerdi.Text))
    End Sub

    ' The frikort box of each system: shown for the coverage types whose refund SettNoPriser turns into frikort when it
    ' is checked; for the others it is hidden and cleared, so LagreNorsk* never writes debit "F" for them.
    Private Sub VisFrikortFor(ByVal bFrikort As Boolean)
        ' Hiding also unticks the box, so a stale tick cannot reach SettNoPriser or the debit "F".
        chkFrikort.Visible = bFrikort
        If Not bFrikort Then chkFrikort.Checked = False
    End Sub

    Private Sub VisFrikort(ByVal refType As Integer)
        ' IS2007 types with frikort: 1 and 9 to 12.
        Select Case refType
            Case 1, 9, 10, 11, 12
                VisFrikortFor(True)
            Case Else
                VisFrikortFor(False)
        End Select
    End Sub

    Private Sub VisFrikort08(ByVal refType As Norsk.OpusNRefType08)
        Select Case CInt(refType)
            ' 2008: 3 to 5, 9, 11, 12 and the range 14 to 24.
            Case 3, 4, 5, 9, 11, 12, 14 To 24
                VisFrikortFor(True)
            Case Else
                VisFrikortFor(False)
        End Select
    End Sub

    ' 2009 to 2013 (the callers pass the 2009 types for each of them): the types of the year in use.
    Private Sub VisFrikort09(ByVal refType As Norsk.OpusNRefType09)
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2009
                ' 2009 lists 3 to 5, 9, 11, 12 and 14 to 26. 2013 adds 27 and 28, and every other
                ' system passing through here adds 27 only. Example: type 28 under IS2012 hides
                ' the box.
                VisFrikortFor(Array.IndexOf(New Integer() {3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26}, CInt(refType)) >= 0)
            Case Norsk.OpusNInsuranceSystem.IS2013
                VisFrikortFor(Array.IndexOf(New Integer() {3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28}, CInt(refType)) >= 0)
            Case Else
                VisFrikortFor(Array.IndexOf(New Integer() {3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27}, CInt(refType)) >= 0)
        End Select
    End Sub

    Private Sub VisFrikort14(ByVal refType As Norsk.OpusNRefType09)
        ' 2014 replaces 28 with 29.
        VisFrikortFor(Array.IndexOf(New Integer() {3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 29}, CInt(refType)) >= 0)
    End Sub

    ' 2015 has the types of 2014; from 2016 on types 9, 19-22 and 26 have no frikort.
    Private Sub VisFrikort15(ByVal refType As Norsk.OpusNRefType15)
        ' 2015 reuses the 2014 list; the cast keeps the number and only changes the enum type.
        If InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2015 Then
            VisFrikort14(CType(CInt(refType), Norsk.OpusNRefType09))
        Else
            VisFrikortFor(Array.IndexOf(New Integer() {3, 4, 5, 11, 12, 14, 15, 16, 17, 18, 23, 24, 25, 27, 29}, CInt(refType)) >= 0)
        End If
    End Sub

    Private Sub VisFrikort24(ByVal refType As Norsk.OpusNRefType15)
        ' This list is the post-2016 one with type 9 added back, e.g. type 9 shows the box here
        ' and hides it in VisFrikort15 after 2015.
        VisFrikortFor(Array.IndexOf(New Integer() {3, 4, 5, 9, 11, 12, 14, 15, 16, 17, 18, 23, 24, 25, 27, 29}, CInt(refType)) >= 0)
    End Sub

    ' Direct settlement: none without public coverage (type 0); with coverage the box starts as the load set it
    ' (m_bDirekte: neither the worker nor the patient handles the claim).
    Private Sub VisDirekte(ByVal refType As Integer)
        ' With coverage the box is only ever ticked here, never unticked: it stays ticked if it
        ' already was, or becomes ticked when m_bDirekte is set.
        If refType = 0 Then
            chkDirekte.Checked = False
        Else
            chkDirekte.Checked = m_bDirekte Or chkDirekte.Checked
        End If
    End Sub

    ' The name of the refund amount: type 7 (orthodontics, Orto/Bitt) is a grant ("Stønad", as VisNoTrRef names its
    ' refund list), the others a refund (the designer's "Refusjon").
    Private Sub VisBelopNavn(ByVal refType As Norsk.OpusNRefType)
        ' IIf returns an Object that Option Strict Off assigns to Text.
        lblRefTekst.Text = IIf(refType = Norsk.OpusNRefType.Orto, "Stønad", "Refusjon")
    End Sub

    ' The refund rates (cboRef) of the coverage type, from the list of the line's system (Norsk.FillcboNRef*).
    Private Sub VisRefCombo(ByVal refType As Integer)
        ' Case order decides: IS2007 and None use the plain list, 2008 its own, everything from
        ' IS2019 up the 19 list, and all others the 09 list. From 2008 the tariff number and
        ' PasProsent are passed along.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2007, Norsk.OpusNInsuranceSystem.None
                FillcboNRef(cboRef, CType(refType, Norsk.OpusNRefType))
            Case Norsk.OpusNInsuranceSystem.IS2008
                FillcboNRef08(cboRef, CType(refType, Norsk.OpusNRefType08), lblRefTakstVerdi.Text, PasProsent)
            Case Is >= Norsk.OpusNInsuranceSystem.IS2019
                FillcboNRef19(cboRef, CType(refType, Norsk.OpusNRefType19), lblRefTakstVerdi.Text, PasProsent)
            Case Else
                FillcboNRef09(cboRef, CType(refType, Norsk.OpusNRefType09), lblRefTakstVerdi.Text, PasProsent)
        End Select
    End Sub

    ' The stored line shown as LagreNorsk15 writes it: the unit fee and count (Hon is their product, CodeX the count),
    ' the price type (Takst), the minutes, the tariff number (TakstIDRef), the coverage (Fordeling; 16 with Refusjon
    ' from 75 up is type 27), its refund (Refusjon), frikort/direct settlement (Debitering) and the working-time box.
    Private Sub VisData()
        With objJr.rs
            ' The count falls back to 1 when CodeX is not numeric or lies outside 1 to 99. The
            ' combo index selected is count minus 1.
            Dim iAntall As Integer = IIf(IsNumeric(.Fields("CodeX").Value), BNum(.Fields("CodeX").Value), 1)
            If iAntall < 1 Or iAntall > 99 Then iAntall = 1
            cboAntall.SelectedIndex = iAntall - 1
            ' The stored fee is the total, so the unit amount is fee divided by count. Example:
            ' Hon 900 with CodeX 3 shows 300.
            tBel.Text = CStr(BNum(.Fields("Hon").Value) / iAntall)
            ' The letter's position equals the option index. An unknown or empty letter leaves the
            ' options as they are.
            Dim iType As Integer = Array.IndexOf(New String() {"T", "H", "M", "L", "E"}, DataKonv.IkkeNull(.Fields("Takst").Value))
            If iType >= 0 Then optPriceType(iType).Checked = True
            ' The minutes are shown only when positive and present as an item of txtMin.
            If BNum(.Fields("TidsDebTid").Value) > 0 AndAlso txtMin.Items.Contains(CStr(BNum(.Fields("TidsDebTid").Value))) Then txtMin.Text = CStr(BNum(.Fields("TidsDebTid").Value))
            lblRefTakstVerdi.Text = DataKonv.IkkeNull(.Fields("TakstIDRef").Value)
            m_lNoRefTakst = lblRefTakstVerdi.Text
            Dim lRefusjon As Integer = BNum(.Fields("Refusjon").Value)
            Dim lType As Integer = BNum(.Fields("Fordeling").Value)
            ' Decodes the storage of type 27. Example: Fordeling 16 with Refusjon 77 becomes type
            ' 27 with rate 2. Fordeling 16 with Refusjon 5 stays type 16.
            If lType = 16 And lRefusjon >= 75 Then lType = 27 : lRefusjon -= 75
            ' The first coverage entry with that item data is selected. With no match the
            ' selection is left as it was.
            For i As Integer = 0 To cboDekning.Items.Count - 1
                If VB6.GetItemData(cboDekning, i) = lType Then cboDekning.SelectedIndex = i : Exit For
            Next
            ' The refund list is filled before the rate is searched so its items exist. Coverage 0
            ' skips the fill.
            If lType <> 0 Then VisRefCombo(lType)
            ' The rate is looked up in the same list VisNoTrRef shows: orthodontic for type 7,
            ' cboTid for tariff 501, cboRef otherwise.
            Dim cbo As System.Windows.Forms.ComboBox = IIf(lType = 7, cboRefOrto, IIf(lblRefTakstVerdi.Text = "501", cboTid, cboRef))
            For i As Integer = 0 To cbo.Items.Count - 1
                If VB6.GetItemData(cbo, i) = lRefusjon Then cbo.SelectedIndex = i : Exit For
            Next
            ' Frikort is restored only while its box is visible, so the VisFrikort* call for the
            ' coverage must have run first. A hidden box stays unticked.
            chkFrikort.Checked = chkFrikort.Visible And DataKonv.IkkeNull(.Fields("Debitering").Value) = "F"
            chkDirekte.Checked = DataKonv.IkkeNull(.Fields("Debitering").Value) = "D"
            ' The working-time box takes ForhojdErs only when it is visible, i.e. IS2007 and the
            ' unset system.
            If chkNoArbTid.Visible Then chkNoArbTid.Checked = DataKonv.IkkeNullBool(.Fields("ForhojdErs").Value)
        End With
    End Sub

End Class
