' Builds the electronic claim for one dental settlement (a TKassen row) into the BehandlerKrav
' handler, starting from any Journal row that belongs to that settlement. The settlement row, its
' patient and its Journal lines are read over the shared connection Con. The handler is filled in
' a fixed order: bill target, patient target, treatment target with totals, an optional diagnosis,
' one fee entry per Journal line, then teeth. Each Journal line is first priced into a string
' array, and the arrays are collected in a list and summed. Only after that loop are the totals
' and fee entries written, since AddBehandlingTarget takes the totals and is called before any
' AddTakst. Credit claims stop after the bill target.
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages
Imports OPUS.UI.General

Namespace GalbemexLink
Partial Public Class cls_HELFO
#Region "Trygdeetaten"

#Region "Refusjonseoppgjør Metoder"

#Region "Feb2009"


    ''' <summary>
    ''' Returns the same handler it was given, filled in; returns it untouched when jrID is zero or
    ''' less or no settlement row is found, and returns Nothing when any step throws. With _kredit
    ''' True only the bill target, keyed by KredittGuid, is written. InsuranceSystem changes only
    ''' how teeth are collected and written.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema09(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        Dim RsK As ADODB.Recordset
        Dim TrRs As ADODB.Recordset
        Dim pasientRs As ADODB.Recordset
        Dim Sql As String
        Dim KassID As Long
        Dim FlTilst(30) As String
        Dim Takster(30) As String
        Dim FlTakst(30) As String
        Dim FlAntall(30) As String
        Dim Dato1 As String
        Dim NyTilstand As Boolean
        Dim status As String
        Dim RefProsent As Boolean
        Dim Frikort As Boolean
        Dim RefPlan As Boolean
        Dim RefTypCSV As String = ""
        Dim PerioBsdler As Boolean = False
        Dim PerioSesjoner As New ArrayList
        Dim aTenner As New ArrayList
        Dim TannR As New ArrayList
        Dim ret As String
        Dim Fnr As String
        Dim Fdat As Date
        Dim FKK As String
        Dim ortodonti As Boolean = False
        Dim orthRef As Short = 0
        Dim behandlingstypekode As String = Nothing
        Dim moderasjonskode As String = Nothing
        Dim behandlingstypeTekst As String = Nothing
        Dim behandlingsForm As String = Nothing
        Dim behandlingsFormTekst As String = Nothing
        Dim behandlingsDato As String = Nothing
        Dim registreringsDato As String = Nothing
        Dim Refusjon As Double = 0
        Dim cRef As OpusNRefType09
        Dim RfOrtho As Integer
        Dim ArrayFKHon As Decimal
        Try
            ' Zero or a negative Journal ID skips all work and returns the handler as passed.
            If jrID > 0 Then
                '---------------------------------------------------------------
                RsK = New ADODB.Recordset
                ' Finds the settlement that the given Journal row belongs to through
                ' Journal.TVRID; KassID stays 0 when no row matches, and the later queries then
                ' look up settlement 0.
                Sql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                RsK.Open(Sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If RsK.EOF = False Then
                    KassID = BNum(RsK.Fields("ID").Value)
                    ' The Journal row's registration date, formatted by EDIDato, is the fallback
                    ' treatment date below.
                    registreringsDato = EDIDato(CDate(RsK.Fields("Dato").Value))
                End If
                '---------------------
                LukkRecordset(RsK)
                RsK = New ADODB.Recordset
                'Finne siste Behdato som settes som behandlingsdato
                Sql = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & KassID & ")"
                RsK.Open(Sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If RsK.EOF = False Then
                    ' When every Journal row of the settlement has a null BehDato, MAX still
                    ' returns one row holding null, so the registration date is used instead; the
                    ' value goes through CDate for the bill target.
                    If IsDBNull(RsK.Fields("BehDato").Value) = False Then
                        behandlingsDato = RsK.Fields("BehDato").Value
                    Else
                        behandlingsDato = registreringsDato
                    End If
                End If
                '----------------------------Innledende Oppgjøropplysninger----------------------------

                TrRs = New ADODB.Recordset

                ' Keyset cursor with an optimistic lock on the settlement row. It stays open until
                ' the Finally block, because later steps read HPR, Sykdomslistepunkt, PasICD10 and
                ' ID from it.
                Sql = "Select * From TKassen Where ID=" & KassID
                TrRs.Open(Sql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
                If Not TrRs.EOF Then
                    ' A credit claim carries only the bill target, keyed by the settlement's
                    ' KredittGuid, and returns at once; the Finally block still closes the
                    ' recordsets.
                    If _kredit Then
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(CStr(TrRs.Fields("KredittGuid").Value)), CBool(BBoolToStr(_kredit)), TrRs.Fields("ID").Value, CDate(behandlingsDato), Nothing)
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    End If


                    ' An ordinary claim is keyed by RegningGuid; this target stays open until one
                    ' of the two StepOut calls at the end of the method.
                    BehandlerKrav.AddEnkeltregningTarget(CheckGuid(CStr(TrRs.Fields("RegningGuid").Value)), CBool(BBoolToStr(_kredit)), TrRs.Fields("ID").Value, CDate(behandlingsDato), Nothing)
                    '----------------------------Pasientopplysninger-------------------------------------
                    pasientRs = New ADODB.Recordset
                    ' Patient lookup by the settlement's PID. pasientRs is kept open so the
                    ' diagnosis error message can add the patient's customer number and name.
                    pasientRs.Open("Select * From Patient Where ActorID=" & TrRs.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
                    If Not pasientRs.EOF Then 'Finner pas.
                        ' OrthoRefund is read only for orthodontic patients; it decides the
                        ' sibling discount code further down.
                        If pasientRs.Fields("OrthoRecord").Value = True Then
                            ortodonti = True
                            orthRef = BNum(pasientRs.Fields("OrthoRefund").Value)

                        End If
                        If IsDate(pasientRs.Fields("BirthDate").Value) Then
                            Fdat = EDIDato(CDate(pasientRs.Fields("BirthDate").Value))

                            ' IDNR, F=fødselsnummer, D=duf'nummer
                            If Len(BStr(pasientRs.Fields("PersonalNo").Value)) = 5 Then
                                ' A five-digit PersonalNo is appended to the birth date formatted
                                ' as ddMMyy, so six date digits plus five give an eleven-digit
                                ' number. Any other length is sent as type DNR with no number.
                                ret = "FNR"
                                Fnr = Format(pasientRs.Fields("BirthDate").Value, "ddMMyy") & BStr(pasientRs.Fields("PersonalNo").Value)
                                FKK = BNum(pasientRs.Fields("Sex").Value)
                                ' A Sex value of 0 is sent as 9, and any other value passes
                                ' through; the same mapping is repeated in each branch.
                                If FKK = 0 Then FKK = 9
                            Else
                                ret = "DNR"
                                Fnr = Nothing
                                FKK = BNum(pasientRs.Fields("Sex").Value)
                                If FKK = 0 Then FKK = 9
                            End If
                        Else
                            ' Without a valid birth date, no birth date, ID number or ID type is
                            ' sent, only the sex code.
                            Fdat = Nothing
                            ret = Nothing
                            Fnr = Nothing
                            FKK = BNum(pasientRs.Fields("Sex").Value)
                            If FKK = 0 Then FKK = 9
                        End If
                        'HPR/HPRF/HER/HERF/INST/ORGF
                        BehandlerKrav.AddPatientTarget(BStr(pasientRs.Fields("LastName").Value), Nothing, BStr(pasientRs.Fields("FirstName").Value),
                                                        FKK, "NO", Fnr, ret, "8116", Fdat, "1", Nothing)
                    Else
                        ' When no patient row exists, a patient target is still written, using the
                        ' literal values below.
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)

                    End If
                    ' Closes the patient target; in this method each Add...Target call is followed
                    ' by one StepOut.
                    BehandlerKrav.StepOut()
                    '--------------------------------------------------------------------------------------------
                    'Behandlingstypekode
                    'K - Separat innsendt kredittering av regning fra pasient-database
                    '(Gammel: O - Ortodonti)
                    'S - Søskenmoderasjon
                    'F - Gratis tannbehandling for unge under 20 år (STO ny refordeling pkt 11)
                    'Z - Bruk kun ved overføring av data fra Trygdeetatens system til elektronisk stønadskrav. 

                    'Finne behandlingstype

                    If TrRs.Fields("Regningtype").Value = 5 Then
                        behandlingstypekode = "K"
                    ElseIf TrRs.Fields("Regningtype").Value = 4 Then 'Pasient  STO registrert pasientdata
                        'Gammel "O"
                        behandlingstypekode = "Y"
                    End If
                    ' A frikort date overrides K or Y, so F wins whenever PasFrikortDato holds a
                    ' date. Regningtype values other than 4 and 5 leave the code Nothing unless
                    ' this test applies.
                    If IsDate(TrRs.Fields("PasFrikortDato").Value) = True Then
                        behandlingstypekode = "F"
                    End If
                    ' The sibling discount code S is set only for orthodontic patients whose
                    ' OrthoRefund is RefSkole4 or RefSkole5; otherwise moderasjonskode and its
                    ' text stay Nothing.
                    If ortodonti Then
                        If orthRef = OpusNOrtoRef.RefSkole4 Or orthRef = OpusNOrtoRef.RefSkole5 Then
                            moderasjonskode = "S"
                            behandlingstypeTekst = "Søskenmoderasjon"
                        End If
                    End If

                    ' BehForm is trimmed and its text is looked up with GetBehFormTekstFraKode; a
                    ' null BehForm leaves both Nothing.
                    If IsDBNull(TrRs.Fields("BehForm").Value) = False Then
                        behandlingsForm = Trim(BStr(TrRs.Fields("BehForm").Value)) 'Kode for behandlingstype

                        behandlingsFormTekst = GetBehFormTekstFraKode(behandlingsForm)
                    End If


                    '----------------------------Foreskrevne Behandlinger--------------------------------------

                    LukkRecordset(RsK)
                    RsK = New ADODB.Recordset
                    ' Reads the same settlement again through the given Journal row, this time to
                    ' load the flags the pricing loop depends on: Frikort, RefProsent, cRef and
                    ' RfOrtho.
                    Sql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                    RsK.Open(Sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    If RsK.EOF = False Then
                        KassID = BNum(RsK.Fields("ID").Value)
                        Dato1 = Format(BStr(RsK.Fields("Dato").Value), "Short Date")
                        status = BStr(RsK.Fields("PasDiagnose").Value)

                        Dim PasICD10 As String
                        PasICD10 = BStr(RsK.Fields("PasICD10").Value)

                        NyTilstand = CBool(RsK.Fields("NyPasient").Value)

                        Dim OpForrigeTannlege As String
                        OpForrigeTannlege = BStr(RsK.Fields("PasForrigeTannlege").Value)
                        Dim Sendkontor As String
                        ' Frikort is true for any non-empty PasFrikortDato. The
                        ' behandlingstypekode test above needed a parseable date, so the two tests
                        ' can disagree for text that is not a date.
                        If BStr(RsK.Fields("PasFrikortDato").Value) <> "" Then
                            Frikort = True
                        End If
                        Sendkontor = BStr(RsK.Fields("PasFrikortTrygdekontor").Value)
                        ' RefProsent, read from DirekteOppgjor, picks FKHon over FKHon1 in most of
                        ' the fee branches below.
                        RefProsent = CBool(RsK.Fields("DirekteOppgjor").Value)

                        RefTypCSV = NoRefTypeLangTekst09(CInt(BNum(RsK.Fields("Regningtype").Value)))
                        RefPlan = CBool(RsK.Fields("Rettighet").Value)
                        ' cRef starts as the bill type taken from Regningtype. The loop may
                        ' override it for a single row, and cRefOppgj keeps this value so it can
                        ' be restored.
                        cRef = CInt(BNum(RsK.Fields("Regningtype").Value))
                        RfOrtho = BNum(RsK.Fields("RefusjonOrto").Value)
                        ' For the Bitt type, the long text gets the RefusjonOrto percentage from
                        ' SettRefProsent appended.
                        If cRef = OpusNRefType09.Bitt Then
                            RefTypCSV = RefTypCSV & " - " & SettRefProsent(CInt(BNum(RsK.Fields("RefusjonOrto").Value))) & "%"

                        End If

                        Dim DirWithBrgHonorar As Boolean
                        DirWithBrgHonorar = CBool(RsK.Fields("DirekteGiro").Value)

                        Dim HPRnr As String
                        Dim DelOpp As Double
                        Dim BehHPR As String
                        HPRnr = BStr(RsK.Fields("HPR").Value)
                        DelOpp = BNum(RsK.Fields("DelOppgjorNr").Value)

                        If DelOpp > 0 Then
                            BehHPR = BStr(RsK.Fields("DelOppgjorNr").Value)
                        End If
                    End If

                    LukkRecordset(RsK)
                    RsK = New ADODB.Recordset
                    ' Journal lines of the settlement, leaving out codes 32000, 32001 and 22400.
                    ' Each remaining row becomes one priced array and at most one fee line in the
                    ' claim.
                    Sql = "SELECT * FROM Journal WHERE Journal.TVRID = " & KassID & " AND Kode NOT IN (32000,32001,22400)"

                    RsK.Open(Sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    Dim TotalRef1 As Decimal
                    Dim TotalRef2 As Decimal

                    Dim BrRefArr(8) As String
                    Dim tempTSort(2) As String
                    Dim TempInt As Integer = 0
                    Dim CountLopL As Long
                    CountLopL = 1
                    Dim FlTannF() As String
                    Dim OrtoRest As Integer
                    ' cRefOppgj holds the bill-level type, so each row can restore it after a
                    ' TUFKjort override and the totals after the loop can use it.
                    Dim cRefOppgj As OpusNRefType09 = cRef
                    While RsK.EOF = False
                        ' ReDim gives each row a fresh array. This is required because
                        ' PerioSesjoner stores a reference to the array; reusing one array would
                        ' make every stored row show the last row's values. Slot 0 holds the
                        ' counter, 1 the date, 4 the fee code from TakstIDRef, and 8 the count.
                        ' Slots 5, 6 and 7 hold the three amounts summed into ArrayFKHon,
                        ' TotalRef1 and TotalRef2.
                        ReDim BrRefArr(10)

                        ' A row with Refusjon of 75 or more is priced as TUFKjort; the next row
                        ' and the totals after the loop use the type read from Regningtype
                        ' again. OrtoRest is the excess over 75, e.g. 100 gives 25.
                        If BNum(RsK.Fields("Refusjon").Value) >= 75 Then
                            OrtoRest = CInt(RsK.Fields("Refusjon").Value - 75)
                            cRef = OpusNRefType09.TUFKjort
                        Else
                            cRef = cRefOppgj
                        End If
                        BrRefArr(0) = CountLopL  'Flateteller. kan være mer enn en linje på hver behandling.
                        If IsDBNull(RsK.Fields("BehDato").Value) = False Then
                            BrRefArr(1) = Format(BStr(RsK.Fields("BehDato").Value), "Short Date") 'Dato
                        Else
                            BrRefArr(1) = Format(BStr(RsK.Fields("Dato").Value), "Short Date") 'Dato
                        End If

                        ' A tooth number is expanded by Flater using the row's five surface flags.
                        ' Each returned array whose first element is above 0 is kept, with its
                        ' position in that list stored as slot 0.
                        If BNum(RsK.Fields("Tann").Value) > 0 Then
                            TannR = Flater(CShort(RsK.Fields("Tann").Value), CBool(RsK.Fields("FL1").Value), CBool(RsK.Fields("FL2").Value), CBool(RsK.Fields("FL3").Value), CBool(RsK.Fields("FL4").Value), CBool(RsK.Fields("FL5").Value), 0, 0)
                            For iTann As Integer = 0 To TannR.Count - 1
                                FlTannF = TannR(iTann)
                                If CDbl(FlTannF(0)) > 0 Then
                                    ' tempTSort is re-dimensioned to four slots for each kept
                                    ' entry, because aTenner also stores references.
                                    ReDim tempTSort(3)
                                    tempTSort(0) = iTann
                                    tempTSort(1) = FlTannF(0)
                                    tempTSort(2) = FlTannF(1)
                                    tempTSort(3) = FlTannF(2)
                                    aTenner.Add(tempTSort)
                                End If
                            Next iTann
                        Else
                            ' A row with no tooth but with a jaw adds, for IS2010 only, the teeth
                            ' flagged "J" from Region of the row's Jaw.
                            If IsDBNull(RsK.Fields("Jaw").Value) = False Then
                                'Hvis det ikke er satt tenner må alle faste tenner på Overkjeve sjekkes av.
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2010
                                        TempInt = CInt(BNum(RsK.Fields("Jaw").Value))
                                        If IsNumeric(TempInt) Then
                                            TannR = Region(TempInt)
                                            For iTann As Integer = 0 To TannR.Count - 1
                                                FlTannF = TannR(iTann)
                                                If FlTannF(2) = "J" Then
                                                    ReDim tempTSort(3)
                                                    tempTSort(0) = 0
                                                    tempTSort(1) = FlTannF(0)
                                                    tempTSort(2) = FlTannF(1)
                                                    tempTSort(3) = FlTannF(2)
                                                    aTenner.Add(tempTSort)
                                                End If
                                            Next iTann
                                        End If
                                End Select
                            End If
                        End If

                        BrRefArr(4) = BStr(RsK.Fields("TakstIDRef").Value)
                        ' PerioBsdler is set when any PerioB row carries fee code 1 to 4, and it
                        ' later decides whether the difference total survives. Rows priced as
                        ' TUFKjort never set it.
                        If cRef = OpusNRefType09.PerioB Then
                            Select Case BrRefArr(4)
                                Case "1", "2", "3", "4"
                                    PerioBsdler = True
                            End Select
                        End If

                        ' The count comes from CodeX only for codes RateUsesNoOf accepts and only
                        ' when CodeX is above 1; otherwise it is 1, so a zero CodeX counts once.
                        ' The count multiplies RefHon below and divides amounts back into unit
                        ' prices when the fees are written.
                        If RateUsesNoOf(CInt(BNum(RsK.Fields("Kode").Value))) And BNum(RsK.Fields("CodeX").Value) > 1 Then  'Behandlingene som teller Antall.
                            BrRefArr(8) = RsK.Fields("CodeX").Value
                        Else
                            BrRefArr(8) = 1
                        End If

                        ' Bitt, and BittF with a full RefusjonOrto of 100, take the fee from FKHon
                        ' or FKHon1 depending on RefProsent and leave slot 6 unset here.
                        If cRef = OpusNRefType09.Bitt Then
                            If RefProsent = True Then
                                BrRefArr(5) = BNum(RsK.Fields("FKHon").Value)
                            Else
                                BrRefArr(5) = BNum(RsK.Fields("FKHon1").Value)
                            End If
                        ElseIf cRef = OpusNRefType09.BittF And RfOrtho = 100 Then
                            If RefProsent = True Then
                                BrRefArr(5) = BNum(RsK.Fields("FKHon").Value)
                            Else
                                BrRefArr(5) = BNum(RsK.Fields("FKHon1").Value)
                            End If
                        ElseIf cRef = OpusNRefType09.BittF And Not (RfOrtho = 100) Then
                            ' Partial BittF takes its fee from FKHon2. Slot 6 is then set from
                            ' FKHon, from RefHon times the count (halved for Ref50), or from
                            ' FKHon1, depending on RefProsent, Frikort and whether the fee is
                            ' below RefHon; e.g. RefHon 500 with count 2 and Ref50 gives 500.
                            BrRefArr(5) = BNum(RsK.Fields("FKHon2").Value)
                            If RefProsent Then
                                If Frikort Then
                                    If BNum(BrRefArr(5)) < BNum(RsK.Fields("RefHon").Value) Then
                                        If RsK.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            BrRefArr(6) = BNum(RsK.Fields("FKHon").Value)
                                        Else
                                            BrRefArr(6) = BNum(RsK.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If RsK.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            BrRefArr(6) = BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8)) / 2
                                        Else
                                            BrRefArr(6) = BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8))
                                        End If
                                    End If
                                Else
                                    BrRefArr(6) = BNum(RsK.Fields("FKHon").Value)
                                End If
                            Else
                                BrRefArr(6) = BNum(RsK.Fields("FKHon1").Value)
                            End If
                        Else
                            Select Case cRef
                                Case OpusNRefType09.TUFKjort
                                    ' Takster and FlTakst start with 31 slots (0 to 30) and the
                                    ' counter starts at 1, so row 30 still fits and row 31 grows
                                    ' both arrays to 32 slots. TUFKjort rows send the fee and a
                                    ' refund of 0.
                                    If CountLopL > UBound(Takster) Then
                                        ReDim Preserve Takster(CInt(CountLopL))
                                        ReDim Preserve FlTakst(CInt(CountLopL))
                                    End If
                                    If RefProsent Then
                                        Takster(CInt(CountLopL)) = BNum(RsK.Fields("FKHon").Value)
                                        BrRefArr(5) = BNum(RsK.Fields("FKHon").Value)
                                    Else
                                        Takster(CInt(CountLopL)) = BNum(RsK.Fields("FKHon1").Value)
                                        BrRefArr(5) = BNum(RsK.Fields("FKHon1").Value)
                                    End If
                                    FlTakst(CInt(CountLopL)) = 0
                                    BrRefArr(6) = 0

                                Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                                    ' For Ref50, slot 7 gets FKHon2 minus its rounded value, which
                                    ' is its fractional remainder; on Decimal, Math.Round rounds
                                    ' halves to even, so 412.6 gives -0.4 and 412.5 gives 0.5. For
                                    ' PerioB this applies only to codes 1 to 4.
                                    If RsK.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        If cRef = OpusNRefType09.PerioB Then
                                            Select Case BrRefArr(4)
                                                Case "1", "2", "3", "4"
                                                    BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) - Math.Round(CDec(BNum(RsK.Fields("FKHon2").Value)))
                                            End Select
                                        Else
                                            BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) - Math.Round(CDec(BNum(RsK.Fields("FKHon2").Value)))
                                        End If
                                        BrRefArr(5) = BNum(RsK.Fields("FKHon2").Value)
                                    Else
                                        BrRefArr(5) = BNum(RsK.Fields("FKHon2").Value)
                                    End If
                                    ' Slot 6 is usually RefHon times the count, halved and rounded
                                    ' for Ref50; e.g. RefHon 301 with count 1 gives 150.5, which
                                    ' rounds to even as 150. Some branches without Ref50 and with
                                    ' the fee below RefHon take FKHon instead.
                                    If RefProsent Then
                                        If Frikort Then
                                            If BNum(BrRefArr(5)) < BNum(RsK.Fields("RefHon").Value) Then
                                                If RsK.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    BrRefArr(6) = Math.Round(CDec(BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8)) / 2))
                                                Else
                                                    BrRefArr(6) = BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8))
                                                End If
                                            Else
                                                If RsK.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    BrRefArr(6) = Math.Round(CDec(BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8)) / 2))
                                                Else
                                                    BrRefArr(6) = BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8))
                                                End If
                                            End If
                                        Else
                                            If BNum(BrRefArr(5)) < BNum(RsK.Fields("RefHon").Value) Then
                                                If RsK.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    BrRefArr(6) = Math.Round(CDec(BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8)) / 2))
                                                Else
                                                    BrRefArr(6) = BNum(RsK.Fields("FKHon").Value)
                                                End If
                                            Else
                                                If RsK.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    BrRefArr(6) = Math.Round(CDec(BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8)) / 2))
                                                Else
                                                    BrRefArr(6) = BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8))
                                                End If
                                            End If
                                        End If
                                    Else
                                        If RsK.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            BrRefArr(6) = Math.Round(CDec(BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8)) / 2))
                                        Else
                                            ' Without RefProsent and without Ref50, a fee below
                                            ' RefHon sends FKHon1 as the refund; otherwise the
                                            ' refund is RefHon times the count.
                                            If CDbl(BrRefArr(5)) < BNum(RsK.Fields("RefHon").Value) Then
                                                BrRefArr(6) = BNum(RsK.Fields("FKHon1").Value)
                                            Else
                                                BrRefArr(6) = BNum(RsK.Fields("RefHon").Value) * BNum(BrRefArr(8))
                                            End If
                                        End If

                                    End If
                                Case Else
                                    ' Any other type sends FKHon2 rounded to a whole number as the
                                    ' fee, and FKHon or FKHon1 as the refund.
                                    BrRefArr(5) = Math.Round(CDec(BNum(RsK.Fields("FKHon2").Value)))
                                    If RefProsent Then
                                        BrRefArr(6) = BNum(RsK.Fields("FKHon").Value)
                                    Else
                                        BrRefArr(6) = BNum(RsK.Fields("FKHon1").Value)
                                    End If
                            End Select
                        End If
                        ' Slot 7 is reconciled after pricing. When fee and refund are both
                        ' negative, the difference is fee minus refund. When the fee is below the
                        ' refund, the refund is capped at the fee and the difference is 0; e.g.
                        ' fee 400 and refund 500 give 400 and 0. Ref50 rows use rounded values.
                        ' PerioB rows outside codes 1 to 4 keep whatever slot 7 already had.
                        If BNum(BrRefArr(5)) < 0 And BNum(BrRefArr(6)) < 0 Then
                            'Refusjonsprosent eller honorar kan være true.
                            If cRef = OpusNRefType09.PerioB Then
                                Select Case BrRefArr(4)
                                    Case "1", "2", "3", "4"
                                        BrRefArr(7) = BNum(BrRefArr(5)) - BNum(BrRefArr(6))
                                End Select
                            Else
                                BrRefArr(7) = BNum(BrRefArr(5)) - BNum(BrRefArr(6))
                            End If
                        ElseIf BNum(BrRefArr(5)) < BNum(BrRefArr(6)) Then
                            BrRefArr(6) = BNum(BrRefArr(5))
                            BrRefArr(7) = 0
                        ElseIf RsK.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                            If cRef = OpusNRefType09.PerioB Then
                                Select Case BrRefArr(4)
                                    Case "1", "2", "3", "4"
                                        BrRefArr(7) = Math.Round(CDec(BNum(BrRefArr(5)))) - Math.Round(CDec(BNum(BrRefArr(6))))
                                End Select
                            Else
                                BrRefArr(7) = Math.Round(CDec(BNum(BrRefArr(5)))) - Math.Round(CDec(BNum(BrRefArr(6))))
                            End If
                        ElseIf cRef = OpusNRefType09.PerioB Then
                            Select Case BrRefArr(4)
                                Case "1", "2", "3", "4"
                                    BrRefArr(7) = BNum(BrRefArr(5)) - BNum(BrRefArr(6))
                            End Select
                        Else
                            BrRefArr(7) = BNum(BrRefArr(5)) - BNum(BrRefArr(6))
                        End If
                        ' Fee code 501 is sent with a fee of 0. Refund and difference are reset to
                        ' RefHon and to FKHon2 minus RefHon only with RefProsent, a type accepted
                        ' by IsRefTakst09, and Frikort; e.g. FKHon2 700 and RefHon 500 give 500
                        ' and 200.
                        If BrRefArr(4) = "501" Then
                            BrRefArr(5) = 0
                            If RefProsent = True Then
                                If IsRefTakst09(cRef) Then
                                    If Frikort Then
                                        BrRefArr(6) = BNum(RsK.Fields("RefHon").Value)
                                        BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) - BNum(RsK.Fields("RefHon").Value)
                                    End If
                                End If
                            Else
                                If IsRefTakst09(cRef) Then
                                End If
                            End If
                        End If
                        ' Fee code 424 replaces the pricing above. For types IsRefTakst09 accepts,
                        ' the fee is 0 and FKHon2 is split 75/25 into refund and difference; e.g.
                        ' 800 gives 600 and 200. For other types, the split applies only when
                        ' IsFrikortRef09 holds and Frikort is set, and the fee is kept. Without
                        ' Frikort, the fee is FKHon and both amounts are empty. When
                        ' IsFrikortRef09 fails, the fee is FKHon (FKHon1 for non-TUF types without
                        ' RefProsent) and both amounts are 0.
                        If BrRefArr(4) = "424" Then
                            If IsRefTakst09(cRef) Then 'NyTilstand=anestesi
                                If IsFrikortRef09(cRef, "") Then
                                    If Frikort Then
                                        BrRefArr(5) = 0
                                        If RefProsent = True Then
                                            BrRefArr(6) = BNum(RsK.Fields("FKHon2").Value) / 100 * 75
                                            If cRef = OpusNRefType09.PerioB Then
                                                Select Case BrRefArr(4)
                                                    Case "1", "2", "3", "4"
                                                        BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) / 100 * 25
                                                End Select
                                            Else
                                                BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) / 100 * 25
                                            End If
                                        Else
                                            BrRefArr(6) = BNum(RsK.Fields("FKHon2").Value) / 100 * 75
                                            BrRefArr(6) = BNum(RsK.Fields("FKHon2").Value) / 100 * 75
                                            If cRef = OpusNRefType09.PerioB Then
                                                Select Case BrRefArr(4)
                                                    Case "1", "2", "3", "4"
                                                        BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) / 100 * 25
                                                End Select
                                            Else
                                                BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) / 100 * 25
                                            End If

                                        End If
                                    Else
                                        BrRefArr(5) = 0
                                        BrRefArr(6) = BNum(RsK.Fields("FKHon2").Value) / 100 * 75
                                        If cRef = OpusNRefType09.PerioB Then
                                            Select Case BrRefArr(4)
                                                Case "1", "2", "3", "4"
                                                    BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) / 100 * 25
                                            End Select
                                        Else
                                            BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) / 100 * 25
                                        End If
                                    End If

                                Else
                                    BrRefArr(5) = 0
                                    BrRefArr(6) = BNum(RsK.Fields("FKHon2").Value) / 100 * 75
                                    If cRef = OpusNRefType09.PerioB Then
                                        Select Case BrRefArr(4)
                                            Case "1", "2", "3", "4"
                                                BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) / 100 * 25
                                        End Select
                                    Else
                                        BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) / 100 * 25
                                    End If
                                End If
                            Else

                                If IsFrikortRef09(cRef, "") Then
                                    If Frikort Then
                                        BrRefArr(6) = BNum(RsK.Fields("FKHon2").Value) / 100 * 75
                                        If cRef = OpusNRefType09.PerioB Then
                                            Select Case BrRefArr(4)
                                                Case "1", "2", "3", "4"
                                                    BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) / 100 * 25
                                            End Select
                                        Else
                                            BrRefArr(7) = BNum(RsK.Fields("FKHon2").Value) / 100 * 25
                                        End If
                                    Else
                                        BrRefArr(5) = BNum(RsK.Fields("FKHon").Value)
                                        BrRefArr(6) = ""
                                        BrRefArr(7) = ""
                                    End If
                                Else
                                    If RefProsent Then  'Behandling kan være Trygdefinansiert eller Bittrefusion.
                                        If cRef = OpusNRefType09.TUF OrElse cRef = OpusNRefType09.TUFKjort Then
                                            BrRefArr(6) = 0
                                            BrRefArr(5) = BNum(RsK.Fields("FKHon").Value)
                                        Else
                                            BrRefArr(5) = BNum(RsK.Fields("FKHon").Value)
                                            BrRefArr(6) = 0
                                        End If
                                    Else
                                        If cRef = OpusNRefType09.TUF OrElse cRef = OpusNRefType09.TUFKjort Then
                                            BrRefArr(6) = 0
                                            BrRefArr(5) = BNum(RsK.Fields("FKHon").Value)
                                        Else
                                            BrRefArr(5) = BNum(RsK.Fields("FKHon1").Value)
                                            BrRefArr(6) = 0
                                        End If
                                    End If
                                    BrRefArr(7) = 0
                                End If
                            End If
                        End If

                        ' Running totals: slot 6 goes into TotalRef1, slot 7 into TotalRef2 and
                        ' slot 5 into ArrayFKHon.
                        TotalRef1 = TotalRef1 + BNum(BrRefArr(6))
                        TotalRef2 = TotalRef2 + BNum(BrRefArr(7))
                        ArrayFKHon = ArrayFKHon + BNum(BrRefArr(5))
                        ' Refusjon adds the refund amount for refund types and for code 501, and
                        ' the fee otherwise. With Frikort the difference is added as well, so e.g.
                        ' a refund of 600 and a difference of 200 add 800.
                        If IsRefTakst09(cRef) Then
                            Refusjon = Refusjon + BNum(BrRefArr(6))
                        Else
                            If BrRefArr(4) = "501" Then 'Pasient
                                Refusjon = Refusjon + BNum(BrRefArr(6))
                            Else
                                Refusjon = Refusjon + BNum(BrRefArr(5))
                            End If

                        End If

                        If Frikort Then
                            Refusjon = Refusjon + BNum(BrRefArr(7))
                        End If

                        ' The array is stored by reference, so it must not be written after this
                        ' line; the next iteration's ReDim allocates a new one.
                        PerioSesjoner.Add(BrRefArr)

                        CountLopL = CountLopL + 1
                        RsK.MoveNext()
                    End While

                    LukkRecordset(RsK)
                    RsK = Nothing
                    ' Restores the bill-level type, so a TUFKjort override from the last row does
                    ' not steer the totals.
                    cRef = cRefOppgj
                    ' TotalRef2 survives only for refund types, or for PerioB when some row had
                    ' code 1 to 4; the Select below repeats this rule for the listed types.
                    If IsRefTakst09(cRef) = False Then
                        If cRef = OpusNRefType09.PerioB Then
                            If PerioBsdler = False Then TotalRef2 = 0
                        Else
                            TotalRef2 = 0
                        End If
                    End If
                    Select Case cRef
                        Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                            If cRef = OpusNRefType09.PerioB Then
                                If PerioBsdler = False Then TotalRef2 = 0
                            Else
                                TotalRef2 = 0
                            End If
                        Case OpusNRefType09.TannskadeB
                        Case OpusNRefType09.ErklYrkesskade
                    End Select

                    ' BittF with a full RefusjonOrto drops the difference total and adds the
                    ' summed fees to Refusjon.
                    If cRef = OpusNRefType09.BittF Then
                        If RfOrtho = 100 Then
                            TotalRef2 = 0
                            Refusjon = Refusjon + ArrayFKHon
                        End If
                    End If

                    Dim StrRBeløp As String
                    ' With Frikort the difference total is folded into StrRBeløp and then set to
                    ' 0, so the treatment target receives 0 as TotalRef2.
                    If Frikort = True Then
                        StrRBeløp = CStr(TotalRef1 + TotalRef2)
                        TotalRef2 = 0
                    Else
                        StrRBeløp = CStr(TotalRef1)
                    End If

                    If cRef = OpusNRefType09.PerioB Then
                        If Not PerioBsdler Then TotalRef2 = 0
                    End If

                    ' Writes the treatment target with TotalRef2 and Refusjon as its two NOK
                    ' amounts. It follows the totals and comes before the AddDiagnose, AddTakst
                    ' and AddTann calls.
                    BehandlerKrav.AddBehandlingTarget(behandlingstypekode, "1", Trim(BStr(TrRs.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(TrRs.Fields("HPR").Value)), moderasjonskode, behandlingstypeTekst, behandlingsForm, behandlingsFormTekst, CDbl(TotalRef2), "NOK", Refusjon, "NOK")
                    If BStr(TrRs.Fields("PasICD10").Value) <> "" Then
                        Try
                            ' The ICD-10 text from the settlement row is passed together with the
                            ' fixed value 7110.
                            BehandlerKrav.AddDiagnose(BStr(TrRs.Fields("PasICD10").Value), "7110")
                        Catch ex As Exception
                            ' A rejected diagnosis is reported to the user with the settlement ID
                            ' and, when a patient row was found, the patient's customer number and
                            ' name. The claim then continues without a diagnosis instead of
                            ' failing as a whole.
                            UserMessage.ShowError("Oppgjør " & TrRs.Fields("ID").Value & If(pasientRs.EOF, "", ", pas. " & _
                                             pasientRs.Fields("CustomerNo").Value & " " & _
                                             pasientRs.Fields("Displayedname").Value) & vbCrLf & _
                                             "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & _
                                             "Diagnose blir ikke skrevet til xml." & vbCrLf & ex.Message)
                            HasError = False
                        End Try
                    End If
                    Dim TakstRad() As String
                    ' One fee entry is written per stored row, as a unit price plus the count.
                    ' When the count is above 1 the amount is divided by it, so an amount of 900
                    ' with count 3 is sent as 300 and 3.
                    For CountLopL = 0 To PerioSesjoner.Count - 1
                        TakstRad = PerioSesjoner(CInt(CountLopL))
                        ' Rows with a refund amount send that amount, except with Frikort, where
                        ' the fee is sent unless the code is 501. Rows without a refund send the
                        ' fee. A 501 row with both amounts 0 is still sent as 0, and any other row
                        ' with both amounts 0 is left out.
                        If BNum(TakstRad(6)) <> 0 Then
                            If CDbl(TakstRad(8)) > 1 Then
                                If Frikort Then
                                    If TakstRad(4) = "501" Then
                                        BehandlerKrav.AddTakst(CDbl(TakstRad(6)) / CDbl(TakstRad(8)), "NOK", TakstRad(4), CInt(TakstRad(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(TakstRad(5)) / CDbl(TakstRad(8)), "NOK", TakstRad(4), CInt(TakstRad(8)))
                                    End If
                                Else
                                    BehandlerKrav.AddTakst(CDbl(TakstRad(6)) / CDbl(TakstRad(8)), "NOK", TakstRad(4), CInt(TakstRad(8)))
                                End If
                            Else
                                If Frikort Then
                                    If TakstRad(4) = "501" Then
                                        BehandlerKrav.AddTakst(CDbl(TakstRad(6)), "NOK", TakstRad(4), CInt(TakstRad(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(TakstRad(5)), "NOK", TakstRad(4), CInt(TakstRad(8)))
                                    End If
                                Else
                                    BehandlerKrav.AddTakst(CDbl(TakstRad(6)), "NOK", TakstRad(4), CInt(TakstRad(8)))
                                End If
                            End If
                        ElseIf BNum(TakstRad(5)) <> 0 Then
                            ' Without a refund amount the fee is sent, divided by the count in the
                            ' same way.
                            If CDbl(TakstRad(8)) > 1 Then
                                BehandlerKrav.AddTakst(CDbl(TakstRad(5)) / CDbl(TakstRad(8)), "NOK", TakstRad(4), CInt(TakstRad(8)))
                            Else
                                BehandlerKrav.AddTakst(CDbl(TakstRad(5)), "NOK", TakstRad(4), CInt(TakstRad(8)))
                            End If
                        ElseIf TakstRad(4) = "501" And (BNum(TakstRad(5)) = 0 And BNum(TakstRad(6)) = 0) Then
                            If CDbl(TakstRad(8)) > 1 Then
                                BehandlerKrav.AddTakst(BNum(TakstRad(5)) / CDbl(TakstRad(8)), "NOK", TakstRad(4), CInt(TakstRad(8)))
                            Else
                                BehandlerKrav.AddTakst(BNum(TakstRad(5)), "NOK", TakstRad(4), CInt(TakstRad(8)))
                            End If

                        End If
                    Next CountLopL

                    ' When no row produced any tooth, IS2010 claims get the teeth flagged J from
                    ' Region(0); other systems send no teeth.
                    If aTenner.Count = 0 Then
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2010
                                TannR = Region(0)
                                For CountLopL = 0 To TannR.Count - 1
                                    FlTannF = TannR(CInt(CountLopL))
                                    If FlTannF(2) = "J" Then
                                        ReDim tempTSort(3)
                                        tempTSort(0) = 0
                                        tempTSort(1) = FlTannF(0)
                                        tempTSort(2) = FlTannF(1)
                                        tempTSort(3) = FlTannF(2)
                                        aTenner.Add(tempTSort)
                                    End If
                                Next CountLopL
                        End Select
                    End If

                    ' Each aTenner entry holds the position in slot 0, and slots 1 to 3 are copied
                    ' from the Flater or Region output.
                    For CountLopL = 0 To aTenner.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2010
                                FlTannF = aTenner(CInt(CountLopL))
                                ' IS2010 entries with a positive tooth value that are not flagged
                                ' J send slots 1 and 2 joined, plus slot 3. All other entries,
                                ' including every J entry taken from a jaw, send slots 1 and 2
                                ' separately.
                                If CDbl(FlTannF(1)) > 0 And FlTannF(3) <> "J" Then
                                    BehandlerKrav.AddTann(FlTannF(1) & FlTannF(2), FlTannF(3))
                                Else
                                    BehandlerKrav.AddTann(FlTannF(1), FlTannF(2))
                                End If

                            ' Other systems send only entries with a positive tooth value, always
                            ' in the joined form.
                            Case Else
                                FlTannF = aTenner(CInt(CountLopL))
                                If CDbl(FlTannF(1)) > 0 Then
                                    BehandlerKrav.AddTann(FlTannF(1) & FlTannF(2), FlTannF(3))
                                End If
                        End Select
                    Next CountLopL
                    '--------------------------------------------------------------------------------------------
                    BehandlerKrav.StepOut()
                    ' The two StepOut calls balance AddBehandlingTarget and
                    ' AddEnkeltregningTarget, following the one-StepOut-per-target pattern used
                    ' above.
                    BehandlerKrav.StepOut()
                End If
            End If
        Catch ex As Exception
            ' Any failure discards the handler, so the caller gets Nothing rather than a partial
            ' claim; the error is not reported here.
            BehandlerKrav = Nothing
        Finally
            ' Runs on every exit path, including the early credit return. LukkRecordset gets
            ' whatever each variable holds at that point, which may be a closed recordset or
            ' Nothing.
            LukkRecordset(RsK)
            LukkRecordset(TrRs)
            LukkRecordset(pasientRs)
        End Try
        ' Returns the filled handler; the untouched one when jrID was not positive or no
        ' settlement row was found; or Nothing after an exception.
        Return BehandlerKrav
    End Function

#End Region

#End Region

#End Region

End Class
End Namespace
