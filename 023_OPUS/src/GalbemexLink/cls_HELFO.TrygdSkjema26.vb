' Builds the claim content for one settlement row (TKassen) and appends it to the BehandlerKrav
' handler it is given. The settlement is reached through a journal entry id. The code reads the
' settlement, the patient and the settlement's journal lines over the shared ADODB connection Con.
' It works out fee, refund and own-share amounts for each line, then adds to the handler, in
' order: the bill target, the patient, the treatment with its totals, the diagnosis, the fee lines
' and the teeth. Nested elements are closed with StepOut calls. A credit only adds the bill
' target. Any exception makes the function return Nothing.
Imports Galbemex.Unique.Common.Libraries.Samhandling
Imports OPUS.BusinessLogic.Helpers

Namespace GalbemexLink
Partial Public Class cls_HELFO


    'Helfo Spec v.2.8 jf. artikel v.1.18
    Function SkrivNoTrygdSkjema26(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler,
                                    ByVal jrID As Integer,
                                    ByVal PrintRpt As Boolean,
                                    InsuranceSystem As OpusNInsuranceSystem,
                                    Optional ByVal bForce As Boolean = False,
                                    Optional ByVal _kredit As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler


        ' Rs is reused for four queries in turn: the journal/settlement join, the earliest
        ' treatment date, the join again, and the journal lines. Each earlier use is closed before
        ' Rs is replaced.
        Dim Rs As ADODB.Recordset = Nothing
        Dim rsTKassen As ADODB.Recordset = Nothing
        Dim rsPatient As ADODB.Recordset = Nothing
        Dim SQL As String

        Dim lTVRid As Long
        Dim aVirksomhetsAvslagsDiagnose() As String

        ' Both arrays start with slots 0 to 30 and are indexed by line number (JPKnr, starting at
        ' 1). They are filled only for TUFKjort lines and are grown when a claim has more lines.
        Dim arrDato(30) As String
        Dim arrVirksomhetsAvslagsDiagnose(30) As String

        Dim arrForrigeBehDato(30) As String
        Dim arrForrigeBehKode(30) As String

        Dim sHentetFraTabell As String = ""
        Dim sYtelsesType As String

        Dim JPKnr As Long
        Dim PRSbeløp As Decimal
        Dim EgenandelBeløp As Decimal
        Dim FriTakstBeløp As Decimal
        Dim HonorartakstBeløp As Decimal

        Dim H As Decimal

        Dim M As Decimal
        Dim T As Decimal
        ' Holds the settlement's RefusjonOrto value. It drives both the sibling code (4 or 5) and
        ' the choice between the BittF branches (100 versus anything else).
        Dim TotalHelfoRefOrtodonti As Integer
        Dim bFrikortMengde As Boolean
        Dim nOrtodontiEgenandel As Integer
        Dim sEttersendelsesType As String

        Dim ArrBTtableInnhold As ArrayList = New ArrayList
        Dim arrTann As ArrayList = New ArrayList
        Dim arrTakst As ArrayList = New ArrayList

        Dim PID As String
        Dim PIDtype As String
        Dim PFodt As Date
        Dim aKjont As String
        Dim sKjonn As String

        Dim bJournalRecordset As ADODB.Recordset
        Dim rsElectronicCodes As ADODB.Recordset
        Dim bPatientOrtho As Boolean = False 'Patient er ortho
        Dim iOrthoRefusjonsKode As Short = 0 'Søskenjustering?
        Dim sForsikresID As String = Nothing
        Dim SendesVenn As String = Nothing
        Dim strSendesTil As String = Nothing
        Dim Direkteoppgjor As Boolean = False
        Dim sTkasseFritekst As String = Nothing
        Dim bPasientHarFrikort As Boolean = False 'Patient har frikort
        Dim Flunk As String = Nothing
        Dim Trygd As String = Nothing
        Dim TrygdFri As String = Nothing
        Dim BehForm As String = Nothing
        Dim BehFormFritekst As String = Nothing
        ' The total fee amount passed to AddBehandlingTarget. It is built line by line from fee,
        ' refund or own-share columns, depending on the claim type and free-card status.
        Dim dblTotalHonorarframlegg As Double = 0.0
        Dim dHenvisningsDato As Date? = Nothing
        Dim sBehovsdato As String = Nothing
        Dim ReftypeYtelse As OpusNRefType15
        Dim PRModus As String
        Dim sKapittelNr As String
        Dim NyPas As Boolean
        Dim tForrigeTannlege As String
        Dim sFomDato As String
        Dim bRettighet As Boolean
        Dim bDirekteGiro As Boolean
        Dim SenderHPR As String
        Dim DelOppgjorNr As String
        Try
            ' With a jrID of zero or less nothing is queried, and the handler that was passed in
            ' comes back unchanged.
            If jrID > 0 Then
                Rs = New ADODB.Recordset
                SQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                Rs.Open(SQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Rs.EOF = False Then
                    ' lTVRid is the settlement id reached through the journal row. It keys every
                    ' later query and the EEA lookup. If the join finds no row it stays 0.
                    lTVRid = CLng(BNum(Rs("ID").Value))
                    sEttersendelsesType = EDIDato(CDate(Rs("Dato").Value))
                    If Not IsDBNull(Rs("HenvisningsDato").Value) Then
                        dHenvisningsDato = Rs("HenvisningsDato").Value
                    End If
                End If
                'Behovsdato'
                LukkRecordset(Rs)
                Rs = New ADODB.Recordset
                ' The earliest BehDato among all journal lines of the settlement becomes the date
                ' given to the bill target.
                SQL = "SELECT MIN(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & lTVRid & ")"
                Rs.Open(SQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Rs.EOF = False Then
                    If Not IsDBNull(Rs("BehDato").Value) Then
                        sBehovsdato = Rs("BehDato").Value
                    Else
                        ' With no BehDato on any line, the formatted Dato of the journal row read
                        ' above is used instead.
                        sBehovsdato = sEttersendelsesType
                    End If
                End If
                rsTKassen = New ADODB.Recordset
                SQL = "Select * From TKassen Where ID=" & lTVRid
                ' rsTKassen stays open until the Finally block, because its columns are read again
                ' when the treatment target, the diagnosis and the error message are built.
                rsTKassen.Open(SQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If rsTKassen.EOF = False Then
                    If _kredit = True Then
                        ' A credit uses KredittGuid instead of RegningGuid. Only the bill target
                        ' is added and closed before returning. The Finally block still closes the
                        ' open recordsets.
                        BehandlerKrav.AddEnkeltregningTarget(
                                         mod_Misc.CheckGuid(rsTKassen("KredittGuid").Value),
                                         BBoolToStr(_kredit), rsTKassen("ID").Value,
                                         sBehovsdato, BStr(rsTKassen("Merknad").Value))
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    Else
                        BehandlerKrav.AddEnkeltregningTarget(
                                     mod_Misc.CheckGuid(rsTKassen("RegningGuid").Value),
                                     BBoolToStr(_kredit), rsTKassen("ID").Value,
                                     sBehovsdato, BStr(rsTKassen("Merknad").Value))

                        ' Opens the patient section of the bill target. It is closed by the
                        ' StepOut after the patient (or the placeholder patient) has been added.
                        BehandlerKrav.AddBetaltEgenandel(False, True)
                        rsPatient = New ADODB.Recordset
                        rsPatient.Open("Select * From Patient Where ActorID=" & rsTKassen("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        'HENT PASIENTENES INFORMASJON HER'
                        If rsPatient.EOF = False Then
                            ' An orthodontic patient carries an OrthoRefund code. Codes 4 and 5
                            ' are treated further down as sibling reduction.
                            If rsPatient("OrthoRecord").Value = True Then
                                bPatientOrtho = True
                                iOrthoRefusjonsKode = BNum(rsPatient("OrthoRefund").Value) 'Patient har søskenjustering' 
                            End If
                            sKjonn = CStr(BNum(rsPatient("Sex").Value))
                            ' The Sex column is turned into a string. A value of 0 is replaced by
                            ' 9 through implicit conversion, so an unset sex is sent as "9".
                            If sKjonn = 0 Then sKjonn = 9
                            ' The identifier type depends on HasDNumber. With a D-number flag the
                            ' birth-date part comes from BuildDNumber; otherwise it is the birth
                            ' date as ddMMyy. The type is set even when the id itself is left
                            ' empty.
                            If rsPatient("HasDNumber").Value <> 0 Then
                                If IsDate(rsPatient("BirthDate").Value) Then
                                    PFodt = EDIDato(CDate(rsPatient("BirthDate").Value))
                                    If Len(BStr((rsPatient("PersonalNo").Value))) = 5 Then
                                        PIDtype = "DNR"
                                        PID = BuildDNumber(CDate(rsPatient("BirthDate").Value)) & BStr(rsPatient("PersonalNo").Value)
                                    Else
                                        PIDtype = "DNR"
                                        PID = Nothing
                                    End If
                                Else
                                    PFodt = DateTime.MinValue
                                    PIDtype = Nothing
                                    PID = Nothing
                                End If
                            Else
                                If IsDate(rsPatient("BirthDate").Value) Then
                                    PFodt = EDIDato(CDate(rsPatient("BirthDate").Value))
                                    If Len(BStr((rsPatient("PersonalNo").Value))) = 5 Then
                                        PIDtype = "FNR"
                                        ' The identifier is the six-digit birth date followed by
                                        ' the 5-character PersonalNo. For example, birth date
                                        ' 01.05.1990 and PersonalNo "12345" give "01059012345".
                                        PID = Format(rsPatient("BirthDate").Value, "ddMMyy") & BStr(rsPatient("PersonalNo").Value)
                                    Else
                                        PIDtype = "FNR"
                                        PID = Nothing
                                    End If
                                Else
                                    ' Without a valid birth date, both the identifier and its type
                                    ' are left Nothing and the birth date becomes Date.MinValue.
                                    PFodt = DateTime.MinValue
                                    PIDtype = Nothing
                                    PID = Nothing
                                End If
                            End If
                            ' EEA data is keyed by settlement id. TryGetValue leaves
                            ' EeaClaimContent as Nothing when no entry exists, and then the
                            ' nationality sent is "NO".
                            Dim EeaClaimContent As EeaClaimContent = Nothing
                            eeaClaimContents.TryGetValue(lTVRid, EeaClaimContent)
                            BehandlerKrav.AddPatientTarget(
                                LTStrTrim(rsPatient("LastName").Value),
                                Nothing,
                                LTStrTrim(rsPatient("FirstName").Value),
                                sKjonn,
                                If(EeaClaimContent Is Nothing, "NO", EeaClaimContent.Nationality),
                                PID,
                                PIDtype,
                                "8116",
                                PFodt,
                                "1",
                                Nothing)
                            'Legger til EEA-informasjon
                            If EeaClaimContent IsNot Nothing Then
                                ' EEA details are added only when the entry also carries an
                                ' EeaDok.
                                If EeaClaimContent.EeaDok IsNot Nothing Then
                                    BehandlerKrav.AddEEA(
                                        EeaClaimContent.EeaDok,
                                        Nothing,
                                        EeaClaimContent.EeaCardId,
                                        EeaClaimContent.EeaId,
                                        EeaClaimContent.InstitutionName,
                                        EeaClaimContent.InstitutionNo,
                                        EeaClaimContent.ValidFrom,
                                        EeaClaimContent.ValidTo
                                    )
                                End If
                            End If
                            'Ingen pasient, legg til en dummy
                        Else
                            ' When no Patient row matches the settlement's PID, a fixed
                            ' placeholder patient is written so the message still has a patient
                            ' element.
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000",
                                                           "XXX", "8116", New Date(1990, 5, 1), "1", Nothing)
                        End If
                        BehandlerKrav.StepOut()
                        ' Regningtype 5 gives "K" and 4 gives "Y". A free-card date on the
                        ' settlement then overrides either with "F". For any other type without a
                        ' free-card date, sYtelsesType stays Nothing.
                        If rsTKassen("Regningtype").Value = 5 Then
                            sYtelsesType = "K" 'kornkontroll'
                        ElseIf rsTKassen("Regningtype").Value = 4 Then
                            sYtelsesType = "Y" 'Protetikk/Protese'
                        End If
                        If IsDate(rsTKassen("PasFrikortDato").Value) Then sYtelsesType = "F" 'Ytelse over frikort'
                        ' A sibling code of 4 or 5 on the patient sets the insured-id marker "S"
                        ' and its free text. These two values are not cleared later, even when the
                        ' claim type turns out not to be Bitt.
                        If bPatientOrtho AndAlso (iOrthoRefusjonsKode = 4 Or iOrthoRefusjonsKode = 5) Then
                            sForsikresID = "S"
                            sTkasseFritekst = "Søskenmoderasjon"
                        End If

                        'Henter Behandlingshistorikk
                        If IsDBNull(rsTKassen("BehForm").Value) = False Then
                            ' BehForm and its text are sent with the treatment target. They stay
                            ' Nothing when the column is null.
                            BehForm = Trim(BStr(rsTKassen("BehForm").Value))
                            BehFormFritekst = GetBehFormTekstFraKode(BehForm)
                        End If
                        ' Closes the earliest-date recordset, which has stayed open since the
                        ' second query.
                        LukkRecordset(Rs)
                        Rs = New ADODB.Recordset
                        SQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                        ' The same join is read again, this time to pick up the settlement fields
                        ' that control the line amounts.
                        Rs.Open(SQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        If Rs.EOF = False Then
                            lTVRid = CLng(BNum(Rs("ID").Value))
                            sEttersendelsesType = Format(BStr(Rs("Dato").Value), "Short Date")
                            PRModus = BStr(Rs("PasDiagnose").Value)
                            sKapittelNr = BStr(Rs("PasICD10").Value)
                            ' CBool on a null column throws. A null NyPasient, DirekteOppgjor,
                            ' Rettighet or DirekteGiro therefore ends in the Catch block, and the
                            ' whole result becomes Nothing.
                            NyPas = CBool(Rs("NyPasient").Value)
                            tForrigeTannlege = BStr(Rs("PasForrigeTannlege").Value)
                            If BStr(Rs("PasFrikortDato").Value) <> "" Then bPasientHarFrikort = True 'Hvis det finnes en frikortdato, har pas. frikort'
                            sFomDato = BStr(Rs("PasFrikortTrygdekontor").Value)
                            Direkteoppgjor = CBool(Rs("DirekteOppgjor").Value)
                            Trygd = NoRefTypeLangTekst09(BNum(Rs("Regningtype").Value))
                            bRettighet = CBool(Rs("Rettighet").Value)
                            ' ReftypeYtelse is the claim type taken from Regningtype. Most of the
                            ' amount branches below depend on it.
                            ReftypeYtelse = BNum(Rs("Regningtype").Value)
                            TotalHelfoRefOrtodonti = BNum(Rs("RefusjonOrto").Value)

                            ' Orthodontic status and sibling code are kept only for Bitt claims.
                            ' For every other type they are reset a few lines below.
                            If ReftypeYtelse = OpusNRefType15.Bitt Then 'Bittakst'
                                ' A Bitt claim with a positive RefusjonOrto marks the patient as
                                ' orthodontic even when the Patient row did not. RefusjonOrto then
                                ' becomes the code.
                                If bPatientOrtho = False And TotalHelfoRefOrtodonti > 0 Then 'Ortho er beregnet'
                                    bPatientOrtho = True 'Setter patient som ortho'
                                    iOrthoRefusjonsKode = TotalHelfoRefOrtodonti
                                    If iOrthoRefusjonsKode = 4 Or iOrthoRefusjonsKode = 5 Then 'Søskenmoderasjon'
                                        sForsikresID = "S"
                                        sTkasseFritekst = "Søskenmoderasjon"
                                    End If
                                End If
                                If bPatientOrtho = True Then 'Patienten er ortho'
                                    ' For an orthodontic Bitt claim, a RefusjonOrto of 4 or 5
                                    ' replaces the code taken from the Patient row and sets the
                                    ' sibling marker.
                                    If iOrthoRefusjonsKode <> 4 Or iOrthoRefusjonsKode <> 5 Then 'Ikke søskenmodersjon allerede satt'
                                        If TotalHelfoRefOrtodonti = 4 Or TotalHelfoRefOrtodonti = 5 Then 'Søskenmoderasjon'
                                            iOrthoRefusjonsKode = TotalHelfoRefOrtodonti 'Setter søsken'
                                            If iOrthoRefusjonsKode = 4 Or iOrthoRefusjonsKode = 5 Then
                                                sForsikresID = "S"
                                                sTkasseFritekst = "Søskenmoderasjon"
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' Non-Bitt claims drop the orthodontic code. sForsikresID and
                                ' sTkasseFritekst keep whatever was set from the Patient row.
                                bPatientOrtho = False
                                iOrthoRefusjonsKode = 0
                            End If

                            ' Bitt claims get the refund percentage from SettRefProsent appended
                            ' to the long type text, in the form "<text> - <pct>%".
                            If ReftypeYtelse = OpusNRefType15.Bitt Then Trygd = Trygd & " - " & SettRefProsent(BNum(Rs("RefusjonOrto").Value)) & "%"
                            bDirekteGiro = CBool(Rs("DirekteGiro").Value)
                            SenderHPR = BStr(Rs("HPR").Value)
                            ' DelOppgjorNr is set only for a positive part-settlement number;
                            ' otherwise it stays Nothing.
                            If BNum(Rs("DelOppgjorNr").Value) > 0 Then
                                DelOppgjorNr = BStr(Rs("DelOppgjorNr").Value)
                            End If
                        End If
                        LukkRecordset(Rs)
                        Rs = New ADODB.Recordset
                        ' Journal lines with the three listed Kode values are left out of the
                        ' claim lines.
                        SQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & lTVRid & " AND Kode NOT IN (32000,32001,22400)"
                        Rs.Open(SQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        JPKnr = 1 'her er det en ny linje'
                        PRSbeløp = 0 'PRS-beløpet blir beregnet'
                        EgenandelBeløp = 0 'Egenandelbeløpet blir beregnet'
                        FriTakstBeløp = 0
                        HonorartakstBeløp = 0
                        ' Layout of BTrad, one per journal line: 0 line number, 1 date, 4 rate
                        ' reference (TakstIDRef), 5 fee, 6 refund-eligible amount, 7 own share, 8
                        ' quantity, 11 Refusjon code when set.
                        Dim BTrad() As String = New String(11) {}
                        Dim BTTan() As String = New String(2) {}
                        Dim ArrayLineData() As String
                        Dim ArrayToothData() As String
                        Dim TakstX As String
                        Dim intRefusjon As Integer
                        Dim strTypeJaw As String
                        Dim iTannNr As Integer
                        ' Keeps the claim's own type, so it can be restored for each line and
                        ' after the loop when a line switches to TUFKjort.
                        Dim ReftypeYtelseOppgj As OpusNRefType15 = ReftypeYtelse
                        While Rs.EOF = False
                            ' A fresh array is needed for every line. arrTakst stores the array
                            ' itself, so reusing one array would leave every stored line showing
                            ' the last line's values.
                            ReDim BTrad(11)
                            ' A Refusjon of 75 or more switches ReftypeYtelse to TUFKjort for
                            ' that line only; the next line and the totals after the loop use the
                            ' claim's type again.
                            If BNum(Rs("Refusjon").Value) >= 75 Then
                                ' The offset above 75 is kept. For example, a Refusjon of 85 gives
                                ' 10.
                                intRefusjon = CInt(Rs("Refusjon").Value - 75)
                                ReftypeYtelse = OpusNRefType15.TUFKjort
                            Else
                                ReftypeYtelse = ReftypeYtelseOppgj
                            End If
                            ' Line numbers start at 1 and rise by one per journal line, in the
                            ' order the recordset returns them.
                            BTrad(0) = JPKnr 'the line no'
                            If Not IsDBNull(Rs("BehDato").Value) Then
                                ' The treatment date is used when present, otherwise the journal
                                ' entry date.
                                BTrad(1) = Format(BStr(Rs("BehDato").Value), "Short Date")
                            Else
                                BTrad(1) = Format(BStr(Rs("Dato").Value), "Short Date")
                            End If
                            ' A tooth number leads to Flater with the five surface flags. Each
                            ' item of the returned list is an array whose first element must be
                            ' numeric.
                            If BNum(Rs("Tann").Value) > 0 Then
                                'Tabellet brukt for alle yrkesgruppene'
                                ArrBTtableInnhold = Flater(CShort(Rs("Tann").Value), CBool(Rs("FL1").Value), CBool(Rs("FL2").Value), CBool(Rs("FL3").Value), CBool(Rs("FL4").Value), CBool(Rs("FL5").Value), 0, 0)
                                'FL bør være innom her'
                                For iTannNr = 0 To ArrBTtableInnhold.Count - 1
                                    ' Only items with a positive first element are kept. The list
                                    ' index is stored in slot 0 and the three item values in slots
                                    ' 1 to 3.
                                    ArrayLineData = ArrBTtableInnhold.Item(iTannNr)
                                    If CDbl(ArrayLineData(0)) > 0 Then
                                        ' ReDim gives a new 4-slot array for each tooth, so each
                                        ' arrTann entry is separate.
                                        ReDim BTTan(3)
                                        BTTan(0) = iTannNr
                                        BTTan(1) = ArrayLineData(0)
                                        BTTan(2) = ArrayLineData(1)
                                        BTTan(3) = ArrayLineData(2)
                                        arrTann.Add(BTTan)
                                    End If
                                Next iTannNr
                            ElseIf IsDBNull(Rs("Jaw").Value) = False Then
                                ' Without a tooth number, a numeric Jaw value is expanded by
                                ' Region. Only items whose third value is "J" are kept, with slot
                                ' 0 set to 0.
                                If IsNumeric(Rs("Jaw").Value) Then
                                    'Hvis kjeven ikke er en stabel'
                                    ArrBTtableInnhold = Region(CInt(Rs("Jaw").Value))
                                    For iTannNr = 0 To ArrBTtableInnhold.Count - 1
                                        ArrayToothData = ArrBTtableInnhold.Item(iTannNr)
                                        If ArrayToothData(2) = "J" Then 'Kun kjeve som ortho skal legges inn'
                                            ReDim BTTan(3)
                                            BTTan(0) = 0
                                            BTTan(1) = ArrayToothData(0)
                                            BTTan(2) = ArrayToothData(1)
                                            BTTan(3) = ArrayToothData(2)
                                            arrTann.Add(BTTan)
                                        End If
                                    Next iTannNr
                                End If
                            End If
                            'Legger til ReferansetabellNr'
                            BTrad(4) = BStr(Rs("TakstIDRef").Value) 'Referansetabell         
                            'Vis antall for takster hvor kun en takst av samme ytelse kan benyttes på samme dato'
                            If RateUsesNoOf(CInt(BNum(Rs("Kode").Value))) And BNum(Rs("CodeX").Value) > 1.0 Then
                                ' The quantity is CodeX only when RateUsesNoOf accepts the code
                                ' and CodeX is above 1; otherwise it is 1. The takst output later
                                ' divides the amount by this quantity. For example, a refund of
                                ' 600 with CodeX 3 is sent as 200 × 3.
                                BTrad(8) = Rs("CodeX").Value
                            Else
                                BTrad(8) = 1
                            End If
                            ' Bitt claims, and BittF claims with RefusjonOrto 100, fill only the
                            ' fee column. FKHon is used with direct settlement and FKHon1
                            ' otherwise.
                            If ReftypeYtelse = OpusNRefType15.Bitt Then
                                If Direkteoppgjor = True Then 'Direktegiro'
                                    BTrad(5) = BNum(Rs("FKHon").Value) 'Full takst
                                Else 'Power of Attorney'
                                    BTrad(5) = BNum(Rs("FKHon1").Value) 'Sum taksttrinn 1 (Full takst Prosj.tilskudd, Reh.refusj)
                                End If
                            ElseIf ReftypeYtelse = OpusNRefType15.BittF And TotalHelfoRefOrtodonti = 100 Then 'Sum bitt'
                                If Direkteoppgjor = True Then
                                    BTrad(5) = BNum(Rs("FKHon").Value) 'Full takst
                                Else
                                    BTrad(5) = BNum(Rs("FKHon1").Value) 'Sum taksttrinn 1 (Full takst Prosj.tilskudd, Reh.refusj)
                                End If
                            ElseIf ReftypeYtelse = OpusNRefType15.BittF And TotalHelfoRefOrtodonti <> 100 Then
                                ' For BittF claims with any other RefusjonOrto, the fee is FKHon2.
                                ' The refund column is chosen from direct settlement, free card
                                ' and how FKHon2 compares with RefHon.
                                BTrad(5) = BNum(Rs("FKHon2").Value) 'Honorartakst
                                If Direkteoppgjor = True Then 'Direktegiro'
                                    If bPasientHarFrikort = True Then 'Pasienten har frikort'
                                        'Frikort: PRS-beløp ÷ FLATETALL x 100 + maksimal egenandel.'
                                        If BNum(BTrad(5)) < BNum(Rs("RefHon").Value) Then
                                            If Rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                BTrad(6) = BNum(Rs("FKHon").Value) 'Refusjonsberettiget full takst 50%
                                            Else
                                                BTrad(6) = BNum(Rs("FKHon").Value) 'Refusjonsberettiget full takst 0%
                                            End If
                                        ElseIf Rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' The refund is halved per quantity at 50 %. For
                                            ' example, a RefHon of 400 with quantity 2 gives 400.
                                            BTrad(6) = BNum(Rs("RefHon").Value) * BNum(BTrad(8)) / 2 'Refusjonsberettiget full takst 50%
                                        Else
                                            BTrad(6) = BNum(Rs("RefHon").Value) * BNum(BTrad(8)) 'Refusjonsberettiget full takst 0%
                                        End If
                                    Else
                                        BTrad(6) = BNum(Rs("FKHon").Value) 'Refusjonsberettiget full takst 0%
                                    End If
                                Else
                                    BTrad(6) = BNum(Rs("FKHon1").Value) 'Sum taksttrinn 1 (Full takst Prosj.tilskudd, Reh.refusj)
                                End If
                            Else
                                ' The listed types share one rule set: the fee is FKHon2, and the
                                ' refund depends on direct settlement, free card, 50 % refund and
                                ' how the fee compares with RefHon.
                                Select Case ReftypeYtelse
                                    Case OpusNRefType15.Attrisjon,
                                         OpusNRefType15.Hypo,
                                         OpusNRefType15.Allergi,
                                         OpusNRefType15.TannskadeA,
                                         OpusNRefType15.RøntgenLege,
                                         OpusNRefType15.PerioA,
                                         OpusNRefType15.PerioB,
                                         OpusNRefType15.SAMK
                                        If Rs("Refusjon").Value = OpusNRefusion.Ref50 Then '50% refusjon (halv takst)
                                            ' Decimal.Round rounds halves to even, so the
                                            ' remainder can have either sign. For example, 250.50
                                            ' rounds to 250 and leaves 0.50, while 251.50 rounds
                                            ' to 252 and leaves -0.50.
                                            BTrad(7) = BNum(Rs("FKHon2").Value) - CDbl(System.Decimal.Round(CDec(BNum(Rs("FKHon2").Value)))) 'Øreresto av ordret merutgift for full takst
                                            BTrad(5) = BNum(Rs("FKHon2").Value)
                                        Else
                                            BTrad(5) = BNum(Rs("FKHon2").Value) ' Honorartakst
                                        End If
                                        If Direkteoppgjor = True Then 'Direktegiro'
                                            ' With a free card, the refund is built from FKHon
                                            ' (when the fee is below RefHon) or from FKHon2, times
                                            ' the quantity. At 50 % it is cut down to whole kroner
                                            ' with Floor.
                                            If bPasientHarFrikort = True Then 'Pasienten har frikort'
                                                'HUSK FRIKORT BEREGNING'
                                                'Frikort: PRS-beløp ÷ FLATETALL x 100 + maksimal egenandel.'
                                                'Helfo spec v. 2.7. -> BehandlerData -> JournalPost -> PRS beløp (inkl. frikort )'
                                                If BNum(BTrad(5)) < BNum(Rs("RefHon").Value) Then
                                                    If Rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        BTrad(6) = System.Math.Floor(CDec(BNum(Rs("FKHon").Value * BNum(BTrad(8))))) 'Refusjonsberettiget honorartakst redusert 50%
                                                        '*** Husk at det er her avkortet i forhold til redusert refusjon'
                                                    Else
                                                        BTrad(6) = BNum(Rs("FKHon").Value) * BNum(BTrad(8)) 'Refusjonsberettiget honorartakst
                                                        'Skal takster redd for 50% refusjon framkomme som "mengde 2", 
                                                        'og denne skal ikke RED. Således vil det funke å benytte 8 = tabellX (mengde)
                                                    End If
                                                ElseIf Rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    BTrad(6) = System.Math.Floor(CDec(BNum(Rs("FKHon2").Value) * BNum(BTrad(8)))) 'Honorartakst
                                                Else
                                                    BTrad(6) = BNum(Rs("FKHon2").Value) * BNum(BTrad(8)) 'Honorartakst
                                                End If
                                            Else 'Pasienten har ikke frikort'
                                                ' Without a free card, a fee below RefHon takes
                                                ' FKHon as it stands, unless the refund is 50 %. The
                                                ' other cases use RefHon times the quantity, halved
                                                ' at 50 %.
                                                If BNum(BTrad(5)) < BNum(Rs("RefHon").Value) Then
                                                    If Rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        ' Floor drops the øre after halving. For example, a
                                                        ' RefHon of 333 with quantity 1 gives 166.5, which
                                                        ' becomes 166.
                                                        BTrad(6) = System.Math.Floor(CDec(BNum(Rs("RefHon").Value) * BNum(BTrad(8)) / 2)) 'Refusjonsberettiget honorartakst redusert 50%'
                                                    Else
                                                        BTrad(6) = BNum(Rs("FKHon").Value)
                                                        'Skal takster redd for 50% refusjon framkomme som "mengde 2", 
                                                        'og denne skal ikke RED. Således vil det funke å benytte 8 = tabellX (mengde)
                                                    End If
                                                ElseIf Rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    BTrad(6) = System.Math.Floor(CDec(BNum(Rs("RefHon").Value) * BNum(BTrad(8)) / 2)) 'Refusjonsberettiget honorartakst redusert 50%'
                                                Else
                                                    BTrad(6) = BNum(Rs("RefHon").Value) * BNum(BTrad(8)) 'Refusjonsberettiget honorartakst
                                                End If
                                            End If
                                        ElseIf Rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            BTrad(6) = System.Math.Floor(CDec(BNum(Rs("RefHon").Value) * BNum(BTrad(8)) / 2)) 'Refusjonsberettiget honorartakst redusert 50%'
                                        Else  'Power of Attorney 0%'
                                            ' Under power of attorney at 0 %, a fee below RefHon
                                            ' gets FKHon1 as its refund.
                                            If BTrad(5) < BNum(Rs("RefHon").Value) Then
                                                BTrad(6) = BNum(Rs("FKHon1").Value) 'Sum taksttrinn 1 (Full takst Prosj.tilskudd, Reh.refusj)
                                            Else
                                                'Mins takst for pasienter som ikke har rett på frikort og 20% utgift vises som 0% refusjon'
                                                BTrad(6) = BNum(Rs("RefHon").Value) * BNum(BTrad(8)) 'Galbemex0117
                                                'Skal takster redd for 50% refusjon framkomme som "mengde 2", 
                                                'og denne skal ikke RED. Således vil det funke å benytte 8 = tabellX (mengde)'
                                            End If
                                        End If
                                    ' arrDato and arrVirksomhetsAvslagsDiagnose start with slots 0
                                    ' to 30 and are grown when JPKnr goes above the last slot.
                                    Case OpusNRefType15.TUFKjort
                                        If JPKnr > UBound(arrDato) Then ReDim Preserve arrDato(CInt(JPKnr))
                                        If JPKnr > UBound(arrVirksomhetsAvslagsDiagnose) Then ReDim Preserve arrVirksomhetsAvslagsDiagnose(CInt(JPKnr))
                                        ' TUFKjort lines, including those switched by a Refusjon
                                        ' of 75 or more, record the fee in arrDato and 0 in
                                        ' arrVirksomhetsAvslagsDiagnose. The refund column is set
                                        ' to 0.
                                        If Direkteoppgjor = True Then
                                            arrDato(JPKnr) = BNum(Rs("FKHon").Value)
                                            BTrad(5) = BNum(Rs("FKHon").Value)
                                        Else
                                            arrDato(JPKnr) = BNum(Rs("FKHon1").Value)
                                            BTrad(5) = BNum(Rs("FKHon1").Value)
                                        End If
                                        arrVirksomhetsAvslagsDiagnose(JPKnr) = 0
                                        BTrad(6) = 0
                                    Case Else
                                        ' Rate NPE1 keeps its exact FKHon2. Every other rate is
                                        ' rounded to whole kroner, halves to even; for example,
                                        ' 199.50 becomes 200.
                                        If BTrad(4).ToString().ToUpper() = "NPE1".ToUpper() Then
                                            BTrad(5) = BNum(Rs("FKHon2").Value)
                                        Else
                                            BTrad(5) = System.Decimal.Round(CDec(BNum(Rs("FKHon2").Value)))
                                        End If
                                        ' Direct settlement takes the refund from FKHon; otherwise
                                        ' it comes from FKHon1.
                                        If Direkteoppgjor = True Then 'Direktegiro
                                            BTrad(6) = BNum(Rs("FKHon").Value)
                                        Else
                                            BTrad(6) = BNum(Rs("FKHon1").Value)
                                        End If
                                End Select
                            End If

                            ' The own share is the fee minus the refund. When the refund exceeds
                            ' the fee, the refund is capped at the fee and the own share becomes
                            ' 0. For example, fee 500 and refund 320 give 180, while fee 300 and
                            ' refund 400 give refund 300 and own share 0.
                            If BNum(BTrad(5)) < 0 And BNum(BTrad(6)) < 0 Then
                                BTrad(7) = BNum(BTrad(5)) - BNum(BTrad(6)) 'Honorartakst - Refusjonsberettiget honorartakst'
                            ElseIf BNum(BTrad(5)) < BNum(BTrad(6)) Then
                                BTrad(6) = BNum(BTrad(5))
                                BTrad(7) = 0
                            Else
                                If Rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    ' At 50 % both amounts are rounded to whole kroner before
                                    ' subtracting. For example, 250.50 and 125.25 become 250 and
                                    ' 125, giving 125.
                                    BTrad(7) = CDec(System.Decimal.Round(CDec(BNum(BTrad(5))))) - CDec(System.Decimal.Round(CDec(BNum(BTrad(6))))) 'MERKNAD: Husk avkorting for 50% taksttrinn øretallet.'
                                Else
                                    BTrad(7) = BNum(BTrad(5)) - BNum(BTrad(6)) 'Honorartakst - Refusjonsberettiget honorartakst'
                                End If
                            End If

                            'Nedenfor justeres BTrad for halve takster i de tilfellene (Direktegiro og Fullmakt)
                            'tildelinger er gjort direkte til BTrad arrayet, og IKKE endret i takst arrayet over.

                            If BTrad(4) = "423" Or BTrad(4) = "504" Then
                                'Somme takster kan ha 50% refusjon men oppført som 100% refusjonerte 
                                'for honorartakst, og 50% refusjon for teknisk kost
                                If IsRefTakst17(ReftypeYtelse) Then
                                    ' Rates 423 and 504 are recomputed here over whatever the
                                    ' branches above produced. Under a RefTakst17 type, the refund
                                    ' and own share become 80 % and 20 % of FKHon2, except with a
                                    ' free card under direct settlement.
                                    If IsFrikortRef15(ReftypeYtelse, "") Then
                                        If bPasientHarFrikort = True Then
                                            BTrad(5) = 0 'Sum taksttrinn 1 (Full takst Prosj.tilskudd, Reh.refusj)
                                            If Direkteoppgjor Then 'Direktegiro'
                                                If ReftypeYtelse = OpusNRefType15.PerioB Then
                                                    BTrad(7) = BNum(Rs("FKHon2").Value) - CDec(System.Decimal.Round(CDec(BNum(Rs("FKHon2").Value))))
                                                Else
                                                    'Øreresto av ordret merutgift for full takst
                                                    BTrad(7) = BNum(Rs("FKHon2").Value) - CDec(System.Decimal.Round(CDec(BNum(Rs("FKHon2").Value))))
                                                End If
                                                BTrad(5) = BNum(Rs("FKHon2").Value)
                                            Else 'Power of Attorney
                                                ' Floor on the 80 % part and Ceiling on the 20 %
                                                ' part add back up to a whole-krone FKHon2. For
                                                ' example, 333 gives 266 and 67.
                                                BTrad(6) = Math.Floor((BNum(Rs("FKHon2").Value) / 100) * 80) 'Avrunding av beløp'
                                                If ReftypeYtelse = OpusNRefType15.PerioB Then
                                                    BTrad(7) = Math.Ceiling((BNum(Rs("FKHon2").Value) / 100) * 20) 'Avrunding av beløp'
                                                Else
                                                    'Øreresto av ordret merutgift for full takst
                                                    BTrad(7) = Math.Ceiling((BNum(Rs("FKHon2").Value) / 100) * 20) 'Avrunding av beløp'
                                                End If
                                            End If
                                        Else 'Pasienten har ikke frikort for halve takster'
                                            BTrad(5) = 0 'Sum takst trinn 1 (funksjonskostn. etc.)'
                                            BTrad(6) = Math.Floor((BNum(Rs("FKHon2").Value) / 100) * 80)
                                            If ReftypeYtelse = OpusNRefType15.PerioB Then
                                                BTrad(7) = Math.Ceiling((BNum(Rs("FKHon2").Value) / 100) * 20)
                                            Else
                                                BTrad(7) = Math.Ceiling((BNum(Rs("FKHon2").Value) / 100) * 20)
                                            End If
                                        End If
                                    Else 'Tar kun med honorar for bitter som ikke ødelegger ref.beregninger m.m.
                                        BTrad(5) = 0 'Sum takst trinn 1 (funksjonskostn. etc.)
                                        BTrad(6) = Math.Floor((BNum(Rs("FKHon2").Value) / 100) * 80)
                                        If ReftypeYtelse = OpusNRefType15.PerioB Then
                                            'Avrunding av beløp a' 80%'
                                            BTrad(7) = Math.Ceiling((BNum(Rs("FKHon2").Value) / 100) * 20)
                                        Else
                                            'Øreresto av ordret merutgift for full takst
                                            BTrad(7) = Math.Ceiling((BNum(Rs("FKHon2").Value) / 100) * 20)
                                        End If
                                    End If
                                Else
                                    ' Outside RefTakst17 types, free-card claims of a free-card
                                    ' type keep FKHon2 as the fee and its øre remainder as the own
                                    ' share. Without a free card, the refund and own share are
                                    ' cleared to empty strings.
                                    If IsFrikortRef15(ReftypeYtelse, "") Then
                                        If bPasientHarFrikort = True Then
                                            If ReftypeYtelse = OpusNRefType15.PerioB Then
                                                BTrad(7) = BNum(Rs("FKHon2").Value) - CDec(System.Decimal.Round(CDec(BNum(Rs("FKHon2").Value))))
                                            Else
                                                'Øreresto av ordret merutgift for full takst
                                                BTrad(7) = BNum(Rs("FKHon2").Value) - CDec(System.Decimal.Round(CDec(BNum(Rs("FKHon2").Value))))
                                            End If
                                            BTrad(5) = BNum(Rs("FKHon2").Value)
                                        Else
                                            BTrad(5) = BNum(Rs("FKHon").Value) 'Refusjonsberettiget full takst 0%'
                                            BTrad(6) = ""
                                            BTrad(7) = ""
                                        End If
                                    Else
                                        ' For the other types the refund is zeroed and the fee is
                                        ' taken from FKHon with direct settlement, or FKHon1
                                        ' otherwise. Both TUF branches give the same assignment.
                                        If Direkteoppgjor = True Then 'Direktegiro'
                                            If ReftypeYtelse = OpusNRefType15.TUF OrElse ReftypeYtelse = OpusNRefType15.TUFKjort Then
                                                BTrad(6) = 0
                                                BTrad(5) = BNum(Rs("FKHon").Value)
                                            Else
                                                BTrad(5) = BNum(Rs("FKHon").Value)
                                                BTrad(6) = 0
                                            End If
                                        Else
                                            If ReftypeYtelse = OpusNRefType15.TUF OrElse ReftypeYtelse = OpusNRefType15.TUFKjort Then
                                                BTrad(6) = 0
                                                BTrad(5) = BNum(Rs("FKHon1").Value)
                                            Else
                                                BTrad(5) = BNum(Rs("FKHon1").Value)
                                                BTrad(6) = 0
                                            End If
                                        End If
                                        BTrad(7) = 0 'MERKNAD: Husk avkorting for 50% taksttrinn øretallet.'
                                    End If
                                End If
                            End If
                            ' A second pass of rules per claim type, applied after the rate
                            ' 423/504 changes. TUF and TUFKjort lines are left as they are.
                            Select Case ReftypeYtelse
                                Case OpusNRefType15.TUFKjort, OpusNRefType15.TUF
                                Case OpusNRefType15.Hypo,
                                       OpusNRefType15.Allergi,
                                       OpusNRefType15.TannskadeA
                                    ' For these rate codes under Hypo, Allergi or TannskadeA, the
                                    ' refund is reset to the full FKHon. The own share worked out
                                    ' earlier is not recomputed.
                                    Select Case BTrad(4)
                                        Case "201",
                                                "202",
                                                "203",
                                                "204",
                                                "210",
                                                "211",
                                                "212",
                                                "301",
                                                "302",
                                                "303",
                                                "304",
                                                "306"
                                            BTrad(6) = BNum(Rs("FKHon").Value)
                                        Case Else
                                    End Select
                                    Exit Select
                                Case OpusNRefType15.PerioA,
                                       OpusNRefType15.PerioB
                                    ' For perio claims, rate 423 is left alone, and rates 705–707
                                    ' drop their own share only under PerioA.
                                    Select Case BTrad(4)
                                        Case "423"
                                        Case "705",
                                                "706",
                                                "707"
                                            If ReftypeYtelse = OpusNRefType15.PerioA Then
                                                BTrad(7) = 0 'MERKNAD: Husk avkorting for 50% taksttrinn øretallet.'
                                            End If
                                        Case Else
                                            Select Case ReftypeYtelse
                                                Case OpusNRefType15.PerioA,
                                                       OpusNRefType15.PerioB
                                                Case Else
                                                    BTrad(7) = 0 'MERKNAD: Husk avkorting for 50% taksttrinn øretallet.'
                                            End Select
                                    End Select
                                    'MERKNAD: Hvis takst 501 er 50% refusjon, nullstilles kolonne 5, og det blir kun ref del som føres på protokoll
                                    If BTrad(4) = "501" And Rs("Refusjon").Value = 10 Then
                                        ' Rate 501 with Refusjon 10 keeps its Refusjon code in
                                        ' slot 11, so the output loop still emits it. With a free
                                        ' card it carries FKHon2 as the fee; without one, all
                                        ' three amounts are zeroed.
                                        If bPasientHarFrikort = True Then
                                            BTrad(5) = BNum(Rs("FKHon2").Value)
                                            BTrad(7) = 0
                                            BTrad(11) = Rs("Refusjon").Value
                                        Else
                                            BTrad(5) = 0  'Full treatment price
                                            BTrad(6) = 0  'Honorarreduksjon
                                            BTrad(7) = 0  'Egenanndel
                                            BTrad(11) = Rs("Refusjon").Value
                                        End If
                                    End If
                                    Exit Select
                                Case OpusNRefType15.SAMK
                                    ' For SAMK, rates 705–707 carry no own share.
                                    If BTrad(4) = "705" Or BTrad(4) = "706" Or BTrad(4) = "707" Then
                                        BTrad(7) = 0
                                        'Alt skal være 0 for løsninger og narkosekjeding.
                                    End If
                            End Select

                            ' Running sums over all lines: refunds in H, own shares in
                            ' EgenandelBeløp, fees in M.
                            H = H + BNum(BTrad(6))
                            EgenandelBeløp = EgenandelBeløp + BNum(BTrad(7))
                            M = M + BNum(BTrad(5))

                            'PRSBeløp forandret'
                            If IsRefTakst17(ReftypeYtelse) Then
                                ' For RefTakst17 types, free-card claims and BittF claims with
                                ' RefusjonOrto 100 add the fee. All other cases add the refund.
                                ' Non-RefTakst17 types add the fee.
                                If bPasientHarFrikort = True Then
                                    dblTotalHonorarframlegg += BNum(BTrad(5))
                                Else
                                    If ReftypeYtelse = OpusNRefType15.BittF And TotalHelfoRefOrtodonti = 100 Then
                                        dblTotalHonorarframlegg += BNum(BTrad(5))
                                    Else
                                        If ReftypeYtelse = OpusNRefType15.BittF And TotalHelfoRefOrtodonti <> 100 Then
                                            dblTotalHonorarframlegg += BNum(BTrad(6))
                                        Else
                                            dblTotalHonorarframlegg += BNum(BTrad(6))
                                        End If
                                    End If
                                End If
                            Else
                                dblTotalHonorarframlegg += BNum(BTrad(5))
                            End If
                            ' Free-card claims other than BittF also add the line's own share to
                            ' the total fee amount.
                            If bPasientHarFrikort = True AndAlso ReftypeYtelse <> OpusNRefType15.BittF Then
                                dblTotalHonorarframlegg += BNum(BTrad(7)) '7	7.1.7.2.3.32	 FullTakstBelop	De totale utgift et behandlingstiltak med takstens førte betegnelse 1	K2	N ...11	BNum(Rs("FKHon1").Value)
                            End If
                            arrTakst.Add(BTrad)
                            JPKnr = JPKnr + 1
                            Rs.MoveNext()
                        End While
                        LukkRecordset(Rs)
                        Rs = Nothing
                        ' The last line may have switched the type to TUFKjort, so the claim type
                        ' is restored before the totals are adjusted.
                        ReftypeYtelse = ReftypeYtelseOppgj
                        'dette vil ikke si noe! Derfor har vi flere IF'er her'
                        If IsRefTakst17(ReftypeYtelse) = False Then
                            ' Own share is reported only for RefTakst17 types, and not at all for
                            ' the listed types or for BittF.
                            EgenandelBeløp = 0
                        End If
                        If ReftypeYtelse = OpusNRefType15.Attrisjon Or
                               ReftypeYtelse = OpusNRefType15.Hypo Or
                               ReftypeYtelse = OpusNRefType15.Allergi Or
                               ReftypeYtelse = OpusNRefType15.TannskadeA Or
                               ReftypeYtelse = OpusNRefType15.RøntgenLege Then
                            EgenandelBeløp = 0 'MERKNAD: For refusjonskode 21,22,23,16 og 31 føres ikke egenandelsbeløpet til refusjon'
                        End If
                        If ReftypeYtelse = OpusNRefType15.BittF Then 'Sum taksttrinn 2 (Sum takst trinn 2 (honorar)'
                            EgenandelBeløp = 0
                        End If
                        If bPasientHarFrikort = True Then 'Takst A overstyrer tkasseEgenandel
                            ' With a free card the own share is folded into T and reported as 0.
                            ' Without one, T is just the refund sum.
                            T = H + EgenandelBeløp
                            EgenandelBeløp = 0
                        Else
                            T = H
                        End If
                        ' Opens the treatment element. It is closed by the first of the two
                        ' StepOut calls at the end, after the diagnosis, fee lines and teeth have
                        ' been added under it.
                        BehandlerKrav.AddBehandlingTarget(sYtelsesType, "1", Trim(BStr(rsTKassen("Sykdomslistepunkt").Value)), dHenvisningsDato, Nothing, Nothing, Nothing, Trim(BStr(rsTKassen("HPR").Value)), sForsikresID, sTkasseFritekst, BehForm, BehFormFritekst, EgenandelBeløp, "NOK", dblTotalHonorarframlegg, "NOK")
                        If Not BStr(rsTKassen("PasICD10").Value) = "" Then
                            ' A diagnosis that AddDiagnose rejects is shown to the user, and the
                            ' claim is built without it rather than failing as a whole.
                            Try
                                BehandlerKrav.AddDiagnose(BStr(rsTKassen("PasICD10").Value), "7110")
                            Catch ex As System.Exception
                                UI.General.UserMessage.ShowError("Oppgjør " & rsTKassen("ID").Value & ", pas. " & If(rsPatient.EOF, "", rsPatient("CustomerNo").Value & " " & rsPatient("Displayedname").Value) & vbCrLf _
                                                                 & "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." _
                                                                 & "Diagnose blir ikke skrevet til xml." & vbCrLf & ex.Message)
                                HasError = False
                            End Try
                        End If
                        'Hvert element i arrTakst er en linje med array med variabler ( ArrayLineData )'
                        For JPKnr = 0 To arrTakst.Count - 1
                            ' JPKnr is reused as a 0-based index into arrTakst here. Its
                            ' line-number meaning ends with the loop above.
                            ArrayLineData = arrTakst.Item(CInt(JPKnr))
                            ' Lines with a refund, or rate 501 with Refusjon 10, are sent with the
                            ' fee column under a free card and the refund column otherwise. Lines
                            ' with only a fee send the fee. Lines where both are zero are not
                            ' sent.
                            If BNum(ArrayLineData(6)) <> 0 Or (ArrayLineData(4) = "501" And BNum(ArrayLineData(11)) = 10) Then 'Her tas takster med som er endret for halve takster'
                                If CDbl(ArrayLineData(8)) > 1 Then 'Vis antall for takster hvor kun en takst av samme ytelse kan benyttes på samme dato'
                                    If bPasientHarFrikort = True Then
                                        ' With a quantity above 1 the unit amount is the total
                                        ' divided by the quantity. For example, 600 with quantity
                                        ' 3 is sent as 200 with quantity 3.
                                        BehandlerKrav.AddTakst(CDbl(ArrayLineData(5) / ArrayLineData(8)), "NOK", ArrayLineData(4), CInt(ArrayLineData(8))) 'Honorartakst
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(ArrayLineData(6) / ArrayLineData(8)), "NOK", ArrayLineData(4), CInt(ArrayLineData(8))) 'Honorartakst
                                    End If
                                Else
                                    If bPasientHarFrikort = True Then
                                        BehandlerKrav.AddTakst(CDbl(ArrayLineData(5)), "NOK", ArrayLineData(4), CInt(ArrayLineData(8))) 'Honorartakst
                                        'MERKNAD: For refusjonskode 21,22,23,16 og 31 føres ikke egenandelsbeløpet til refusjon!!!
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(ArrayLineData(6)), "NOK", ArrayLineData(4), CInt(ArrayLineData(8))) 'Honorartakst
                                    End If
                                End If
                            ElseIf BNum(ArrayLineData(5)) <> 0 Then
                                If CDbl(ArrayLineData(8)) > 1 Then 'Vis antall for takster hvor kun en takst av samme ytelse kan benyttes på samme dato'
                                    BehandlerKrav.AddTakst(CDbl(ArrayLineData(5) / ArrayLineData(8)), "NOK", ArrayLineData(4), CInt(ArrayLineData(8))) 'Honorartakst
                                Else
                                    BehandlerKrav.AddTakst(CDbl(ArrayLineData(5)), "NOK", ArrayLineData(4), CInt(ArrayLineData(8))) 'Honorartakst
                                End If
                            End If
                            ' Each line adds the refund and the whole final EgenandelBeløp. For
                            ' example, an own share of 50 with refunds of 100 and 200 gives
                            ' 50+100+50+200 = 400.
                            PRSbeløp = PRSbeløp + EgenandelBeløp + BNum(ArrayLineData(6))
                        Next JPKnr
                        ' When no line gave a tooth or jaw, IS2026 claims still get the "J" items
                        ' from Region(0). Other systems send no teeth.
                        If arrTann.Count = 0 Then '*** Disse kodene skal ikke tannsettes.
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2026
                                    'Hvis det ikke er en stabel'
                                    ArrBTtableInnhold = Region(0)
                                    For JPKnr = 0 To ArrBTtableInnhold.Count - 1
                                        ArrayToothData = ArrBTtableInnhold.Item(CInt(JPKnr))
                                        If ArrayToothData(2) = "J" Then 'Hvis kjeven ikke er en stabel'
                                            ReDim BTTan(3)
                                            BTTan(0) = 0
                                            BTTan(1) = ArrayToothData(0)
                                            BTTan(2) = ArrayToothData(1)
                                            BTTan(3) = ArrayToothData(2)
                                            arrTann.Add(BTTan)
                                        End If
                                    Next JPKnr
                            End Select
                        End If

                        For JPKnr = 0 To arrTann.Count - 1
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2026
                                    ArrayLineData = arrTann.Item(CInt(JPKnr))
                                    ' Under IS2026, a positive tooth entry that is not "J" sends
                                    ' number and surface joined, with the third value as a second
                                    ' argument. Jaw entries send their first two values as they
                                    ' are.
                                    If ArrayLineData(1) > 0 And ArrayLineData(3) <> "J" Then
                                        BehandlerKrav.AddTann(ArrayLineData(1) & ArrayLineData(2), ArrayLineData(3))
                                    Else
                                        BehandlerKrav.AddTann(ArrayLineData(1), ArrayLineData(2))
                                    End If
                                Case Else
                                    ArrayLineData = arrTann.Item(CInt(JPKnr))
                                    ' Outside IS2026 only positive tooth entries are sent, so jaw
                                    ' entries with a non-positive first value are dropped.
                                    If ArrayLineData(1) > 0 Then
                                        BehandlerKrav.AddTann(ArrayLineData(1) & ArrayLineData(2), ArrayLineData(3))
                                    End If
                            End Select
                        Next JPKnr
                        ' Two StepOut calls close the treatment element and the bill target,
                        ' matching the single StepOut made on the credit path.
                        BehandlerKrav.StepOut()
                        BehandlerKrav.StepOut()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception along the way discards the partly filled handler. Callers get Nothing
            ' and must check for it.
            BehandlerKrav = Nothing
        Finally
            ' All three recordsets are closed here on every path, including the early credit
            ' return and the error path.
            LukkRecordset(Rs)
            LukkRecordset(rsTKassen)
            LukkRecordset(rsPatient)
        End Try
        ' Returns the handler that was passed in, after all the additions above, or Nothing after
        ' an exception.
        Return BehandlerKrav
    End Function

End Class
End Namespace
