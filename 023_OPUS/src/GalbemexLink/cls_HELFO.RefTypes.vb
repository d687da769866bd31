' Looks up and shows the stored response message for a payment or a sick-leave record, and holds
' the code tables that the claim writers of cls_HELFO read. ShowHumanApprec joins a source table
' to NoNAVResponseMessage through Con and passes the GUID it finds to a modal frmViewHuman. The
' refund-type enums come in per-year sets (09, 13, 14, 15) that give every shared member, up to
' TUFKjort (27), the same number, so a value keeps its meaning when cast from one set to another.
' Each NoRefTypeLangTekst function turns a value into its long display text, and SettRefProsent
' turns a refund code into a percentage. The constructor must run before either query method,
' since both open recordsets on the connection it stores.
Imports OPUS.UI.GUI
Imports OPUS.UI


Namespace GalbemexLink
Partial Public Class cls_HELFO
    ''' <summary>
    ''' Finds the response message that belongs to one record and shows it. _ID is the key of the
    ''' source row and _type picks the source table. For Sykemelding, _CodeX picks the table layout:
    ''' 0, the default, reads NoNAV0807 and 2019 reads NoNAV08072019. The recordset is opened only
    ''' for BehandlerKrav, or for Sykemelding with _CodeX 0 or 2019. When the join finds no row, no
    ''' form is shown and the recordset is just closed.
    ''' </summary>
    Public Sub ShowHumanApprec(ByVal _ID As Long, ByVal _type As AppRecSource, Optional ByVal _CodeX As Integer = 0)
        Dim Rs As New ADODB.Recordset
        Select Case _type
            Case AppRecSource.BehandlerKrav

                ' A payment (BetalingID) reaches its response through lnkBetalingEDI: the link
                ' row's MessageGUID must equal the response's RefToParentGUID. A payment with no
                ' link row, or a link with no response, gives an empty recordset.
                Rs.Open("SELECT NoNAVResponseMessage.NoNAVResponseMessageGUID FROM lnkBetalingEDI " & _
                        "INNER JOIN NoNAVResponseMessage ON lnkBetalingEDI.MessageGUID = NoNAVResponseMessage.RefToParentGUID " & _
                        "WHERE (lnkBetalingEDI.BetalingID = " & _ID & ")", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Case AppRecSource.Sykemelding
                Select Case _CodeX
                    Case 0
                        ' The sick-leave row's MsgId is matched against RefToParentGUID. For
                        ' example, _ID 42 with _CodeX 0 selects the NoNAV0807 row where
                        ' NoNAV0807ID = 42 and returns the GUIDs of its responses.
                        Rs.Open("SELECT NoNAVResponseMessage.NoNAVResponseMessageGUID FROM NoNAV0807 " & _
                                "INNER JOIN NoNAVResponseMessage ON NoNAV0807.MsgId = NoNAVResponseMessage.RefToParentGUID " & _
                                "WHERE (NoNAV0807.NoNAV0807ID = " & _ID & ")", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    ' Same join against the 2019 table, keyed by NoNAV08072019ID. Any _CodeX other
                    ' than 0 or 2019 matches no Case in this inner Select.
                    Case 2019
                        Rs.Open("SELECT NoNAVResponseMessage.NoNAVResponseMessageGUID FROM NoNAV08072019 " & _
                                "INNER JOIN NoNAVResponseMessage ON NoNAV08072019.MsgId = NoNAVResponseMessage.RefToParentGUID " & _
                                "WHERE (NoNAV08072019.NoNAV08072019ID = " & _ID & ")", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                End Select

        End Select
        ' If several responses match, only the GUID in the first row is used.
        If Not Rs.EOF Then
            ' The source is passed to the form by number, so BehandlerKrav arrives as 0 and
            ' Sykemelding as 1 in the form's own AppRecSource.
            Dim frm As New frmViewHuman(Con, CType(_type, frmViewHuman.AppRecSource))
            frm._Guid = CStr(Rs("NoNAVResponseMessageGUID").Value)
            ' The GUID is copied into the form before the recordset is closed, so no recordset
            ' stays open while the modal dialog runs.
            Rs.Close()
            frm._TVRID = 0
            frm.ShowDialog()
            ' A form shown with ShowDialog is not disposed when the user closes it, so it is
            ' disposed here once the dialog returns.
            frm.Dispose()
        Else
            Rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Field initialisers run for each instance, so every cls_HELFO object gets its own GUID from
    ''' mod_Misc.CreateGuid when it is constructed.
    ''' </summary>
    Private _guid As String = mod_Misc.CreateGuid()
    ''' <summary>
    ''' These text fields, like the H-prefixed ones below, start as empty strings rather than
    ''' Nothing, so they can be joined or compared before anything assigns them.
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
    ''' Keyed by a Long. Each instance starts with its own empty dictionary.
    ''' </summary>
    Private eeaClaimContents As New Dictionary(Of Long, OPUS.BusinessLogic.Helpers.EeaClaimContent)
    Private HasError As Boolean = False
    Private HNavn As String = ""
    Private HAdr1 As String = ""
    Private HAdr2 As String = ""
    Private HPost As String = ""
    Private HCity As String = ""
    Private HWork As String = ""
    Private HFax As String = ""
    Private HOrgNr As String = ""

    ''' <summary>
    ''' The year members follow the pattern year × 100 + 1. For example, IS2019 = 2019 × 100 + 1 =
    ''' 201901, so Electronic (1) and EDIFact (2) can never equal a year member.
    ''' </summary>
    Enum OpusNInsuranceSystem As Integer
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
        ' The transmission forms that SkrivNoSamleregning13 compares with: new values (no file gives them).
        Electronic = 1
        EDIFact = 2
    End Enum

    ''' <summary>
    ''' The member values are not in declaration order: Bitt is 7 and PerioB is 9, both below
    ''' PerioA's 11. Code that stores or compares these values must use the numbers, not the
    ''' positions.
    ''' </summary>
    Enum OpusNRefType09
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
        ' Names the later claim writers (SkrivNoTrygdSkjema12, 20) read that no other code gives: new numbers, the next free after 007's
        ' Orto (30) and Tak2Perio (31) of the same RegningType column.
        PerioFullA = 32
        PerioFullB = 33
        SAFL = 34
        Samkjort = 35
        Ytrefag = 36
    End Enum

    ''' <summary>
    ''' Uses the same numbers as OpusNRefType09 for every shared member and adds US75år (28). The
    ''' spellings sMT and YrkesSkade differ from OpusNRefType09 but carry the same values, 3 and 4.
    ''' </summary>
    Enum OpusNRefType13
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
        ' SkrivNoTrygdSkjema13 reads it; no other code gives it: the next free number (see OpusNRefType09).
        EngangUtgift = 37
    End Enum

    ''' <summary>
    ''' Maps a value to its long text by number. Members without a Case, such as TUFKjort (27) and
    ''' PerioFullA to Ytrefag (32 to 36), fall to Case Else and return an empty string.
    ''' </summary>
    Public Function NoRefTypeLangTekst09(ByVal NoRefType As OpusNRefType09) As String
        Select Case NoRefType
            Case OpusNRefType09.Ingen : Return "Ingen"
            Case OpusNRefType09.SMT : Return "Sjelden medisinsk tilstand"
            Case OpusNRefType09.LKGSpalte : Return "Leppe-kjeve-ganespalte"
            Case OpusNRefType09.Kreft : Return "Svulster i munnhulen, m.m"
            Case OpusNRefType09.IB : Return "Infeksjonsforebyggende behandling"
            Case OpusNRefType09.SAMK : Return "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType09.PerioA : Return "Perio - Systematisk beh."
            Case OpusNRefType09.PerioB : Return "Perio - Rehab. ved tanntap"
            Case OpusNRefType09.TUF : Return "Tannutviklingsforstyrrelser"
            Case OpusNRefType09.BittF : Return "Bittanomalier - Forundersøkelse"
            Case OpusNRefType09.Bitt : Return "Bittanomalier"
            Case OpusNRefType09.Attrisjon : Return "Attrisjon/erosjon"
            Case OpusNRefType09.Hypo : Return "Hyposaliviasjon"
            Case OpusNRefType09.Allergi : Return "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType09.Yrkesskade : Return "Yrkesskade"
            Case OpusNRefType09.Krigspensjon : Return "Krigspensjon"
            Case OpusNRefType09.TannskadeA : Return "Tannskade - Omfattende tannskade ved ulykke"
            Case OpusNRefType09.TannskadeB : Return "Tannskade - Traumatiske tannskader ved fallskader"
            Case OpusNRefType09.MEvne : Return "Manglende evne til egenomsorg ved varig sykdom"
            Case OpusNRefType09.ErklYrkesskade : Return "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType09.RøntgenLege : Return "Røntgen rekvirert av lege"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Takes an OpusNRefType09 although it returns the longer texts of the 13 set. A caller holding
    ''' an OpusNRefType13 must convert it, which works because both enums use the same numbers. For
    ''' example, OpusNRefType13.Kreft (15) becomes OpusNRefType09.Kreft (15) and gets the 13 text.
    ''' </summary>
    Public Function NoRefTypeLangTekst13(ByVal NoRefType As OpusNRefType09) As String
        Select Case NoRefType
            Case OpusNRefType09.Ingen : Return "Ingen"
            Case OpusNRefType09.SMT : Return "Sjelden medisinsk tilstand"
            Case OpusNRefType09.LKGSpalte : Return "Leppe-kjeve-ganespalte"
            Case OpusNRefType09.Kreft : Return "Svulster i munnhulen, tilgrensende vev eller hoderegionen for øvrig"
            Case OpusNRefType09.IB : Return "Infeksjonsforebyggende behandling ved særlige medisinske tilstander"
            Case OpusNRefType09.SAMK : Return "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType09.PerioA : Return "Perio - Systematisk beh."
            Case OpusNRefType09.PerioB : Return "Perio - Rehab. ved tanntap"
            Case OpusNRefType09.TUF : Return "Tannutviklingsforstyrrelser"
            Case OpusNRefType09.BittF : Return "Bittanomalier - Forundersøkelse"
            Case OpusNRefType09.Bitt : Return "Bittanomalier"
            Case OpusNRefType09.Attrisjon : Return "Attrisjon/erosjon"
            Case OpusNRefType09.Hypo : Return "Hyposaliviasjon"
            Case OpusNRefType09.Allergi : Return "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType09.Yrkesskade : Return "Yrkesskade"
            Case OpusNRefType09.Krigspensjon : Return "Krigspensjon"
            Case OpusNRefType09.TannskadeA : Return "Tannskade - Omfattende tannskade ved ulykke"
            Case OpusNRefType09.TannskadeB : Return "Tannskade - Traumatiske tannskade ved fall, skade oppstått under anfall"
            Case OpusNRefType09.MEvne : Return "Sterkt nedsatt evne til egenomsorg ved varig sykdom eller ved varig nedsatt funksjonsevne"
            Case OpusNRefType09.ErklYrkesskade : Return "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType09.RøntgenLege : Return "Røntgen rekvirert av lege"
            Case OpusNRefType09.TUFKjort : Return "Kjeveort. TUF"
            ' US75år exists only in OpusNRefType13, so its value 28 is converted to the
            ' parameter's type before it can be compared. EngangUtgift (37) has no Case and
            ' returns an empty string.
            Case CType(OpusNRefType13.US75år, OpusNRefType09) : Return "Undersøkelse fra fylte 75 år"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Adds Tanntap (29) to the shared numbers but has no US75år or EngangUtgift, so 28 and 37 are
    ''' not members here.
    ''' </summary>
    Enum OpusNRefType14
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
        ' SkrivNoTrygdSkjema14 reads RøntgenLege under this name too.
        Rontgen = RøntgenLege
    End Enum

    ''' <summary>
    ''' Rontgen has the value of RøntgenLege, so both names reach the RøntgenLege case and return
    ''' the same text. Tanntap (29) has a text only in this function and NoRefTypeLangTekst15.
    ''' </summary>
    Public Function NoRefTypeLangTekst14(ByVal NoRefType As OpusNRefType14) As String
        Select Case NoRefType
            Case OpusNRefType14.Ingen : Return "Ingen"
            Case OpusNRefType14.sMT : Return "Sjelden medisinsk tilstand"
            Case OpusNRefType14.LKGSpalte : Return "Leppe-kjeve-ganespalte"
            Case OpusNRefType14.Kreft : Return "Svulster i munnhulen, tilgrensende vev eller hoderegionen for øvrig"
            Case OpusNRefType14.IB : Return "Infeksjonsforebyggende behandling ved særlige medisinske tilstander"
            Case OpusNRefType14.SAMK : Return "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType14.PerioA : Return "Perio - Systematisk beh."
            Case OpusNRefType14.PerioB : Return "Perio - Rehab. ved tanntap"
            Case OpusNRefType14.TUF : Return "Tannutviklingsforstyrrelser"
            Case OpusNRefType14.BittF : Return "Bittanomalier - Forundersøkelse"
            Case OpusNRefType14.Bitt : Return "Bittanomalier"
            Case OpusNRefType14.Attrisjon : Return "Attrisjon/erosjon"
            Case OpusNRefType14.Hypo : Return "Hyposaliviasjon"
            Case OpusNRefType14.Allergi : Return "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType14.YrkesSkade : Return "Tannskader ved godkjent yrkesskade"
            Case OpusNRefType14.Krigspensjon : Return "Krigspensjon"
            Case OpusNRefType14.TannskadeA : Return "Tannskade  - Omfattende tannskade ved ulykke"
            Case OpusNRefType14.TannskadeB : Return "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader"
            Case OpusNRefType14.MEvne : Return "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne"
            Case OpusNRefType14.ErklYrkesskade : Return "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType14.RøntgenLege : Return "Røntgen rekvirert av lege"
            Case OpusNRefType14.TUFKjort : Return "Kjeveort. TUF"
            Case OpusNRefType14.Tanntap : Return "Helt eller delvis tanntap, uten egne tenner i underkjeven"
            Case Else : Return ""
        End Select
    End Function

    Enum OpusNRefType15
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
        ' The later claim writers (SkrivNoTrygdSkjema15 to 26) read these names. Those whose text
        ' (NoRefTypeLangTekst15) names the same category are the same number:
        Sjeldne = sMT
        LKG = LKGSpalte
        Svulst = Kreft
        Svulster = Kreft
        Infeksjon = IB
        Egenomsorg = MEvne
        Munntorrhet = Hypo
        ' no other code gives the others: the next free numbers (see OpusNRefType09).
        Protetikkrefusjon = 38
        DOKIRURGI = 39
        Konsesjon200 = 40
        Konsesjon210 = 41
        Konsesjon220 = 42
        Konsesjon300 = 43
        SFC = 44
        Atferd = 45
        NarkoseTillegg = 46
        Head = 47
        PerioC = 48
        KroneA = 49
        KroneB = 50
        KroneC = 51
        KroneD = 52
        Anestesi = 53
        NarkoseA = 54
        NarkoseK = 55
        LosBEH = 56
    End Enum

    ''' <summary>
    ''' Aliases such as Svulst or Munntorrhet share their target's number, so they return the same
    ''' text as Kreft or Hypo. The members from Protetikkrefusjon (38) to LosBEH (56) have no Case
    ''' and return an empty string.
    ''' </summary>
    Public Function NoRefTypeLangTekst15(ByVal NoRefType As OpusNRefType15) As String
        Select Case NoRefType
            Case OpusNRefType15.Ingen : Return "Ingen"
            Case OpusNRefType15.sMT : Return "Sjelden medisinsk tilstand"
            Case OpusNRefType15.LKGSpalte : Return "Leppe-kjeve-ganespalte"
            Case OpusNRefType15.Kreft : Return "Svulster i munnhulen, tilgrensende vev eller hoderegionen for øvrig"
            Case OpusNRefType15.IB : Return "Infeksjonsforebyggende tannbehandling ved særlige medisinske tilstander"
            Case OpusNRefType15.SAMK : Return "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType15.PerioA : Return "Perio - Systematisk beh."
            Case OpusNRefType15.PerioB : Return "Perio - Rehab. ved tanntap"
            Case OpusNRefType15.TUF : Return "Tannutviklingsforstyrrelser"
            Case OpusNRefType15.BittF : Return "Bittanomalier - Forundersøkelse"
            Case OpusNRefType15.Bitt : Return "Bittanomalier"
            Case OpusNRefType15.Attrisjon : Return "Attrisjon/erosjon"
            Case OpusNRefType15.Hypo : Return "Hyposaliviasjon"
            Case OpusNRefType15.Allergi : Return "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType15.YrkesSkade : Return "Tannskader ved godkjent yrkesskade"
            Case OpusNRefType15.Krigspensjon : Return "Krigspensjon"
            Case OpusNRefType15.TannskadeA : Return "Tannskade  - Omfattende tannskade ved ulykke"
            Case OpusNRefType15.TannskadeB : Return "Tannskade - Traumatiske tannskader hos bruker som lider av sykdommer som kan gi fallskader"
            Case OpusNRefType15.MEvne : Return "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom eller varig nedsatt funksjonsevne"
            Case OpusNRefType15.ErklYrkesskade : Return "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType15.RøntgenLege : Return "Røntgen rekvirert av lege"
            Case OpusNRefType15.TUFKjort : Return "Kjeveort. TUF"
            Case OpusNRefType15.Tanntap : Return "Helt eller delvis tanntap, uten egne tenner i underkjeven"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' The member values are codes, not percentages: Ref40 is stored as 1 and Ref75 as 2. Only Ref0
    ''' and the Min members have a value equal to the number in their name.
    ''' </summary>
    Enum OpusNRefusion
        Ref0 = 0
        Ref40 = 1
        Ref75 = 2
        Ref100 = 3
        Ref60 = 4
        Ref90 = 5
        Ref50 = 6
        Ref80 = 7
        Ref30Min = 30
        Ref20Min = 20
        Ref15Min = 15
        Ref10Min = 10
    End Enum

    ''' <summary>
    ''' Turns a refund code into its percentage. For example, a stored code 2 is Ref75 and returns
    ''' 75.0, and code 7 is Ref80 and returns 80.0. Numbers that are not members of the enum also
    ''' reach Case Else.
    ''' </summary>
    Public Function SettRefProsent(ByVal OrtoRef As OpusNRefusion) As Double
        Select Case OrtoRef
            Case OpusNRefusion.Ref0 : Return 0.0
            Case OpusNRefusion.Ref40 : Return 40.0
            Case OpusNRefusion.Ref50 : Return 50.0
            Case OpusNRefusion.Ref60 : Return 60.0
            Case OpusNRefusion.Ref75 : Return 75.0
            Case OpusNRefusion.Ref80 : Return 80.0
            Case OpusNRefusion.Ref90 : Return 90.0
            Case OpusNRefusion.Ref100 : Return 100.0
            ' The four Min members are not listed, so they return 0.0 here.
            Case Else : Return 0.0
        End Select
    End Function

    ' The follow-up stay of a claim that SkrivNoTrygdSkjema18 starts from: no other code gives it; none is 0.
    Enum TKassen_Oppfoelging_opphold
        Ikke_opphold = 0
    End Enum

    ' The orthodontic refund (RefusjonOrto) of a Bitt line, read by SkrivNoSamleregning09: the numbers 007's Norsk (SkrivNoTrygdRegning)
    ' gives the same five lines (Bitt1 to Bitt5).
    Enum RefusjonsOrto
        Basisbehandling = 1
        Transporthjelp = 2
        Væreførerbehov = 3
        Hjelpestønad = 4
        Grunnstønad = 5
    End Enum

    ' The same five RefusjonOrto lines under the names SkrivNoSamleregning13 reads (BittF1 to BittF5).
    Enum OpusNRefTypeRefusjonsart
        BITTOkkGRUnnlag = 1
        BITTExtTT = 2
        BITTRE = 3
        BITTKonTT = 4
        BITTKonRE = 5
    End Enum

    ' The patient's OrthoRefund (022's eOrthoRefund, 007's OpusNRefusion) that GalbemexLink/cls_HELFO gives sibling
    ' discount for: no other code gives them, the next free numbers of that column.
    Enum OpusNOrtoRef
        RefSkole4 = 9
        RefSkole5 = 11
    End Enum

    ''' <summary>
    ''' The values form three ranges: below zero (Manuell, Sendt), zero (Ingen) and above zero (OK,
    ''' Avvist, Feil). A test such as &gt; 0 therefore selects exactly OK, Avvist and Feil.
    ''' </summary>
    Enum AppRecStatus As Integer
        Manuell = -2
        Sendt = -1
        Ingen = 0
        OK = 1
        Avvist = 2
        Feil = 3
    End Enum

    ''' <summary>
    ''' ShowHumanApprec passes the numbers 0 and 1 on to frmViewHuman's own AppRecSource. All (-1)
    ''' has no query there.
    ''' </summary>
    Enum AppRecSource As Integer
        All = -1
        BehandlerKrav = 0
        Sykemelding = 1
    End Enum

    ''' <summary>
    ''' Stores the ADO connection and the two ids given by the caller. Con must be open before
    ''' ShowHumanApprec or getBusinessIDfromRID is called, since both open recordsets on it.
    ''' </summary>
    Public Sub New(ByVal _adoCon As ADODB.Connection, ByVal _pubCID As Long, ByVal _pubWID As Long)
        Con = _adoCon
        pubCID = _pubCID
        pubWID = _pubWID
        ' The settings object is built first because the next line reads its group from it, so
        ' _galbemexSettings is set as soon as the constructor returns.
        Me._opusSettings = New OPUS.Global.OpusSetting(False)
        Me._galbemexSettings = Me._opusSettings.GetSettingGroup(9005)
    End Sub


    ''' <summary>
    ''' Returns the ActorId of the Business row whose BusinessLicenseID equals _rid. If no row
    ''' matches it returns 0, so callers see 0 as "not found"; if several rows match, the first is
    ''' taken.
    ''' </summary>
    Private Function getBusinessIDfromRID(ByVal _rid As Integer) As Integer
        Dim myReturn As Integer = 0
        Dim Rs As New ADODB.Recordset
        Rs.Open("Select ActorId from Business Where BusinessLicenseID=" & _rid, Me.Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' ADO finds fields by name regardless of case, so "ActorID" finds the ActorId column
        ' selected above. CInt of a database null (DBNull) throws instead of returning 0.
        If Not Rs.EOF Then myReturn = CInt(Rs.Fields("ActorID").Value)
        Rs.Close()
        Return myReturn
    End Function

End Class
End Namespace
