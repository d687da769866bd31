Imports OPUS.GardaRio
Imports System.IO.StringWriter
Imports Opus.Data
Imports System.Xml
Imports OPUS.UI.General
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MultiTransport.Messages.Common
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Common.Types
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Namespace GalbemexLink
Partial Public Class cls_HELFO

#Region " 233 Trygdeskjema opus 5"

    ''' <summary>
    ''' Adds one settlement's reimbursement claim to BehandlerKrav and returns it. The handler comes
    ''' back unchanged when jrID is 0 or less or the settlement row is missing. It is Nothing when
    ''' any step throws, so callers must check for Nothing.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema24(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As BehandlerKravHandler
        ' Settlement ID read from the TKassen row that owns the journal line; it keys the later
        ' TKassen and Journal queries and is copied to oppgjorNr after the line loop.
        Dim tvrId As Long
        ' Running sum of slot 5, the fee, over every journal line; it starts at 0 because it is
        ' never reset, unlike the refund and share sums.
        Dim sumHonorar As Decimal
        ' Read from the settlement's DirekteOppgjor; it picks the fee column in most branches and,
        ' under a free card, decides whether the refund is taken from FKHon or worked out from
        ' RefHon and the count.
        Dim direkteOppgjor As Boolean
        ' Starts False and becomes True only when PasFrikortDato is non-empty; it changes the
        ' refund rules, the running total, the reported patient share and whether AddTakst sends
        ' the fee or the refund.
        Dim frikort As Boolean
        ' Holds the claim's type from Regningtype; inside the line loop it may switch to TUFKjort
        ' for one line, and it is set back from refTypeOppgj after the loop.
        Dim refType As OpusNRefType15
        ' The settlement's RefusjonOrto; besides the orthodontic rules, a value of exactly 100
        ' sends BittF lines down the fee-only branch and makes them count their fee in the total.
        Dim refusjonOrto As Integer
        ' Line number inside the journal loop, starting at 1 and also used as the honorarer index,
        ' then reused as the index over linjer, the region list and tenner.
        Dim i As Long
        Dim sql As String
        Dim rs As ADODB.Recordset
        Dim sumRefusjon As Decimal
        Dim sumEgenandel As Decimal
        ' Indexed by i in the TufKjort case; grown there when i goes above the last slot.
        Dim honorarer(30) As String
        ' Parallel to honorarer; the TUFKjort case writes a share of 0 at the same index i.
        Dim egenandeler(30) As String
        ' Built from Regningtype through NoRefTypeLangTekst09 and, for Bitt claims, extended with
        ' the refund percentage.
        Dim regningTekst As String = ""
        ' Holds one String array per journal line; the second pass over it decides which lines
        ' become AddTakst calls and with what amount.
        Dim linjer As New ArrayList
        ' Each entry is a String array of index, tooth or region value, surface or second value,
        ' and a marker where "J" means a jaw entry.
        Dim tenner As New ArrayList
        Dim flateListe As New ArrayList
        ' idType and fodselsnummer may each be Nothing when the patient target is added, as chosen
        ' in the patient block.
        Dim idType As String
        Dim fodselsnummer As String
        Dim fodselsdato As Date
        Dim kjonn As String
        Dim rsOppgjor As ADODB.Recordset
        Dim rsPasient As ADODB.Recordset
        ' The orthodontic flag and refund code start from the patient row; for Bitt claims the
        ' settlement's RefusjonOrto can set or replace them, and for every other type they are
        ' cleared.
        Dim ortoRecord As Boolean = False
        Dim ortoRefund As Short = 0
        ' Stays Nothing when Regningtype is neither 4 nor 5 and there is no valid free-card date.
        Dim behandlingType As String = Nothing
        Dim moderasjonKode As String = Nothing
        Dim moderasjonTekst As String = Nothing
        Dim behForm As String = Nothing
        Dim behFormTekst As String = Nothing
        Dim forsteBehDato As String = Nothing
        Dim dato As String = Nothing
        ' Double running total passed as the treatment's total amount; which slot each line adds
        ' depends on the type and free-card rules in the loop.
        Dim totalBelop As Double = 0
        Dim oppgjorDato As String
        Dim diagnose As String
        Dim icd10 As String
        Dim nyPasient As Boolean
        Dim forrigeTannlege As String
        Dim frikortTrygdekontor As String
        Dim rettighet As Boolean
        Dim direkteGiro As Boolean
        Dim hpr As String
        Dim delOppgjorNr As String
        ' Written only inside the line loop, for lines whose Refusjon is 75 or more.
        Dim refusjonProsent As Integer
        Dim sumTekst As String
        Dim oppgjorNr As String

        ' Everything up to the final Return runs inside one Try: a thrown error replaces the
        ' handler with Nothing, and the Finally closes whichever recordsets are still open.
        Try
            If jrID > 0 Then
                rs = New ADODB.Recordset
                ' Finds the settlement (TKassen) that owns the given journal line; with no match
                ' tvrId stays 0 and dato stays Nothing.
                sql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
                ' Forward-only and read-only because the row is read once; rs is closed and
                ' replaced before each new query, since the one variable serves all of them.
                rs.Open(sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rs.EOF Then
                    tvrId = CLng(mod_Misc.BNum(rs.Fields("ID").Value))
                    ' dato is the journal line's date as EDIDato text; it is used only as the
                    ' fallback for the first treatment date.
                    dato = mod_Misc.EDIDato(CDate(rs.Fields("Dato").Value))
                End If

                rs.Close()
                rs = New ADODB.Recordset
                ' The claim's start date is the earliest treatment date over all journal lines of
                ' the settlement, falling back to the journal line's own date.
                sql = "SELECT MIN(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & CStr(tvrId) & ")"
                rs.Open(sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                ' An aggregate query returns one row even with no matching lines, so the null
                ' check is what chooses between the minimum and the fallback.
                If Not rs.EOF Then
                    If Not IsDBNull(rs.Fields("BehDato").Value) Then
                        forsteBehDato = CStr(rs.Fields("BehDato").Value)
                    Else
                        forsteBehDato = dato
                    End If
                End If

                rs.Close()
                rsOppgjor = New ADODB.Recordset
                sql = "Select * From TKassen Where ID=" & CStr(tvrId)
                ' Opened keyset and optimistic and kept open to the end, because its fields
                ' (GUIDs, Merknad, PID, Regningtype, Sykdomslistepunkt, HPR, PasICD10, ID) are
                ' read at several later steps.
                rsOppgjor.Open(sql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                ' With no settlement row nothing is added and the handler is returned unchanged.
                If Not rsOppgjor.EOF Then
                    ' A credit claim is written from KredittGuid and returns right after its
                    ' single StepOut, without patient, treatment, rate or tooth data.
                    If _kredit Then
                        BehandlerKrav.AddEnkeltregningTarget(mod_Misc.CheckGuid(CStr(rsOppgjor.Fields("KredittGuid").Value)), CBool(mod_Misc.BBoolToStr(_kredit)), CStr(rsOppgjor.Fields("ID").Value), CDate(forsteBehDato), mod_Misc.BStr(rsOppgjor.Fields("Merknad").Value))
                        BehandlerKrav.StepOut()
                        ' The Finally block still runs on this Return and closes the open
                        ' rsOppgjor; rsPasient is never opened on this path.
                        Return BehandlerKrav
                    End If
                    ' For a normal claim the bill target uses RegningGuid instead of KredittGuid;
                    ' the other arguments match the credit case.
                    BehandlerKrav.AddEnkeltregningTarget(mod_Misc.CheckGuid(CStr(rsOppgjor.Fields("RegningGuid").Value)), CBool(mod_Misc.BBoolToStr(_kredit)), CStr(rsOppgjor.Fields("ID").Value), CDate(forsteBehDato), mod_Misc.BStr(rsOppgjor.Fields("Merknad").Value))
                    ' Added with fixed arguments for every non-credit claim, between the bill
                    ' target and the patient target.
                    BehandlerKrav.AddBetaltEgenandel(False, True)

                    rsPasient = New ADODB.Recordset
                    ' The patient is looked up by the settlement's PID; with no match, fixed
                    ' patient values are written further down so the patient target is still
                    ' added.
                    rsPasient.Open("Select * From Patient Where ActorID=" & rsOppgjor.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rsPasient.EOF Then
                        ' Only a True OrthoRecord loads OrthoRefund; otherwise both keep their
                        ' defaults of False and 0.
                        If rsPasient.Fields("OrthoRecord").Value = True Then
                            ortoRecord = True
                            ortoRefund = CShort(mod_Misc.BNum(rsPasient.Fields("OrthoRefund").Value))
                        End If
                        ' Sex is read as a number and sent as text, for example a stored 2 is sent
                        ' as "2".
                        kjonn = CStr(mod_Misc.BNum(rsPasient.Fields("Sex").Value))
                        ' A stored sex of 0 is sent as 9.
                        If CDbl(kjonn) = 0 Then
                            kjonn = CStr(9)
                        End If
                        ' HasDNumber chooses DNR, otherwise FNR. The number itself is built only
                        ' when PersonalNo has exactly 5 characters; otherwise the type is sent
                        ' without a number. With no valid birth date, neither is sent and the date
                        ' is Date.MinValue.
                        If rsPasient.Fields("HasDNumber").Value <> 0 Then
                            If IsDate(rsPasient.Fields("BirthDate").Value) Then
                                ' The birth date goes through EDIDato and back through CDate
                                ' before it is sent.
                                fodselsdato = CDate(mod_Misc.EDIDato(CDate(rsPasient.Fields("BirthDate").Value)))
                                If Len(mod_Misc.BStr(rsPasient.Fields("PersonalNo").Value)) = 5 Then
                                    idType = "DNR"
                                    ' The D-number prefix comes from BuildDNumber on the birth
                                    ' date, instead of the plain ddMMyy format used for FNR below.
                                    fodselsnummer = mod_Misc.BuildDNumber(CDate(rsPasient.Fields("BirthDate").Value)) & mod_Misc.BStr(rsPasient.Fields("PersonalNo").Value)
                                Else
                                    idType = "DNR"
                                    fodselsnummer = Nothing
                                End If
                            Else
                                fodselsdato = Date.MinValue
                                idType = Nothing
                                fodselsnummer = Nothing
                            End If
                        ElseIf IsDate(rsPasient.Fields("BirthDate").Value) Then
                            fodselsdato = CDate(mod_Misc.EDIDato(CDate(rsPasient.Fields("BirthDate").Value)))
                            If Len(mod_Misc.BStr(rsPasient.Fields("PersonalNo").Value)) = 5 Then
                                idType = "FNR"
                                ' For example, birth date 1 May 1990 with PersonalNo 12345 gives
                                ' "010590" & "12345", an 11-character number.
                                fodselsnummer = Format(rsPasient.Fields("BirthDate").Value, "ddMMyy") & mod_Misc.BStr(rsPasient.Fields("PersonalNo").Value)
                            Else
                                idType = "FNR"
                                fodselsnummer = Nothing
                            End If
                        Else
                            fodselsdato = Date.MinValue
                            idType = Nothing
                            fodselsnummer = Nothing
                        End If
                        ' Names are trimmed by LTStrTrim; "NO", "8116" and "1" are fixed literals
                        ' for every patient, and the middle name and last argument are Nothing.
                        BehandlerKrav.AddPatientTarget(mod_Misc.LTStrTrim(rsPasient.Fields("LastName").Value), Nothing, mod_Misc.LTStrTrim(rsPasient.Fields("FirstName").Value), kjonn, "NO", fodselsnummer, idType, "8116", fodselsdato, "1", Nothing)
                    Else
                        ' The fallback writes literal placeholder name, sex, number, type and
                        ' birth date values, with the same fixed remaining arguments as the normal
                        ' path.
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
                    End If
                    ' Closes the patient target before the treatment target is added; the two
                    ' StepOut calls at the end pair with the bill and treatment targets.
                    BehandlerKrav.StepOut()

                    ' Regningtype 5 gives K and 4 gives Y; any valid free-card date then overrides
                    ' either with F.
                    If rsOppgjor.Fields("Regningtype").Value = 5 Then
                        behandlingType = "K"
                    ElseIf rsOppgjor.Fields("Regningtype").Value = 4 Then
                        behandlingType = "Y"
                    End If
                    If IsDate(rsOppgjor.Fields("PasFrikortDato").Value) Then
                        behandlingType = "F"
                    End If
                    ' Orthodontic refund 4 or 5 sets moderation code S; the same rule is repeated
                    ' below for the settlement's own RefusjonOrto.
                    If ortoRecord AndAlso (ortoRefund = 4 Or ortoRefund = 5) Then
                        moderasjonKode = "S"
                        moderasjonTekst = "Søskenmoderasjon"
                    End If
                    ' Treatment form and its text are set only when BehForm is not null; otherwise
                    ' both stay Nothing in the treatment target.
                    If Not IsDBNull(rsOppgjor.Fields("BehForm").Value) Then
                        behForm = Trim(mod_Misc.BStr(rsOppgjor.Fields("BehForm").Value))
                        behFormTekst = GetBehFormTekstFraKode(behForm)
                    End If

                    rs = New ADODB.Recordset
                    ' Same query as at the start, re-read for the settlement fields; tvrId gets
                    ' the same value again.
                    sql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
                    rs.Open(sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    ' Only when the join finds the journal line are the settlement fields loaded;
                    ' otherwise direkteOppgjor, frikort, refType, refusjonOrto and the rest keep
                    ' their defaults for the line loop.
                    If Not rs.EOF Then
                        tvrId = CLng(mod_Misc.BNum(rs.Fields("ID").Value))
                        oppgjorDato = Format(mod_Misc.BStr(rs.Fields("Dato").Value), "Short Date")
                        diagnose = mod_Misc.BStr(rs.Fields("PasDiagnose").Value)
                        icd10 = mod_Misc.BStr(rs.Fields("PasICD10").Value)
                        ' CBool on a null NyPasient, DirekteOppgjor or Rettighet throws, which
                        ' ends in the outer Catch.
                        nyPasient = CBool(rs.Fields("NyPasient").Value)
                        forrigeTannlege = mod_Misc.BStr(rs.Fields("PasForrigeTannlege").Value)
                        ' Any non-empty free-card date counts as a free card, whether or not it
                        ' parses as a date.
                        If mod_Misc.BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                            frikort = True
                        End If
                        frikortTrygdekontor = mod_Misc.BStr(rs.Fields("PasFrikortTrygdekontor").Value)
                        direkteOppgjor = CBool(rs.Fields("DirekteOppgjor").Value)
                        ' The same Regningtype number is read as OpusNRefType09 for the text here
                        ' and as OpusNRefType15 for refType just below.
                        regningTekst = NoRefTypeLangTekst09(CType(mod_Misc.BNum(rs.Fields("Regningtype").Value), OpusNRefType09))
                        rettighet = CBool(rs.Fields("Rettighet").Value)
                        refType = CType(mod_Misc.BNum(rs.Fields("Regningtype").Value), OpusNRefType15)
                        refusjonOrto = CInt(mod_Misc.BNum(rs.Fields("RefusjonOrto").Value))
                        ' Only Bitt claims keep orthodontic data, taken from the patient or else
                        ' from the settlement's RefusjonOrto; every other type clears it.
                        If refType = OpusNRefType15.Bitt Then
                            ' When the patient has no orthodontic record, a positive RefusjonOrto
                            ' on the settlement fills it in, e.g. 5 sets ortoRefund to 5 and the
                            ' sibling moderation.
                            If Not ortoRecord And refusjonOrto > 0 Then
                                ortoRecord = True
                                ortoRefund = CShort(refusjonOrto)
                                If ortoRefund = 4 Or ortoRefund = 5 Then
                                    moderasjonKode = "S"
                                    moderasjonTekst = "Søskenmoderasjon"
                                End If
                            End If
                            ' Because a value cannot equal both 4 and 5, the middle test is true
                            ' for every ortoRefund, so a settlement RefusjonOrto of 4 or 5
                            ' replaces the refund whenever ortoRecord is set.
                            If ortoRecord AndAlso (Not (ortoRefund = 4) Or Not (ortoRefund = 5)) AndAlso (refusjonOrto = 4 Or refusjonOrto = 5) Then
                                ortoRefund = CShort(refusjonOrto)
                                If ortoRefund = 4 Or ortoRefund = 5 Then
                                    moderasjonKode = "S"
                                    moderasjonTekst = "Søskenmoderasjon"
                                End If
                            End If
                        Else
                            ' Clearing these does not reset moderasjonKode and moderasjonTekst, so
                            ' a sibling moderation set from the patient above is still sent for
                            ' non-Bitt claims.
                            ortoRecord = False
                            ortoRefund = 0
                        End If
                        If refType = OpusNRefType15.Bitt Then
                            ' Appends " - ", the percentage SettRefProsent returns for
                            ' RefusjonOrto, and "%".
                            regningTekst = regningTekst & " - " & CStr(SettRefProsent(CType(mod_Misc.BNum(rs.Fields("RefusjonOrto").Value), OpusNRefusion))) & "%"
                        End If
                        direkteGiro = CBool(rs.Fields("DirekteGiro").Value)
                        hpr = mod_Misc.BStr(rs.Fields("HPR").Value)
                        ' DelOppgjorNr is kept only when it is above 0; otherwise delOppgjorNr
                        ' stays Nothing.
                        If mod_Misc.BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                            delOppgjorNr = mod_Misc.BStr(rs.Fields("DelOppgjorNr").Value)
                        End If
                    End If

                    rs.Close()
                    rs = New ADODB.Recordset
                    ' Journal lines with these three codes are left out of the claim.
                    sql = "SELECT * FROM Journal WHERE Journal.TVRID = " & CStr(tvrId) & " AND Kode NOT IN (32000,32001,22400)"
                    rs.Open(sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    ' Refund and share sums start from 0 before the loop adds each line's slots 6
                    ' and 7.
                    sumRefusjon = 0
                    sumEgenandel = 0
                    ' Slots used per line: 0 running number, 1 date, 4 rate code, 5 fee, 6 refund,
                    ' 7 patient share, 8 count, 11 Refusjon for rate 501. The other slots are not
                    ' set here.
                    Dim linje(11) As String
                    Dim tann(2) As String
                    ' Numbering starts at 1, so the first line gets "1" in slot 0 and honorarer
                    ' slot 0 is never filled by the loop.
                    i = 1
                    ' Keeps the claim's type so each line can return to it after a TUFKjort line.
                    Dim refTypeOppgj As OpusNRefType15 = refType
                    Do While Not rs.EOF
                        ' A fresh array each pass is required: linjer stores the reference, so
                        ' reusing one array would make every entry the last line.
                        ReDim linje(11)
                        ' Refusjon of 75 or more switches refType to TUFKjort for this line
                        ' only; the next line and the totals after the loop use the claim's type
                        ' again.
                        If mod_Misc.BNum(rs.Fields("Refusjon").Value) >= 75 Then
                            ' For example Refusjon 80 gives refusjonProsent 5.
                            refusjonProsent = rs.Fields("Refusjon").Value - 75
                            refType = OpusNRefType15.TUFKjort
                        Else
                            refType = refTypeOppgj
                        End If
                        linje(0) = CStr(i)
                        If Not IsDBNull(rs.Fields("BehDato").Value) Then
                            ' A line's date is its own BehDato, or its Dato when BehDato is null,
                            ' as short date text.
                            linje(1) = Format(mod_Misc.BStr(rs.Fields("BehDato").Value), "Short Date")
                        Else
                            linje(1) = Format(mod_Misc.BStr(rs.Fields("Dato").Value), "Short Date")
                        End If
                        ' A positive Tann takes precedence, so a line with both a tooth and a Jaw
                        ' value adds only tooth entries.
                        If mod_Misc.BNum(rs.Fields("Tann").Value) > 0 Then
                            ' Each surface entry is copied into a new tann array; only entries
                            ' whose first element is above 0 become teeth.
                            flateListe = mod_Misc.Flater(CShort(rs.Fields("Tann").Value), CBool(rs.Fields("FL1").Value), CBool(rs.Fields("FL2").Value), CBool(rs.Fields("FL3").Value), CBool(rs.Fields("FL4").Value), CBool(rs.Fields("FL5").Value), 0, 0)
                            For j As Integer = 0 To flateListe.Count - 1
                                Dim flate As String() = CType(flateListe(j), String())
                                If CDbl(flate(0)) > 0 Then
                                    ReDim tann(3)
                                    ' Slot 0 holds the entry's position j within this line's
                                    ' surface list, not the line number.
                                    tann(0) = CStr(j)
                                    tann(1) = flate(0)
                                    tann(2) = flate(1)
                                    tann(3) = flate(2)
                                    tenner.Add(tann)
                                End If
                            Next
                        ElseIf Not IsDBNull(rs.Fields("Jaw").Value) AndAlso IsNumeric(rs.Fields("Jaw").Value) Then
                            ' Without a tooth, a numeric Jaw value is expanded by Region, and only
                            ' its "J" entries are kept, with slot 0 set to 0.
                            flateListe = mod_Misc.Region(CInt(rs.Fields("Jaw").Value))
                            For j As Integer = 0 To flateListe.Count - 1
                                Dim kjeve As String() = CType(flateListe(j), String())
                                If kjeve(2) = "J" Then
                                    ReDim tann(3)
                                    tann(0) = CStr(0)
                                    tann(1) = kjeve(0)
                                    tann(2) = kjeve(1)
                                    tann(3) = kjeve(2)
                                    tenner.Add(tann)
                                End If
                            Next
                        End If
                        ' Slot 4 holds the rate code as text; later steps compare it with strings
                        ' such as "423", "501" and "NPE1".
                        linje(4) = mod_Misc.BStr(rs.Fields("TakstIDRef").Value)
                        ' Count is CodeX only for rates that use a count and when CodeX is above
                        ' 1, so linje(8) is always at least 1. This makes the divisions by it
                        ' further down safe.
                        If mod_Misc.RateUsesNoOf(CInt(mod_Misc.BNum(rs.Fields("Kode").Value))) And mod_Misc.BNum(rs.Fields("CodeX").Value) > 1 Then
                            linje(8) = CStr(rs.Fields("CodeX").Value)
                        Else
                            linje(8) = CStr(1)
                        End If

                        ' FKHon is used under direct settlement and FKHon1 otherwise; the same
                        ' pattern repeats in the branches below.
                        If refType = OpusNRefType15.Bitt Then
                            If direkteOppgjor Then
                                linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                            Else
                                linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon1").Value))
                            End If
                        ElseIf refType = OpusNRefType15.BittF And refusjonOrto = 100 Then
                            If direkteOppgjor Then
                                linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                            Else
                                linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon1").Value))
                            End If
                        ElseIf refType = OpusNRefType15.BittF And Not (refusjonOrto = 100) Then
                            ' BittF below 100 takes FKHon2 as the fee and fills the refund from
                            ' FKHon, FKHon1 or RefHon times the count.
                            linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value))
                            If direkteOppgjor Then
                                If frikort Then
                                    If mod_Misc.BNum(linje(5)) < mod_Misc.BNum(rs.Fields("RefHon").Value) Then
                                        ' Both arms give FKHon, so a free-card fee below RefHon
                                        ' gives refund FKHon whatever the Refusjon rate.
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                        Else
                                            linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                        End If
                                    ElseIf rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        ' Half-rate refund is RefHon times count divided by 2,
                                        ' e.g. RefHon 400 and count 2 give 400.
                                        linje(6) = CStr(mod_Misc.BNum(rs.Fields("RefHon").Value) * mod_Misc.BNum(linje(8)) / 2)
                                    Else
                                        linje(6) = CStr(mod_Misc.BNum(rs.Fields("RefHon").Value) * mod_Misc.BNum(linje(8)))
                                    End If
                                Else
                                    linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                End If
                            Else
                                linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon1").Value))
                            End If
                        Else
                            Select Case refType
                                ' These types take FKHon2 as the fee; the Ref50 share written here
                                ' is the fractional part Decimal.Round leaves, and it is replaced
                                ' by the share step after this block.
                                Case OpusNRefType15.PerioB, OpusNRefType15.Egenomsorg, OpusNRefType15.Munntorrhet, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        linje(7) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(mod_Misc.BNum(rs.Fields("FKHon2").Value))))
                                        linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value))
                                    Else
                                        linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value))
                                    End If
                                    ' Under direct settlement the refund depends on the free card
                                    ' and on whether the fee is below RefHon; without it, Ref50
                                    ' halves RefHon times the count and other rates use FKHon1 or
                                    ' RefHon times the count.
                                    If direkteOppgjor Then
                                        If frikort Then
                                            If mod_Misc.BNum(linje(5)) < mod_Misc.BNum(rs.Fields("RefHon").Value) Then
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    ' Half-rate refunds are floored to whole kroner,
                                                    ' e.g. 250.50 becomes 250.
                                                    linje(6) = CStr(Decimal.Floor(CDec(mod_Misc.BNum(rs.Fields("FKHon").Value) * mod_Misc.BNum(linje(8)))))
                                                Else
                                                    linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value) * mod_Misc.BNum(linje(8)))
                                                End If
                                            ElseIf rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                linje(6) = CStr(Decimal.Floor(CDec(mod_Misc.BNum(rs.Fields("FKHon2").Value) * mod_Misc.BNum(linje(8)))))
                                            Else
                                                linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value) * mod_Misc.BNum(linje(8)))
                                            End If
                                        ElseIf mod_Misc.BNum(linje(5)) < mod_Misc.BNum(rs.Fields("RefHon").Value) Then
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                ' For example RefHon 501 and count 1 at Ref50 give
                                                ' 250.5, floored to 250.
                                                linje(6) = CStr(Decimal.Floor(CDec(mod_Misc.BNum(rs.Fields("RefHon").Value) * mod_Misc.BNum(linje(8)) / 2)))
                                            Else
                                                ' Here the refund is FKHon without multiplying by
                                                ' the count.
                                                linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                            End If
                                        ElseIf rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            linje(6) = CStr(Decimal.Floor(CDec(mod_Misc.BNum(rs.Fields("RefHon").Value) * mod_Misc.BNum(linje(8)) / 2)))
                                        Else
                                            linje(6) = CStr(mod_Misc.BNum(rs.Fields("RefHon").Value) * mod_Misc.BNum(linje(8)))
                                        End If
                                    ElseIf rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        linje(6) = CStr(Decimal.Floor(CDec(mod_Misc.BNum(rs.Fields("RefHon").Value) * mod_Misc.BNum(linje(8)) / 2)))
                                    ElseIf CDbl(linje(5)) < mod_Misc.BNum(rs.Fields("RefHon").Value) Then
                                        linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon1").Value))
                                    Else
                                        linje(6) = CStr(mod_Misc.BNum(rs.Fields("RefHon").Value) * mod_Misc.BNum(linje(8)))
                                    End If
                                Case OpusNRefType15.TUFKjort
                                    ' With upper bound 30, the 31st line (i = 31) grows both
                                    ' arrays to upper bound 31, keeping earlier entries.
                                    If i > UBound(honorarer) Then
                                        ReDim Preserve honorarer(CInt(i))
                                        ReDim Preserve egenandeler(CInt(i))
                                    End If
                                    If direkteOppgjor Then
                                        honorarer(i) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                        linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                    Else
                                        honorarer(i) = CStr(mod_Misc.BNum(rs.Fields("FKHon1").Value))
                                        linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon1").Value))
                                    End If
                                    ' A TUFKjort line has refund 0, so the share step below makes
                                    ' its share equal to the fee.
                                    egenandeler(i) = CStr(0)
                                    linje(6) = CStr(0)
                                Case Else
                                    ' Only NPE1 keeps a fractional fee. Other fees go through
                                    ' Decimal.Round, which rounds halves to even, so 100.5 becomes
                                    ' 100 and 101.5 becomes 102.
                                    If linje(4).ToString().ToUpper() = "NPE1".ToUpper() Then
                                        linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value))
                                    Else
                                        linje(5) = CStr(Decimal.Round(CDec(mod_Misc.BNum(rs.Fields("FKHon2").Value))))
                                    End If
                                    If direkteOppgjor Then
                                        linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                    Else
                                        linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon1").Value))
                                    End If
                            End Select
                        End If

                        ' Patient share is fee minus refund. Two negative amounts keep their
                        ' difference. A refund above the fee is capped at the fee with share 0,
                        ' e.g. fee 300 and refund 350 give refund 300 and share 0. Half-rate
                        ' rounds both amounts before subtracting.
                        If mod_Misc.BNum(linje(5)) < 0 And mod_Misc.BNum(linje(6)) < 0 Then
                            linje(7) = CStr(mod_Misc.BNum(linje(5)) - mod_Misc.BNum(linje(6)))
                        ElseIf mod_Misc.BNum(linje(5)) < mod_Misc.BNum(linje(6)) Then
                            linje(6) = CStr(mod_Misc.BNum(linje(5)))
                            linje(7) = CStr(0)
                        ElseIf rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                            linje(7) = CStr(Decimal.Round(CDec(mod_Misc.BNum(linje(5)))) - Decimal.Round(CDec(mod_Misc.BNum(linje(6)))))
                        Else
                            linje(7) = CStr(mod_Misc.BNum(linje(5)) - mod_Misc.BNum(linje(6)))
                        End If

                        ' Rates 423 and 504 override the amounts worked out above.
                        If linje(4) = "423" Or linje(4) = "504" Then
                            ' Inside the IsRefTakst17 branch the fee becomes 0 and FKHon2 is split
                            ' 80/20 into refund and share, except with a free card under direct
                            ' settlement, where the fee is FKHon2 and the share is its fractional
                            ' part.
                            If mod_Misc.IsRefTakst17(refType) Then
                                If mod_Misc.IsFrikortRef15(refType, "") Then
                                    If frikort Then
                                        linje(5) = CStr(0)
                                        If direkteOppgjor Then
                                            If refType = OpusNRefType15.PerioB Then
                                                ' Both arms give the same value, the fractional part
                                                ' FKHon2 leaves after Decimal.Round; the refund from
                                                ' the earlier steps is kept.
                                                linje(7) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(mod_Misc.BNum(rs.Fields("FKHon2").Value))))
                                            Else
                                                linje(7) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(mod_Misc.BNum(rs.Fields("FKHon2").Value))))
                                            End If
                                            linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value))
                                        Else
                                            ' Refund is 80% floored and share 20% rounded up, so
                                            ' together they equal FKHon2 when it is whole, e.g.
                                            ' 1234 gives 987 and 247.
                                            linje(6) = CStr(Math.Floor(mod_Misc.BNum(rs.Fields("FKHon2").Value) / 100 * 80))
                                            If refType = OpusNRefType15.PerioB Then
                                                linje(7) = CStr(Math.Ceiling(mod_Misc.BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                            Else
                                                linje(7) = CStr(Math.Ceiling(mod_Misc.BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                            End If
                                        End If
                                    Else
                                        linje(5) = CStr(0)
                                        ' For example FKHon2 1000 gives refund 800 and share 200,
                                        ' with the fee 0.
                                        linje(6) = CStr(Math.Floor(mod_Misc.BNum(rs.Fields("FKHon2").Value) / 100 * 80))
                                        If refType = OpusNRefType15.PerioB Then
                                            linje(7) = CStr(Math.Ceiling(mod_Misc.BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                        Else
                                            linje(7) = CStr(Math.Ceiling(mod_Misc.BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                        End If
                                    End If
                                Else
                                    linje(5) = CStr(0)
                                    linje(6) = CStr(Math.Floor(mod_Misc.BNum(rs.Fields("FKHon2").Value) / 100 * 80))
                                    If refType = OpusNRefType15.PerioB Then
                                        linje(7) = CStr(Math.Ceiling(mod_Misc.BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                    Else
                                        linje(7) = CStr(Math.Ceiling(mod_Misc.BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                    End If
                                End If
                            ElseIf mod_Misc.IsFrikortRef15(refType, "") Then
                                If frikort Then
                                    If refType = OpusNRefType15.PerioB Then
                                        linje(7) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(mod_Misc.BNum(rs.Fields("FKHon2").Value))))
                                    Else
                                        linje(7) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(mod_Misc.BNum(rs.Fields("FKHon2").Value))))
                                    End If
                                    linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value))
                                Else
                                    linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                    linje(6) = ""
                                    linje(7) = ""
                                End If
                            Else
                                ' Other types on these rates get refund 0 and share 0, with the
                                ' fee from FKHon or FKHon1 by direct settlement; the TUF arms set
                                ' the same values as the others.
                                If direkteOppgjor Then
                                    If refType = OpusNRefType15.TUF OrElse refType = OpusNRefType15.TUFKjort Then
                                        linje(6) = CStr(0)
                                        linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                    Else
                                        linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                        linje(6) = CStr(0)
                                    End If
                                ElseIf refType = OpusNRefType15.TUF OrElse refType = OpusNRefType15.TUFKjort Then
                                    linje(6) = CStr(0)
                                    linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon1").Value))
                                Else
                                    linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon1").Value))
                                    linje(6) = CStr(0)
                                End If
                                linje(7) = CStr(0)
                            End If
                        End If

                        ' Type-specific adjustments run after the share is computed, so they
                        ' overwrite it.
                        Select Case refType
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                Select Case linje(4)
                                    ' Rate 423 keeps the values from the steps above for both
                                    ' PerioA and PerioB.
                                    Case "423"
                                    Case "705", "706", "707"
                                        If refType = OpusNRefType15.PerioA Then
                                            linje(7) = CStr(0)
                                        End If
                                    Case Else
                                        ' refType can only be PerioB or PerioA in this branch, so
                                        ' other rates keep their share for both types.
                                        Select Case refType
                                            Case OpusNRefType15.PerioB
                                            Case OpusNRefType15.PerioA
                                            Case Else
                                                linje(7) = CStr(0)
                                        End Select
                                End Select
                                ' Rate 501 with Refusjon 10 stores the Refusjon value in slot 11
                                ' so the line is still sent when its refund is 0.
                                If linje(4) = "501" And rs.Fields("Refusjon").Value = 10 Then
                                    ' With a free card the refund from above is kept, the fee
                                    ' becomes FKHon2 and the share 0; without one, fee, refund and
                                    ' share are all 0.
                                    If frikort Then
                                        linje(5) = CStr(mod_Misc.BNum(rs.Fields("FKHon2").Value))
                                        linje(7) = CStr(0)
                                        linje(11) = CStr(rs.Fields("Refusjon").Value)
                                    Else
                                        linje(5) = CStr(0)
                                        linje(6) = CStr(0)
                                        linje(7) = CStr(0)
                                        linje(11) = CStr(rs.Fields("Refusjon").Value)
                                    End If
                                End If
                            Case OpusNRefType15.SAMK
                                Select Case linje(4)
                                    Case "705", "706", "707"
                                        linje(7) = CStr(0)
                                End Select
                            ' For these rates of Sjeldne and LKG the refund becomes FKHon, while
                            ' the share worked out above is not recomputed.
                            Case OpusNRefType15.Sjeldne, OpusNRefType15.LKG
                                Select Case linje(4)
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                        linje(6) = CStr(mod_Misc.BNum(rs.Fields("FKHon").Value))
                                End Select
                        End Select

                        ' Totals add every line, including ones that are not sent as rates below.
                        sumRefusjon += mod_Misc.BNum(linje(6))
                        sumEgenandel += mod_Misc.BNum(linje(7))
                        ' Only summed; the treatment target is given sumEgenandel and totalBelop,
                        ' not this value.
                        sumHonorar += mod_Misc.BNum(linje(5))
                        ' For types where IsRefTakst17 holds, the total counts the refund, except
                        ' that free card and BittF at 100 count the fee. Other types count the
                        ' fee, and free card adds the share on top, except for BittF.
                        If mod_Misc.IsRefTakst17(refType) Then
                            If frikort Then
                                ' For example a free-card line with fee 500 and share 100 adds 500
                                ' here and 100 below, 600 in all.
                                totalBelop += mod_Misc.BNum(linje(5))
                            ElseIf refType = OpusNRefType15.BittF And refusjonOrto = 100 Then
                                totalBelop += mod_Misc.BNum(linje(5))
                            ElseIf refType = OpusNRefType15.BittF And Not (refusjonOrto = 100) Then
                                totalBelop += mod_Misc.BNum(linje(6))
                            Else
                                totalBelop += mod_Misc.BNum(linje(6))
                            End If
                        Else
                            totalBelop += mod_Misc.BNum(linje(5))
                        End If
                        If frikort AndAlso refType <> OpusNRefType15.BittF Then
                            totalBelop += mod_Misc.BNum(linje(7))
                        End If
                        linjer.Add(linje)
                        i += 1
                        rs.MoveNext()
                    Loop
                    rs.Close()
                    ' Setting rs to Nothing lets the Finally block skip it.
                    rs = Nothing
                    refType = refTypeOppgj

                    ' Patient share is reported only for IsRefTakst17 types, not for the listed
                    ' types or BittF, and never with a free card. These checks use the claim's
                    ' type.
                    If Not mod_Misc.IsRefTakst17(refType) Then
                        sumEgenandel = 0
                    End If
                    Select Case refType
                        Case OpusNRefType15.Sjeldne, OpusNRefType15.LKG, OpusNRefType15.Svulster, OpusNRefType15.Infeksjon, OpusNRefType15.RøntgenLege
                            sumEgenandel = 0
                    End Select
                    If refType = OpusNRefType15.BittF Then
                        sumEgenandel = 0
                    End If
                    ' With a free card the refund and share are added into sumTekst, e.g. 800 and
                    ' 200 give "1000", and the reported share is 0.
                    If frikort Then
                        sumTekst = CStr(sumRefusjon + sumEgenandel)
                        sumEgenandel = 0
                    Else
                        sumTekst = CStr(sumRefusjon)
                    End If
                    ' oppgjorNr takes the settlement ID as text.
                    oppgjorNr = CStr(tvrId)

                    ' The reported share and total are both in NOK.
                    BehandlerKrav.AddBehandlingTarget(behandlingType, "1", Trim(mod_Misc.BStr(rsOppgjor.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(mod_Misc.BStr(rsOppgjor.Fields("HPR").Value)), moderasjonKode, moderasjonTekst, behForm, behFormTekst, CDbl(sumEgenandel), "NOK", totalBelop, "NOK")

                    If mod_Misc.BStr(rsOppgjor.Fields("PasICD10").Value) <> "" Then
                        ' The diagnosis has its own Try, so a bad ICD-10 value only shows a
                        ' message and leaves the diagnosis out; HasError is set to False and the
                        ' claim goes on.
                        Try
                            BehandlerKrav.AddDiagnose(mod_Misc.BStr(rsOppgjor.Fields("PasICD10").Value), "7110")
                        Catch ex As Exception
                            ' The patient part of the message is empty when no patient row was
                            ' found.
                            UserMessage.ShowError("Oppgjør " & rsOppgjor.Fields("ID").Value & ", pas. " & If(rsPasient.EOF, "", rsPasient.Fields("CustomerNo").Value & " " & rsPasient.Fields("Displayedname").Value) & vbCrLf & "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & vbCrLf & ex.Message)
                            HasError = False
                        End Try
                    End If

                    ' Second pass: each stored line is sent as a rate, or skipped when both its
                    ' refund and fee are 0 and it is not the 501 case.
                    For i = 0 To linjer.Count - 1
                        Dim takst As String() = CType(linjer(i), String())
                        ' And binds tighter than Or here, so a line is sent when its refund is
                        ' non-zero, or when it is rate 501 with Refusjon 10, or otherwise when its
                        ' fee is non-zero.
                        If Not (mod_Misc.BNum(takst(6)) = 0) Or takst(4) = "501" And mod_Misc.BNum(takst(11)) = 10 Then
                            ' With a count above 1 the unit amount is sent with the count, e.g.
                            ' refund 600 for count 3 is sent as 200 with count 3. A free card
                            ' sends the fee instead of the refund.
                            If CDbl(takst(8)) > 1 Then
                                If frikort Then
                                    BehandlerKrav.AddTakst(CDbl(takst(5)) / CDbl(takst(8)), "NOK", takst(4), CInt(takst(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(takst(6)) / CDbl(takst(8)), "NOK", takst(4), CInt(takst(8)))
                                End If
                            ElseIf frikort Then
                                BehandlerKrav.AddTakst(CDbl(takst(5)), "NOK", takst(4), CInt(takst(8)))
                            Else
                                BehandlerKrav.AddTakst(CDbl(takst(6)), "NOK", takst(4), CInt(takst(8)))
                            End If
                        ElseIf mod_Misc.BNum(takst(5)) <> 0 Then
                            If CDbl(takst(8)) > 1 Then
                                BehandlerKrav.AddTakst(CDbl(takst(5)) / CDbl(takst(8)), "NOK", takst(4), CInt(takst(8)))
                            Else
                                BehandlerKrav.AddTakst(CDbl(takst(5)), "NOK", takst(4), CInt(takst(8)))
                            End If
                        End If
                        mod_Misc.BNum(sumEgenandel)
                    Next

                    ' Under IS2024 a claim with no teeth gets the "J" entries of region 0 instead.
                    If tenner.Count = 0 Then
                        Select Case InsuranceSystem
                            ' Only IS2024 adds these; under other systems an empty tenner sends no
                            ' teeth.
                            Case OpusNInsuranceSystem.IS2024
                                flateListe = mod_Misc.Region(0)
                                For i = 0 To flateListe.Count - 1
                                    Dim kjeve As String() = CType(flateListe(i), String())
                                    If kjeve(2) = "J" Then
                                        ReDim tann(3)
                                        tann(0) = CStr(0)
                                        tann(1) = kjeve(0)
                                        tann(2) = kjeve(1)
                                        tann(3) = kjeve(2)
                                        tenner.Add(tann)
                                    End If
                                Next
                        End Select
                    End If

                    ' Under IS2024 every entry becomes one AddTann call; under other systems
                    ' entries whose slot 1 is 0 or below are skipped.
                    For i = 0 To tenner.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2024
                                Dim tannIS2024 As String() = CType(tenner(i), String())
                                ' Under IS2024 a tooth above 0 that is not a jaw entry is sent as
                                ' number plus surface; jaw entries send elements 1 and 2. Other
                                ' systems send only entries above 0.
                                If CDbl(tannIS2024(1)) > 0 And tannIS2024(3) <> "J" Then
                                    BehandlerKrav.AddTann(tannIS2024(1) & tannIS2024(2), tannIS2024(3))
                                Else
                                    BehandlerKrav.AddTann(tannIS2024(1), tannIS2024(2))
                                End If
                            Case Else
                                Dim tannData As String() = CType(tenner(i), String())
                                If CDbl(tannData(1)) > 0 Then
                                    BehandlerKrav.AddTann(tannData(1) & tannData(2), tannData(3))
                                End If
                        End Select
                    Next
                    BehandlerKrav.StepOut()
                    BehandlerKrav.StepOut()
                End If
            End If
        Catch ex As Exception
            ' Any failure above drops the whole claim: the caller gets Nothing instead of a partly
            ' built handler.
            BehandlerKrav = Nothing
        Finally
            ' These checks also run after the early credit Return and after any error, so no
            ' recordset is left open.
            If rs IsNot Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
            If rsOppgjor IsNot Nothing AndAlso rsOppgjor.State = ADODB.ObjectStateEnum.adStateOpen Then rsOppgjor.Close()
            If rsPasient IsNot Nothing AndAlso rsPasient.State = ADODB.ObjectStateEnum.adStateOpen Then rsPasient.Close()
        End Try
        ' Returns the handler with the claim added, unchanged when nothing was found, or Nothing
        ' after a failure.
        Return BehandlerKrav
    End Function

#End Region

End Class
End Namespace
