' Provides lookups and refund calculations for Norwegian insurance: enum-to-text mappings for
' refund types and application forms, numeric percentages for refusion levels, tariff rates read
' through modODBC.sqlGet, and numbered SettNoRef formula variants. Each SettNoRef function follows
' the same steps. It caps the official fee and refund against the actual fee Hon, turns the
' Prosent enum into a number via SettRefProsent, chooses a formula by refund type, and in most
' variants cuts off the fractional part. The rate lookups build SQL text with single quotes in the
' tariff code doubled, and pass the result through Val, so non-numeric text becomes 0.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Constants
Imports System.Security.Cryptography

Partial Module Norsk

#Region "Public Enums"
    ''' <summary>
    ''' Maps each OpusNRefType15 value to its full Norwegian description. Any value not listed
    ''' returns an empty string, so a caller can test for "" to detect an unmapped type.
    ''' </summary>
    Public Function NoRefTypeLangTekst15(ByVal NoRefType As OpusNRefType15) As String
        Select Case NoRefType
            Case OpusNRefType15.Ingen
                NoRefTypeLangTekst15 = "Ingen"
            Case OpusNRefType15.sMT
                NoRefTypeLangTekst15 = "Sjelden medisinsk tilstand"
            Case OpusNRefType15.LKGSpalte
                NoRefTypeLangTekst15 = "Leppe-kjeve-ganespalte"
            Case OpusNRefType15.Kreft
                NoRefTypeLangTekst15 = "Svulster i munnhulen, tilgrensende vev eller hoderegionen for øvrig"
            Case OpusNRefType15.IB
                NoRefTypeLangTekst15 = "Infeksjonsforebyggende tannbehandling ved særlige medisinske tilstander"
            Case OpusNRefType15.SAMK
                NoRefTypeLangTekst15 = "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType15.PerioA
                NoRefTypeLangTekst15 = "Perio - Systematisk beh."
            Case OpusNRefType15.PerioB
                NoRefTypeLangTekst15 = "Perio - Rehab. ved tanntap"
            Case OpusNRefType15.TUF
                NoRefTypeLangTekst15 = "Tannutviklingsforstyrrelser"
            Case OpusNRefType15.BittF
                NoRefTypeLangTekst15 = "Bittanomalier - Forundersøkelse"
            Case OpusNRefType15.Bitt
                NoRefTypeLangTekst15 = "Bittanomalier"
            Case OpusNRefType15.Attrisjon
                NoRefTypeLangTekst15 = "Attrisjon/erosjon"
            Case OpusNRefType15.Hypo
                NoRefTypeLangTekst15 = "Hyposaliviasjon"
            Case OpusNRefType15.Allergi
                NoRefTypeLangTekst15 = "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType15.YrkesSkade
                NoRefTypeLangTekst15 = "Tannskader ved godkjent yrkesskade"
            Case OpusNRefType15.Krigspensjon
                NoRefTypeLangTekst15 = "Krigspensjon"
            Case OpusNRefType15.TannskadeA
                NoRefTypeLangTekst15 = "Tannskade  - Omfattende tannskade ved ulykke"
            Case OpusNRefType15.TannskadeB
                NoRefTypeLangTekst15 = "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader"
            Case OpusNRefType15.MEvne
                NoRefTypeLangTekst15 = "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne"
            Case OpusNRefType15.ErklYrkesskade
                NoRefTypeLangTekst15 = "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType15.RøntgenLege
                NoRefTypeLangTekst15 = "Røntgen rekvirert av lege"
            Case OpusNRefType15.TUFKjort
                NoRefTypeLangTekst15 = "Kjeveort. TUF"
            Case OpusNRefType15.Tanntap
                NoRefTypeLangTekst15 = "Helt eller delvis tanntap, uten egne tenner i underkjeven"
            Case Else
                NoRefTypeLangTekst15 = ""
        End Select
    End Function

    ''' <summary>
    ''' Short-text counterpart for OpusNRefType, and unlisted values give an empty string. The Orto
    ''' text ends with a space that is part of the returned value.
    ''' </summary>
    Public Function NoRefTypeLangTekst(ByVal NoRefType As OpusNRefType) As String
        Select Case NoRefType
            Case OpusNRefType.Ingen
                NoRefTypeLangTekst = "Ingen"
            Case OpusNRefType.Tak2
                NoRefTypeLangTekst = "Egenandelstak 2"
            Case OpusNRefType.Tak2Perio
                NoRefTypeLangTekst = "Egenandelstak 2 perio"
            Case OpusNRefType.Tak2Kirurgi
                NoRefTypeLangTekst = "Egenandelstak 2 kirurgi"
            Case OpusNRefType.Stonad
                NoRefTypeLangTekst = "Stønad §5-6"
            Case OpusNRefType.StonadUbet
                NoRefTypeLangTekst = "Ubet. stønad §5-6"
            Case OpusNRefType.sMT
                NoRefTypeLangTekst = "Sjelden medisinsk tilst."
            Case OpusNRefType.YrkesSkade
                NoRefTypeLangTekst = "Yrkesskade"
            Case OpusNRefType.Krigspensjon
                NoRefTypeLangTekst = "Krigspensjonering"
            Case OpusNRefType.Implantat
                NoRefTypeLangTekst = "Kir. implantatbehandling"
            Case OpusNRefType.Orto
                NoRefTypeLangTekst = "Kjeveortopedi §5-6 "
            Case OpusNRefType.Bidrag
                NoRefTypeLangTekst = "Bidrag §5-22"
            Case OpusNRefType.PerioRehab
                NoRefTypeLangTekst = "Periorehab."
            Case OpusNRefType.PerioRehabImplantat
                NoRefTypeLangTekst = "Periorehab. inkl. impl."
            Case OpusNRefType.Infeksjonsforebyggende
                NoRefTypeLangTekst = "Infeksjonsforebyggende beh."
            Case OpusNRefType.Kreft
                NoRefTypeLangTekst = "Kreft i munnhulen"
            Case Else
                NoRefTypeLangTekst = ""
        End Select
    End Function

    ''' <summary>
    ''' Chooses the application form a refund type requires. The grouping of types here matches
    ''' NoSoknSkjemaTekst case for case, so the form type and its display text stay consistent only
    ''' while both Select blocks are changed together.
    ''' </summary>
    Public Function NoSoknSkjemaType(ByVal NoRefType As OpusNRefType) As OpusNSoknSkjemaType
        Select Case NoRefType
            Case OpusNRefType.Ingen, OpusNRefType.Tak2, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.StonadUbet
                NoSoknSkjemaType = OpusNSoknSkjemaType.Ingen
            Case OpusNRefType.Stonad, OpusNRefType.sMT, OpusNRefType.Krigspensjon, OpusNRefType.Implantat, OpusNRefType.Bidrag, OpusNRefType.Kreft,
                OpusNRefType.PerioRehab, OpusNRefType.PerioRehabImplantat, OpusNRefType.Infeksjonsforebyggende
                NoSoknSkjemaType = OpusNSoknSkjemaType.IA052210
            Case OpusNRefType.YrkesSkade
                NoSoknSkjemaType = OpusNSoknSkjemaType.IA130008
            Case OpusNRefType.Orto
                NoSoknSkjemaType = OpusNSoknSkjemaType.IA050610
            Case Else
                NoSoknSkjemaType = ""
        End Select
    End Function

    ''' <summary>
    ''' Display text for the form chosen by NoSoknSkjemaType, using the same type groups. For
    ''' example, Kreft maps to IA052210 there and to "Søknad IA 05-22.10" here.
    ''' </summary>
    Public Function NoSoknSkjemaTekst(ByVal NoRefType As OpusNRefType) As String
        Select Case NoRefType
            Case OpusNRefType.Ingen, OpusNRefType.Tak2, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.StonadUbet
                NoSoknSkjemaTekst = "Ingen"
            Case OpusNRefType.Stonad, OpusNRefType.sMT, OpusNRefType.Krigspensjon, OpusNRefType.Implantat, OpusNRefType.Bidrag, OpusNRefType.Kreft,
                OpusNRefType.PerioRehab, OpusNRefType.PerioRehabImplantat, OpusNRefType.Infeksjonsforebyggende
                NoSoknSkjemaTekst = "Søknad IA 05-22.10"
            Case OpusNRefType.YrkesSkade
                NoSoknSkjemaTekst = "Tannlegeerklæring IA 13-00.08"
            Case OpusNRefType.Orto
                NoSoknSkjemaTekst = "Søknad IA 05-06.10"
            Case Else
                NoSoknSkjemaTekst = ""
        End Select
    End Function

    ''' <summary>
    ''' Turns the OpusNRefusion enum into a plain percentage, which the SettNoRef functions use as
    ''' Pst. Unknown values return 0, the same as Ref0, which makes every percentage-based refund
    ''' zero.
    ''' </summary>
    Public Function SettRefProsent(ByVal OrtoRef As OpusNRefusion) As Double
        Select Case OrtoRef
            Case OpusNRefusion.Ref0
                SettRefProsent = 0
            Case OpusNRefusion.Ref40
                SettRefProsent = 40
            Case OpusNRefusion.Ref50
                SettRefProsent = 50
            Case OpusNRefusion.Ref60
                SettRefProsent = 60
            Case OpusNRefusion.Ref75
                SettRefProsent = 75
            Case OpusNRefusion.Ref90
                SettRefProsent = 90
            Case OpusNRefusion.Ref100
                SettRefProsent = 100
            Case Else
                SettRefProsent = 0
        End Select
    End Function

