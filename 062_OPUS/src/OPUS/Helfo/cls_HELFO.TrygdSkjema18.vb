' Builds a HELFO single-bill claim for one TKassen bill, starting from a journal row ID. It reads
' TKassen, Patient and Journal through ADODB and feeds the results to the BehandlerKrav builder in
' a fixed order. A credit bill gets only its header with the credit GUID and returns early. A
' normal bill gets the header, the patient, the treatment element, the teeth and regions, one
' takst per journal line and a closing sum. Each journal line becomes a string array whose amount
' slots 5, 6 and 7 feed the running totals, and any exception makes the function return Nothing.
Imports System.Xml.Schema
Imports System.Security.Cryptography
Imports ADODB
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports RALLAVIK.Helfo.cls_HELFO

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    '' Regning Type 14, Egen behandling
    Function SkrivNoTrygdSkjema18(ByVal BehandlerKrav As BehandlerKravHandler, jrID As Integer, PrintRpt As Boolean, InsuranceSystem As OpusNInsuranceSystem, _
                                 Optional bForce As Boolean = False, Optional ByVal _kredit As Boolean = False _
                                 )

        '' ============================== E G E N     B E H A N D L I N G ================================
        '' ============================== E G E N     B E H A N D L I N G ================================
        Dim TvrBIDs(30) As String, TvrRIDs(30) As String, TvrOIDs(30) As String 'Trygde verk Koder
        ' Of these arrays, only Bruker is written below, in the TUFKjort branch, where it grows
        ' past its 31 slots when needed.
        Dim Pasienter(30) As String, Bruker(30) As String   'Pasient redigeres til senere bruk..
        ' TvrRefusjon is resized together with Bruker, so both arrays can take the same index ii.
        Dim TvrRefusjon(30) As String
        Dim newTvrRefusjon(30) As String   'Utbetales av HF - Bruker , Pasient
        Dim PasFrikortDato(30) As String

        ' TannMap collects four-element string arrays (position, tooth, surface, third value) from
        ' Flater and Region; after the journal loop each entry becomes an AddTann call. Regioner
        ' is reused as the scratch list returned by those helpers.
        Dim TannMap As New ArrayList, Regioner As New ArrayList 'Internt til senere bruk..

        ' amnd is switched on when an orthodontic refund applies, first from the patient record
        ' and, for Bitt bills, from the bill's RefusjonOrto. Together with aRefusion it decides
        ' whether the sibling-reduction code is set.
        Dim amnd As Boolean
        Dim PrintRptOld As Boolean = False

        Dim Where As String
        ' RS is reused for several queries and closed with LukkRecordset before each reuse.
        ' rsTkassen and rsPatient stay open until the Finally block.
        Dim RS As ADODB.Recordset
        Dim rsTkassen As ADODB.Recordset = Nothing
        Dim rsPatient As ADODB.Recordset = Nothing
        ' TvrPostID is the TKassen row ID that ties the journal lines to the bill. Text first
        ' holds the latest treatment date, which is passed to the bill header.
        Dim TvrPostID As Long, TVTxt As String, Text As String

        ' TknrTot sums slot 6 and TkFrTot sums slot 7 of every journal line. TkFrTot becomes the
        ' first amount of the sum element, after being zeroed for several bill types.
        Dim TknrTot As Decimal
        Dim TkFrTot As Decimal
        Dim avtaltebeh As Boolean
        Dim henvtrygdek As String
        Dim TREID As Long
        ' aRegType and aREFTYPE both come from Regningtype. aRefusion holds the refund level that
        ' is compared with Ref0, Ref50, Ref60 and Ref90.
        Dim aRegType As cls_HELFO.OpusNRefType15
        Dim aRefusion As cls_HELFO.OpusNRefusion

        Dim SkriverDiagNo As Boolean

        Dim TakkstStr As String = ""
        ' TakksList holds one 12-slot string array per journal line; these arrays are read back
        ' when the takst elements are written.
        Dim TakksList As New ArrayList
        Dim Teta As String()

        ' CatBehDato is the fallback bill date when no journal line of the bill has a BehDato.
        Dim CatBehDato As String

        Dim RS1 As ADODB.Recordset, Where1 As String
        Dim SosMod As Boolean = False
        Dim SosRef As cls_HELFO.OpusNRefusion
        ' These stay Nothing unless a Ref60 or Ref90 orthodontic refund is found. In that case
        ' they carry "S" and its text to AddBehandlingTarget.
        Dim ssmA_OrthRef As String = Nothing
        Dim ssmA_OrthRefProsent As String = Nothing
        Dim ssmA_OrthRefTeks As String = Nothing

        ' Becomes K, Y or F from the bill type and the free-card date, or stays Nothing for other
        ' bills.
        Dim ssmA_RefPatientTypeCode As String = Nothing
        Dim ssmA_RefPatientTypeTekst As String = Nothing
        ' Filled only when the bill has a BehForm value; otherwise both go to AddBehandlingTarget
        ' as Nothing.
        Dim BehForm As String = Nothing
        Dim BehFormTekst As String = Nothing

        '' Pasienten har fri behandling, pga. alder, uhelde, etc.
        Dim PatientFrisk As Boolean = False
        ' In most branches a true Direkteoppgjor selects FKHon, and a false one selects FKHon1.
        Dim Direkteoppgjor As Boolean
        Dim aREFTYPE As cls_HELFO.OpusNRefType15
        ' iRefMode is the raw RefusjonOrto value. It is compared with 100 to split BittF handling
        ' and with 4 and 5 for suffixed orthodontic refunds.
        Dim iRefMode As Integer

        '---- for å få med totalsum i TAKSTpart
        Dim sumBeloep As Double = 0.0


        ' Any exception in the steps below ends in the Catch block, which makes the function
        ' return Nothing instead of a partly built builder.
        Try

            ' A jrID of zero or less skips all work, and the builder is returned as it was passed
            ' in.
            If jrID > 0 Then

                RS = New ADODB.Recordset
                ' The join finds the TKassen bill that the given journal row belongs to through
                ' Journal.TVRID. Only the bill ID and the Dato value are taken from it here.
                Where = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato" & _
                        " FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" & _
                        " WHERE Journal.ID = " & jrID
                RS.Open(Where, Con, adOpenForwardOnly, adLockReadOnly)
                If Not RS.EOF Then
                    ' If the journal row is missing, TvrPostID stays 0. The TKassen lookup below
                    ' then finds no row, and nothing is added to the builder.
                    TvrPostID = BNum(RS.Fields("ID").Value)
                    CatBehDato = mod_Misc.EDIDato(CDate(RS.Fields("Dato").Value))
                End If

                LukkRecordset(RS)
                RS = New ADODB.Recordset
                ' The latest BehDato among all journal lines of the bill becomes the header date.
                ' An aggregate without GROUP BY always returns one row, so the DBNull test is what
                ' detects a bill without treatment dates and falls back to CatBehDato.
                Where = "SELECT MAX(BehDato) AS Behdato" & _
                        " FROM Journal" & _
                        " WHERE (TVRID = " & TvrPostID & ")"
                RS.Open(Where, Con, adOpenForwardOnly, adLockReadOnly)
                If Not RS.EOF Then
                    If Not IsDBNull(RS.Fields("BehDato").Value) Then
                        Text = RS.Fields("BehDato").Value
                    Else
                        Text = CatBehDato
                    End If
                End If

                'Flerbehandler - Rallavik TKnr knyttet til regningen - Mrk Bitt - Alle poster tas med..
                'Regningsnr er tildelt - Regningen skrives ut etc...

                rsTkassen = New ADODB.Recordset
                ' The bill row is read on its own and kept open, so its GUIDs, Merknad, PID,
                ' Regningtype, BehForm and claim fields remain available until the end of the
                ' method.
                Where = "Select * From TKassen Where ID=" & TvrPostID
                rsTkassen.Open(Where, Con, adOpenKeyset, adLockOptimistic)

                ' With no TKassen row the method adds nothing and returns the builder unchanged.
                If Not rsTkassen.EOF Then

                    'Unik ID brukt til kobling til utskrift av behandlingsplan
                    'Kobling gitt fra HuvedBetaler
                    If _kredit Then
                        ' A credit bill sends only the header with KredittGuid, closes it with one
                        ' StepOut and returns at once. No patient, treatment, tooth or takst
                        ' elements are written for it.
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(rsTkassen.Fields("KredittGuid").Value), BBoolToStr(_kredit), rsTkassen.Fields("ID").Value, CDate(Text), BStr(rsTkassen.Fields("Merknad").Value), True, False)
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    Else
                        ' A normal bill uses RegningGuid. On this path StepOut is called three
                        ' times in all: once after the patient element and twice after the sum
                        ' element.
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(rsTkassen.Fields("RegningGuid").Value), BBoolToStr(_kredit), rsTkassen.Fields("ID").Value, CDate(Text), BStr(rsTkassen.Fields("Merknad").Value), True, False)
                    End If


                    rsPatient = New ADODB.Recordset
                    ' The bill's PID links to Patient.ActorID.
                    Where = "Select * From Patient Where ActorID=" & rsTkassen.Fields("PID").Value
                    rsPatient.Open(Where, Con, adOpenKeyset, adLockOptimistic)

                    If Not rsPatient.EOF Then

                        '27.06.2018
                        If rsPatient.Fields("OrthoRecord").Value = True Then
                            amnd = True
                            aRefusion = BNum(rsPatient.Fields("OrthoRefund").Value)
                        End If

                        ' A Sex of 0 is sent as 9. Kjonn is a string holding that number.
                        Dim Kjonn As String = BNum(rsPatient.Fields("Sex").Value)
                        If Kjonn = 0 Then Kjonn = 9

                        ' D-number patients get type DNR with BuildDNumber of the birth date
                        ' followed by PersonalNo; all others get type FNR. The value is built only
                        ' when PersonalNo has exactly 5 characters, otherwise the type is kept and
                        ' the value is Nothing. Without a valid birth date, the date, type and
                        ' value are all Nothing.
                        Dim IdentType As String
                        Dim IdentValue As String
                        Dim dtDateBirth As Date

                        '27.06.2018
                        If rsPatient.Fields("HasDNumber").Value <> 0 Then

                            If IsDate(rsPatient.Fields("BirthDate").Value) Then
                                dtDateBirth = mod_Misc.EDIDato(CDate(rsPatient.Fields("BirthDate").Value))
                                If Len(BStr(rsPatient.Fields("PersonalNo").Value)) = 5 Then
                                    IdentType = "DNR"
                                    IdentValue = BuildDNumber(rsPatient.Fields("BirthDate").Value) & BStr(rsPatient.Fields("PersonalNo").Value)
                                Else
                                    'Manglende d-Nr
                                    IdentType = "DNR"
                                    IdentValue = Nothing
                                End If
                            Else
                                dtDateBirth = Nothing
                                IdentType = Nothing
                                IdentValue = Nothing
                            End If

                        Else

                            If IsDate(rsPatient.Fields("BirthDate").Value) Then
                                dtDateBirth = mod_Misc.EDIDato(CDate(rsPatient.Fields("BirthDate").Value))
                                If Len(BStr(rsPatient.Fields("PersonalNo").Value)) = 5 Then
                                    IdentType = "FNR"
                                    ' Example: a birth date of 1 May 1990 gives "010590", followed
                                    ' by the five PersonalNo characters, for an 11-character
                                    ' value.
                                    IdentValue = Microsoft.VisualBasic.Format(rsPatient.Fields("BirthDate").Value, "ddMMyy") & BStr(rsPatient.Fields("PersonalNo").Value)
                                Else
                                    IdentType = "FNR"
                                    IdentValue = Nothing
                                End If
                            Else
                                dtDateBirth = Nothing
                                IdentType = Nothing
                                IdentValue = Nothing
                            End If
                        End If


                        'Herunder er hard kodet TT-nr 8116 = Oral diagnostikk, behandling og omsorg
                        BehandlerKrav.AddPatientTarget(LTStrTrim(rsPatient.Fields("LastName").Value), Nothing, LTStrTrim(rsPatient.Fields("FirstName").Value), Kjonn, "NO", IdentValue, IdentType, "8116", dtDateBirth, "1", Nothing)
                    Else
                        '=========================================================================================
                        'Pre - Parsering
                        'Hard kodes bare for å ha en gyldig fnummer...
                        '=========================================================================================
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
                    End If

                    ' This StepOut runs whether or not a Patient row was found, so the patient
                    ' element is always closed before the treatment data follows.
                    BehandlerKrav.StepOut()

                    '--------------------------------------------------------------------------------------------------
                    '090917'23.01.2018
                    '--------------------------------------------------------------------------------------------------
                    '=========================================================================================
                    'Pre - Parsering
                    '23.01.2018 - Kun Normal og Søskenmod (Sosialrefusjon blir ikke rapportert lengre gitt av HELFO)
                    '=========================================================================================
                    If rsTkassen.Fields("Regningtype").Value = 5 Then
                        ' Order matters here: bill type 5 gives K and type 4 gives Y, but a
                        ' PasFrikortDato that IsDate accepts overrides either one with F.
                        ssmA_RefPatientTypeCode = "K" ' SocialCodes
                    ElseIf rsTkassen.Fields("Regningtype").Value = 4 Then
                        ssmA_RefPatientTypeCode = "Y" ' SocialCodes
                    End If

                    If IsDate(rsTkassen.Fields("PasFrikortDato").Value) Then
                        ssmA_RefPatientTypeCode = "F" ' SocialCodes
                    End If

                    ' An orthodontic record at Ref60 or Ref90 sets the sibling-reduction code and
                    ' its text for the treatment element.
                    If amnd = True AndAlso (aRefusion = OPUS.Helfo.cls_HELFO.OpusNRefusion.Ref60 Or aRefusion = OPUS.Helfo.cls_HELFO.OpusNRefusion.Ref90) Then
                        ssmA_OrthRef = "S" '
                        ssmA_OrthRefTeks = "Søskenmoderasjon"
                    End If

                    ' The code is trimmed before GetBehFormTekstFraKode looks up its text.
                    If Not IsDBNull(rsTkassen.Fields("BehForm").Value) Then
                        BehForm = Trim(BStr(rsTkassen.Fields("BehForm").Value))
                        BehFormTekst = GetBehFormTekstFraKode(BehForm)
                    End If

                    '--------------------------------------------------------------------------------------------------


                    LukkRecordset(RS)
                    ' This repeats the first join to read bill-level flags such as DirekteOppgjor,
                    ' Regningtype, RefusjonOrto and the diagnosis fields.
                    RS = New ADODB.Recordset
                    Where = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato" & _
                            " FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" & _
                            " WHERE Journal.ID = " & jrID
                    RS.Open(Where, Con, adOpenForwardOnly, adLockReadOnly)
                    If Not RS.EOF Then

                        TvrPostID = BNum(RS.Fields("ID").Value)

                        Dim TvarselDato As String = Microsoft.VisualBasic.Format(BStr(RS.Fields("Dato").Value), "Short Date")
                        Dim PasDiagnose As String = BStr(RS.Fields("PasDiagnose").Value)
                        Dim PasICD10 As String = BStr(RS.Fields("PasICD10").Value)
                        Dim NyPasi As Boolean = RS.Fields("NyPasient").Value
                        Dim PasForrigeTannlege As String = BStr(RS.Fields("PasForrigeTannlege").Value)

                        ' PatientFrisk is set by any non-empty PasFrikortDato. It changes how line
                        ' amounts are split, what the totals add up and which slot each takst
                        ' element sends.
                        If BStr(RS.Fields("PasFrikortDato").Value) <> "" Then
                            PatientFrisk = True
                        End If

                        Dim PasFrikortTGK As String = BStr(RS.Fields("PasFrikortTrygdekontor").Value)
                        Direkteoppgjor = RS.Fields("DirekteOppgjor").Value

                        'Gets regningstypen for behandlingen
                        'Telles for evt flerbehandler pasient som har flere behandlinger på samme dag...
                        aRegType = BNum(RS.Fields("Regningtype").Value)   'Enum Regningstype
                        ' regtype holds the long text of the bill type; for Bitt bills the refund
                        ' percent is appended to it below.
                        Dim regtype As String = NoRefTypeLangTekst15(aRegType)
                        Dim newBehanding As Boolean = RS.Fields("Rettighet").Value
                        Dim TakstRegn As Boolean = False

                        aREFTYPE = BNum(RS.Fields("Regningtype").Value)
                        iRefMode = BNum(RS.Fields("RefusjonOrto").Value)

                        ' Only Bitt bills keep an orthodontic refund. Any other bill type clears
                        ' amnd and sets aRefusion to Ref0.
                        If aREFTYPE = cls_HELFO.OpusNRefType15.Bitt Then
                            ' If the patient record did not already switch on the orthodontic
                            ' refund, a positive RefusjonOrto on the bill does so. The sibling
                            ' code is then set for Ref60 or Ref90.
                            If amnd = False And iRefMode > 0 Then
                                amnd = True
                                aRefusion = iRefMode
                                'Søskenmoderering - (Telles fra og med den 60% eller 90% refusjon i regningen ) 
                                If aRefusion = OPUS.Helfo.cls_HELFO.OpusNRefusion.Ref60 Or aRefusion = OPUS.Helfo.cls_HELFO.OpusNRefusion.Ref90 Then
                                    ssmA_OrthRef = "S"
                                    ssmA_OrthRefTeks = "Søskenmoderasjon"
                                End If
                            End If

                            ' Once amnd is on, an iRefMode of 4 or 5 replaces aRefusion, even when
                            ' aRefusion came from the patient record.
                            If amnd = True And (Not aRefusion = OPUS.Helfo.cls_HELFO.OpusNRefusion.Ref60 Or Not aRefusion = OPUS.Helfo.cls_HELFO.OpusNRefusion.Ref90) Then
                                'Ny skret suffix !!!!
                                Select Case iRefMode
                                    ' The sibling code is set again only if the new value matches
                                    ' Ref60 or Ref90; other iRefMode values leave aRefusion
                                    ' unchanged.
                                    Case 4, 5  'Yes - Med Suffix 4="A" - 5="B"
                                        aRefusion = iRefMode
                                        'Søskenmoderasjon - Telles fra og med den første der søskenmoderasjon er benyttet
                                        If aRefusion = OPUS.Helfo.cls_HELFO.OpusNRefusion.Ref60 Or aRefusion = OPUS.Helfo.cls_HELFO.OpusNRefusion.Ref90 Then
                                            ssmA_OrthRef = "S"
                                            ssmA_OrthRefTeks = "Søskenmoderasjon"
                                        End If

                                    Case Else
                                End Select
                            End If

                        Else
                            amnd = False
                            aRefusion = OPUS.Helfo.cls_HELFO.OpusNRefusion.Ref0
                        End If

                        '' Legg til refusjonen til teksten..
                        If Not aREFTYPE <> cls_HELFO.OpusNRefType15.Bitt Then regtype = regtype & " - " & SettRefProsent(BNum(RS.Fields("RefusjonOrto").Value)) & "%"

                        Dim DirekteGiro As Boolean, HPR_Nr As String, DelOppNr As Double = 0
                        Dim Text3 As String

                        DirekteGiro = RS.Fields("DirekteGiro").Value

                        HPR_Nr = BStr(RS.Fields("HPR").Value)
                        DelOppNr = BNum(RS.Fields("DelOppgjorNr").Value)

                        ' The header date was already sent, so storing the part-settlement number
                        ' in Text here does not change the header.
                        If DelOppNr > 0 Then Text = BStr(RS.Fields("DelOppgjorNr").Value)

                    End If

                    ' Spesifiserte takster / koder / prosedyrer ' priskategori / J prisnr / 0/A/U
                    RS1 = New ADODB.Recordset
                    ' Journal lines with Kode 32000, 32001 or 22400 never become takst lines,
                    ' teeth or regions.
                    Where1 = "SELECT * FROM Journal WHERE Journal.TVRID = " & TvrPostID & " AND Kode NOT IN (32000,32001,22400)"
                    RS1.Open(Where1, Con, adOpenForwardOnly, adLockReadOnly)

                    Dim AllesOK As Boolean

                    Dim InnhentUf As Boolean, UfTxt As String
                    Dim TotAvtale As Decimal = 0, TotFrikort As Decimal = 0
                    Dim PasAntBeh As Integer
                    Dim HentetPasAntBeh As Boolean = False

                    Dim ii As Long
                    Dim jj As Long

                    ' HelfoMode is the mode for each line. It starts as the bill type, but a
                    ' single line can switch it to TUFKjort.
                    Dim HelfoMode As cls_HELFO.OpusNRefType15 = aREFTYPE

                    ' TxtTA slots: 0 is the line number, 1 the date, 4 the code from TakstIDRef,
                    ' 5, 6 and 7 the amounts, 8 the count and 11 the Refusjon value for code 501.
                    ' Slots 2, 3, 9 and 10 are never filled.
                    Dim TxtTA(11) As String, TxtT2(2) As String 'Utgifts takter

                    ' ii counts lines from 1. It goes into slot 0 and also indexes Bruker in the
                    ' TUFKjort branch.
                    ii = 1

                    Do While Not RS1.EOF

                        ' ReDim creates a new array for each line. Without it, every entry in
                        ' TakksList would be the same array and would hold the last line's values.
                        ReDim TxtTA(11)

                        ' A Refusjon of 75 or more marks a TUFKjort line; for example, 78 gives
                        ' PasAntBeh 3. For every other line the mode is reset to the bill type.
                        If BNum(RS1.Fields("Refusjon").Value) >= 75 Then

                            PasAntBeh = RS1.Fields("Refusjon").Value - 75
                            HelfoMode = cls_HELFO.OpusNRefType15.TUFKjort 'TUF

                        Else
                            HelfoMode = aREFTYPE
                        End If

                        'Times treated..
                        TxtTA(0) = ii
                        'Date treated..

                        If Not IsDBNull(RS1.Fields("BehDato").Value) Then
                            ' A line without BehDato uses its registration Dato instead.
                            TxtTA(1) = Microsoft.VisualBasic.Format(BStr(RS1.Fields("BehDato").Value), "Short Date")
                        Else
                            'Defaults to present reg date..
                            TxtTA(1) = Microsoft.VisualBasic.Format(BStr(RS1.Fields("Dato").Value), "Short Date")
                        End If

                        ' A tooth number above 0 expands the FL1 to FL5 surface flags through
                        ' Flater. Entries whose first element is not above 0 are dropped, and each
                        ' kept entry stores its position jj.
                        If BNum(RS1.Fields("Tann").Value) > 0 Then
                            Regioner = Flater(CShort(RS1.Fields("Tann").Value), CBool(RS1.Fields("FL1").Value), CBool(RS1.Fields("FL2").Value), CBool(RS1.Fields("FL3").Value), CBool(RS1.Fields("FL4").Value), CBool(RS1.Fields("FL5").Value), 0, 0)

                            For jj = 0 To Regioner.Count - 1
                                Teta = Regioner.Item(jj)
                                If Teta(0) > 0 Then
                                    ' A new TxtT2 array is needed for each entry so that TannMap
                                    ' entries do not share one array.
                                    ReDim TxtT2(3)
                                    TxtT2(0) = jj
                                    TxtT2(1) = Teta(0) 'tann
                                    TxtT2(2) = Teta(1) 'flate
                                    TxtT2(3) = Teta(2) 'Utbyttkarie
                                    TannMap.Add(TxtT2)
                                End If
                            Next
                        Else
                            ' When there is no tooth, a numeric Jaw value is expanded by Region.
                            ' Only entries marked "J" in their third element are kept, each stored
                            ' with position 0.
                            If IsDBNull(RS1.Fields("Jaw").Value) = False Then
                                If IsNumeric(RS1.Fields("Jaw").Value) Then
                                    Regioner = Region(RS1.Fields("Jaw").Value)
                                    For jj = 0 To Regioner.Count - 1
                                        Teta = Regioner.Item(jj)
                                        If Teta(2) = "J" Then
                                            ReDim TxtT2(3)
                                            TxtT2(0) = 0
                                            TxtT2(1) = Teta(0) 'tann
                                            TxtT2(2) = Teta(1) 'flate
                                            TxtT2(3) = Teta(2) 'Utbyttkarie

                                            TannMap.Add(TxtT2)
                                        End If
                                    Next
                                End If

                            End If

                        End If

                        'Kode
                        TxtTA(4) = BStr(RS1.Fields("TakstIDRef").Value)

                        ' The count is CodeX only when the rate uses a count and CodeX is above 1.
                        ' For example, CodeX 3 gives 3, while 0, 1 or a rate without counts gives
                        ' 1. AddTakst later divides by this count.
                        If mod_Misc.RateUsesNoOf(BNum(RS1.Fields("Kode").Value)) And BNum(RS1.Fields("CodeX").Value) > 1 Then
                            TxtTA(8) = RS1.Fields("CodeX").Value
                        Else
                            TxtTA(8) = 1
                        End If

                        '31.01.2014 - B bør ikke være NULL, Rapporteres korrekt med CodeX !!!
                        '20.02.2014
                        If HelfoMode = cls_HELFO.OpusNRefType15.Bitt Then
                            'HF Part = Blir om mulig dekket av HF
                            If Direkteoppgjor Then
                                ' Bitt lines take slot 5 from FKHon with direct settlement and
                                ' from FKHon1 otherwise. Slot 6 is not set in this branch.
                                TxtTA(5) = BNum(RS1.Fields("FKHon").Value)
                            Else
                                TxtTA(5) = BNum(RS1.Fields("FKHon1").Value)
                            End If

                        ElseIf HelfoMode = cls_HELFO.OpusNRefType15.BittF And iRefMode = 100 Then
                            '      Kun HF-Part rapporteres ikke Bpart som er 0 her denne berier krever løsning
                            'Ved ingen refusjon skjer sammenblanding av verdier...
                            If Direkteoppgjor Then
                                ' BittF lines with iRefMode 100 fill slot 5 the same way as Bitt
                                ' lines.
                                TxtTA(5) = BNum(RS1.Fields("FKHon").Value)
                            Else
                                TxtTA(5) = BNum(RS1.Fields("FKHon1").Value)
                            End If

                        ElseIf HelfoMode = cls_HELFO.OpusNRefType15.BittF And iRefMode <> 100 Then
                            '      Kun HF-Part rapporteres ikke Bpart som er 0 her denne berier krever løsning
                            'Ved ingen refusjon skjer sammenblanding av verdier...
                            TxtTA(5) = BNum(RS1.Fields("FKHon2").Value)

                            '01.08.2014
                            'Ta ny ny ny ny del 
                            If Direkteoppgjor Then
                                '20.08.2014  - Her var det en feil med riktig rapportering av Bitt_A del av bitt_F..
                                If PatientFrisk Then

                                    ' With a free card and direct settlement, slot 6 is FKHon when
                                    ' FKHon2 is below RefHon. Otherwise it is RefHon times the
                                    ' count, halved for Ref50: RefHon 400 and count 2 give 800, or
                                    ' 400 at Ref50.
                                    If BNum(TxtTA(5)) < BNum(RS1.Fields("RefHon").Value) Then
                                        'RefHon
                                        If RS1.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                            TxtTA(6) = BNum(RS1.Fields("FKHon").Value)
                                        Else
                                            TxtTA(6) = BNum(RS1.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If RS1.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                            TxtTA(6) = BNum(RS1.Fields("RefHon").Value) * BNum(TxtTA(8)) / 2
                                        Else
                                            TxtTA(6) = BNum(RS1.Fields("RefHon").Value) * BNum(TxtTA(8))
                                        End If
                                    End If
                                Else
                                    TxtTA(6) = BNum(RS1.Fields("FKHon").Value)
                                End If

                            Else
                                ' Without direct settlement, slot 6 is FKHon1, whatever the free
                                ' card.
                                TxtTA(6) = BNum(RS1.Fields("FKHon1").Value)

                            End If

                        ElseIf HelfoMode = cls_HELFO.OpusNRefType15.PerioB Or HelfoMode = cls_HELFO.OpusNRefType15.MAIKrK Or HelfoMode = cls_HELFO.OpusNRefType15.MAIKrT Or HelfoMode = cls_HELFO.OpusNRefType15.Attrisjon _
                            Or HelfoMode = cls_HELFO.OpusNRefType15.Hypo Or HelfoMode = cls_HELFO.OpusNRefType15.Allergi Or HelfoMode = cls_HELFO.OpusNRefType15.TannskadeA Or HelfoMode = cls_HELFO.OpusNRefType15.RøntgenLege Then

                            'HF Part - Go case only... .
                            If HelfoMode = cls_HELFO.OpusNRefType15.PerioB Then

                                'Refusjon skal ikke tilgdele noe i PerioB behandlingen
                                TxtTA(7) = 0
                            Else
                                'Refusjon skal ikke tilgdele noe i PerioA behandlingen
                                TxtTA(7) = BNum(RS1.Fields("FKHon2").Value) - CDec(Decimal.Round(BNum(RS1.Fields("FKHon2").Value)))

                            End If

                            ' For PerioB and the modes listed with it, slot 5 is FKHon2; slot 7 is
                            ' always set again by the split below.
                            TxtTA(5) = BNum(RS1.Fields("FKHon2").Value)

                            ' With direct settlement and a free card, slot 6 is FKHon times the
                            ' count when FKHon2 is below RefHon, and FKHon2 times the count
                            ' otherwise. In both cases the result is rounded for Ref50.
                            If Direkteoppgjor Then
                                If PatientFrisk Then
                                    If BNum(TxtTA(5)) < BNum(RS1.Fields("RefHon").Value) Then
                                        'RefHon
                                        If RS1.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                            TxtTA(6) = Decimal.Round(BNum(RS1.Fields("FKHon").Value * BNum(TxtTA(8))))
                                        Else
                                            TxtTA(6) = BNum(RS1.Fields("FKHon").Value) * BNum(TxtTA(8))
                                        End If
                                    Else
                                        If RS1.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                            TxtTA(6) = Decimal.Round(BNum(RS1.Fields("FKHon2").Value) * BNum(TxtTA(8)))
                                        Else
                                            TxtTA(6) = BNum(RS1.Fields("FKHon2").Value) * BNum(TxtTA(8))
                                        End If
                                    End If
                                Else
                                    If BNum(TxtTA(5)) < BNum(RS1.Fields("RefHon").Value) Then
                                        'RefHon
                                        If RS1.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                            TxtTA(6) = Decimal.Round((BNum(RS1.Fields("RefHon").Value) * BNum(TxtTA(8))) / 2)
                                        Else
                                            TxtTA(6) = BNum(RS1.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If RS1.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                            ' At Ref50 the refund is half of RefHon times the
                                            ' count, rounded. With RefHon 301 and count 1 this is
                                            ' 150.5, which Decimal.Round sends to the even
                                            ' neighbour, 150.
                                            TxtTA(6) = Decimal.Round((BNum(RS1.Fields("RefHon").Value) * BNum(TxtTA(8))) / 2)
                                        Else
                                            TxtTA(6) = BNum(RS1.Fields("RefHon").Value) * BNum(TxtTA(8))
                                        End If
                                    End If
                                End If
                            Else
                                ' Without direct settlement, Ref50 uses the same halved RefHon.
                                ' Other levels use FKHon1 when FKHon2 is below RefHon, and RefHon
                                ' times the count otherwise.
                                If RS1.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                    TxtTA(6) = Decimal.Round((BNum(RS1.Fields("RefHon").Value) * BNum(TxtTA(8))) / 2)
                                Else
                                    If TxtTA(5) < BNum(RS1.Fields("RefHon").Value) Then
                                        TxtTA(6) = BNum(RS1.Fields("FKHon1").Value)
                                    Else
                                        TxtTA(6) = BNum(RS1.Fields("RefHon").Value) * BNum(TxtTA(8))

                                    End If
                                End If
                            End If

                        ElseIf HelfoMode = cls_HELFO.OpusNRefType15.TUFKjort Then
                            ' Bruker and TvrRefusjon have 31 slots (0 to 30). When ii reaches 31,
                            ' both arrays are grown to ii with ReDim Preserve, which keeps the
                            ' earlier values.
                            If ii > UBound(Bruker) Then ReDim Preserve Bruker(CInt(ii)), TvrRefusjon(CInt(ii))
                            If Direkteoppgjor Then
                                Bruker(ii) = BNum(RS1.Fields("FKHon").Value)
                                ' TUFKjort lines put their full FKHon or FKHon1 amount in slot 5
                                ' and 0 in slot 6, so for a non-negative amount the split below
                                ' moves the whole amount into slot 7.
                                TxtTA(5) = BNum(RS1.Fields("FKHon").Value)
                            Else
                                Bruker(ii) = BNum(RS1.Fields("FKHon1").Value)
                                TxtTA(5) = BNum(RS1.Fields("FKHon1").Value)
                            End If
                            TvrRefusjon(ii) = 0
                            TxtTA(6) = 0

                        Else ' IF ELSEIF DETTE ER ELSE
                            ' For all other modes, slot 5 is FKHon2 rounded, and slot 6 is FKHon
                            ' or FKHon1 depending on the settlement type.
                            TxtTA(5) = Decimal.Round(BNum(RS1.Fields("FKHon2").Value))

                            If Direkteoppgjor Then
                                TxtTA(6) = BNum(RS1.Fields("FKHon").Value)
                            Else
                                TxtTA(6) = BNum(RS1.Fields("FKHon1").Value)
                            End If
                        End If

                        ' Tilfelle hvor P refunderes ikke til behandler men til kunde kunde tillegges refusjonsdel i frys...
                        If BNum(TxtTA(5)) < 0 And BNum(TxtTA(6)) < 0 Then
                            ' Split rule: when both amounts are negative, slot 7 is slot 5 minus
                            ' slot 6. When slot 5 is below slot 6, slot 6 is cut down to slot 5
                            ' and slot 7 is 0. Otherwise slot 7 is the difference. Examples: 800
                            ' and 560 give 240, while 300 and 500 become 300 and 0.
                            TxtTA(7) = BNum(TxtTA(5)) - BNum(TxtTA(6))
                        ElseIf BNum(TxtTA(5)) < BNum(TxtTA(6)) Then

                            TxtTA(6) = BNum(TxtTA(5))
                            TxtTA(7) = 0

                        Else

                            If RS1.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                ' At Ref50 both amounts are rounded before subtracting, so 800.4
                                ' and 560.6 become 800 and 561 and give 239.
                                TxtTA(7) = Decimal.Subtract(Decimal.Round(BNum(TxtTA(5))), Decimal.Round(CDec(BNum(TxtTA(6)))))
                            Else
                                TxtTA(7) = BNum(TxtTA(5)) - BNum(TxtTA(6))
                            End If
                        End If

                        '15.07.2014
                        'Avkoding alle refusjonstakster fra 2005 til umulig.. 1:10 1:50 1:75 1:100
                        'Denne fjerner alle koder som feks 423 takst - Burde ligge til levebruk 15.07.2014..
                        If (TxtTA(4) = "423" Or TxtTA(4) = "504") Then

                            ' Codes 423 and 504 are recalculated after the split, so the values
                            ' set below replace what the split produced.
                            If mod_Misc.IsRefTakst17(HelfoMode) Then

                                If mod_Misc.IsFrikortRef15(HelfoMode, "") Then

                                    If PatientFrisk = True Then

                                        'RefHon
                                        '20.08.2014
                                        'Ny denne skal beholdes til siden er TAKST super EXclusive med desimaler sådan..
                                        TxtTA(5) = 0

                                        ' With direct settlement, slot 5 ends as FKHon2 and slot 6
                                        ' keeps the value from the split. Without direct
                                        ' settlement, slot 5 stays 0.
                                        If Direkteoppgjor Then
                                            If HelfoMode = cls_HELFO.OpusNRefType15.PerioB Then
                                                'Refusjon skal ikke tilgdele noe i PerioB behandlingen
                                                TxtTA(7) = 0
                                            Else
                                                'Refusjon skal ikke tilgdele noe i PerioA behandlingen
                                                TxtTA(7) = BNum(RS1.Fields("FKHon2").Value) - CDec(Decimal.Round(BNum(RS1.Fields("FKHon2").Value)))

                                            End If
                                            TxtTA(5) = BNum(RS1.Fields("FKHon2").Value)

                                        Else
                                            ' Slot 6 becomes 80 percent of FKHon2 and slot 7 the
                                            ' other 20 percent, or 0 for PerioB. For example,
                                            ' FKHon2 of 1000 gives 800 and 200.
                                            TxtTA(6) = BNum(RS1.Fields("FKHon2").Value) / 100 * 80
                                            If HelfoMode = cls_HELFO.OpusNRefType15.PerioB Then
                                                'Refusjon skal ikke tilgdele noe i PerioB behandlingen
                                                TxtTA(7) = 0
                                            Else
                                                'Refusjon skal ikke tilgdele noe i PerioA behandlingen
                                                TxtTA(7) = BNum(RS1.Fields("FKHon2").Value) / 100 * 20

                                            End If
                                        End If


                                    Else


                                        'RefHon
                                        TxtTA(5) = 0
                                        ' A refund takst in a free-card mode, for a patient
                                        ' without a free card, gets the same 80/20 split with slot
                                        ' 5 at 0.
                                        TxtTA(6) = BNum(RS1.Fields("FKHon2").Value) / 100 * 80
                                        If HelfoMode = cls_HELFO.OpusNRefType15.PerioB Then
                                            'Refusjon skal ikke tilgdele noe i PerioB behandlingen
                                            TxtTA(7) = 0
                                        Else
                                            'Refusjon skal ikke tilgdele noe i PerioA behandlingen
                                            TxtTA(7) = BNum(RS1.Fields("FKHon2").Value) / 100 * 20
                                        End If
                                    End If


                                Else
                                    'RefHon
                                    TxtTA(5) = 0
                                    ' A refund takst outside the free-card modes also gets slot 5
                                    ' at 0 and the 80/20 split of FKHon2.
                                    TxtTA(6) = BNum(RS1.Fields("FKHon2").Value) / 100 * 80
                                    If HelfoMode = cls_HELFO.OpusNRefType15.PerioB Then
                                        'Refusjon skal ikke tilgdele noe i PerioB behandlingen
                                        TxtTA(7) = 0
                                    Else
                                        'Refusjon skal ikke tilgdele noe i PerioA behandlingen
                                        TxtTA(7) = BNum(RS1.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                End If

                            ElseIf mod_Misc.IsFrikortRef15(HelfoMode, "") Then

                                ' In a free-card mode that is not a refund takst, a free-card
                                ' patient gets FKHon2 in slot 5 and keeps slot 6 from the split.
                                If PatientFrisk = True Then
                                    If HelfoMode = cls_HELFO.OpusNRefType15.PerioB Then
                                        'Refusjon skal ikke tilgdele noe i PerioB behandlingen
                                        TxtTA(7) = 0
                                    Else
                                        'Refusjon skal ikke tilgdele noe i PerioA behandlingen
                                        TxtTA(7) = BNum(RS1.Fields("FKHon2").Value) - CDec(Decimal.Round(BNum(RS1.Fields("FKHon2").Value)))
                                    End If
                                    TxtTA(5) = BNum(RS1.Fields("FKHon2").Value)
                                Else
                                    TxtTA(5) = BNum(RS1.Fields("FKHon").Value)
                                    ' Patients without a free card get FKHon in slot 5, and slots
                                    ' 6 and 7 are emptied to empty strings.
                                    TxtTA(6) = ""
                                    TxtTA(7) = ""
                                End If

                            Else

                                ' In all remaining cases, slot 5 is FKHon or FKHon1 depending on
                                ' the settlement type, and slots 6 and 7 are zero. TUF and
                                ' TUFKjort end with the same values as other modes.
                                If Direkteoppgjor Then
                                    If HelfoMode = cls_HELFO.OpusNRefType15.TUF OrElse HelfoMode = cls_HELFO.OpusNRefType15.TUFKjort Then
                                        TxtTA(6) = 0
                                        TxtTA(5) = BNum(RS1.Fields("FKHon").Value)
                                    Else
                                        TxtTA(5) = BNum(RS1.Fields("FKHon").Value)
                                        TxtTA(6) = 0
                                    End If
                                ElseIf HelfoMode = cls_HELFO.OpusNRefType15.TUF OrElse HelfoMode = cls_HELFO.OpusNRefType15.TUFKjort Then
                                    TxtTA(6) = 0
                                    TxtTA(5) = BNum(RS1.Fields("FKHon1").Value)
                                Else
                                    TxtTA(5) = BNum(RS1.Fields("FKHon1").Value)
                                    TxtTA(6) = 0
                                End If
                                TxtTA(7) = 0

                            End If

                        End If

                        ' These overrides by bill type run after the 423/504 step, so they take
                        ' the last word on slots 6 and 7.
                        Select Case HelfoMode ' iRefMode finnes ikke i første del av 2014
                            Case cls_HELFO.OpusNRefType15.PRIVB, cls_HELFO.OpusNRefType15.TUF

                                Select Case TxtTA(4)
                                    ' For PRIVB and TUF, the listed codes get slot 6 reset to
                                    ' FKHon, whatever the earlier steps computed.
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                        TxtTA(6) = BNum(RS1.Fields("FKHon").Value)
                                End Select

                            Case cls_HELFO.OpusNRefType15.PerioB, cls_HELFO.OpusNRefType15.PerioA
                                ' For codes other than 423: codes 705 to 707 clear slot 7 only
                                ' under PerioA, and all other codes clear slot 7 only under
                                ' PerioB.
                                If TxtTA(4) <> "423" Then
                                    '04.09.2015
                                    If TxtTA(4) = "705" Or TxtTA(4) = "706" Or TxtTA(4) = "707" Then
                                        If HelfoMode = cls_HELFO.OpusNRefType15.PerioA Then TxtTA(7) = 0
                                    Else
                                        If HelfoMode <> cls_HELFO.OpusNRefType15.PerioA Then TxtTA(7) = 0
                                    End If
                                End If

                                '15.07.2014 Tilfeldighetsmonster F8 hæmostase 
                                '22.10.2014
                                '501 - 306 Ny transaksjon 1112014 = Tidl kode 451
                                '' 160615 For privatister skal det rapporteres tilleggshonorar i både f og b- delen. de andre aktivitetene som koden gjelder.
                                If TxtTA(4) = "501" And RS1.Fields("Refusjon").Value = 10 Then

                                    ' Code 501 with Refusjon 10 stores 10 in slot 11, which later
                                    ' forces a takst element even when slot 6 is 0. A free-card
                                    ' patient keeps FKHon2 in slot 5, while other patients get all
                                    ' three amounts set to zero.
                                    If PatientFrisk = True Then
                                        'RefHon
                                        '20.08.2014
                                        'Ny denne skal beholdes til siden er TAKST super EXclusive med desimaler sådan..
                                        TxtTA(5) = BNum(RS1.Fields("FKHon2").Value)
                                        TxtTA(7) = 0
                                        '160615
                                        TxtTA(11) = RS1.Fields("Refusjon").Value
                                    Else
                                        'RefHon
                                        TxtTA(5) = 0
                                        TxtTA(6) = 0
                                        TxtTA(7) = 0
                                        '160615
                                        TxtTA(11) = RS1.Fields("Refusjon").Value

                                    End If
                                End If

                            Case cls_HELFO.OpusNRefType15.SAMK
                                'Legges til privatfaktura eller HELs...
                                If TxtTA(4) = "705" Or TxtTA(4) = "706" Or TxtTA(4) = "707" Then
                                    ' On SAMK bills, codes 705 to 707 get slot 7 cleared.
                                    TxtTA(7) = 0
                                End If

                            Case Else

                        End Select

                        '' HuvedKrav struktureres times sides sidene looper gjennom hele det totale utvalg...

                        TknrTot = TknrTot + BNum(TxtTA(6))

                        ' The totals are taken after every override, so they see each line's final
                        ' slot values.
                        TkFrTot = TkFrTot + BNum(TxtTA(7))

                        TotAvtale = TotAvtale + BNum(TxtTA(5))

                        ' For refund-takst modes, slot 5 is added for free-card patients and for
                        ' BittF at 100, and slot 6 in all other cases. For other modes, slot 5 is
                        ' always added.
                        If mod_Misc.IsRefTakst17(HelfoMode) Then
                            If PatientFrisk = True Then
                                sumBeloep = sumBeloep + BNum(TxtTA(5))
                            ElseIf HelfoMode = cls_HELFO.OpusNRefType15.BittF And iRefMode = 100 Then
                                sumBeloep = sumBeloep + BNum(TxtTA(5))
                            ElseIf HelfoMode = cls_HELFO.OpusNRefType15.BittF And iRefMode <> 100 Then
                                sumBeloep = sumBeloep + BNum(TxtTA(6))
                            Else
                                sumBeloep = sumBeloep + BNum(TxtTA(6))
                            End If
                        Else
                            sumBeloep = sumBeloep + BNum(TxtTA(5))
                        End If

                        ' ==============================
                        ' rebygging av sumBeloepfunksjon
                        ' don't add Frivillige prisposter
                        ' ==============================
                        If (PatientFrisk) AndAlso HelfoMode <> cls_HELFO.OpusNRefType15.BittF Then
                            ' Free-card patients also add slot 7 unless the line is BittF. For
                            ' example, slot 5 of 500 and slot 7 of 100 on a non-refund mode add
                            ' 600.
                            sumBeloep = sumBeloep + BNum(TxtTA(7))
                        End If

                        ' Storing the array ends the work on this line; ii then moves on to the
                        ' next line number.
                        TakksList.Add(TxtTA)
                        ii = ii + 1
                        RS1.MoveNext()
                    Loop
                    LukkRecordset(RS1)
                    RS1 = Nothing
                    ' The last line may have left HelfoMode at TUFKjort, so it is reset to the
                    ' bill type before the bill-level checks below.
                    HelfoMode = aREFTYPE

                    'Returns only B_Amount when applied 23.04.2018

                    If Not mod_Misc.IsRefTakst17(HelfoMode) Then TkFrTot = 0

                    ' TkFrTot is kept only for refund-takst modes that are not in this list and
                    ' not BittF; all other bills report 0.
                    If HelfoMode = cls_HELFO.OpusNRefType15.PerioB Or HelfoMode = cls_HELFO.OpusNRefType15.PRIVB Or HelfoMode = cls_HELFO.OpusNRefType15.TUF Or HelfoMode = cls_HELFO.OpusNRefType15.ForebyggendeB _
                        Or HelfoMode = cls_HELFO.OpusNRefType15.RøntgenSpes Or HelfoMode = cls_HELFO.OpusNRefType15.RøntgenLege Then
                        TkFrTot = 0
                    End If

                    If HelfoMode = cls_HELFO.OpusNRefType15.BittF Then
                        TkFrTot = 0
                    End If

                    Dim Text6 As String
                    ' For free-card patients TkFrTot is also zeroed, so the sum element then gets
                    ' 0 as its first amount.
                    If PatientFrisk Then
                        Text6 = TknrTot + TkFrTot
                        TkFrTot = 0
                    Else
                        Text6 = TknrTot
                    End If

                    'Rapportering utført for samtlige behandlinger..
                    Text = TvrPostID
                    ' The treatment element combines the bill's ICD-10 value, Sykdomslistepunkt
                    ' and HPR with the social code, sibling code and treatment form collected
                    ' earlier; "7110" and "1" are fixed values.
                    BehandlerKrav.AddBehandlingTarget(BStr(rsTkassen.Fields("PasICD10").Value), "7110", ssmA_RefPatientTypeCode, "1", Trim(BStr(rsTkassen.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, 0, Trim(BStr(rsTkassen.Fields("HPR").Value)), ssmA_OrthRef, ssmA_OrthRefTeks, BehForm, BehFormTekst)


                    'If Flerbehandler, Pasient har en eller flere behandlinger, bygger behandlingstroppene for disse.. 
                    'Hvis ikke er det ingen behandlinger..
                    If TannMap.Count = 0 Then

                        ' When no line produced teeth or regions, IS2018 claims get the "J"
                        ' entries of Region(0), while other insurance systems get no tooth element
                        ' at all.
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2018
                                Regioner = Region(0)
                                For ii = 0 To Regioner.Count - 1
                                    Teta = Regioner.Item(ii)
                                    If Teta(2) = "J" Then
                                        ReDim TxtT2(3)
                                        TxtT2(0) = 0
                                        TxtT2(1) = Teta(0) 'tann
                                        TxtT2(2) = Teta(1) 'flate
                                        TxtT2(3) = Teta(2) 'Utbyttkarie

                                        TannMap.Add(TxtT2)
                                    End If
                                Next
                            Case Else

                        End Select

                    End If

                    'Fortsatt flerpasient struktur..
                    For ii = 0 To TannMap.Count - 1

                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2018
                                Dim t As String() = DirectCast(TannMap.Item(ii), String())
                                ' Under IS2018, a tooth above 0 that is not marked "J" is sent as
                                ' tooth plus surface with the third value. Jaw entries send
                                ' elements 1 and 2 unchanged.
                                If t(1) > 0 And t(3) <> "J" Then
                                    '27.01.2018
                                    BehandlerKrav.AddTann(t(1) & t(2), t(3))
                                Else
                                    '23.05.2018
                                    BehandlerKrav.AddTann(t(1), t(2))
                                End If

                            Case Else

                                Dim t As String() = DirectCast(TannMap.Item(ii), String())
                                ' Outside IS2018, only entries with a tooth above 0 are sent.
                                If t(1) > 0 Then
                                    BehandlerKrav.AddTann(t(1) & t(2), t(3))
                                End If
                        End Select

                    Next

                    ' Each stored line becomes at most one takst element, and lines whose chosen
                    ' amounts are zero are skipped.
                    For ii = 0 To TakksList.Count - 1

                        Dim xs As String() = DirectCast(TakksList.Item(ii), String())

                        ' And binds tighter than Or, so this reads: slot 6 is not zero, or the
                        ' code is 501 with 10 in slot 11. Free-card patients then send slot 5, and
                        ' other patients send slot 6.
                        If BNum(xs(6)) <> 0 Or xs(4) = "501" And BNum(xs(11)) = 10 Then

                            ' With a count above 1 the amount is sent per unit: slot 6 of 600 with
                            ' a count of 3 sends 200 and count 3.
                            If xs(8) > 1 Then
                                If PatientFrisk Then
                                    BehandlerKrav.AddTakst(CDbl(xs(5)) / CDbl(xs(8)), "NOK", xs(4), xs(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(xs(6)) / CDbl(xs(8)), "NOK", xs(4), xs(8))
                                End If
                            Else
                                If PatientFrisk Then
                                    BehandlerKrav.AddTakst(CDbl(xs(5)), "NOK", xs(4), xs(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(xs(6)), "NOK", xs(4), xs(8))
                                End If
                            End If
                        ElseIf BNum(xs(5)) <> 0 Then
                            ' A line with slot 6 at zero but slot 5 set sends slot 5, again per
                            ' unit when the count is above 1.
                            If xs(8) > 1 Then
                                BehandlerKrav.AddTakst(CDbl(xs(5)) / CDbl(xs(8)), "NOK", xs(4), xs(8))
                            Else
                                BehandlerKrav.AddTakst(CDbl(xs(5)), "NOK", xs(4), xs(8))
                            End If
                        End If

                        BNum(TkFrTot)

                    Next


                    ' The sum element takes TkFrTot after the zeroing above, together with
                    ' sumBeloep, both in NOK.
                    BehandlerKrav.AddEnkeltregningSumKrav(TkFrTot, "NOK", sumBeloep, "NOK")


                    'Close behandler sides..
                    BehandlerKrav.StepOut()
                    'Close behandler sides..
                    BehandlerKrav.StepOut()

                End If

            End If

        Catch ex As Exception
            ' On any exception the builder reference is dropped, so the caller receives Nothing
            ' instead of a partial claim.
            BehandlerKrav = Nothing
        Finally
            ' Finally runs on every path, including the early credit return, and closes all four
            ' recordsets.
            LukkRecordset(RS)
            LukkRecordset(RS1)
            LukkRecordset(rsPatient)
            LukkRecordset(rsTkassen)
        End Try

        ' This returns the filled builder, the untouched builder when jrID or the bill is missing,
        ' or Nothing after an exception.
        Return BehandlerKrav

    End Function

End Class
End Namespace
