' Helpers for Norwegian patient records. They fill and select the application-form combo box,
' build and check-digit-validate identity numbers, infer the birth century, map a price list's
' start date to an insurance-system value, classify reference types by version, and pick a
' treatment group. The functions keep no state of their own. They read shared settings only
' through UpgradeSupport.AdoCon, for the price-list query, and UpgradeSupport.OpusLang, for the
' group rules. The combo box must be filled by FillcboNoSkjemaType before SetcboNoSkjemaType is
' used, because the setter matches against the ItemData values the filler attaches.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk
    ''' <summary>
    ''' Rebuilds the list from scratch with exactly two entries, texts from NoSoknSkjemaTekst,
    ''' carrying ItemData 2 and 4, and preselects the first, so the box never shows an empty
    ''' selection after filling.
    ''' </summary>
    Public Sub FillcboNoSkjemaType(ByRef cbo As System.Windows.Forms.ComboBox)
        With cbo
            .Items.Clear()
            .Items.Add(New VB6.ListBoxItem(NoSoknSkjemaTekst(OpusNRefType.Stonad), 2))
            .Items.Add(New VB6.ListBoxItem(NoSoknSkjemaTekst(OpusNRefType.YrkesSkade), 4))
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Selects the first item whose ItemData equals SkjemaType; if no item matches, the current
    ''' selection is left as it was.
    ''' </summary>
    Public Sub SetcboNoSkjemaType(ByVal cbo As System.Windows.Forms.ComboBox, ByVal SkjemaType As OpusNSoknSkjemaType)

        With cbo
            Dim lCounter As Integer
            For lCounter = 0 To .Items.Count - 1
                If VB6.GetItemData(cbo, lCounter) = SkjemaType Then .SelectedIndex = lCounter : Exit For
            Next lCounter
        End With


    End Sub

    ''' <summary>
    ''' Returns "DDMMYY" from the date, with "-" and PNr appended when PNr is not empty, e.g. PNr
    ''' "12345" gives "DDMMYY-12345"; a date of Date.MinValue yields "" regardless of PNr.
    ''' </summary>
    Public Function CreateNOFnr(ByVal FDato As Date, ByVal PNr As String) As String
        Dim NOFnr As String
        If FDato > Date.MinValue Then
            NOFnr = VB6.Format(FDato, "DDMMYY")
            If PNr <> "" Then NOFnr = NOFnr & "-" & PNr
            CreateNOFnr = NOFnr
        Else
            CreateNOFnr = ""
        End If
    End Function


    ''' <summary>
    ''' Returns 0 when both check digits match, 5 when the length, digits or checksum are wrong, and
    ''' 1 if a runtime error occurs; sCentury is not read.
    ''' </summary>
    Public Function CheckNOFnr(ByVal sNOFnr As String, Optional ByVal sCentury As String = "") As Short
        '26.01.2015: Ved bytte til fødselsnummer vil NOFnr nå være på 12 tegn, må ta hensynn til dette

        On Error GoTo ErrLine
        Dim lNK1 As Short
        Dim lNK2 As Short
        Dim lSiffer As Short
        Dim lTemp As Short
        Dim sSammenslaatt As String
        Dim iCenture As Short

        ' A 12-character value whose first six characters are digits is reduced to 11 by joining
        ' the first six and last five characters, which drops the seventh character, such as the
        ' "-" that CreateNOFnr inserts.
        If Len(sNOFnr) = 12 And IsNumeric(Left(sNOFnr, 6)) Then
            sSammenslaatt = Left(sNOFnr, 6) & Right(sNOFnr, 5)
            iCenture = 0
        Else
            sSammenslaatt = sNOFnr
            iCenture = 0
        End If


        If Not Len(sSammenslaatt) = 11 Then
            CheckNOFnr = 5
            Exit Function
        End If
        If Not IsNumeric(sSammenslaatt) Then
            CheckNOFnr = 5
            Exit Function
        End If
        lNK1 = 0
        lNK2 = 0
        lSiffer = 1
        ' First check digit: digits 1 to 9 are weighted 3,7,6,1,8,9,4,5,2 and summed; the largest
        ' possible sum is 405, which fits in a Short.
        Do While Mid(sSammenslaatt, lSiffer, 1) >= "0" And Mid(sSammenslaatt, lSiffer, 1) <= "9" And lSiffer < 10
            lTemp = CShort(Val(Mid(sSammenslaatt, lSiffer, 1)))
            Select Case lSiffer
                Case 1
                    lTemp = lTemp * 3
                Case 2
                    lTemp = lTemp * 7
                Case 3
                    lTemp = lTemp * 6
                Case 4
                    lTemp = lTemp * 1
                Case 5
                    lTemp = lTemp * 8
                Case 6
                    lTemp = lTemp * 9
                Case 7
                    lTemp = lTemp * 4
                Case 8
                    lTemp = lTemp * 5
                Case 9
                    lTemp = lTemp * 2
            End Select
            lNK1 = lNK1 + lTemp
            lSiffer = lSiffer + 1
        Loop
        ' Computes 11 minus the sum modulo 11. Example: sum 100 gives remainder 1, so 10, which
        ' can never equal a single digit and fails the comparison below; sum 110 gives remainder
        ' 0, so 11, which is mapped to 0.
        lNK1 = 11 - (lNK1 - 11 * (lNK1 \ 11))
        If lNK1 = 11 Then lNK1 = 0
        lSiffer = 1
        ' Second check digit: digits 1 to 10 are weighted 5,4,3,2,7,6,5,4,3,2, so the first check
        ' digit itself takes part in this sum.
        Do While Mid(sSammenslaatt, lSiffer, 1) >= "0" And Mid(sSammenslaatt, lSiffer, 1) <= "9" And lSiffer < 11
            lTemp = CShort(Val(Mid(sSammenslaatt, lSiffer, 1)))
            Select Case lSiffer
                Case 1
                    lTemp = lTemp * 5
                Case 2
                    lTemp = lTemp * 4
                Case 3
                    lTemp = lTemp * 3
                Case 4
                    lTemp = lTemp * 2
                Case 5
                    lTemp = lTemp * 7
                Case 6
                    lTemp = lTemp * 6
                Case 7
                    lTemp = lTemp * 5
                Case 8
                    lTemp = lTemp * 4
                Case 9
                    lTemp = lTemp * 3
                Case 10
                    lTemp = lTemp * 2
            End Select
            lNK2 = lNK2 + lTemp
            lSiffer = lSiffer + 1
        Loop
        lNK2 = 11 - (lNK2 - 11 * (lNK2 \ 11))
        If lNK2 = 11 Then lNK2 = 0
        ' Both computed digits must equal positions 10 and 11; iCenture is always 0 here, so a
        ' pass returns 0.
        If (lNK1 = Val(Mid(sSammenslaatt, 10, 1))) And (lNK2 = Val(Mid(sSammenslaatt, 11, 1))) Then
            CheckNOFnr = iCenture
        Else
            CheckNOFnr = 5
        End If
        Exit Function
ErrLine:
        CheckNOFnr = 1
    End Function


    ''' <summary>
    ''' Opens the price list row by its Guid and buckets its StartDate into yearly ranges, each from
    ''' 1 January up to but excluding the next 1 January.
    ''' </summary>
    Public Function GetInsuranceListStartDate(ByVal listGuid As Guid) As OpusNInsuranceSystem
        Dim rs As New ADODB.Recordset
        rs.Open("Select * From PriceList Where PriceListGuid='" + listGuid.ToString + "'", UpgradeSupport.AdoCon, 1, 3)
        ' No matching row yields IS2026, the same as a start date in 2026 or later.
        If Not rs.EOF Then
            If rs.Fields("StartDate").Value >= CDate("01.01.2008") And rs.Fields("StartDate").Value < CDate("01.01.2009") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2008
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2009") And rs.Fields("StartDate").Value < CDate("01.01.2010") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2009
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2010") And rs.Fields("StartDate").Value < CDate("01.01.2011") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2010
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2011") And rs.Fields("StartDate").Value < CDate("01.01.2012") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2011
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2012") And rs.Fields("StartDate").Value < CDate("01.01.2013") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2012
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2013") And rs.Fields("StartDate").Value < CDate("01.01.2014") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2013
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2014") And rs.Fields("StartDate").Value < CDate("01.01.2015") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2014
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2015") And rs.Fields("StartDate").Value < CDate("01.01.2016") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2015
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2016") And rs.Fields("StartDate").Value < CDate("01.01.2017") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2016
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2017") And rs.Fields("StartDate").Value < CDate("01.01.2018") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2017
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2018") And rs.Fields("StartDate").Value < CDate("01.01.2019") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2018
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2019") And rs.Fields("StartDate").Value < CDate("01.01.2020") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2019
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2020") And rs.Fields("StartDate").Value < CDate("01.01.2021") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2020
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2021") And rs.Fields("StartDate").Value < CDate("01.01.2022") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2021
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2022") And rs.Fields("StartDate").Value < CDate("01.01.2023") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2022
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2023") And rs.Fields("StartDate").Value < CDate("01.01.2024") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2023
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2024") And rs.Fields("StartDate").Value < CDate("01.01.2025") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2024
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2025") And rs.Fields("StartDate").Value < CDate("01.01.2026") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2025
            ElseIf rs.Fields("StartDate").Value >= CDate("01.01.2026") Then
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2026
            Else
                GetInsuranceListStartDate = OpusNInsuranceSystem.IS2007
            End If
        Else
            GetInsuranceListStartDate = OpusNInsuranceSystem.IS2026
        End If
        rs.Close()
    End Function

    ''' <summary>
    ''' Returns True only for PerioA, SAMK and BittF.
    ''' </summary>
    Public Function IsFrikortRef08(ByVal Ref As OpusNRefType08) As Boolean
        Select Case Ref
            Case OpusNRefType08.PerioA, OpusNRefType08.SAMK, OpusNRefType08.BittF
                IsFrikortRef08 = True
            Case Else
                IsFrikortRef08 = False
        End Select
    End Function

    ''' <summary>
    ''' Same as the 2008 check but also accepts PerioB; TakstNr is not read.
    ''' </summary>
    Public Function IsFrikortRef09(ByVal Ref As OpusNRefType09, Optional ByVal TakstNr As String = "") As Boolean
        Select Case Ref
            Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.BittF
                IsFrikortRef09 = True
            Case Else
                IsFrikortRef09 = False
        End Select
    End Function

    ''' <summary>
    ''' Like IsFrikortRef09 without PerioB, so PerioB is rejected here.
    ''' </summary>
    Public Function IsFrikortRef14(ByVal Ref As OpusNRefType09, Optional ByVal TakstNr As String = "") As Boolean
        Select Case Ref
            Case OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.BittF
                IsFrikortRef14 = True
            Case Else
                IsFrikortRef14 = False
        End Select
    End Function




    Public Function IsHonRef08(ByVal Ref As OpusNRefType08) As Boolean
        'Brukes av honorarsystemet for å sjekke om det er Honorar
        Select Case Ref
            ' The raw value 25 is matched alongside the named members.
            Case OpusNRefType08.SMT, OpusNRefType08.Yrkesskade, OpusNRefType08.Krigspensjon, OpusNRefType08.Bitt, OpusNRefType08.IB, OpusNRefType08.Kreft, OpusNRefType08.TUF, OpusNRefType08.LKGSpalte, OpusNRefType08.TannskadeB, 25
                IsHonRef08 = True
            Case Else
                IsHonRef08 = False
        End Select
    End Function

    Public Function IsHonRef09(ByVal Ref As OpusNRefType09) As Boolean
        'Brukes av honorarsystemet for å sjekke om det er Honorar
        Select Case Ref
            ' Adds ErklYrkesskade to the set that IsHonRef08 names.
            Case OpusNRefType09.SMT, OpusNRefType09.Yrkesskade, OpusNRefType09.Krigspensjon, OpusNRefType09.Bitt, OpusNRefType09.IB, OpusNRefType09.Kreft, OpusNRefType09.TUF, OpusNRefType09.LKGSpalte, OpusNRefType09.TannskadeB, _
            OpusNRefType09.ErklYrkesskade
                IsHonRef09 = True
            Case Else
                IsHonRef09 = False
        End Select
    End Function

    Public Function IsHonRef10(ByVal Ref As OpusNRefType10) As Boolean
        'Brukes av honorarsystemet for å sjekke om det er Honorar
        Select Case Ref
            ' The 2010 set adds TUFKjort to the 2009 members.
            Case OpusNRefType10.sMT, OpusNRefType10.YrkesSkade, OpusNRefType10.Krigspensjon, OpusNRefType10.Bitt, OpusNRefType10.IB, OpusNRefType10.Kreft, OpusNRefType10.TUF, OpusNRefType10.LKGSpalte, OpusNRefType10.TannskadeB, OpusNRefType10.ErklYrkesskade, OpusNRefType10.TUFKjort
                IsHonRef10 = True
            Case Else
                IsHonRef10 = False
        End Select
    End Function

    Public Function IsHonRef13(ByVal Ref As OpusNRefType13) As Boolean
        'Brukes av honorarsystemet for å sjekke om det er Honorar
        Select Case Ref
            ' The 2013 set adds US75år to the 2010 members.
            Case OpusNRefType13.sMT, OpusNRefType13.YrkesSkade, OpusNRefType13.Krigspensjon, OpusNRefType13.Bitt, OpusNRefType13.IB, OpusNRefType13.Kreft, OpusNRefType13.TUF, OpusNRefType13.LKGSpalte, OpusNRefType13.TannskadeB, OpusNRefType13.ErklYrkesskade, OpusNRefType13.TUFKjort, OpusNRefType13.US75år
                IsHonRef13 = True
            Case Else
                IsHonRef13 = False
        End Select
    End Function


    ''' <summary>
    ''' Joins date and person number and returns "19" unless the 11-digit result matches one of the
    ''' two rules below; non-numeric or wrong-length input keeps "19".
    ''' </summary>
    Public Function CenturyFromNoFNr(ByVal sFDato As String, ByVal sPersNr As String) As String
        '********************************************************************************************
        On Error GoTo ErrLine
        Const CDEFCERTURY = "19"
        Dim lPersNr As Short
        Dim lMonth As Short
        Dim sNOFnr As String

        sNOFnr = sFDato & sPersNr

        CenturyFromNoFNr = CDEFCERTURY
        If Not (Len(sNOFnr) = 11) Or Not (IsNumeric(sNOFnr)) Then
            Exit Function
        End If

        ' Characters 7 to 9 are the three-digit individual number, and characters 5 and 6 are the
        ' month field used for the range tests.
        lPersNr = CShort(Mid(sNOFnr, 7, 3))   '//personNr
        lMonth = CShort(Mid(sNOFnr, 5, 2))    '//Month

        '//Sjekker 19xx eller 18xx
        If ((Val(CStr(lPersNr)) >= 500) And (Val(CStr(lPersNr)) <= 749)) And (Val(CStr(lMonth)) > 54) Then
            CenturyFromNoFNr = "18"
        ElseIf ((Val(CStr(lPersNr)) >= 500) And (Val(CStr(lPersNr)) <= 999)) And (Val(CStr(lMonth)) < 55) Then
            CenturyFromNoFNr = "20"
        End If
        '//Default Value just in case
        Exit Function
