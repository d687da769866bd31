Option Strict Off
Option Explicit On

Imports OPUS.Helfo
Imports System.Linq


Partial Public Module Norsk


    ''#######  REFUSJONSSATSER ##################
    Public Enum OpusNRefusion
        ''' <summary>
        ''' The member values are codes, not the percentages in their names. For example, Ref40 is
        ''' 1. The Min members use the number in their name.
        ''' </summary>
        Ref0 = 0
        Ref40 = 1
        Ref75 = 2
        Ref100 = 3
        Ref60 = 4
        Ref90 = 5
        Ref50 = 6
        Ref80 = 7
        Ref70 = 8
        Ref30Min = 30
        Ref20Min = 20
        Ref15Min = 15
        Ref10Min = 10
        ' The orthodontic refund classes SkrivNoTrygdSkjema18 names; their numbers are the RefusjonOrto codes that
        ' SkrivNoTrygdSkjema14/15/16 tick the same report boxes with (Image11 3, Image18 5, Image13 2, Image19 4,
        ' Image15 1).
        BarnaTK18 = 3
        VoksneTK65 = 5
        BarnaTK30 = 2
        VoksneTK80 = 4
        BarnaTK100 = 1
    End Enum

    ''' <summary>
    ''' Members with the same name keep the same number in every yearly RefType enum, so casting
    ''' between them keeps the meaning of shared members. Later years only add codes, such as
    ''' Tanntap 29. US75år 28 exists only in OpusNRefType13.
    ''' </summary>
    Public Enum OpusNRefType08
        Ingen = 0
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
        ' The names frmNOTrygdRegning's VisData08/26 give the 2008 claim types: each name carries its number, which
        ' is the type's value above (IkkeSatt, "not set", is Ingen). BroF, BittFTKJ and EkstraKjFK are the free-card types
        ' VisType08-24 show the chkFrikort08 box of their number for beside BittF: the others of IsFrikortRef08/09 (PerioA 11,
        ' SAMK 12, PerioB 9).
        TRRegning_0_Den = 0
        IkkeSatt = 0
        TilskuddsRegning_3_Tre = 3
        ProteseRegning_4_Fire = 4
        KjeveortRegning_5_Fem = 5
        Retrokasseoppgjor_7_Syv = 7
        TRRegningUtenFriKort_9_Ni = 9
        ForlengetRegning_11_Elleve = 11
        EndeligRegning_12_Toll = 12
        MellombehandlingsRegning_14_Fjorten = 14
        SluttRegning_16_Seksten = 16
        TilskuddSupplering_18_Atten = 18
        DirekteRegningTilSosialkontor_19_Nitten = 19
        ForlengetRegningMillomstadieTilskottoreListepris_20_Tjue = 20
        EndeligRegningTilbakebetaling_21_Tjueen = 21
        EndeligRegningIkkeServant_22_Tjueto = 22
        FlereTannreguleringsregninger2004_23_Tjuetre = 23
        RegningForTannbehandlingUtført2004_24_Tjuefire = 24
        BroF = 11
        BittFTKJ = 12
        EkstraKjFK = 9
        ' The RALLAVIK pieces of frmNOTrygdRegning (VisData24) name the claim type "not in use" _0 (Ingen) and these
        ' others; no option button or sibling gives them a number: the next free values.
        _0 = 0
        Kombinert = 25
        FrikortRef = 26
        RefusjonKjedeHoved = 27
        RefusjonKjedeDetalj = 28
        Bidrag = 29
        Egen = 30
        [Private] = 31
        EROppsummering = 32
        EgenRegning = 33
        Stonad = 34
        Yrkesskadetrygd = 35
        EgenandelRef = 36
        Times = 37
        BidragEFY = 38
        OrtodontiBidrag = 39
        OrtodontiPrivat = 40
        OrtodontiStonad = 41
        StonadEFY = 42
    End Enum

    Public Enum OpusNRefType09
        Ingen = 0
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
        ' Names SettNoRef09/10/13 (Norsk.SettNoHon) ask for that this enum lacks: Tak2, Implantat and PerioRehabImplantat take
        ' their numbers from the older refund type (022's eNorwayRefType), free here; Tanntap takes 29 from the later
        ' enums (023's cls_HELFO); Orto and Tak2Perio (7 and 11 there are Bitt and PerioA here) are new numbers.
        Tak2 = 1
        Implantat = 6
        PerioRehabImplantat = 10
        Tanntap = 29
        Orto = 30
        Tak2Perio = 31
        ' The free-card types frmNOTrygdRegning's VisType shows the chkFrikort08 box of their number for beside BittF
        ' (the others of IsFrikortRef08/09: PerioA 11, SAMK 12, PerioB 9).
        BroF = 11
        BittFTKJ = 12
        EkstraKjFK = 9
    End Enum

    Public Enum OpusNRefType14
        Ingen = 0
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
        ' new: the IS2013 coverage list (FillcboNODekning) ends with this member, shown with NoRefTypeLangTekst13, whose only
        ' text past the named members is 28 (the 2013 set's US75år, "Undersøkelse fra fylte 75 år"); 28 is free here.
        Jegeriskole = 28
        ' The free-card types frmNOTrygdRegning's VisType shows the chkFrikort08 box of their number for beside BittF
        ' (the others of IsFrikortRef08/09: PerioA 11, SAMK 12, PerioB 9).
        BroF = 11
        BittFTKJ = 12
        EkstraKjFK = 9
        ' The claim types the RALLAVIK piece of frmNOTrygdRegning (VisData22) names; no option button or sibling
        ' gives them a number: the next free values.
        IT_GTbFp2014 = 30
        IT_GKbEp2014 = 31
        IT_GIGp2016 = 32
        IT_GIGp2010 = 33
        IT_GIGp2014 = 34
        IT_Forstegangregning = 35
        Ny_8_1_1 = 36
        Ny_8_1_2 = 37
        Ny_8_2_1 = 38
        Ny_8_3_1 = 39
        Ny_8_4_1 = 40
        Ny_8_4_2 = 41
        Ny_8_4_3 = 42
        Ny_8_4_4 = 43
        Ny_8_5_1 = 44
        Ny_8_5_5 = 45
        Ny_8_5_6 = 46
        IT_NotRefusjon = 47
        IT_FremtidigProp = 48
        IT_FremtidigProtese = 49
        IT_FremtidigTannregulering = 50
        IT_KorrektionForstegangregning = 51
        IT_KorrektionNyRegning = 52
        IT_Bidrag = 53
        IT_Bidragsberegning = 54
        IT_Bidragsvedtak = 55
        IT_StonadUtbetalt = 56
        IT_YrkesSkadeTrygdRegning_Krav = 57
        IT_YrkesSkadeTrygdRegning_Regning = 58
    End Enum

    Public Enum OpusNRefType15
        Ingen = 0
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
        ' The free-card types frmNOTrygdRegning's VisType shows the chkFrikort08 box of their number for beside BittF
        ' (the others of IsFrikortRef08/09: PerioA 11, SAMK 12, PerioB 9).
        BroF = 11
        BittFTKJ = 12
        EkstraKjFK = 9
        ' aBitt stands beside Bitt and BittF in IsFrikortRef15/24, whose sets differ from IsFrikortRef09/14 only in
        ' PerioB: its place there is SAMK's. BittFSenior (SkrivNoTrygdSkjema17, beside BittF), Readmition/ReadOnly
        ' (SkrivNoTrygdSkjema21) and Tillegg_G/exc_Tillegg_G (SkrivNoTrygdSkjema25), the fillings, root fillings and extractions
        ' under supplement G, stand for no type of this list: the next free values.
        aBitt = 12
        BittFSenior = 30
        Readmition = 31
        [ReadOnly] = 32
        Tillegg_G = 33
        exc_Tillegg_G = 34
    End Enum

    Public Enum OpusNRefType19
        Ingen = 0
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
    End Enum


    Public Enum OpusNInsuranceSystem As Integer
        NoDefined = 0
        ''' <summary>
        ''' The format is year times 100 plus 1. The loop in HelfoStartOppgjorRegning and the year
        ''' parsing in GetStartTimeFromBooking both depend on it.
        ''' </summary>
        IS2007 = 200701
        IS2008 = 200801
        IS2009 = 200901
        IS2010 = 201001
        IS2011 = 201101
        IS2012 = 201201
        IS2013 = 201301
        IS2014 = 201401
        IS2015 = 201501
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
        ' frmJrLinje and frmJrBehTid: IS200801 is IS2008 under its other name. System200807 is the value frmJrLinje compares
        ' _insuranceSystem with (= 200807 in ShowJaw and SetTVR2008: the dental care support of July 2008): new.
        IS200801 = IS2008
        System200807 = 200807 ' new
        ' frmNOTrygdRegning (and frmNoEndreRefusjon) name the unset system None, Unknown and Unknow beside IS2007.
        None = NoDefined
        Unknown = NoDefined
        Unknow = NoDefined
        ' frmNoEndreRefusjon's coverage change shows the working-time box for HTYPE beside IS2007, as its OK saves
        ' None with IS2007: the unset system.
        HTYPE = NoDefined
        ' The systems IS2007 ... IS2026 have no other names: frmNOTrygdRegning reads the year out of the name
        ' (InsuranceSystem.ToString.Substring(2, 4)), and an alias made IS2013 come out as P2013, IS2022 as System_SAM_2022_01.
    End Enum

    Public Enum OpusNRefType25
        Ingen = 0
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
    End Enum

    Public Enum OpusNRefType26
        Ingen = 0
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
    End Enum

    Public Enum OpusNRefType10
        Ingen = 0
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
        ' Names SettNoRef09/10/13 (Norsk.SettNoHon) ask for that this enum lacks: Tak2, Implantat and PerioRehabImplantat take
        ' their numbers from the older refund type (022's eNorwayRefType), free here; Tanntap takes 29 from the later
        ' enums (023's cls_HELFO); Orto and Tak2Perio (7 and 11 there are Bitt and PerioA here) are new numbers.
        Tak2 = 1
        Implantat = 6
        PerioRehabImplantat = 10
        Tanntap = 29
        Orto = 30
        Tak2Perio = 31
    End Enum

    Public Enum OpusNRefType11
        Ingen = 0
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
    End Enum

    Public Enum OpusNRefType13
        Ingen = 0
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
        US75år = 28
        ' Names SettNoRef09/10/13 (Norsk.SettNoHon) ask for that this enum lacks: Tak2, Implantat and PerioRehabImplantat take
        ' their numbers from the older refund type (022's eNorwayRefType), free here; Tanntap takes 29 from the later
        ' enums (023's cls_HELFO); Orto and Tak2Perio (7 and 11 there are Bitt and PerioA here) are new numbers.
        Tak2 = 1
        Implantat = 6
        PerioRehabImplantat = 10
        Tanntap = 29
        Orto = 30
        Tak2Perio = 31
        ' The free-card types frmNOTrygdRegning's VisType shows the chkFrikort08 box of their number for beside BittF
        ' (the others of IsFrikortRef08/09: PerioA 11, SAMK 12, PerioB 9).
        BroF = 11
        BittFTKJ = 12
        EkstraKjFK = 9
    End Enum

    Public Enum OpusNRefType
        Ingen = 0
        Tak2 = 1
        Stonad = 2
        sMT = 3
        YrkesSkade = 4
        Krigspensjon = 5
        Implantat = 6
        Orto = 7
        Bidrag = 8
        PerioRehab = 9
        PerioRehabImplantat = 10
        Tak2Perio = 11
        Tak2Kirurgi = 12
        StonadUbet = 13
        Infeksjonsforebyggende = 14
        Kreft = 15
        ' frmNOTrygdSoknad names the types by their numbers (Ref0 none, Ref4 occupational injury, Ref7 orthodontics,
        ' Ref9/Ref10 perio rehabilitation) and the unset type ErklUtenRef (0, as its RALLAVIK copy sets it).
        Ref0 = Ingen
        Ref4 = YrkesSkade
        Ref7 = Orto
        Ref9 = PerioRehab
        Ref10 = PerioRehabImplantat
        ErklUtenRef = Ingen
        ' The claim types of another version that frmNOTrygdRegning's VisData/IniGridCols (conservation, endodontics,
        ' prosthetics, periodontitis, sick bay, tooth, prosthesis kinds) and frmNOTrygdSoknad's IniGridCols (TR, TRBarn) name;
        ' no option button or sibling gives them a number: the next free values.
        Konservering = 16
        Endodonti = 17
        Protese = 18
        Periodontitt = 19
        Sykestue = 20
        Tann = 21
        ProteOU = 22
        ProteIns = 23
        ProteG = 24
        TR = 25
        TRBarn = 26
    End Enum


    Public Enum OpusNSoknSkjemaType
        Ingen = 0
        IA052210 = 2
        IA130008 = 4
        IA050610 = 7
    End Enum

    Public Enum LinjeTyper
        IkkeTilbakefort = 0
        Tilbakefort = 1
        Begge = 2
    End Enum






    Function GetNOInsuranceListYear(ByVal _ins As OpusNInsuranceSystem) As Integer

        Dim rs As New ADODB.Recordset

        ' Takes the first type-2 price list for the system. It returns 2007 when there is none or
        ' when StartDate is not a date.
        rs.Open("Select * From PriceList Where [Type]=2 AND InsuranceSystem=" & CInt(_ins), AdoCon, 1, 3)
        Try
        If Not rs.EOF Then
            If IsDate(rs.Fields("StartDate").Value) Then
                Return CDate(rs.Fields("StartDate").Value).Year
            Else
                Return 2007
            End If
        Else
            Return 2007
        End If
        Finally
            rs.Close()
        End Try

    End Function

    Function GetNInsuranceListInsuranceSystem(ByVal listGuid As System.Guid) As OpusNInsuranceSystem

        Dim rs As New ADODB.Recordset
        rs.Open("Select * From PriceList Where [Type]=2 AND PriceListGuid='" & listGuid.ToString & "'", AdoCon, 1, 3)
        If Not rs.EOF Then
            ' Builds the code from the price list start year. For example, a StartDate in 2015
            ' gives 201501. With no match, the current year is used. The result can be a number
            ' with no enum member.
            Return Integer.Parse(CDate(rs.Fields("StartDate").Value).Year.ToString & "01")
        Else
            Return Integer.Parse(Now.Year.ToString & "01")
        End If

    End Function

    Function GetNOInsuranceListGUID(ByVal _ins As OpusNInsuranceSystem) As String

        Dim rs As ADODB.Recordset
        Dim retStr As String = ""

        rs = New ADODB.Recordset
        rs.Open("Select * From PriceList Where [Type]=2 AND InsuranceSystem=" & CInt(_ins), AdoCon, 1, 3)
        If Not rs.EOF Then
            ' An empty string means no type-2 price list exists for that system.
            retStr = rs.Fields("PriceListGUID").Value
        End If

        Return retStr

    End Function


    Public Function GetStartTimeFromBooking(ByVal _InsuranceSystem As OpusNInsuranceSystem, ByVal _behDato As Date) As String
        Dim retString As String = Nothing
        Dim rs As ADODB.Recordset
        Dim frmYear As Integer
        Dim tmpSQLStr As String
        Dim bhDato As New DateTime(_behDato.Year, _behDato.Month, _behDato.Day)
        Dim bhDatoWithTime As New DateTime(_behDato.Year, _behDato.Month, _behDato.Day, _behDato.Hour, _behDato.Minute, 0)
        Dim melding As String
        melding = "Pasienten har ingen timeavtale i dag hvor starttidspunkt har passert, "
        melding += "og ingen aktiv timeavtale i inneværende år før nåværende tidspunkt. "
        melding += "Behandlingstidspunkt settes til nåværende tid."
        melding += ControlChars.NewLine & ControlChars.NewLine
        melding += "For å unngå avvisning av oppgjøret, korriger eventuelt starttidspunktet eller "
        melding += "timeavtalen slik at det stemmer med behandlingen som er utført/utføres på "
        melding += "pasienten. Regelmotoren i Helfo kontrollerer starttidspunktet og bruk av "
        melding += "takster på alle oppgjør slik at de etterkommer regelverket."

        Dim melding2 As String
        melding2 = "Pasienten har ingen timeavtale i dag hvor starttidspunkt har passert. "
        melding2 += "Behandlingstidspunkt settes til forrige timeavtale inneværende år. Behandlingen vil "
        melding2 += "kunne komme i konflikt med tidligere innsendte Helfo oppgjør. "
        melding2 += ControlChars.NewLine & ControlChars.NewLine
        melding2 += "For å unngå avvisning av oppgjøret, korriger eventuelt starttidspunktet eller "
        melding2 += "timeavtalen slik at det stemmer med behandlingen som er utført/utføres på "
        melding2 += "pasienten. Regelmotoren i Helfo kontrollerer starttidspunktet og bruk av "
        melding2 += "takster på alle oppgjør slik at de etterkommer regelverket."

        Try
            ' CStr of the enum gives its number, so the year is its first four digits. For
            ' example, IS2015 gives "201501", which gives 2015.
            frmYear = CInt(Mid(CStr(_InsuranceSystem), 1, 4))
            ' Booking lookup runs only when the treatment year matches the insurance year and the
            ' date is on or after HelfoTimeRegDato. Otherwise the function returns Nothing. If
            ' HelfoTimeRegDato is not a date, CDate throws, and the Catch also returns Nothing.
            If _behDato.Year = frmYear And bhDato >= CDate(HelfoTimeRegDato) Then
                ' The first search covers this patient's bookings with the active employee, from
                ' midnight up to the treatment time with seconds dropped. Deleted bookings and
                ' statuses 2 to 5 are left out. The newest start is used.
                tmpSQLStr = "SELECT BookingID, Actor_ID, Start, Status, DeletedDate FROM Booking WHERE RespEmployee_ID = " & _
                    CType(OPUS.Global.OpusGlobal.Instance.ActiveEmployee, OPUS.Data.Main.Actor).ActorID & " AND (Actor_ID = " & GLBPID & ") AND (Start <= CONVERT(DATETIME, '" & _
                    Format(bhDatoWithTime, "yyyy-MM-dd HH:mm:ss") & "', 102)" & " AND Start >= " & "CONVERT(DATETIME, '" & Format(bhDato, "yyyy-MM-dd") & " 00:00:00', 102)) AND (DeletedDate IS NULL)" & _
                    " AND NOT Status IN(2,3,4,5)" & _
                    " ORDER BY Start DESC"

                rs = New ADODB.Recordset
                rs.Open(tmpSQLStr, AdoCon, 1, 3)
                If rs.EOF Then
                    ' If nothing matches today, the search widens to 1 January of the insurance
                    ' year, and the user is told the previous booking is used.
                    tmpSQLStr = "SELECT BookingID, Actor_ID, Start, Status, DeletedDate FROM Booking WHERE RespEmployee_ID = " & _
                                        CType(OPUS.Global.OpusGlobal.Instance.ActiveEmployee, OPUS.Data.Main.Actor).ActorID & " AND (Actor_ID = " & GLBPID & ") AND (Start <= CONVERT(DATETIME, '" & _
                                        Format(bhDatoWithTime, "yyyy-MM-dd HH:mm:ss") & "', 102)" & " AND Start >= " & "CONVERT(DATETIME, '" & frmYear & "-01-01 00:00:00', 102)) AND (DeletedDate IS NULL)" & _
                                        " AND NOT Status IN(2,3,4,5)" & _
                                        " ORDER BY Start DESC"

                    rs.Close()
                    rs = New ADODB.Recordset
                    rs.Open(tmpSQLStr, AdoCon, 1, 3)
                    If Not rs.EOF Then
                        MessageBox.Show(melding2, "Manglende timeavtale", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Option Strict Off turns the Date into a String, using the current
                        ' culture's format.
                        retString = CDate(rs.Fields("Start").Value)
                    Else
                        MessageBox.Show(melding, "Manglende timeavtale", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The fallback rounds the current clock time, not _behDato.
                        retString = GetStartTimeClosest(Now)

                    End If
                Else
                    retString = CDate(rs.Fields("Start").Value)
                End If
                rs.Close()

            End If
        Catch ex As Exception
            'Måtte ha en timeavtale fra inneværende år.
            retString = Nothing
        End Try

        Return retString
    End Function

    Public Function GetStartTimeClosest(ByVal _date As Date) As Date



        Dim compareDateString As DateTime
        Dim compareTime As DateTime
        Dim listboxindex As Int32

        Dim stepInMin As Integer = 5
        ' 1440 minutes in steps of 5 gives 288 slots, from 00:00 to 23:55.
        Dim jumps As Integer = 1440 \ stepInMin
        Dim closestItem As Int16 = -1

        ' Both compared values are time-only, so they share the same base date and DateDiff
        ' compares clock minutes only.
        compareDateString = CDate("00:00").ToString("HH:mm")
        compareTime = CDate(_date.ToString("HH:mm"))

        Dim lstItems As New ArrayList
        Dim tmpStartDate As String = _date.Date

        '#### 1. Lage liste med gitte intervaller (innkommende time) #########

        Do
            listboxindex = lstItems.Add(New Compatibility.VB6.ListBoxItem(compareDateString.ToString("HH:mm"), compareDateString.ToOADate))

            compareDateString = DateAdd(DateInterval.Minute, stepInMin, compareDateString)
            If closestItem = -1 Then
                ' The step has already moved one slot ahead, so this picks the slot holding the
                ' input time. This rounds down to 5 minutes. For example, 10:07 picks 10:05, and
                ' 23:58 picks 23:55.
                If DateDiff(DateInterval.Minute, compareTime, compareDateString) > 0 Then
                    closestItem = CShort(listboxindex)
                End If
            End If

        Loop While listboxindex + 1 < jumps
        ' Joins the culture-formatted date text with "HH:mm" and parses it back, so the result
        ' never carries seconds.
        Return CDate(tmpStartDate + " " + lstItems(closestItem).ToString())


    End Function

    Function GyldigTakstDato(ByVal _insuransesystem As OpusNInsuranceSystem, ByVal _dato As Date, ByVal _takstkode As String) As Boolean
        Dim SQLstr As String
        Dim GyldigDato As Boolean = False
        Dim rs As ADODB.Recordset

        SQLstr = "SELECT PriceListGUID, InsuranceSystem, StartDate, Name, InsuranceGUID, InsuranceCode, InsuranceName, InsuranceRatesNoGUID, FraDato, "
        SQLstr = SQLstr & "TilDato, SortIndex, Amount, Rate, maksRepetisjoner, repetisjonsprosent, ugyldigKombinasjon, repetisjoner_pa, RateLow, RateHigh, "
        SQLstr = SQLstr & "RateHour, Rate2, RateLow2, RateHigh2, RateHour2, InsuranceType FROM NoInsuranceRates "
        ' A rate is valid when FraDato is on or before the date and TilDato is on or after it. A
        ' null TilDato means it has no end. Single quotes in the tariff code are doubled to keep
        ' the literal intact.
        SQLstr = SQLstr & "WHERE (InsuranceSystem = " & CInt(_insuransesystem) & ") AND (InsuranceCode = '" & Replace(_takstkode, "'", "''") & "') AND (FraDato <= " & DataKonv.sqlDato(_dato, False, "") & ") "
        SQLstr = SQLstr & "AND (TilDato >= " & DataKonv.sqlDato(_dato, False, "") & " OR TilDato IS NULL)"

        rs = New ADODB.RecordsetClass
        rs.Open(SQLstr, AdoCon, 1, 3)

        If Not rs.EOF Then GyldigDato = True

        Return GyldigDato

    End Function

    Function GetNOOppgjorTilbakefort(ByVal _PID As Integer, ByVal _kode As Integer, ByVal _tvrid As Integer) As Boolean
        Dim Tilbakefort As Boolean = False
        Dim rs As ADODB.Recordset

        rs = New ADODB.Recordset
        ' Without ORDER BY, if both 32000 and 32001 exist on the settlement, which row comes first
        ' is not fixed.
        rs.Open("SELECT Kode From Journal WHERE Kode IN(32000,32001) AND PID = " & _PID & " AND TVRID = " & _tvrid, AdoCon, 1, 3)
        If Not rs.EOF Then
            Dim orgKode As Integer = CInt(rs.Fields("Kode").Value)
            rs.Close()
            rs = New ADODB.Recordset
            ' Reports reversed only when a line on the same settlement has that code both as Kode
            ' and as OrgKode.
            rs.Open("SELECT ID,Kode,TVRID From Journal Where PID = " & _PID & " AND Kode = " & orgKode & " AND TVRID = " & _tvrid & " AND OrgKode = " & orgKode, AdoCon, 1, 3)

            If Not rs.EOF Then
                Tilbakefort = True
            End If
        End If
        rs.Close()

        Return Tilbakefort

    End Function

    Public Function GetCustomerHPRNumber(ByVal _actorID As Integer) As String
        Dim rs As ADODB.Recordset
        Dim returnHpr As String = ""

        rs = New ADODB.Recordset
        rs.Open("Select ActorID, Title, FirstName, LastName,AlternativeID FROM Customer where ActorID = " & _actorID, AdoCon, 1, 3)
        If rs.EOF = False Then
            returnHpr = DataKonv.IkkeNull(rs.Fields("AlternativeID").Value)
        Else
            returnHpr = ""
        End If
        rs = Nothing

        Return returnHpr

    End Function

    Public Function GetCustomerActorIDFromReferral() As Integer
        Dim rs As ADODB.Recordset
        Dim retActorID As Integer

        rs = New ADODB.Recordset
        ' The latest 22151 line is used whenever one exists, even if its RefTBID is null. In that
        ' case the result is 0 and 22150 is not tried.
        rs.Open("Select * From Journal Where Kode= " & 22151 & " And PID = " & GLBPID & " AND BID = " & pubWID & " Order by Dato DESC", AdoCon, 0, 1)
        If Not rs.EOF Then
            If Not IsDBNull(rs.Fields("RefTBID").Value) Then
                retActorID = CInt(rs.Fields("RefTBID").Value)
            End If
        Else
            rs.Close()
            ' Falls back to the latest 22150 line. With no line at all, the result is 0.
            rs.Open("Select * From Journal Where Kode=22150 And PID = " & GLBPID & " AND BID = " & pubWID & " Order by Dato DESC", AdoCon, 0, 1)
            If Not rs.EOF Then
                If Not IsDBNull(rs.Fields("RefTBID").Value) Then
                    retActorID = CInt(rs.Fields("RefTBID").Value)
                End If
            End If
        End If

        Return retActorID
    End Function


    Function Check_GyldigKombinasjon(ByVal _PID As Integer _
                                  , ByVal _Takstnr As String _
                                  , ByVal _Dato As String _
                                  , ByVal _InsuranceSystem As OpusNInsuranceSystem _
                                  , ByVal _Direkte As Boolean _
                                  , ByVal _JournalID As Integer _
                                  , Optional ByVal _NyReg As Boolean = False) As String

        Dim myRuleEngine As New OPUS.Helfo.RuleEngine(AdoCon, pubCID, pubWID)

        Return myRuleEngine.Check_GyldigKombinasjon(_PID, _Takstnr, _Dato, _InsuranceSystem, _Direkte, _JournalID, _NyReg)

    End Function

    Function Check_GyldigOppgjør(ByVal _TVRID As Integer _
                              , ByVal _Direkte As Boolean) As String

        ' Each call makes a new RuleEngine on the shared AdoCon with pubCID and pubWID.
        Dim myRuleEngine As New OPUS.Helfo.RuleEngine(AdoCon, pubCID, pubWID)

        Return myRuleEngine.Check_GyldigOppgjør(_TVRID, _Direkte)

    End Function

    Sub HelfoStartOppgjorRegning(ByVal _direkte As Boolean, ByVal _pid As Int64, ByVal _rid As Int64, ByVal _bid As Int64, ByVal _tamedlinjetype As LinjeTyper)

        Try

            Dim rs As ADODB.Recordset
            Dim iStr As String
            Dim tmpfrm As frmNOTrygdRegning
            ' OrgKode separates line kinds. IkkeTilbakefort keeps only lines where OrgKode is
            ' null, Tilbakefort keeps only lines where it is set, and Begge adds no filter.
            Select Case _tamedlinjetype
                Case LinjeTyper.Begge
                    iStr = ""
                Case LinjeTyper.IkkeTilbakefort
                    iStr = " AND (OrgKode IS NULL) "

                Case LinjeTyper.Tilbakefort
                    iStr = " AND (NOT (OrgKode IS NULL)) "

            End Select

            ' Each step of 100 moves one insurance year, because OpusNInsuranceSystem codes are
            ' the year followed by "01". For example, 200701, 200801 and so on up to 202601 gives
            ' 20 passes. A new year needs both a new enum member and a new upper bound here.
            For y As Integer = OpusNInsuranceSystem.IS2007 To OpusNInsuranceSystem.IS2026 Step 100
                ' Only the 2007 pass also takes lines with InsuranceSystem = 0, so lines with no
                ' system set are settled as 2007. That pass also gives the form BID 0 instead of
                ' _bid.
                If y = OpusNInsuranceSystem.IS2007 Then
                    rs = New ADODB.Recordset
                    If _direkte Then
                        ' Direct settlement takes Debitering 'D', or 'F' with FKHon set. Lines
                        ' already tied to a TVRID, or with status P or STP, are never picked up
                        ' again.
                        rs.Open("SELECT Journal.* FROM Journal WHERE BID = " & _bid & " AND RID = " & _rid & " AND PID = " & _pid & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL AND (Debitering IN ('D') OR (Debitering IN ('F') AND NOT FKHon IS NULL)) AND (NOT STATUS IN('P','STP')) AND TVRID IS NULL " & iStr & " And (Insurancesystem=0 or InsuranceSystem=" & y & ")", AdoCon, 1, 3)
                    Else
                        ' Non-direct settlement takes an empty or null Debitering, or 'F' with
                        ' FKHon1 set.
                        rs.Open("SELECT Journal.* FROM Journal WHERE BID = " & _bid & " AND RID = " & _rid & " AND PID = " & _pid & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL AND ((Debitering IS NULL OR Debitering IN ('')) OR (Debitering IN ('F') AND NOT FKHon1 IS NULL)) AND (NOT STATUS IN('P','STP')) AND TVRID IS NULL " & iStr & " And (Insurancesystem=0 or InsuranceSystem=" & y & ")", AdoCon, 1, 3)
                    End If

                    If Not rs.EOF Then
                        tmpfrm = New frmNOTrygdRegning
                        tmpfrm.InsuranceSystem = CType(y, OpusNInsuranceSystem)
                        ' TaMedLinjer is only assigned for Tilbakefort, so the other choices leave
                        ' the form's own default.
                        If _tamedlinjetype = LinjeTyper.Tilbakefort Then tmpfrm.TaMedLinjer = LinjeTyper.Tilbakefort
                        tmpfrm.DirekteOppgjor = _direkte
                        tmpfrm.BID = 0
                        ' ShowDialog blocks, so the settlement forms open one after another in
                        ' ascending year order. A year with no matching lines opens no form.
                        tmpfrm.ShowDialog()
                        tmpfrm = Nothing

                    End If
                Else
                    rs = New ADODB.Recordset
                    If _direkte Then
                        rs.Open("SELECT Journal.* FROM Journal WHERE BID = " & _bid & " AND RID = " & _rid & " AND PID = " & _pid & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL AND (Debitering IN ('D') OR (Debitering IN ('F') AND NOT FKHon IS NULL)) AND (NOT STATUS IN('P','STP')) AND TVRID IS NULL " & iStr & " And InsuranceSystem=" & y, AdoCon, 1, 3)
                    Else
                        rs.Open("SELECT Journal.* FROM Journal WHERE BID = " & _bid & " AND RID = " & _rid & " AND PID = " & _pid & " AND Kode > 0 AND (NOT Hon IS NULL OR NOT FKHon IS NULL) AND NOT Fordeling IS NULL AND ((Debitering IS NULL OR Debitering IN ('')) OR (Debitering IN ('F') AND NOT FKHon1 IS NULL)) AND (NOT STATUS IN('P','STP')) AND TVRID IS NULL " & iStr & " And InsuranceSystem=" & y, AdoCon, 1, 3)
                    End If
                    If Not rs.EOF Then
                        tmpfrm = New frmNOTrygdRegning
                        tmpfrm.InsuranceSystem = CType(y, OpusNInsuranceSystem)
                        If _tamedlinjetype = LinjeTyper.Tilbakefort Then tmpfrm.TaMedLinjer = LinjeTyper.Tilbakefort
                        tmpfrm.DirekteOppgjor = _direkte
                        tmpfrm.BID = _bid
                        tmpfrm.ShowDialog()
                        tmpfrm = Nothing

                    End If
                End If
                rs.Close()
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Oppgjør", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Module
