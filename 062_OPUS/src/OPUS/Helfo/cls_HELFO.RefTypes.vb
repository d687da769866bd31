' Part of cls_HELFO that defines the code tables for HELFO refund work and holds one claim's
' per-instance text fields and claim-content dictionary. The tables cover insurance-system years,
' refund-type numbers, refund levels, receipt sources and receipt statuses. Lookup functions turn
' a refund-type number into its Norwegian display text and a refund code into a percentage. The
' constructor stores the ADODB connection and the two IDs, then loads the HELFO settings group.
' ShowHumanApprec hands receipt display to GalbemexLink.cls_HELFO, and two private helpers read an
' ActorId from Business and format an amount with a dot decimal. Option Strict Off is what lets
' enum values meet plain integer literals and lets recordset values convert implicitly.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.Security
Imports System.Text
Imports OPUS.General
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.Global

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Field initializers run before the constructor body, so each instance gets its own CreateGuid
    ''' value once and keeps it for its lifetime.
    ''' </summary>
    Private _guid As String = CreateGuid()
    ''' <summary>
    ''' All the plain string fields start as empty strings rather than Nothing, so string operations
    ''' on them never meet a null reference before they are filled.
    ''' </summary>
    Private orgName As String = ""
    Private orgNo As String = ""

    Private PersNr As String = ""
    Private PersNrIdent As String = ""

    Private streetAdr As String = ""
    Private postalCode As String = ""
    Private city As String = ""

    Private postBox As String = ""
    Private country As String = ""

    Private homePhone As String = ""
    Private workPhone As String = ""
    Private mobilePhone As String = ""
    Private faxPhone As String = ""
    Private bankAccount As String = ""


    ''' <summary>
    ''' Created empty for each instance and keyed by a 64-bit integer. Dictionary.Add throws on a
    ''' repeated key, while assigning through the indexer replaces the existing entry.
    ''' </summary>
    Private eeaClaimContents As New Dictionary(Of Int64, EeaClaimContent)

    ''' <summary>
    ''' A second set of string fields that also start empty and are kept apart from the fields
    ''' above, so filling one set leaves the other unchanged.
    ''' </summary>
    Private HNavn As String = ""
    Private HAdr1 As String = ""
    Private HAdr2 As String = ""
    Private HPost As String = ""
    Private HCity As String = ""
    Private HWork As String = ""
    Private HFax As String = ""
    Private HOrgNr As String = ""

    ''' <summary>
    ''' Values rise with each member from IS2007 to IS2026, so numeric comparisons between these
    ''' members follow declaration order. HELFO = 3 is below all of them and would compare as
    ''' earlier than every IS member.
    ''' </summary>
    Enum OpusNInsuranceSystem
        IS2007 = 200701
        IS2008 = 200801
        IS2009 = 200901
        IS2010 = 201001
        IS2011 = 201101
        IS2012 = 201201 'NOTE! Ref.: BR.0016 - Forskrift om stønad til dekning av utgifter til tannbehandling
        IS2013 = 201301 'In effect from 1.1.2013
        IS2014 = 201401 'In effect from 1.1.2014
        IS2015 = 201501 'In effect from 1.1.2015
        IS2016 = 201601
        IS2017 = 201701
        IS2018 = 201801
        IS2019 = 201901
        IS2020 = 202001
        IS2021 = 202101
        IS2022 = 202201
        IS2023 = 202301
        IS2024 = 202401
        IS2025 = 202501
        IS2026 = 202601
        ' The HELFO form of the collective claim that SkrivNoSamleregning26 compares with: no other code gives it, a new
        ' value (023's cls_HELFO gives its other transmission forms 1 and 2).
        HELFO = 3
    End Enum

    ''' <summary>
    ''' The same name carries the same number in OpusNRefType09, 13, 14 and 15, so converting a
    ''' value between these enums keeps its meaning. The numbers are not in declaration order (Bitt
    ''' 7 and PerioB 9 come before PerioA 11) and skip 1, 2, 6, 8, 10 and 13. Code must not treat
    ''' them as a contiguous range or step through them by counting.
    ''' </summary>
    Enum OpusNRefType09
        Ingen = 0
        '1 =Ingen, 0='Ingen setter null (0) ved ingen stønad
        SMT = 3
        Yrkesskade = 4
        Krigspensjon = 5
        PerioA = 11
        PerioB = 9
        SAMK = 12
        IB = 14
        Kreft = 15
        Bitt = 7
        TUF = 16
        LKGSpalte = 17
        BittF = 18
        Attrisjon = 19
        Hypo = 20
        Allergi = 21
        TannskadeA = 22
        TannskadeB = 23
        MEvne = 24
        ErklYrkesskade = 25
        RøntgenLege = 26
        TUFKjort = 27
    End Enum

    ''' <summary>
    ''' Identical to OpusNRefType09 except for the added member 28.
    ''' </summary>
    Enum OpusNRefType13
        Ingen = 0
        '1 =Ingen, 0='Ingen setter null (0) ved ingen stønad
        sMT = 3
        YrkesSkade = 4
        Krigspensjon = 5
        PerioA = 11
        PerioB = 9
        SAMK = 12
        IB = 14
        Kreft = 15
        Bitt = 7
        TUF = 16
        LKGSpalte = 17
        BittF = 18
        Attrisjon = 19
        Hypo = 20
        Allergi = 21
        TannskadeA = 22
        TannskadeB = 23
        MEvne = 24
        ErklYrkesskade = 25
        RøntgenLege = 26
        TUFKjort = 27

        'BR0021.02 U Type 28 andre
        US75år = 28 'TILLEGGHELSE - 19.10.07
    End Enum

    ''' <summary>
    ''' Adds 29 but not 28. A value of 28 converted into this type has no named member, and
    ''' NoRefTypeLangTekst14 returns "" for it.
    ''' </summary>
    Enum OpusNRefType14
        Ingen = 0
        '1 =Ingen, 0='Ingen setter null (0) ved ingen stønad
        sMT = 3
        YrkesSkade = 4
        Krigspensjon = 5
        PerioA = 11
        PerioB = 9
        SAMK = 12
        IB = 14
        Kreft = 15
        Bitt = 7
        TUF = 16
        LKGSpalte = 17
        BittF = 18
        Attrisjon = 19
        Hypo = 20
        Allergi = 21
        TannskadeA = 22
        TannskadeB = 23
        MEvne = 24
        ErklYrkesskade = 25
        RøntgenLege = 26
        TUFKjort = 27

        'BR0021.02 U Type 29
        Tanntap = 29 'TILLEGGHELSE - 20.10.07
    End Enum

    ''' <summary>
    ''' Keeps 29, drops 28, and adds Munntørrhet and 57 to 76. Munntørrhet shares the number 20 with
    ''' Hypo, so a Select Case cannot tell them apart, and ToString on 20 may give either name.
    ''' </summary>
    Enum OpusNRefType15
        Ingen = 0
        '1 =Ingen, 0='Ingen setter null (0) ved ingen stønad
        sMT = 3
        YrkesSkade = 4
        Krigspensjon = 5
        PerioA = 11
        PerioB = 9
        SAMK = 12
        IB = 14
        Kreft = 15
        Bitt = 7
        TUF = 16
        LKGSpalte = 17
        BittF = 18
        Attrisjon = 19
        Hypo = 20
        Allergi = 21
        TannskadeA = 22
        TannskadeB = 23
        MEvne = 24
        ErklYrkesskade = 25
        RøntgenLege = 26
        TUFKjort = 27

        Tanntap = 29
        ' Names the claim writers (SkrivNoTrygdSkjema17, 18, 20 and 22 to 24) read. Munntørrhet is Hyposaliviasjon (as 023's
        ' Munntorrhet); no other code gives the others: the next free numbers after 023's cls_HELFO (up to 56) and 007's
        ' Norsk (30, 31) of the same RegningType column.
        Munntørrhet = Hypo
        ''' <summary>
        ''' From H12 through Protesereparasjon the numbers run 57 to 76 without gaps, after the
        ''' highest number used by the shared members.
        ''' </summary>
        H12 = 57
        Örebro = 58
        Tillegg = 59
        Komplex = 60
        Rode = 61
        Hvite = 62
        Rikstrygdeverket = 63
        Risk = 64
        TUFB = 65
        RøntgenBestilt = 66
        RøntgenUtført = 67
        RøntgenBestiltF = 68
        RøntgenUtførtF = 69
        MAIKrK = 70
        MAIKrT = 71
        PRIVB = 72
        ForebyggendeB = 73
        RøntgenSpes = 74
        Bridge = 75
        Protesereparasjon = 76

    End Enum

    ''' <summary>
    ''' Members 0 to 7 are codes, not percentages: Ref60 is 4 and Ref80 is 7. Use SettRefProsent to
    ''' get the percentage.
    ''' </summary>
    Enum OpusNRefusion
        Ref0 = 0 '0%
        Ref40 = 1 '40%
        Ref75 = 2 '75 %
        Ref100 = 3 '100 %

        'BR0021.02 U 4.5
        Ref60 = 4 '60 %
        Ref90 = 5 '90 %
        Ref50 = 6 '50 %

        'BR0021.02 U Helfo FF stønad
        Ref80 = 7 '80%
        ''' <summary>
        ''' The minute members carry their minute count as their value, so none of them collides
        ''' with codes 0 to 7. SettRefProsent gives 0 for every one of them.
        ''' </summary>
        Ref30Min = 30 '30 min
        Ref20Min = 20 '20 min
        Ref15Min = 15 '15 min
        Ref10Min = 10 '10 min
    End Enum

    ''' <summary>
    ''' All = -1 lies outside the two concrete sources, 0 and 1.
    ''' </summary>
    Enum AppRecSource
        All = -1
        BehandlerKrav = 0
        Sykemelding = 1
    End Enum

    ''' <summary>
    ''' Each of the last five members reuses the number of an earlier member (EDIAvvist is 0, like
    ''' Ingen). A Select Case on a status therefore matches whichever of the two names is listed
    ''' first, and ToString may return either name.
    ''' </summary>
    Enum AppRecStatus
        Manuell = -2
        Sendt = -1
        Ingen = 0
        OK = 1
        Avvist = 2
        Feil = 3
        ' The receipt states SjekkRegningStatus returns under these names: the numbers 023's SjekkRegningStatus
        ' returns in the same places (no link row 0, sent without answer -1, answer status 1, 2 and 3).
        EDIAvvist = Ingen
        Undefined = Sendt
        EDIGodkjent = OK
        SkjemaAvvist = Avvist
        SkjemaGodkjent = Feil
    End Enum

    ' The orthodontic refund (RefusjonOrto) of a Bitt line that SkrivNoSamleregning23 reads: the five lines 1 to 5 in the order
    ' 023's cls_HELFO and 007's Norsk give them.
    Enum OrtoRefusjonType
        ''' <summary>
        ''' Numbering starts at 1, so an unset variable of this type holds 0, which matches no
        ''' member.
        ''' </summary>
        OrtoA = 1
        OrtoB = 2
        OrtoC = 3
        OrtoD = 4
        OrtoE = 5
    End Enum


    ''' <summary>
    ''' The parameter is typed OpusNRefType09, which has no member 28. With Option Strict Off, a
    ''' caller can still pass 28, such as OpusNRefType13.US75år, and the literal Case 28 catches it.
    ''' Some texts here (TannskadeB, MEvne) are worded differently from the 14 and 15 functions, so
    ''' the function a caller picks decides the wording shown.
    ''' </summary>
    Public Function NoRefTypeLangTekst13(ByVal NoRefType As OpusNRefType09) As String
        Select Case NoRefType
            Case OpusNRefType09.Ingen
                NoRefTypeLangTekst13 = "Ingen"
            Case OpusNRefType09.SMT
                NoRefTypeLangTekst13 = "Sjelden medisinsk tilstand"
            Case OpusNRefType09.LKGSpalte
                NoRefTypeLangTekst13 = "Leppe-kjeve-ganespalte"
            Case OpusNRefType09.Kreft
                NoRefTypeLangTekst13 = "Svulster i munnhulen, tilgrensende vev eller hoderegionen for øvrig"
            Case OpusNRefType09.IB
                NoRefTypeLangTekst13 = "Infeksjonsforebyggende behandling ved særlige medisinske tilstander"
            Case OpusNRefType09.SAMK
                NoRefTypeLangTekst13 = "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType09.PerioA
                NoRefTypeLangTekst13 = "Perio - Systematisk beh."
            Case OpusNRefType09.PerioB
                NoRefTypeLangTekst13 = "Perio - Rehab. ved tanntap"
            Case OpusNRefType09.TUF
                NoRefTypeLangTekst13 = "Tannutviklingsforstyrrelser"
            Case OpusNRefType09.BittF
                NoRefTypeLangTekst13 = "Bittanomalier - Forundersøkelse"
            Case OpusNRefType09.Bitt
                NoRefTypeLangTekst13 = "Bittanomalier"
            Case OpusNRefType09.Attrisjon
                NoRefTypeLangTekst13 = "Attrisjon/erosjon"
            Case OpusNRefType09.Hypo
                NoRefTypeLangTekst13 = "Hyposaliviasjon"
            Case OpusNRefType09.Allergi
                NoRefTypeLangTekst13 = "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType09.Yrkesskade
                NoRefTypeLangTekst13 = "Tannskader ved godkjent yrkesskade"
            Case OpusNRefType09.Krigspensjon
                NoRefTypeLangTekst13 = "Krigspensjon"
            Case OpusNRefType09.TannskadeA
                NoRefTypeLangTekst13 = "Tannskade - Omfattende tannskade ved ulykke"
            Case OpusNRefType09.TannskadeB
                NoRefTypeLangTekst13 = "Tannskade - Traumatiske tannskade ved fall, skade oppstått under anfall"
            Case OpusNRefType09.MEvne
                NoRefTypeLangTekst13 = "Sterkt nedsatt evne til egenomsorg ved varig sykdom eller ved varig nedsatt funksjonsevne"
            Case OpusNRefType09.ErklYrkesskade
                NoRefTypeLangTekst13 = "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType09.RøntgenLege
                NoRefTypeLangTekst13 = "Røntgen rekvirert av lege"
            Case OpusNRefType09.TUFKjort
                NoRefTypeLangTekst13 = "Kjeveort. TUF"
            ' Compares the enum parameter with an integer literal because no member 28 exists in
            ' the parameter's type.
            Case 28
                NoRefTypeLangTekst13 = "Undersøkelse fra fylte 75 år"
            ' Any number without a case gets an empty string, not an exception. This includes 29
            ' (Tanntap) and the numbers missing from the enum.
            Case Else
                NoRefTypeLangTekst13 = ""
        End Select
    End Function
    ''' <summary>
    ''' Handles 29 (Tanntap) but not 28, so passing OpusNRefType13.US75år returns "".
    ''' </summary>
    Public Function NoRefTypeLangTekst14(ByVal NoRefType As OpusNRefType14) As String
        Select Case NoRefType
            Case OpusNRefType14.Ingen
                NoRefTypeLangTekst14 = "Ingen"
            Case OpusNRefType14.sMT
                NoRefTypeLangTekst14 = "Sjelden medisinsk tilstand"
            Case OpusNRefType14.LKGSpalte
                NoRefTypeLangTekst14 = "Leppe-kjeve-ganespalte"
            Case OpusNRefType14.Kreft
                NoRefTypeLangTekst14 = "Svulster i munnhulen, tilgrensende vev eller hoderegionen for øvrig"
            Case OpusNRefType14.IB
                NoRefTypeLangTekst14 = "Infeksjonsforebyggende behandling ved særlige medisinske tilstander"
            Case OpusNRefType14.SAMK
                NoRefTypeLangTekst14 = "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType14.PerioA
                NoRefTypeLangTekst14 = "Perio - Systematisk beh."
            Case OpusNRefType14.PerioB
                NoRefTypeLangTekst14 = "Perio - Rehab. ved tanntap"
            Case OpusNRefType14.TUF
                NoRefTypeLangTekst14 = "Tannutviklingsforstyrrelser"
            Case OpusNRefType14.BittF
                NoRefTypeLangTekst14 = "Bittanomalier - Forundersøkelse"
            Case OpusNRefType14.Bitt
                NoRefTypeLangTekst14 = "Bittanomalier"
            Case OpusNRefType14.Attrisjon
                NoRefTypeLangTekst14 = "Attrisjon/erosjon"
            Case OpusNRefType14.Hypo
                NoRefTypeLangTekst14 = "Hyposaliviasjon"
            Case OpusNRefType14.Allergi
                NoRefTypeLangTekst14 = "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType14.YrkesSkade
                NoRefTypeLangTekst14 = "Tannskader ved godkjent yrkesskade"
            Case OpusNRefType14.Krigspensjon
                NoRefTypeLangTekst14 = "Krigspensjon"
            Case OpusNRefType14.TannskadeA
                NoRefTypeLangTekst14 = "Tannskade  - Omfattende tannskade ved ulykke"
            Case OpusNRefType14.TannskadeB
                NoRefTypeLangTekst14 = "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader"
            Case OpusNRefType14.MEvne
                NoRefTypeLangTekst14 = "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne"
            Case OpusNRefType14.ErklYrkesskade
                NoRefTypeLangTekst14 = "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType14.RøntgenLege
                NoRefTypeLangTekst14 = "Røntgen rekvirert av lege"
            Case OpusNRefType14.TUFKjort
                NoRefTypeLangTekst14 = "Kjeveort. TUF"
            Case OpusNRefType14.Tanntap
                NoRefTypeLangTekst14 = "Helt eller delvis tanntap, uten egne tenner i underkjeven"
            Case Else
                NoRefTypeLangTekst14 = ""
        End Select
    End Function

    ''' <summary>
    ''' Uses the same texts as NoRefTypeLangTekst14 except for the IB wording. Munntørrhet shares 20
    ''' with Hypo and gets "Hyposaliviasjon". Members 57 to 76 have no case and return "".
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
    ''' Turns a refund code into a percentage. For example, Ref60 (code 4) gives 60 and Ref80 (code
    ''' 7) gives 80. The minute members, such as Ref30Min (30), and any undefined code fall to Case
    ''' Else and give 0, never an exception. The cases are listed out of numeric order, which is
    ''' harmless because each compares by value.
    ''' </summary>
    Public Function SettRefProsent(ByVal OrtoRef As OpusNRefusion) As Double
        Select Case OrtoRef
            Case OpusNRefusion.Ref0 '0%
                SettRefProsent = 0
            Case OpusNRefusion.Ref40 '40%
                SettRefProsent = 40
            Case OpusNRefusion.Ref50 '50 %
                SettRefProsent = 50
            Case OpusNRefusion.Ref60 '60 %
                SettRefProsent = 60
            Case OpusNRefusion.Ref75 '75 %
                SettRefProsent = 75
            Case OpusNRefusion.Ref80 '80 %
                SettRefProsent = 80
            Case OpusNRefusion.Ref90 '90 %
                SettRefProsent = 90
            Case OpusNRefusion.Ref100 '100 %
                SettRefProsent = 100
            Case Else
                SettRefProsent = 0
        End Select
    End Function
    Public Sub New(ByVal _adoCon As ADODB.Connection, ByVal _pubCID As Int64, ByVal _pubWID As Int64)
        ' The connection and the two IDs are stored before the settings load, so they are set as
        ' soon as the constructor returns, even though OpusSetting does not receive them.
        Con = _adoCon
        pubCID = _pubCID
        pubWID = _pubWID
        ' _galbemexSettings depends on _opusSettings, so this line has to run first.
        _opusSettings = New OpusSetting(False)
        ' Only the HELFO group is requested here, and the result is kept for the object's
        ' lifetime.
        _galbemexSettings = _opusSettings.GetSettingGroup(OpusSettingGroup.HELFO)
    End Sub

    ''' <summary>
    ''' A new GalbemexLink.cls_HELFO is built on every call, using this object's connection and IDs. No
    ''' state carries over between calls.
    ''' </summary>
    Public Sub ShowHumanApprec(_ID As Long, _type As AppRecStatus)
        ' The ID and the status are passed through unchanged to the new object's ShowHumanApprec.
        Dim galbemex As New GalbemexLink.cls_HELFO(Con, pubCID, pubWID)
        galbemex.ShowHumanApprec(_ID, _type)
    End Sub

    ''' <summary>
    ''' Returns the ActorId of the Business row whose BusinessLicenseID equals _rid, or 0 when no
    ''' row matches. Because _rid is an Integer, the text joined into the query is only digits and
    ''' an optional minus sign. For example, 1234 produces "...BusinessLicenseID=1234".
    ''' </summary>
    Private Function getBusinessIDfromRID(_rid As Integer) As Integer
        Dim res As Integer = 0
        Dim rs As New ADODB.Recordset
        rs.Open("Select ActorId from Business Where BusinessLicenseID=" & _rid, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            ' If several rows match, only the first is read. Option Strict Off lets the field
            ' value convert implicitly to Integer.
            res = rs("ActorID").Value
        End If
        ' On the normal path the recordset is closed before returning, so it is not left open on
        ' the shared connection.
        rs.Close()
        Return res
    End Function


    ''' <summary>
    ''' Double.ToString follows the current culture, so in a culture with a comma decimal separator
    ''' 1234.5 becomes "1234,5", and the Replace turns it into "1234.5". The default format adds no
    ''' group separators, so the decimal separator is the only comma that can appear. Under a
    ''' dot-decimal culture the string passes through unchanged.
    ''' </summary>
    Private Function CleanAmount(_amount As Double) As String
        Dim res As String = ""
        If IsNumeric(_amount) Then
            Dim s As New System.Text.StringBuilder(_amount.ToString)
            s.Replace(",", ".")
            res = s.ToString
        Else
            res = ""
        End If
        Return res

    End Function

End Class
End Namespace
