' Builds a HELFO dental refund claim for one journal entry by reading the bill (TKassen), the
' patient and the bill's journal lines over the shared ADO connection Con, and writing them into
' the BehandlerKravHandler in a fixed order. The bill target is added first, then the patient
' target followed by StepOut, then the treatment target, tooth or jaw regions, one rate per line
' and the sum claim. Two closing StepOut calls end the claim. For every journal line a string
' array of amounts is worked out from the bill type, direct settlement and free card, and kept for
' the later passes. A credit note stops after the bill target. Any exception turns the returned
' handler into Nothing, and the Finally block closes the recordsets on every exit.
Imports System.Data.SqlClient   ' Namespace for å jobbe med MSSQL
Imports RALLAVIK.MessageToolsIS18
Imports RALLAVIK.MessageToolsIS17

Namespace OPUS.Helfo

    Partial Public Class cls_HELFO
        ''' <summary>
        ''' Returns the same BehandlerKravHandler it was given, now filled with the claim, or
        ''' Nothing if any step throws. When jrID is zero or negative, or no bill is found for the
        ''' journal, the handler comes back with nothing added. With _kredit set, only the bill
        ''' target is written, using the credit GUID. The return type is not declared, so callers
        ''' get an Object.
        ''' </summary>
        Public Function SkrivNoTrygdSkjema17(BehandlerKrav As BehandlerKravHandler, jrID As Integer, PrintRpt As Boolean, InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional bForce As Boolean = False, Optional _kredit As Boolean = False)

            ' Funksjon for å lage XML-skjema for 

            Dim FornyRute As Integer
            Dim SQLStr As String
            Dim DpNavn(0 To 30) As String
            Dim DpStart(0 To 30) As String
            Dim DpSlutt(0 To 30) As String
            Dim DpTann(0 To 30) As String
            ' DpKode and DpRef are sized 0 to 30 but are indexed by the line counter I. The
            ' TUFKjort case grows both arrays with ReDim Preserve when a bill has more than 30
            ' lines.
            Dim DpKode(0 To 30) As String
            Dim DpTDato(0 To 30) As String
            Dim DpRef(0 To 30) As String
            Dim DpEget(0 To 30) As String
            Dim FødselsNr As String
            Dim I As Long

            ' Bill ID taken from the journal row. It stays 0 when the journal has no bill, and
            ' then the later bill query finds no row and nothing is written.
            Dim TKrID As Long
            Dim tRs As ADODB.Recordset
            ' Latest treatment date over all of the bill's journal lines, or the bill's journal
            ' date when no line has one. It goes into the bill target as a raw field value.
            Dim BUN As String

            ' Each entry is a four-element string array: surface index or 0, then the three parts
            ' returned by Flater or Region. The tooth and jaw pass after the line loop reads these
            ' entries.
            Dim TakstListe As New ArrayList
            ' Holds one Beh array per journal line, in recordset order. The rate pass after the
            ' loop reads slots 4, 5, 6, 8 and 11 from these arrays.
            Dim BehandlingListe As New ArrayList
            Dim RegionListe As New ArrayList

            Dim Regionen As String()

            Dim Rettighet As Boolean
            ' Direct settlement flag from the bill. Throughout the amount rules it chooses between
            ' the FKHon and FKHon1 columns.
            Dim Direkte As Boolean
            Dim DirekteGiro As Boolean
            Dim DpHPR As String
            Dim DpDelOppgjorNr As String
            Dim RefTypeTxt As String

            Dim PasDiagnose As String
            Dim PasICD10 As String
            Dim NyPas As Boolean
            Dim PasForrigeTannLege As String
            ' True when the bill has a non-empty free-card date. It decides which amount column is
            ' sent per rate and how FrittBeløpSum is built up.
            Dim PasMedFrikort As Boolean
            Dim PasMedFrikortDato As String
            Dim FrikortTrygdeKontor As String
            ' Totalt adds up slot 6 of every line, EGettTotal adds up slot 7 and FKSum adds up
            ' slot 5. Only EGettTotal is sent, in the sum claim.
            Dim Totalt As Decimal
            Dim EGettTotal As Decimal
            Dim FKSum As Decimal

            ' Holds the bill's type, but inside the line loop it is switched per line to TUFKjort.
            ' It is put back from RefTypeOppgj after the loop.
            Dim RefType As OpusNRefType15
            ' The bill's RefusjonOrto value. BittF lines compare it with 100, and Bitt bills copy
            ' it into OrthoRefund.
            Dim Refusjon As Integer

            ' Set from the patient record, or for Bitt bills from the bill's RefusjonOrto. For
            ' every other bill type it is cleared again.
            Dim OrthoRecord As Boolean
            Dim OrthoRefund As cls_HELFO.OpusNRefusion

            Dim DnrType As String

            Dim Sex As String
            Dim Fodtdato As Date

            ' Reused for four queries in turn. LukkRecordset is called on it before each reopen,
            ' so only one of these recordsets is open at a time.
            Dim tempRS As ADODB.Recordset
            Dim tempString As String
            Dim tempRS2 As ADODB.Recordset

            Dim AnslagsKodeverk As String = Nothing
            Dim AnslagsBeskrivelse As String = Nothing

            Dim FrikortType As String = Nothing

            Dim behFormKode As String = Nothing
            Dim behFormTekst As String = Nothing

            Dim behDatoDefault As String   ' Når det ikke finnes noen behandlingstatus-rader i Journal

            ' Sum sent as the second amount of the sum claim. Each line adds slot 5 or slot 6 to
            ' it depending on free card and bill type, and free-card patients also add slot 7 for
            ' types other than BittF.
            Dim FrittBeløpSum As Double = 0


            ' Any exception from the queries, the field conversions or the handler calls lands in
            ' the Catch, which returns Nothing instead of a partly filled handler.
            Try

                If jrID > 0 Then

                    ' Vi henter først frem tannlegekassedata
                    tempRS = New ADODB.Recordset
                    ' Joins the journal entry to its bill to get the bill ID and the journal date.
                    ' jrID is an Integer, so only digits are added to the SQL.
                    SQLStr = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
                    tempRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    If Not tempRS.EOF Then
                        ' When no row comes back, TKrID keeps 0 and behDatoDefault stays unset.
                        ' Every later query then runs against bill ID 0.
                        TKrID = BNum(tempRS("ID").Value)
                        behDatoDefault = EDIDato(CDate(tempRS("Dato").Value))

                    End If

                    ' Så må vi finne siste behandlingsdato, men hvis det ikke er finnes så bruker vi kasseregningsdatoen
                    LukkRecordset(tempRS)
                    tempRS = New ADODB.Recordset
                    ' MAX always gives back one row. Its value is DBNull when no journal line of
                    ' the bill has a BehDato, and that case is handled by the fallback below.
                    SQLStr = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & CStr(TKrID) & ")"
                    tempRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    If Not tempRS.EOF Then
                        If Not IsDBNull(tempRS("BehDato").Value) Then
                            BUN = tempRS("BehDato").Value
                        Else
                            BUN = behDatoDefault
                        End If
                    End If


                    '---------------
                    ' Hent kasseregning
                    '---------------
                    tRs = New ADODB.Recordset

                    ' Opened as a keyset cursor with optimistic locking. In this method the bill
                    ' row is only read, and it is used again in AddBehandlingTarget after the line
                    ' loop.
                    SQLStr = "Select * From TKassen Where ID=" & CStr(TKrID)
                    tRs.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    ' No bill row means no claim content at all. The handler is returned as it
                    ' came in.
                    If Not tRs.EOF Then


                        '---------------
                        ' Legg til parametre for Funksjonsblokk 
                        '---------------
                        If _kredit Then
                            ' Credit note path: the bill target carries KredittGuid instead of
                            ' RegningGuid. After one StepOut the method returns here, so no
                            ' patient, lines or sums are written. The Finally block still closes
                            ' the recordsets.
                            BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(tRs("KredittGuid").Value), BBoolToStr(_kredit), tRs("ID").Value, BUN, BStr(tRs("Merknad").Value), True, False)
                            BehandlerKrav.StepOut()
                            Return BehandlerKrav
                        Else
                            ' Normal claim: the bill target carries RegningGuid, the bill ID, the
                            ' last treatment date and the remark.
                            BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(tRs("RegningGuid").Value), BBoolToStr(_kredit), tRs("ID").Value, BUN, BStr(tRs("Merknad").Value), True, False)
                        End If

                        '---------------
                        ' Søke opp pasient og legg til Funksjonsblokk 2 med parametre
                        '---------------

                        tempRS2 = New ADODB.Recordset
                        ' Looks the patient up by the bill's PID, using its ActorID.
                        tempRS2.Open("Select * From Patient Where ActorID=" & tRs("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                        If Not tempRS2.EOF Then
                            ' Orthodontic status and refund level come first from the patient
                            ' record. For Bitt bills they can be replaced later by the bill's own
                            ' RefusjonOrto.
                            If tempRS2("OrthoRecord").Value = True Then
                                OrthoRecord = True
                                OrthoRefund = BNum(tempRS2("OrthoRefund").Value)
                            End If
                            ' A Sex value of 0 is sent as "9". Any other number is passed on as
                            ' its string form.
                            Sex = BNum(tempRS2("Sex").Value)
                            If Sex = 0 Then
                                Sex = "9"
                            End If

                            ' A non-zero HasDNumber selects D-number handling. Both branches build
                            ' the full eleven-character ID only when PersonalNo has exactly 5
                            ' characters. Otherwise the ID type is still set and the number is
                            ' left empty.
                            If tempRS2("HasDNumber").Value <> 0 Then

                                ' Hvis det er D-nummer
                                If IsDate(tempRS2("BirthDate").Value) Then
                                    Fodtdato = EDIDato(CDate(tempRS2("BirthDate").Value))
                                    If Len(BStr(tempRS2("PersonalNo").Value)) = 5 Then
                                        DnrType = "DNR"
                                        ' D-number: the prefix comes from BuildDNumber applied to
                                        ' the birth date, and PersonalNo is appended to it.
                                        FødselsNr = BuildDNumber(CDate(tempRS2("BirthDate").Value)) & BStr(tempRS2("PersonalNo").Value)
                                    Else
                                        DnrType = "DNR"
                                        FødselsNr = Nothing
                                    End If
                                Else
                                    ' When there is no valid birth date, the date, the ID type and
                                    ' the ID number are all left empty.
                                    Fodtdato = Nothing
                                    DnrType = Nothing
                                    FødselsNr = Nothing
                                End If
                            Else

                                ' Hvis det er F-nummer
                                If IsDate(tempRS2("BirthDate").Value) Then
                                    Fodtdato = EDIDato(CDate(tempRS2("BirthDate").Value))
                                    If Len(BStr(tempRS2("PersonalNo").Value)) = 5 Then
                                        DnrType = "FNR"  ' Skal bli FNR..
                                        ' F-number: birth date formatted as ddMMyy followed by
                                        ' PersonalNo. For example, 7 March 1985 with PersonalNo
                                        ' "12345" gives "07038512345".
                                        FødselsNr = Format(tempRS2("BirthDate").Value, "ddMMyy") & BStr(tempRS2("PersonalNo").Value)
                                    Else
                                        DnrType = "FNR"  ' Skal bli FNR..
                                        FødselsNr = Nothing
                                    End If
                                Else
                                    Fodtdato = Nothing
                                    DnrType = Nothing
                                    FødselsNr = Nothing
                                End If
                            End If

                            ' Names are trimmed before sending. Country "NO", code "8116" and "1"
                            ' are fixed for every patient.
                            BehandlerKrav.AddPatientTarget(LTStrTrim(tempRS2("LastName").Value), Nothing, LTStrTrim(tempRS2("FirstName").Value), Sex, "NO", FødselsNr, DnrType, "8116", Fodtdato, "1", Nothing)

                        Else

                            ' Pasient ikke funnet!!!!!!!!!!

                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)

                        End If

                        ' Runs after either patient branch, before the treatment data is
                        ' collected.
                        BehandlerKrav.StepOut()

                        ' Regningtype 5 gives free-card type K and 4 gives Y. A valid
                        ' PasFrikortDato then overrides both with F. Any other bill type without a
                        ' free-card date leaves the type empty.
                        If tRs("Regningtype").Value = 5 Then
                            FrikortType = "K"
                        ElseIf tRs("Regningtype").Value = 4 Then
                            FrikortType = "Y"
                        End If

                        If IsDate(tRs("PasFrikortDato").Value) Then
                            FrikortType = "F"
                        End If

                        ' Refund levels Ref60 and Ref90 on an orthodontic patient mark the claim
                        ' with code S for sibling discount. The Bitt branch below can set the same
                        ' code from the bill.
                        If (OrthoRecord AndAlso (OrthoRefund = OpusNRefusion.Ref60 Or OrthoRefund = OpusNRefusion.Ref90)) Then
                            AnslagsKodeverk = "S"
                            AnslagsBeskrivelse = "Søskenmoderasjon"
                        End If

                        ' The treatment form code is trimmed before its text is looked up. Both
                        ' values stay Nothing when the column is null.
                        If Not IsDBNull(tRs("BehForm").Value) Then
                            behFormKode = Trim(BStr(tRs("BehForm").Value))
                            behFormTekst = GetBehFormTekstFraKode(behFormKode)
                        End If

                        '---------------
                        ' Hent behandling for journalen
                        '---------------
                        LukkRecordset(tempRS)
                        tempRS = New ADODB.Recordset
                        ' Reads the same joined row as the first query, this time for the bill's
                        ' diagnosis, free-card, settlement and HPR columns.
                        SQLStr = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
                        tempRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        If Not tempRS.EOF Then
                            TKrID = BNum(tempRS("ID").Value)
                            tempString = Format(BStr(tempRS("Dato").Value), "Short Date")
                            PasDiagnose = BStr(tempRS("PasDiagnose").Value)
                            PasICD10 = BStr(tempRS("PasICD10").Value)
                            NyPas = tempRS("NyPasient").Value
                            PasForrigeTannLege = BStr(tempRS("PasForrigeTannlege").Value)
                            PasMedFrikortDato = BStr(tempRS("PasFrikortDato").Value)
                            ' Any non-empty free-card date counts as having a free card. Its
                            ' content is not checked.
                            If PasMedFrikortDato <> "" Then PasMedFrikort = True
                            FrikortTrygdeKontor = BStr(tempRS("PasFrikortTrygdekontor").Value)
                            Direkte = tempRS("DirekteOppgjor").Value
                            RefTypeTxt = NoRefTypeLangTekst15(BNum(tempRS("Regningtype").Value))
                            Rettighet = tempRS("Rettighet").Value
                            RefType = BNum(tempRS("Regningtype").Value)
                            Refusjon = BNum(tempRS("RefusjonOrto").Value)

                            ' Only Bitt bills keep orthodontic data. When the patient record had
                            ' none but the bill has a positive RefusjonOrto, that value becomes
                            ' the refund level, and 60 or 90 also set the sibling code.
                            If RefType = OpusNRefType15.Bitt Then
                                If Not (OrthoRecord) And Refusjon > 0 Then
                                    OrthoRecord = True
                                    OrthoRefund = Refusjon
                                    If (OrthoRefund = OpusNRefusion.Ref60 Or OrthoRefund = OpusNRefusion.Ref90) Then
                                        AnslagsKodeverk = "S"
                                        AnslagsBeskrivelse = "Søskenmoderasjon"
                                    End If
                                End If

                                If (OrthoRecord) AndAlso ((OrthoRefund <> OpusNRefusion.Ref60) Or (OrthoRefund <> OpusNRefusion.Ref90)) AndAlso ((Refusjon = 4) Or Refusjon = 5) Then
                                    OrthoRefund = Refusjon
                                    If (OrthoRefund = OpusNRefusion.Ref60 Or OrthoRefund = OpusNRefusion.Ref90) Then
                                        AnslagsKodeverk = "S"
                                        AnslagsBeskrivelse = "Søskenmoderasjon"
                                    End If
                                End If
                            Else
                                ' For every other bill type, orthodontic data from the patient
                                ' record is dropped.
                                OrthoRecord = False
                                OrthoRefund = OpusNRefusion.Ref0
                            End If

                            If RefType = OpusNRefType15.Bitt Then
                                ' Bitt bill text gets the refund percent appended, as computed by
                                ' SettRefProsent from RefusjonOrto.
                                RefTypeTxt = RefTypeTxt & " - " & SettRefProsent(BNum(tempRS("RefusjonOrto").Value)) & "%"
                            End If

                            DirekteGiro = tempRS("DirekteGiro").Value
                            DpHPR = BStr(tempRS("HPR").Value)
                            ' A partial settlement number is kept only when it is positive.
                            If BNum(tempRS("DelOppgjorNr").Value) > 0 Then DpDelOppgjorNr = BStr(tempRS("DelOppgjorNr").Value)

                        End If ' Journal, hvis det ikke finnes noen journaler

                        '================
                        ' Lese datalinjene
                        '================
                        LukkRecordset(tempRS)
                        tempRS = New ADODB.Recordset
                        ' Reads every journal line of the bill except the three summary codes. The
                        ' rows come back forward-only, in whatever order the database returns
                        ' them.
                        SQLStr = "SELECT * FROM Journal WHERE Journal.TVRID = " & CStr(TKrID) & " AND Kode NOT IN (32000,32001,22400)"
                        tempRS.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        ' 32000 = Total
                        ' 32001 = DB
                        ' 22400 = TUF Påslag (totalvektet påslag på takst)
                        Totalt = 0
                        EGettTotal = 0
                        ' Beh slots used: 0 line number, 1 date, 4 rate code, 5 amount summed into
                        ' FKSum, 6 refund amount, 7 own-share amount, 8 count, 11 refund code for
                        ' rate 501.
                        Dim Beh(0 To 11) As String
                        Dim TidBeh(0 To 2) As String
                        I = 1
                        ' Saves the bill's own type, because a line with Refusjon 75 or more
                        ' switches RefType for that line only.
                        Dim RefTypeOppgj As OpusNRefType15 = RefType
                        Do While Not tempRS.EOF
                            ' A fresh array is needed for every line. BehandlingListe stores the
                            ' array reference, so reusing one array would leave every entry
                            ' holding the last line's values.
                            ReDim Beh(0 To 11)

                            ' A line with Refusjon of 75 or more is handled as TUFKjort. Other
                            ' lines and the totals after the loop keep the bill's RefType.
                            If BNum(tempRS("Refusjon").Value) >= 75 Then
                                FornyRute = tempRS("Refusjon").Value - 75           ' FornyRute kommer ikke til å være til stede og utfylt i RALLAVIK NT per versjon 2.6.1
                                RefType = OpusNRefType15.TUFKjort
                            Else
                                RefType = RefTypeOppgj
                            End If

                            Beh(0) = CStr(I)
                            ' The line's treatment date is used when present, otherwise its
                            ' journal date. Both are formatted as short date.
                            If Not IsDBNull(tempRS("BehDato").Value) Then
                                Beh(1) = Format(BStr(tempRS("BehDato").Value), "Short Date")
                            Else
                                Beh(1) = Format(BStr(tempRS("Dato").Value), "Short Date")
                            End If
                            ' A tooth number greater than 0 takes precedence over the jaw column.
                            ' Only surfaces whose first region part is positive are listed, each
                            ' with its surface index in slot 0.
                            If BNum(tempRS("Tann").Value) > 0 Then
                                RegionListe = Flater(tempRS("Tann").Value, tempRS("FL1").Value, tempRS("FL2").Value, tempRS("FL3").Value, tempRS("FL4").Value, tempRS("FL5").Value, 0, 0)
                                For iFlate As Integer = 0 To RegionListe.Count - 1
                                    Regionen = RegionListe.Item(iFlate)
                                    If Regionen(0) > 0 Then
                                        ' Again a fresh array per entry, because TakstListe keeps
                                        ' references to these arrays.
                                        ReDim TidBeh(0 To 3)
                                        TidBeh(0) = iFlate
                                        TidBeh(1) = Regionen(0)
                                        TidBeh(2) = Regionen(1)
                                        TidBeh(3) = Regionen(2)
                                        TakstListe.Add(TidBeh)
                                    End If
                                Next
                            ElseIf Not IsDBNull(tempRS("Jaw").Value) Then
                                If IsNumeric(tempRS("Jaw").Value) Then
                                    RegionListe = Region(tempRS("Jaw").Value)
                                    For iFlate As Integer = 0 To RegionListe.Count - 1
                                        Regionen = RegionListe.Item(iFlate)
                                        If Regionen(2) = "J" Then
                                            ReDim TidBeh(0 To 3)
                                            TidBeh(0) = 0
                                            TidBeh(1) = Regionen(0)
                                            TidBeh(2) = Regionen(1)
                                            TidBeh(3) = Regionen(2)
                                            TakstListe.Add(TidBeh)
                                        End If
                                    Next
                                End If
                            End If
                            Beh(4) = BStr(tempRS("TakstIDRef").Value)

                            ' The count is taken from CodeX only for rates that use a count and
                            ' when CodeX is above 1. Otherwise it is 1. Later passes divide the
                            ' amounts by this count.
                            If RateUsesNoOf(BNum(tempRS("Kode").Value)) = True And BNum(tempRS("CodeX").Value) > 1 Then
                                Beh(8) = tempRS("CodeX").Value
                            Else
                                Beh(8) = 1
                            End If
                            ' Bitt lines, and BittF lines when the bill's ortho refund is 100,
                            ' only get slot 5 here. It is FKHon for direct settlement and FKHon1
                            ' otherwise, and the reconcile step below then fills slots 6 and 7.
                            If RefType = OpusNRefType15.Bitt Then
                                If Direkte Then
                                    Beh(5) = BNum(tempRS("FKHon").Value)
                                Else
                                    Beh(5) = BNum(tempRS("FKHon1").Value)
                                End If
                            ElseIf RefType = OpusNRefType15.BittF And Refusjon = 100 Then
                                If Direkte Then
                                    Beh(5) = BNum(tempRS("FKHon").Value)
                                Else
                                    Beh(5) = BNum(tempRS("FKHon1").Value)
                                End If
                            ElseIf RefType = OpusNRefType15.BittF And Refusjon <> 100 Then
                                Beh(5) = BNum(tempRS("FKHon2").Value)
                                If Direkte Then
                                    If PasMedFrikort Then
                                        If BNum(Beh(5)) < BNum(tempRS("RefHon").Value) Then
                                            If tempRS("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                Beh(6) = BNum(tempRS("FKHon").Value)
                                            Else
                                                Beh(6) = BNum(tempRS("FKHon").Value)
                                            End If
                                        Else
                                            If tempRS("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                ' Ref50 halves the refund: RefHon times count,
                                                ' divided by 2. For example, RefHon 400 with count 2
                                                ' gives 400.
                                                Beh(6) = BNum(tempRS("RefHon").Value) * BNum(Beh(8)) / 2
                                            Else
                                                Beh(6) = BNum(tempRS("RefHon").Value) * BNum(Beh(8))
                                            End If
                                        End If
                                    Else
                                        Beh(6) = BNum(tempRS("FKHon").Value)
                                    End If
                                Else
                                    Beh(6) = BNum(tempRS("FKHon1").Value)
                                End If
                            Else
                                Select Case RefType
                                    Case OpusNRefType15.PerioB, OpusNRefType15.Bridge, OpusNRefType15.Protesereparasjon, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                        If RefType = OpusNRefType15.PerioB Then
                                            Beh(7) = 0 ' 20 % for frikort. settes under.
                                        Else
                                            ' Slot 7 starts as the rounding remainder of FKHon2.
                                            ' Math.Round on a Decimal rounds half to even, so
                                            ' 1234.6 gives -0.4 and 1234.5 gives 0.5. PerioB
                                            ' starts from 0 instead.
                                            Beh(7) = BNum(tempRS("FKHon2").Value) - Math.Round(CDec(BNum(tempRS("FKHon2").Value)))
                                        End If

                                        Beh(5) = BNum(tempRS("FKHon2").Value)

                                        ' For these bill types slot 5 is FKHon2. The refund is
                                        ' FKHon or FKHon2 times the count with a free card, or
                                        ' RefHon-based without one, and it is rounded only for
                                        ' Ref50.
                                        If Direkte Then
                                            If PasMedFrikort Then
                                                If BNum(Beh(5)) < BNum(tempRS("RefHon").Value) Then
                                                    If tempRS("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        Beh(6) = Math.Round(CDec(BNum(tempRS("FKHon").Value) * BNum(Beh(8))))
                                                    Else
                                                        Beh(6) = BNum(tempRS("FKHon").Value) * BNum(Beh(8))
                                                    End If
                                                Else
                                                    If tempRS("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        Beh(6) = Math.Round(CDec(BNum(tempRS("FKHon2").Value) * BNum(Beh(8))))
                                                    Else
                                                        Beh(6) = BNum(tempRS("FKHon2").Value) * BNum(Beh(8))
                                                    End If
                                                End If
                                            Else
                                                If BNum(Beh(5)) < BNum(tempRS("RefHon").Value) Then
                                                    If tempRS("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        Beh(6) = Math.Round(CDec(BNum(tempRS("RefHon").Value) * BNum(Beh(8)) / 2))
                                                    Else
                                                        Beh(6) = BNum(tempRS("FKHon").Value)
                                                    End If
                                                Else
                                                    If tempRS("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        Beh(6) = Math.Round(CDec(BNum(tempRS("RefHon").Value) * BNum(Beh(8)) / 2))
                                                    Else
                                                        Beh(6) = BNum(tempRS("RefHon").Value) * BNum(Beh(8))
                                                    End If
                                                End If
                                            End If
                                        Else
                                            If tempRS("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                Beh(6) = Math.Round(CDec(BNum(tempRS("RefHon").Value) * BNum(Beh(8)) / 2)) ' FrikortTilfelle
                                            Else
                                                If Beh(5) < BNum(tempRS("RefHon").Value) Then
                                                    Beh(6) = BNum(tempRS("FKHon1").Value)
                                                Else
                                                    Beh(6) = BNum(tempRS("RefHon").Value) * BNum(Beh(8))
                                                End If
                                            End If
                                        End If

                                    ' TUFKjort lines, marked by Refusjon 75 or more, send the full
                                    ' fee with no refund. The fee is also kept in DpKode, and
                                    ' DpRef is 0.
                                    Case OpusNRefType15.TUFKjort
                                        If I > UBound(DpKode) Then ReDim Preserve DpKode(CInt(I)), DpRef(CInt(I))
                                        If Direkte Then
                                            DpKode(I) = BNum(tempRS("FKHon").Value)
                                            Beh(5) = BNum(tempRS("FKHon").Value)
                                        Else
                                            DpKode(I) = BNum(tempRS("FKHon1").Value)
                                            Beh(5) = BNum(tempRS("FKHon1").Value)
                                        End If
                                        DpRef(I) = 0
                                        Beh(6) = 0

                                    ' All other bill types: slot 5 is FKHon2 rounded to whole
                                    ' kroner, and the refund is FKHon or FKHon1 depending on
                                    ' direct settlement.
                                    Case Else
                                        Beh(5) = Math.Round(CDec(BNum(tempRS("FKHon2").Value)))
                                        If Direkte Then
                                            Beh(6) = BNum(tempRS("FKHon").Value)
                                        Else
                                            Beh(6) = BNum(tempRS("FKHon1").Value)
                                        End If
                                End Select

                            End If
                            ' Reconciles the line. If both amounts are negative, own share is the
                            ' difference. If slot 5 is below the refund, the refund is capped at
                            ' slot 5 and own share is 0. Otherwise own share is slot 5 minus the
                            ' refund, rounded for Ref50. For example, 1000 and 750 give an own
                            ' share of 250, while 500 and 750 give a refund of 500 and own share
                            ' 0.
                            If BNum(Beh(5)) < 0 And BNum(Beh(6)) < 0 Then
                                Beh(7) = BNum(Beh(5)) - BNum(Beh(6))
                            ElseIf BNum(Beh(5)) < BNum(Beh(6)) Then
                                Beh(6) = BNum(Beh(5))
                                Beh(7) = 0
                            Else
                                If tempRS("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    ' Funkjsonsblokk: Takster til frikortrefusjon
                                    Beh(7) = Math.Round(CDec(BNum(Beh(5)))) - Math.Round(CDec(BNum(Beh(6))))
                                Else
                                    ' Funkjsonsblokk: Takster til frikortrefusjon
                                    Beh(7) = BNum(Beh(5)) - BNum(Beh(6))
                                End If

                            End If

                            '--------------------------------------------------------------------------------------------
                            ' Helfo 2017: For BEMA takstene 423 og 504 skal den ENE tann/kinnbehandligen uten frict. refusjon  
                            ' kun rapporteres på RULL 2, og kan ikke ha med takst i under RULL 3. Ingen  
                            ' selvrisiko i RULL 2 som dette er. Ingen fritt beløp på disse takstene            
                            '--------------------------------------------------------------------------------------------
                            If Beh(4) = "423" Or Beh(4) = "504" Then
                                ' Helfo 1/2017: Takst til frikort flyttes fra rull 2 til rull 3 for disse takstene (423, 504)
                                If IsRefTakst17(CType(RefType, mod_Misc.OpusNRefType15)) Then
                                    ' For rates 423 and 504 on refund types, a free-card type with
                                    ' a free-card patient and direct settlement keeps FKHon2 in
                                    ' slot 5. Every other combination sends no slot 5 and splits
                                    ' FKHon2 80/20 into refund and own share. For example, FKHon2
                                    ' 500 gives 400 and 100. PerioB own share is always 0.
                                    If IsFrikortRef15(CType(RefType, mod_Misc.OpusNRefType15), "") Then
                                        If PasMedFrikort Then ' Benyttes kun for frikortRefusjoner
                                            Beh(5) = 0
                                            If Direkte Then
                                                If RefType = OpusNRefType15.PerioB Then
                                                    Beh(7) = 0
                                                Else
                                                    Beh(7) = BNum(tempRS("FKHon2").Value) - Math.Round(CDec(BNum(tempRS("FKHon2").Value)))
                                                End If
                                                Beh(5) = BNum(tempRS("FKHon2").Value)

                                            Else
                                                Beh(6) = BNum(tempRS("FKHon2").Value) / 100 * 80  'Refusjon
                                                If RefType = OpusNRefType15.PerioB Then
                                                    Beh(7) = 0
                                                Else
                                                    Beh(7) = BNum(tempRS("FKHon2").Value) / 100 * 20
                                                End If
                                            End If
                                        Else
                                            Beh(5) = 0
                                            Beh(6) = BNum(tempRS("FKHon2").Value) / 100 * 80  'Refusjon
                                            If RefType = OpusNRefType15.PerioB Then
                                                Beh(7) = 0
                                            Else
                                                Beh(7) = BNum(tempRS("FKHon2").Value) / 100 * 20
                                            End If
                                        End If
                                    Else
                                        Beh(5) = 0
                                        Beh(6) = BNum(tempRS("FKHon2").Value) / 100 * 80  'Refusjon
                                        If RefType = OpusNRefType15.PerioB Then
                                            Beh(7) = 0
                                        Else
                                            Beh(7) = BNum(tempRS("FKHon2").Value) / 100 * 20
                                        End If
                                    End If
                                Else
                                    ' Rates 423 and 504 on types outside the refund rates: a
                                    ' free-card patient gets FKHon2 with its rounding remainder as
                                    ' own share, and other patients get FKHon with refund and own
                                    ' share cleared.
                                    If IsFrikortRef15(CType(RefType, mod_Misc.OpusNRefType15), "") Then
                                        If PasMedFrikort Then

                                            If RefType = OpusNRefType15.PerioB Then
                                                Beh(7) = 0
                                            Else
                                                Beh(7) = BNum(tempRS("FKHon2").Value) - Math.Round(CDec(BNum(tempRS("FKHon2").Value)))
                                            End If
                                            Beh(5) = BNum(tempRS("FKHon2").Value)
                                        Else
                                            Beh(5) = BNum(tempRS("FKHon").Value)
                                            Beh(6) = ""
                                            Beh(7) = ""
                                        End If

                                    Else
                                        ' For all remaining types, rates 423 and 504 send the fee
                                        ' by settlement column with no refund and no own share.
                                        If Direkte Then
                                            If RefType = OpusNRefType15.TUF Or RefType = OpusNRefType15.TUFKjort Then
                                                Beh(6) = 0
                                                Beh(5) = BNum(tempRS("FKHon").Value)
                                            Else
                                                Beh(5) = BNum(tempRS("FKHon").Value)
                                                Beh(6) = 0
                                            End If
                                        Else
                                            If RefType = OpusNRefType15.TUF Or RefType = OpusNRefType15.TUFKjort Then
                                                Beh(6) = 0
                                                Beh(5) = BNum(tempRS("FKHon1").Value)
                                            Else
                                                Beh(5) = BNum(tempRS("FKHon1").Value)
                                                Beh(6) = 0
                                            End If
                                        End If
                                        Beh(7) = 0
                                    End If

                                End If
                            End If

                            ' Per-type adjustments made after the reconcile step. Attrisjon and
                            ' Hypo send FKHon as the refund for the listed rate codes. For Perio,
                            ' rate 423 keeps its own share, codes 705 to 707 lose it only under
                            ' PerioA, and all other codes lose it only under PerioB.
                            Select Case RefType
                                Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo
                                    Select Case Beh(4)
                                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                            Beh(6) = BNum(tempRS("FKHon").Value)
                                    End Select
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                    Select Case Beh(4)
                                        Case "423"
                                        Case "705", "706", "707"
                                            If RefType = OpusNRefType15.PerioA Then Beh(7) = 0
                                        Case Else
                                            If RefType <> OpusNRefType15.PerioA Then Beh(7) = 0
                                    End Select
                                    ' Rate 501 with Refusjon 10 stores 10 in slot 11. The rate
                                    ' pass then sends this line even when its refund is 0.
                                    If Beh(4) = "501" And tempRS("Refusjon").Value = 10 Then
                                        If PasMedFrikort Then
                                            Beh(5) = BNum(tempRS("FKHon2").Value)
                                            Beh(7) = 0

                                            Beh(11) = tempRS("Refusjon").Value
                                        Else
                                            Beh(5) = 0
                                            Beh(6) = 0
                                            Beh(7) = 0
                                            Beh(11) = tempRS("Refusjon").Value
                                        End If
                                    End If

                                Case 10  ' Spesialiserttannhelsehjelp

                                Case OpusNRefType15.SAMK
                                    Select Case Beh(4)
                                        ' Under SAMK, rates 705 to 707 carry no own share.
                                        Case "705", "706", "707"  ' Overfører en funksjon på frittbeløpssum gjenstående tannbehandling
                                            Beh(7) = 0
                                    End Select

                            End Select

                            ' Running totals are taken after all per-line adjustments. The types
                            ' at this point are still the per-line ones.
                            Totalt = Totalt + BNum(Beh(6))
                            EGettTotal = EGettTotal + BNum(Beh(7))
                            FKSum = FKSum + BNum(Beh(5))

                            ' For refund-rate types, free-card patients add slot 5 and everyone
                            ' else adds the refund, except BittF with ortho refund 100, which adds
                            ' slot 5. Non-refund types always add slot 5.
                            If IsRefTakst17(CType(RefType, mod_Misc.OpusNRefType15)) Then
                                If PasMedFrikort Then
                                    FrittBeløpSum = FrittBeløpSum + BNum(Beh(5))
                                Else
                                    If RefType = OpusNRefType15.BittF And Refusjon = 100 Then
                                        FrittBeløpSum = FrittBeløpSum + BNum(Beh(5))
                                    ElseIf RefType = OpusNRefType15.BittF And Refusjon <> 100 Then
                                        FrittBeløpSum = FrittBeløpSum + BNum(Beh(6))
                                    Else
                                        FrittBeløpSum = FrittBeløpSum + BNum(Beh(6))
                                    End If
                                End If
                            Else
                                FrittBeløpSum = FrittBeløpSum + BNum(Beh(5))
                            End If

                            ' Takk hvis pasienten har frikort og behandlingen er på egenandel-delen. 
                            If PasMedFrikort = True AndAlso RefType <> OpusNRefType15.BittF Then
                                FrittBeløpSum = FrittBeløpSum + BNum(Beh(7))
                            End If

                            ' The line is stored even when all of its amounts are zero. The rate
                            ' pass decides whether it is sent.
                            BehandlingListe.Add(Beh)

                            I = I + 1
                            tempRS.MoveNext()
                        Loop

                        ' Puts back the bill's own type, so that a last TUFKjort line does not
                        ' decide the bill-level own-share rules below.
                        LukkRecordset(tempRS)
                        tempRS = Nothing
                        RefType = RefTypeOppgj

                        ' Fjerner egenandel for ikke frikort refusjoner
                        If Not IsRefTakst17(CType(RefType, mod_Misc.OpusNRefType15)) Then
                            EGettTotal = 0
                        End If

                        If RefType = OpusNRefType15.PerioB Or
                            RefType = OpusNRefType15.Attrisjon Or
                            RefType = OpusNRefType15.Hypo Or
                            RefType = OpusNRefType15.Allergi Or
                            RefType = OpusNRefType15.TannskadeA Or
                            RefType = OpusNRefType15.RøntgenLege Then
                            EGettTotal = 0
                        End If

                        If RefType = OpusNRefType15.BittF Then
                            EGettTotal = 0
                        End If

                        ' With a free card, the sum claim carries no own share. Their own-share
                        ' amounts have already been added into FrittBeløpSum line by line.
                        If PasMedFrikort Then

                            Dim s As String = CType((Totalt + EGettTotal), String)
                            EGettTotal = 0
                        Else
                            Dim s As String = CType(Totalt, String)
                        End If

                        Dim s_Pnr As String = CType(TKrID, String)

                        ' Adds the treatment target from bill columns: ICD-10, disease list item,
                        ' HPR, the free-card type and the sibling and treatment form codes worked
                        ' out above. "7110" and "1" are fixed values.
                        BehandlerKrav.AddBehandlingTarget(BStr(tRs("PasICD10").Value), "7110", FrikortType, "1", Trim(BStr(tRs("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, 0, Trim(BStr(tRs("HPR").Value)), AnslagsKodeverk, AnslagsBeskrivelse, behFormKode, behFormTekst)

                        ' When no line named a tooth or jaw, only IS2017 claims get a default set
                        ' of jaw regions from Region(0). Other insurance systems send none.
                        If TakstListe.Count = 0 Then

                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2017
                                    RegionListe = Region(0)
                                    For I = 0 To RegionListe.Count - 1
                                        Regionen = RegionListe.Item(I)
                                        If Regionen(2) = "J" Then
                                            ReDim TidBeh(0 To 3)
                                            TidBeh(0) = 0
                                            TidBeh(1) = Regionen(0)
                                            TidBeh(2) = Regionen(1)
                                            TidBeh(3) = Regionen(2)
                                            TakstListe.Add(TidBeh)
                                        End If
                                    Next

                            End Select

                        End If

                        ' IS2017 sends tooth surfaces as the tooth part joined with the surface
                        ' part, plus the marker, and sends jaw entries as their first two parts.
                        ' Other systems send only entries with a positive first part, joined the
                        ' same way.
                        For I = 0 To TakstListe.Count - 1
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2017
                                    Dim BehArr1 As String() = TakstListe.Item(I)

                                    If BehArr1(1) > 0 And BehArr1(3) <> "J" Then
                                        BehandlerKrav.AddTann(BehArr1(1) & BehArr1(2), BehArr1(3))
                                    Else
                                        BehandlerKrav.AddTann(BehArr1(1), BehArr1(2))
                                    End If
                                Case Else
                                    Dim BehArr As String() = TakstListe.Item(I)

                                    If BehArr(1) > 0 Then
                                        BehandlerKrav.AddTann(BehArr(1) & BehArr(2), BehArr(3))
                                    End If
                            End Select
                        Next
                        For I = 0 To BehandlingListe.Count - 1
                            Dim BehArr As String() = BehandlingListe.Item(I)
                            ' A line is sent as a rate when its refund is non-zero, or for rate
                            ' 501 with refund code 10. Free-card patients send slot 5 and others
                            ' send the refund. A count above 1 turns the amount into a unit price,
                            ' so 600 with count 3 is sent as 200 times 3.
                            If BNum(BehArr(6)) <> 0 Or (BehArr(4) = "501" And BNum(BehArr(11)) = 10) Then

                                If BehArr(8) > 1 Then
                                    If PasMedFrikort Then
                                        BehandlerKrav.AddTakst(CDbl(BehArr(5)) / CDbl(BehArr(8)), "NOK", BehArr(4), CInt(BehArr(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(BehArr(6)) / CDbl(BehArr(8)), "NOK", BehArr(4), CInt(BehArr(8)))
                                    End If
                                Else
                                    If PasMedFrikort Then
                                        BehandlerKrav.AddTakst(CDbl(BehArr(5)), "NOK", BehArr(4), CInt(BehArr(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(BehArr(6)), "NOK", BehArr(4), CInt(BehArr(8)))
                                    End If
                                End If
                            Else
                                ' When the refund is zero, the line's slot 5 amount is sent
                                ' instead. Lines where both are zero are left out of the claim.
                                If BNum(BehArr(5)) <> 0 Then
                                    If BehArr(8) > 1 Then
                                        BehandlerKrav.AddTakst(CDbl(BehArr(5)) / CDbl(BehArr(8)), "NOK", BehArr(4), CInt(BehArr(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(BehArr(5)), "NOK", BehArr(4), CInt(BehArr(8)))
                                    End If
                                End If

                            End If

                            Dim test As Double = BNum(EGettTotal)

                        Next

                        ' The sum claim pairs the bill-level own share with FrittBeløpSum, both in
                        ' NOK.
                        BehandlerKrav.AddEnkeltregningSumKrav(CDbl(EGettTotal), "NOK", FrittBeløpSum, "NOK")

                        ' These two StepOut calls end the claim after the sum. The credit path
                        ' makes just one StepOut call after its bill target.
                        BehandlerKrav.StepOut()
                        BehandlerKrav.StepOut()

                    End If


                End If

            Catch ex As Exception
                ' The error is neither logged nor rethrown, so callers must check for Nothing to
                ' find out that the claim failed.
                BehandlerKrav = Nothing
            Finally
                ' Runs on every exit: a normal return, the credit-note return, and after an
                ' exception.
                LukkRecordset(tempRS)
                LukkRecordset(tRs)
                LukkRecordset(tempRS2)
            End Try

            ' Returns the filled handler. It is unchanged when there was no journal or bill, and
            ' Nothing after a failure.
            Return BehandlerKrav

        End Function


    End Class


End Namespace