' The default was assigned before anything could fail, so an error reports through VisErr and
' still returns "19".
ErrLine:
        VisErr("Norsk.CenturyFromNoFNr")
    End Function

    ''' <summary>
    ''' Accepts PerioB, Bitt, aBitt and BittF; TakstNr is not read.
    ''' </summary>
    Public Function IsFrikortRef24(ByVal Ref As OpusNRefType15, Optional ByVal TakstNr As String = "") As Boolean
        'Sjekker om det er Takstkort
        Select Case Ref
            Case OpusNRefType15.PerioB, OpusNRefType15.Bitt, OpusNRefType15.aBitt, OpusNRefType15.BittF
                IsFrikortRef24 = True
            Case Else
                IsFrikortRef24 = False
        End Select
    End Function

    ''' <summary>
    ''' Same as IsFrikortRef24 without PerioB.
    ''' </summary>
    Public Function IsFrikortRef15(ByVal Ref As OpusNRefType15, Optional ByVal TakstNr As String = "") As Boolean
        'Sjekker om det er Takstkort
        Select Case Ref
            Case OpusNRefType15.Bitt, OpusNRefType15.aBitt, OpusNRefType15.BittF
                IsFrikortRef15 = True
            Case Else
                IsFrikortRef15 = False
        End Select
    End Function

    ''' <summary>
    ''' An explicit group wins: any value starting with "B" collapses to "B", and "C1", "C2" and "E"
    ''' pass through unchanged. Any other value is discarded, and the group is derived from the
    ''' birth date instead.
    ''' </summary>
    Public Function ThGruppe(ByVal Gruppe As String, ByVal FDato As Date) As String
        ThGruppe = ""
        If Not Left(Gruppe, 1) = "B" And Not Gruppe = "C1" And Not Gruppe = "C2" And Not Gruppe = "E" Then Gruppe = ""
        If Gruppe <> "" Then
            If Left(Gruppe, 1) = "B" Then Gruppe = "B"
            ThGruppe = Gruppe
        ElseIf IsDate(FDato) And FDato > Date.FromOADate(0) Then
            Select Case UpgradeSupport.OpusLang
                Case OpuslangTyper.Norsk
                    ' Norwegian rules: a year difference of 19 or less gives "A", and more gives
                    ' "F"; a future birth date gives a negative difference and so "A".
                    If Year(Now) - Year(FDato) <= 19 Then
                        ThGruppe = "A"
                    ElseIf Year(Now) - Year(FDato) > 19 Then
                        ThGruppe = "F"
                    End If
                Case Else
                    ' Other languages: a difference up to 2 gives "A1", up to 18 "A2", up to 20
                    ' "D", and above 20 "F"; for example, a difference of 19 gives "D".
                    If Year(Now) - Year(FDato) <= 2 Then
                        ThGruppe = "A1"
                    ElseIf Year(Now) - Year(FDato) <= 18 Then
                        ThGruppe = "A2"
                    ElseIf Year(Now) - Year(FDato) <= 20 Then
                        ThGruppe = "D"
                    ElseIf Year(Now) - Year(FDato) > 20 Then
                        ThGruppe = "F"
                    End If
            End Select
        End If
    End Function

End Module