#End Region

    ''' <summary>
    ''' Returns 75 % of the amount, rounded to a whole number by Math.Round's default
    ''' round-half-to-even. For example, 1000 gives 750, 2 gives 1.5 rounded to 2, and 6 gives 4.5
    ''' rounded to 4.
    ''' </summary>
    Public Function SettNoTilleggArbTid(ByVal dBel As Double) As Double
        SettNoTilleggArbTid = Math.Round(dBel * 0.75)
    End Function

    ''' <summary>
    ''' Reads the hourly rate for a tariff code by joining InsuranceRatesNo to Insurance on their
    ''' GUID columns. Doubling single quotes keeps a quote inside the SQL literal. LIKE without
    ''' wildcards matches exactly unless the code itself contains % or _.
    ''' </summary>
    Public Function SettNoTimeHon(ByVal TakstNr As String) As Double
        SettNoTimeHon = Val(DataKonv.IkkeNull(modODBC.sqlGet("Select RateHour from InsuranceRatesNo, Insurance Where InsuranceGUID = Insurance_GUID AND InsuranceCode LIKE '" & Replace(TakstNr, "'", "''") & "'", True, Nothing)))
    End Function

    ''' <summary>
    ''' Fetches the hourly fee of tariff 008 from Trygdetakster. There is no caching, so each call
    ''' queries the database again.
    ''' </summary>
    Public Function SettNoTilleggSpesialist() As Double
        SettNoTilleggSpesialist = Val(DataKonv.IkkeNull(modODBC.sqlGet("SELECT HonTime FROM Trygdetakster WHERE Takstnr LIKE '008'", True, Nothing)))
    End Function

    Public Function SettNoHonTekst(ByVal _TakstNr As String, ByVal _InsuranceSystem As OpusNInsuranceSystem) As String
        ' An empty code skips the database query and returns "" directly.
        If _TakstNr <> "" Then
            ' The enum is concatenated as its numeric value, so the name lookup is limited to
            ' price lists of that insurance system.
            SettNoHonTekst = DataKonv.IkkeNull(modODBC.sqlGet("SELECT Insurance.InsuranceName FROM InsuranceRatesNo INNER JOIN PriceList ON InsuranceRatesNo.PriceList_GUID = PriceList.PriceListGUID INNER JOIN Insurance ON InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID WHERE (Insurance.InsuranceCode = '" & Replace(_TakstNr, "'", "''") & "') AND (PriceList.InsuranceSystem = " & _InsuranceSystem & ")", True, Nothing))
        Else
            SettNoHonTekst = ""
        End If
    End Function

    ''' <summary>
    ''' Returns False for the listed codes and True for every other string, including an empty one.
    ''' Matching is on the whole code string, so adding or removing a code here changes which codes
    ''' count as treatment.
    ''' </summary>
    Public Function TakstNrErBeh(ByVal TakstNr As String) As Boolean
        On Error Resume Next
        Select Case TakstNr
            Case "001", "002", "004", "005", "801", "901a", "901b", "901c", "913", _
            "1001", "1002", "1003", "1004", "1005", "1006", "1007", "1008", "1009a", "1009b", _
            "2001", "2002", "2003"
                TakstNrErBeh = False
            Case Else
                TakstNrErBeh = True
        End Select
    End Function


    ''' <summary>
    ''' Uses the hourly fee of tariff 006. A count of 0 returns it negated and a count of 2 returns
    ''' it positive. Any other count matches no Case, so the function returns the Double default 0.
    ''' </summary>
    Public Function SettNoTilleggTannhelseSekretær(ByVal Antall As Integer) As Double
        Dim S As String
        S = "SELECT HonTime FROM Trygdetakster WHERE Takstnr LIKE '006'"
        Select Case Antall
            Case 0
                SettNoTilleggTannhelseSekretær = -Val(DataKonv.IkkeNull(modODBC.sqlGet(S, True, Nothing)))
            Case 2
                SettNoTilleggTannhelseSekretær = Val(DataKonv.IkkeNull(modODBC.sqlGet(S, True, Nothing)))
        End Select
    End Function

    ''' <summary>
    ''' Applies the same Hon capping as the later SettNoRef variants, to the OpusNRefType08 enum.
    ''' </summary>
    Public Function SettNoRef08(ByVal RefType As OpusNRefType08, ByVal Hon As Double, ByVal OffHon As Double, _
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim RefUtbetalt As Double
        Dim Pst As Double
        ' When Hon is zero or negative no step runs, and the result keeps its default 0.
        If Hon > 0 Then
            ' When the official refund exceeds the actual fee, OffHon is reduced to Hon. Because
            ' it is passed ByVal, only the local copy changes.
            If OffRef > Hon Then
                RefUtbetalt = Hon / OffRef        'Provisorisk
                OffHon = Hon                        'Provisorisk
            Else
                If OffHon > Hon Then OffHon = Hon   'Provisorisk
            End If
            Pst = SettRefProsent(Prosent)
            Select Case RefType
                Case OpusNRefType08.SMT, OpusNRefType08.PerioB, OpusNRefType08.PerioA, OpusNRefType08.SAMK, OpusNRefType08.IB, _
                OpusNRefType08.Kreft, OpusNRefType08.LKGSpalte, OpusNRefType08.Attrisjon, OpusNRefType08.Hypo, OpusNRefType08.Allergi, _
                OpusNRefType08.TannskadeA, OpusNRefType08.TannskadeB, OpusNRefType08.MEvne
                Case OpusNRefType08.Ingen
                    SettNoRef08 = 0
                Case Else
                    SettNoRef08 = 0
            End Select
        End If
        ' Math.Round uses round-half-to-even here, so 2.5 becomes 2 and 3.5 becomes 4.
        SettNoRef08 = Math.Round(SettNoRef08)
    End Function

    ''' <summary>
    ''' Computes the refund for an OpusNRefType09 case in one of two ways. Fixed-amount types pay
    ''' OffRef scaled by RefUtbetalt. Percentage types pay OffHon times Pst. PasProsent is read only
    ''' for BittF.
    ''' </summary>
    Public Function SettNoRef09(ByVal RefType As OpusNRefType09, ByVal Hon As Double, ByVal OffHon As Double, _
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0, _
    Optional ByVal PasProsent As Integer = 0) As Double
        Dim RefUtbetalt As Double
        Dim Pst As Double
        Dim str As String
        ' When Hon is zero or less no formula runs, and the result stays 0.
        If Hon > 0 Then
            ' When OffRef exceeds Hon, RefUtbetalt becomes the fraction that scales OffRef down to
            ' exactly Hon, and OffHon is capped as well. For example, Hon 500 and OffRef 600 give
            ' a factor of 0.8333 and a fixed refund of 500.
            If OffRef > Hon Then
                RefUtbetalt = Hon / OffRef        'Provisorisk
                OffHon = Hon                        'Provisorisk
            ElseIf OffHon > Hon Then
                RefUtbetalt = 1                   'Provisorisk
                OffHon = Hon                        'Provisorisk
            Else
                RefUtbetalt = 1
            End If

            ' If the caller omits Prosent, Pst is 0, and every OffHon * Pst branch below returns
            ' 0.
            Pst = SettRefProsent(Prosent)

            Select Case RefType
                Case OpusNRefType09.Ingen
                    SettNoRef09 = 0
                Case OpusNRefType09.Tak2, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi,
                OpusNRefType09.TannskadeA, OpusNRefType09.RøntgenLege, OpusNRefType09.MEvne
                    ' The fixed refund can never exceed Hon, because RefUtbetalt was reduced above
                    ' whenever OffRef was larger.
                    SettNoRef09 = OffRef * RefUtbetalt
                Case OpusNRefType09.BittF
                    ' A PasProsent of exactly 100 pays the full capped official fee. Any other
                    ' value falls back to OffRef times Pst, which RefUtbetalt does not scale.
                    If PasProsent = 100 Then
                        SettNoRef09 = OffHon * PasProsent / 100
                    Else
                        SettNoRef09 = OffRef * Pst / 100
                    End If
                Case OpusNRefType09.PerioB, OpusNRefType09.Orto
                    SettNoRef09 = OffRef * RefUtbetalt
                Case OpusNRefType09.Tak2Perio, OpusNRefType09.PerioRehabImplantat, OpusNRefType09.LKGSpalte, OpusNRefType09.TannskadeB, OpusNRefType09.ErklYrkesskade
                    SettNoRef09 = OffHon * Pst / 100
                Case OpusNRefType09.SMT, OpusNRefType09.TUF, OpusNRefType09.Kreft, OpusNRefType09.IB
                    SettNoRef09 = OffHon * Pst / 100
                Case OpusNRefType09.TUFKjort
                    ' Pays a fixed 75 % of the capped official fee and ignores Prosent. For
                    ' example, OffHon 1200 gives 900.
                    SettNoRef09 = OffHon * 75 / 100
                Case OpusNRefType09.YrkesSkade
                    SettNoRef09 = OffHon * Pst / 100
                Case OpusNRefType09.Krigspensjon
                    SettNoRef09 = OffHon * Pst / 100
                Case OpusNRefType09.Implantat
                    SettNoRef09 = OffHon * Pst / 100
                Case OpusNRefType09.Bitt
                    SettNoRef09 = OffHon * Pst / 100
                Case OpusNRefType09.Tanntap
                    SettNoRef09 = OffHon * Pst / 100
                Case Else
                    SettNoRef09 = 0
            End Select
        End If

        ' The Double is turned into text using the current culture. When the decimal separator is
        ' a comma, everything from the comma on is dropped, so 612,5 becomes 612 (truncated, not
        ' rounded). Text without a comma is returned unchanged, fraction included.
        str = SettNoRef09
        If InStr(str, ",", vbTextCompare) > 0 Then
            SettNoRef09 = Split(str, ",")(0)
        Else
            SettNoRef09 = SettNoRef09
        End If

    End Function


    ''' <summary>
    ''' Runs the same algorithm as SettNoRef09 for the OpusNRefType10 enum. The type groups and
    ''' formulas match SettNoRef09 case for case.
    ''' </summary>
    Public Function SettNoRef10(ByVal RefType As OpusNRefType10, ByVal Hon As Double, ByVal OffHon As Double,
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0,
    Optional ByVal PasProsent As Integer = 0) As Double
        Dim RefUtbetalt As Double
        Dim Pst As Double
        Dim str As String
        If Hon > 0 Then
            ' Same capping as SettNoRef09. For example, Hon 300 and OffRef 400 give RefUtbetalt
            ' 0.75, so Tak2 pays 400 * 0.75 = 300.
            If OffRef > Hon Then
                RefUtbetalt = Hon / OffRef        'Provisorisk
                OffHon = Hon                        'Provisorisk
            ElseIf OffHon > Hon Then
                RefUtbetalt = 1                   'Provisorisk
                OffHon = Hon                        'Provisorisk
            Else
                RefUtbetalt = 1
            End If

            Pst = SettRefProsent(Prosent)

            Select Case RefType
                Case OpusNRefType10.Ingen
                    SettNoRef10 = 0
                Case OpusNRefType10.Tak2, OpusNRefType10.PerioA, OpusNRefType10.SAMK, OpusNRefType10.Attrisjon, OpusNRefType10.Hypo, OpusNRefType10.Allergi,
                OpusNRefType10.TannskadeA, OpusNRefType10.RøntgenLege, OpusNRefType10.MEvne
                    SettNoRef10 = OffRef * RefUtbetalt
                Case OpusNRefType10.BittF
                    ' With PasProsent 100, OffHon 900 and Hon 1000, the refund is the full 900.
                    ' With PasProsent 50 and Ref60 it becomes OffRef * 60 / 100 instead.
                    If PasProsent = 100 Then
                        SettNoRef10 = OffHon * PasProsent / 100
                    Else
                        SettNoRef10 = OffRef * Pst / 100
                    End If
                Case OpusNRefType10.PerioB, OpusNRefType10.Orto
                    SettNoRef10 = OffRef * RefUtbetalt
                Case OpusNRefType10.Tak2Perio, OpusNRefType10.PerioRehabImplantat, OpusNRefType10.LKGSpalte, OpusNRefType10.TannskadeB, OpusNRefType10.ErklYrkesskade
                    SettNoRef10 = OffHon * Pst / 100
                Case OpusNRefType10.sMT, OpusNRefType10.TUF, OpusNRefType10.Kreft, OpusNRefType10.IB
                    SettNoRef10 = OffHon * Pst / 100
                Case OpusNRefType10.TUFKjort
                    ' Fixed 75 % of the capped official fee, independent of Prosent.
                    SettNoRef10 = OffHon * 75 / 100
                Case OpusNRefType10.YrkesSkade
                    SettNoRef10 = OffHon * Pst / 100
                Case OpusNRefType10.Krigspensjon
                    SettNoRef10 = OffHon * Pst / 100
                Case OpusNRefType10.Implantat
                    SettNoRef10 = OffHon * Pst / 100
                Case OpusNRefType10.Bitt
                    SettNoRef10 = OffHon * Pst / 100
                Case OpusNRefType10.Tanntap
                    SettNoRef10 = OffHon * Pst / 100
                Case Else
                    SettNoRef10 = 0
            End Select
        End If

        ' Cuts the value at the first comma of its text form, which drops the fraction when the
        ' culture uses a comma as decimal separator.
        str = SettNoRef10
        If InStr(str, ",", vbTextCompare) > 0 Then
            SettNoRef10 = Split(str, ",")(0)
        Else
            SettNoRef10 = SettNoRef10
        End If
    End Function

    ''' <summary>
    ''' The OpusNRefType13 variant differs from SettNoRef10 in two groups. US75år pays the capped
    ''' OffRef, and MEvne moves to the percentage group, so its refund becomes OffHon * Pst / 100.
    ''' </summary>
    Public Function SettNoRef13(ByVal RefType As OpusNRefType13, ByVal Hon As Double, ByVal OffHon As Double, _
    ByVal OffRef As Double, Optional ByVal Prosent As OpusNRefusion = OpusNRefusion.Ref0, _
    Optional ByVal PasProsent As Integer = 0) As Double
        Dim RefUtbetalt As Double
        Dim Pst As Double
        Dim str As String
        ' A non-positive Hon skips every formula and leaves the result at 0.
        If Hon > 0 Then
            ' For Hon 700, OffHon 900 and OffRef 500, neither cap on OffRef applies. OffHon drops
            ' to 700, so Ref90 on a percentage type gives 630.
            If OffRef > Hon Then
                RefUtbetalt = Hon / OffRef        'Provisorisk
                OffHon = Hon                        'Provisorisk
            ElseIf OffHon > Hon Then
                RefUtbetalt = 1                   'Provisorisk
                OffHon = Hon                        'Provisorisk
            Else
                RefUtbetalt = 1
            End If

            Pst = SettRefProsent(Prosent)

            Select Case RefType
                Case OpusNRefType13.Ingen
                    SettNoRef13 = 0
                Case OpusNRefType13.Tak2, OpusNRefType13.PerioA, OpusNRefType13.SAMK, OpusNRefType13.Attrisjon, OpusNRefType13.Hypo, OpusNRefType13.Allergi,
                OpusNRefType13.TannskadeA, OpusNRefType13.RøntgenLege, OpusNRefType13.US75år
                    SettNoRef13 = OffRef * RefUtbetalt
                Case OpusNRefType13.BittF
                    ' Only a PasProsent of exactly 100 pays the whole capped official fee. Other
                    ' values use the OffRef-based percentage instead.
                    If PasProsent = 100 Then
                        SettNoRef13 = OffHon * PasProsent / 100
                    Else
                        SettNoRef13 = OffRef * Pst / 100
                    End If
                Case OpusNRefType13.PerioB, OpusNRefType13.Orto
                    SettNoRef13 = OffRef * RefUtbetalt
                Case OpusNRefType13.Tak2Perio, OpusNRefType13.PerioRehabImplantat, OpusNRefType13.LKGSpalte, OpusNRefType13.TannskadeB, OpusNRefType13.MEvne, OpusNRefType13.ErklYrkesskade
                    SettNoRef13 = OffHon * Pst / 100
                Case OpusNRefType13.sMT, OpusNRefType13.TUF, OpusNRefType13.Kreft, OpusNRefType13.IB
                    SettNoRef13 = OffHon * Pst / 100
                Case OpusNRefType13.TUFKjort
                    SettNoRef13 = OffHon * 75 / 100
                Case OpusNRefType13.YrkesSkade
                    SettNoRef13 = OffHon * Pst / 100
                Case OpusNRefType13.Krigspensjon
                    SettNoRef13 = OffHon * Pst / 100
                Case OpusNRefType13.Implantat
                    SettNoRef13 = OffHon * Pst / 100
                Case OpusNRefType13.Bitt
                    SettNoRef13 = OffHon * Pst / 100
                Case OpusNRefType13.Tanntap
                    SettNoRef13 = OffHon * Pst / 100
                Case Else
                    SettNoRef13 = 0
            End Select
        End If

        ' Cuts the value at the first comma of its text form, as in SettNoRef09, so 437,8 becomes
        ' 437.
        str = SettNoRef13
        If InStr(str, ",", vbTextCompare) > 0 Then
            SettNoRef13 = Split(str, ",")(0)
        Else
            SettNoRef13 = SettNoRef13
        End If
    End Function
End Module
