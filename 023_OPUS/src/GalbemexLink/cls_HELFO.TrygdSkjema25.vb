' Builds one treatment claim on the BehandlerKrav builder passed in, starting from a single
' journal row. That row leads to its settlement in TKassen, whose header, patient record and
' journal lines are then read in turn. Each journal line becomes a string array holding fee,
' settled amount, patient share and count, chosen by the settlement's refund type, the
' direct-settlement flag and whether the patient has a free card. The arrays are summed into claim
' totals and written out as rate entries, followed by the teeth or mouth regions the lines
' touched. The builder is filled in a fixed order (bill target, paid-share call, patient,
' treatment, diagnosis, rates, teeth), each opened target is closed with StepOut, and the same
' builder comes back, or Nothing if any step throws.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Xml
Imports OPUS.UI.General
Imports OPUS.UI.General.My.Resources
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common

Namespace GalbemexLink
Partial Public Class cls_HELFO

#Region " Skriv TrygdSkjema 2.5 "

    ''' <summary>
    ''' The result is the builder passed in, changed in place. A jrID of zero or less skips all work
    ''' and returns it unchanged. With _kredit = True only a credit bill target is written before an
    ''' early return. InsuranceSystem only affects how teeth and regions are written at the end.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema25(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        Dim i As Long
        Dim TVRID As Long

        Dim sSQL As String
        ' Verdi and ddSend start with slots 0 to 30; the TUFKjort branch in the line loop enlarges
        ' both whenever the line counter passes 30, so a settlement with more lines does not
        ' overrun them.
        Dim Verdi(0 To 30) As String
        Dim RegnLinje(0 To 30) As String
        Dim FLåser(0 To 30) As String
        Dim sXML(0 To 30) As String
        Dim ddSend(0 To 30) As String

        Dim FKHonSum As Decimal 'Sum av Egenandel

        Dim FakturaListe As New ArrayList
        Dim OppsettListe As New ArrayList
        Dim aRegion As New ArrayList
        Dim sSex As String
        Dim rs, rsTVR, rspas As ADODB.Recordset
        Dim HPR As String
        Dim OPPnr As String
        Dim DirGiro As Boolean
        Dim DirOpp As Boolean
        Dim Rettighet As Boolean
        Dim RefusjonsType15 As OpusNRefType15
        Dim iRefOrto As Integer
        Dim sTmp As String
        Dim sForsikringsbeskrivelse As String = Nothing
        Dim sKravtype As String = Nothing
        Dim sforsikringstype As String = Nothing
        Dim sBehandlingstype As String = Nothing
        Dim sBehandlingstypeTekst As String = Nothing
        Dim sBehandlingsdato As String = Nothing
        Dim sEgenandelEtterHonorarBeløp As String
        Dim DateS As String = Nothing

        ' Per-line working array, rebuilt for each journal line: 0 holds the line counter, 1 the
        ' treatment date, 4 the rate code, 5 the fee, 6 the settled amount, 7 the patient share, 8
        ' the count, and 11 the Refusjon value for rate 501 in the Perio branch; the other slots
        ' are not set here.
        Dim FRegnLinje() As String 'Array
        Dim sVisitTekst As String = ""
        Dim sIdentification As String
        Dim sIdentificationtype As String
        Dim dPatientBD As Date
        Const sInsuranceCountryCode As String = "8116"
        Dim bOrtoPas As Boolean = False
        Dim OrtoRefType As Short = 0
        Dim bFrikort As Boolean
        Dim sRegCode As Double
        ' Summed per line from slot 5 or 6, plus slot 7 for free-card patients, according to the
        ' refund type, and passed as the second NOK amount of the treatment.
        Dim dNetto As Double = Nothing 'Total egenandel for alle behandlinger

        Try
            ' Only a positive journal id starts any database work; anything else falls through to
            ' return the builder as it was.
            If jrID > 0 Then

                rs = New ADODB.Recordset
                ' Filtering on Journal.ID makes the LEFT JOIN return just the settlement owning
                ' this row. If nothing matches, TVRID stays 0 and DateS stays Nothing, the TKassen
                ' lookup below then finds no row, and the builder is returned without additions.
                sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE " & _
                    "Journal.ID = " & jrID
                rs.Open(sSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If Not rs.EOF Then
                    TVRID = CLng(BNum(rs.Fields("ID").Value))
                    DateS = EDIDato(rs.Fields("Dato").Value)
                End If

                'sjekker minste behandlingsdato på oppgjører
                LukkRecordset(rs)
                rs = New ADODB.Recordset
                ' MIN over the settlement's lines gives the earliest treatment date. The aggregate
                ' yields a row even when no line has a date, so the DBNull test falls back to the
                ' bill date read above.
                sSQL = "SELECT MIN(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & TVRID & ")"
                rs.Open(sSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If Not rs.EOF Then
                    If Not IsDBNull(rs.Fields("BehDato").Value) Then
                        sBehandlingsdato = rs.Fields("BehDato").Value
                    Else
                        sBehandlingsdato = DateS
                    End If
                End If
                'Henter informasjon fra tabell TKassen
                rsTVR = New ADODB.Recordset
                sSQL = "Select * From TKassen Where ID=" & TVRID
                rsTVR.Open(sSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsTVR.EOF Then
                    ' A credit bill is keyed by KredittGuid instead of RegningGuid and carries
                    ' only the bill target: it is closed at once and returned, with no patient,
                    ' treatment, rate or tooth data. The Finally block still closes the recordsets
                    ' on this early return.
                    If _kredit = True Then
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsTVR.Fields("KredittGuid").Value), BBoolToStr(_kredit), rsTVR.Fields("ID").Value, sBehandlingsdato, BStr(rsTVR.Fields("Merknad").Value))
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    End If
                    ' A normal bill is keyed by RegningGuid and is not closed here; the paid-share
                    ' call and the patient target are added after it, and the final pair of
                    ' StepOut calls balances it together with the treatment target.
                    BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsTVR.Fields("RegningGuid").Value), BBoolToStr(_kredit), rsTVR.Fields("ID").Value, sBehandlingsdato, BStr(rsTVR.Fields("Merknad").Value))

                    BehandlerKrav.AddBetaltEgenandel(False, True)

                    'PASIENTDATA
                    rspas = New ADODB.Recordset

                    rspas.Open("Select * From Patient Where ActorID=" & rsTVR.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If Not rspas.EOF Then
                        ' An orthodontic patient record supplies the ortho refund type; types 4
                        ' and 5 mark the claim as sibling discount (insurance type S) just below.
                        If rspas.Fields("OrthoRecord").Value = True Then
                            bOrtoPas = True
                            OrtoRefType = CShort(BNum(rspas.Fields("OrthoRefund").Value))
                        End If

                        ' Zero for sex is sent as 9 instead; any other value passes through
                        ' unchanged.
                        sSex = BNum(rspas.Fields("Sex").Value)

                        If sSex = 0 Then
                            sSex = 9
                        End If
                        'DNR?
                        If rspas.Fields("HasDNumber").Value <> 0 Then
                            If IsDate(rspas.Fields("BirthDate").Value) Then
                                dPatientBD = EDIDato(rspas.Fields("BirthDate").Value)

                                If Len(BStr(rspas.Fields("PersonalNo").Value)) = 5 Then
                                    sIdentificationtype = "DNR"
                                    sIdentification = BuildDNumber(rspas.Fields("BirthDate").Value) & BStr(rspas.Fields("PersonalNo").Value)
                                Else
                                    sIdentificationtype = "DNR"
                                    sIdentification = Nothing
                                End If
                            Else
                                dPatientBD = Nothing
                                sIdentificationtype = Nothing
                                sIdentification = Nothing
                            End If
                        Else
                            If IsDate(rspas.Fields("BirthDate").Value) Then
                                dPatientBD = EDIDato(rspas.Fields("BirthDate").Value)

                                If Len(BStr(rspas.Fields("PersonalNo").Value)) = 5 Then
                                    sIdentificationtype = "FNR"
                                    sIdentification = Format(rspas.Fields("BirthDate").Value, "ddMMyy") & BStr(rspas.Fields("PersonalNo").Value)
                                Else
                                    sIdentificationtype = "FNR"
                                    sIdentification = Nothing
                                End If
                            Else
                                dPatientBD = Nothing
                                sIdentificationtype = Nothing
                                sIdentification = Nothing
                            End If
                        End If

                        ' The middle name is passed as Nothing; sex, identity and birth date are
                        ' the values worked out above, and both names are trimmed by LTStrTrim.
                        BehandlerKrav.AddPatientTarget(LTStrTrim(rspas.Fields("LastName").Value), Nothing, LTStrTrim(rspas.Fields("FirstName").Value), sSex, "NO", sIdentification, sIdentificationtype, sInsuranceCountryCode, dPatientBD, "1", Nothing)
                    Else
                        ' When no patient row matches the settlement's PID, fixed literal values
                        ' are passed, so a patient target is still added and then closed by the
                        ' StepOut below.
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", sInsuranceCountryCode, Date.Parse("1990-05-01"), "1", Nothing)
                    End If

                    ' Closes the patient target before the treatment data is collected and added.
                    BehandlerKrav.StepOut()

                    'BEHANDLINGVERDIER
                    '_________________
                    If rsTVR.Fields("Regningtype").Value = 5 Then
                        sKravtype = "K"
                    ElseIf rsTVR.Fields("Regningtype").Value = 4 Then
                        sKravtype = "Y"
                    End If

                    If IsDate(rsTVR.Fields("PasFrikortDato").Value) Then
                        sKravtype = "F"
                    End If

                    ' Sibling discount is set here from the patient record; for Bitt settlements
                    ' the settlement's RefusjonOrto can set it again further down.
                    If bOrtoPas AndAlso (OrtoRefType = 4 Or OrtoRefType = 5) Then
                        sforsikringstype = "S"
                        sForsikringsbeskrivelse = "Søskenmoderasjon"
                    End If

                    'Behandlingstype (TypeAntAarsakAck xsd)
                    If Not IsDBNull(rsTVR.Fields("BehForm").Value) Then
                        sBehandlingstypeTekst = Trim(BStr(rsTVR.Fields("BehForm").Value))
                        sBehandlingstype = GetBehFormTekstFraKode(sBehandlingstypeTekst)
                    End If

                    LukkRecordset(rs)
                    ' The same settlement is read again, this time for the fields that steer the
                    ' line calculations; TVRID is re-read from it.
                    rs = New ADODB.Recordset
                    sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE " & _
                        "Journal.ID = " & jrID
                    rs.Open(sSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        TVRID = CLng(BNum(rs.Fields("ID").Value))
                        Dim sDato As String = Format(BStr(rs.Fields("Dato").Value), "Short Date")

                        Dim PasD As String = BStr(rs.Fields("PasDiagnose").Value)
                        Dim PasICD10 As String = BStr(rs.Fields("PasICD10").Value)
                        Dim iNyPas As Boolean = CBool(rs.Fields("NyPasient").Value)
                        Dim PasForrigeTannlege As String = BStr(rs.Fields("PasForrigeTannlege").Value)
                        Dim PasFrikortDato As String = BStr(rs.Fields("PasFrikortDato").Value)
                        ' Any non-empty free-card date marks the patient as a free-card holder;
                        ' bFrikort then changes slot choices in the loop and how the totals are
                        ' combined.
                        If PasFrikortDato <> "" Then
                            bFrikort = True
                        End If

                        Dim PasFKLeverandor As String = BStr(rs.Fields("PasFrikortTrygdekontor").Value)

                        ' DirOpp picks FKHon (direct settlement) over FKHon1 for most fee and
                        ' settled-amount slots in the loop.
                        DirOpp = CBool(rs.Fields("DirekteOppgjor").Value)

                        sVisitTekst = NoRefTypeLangTekst09(CInt(BNum(rs.Fields("Regningtype").Value)))
                        Rettighet = CBool(rs.Fields("Rettighet").Value)
                        ' The settlement's Regningtype, taken as the refund-type enum, drives both
                        ' the per-line branches and the total zeroing after the loop.
                        RefusjonsType15 = CInt(BNum(rs.Fields("Regningtype").Value))
                        iRefOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value)) 'brukt til å finne refusjonsatsen ved beregning av S-nr egenandel

                        'Legg til Prochentsats bak teksten for Regningtype
                        If RefusjonsType15 = OpusNRefType15.Bitt Then
                            If Not bOrtoPas And iRefOrto > 0 Then
                                bOrtoPas = True
                                OrtoRefType = CShort(iRefOrto)
                                If OrtoRefType = 4 Or OrtoRefType = 5 Then
                                    sforsikringstype = "S"
                                    sForsikringsbeskrivelse = "Søskenmoderasjon"
                                End If
                            End If

                            If bOrtoPas AndAlso (OrtoRefType <> 4 Or OrtoRefType <> 5) Then
                                If iRefOrto = 4 Or iRefOrto = 5 Then
                                    OrtoRefType = CShort(iRefOrto)
                                    If OrtoRefType = 4 Or OrtoRefType = 5 Then
                                        sforsikringstype = "S"
                                        sForsikringsbeskrivelse = "Søskenmoderasjon"
                                    End If
                                End If
                            End If

                        Else
                            ' Any other refund type clears the ortho flag and type; an insurance
                            ' type already set from the patient record above is left as it was.
                            bOrtoPas = False
                            OrtoRefType = 0
                        End If

                        If RefusjonsType15 = OpusNRefType15.Bitt Then
                            sVisitTekst = sVisitTekst & " - " & SettRefProsent(CInt(BNum(rs.Fields("RefusjonOrto").Value))) & "%"
                        End If

                        DirGiro = CBool(rs.Fields("DirekteGiro").Value)

                        HPR = BStr(rs.Fields("HPR").Value)

                        If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                            OPPnr = BStr(rs.Fields("DelOppgjorNr").Value)
                        End If

                    End If

                    LukkRecordset(rs)
                    rs = New ADODB.Recordset
                    ' Lines with these three codes are left out entirely: they add nothing to the
                    ' totals and produce no rate entry.
                    sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & TVRID & " AND Kode NOT IN (32000,32001,22400)"
                    rs.Open(sSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    Dim FPTotal As Decimal = 0
                    Dim FKTotal As Decimal = 0
                    ReDim FRegnLinje(11)
                    Dim RegneLinje(2) As String

                    i = 1
                    ' The loop overwrites RefusjonsType15 line by line, so the settlement's own
                    ' type is kept here and restored both for each line and after the loop.
                    Dim RefusjonsType15Oppgj As OpusNRefType15 = RefusjonsType15

                    While Not rs.EOF
                        ' A new array per line is required because FakturaListe stores the
                        ' reference; reusing one array would leave every list entry pointing at
                        ' the last line's values.
                        ReDim FRegnLinje(11)

                        ' A line with Refusjon of 75 or more is computed as TUFKjort; the next
                        ' line and the totals after the loop use the settlement's type again.
                        If BNum(rs.Fields("Refusjon").Value) >= 75 Then
                            Dim tmpEgenandel As Integer = CInt(rs.Fields("Refusjon").Value - 75)
                            RefusjonsType15 = OpusNRefType15.TUFKjort
                        Else
                            RefusjonsType15 = RefusjonsType15Oppgj
                        End If

                        ' The counter starts at 1, so the first journal line is numbered "1".
                        FRegnLinje(0) = CStr(i)

                        ' BehDato is preferred; a line without one uses its journal Dato.
                        If Not IsDBNull(rs.Fields("BehDato").Value) Then
                            FRegnLinje(1) = Format(BStr(rs.Fields("BehDato").Value), "Short Date")
                        Else
                            FRegnLinje(1) = Format(BStr(rs.Fields("Dato").Value), "Short Date")
                        End If

                        ' A positive tooth number wins over Jaw. A tooth expands through Flater
                        ' into one entry per tooth and surface, and only entries whose tooth
                        ' number is above zero are kept for the tooth section.
                        If BNum(rs.Fields("Tann").Value) > 0 Then
                            aRegion = Flater(CShort(rs.Fields("Tann").Value), CBool(rs.Fields("FL1").Value), CBool(rs.Fields("FL2").Value), CBool(rs.Fields("FL3").Value), CBool(rs.Fields("FL4").Value), CBool(rs.Fields("FL5").Value), 0, 0)
                            For iTann As Integer = 0 To aRegion.Count - 1
                                Dim FLater As String() = CType(aRegion.Item(iTann), String())

                                If CDbl(FLater(0)) > 0 Then
                                    RegneLinje = New String(3) {}
                                    RegneLinje(0) = CStr(iTann)
                                    RegneLinje(1) = FLater(0) 'Tann
                                    RegneLinje(2) = FLater(1) 'Flate
                                    RegneLinje(3) = FLater(2) 'J/N

                                    OppsettListe.Add(RegneLinje)
                                End If
                            Next
                        ElseIf Not IsDBNull(rs.Fields("Jaw").Value) Then
                            ' Only a numeric Jaw value is expanded through Region. Each region
                            ' entry carries name, region and a flag; only those flagged "J" are
                            ' kept, with 0 in the first slot.
                            If IsNumeric(rs.Fields("Jaw").Value) Then
                                aRegion = Region(CInt(rs.Fields("Jaw").Value))
                                For iTann As Integer = 0 To aRegion.Count - 1
                                    Dim Region As String() = CType(aRegion.Item(iTann), String())
                                    'Regionnavn, region, breieflag

                                    If Region(2) = "J" Then
                                        RegneLinje = New String(3) {}
                                        RegneLinje(0) = CStr(0)
                                        RegneLinje(1) = Region(0) 'Regionnavn
                                        RegneLinje(2) = Region(1) 'Region
                                        RegneLinje(3) = Region(2) 'breieflag

                                        OppsettListe.Add(RegneLinje)
                                    End If
                                Next
                            End If
                        End If

                        FRegnLinje(4) = BStr(rs.Fields("TakstIDRef").Value)

                        ' The count is CodeX only when RateUsesNoOf accepts the rate code and
                        ' CodeX exceeds 1. For example, CodeX 3 gives "3", while CodeX 3 on a rate
                        ' it does not accept, or CodeX 0, gives "1".
                        If RateUsesNoOf(CInt(BNum(rs.Fields("Kode").Value))) = True And BNum(rs.Fields("CodeX").Value) > 1 Then
                            FRegnLinje(8) = CStr(rs.Fields("CodeX").Value)
                        Else
                            FRegnLinje(8) = CStr(1)
                        End If

                        ' Bitt lines, and BittF lines when RefusjonOrto is 100, take the fee from
                        ' FKHon with direct settlement or FKHon1 otherwise, and leave the settled
                        ' amount empty at this stage.
                        If RefusjonsType15 = OpusNRefType15.Bitt Then

                            If DirOpp Then
                                FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon").Value))
                            Else
                                FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon1").Value))
                            End If

                        ElseIf RefusjonsType15 = OpusNRefType15.BittF And iRefOrto = 100 Then

                            If DirOpp Then
                                FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon").Value))
                            Else
                                FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon1").Value))
                            End If

                        ElseIf RefusjonsType15 = OpusNRefType15.BittF And iRefOrto <> 100 Then

                            ' For BittF below 100 percent the fee is FKHon2. With direct
                            ' settlement and a free card, a fee below RefHon settles FKHon;
                            ' otherwise RefHon times the count is settled, halved for Ref50, so
                            ' RefHon 400 with count 2 settles 800, or 400 under Ref50. Without a
                            ' free card FKHon is settled, and without direct settlement FKHon1.
                            FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                            If DirOpp Then
                                If bFrikort Then
                                    If BNum(FRegnLinje(5)) < BNum(rs.Fields("RefHon").Value) Then
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                        Else
                                            FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                        End If
                                    Else
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            FRegnLinje(6) = CStr(BNum(rs.Fields("RefHon").Value) * BNum(FRegnLinje(8)) / 2)
                                        Else
                                            FRegnLinje(6) = CStr(BNum(rs.Fields("RefHon").Value) * BNum(FRegnLinje(8)))
                                        End If

                                    End If
                                Else
                                    FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                End If
                            Else
                                FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon1").Value))
                            End If

                        Else
                            ' PerioA, PerioB, Attrisjon, Hypo, Allergi, TannskadeA and RøntgenLege
                            ' lines take FKHon2 as fee; the settled amount then compares that fee
                            ' with RefHon and scales by the count.
                            If RefusjonsType15 = OpusNRefType15.PerioA OrElse RefusjonsType15 = OpusNRefType15.PerioB OrElse RefusjonsType15 = OpusNRefType15.Attrisjon OrElse RefusjonsType15 = OpusNRefType15.Hypo OrElse RefusjonsType15 = OpusNRefType15.Allergi OrElse RefusjonsType15 = OpusNRefType15.TannskadeA OrElse RefusjonsType15 = OpusNRefType15.RøntgenLege Then
                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    FRegnLinje(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                    FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                                Else
                                    FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                                End If
                                ' With direct settlement, free-card patients are settled on FKHon
                                ' when the fee is below RefHon and on FKHon2 otherwise, each times
                                ' the count and floored under Ref50. Without a free card, Ref50
                                ' settles half of RefHon times the count, floored, while other
                                ' lines settle FKHon when the fee is below RefHon and RefHon times
                                ' the count otherwise.
                                If DirOpp Then
                                    If bFrikort Then
                                        If BNum(FRegnLinje(5)) < BNum(rs.Fields("RefHon").Value) Then
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                FRegnLinje(6) = CStr(Decimal.Floor(CDec(BNum(rs.Fields("FKHon").Value) * BNum(FRegnLinje(8)))))
                                            Else
                                                FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon").Value) * BNum(FRegnLinje(8)))
                                            End If

                                        Else
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                FRegnLinje(6) = CStr(Decimal.Floor(CDec(BNum(rs.Fields("FKHon2").Value) * BNum(FRegnLinje(8)))))
                                            Else
                                                FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon2").Value) * BNum(FRegnLinje(8)))
                                            End If

                                        End If
                                    Else
                                        If BNum(FRegnLinje(5)) < BNum(rs.Fields("RefHon").Value) Then
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                FRegnLinje(6) = CStr(Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(FRegnLinje(8)) / 2)))
                                            Else
                                                FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                            End If

                                        Else
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                FRegnLinje(6) = CStr(Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(FRegnLinje(8)) / 2)))
                                            Else
                                                FRegnLinje(6) = CStr(BNum(rs.Fields("RefHon").Value) * BNum(FRegnLinje(8)))
                                            End If

                                        End If
                                    End If
                                Else
                                    ' Without direct settlement, Ref50 settles half of RefHon
                                    ' times the count, floored, so RefHon 401 with count 1 gives
                                    ' Floor(200.5) = 200. Other lines settle FKHon1 when the fee
                                    ' is below RefHon and RefHon times the count otherwise.
                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        FRegnLinje(6) = CStr(Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(FRegnLinje(8)) / 2)))
                                    ElseIf CDbl(FRegnLinje(5)) < BNum(rs.Fields("RefHon").Value) Then
                                        FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon1").Value))
                                    Else
                                        FRegnLinje(6) = CStr(BNum(rs.Fields("RefHon").Value) * BNum(FRegnLinje(8)))
                                    End If

                                End If
                            ElseIf RefusjonsType15 = OpusNRefType15.TUFKjort Then
                                ' Verdi and ddSend are indexed by the line counter and are
                                ' enlarged to exactly that index once it passes their upper bound.
                                If i > UBound(Verdi) Then
                                    ReDim Preserve Verdi(CInt(i))
                                    ReDim Preserve ddSend(CInt(i))
                                End If
                                If DirOpp Then
                                    Verdi(i) = CStr(BNum(rs.Fields("FKHon").Value))
                                    FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon").Value))
                                Else
                                    Verdi(i) = CStr(BNum(rs.Fields("FKHon1").Value))
                                    FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon1").Value))
                                End If
                                ddSend(i) = CStr(0)
                                ' TUFKjort lines, including those switched here by a Refusjon of
                                ' 75 or more, carry their fee in slot 5 and a settled amount of 0.
                                FRegnLinje(6) = CStr(0)
                            Else

                                ' All remaining refund types round the fee to whole kroner, except
                                ' rate NPE1, which is compared case-insensitively. Decimal.Round
                                ' rounds halves to even, so 312.5 becomes 312 and 313.5 becomes
                                ' 314.
                                If FRegnLinje(4).ToString().ToUpper() = "NPE1".ToUpper() Then
                                    FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                                Else
                                    FRegnLinje(5) = CStr(Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                End If

                                If DirOpp Then
                                    FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                Else
                                    FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon1").Value))
                                End If
                            End If

                        End If

                        ' For example, fee -100 and settled -80 give a share of -20; both amounts
                        ' are kept as they are.
                        If BNum(FRegnLinje(5)) < 0 And BNum(FRegnLinje(6)) < 0 Then 'mergetakst kan gi negative beløp, f.eks. for momstakst 7307
                            FRegnLinje(7) = CStr(BNum(FRegnLinje(5)) - BNum(FRegnLinje(6)))
                        Else
                            ' A settled amount above the fee is cut down to the fee and the share
                            ' set to 0, so fee 300 against settled 400 becomes 300 and 0.
                            ' Otherwise the share is fee minus settled, so 500 against 400 gives
                            ' 100.
                            If BNum(FRegnLinje(5)) < BNum(FRegnLinje(6)) Then
                                FRegnLinje(6) = CStr(BNum(FRegnLinje(5)))
                                FRegnLinje(7) = CStr(0) 'fkmat - fpmat
                            Else
                                ' Under Ref50 both amounts are rounded to whole kroner before
                                ' subtracting, so 500.6 and 400.2 give 501 − 400 = 101.
                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    FRegnLinje(7) = CStr(Decimal.Round(CDec(BNum(FRegnLinje(5)))) - Decimal.Round(CDec(BNum(FRegnLinje(6))))) 'fkmat - fpmat
                                Else
                                    FRegnLinje(7) = CStr(BNum(FRegnLinje(5)) - BNum(FRegnLinje(6))) 'fkmat - fpmat
                                End If

                            End If

                        End If

                        ' Rates 423 and 504 are recalculated whatever the branch above chose.
                        ' Where IsRefTakst17 holds, the usual outcome is a fee slot of 0, a
                        ' settled amount of 80 percent of FKHon2 rounded down and a share of 20
                        ' percent rounded up; for example, FKHon2 1001 gives 800 and 201, which
                        ' add back to 1001. Free-card patients with direct settlement under a
                        ' free-card type instead keep FKHon2 as fee, with its difference from the
                        ' rounded value as share.
                        If FRegnLinje(4) = "423" Or FRegnLinje(4) = "504" Then
                            If IsRefTakst17(RefusjonsType15) = True Then
                                If IsFrikortRef15(RefusjonsType15, "") Then
                                    If bFrikort Then
                                        FRegnLinje(5) = CStr(0)
                                        If DirOpp Then
                                            If RefusjonsType15 = OpusNRefType15.PerioB Then
                                                FRegnLinje(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                            Else
                                                FRegnLinje(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                            End If
                                            FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon2").Value))

                                        Else
                                            FRegnLinje(6) = Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                                            If RefusjonsType15 = OpusNRefType15.PerioB Then
                                                FRegnLinje(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                            Else
                                                FRegnLinje(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                            End If

                                        End If

                                    Else
                                        FRegnLinje(5) = CStr(0)
                                        FRegnLinje(6) = CStr(Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80))

                                        If RefusjonsType15 = OpusNRefType15.PerioB Then
                                            FRegnLinje(7) = CStr(Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                        Else
                                            FRegnLinje(7) = CStr(Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                        End If

                                    End If
                                Else
                                    FRegnLinje(5) = CStr(0)
                                    FRegnLinje(6) = CStr(Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80))
                                    If RefusjonsType15 = OpusNRefType15.PerioB Then
                                        FRegnLinje(7) = CStr(Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                    Else
                                        FRegnLinje(7) = CStr(Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                    End If

                                End If
                            Else
                                ' Where IsRefTakst17 does not hold, free-card refund types keep
                                ' FKHon2 as fee for free-card patients, with the share as its
                                ' difference from the rounded value; other patients get FKHon with
                                ' empty settled and share slots. All other types send FKHon or
                                ' FKHon1 by direct settlement, with settled amount and share both
                                ' 0.
                                If IsFrikortRef15(RefusjonsType15, "") Then
                                    If bFrikort Then
                                        If RefusjonsType15 = OpusNRefType15.PerioB Then
                                            FRegnLinje(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                        Else
                                            FRegnLinje(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                        End If
                                        FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                                    Else
                                        FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon").Value))
                                        FRegnLinje(6) = ""
                                        FRegnLinje(7) = ""
                                    End If

                                Else
                                    If DirOpp Then
                                        If RefusjonsType15 = OpusNRefType15.TUF OrElse RefusjonsType15 = OpusNRefType15.TUFKjort Then
                                            FRegnLinje(6) = CStr(0)
                                            FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon").Value))
                                        Else
                                            FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon").Value))
                                            FRegnLinje(6) = CStr(0)
                                        End If

                                    Else
                                        If RefusjonsType15 = OpusNRefType15.TUF OrElse RefusjonsType15 = OpusNRefType15.TUFKjort Then
                                            FRegnLinje(6) = CStr(0)
                                            FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon1").Value))
                                        Else
                                            FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon1").Value))
                                            FRegnLinje(6) = CStr(0)
                                        End If
                                    End If
                                    FRegnLinje(7) = CStr(0)

                                End If
                            End If
                        End If

                        Select Case RefusjonsType15

                            ' For Anestesi settlements the listed rates have their settled amount
                            ' replaced by FKHon, whatever was computed above.
                            Case OpusNRefType15.Anestesi
                                sTmp = FRegnLinje(4)
                                Select Case sTmp
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                        FRegnLinje(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                End Select

                            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB

                                ' Under PerioA, rates 705, 706 and 707 get a share of 0; other
                                ' lines under PerioA or PerioB keep the share computed above.
                                If FRegnLinje(4) <> "423" Then

                                    If FRegnLinje(4) = "705" Or FRegnLinje(4) = "706" Or FRegnLinje(4) = "707" Then
                                        If RefusjonsType15 = OpusNRefType15.PerioA Then
                                            FRegnLinje(7) = CStr(0)
                                        End If
                                    Else
                                        Select Case RefusjonsType15
                                            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB

                                            Case Else
                                                FRegnLinje(7) = CStr(0)

                                        End Select
                                    End If
                                End If

                                ' Rate 501 with Refusjon 10 stores that value in slot 11, which
                                ' later forces a rate entry even when the settled amount is 0.
                                ' Free-card patients keep FKHon2 as fee with a share of 0; others
                                ' have fee, settled amount and share all set to 0.
                                If FRegnLinje(4) = "501" And rs.Fields("Refusjon").Value = 10 Then
                                    If bFrikort Then
                                        FRegnLinje(5) = CStr(BNum(rs.Fields("FKHon2").Value)) 'Honorar fastsatt refusjonstakst for helseopplysninger
                                        FRegnLinje(7) = CStr(0) 'egenbetaling = Honorar - fpbeløp
                                        FRegnLinje(11) = rs.Fields("Refusjon").Value
                                    Else
                                        FRegnLinje(5) = CStr(0)
                                        FRegnLinje(6) = CStr(0)
                                        FRegnLinje(7) = CStr(0)
                                        FRegnLinje(11) = rs.Fields("Refusjon").Value
                                    End If

                                End If

                            ' SAMK settlements zero the share on rates 705 to 707 and leave every
                            ' other rate as computed.
                            Case OpusNRefType15.SAMK
                                If FRegnLinje(4) = "705" Or FRegnLinje(4) = "706" Or FRegnLinje(4) = "707" Then
                                    FRegnLinje(7) = CStr(0) 'egenbetaling = Honorar - fpbeløp
                                End If

                            Case OpusNRefType15.RøntgenLege

                        End Select

                        ' FPTotal sums settled amounts, FKTotal sums shares and FKHonSum sums fees
                        ' across all kept lines.
                        FPTotal = FPTotal + BNum(FRegnLinje(6)) 'fpbeløp
                        FKTotal = FKTotal + BNum(FRegnLinje(7))

                        FKHonSum = FKHonSum + BNum(FRegnLinje(5))

                        ' Under IsRefTakst17 types, free-card patients add the fee to dNetto and
                        ' others add the settled amount, except BittF at 100 percent, which adds
                        ' the fee. Other types add the fee. For example, two lines settled at 800
                        ' and 600 for a patient without a free card add 1400.
                        If IsRefTakst17(RefusjonsType15) Then
                            If bFrikort Then
                                dNetto += BNum(FRegnLinje(5)) 'Egenandel etter honorar
                            Else
                                If RefusjonsType15 = OpusNRefType15.BittF And iRefOrto = 100 Then
                                    dNetto += BNum(FRegnLinje(5))
                                ElseIf RefusjonsType15 = OpusNRefType15.BittF And iRefOrto <> 100 Then
                                    dNetto += BNum(FRegnLinje(6))
                                Else
                                    dNetto += BNum(FRegnLinje(6))
                                End If
                            End If
                        Else
                            dNetto += BNum(FRegnLinje(5))
                        End If

                        ' Free-card patients also add each line's share, except on BittF, so fee
                        ' 1001 with share 201 under a type outside IsRefTakst17 adds 1202.
                        If bFrikort AndAlso RefusjonsType15 <> OpusNRefType15.BittF Then
                            dNetto += BNum(FRegnLinje(7)) 'Egenaneldbeløp (TotalEgenaneldsbeløp)
                        End If

                        FakturaListe.Add(FRegnLinje) 'Add behandlingslinje...

                        i += 1

                        rs.MoveNext()
                    End While

                    LukkRecordset(rs)
                    rs = Nothing
                    ' Restores the settlement type, since the last line may have left TUFKjort in
                    ' place.
                    RefusjonsType15 = RefusjonsType15Oppgj

                    ' The zeroing below tests the settlement's Regningtype.
                    If Not IsRefTakst17(RefusjonsType15) Then
                        FKTotal = 0
                    End If

                    ' TUF, TUFKjort, Attrisjon, Hypo, Allergi, RøntgenLege and BittF settlements
                    ' also send a share total of 0, whatever the lines summed.
                    If (RefusjonsType15 = OpusNRefType15.TUFKjort Or RefusjonsType15 = OpusNRefType15.TUF) Or (RefusjonsType15 = OpusNRefType15.Attrisjon Or RefusjonsType15 = OpusNRefType15.Hypo Or RefusjonsType15 = OpusNRefType15.Allergi) OrElse RefusjonsType15 = OpusNRefType15.RøntgenLege Then
                        FKTotal = 0
                    End If

                    If RefusjonsType15 = OpusNRefType15.BittF Then
                        FKTotal = 0
                    End If

                    ' For free-card patients the shares are folded into the settled total and
                    ' FKTotal is zeroed, so the treatment carries a share total of 0; for example,
                    ' settled 800 and shares 201 give sEgenandelEtterHonorarBeløp 1001.
                    If bFrikort Then
                        sEgenandelEtterHonorarBeløp = CStr(FPTotal + FKTotal)
                        FKTotal = 0
                    Else
                        sEgenandelEtterHonorarBeløp = CStr(FPTotal)
                    End If

                    ' AddBehandlingTarget below gets the claim type, Sykdomslistepunkt and HPR
                    ' from the settlement row, the insurance and treatment-type values found
                    ' earlier, FKTotal as the first NOK amount and dNetto as the second.
                    Dim sdDiagnosekode As String = CStr(TVRID)

                    'add Behandling
                    BehandlerKrav.AddBehandlingTarget(sKravtype, "1", Trim(BStr(rsTVR.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(rsTVR.Fields("HPR").Value)), sforsikringstype, sForsikringsbeskrivelse, sBehandlingstypeTekst, sBehandlingstype, FKTotal, "NOK", _
                                                dNetto, "NOK")

                    ' A diagnosis the builder rejects is reported to the user with the settlement
                    ' id and patient, and the claim is still produced without it.
                    If BStr(rsTVR.Fields("PasICD10").Value) <> "" Then

                        Try
                            BehandlerKrav.AddDiagnose(BStr(rsTVR.Fields("PasICD10").Value), "7110")
                        Catch ex As Exception
                            UserMessage.ShowError("Oppgjør " & rsTVR.Fields("ID").Value & ", pas. " & If(rspas.EOF, "", rspas.Fields("CustomerNo").Value & " " & rspas.Fields("Displayedname").Value) & ControlChars.NewLine & "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & ControlChars.NewLine & ex.Message)
                            HasError = False
                        End Try
                    End If
                    'add Takster

                    For i = 0 To FakturaListe.Count - 1
                        ' i is reused here as a zero-based index into FakturaListe, after serving
                        ' as the one-based line counter.
                        Dim FakturaLinje As String() = CType(FakturaListe.Item(i), String())
                        'If takst-egenandel <> 0 or takstnr = 501 when flow = 10 then add takst
                        If BNum(FakturaLinje(6)) <> 0 Or (FakturaLinje(4) = "501" And BNum(FakturaLinje(11)) = 10) Then
                            If CDbl(FakturaLinje(8)) > 1 Then 'antall > 1: beløpet deles på antall

                                If bFrikort Then
                                    BehandlerKrav.AddTakst(CDbl(FakturaLinje(5)) / CDbl(FakturaLinje(8)), "NOK", FakturaLinje(4), FakturaLinje(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(FakturaLinje(6)) / CDbl(FakturaLinje(8)), "NOK", FakturaLinje(4), FakturaLinje(8))
                                End If

                            Else

                                If bFrikort Then
                                    BehandlerKrav.AddTakst(CDbl(FakturaLinje(5)), "NOK", FakturaLinje(4), FakturaLinje(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(FakturaLinje(6)), "NOK", FakturaLinje(4), FakturaLinje(8))
                                End If
                            End If
                        ElseIf BNum(FakturaLinje(5)) <> 0 Then

                            ' Lines with nothing settled but a non-zero fee are sent on the fee,
                            ' divided by the count in the same way; lines where both are zero
                            ' produce no entry.
                            If CDbl(FakturaLinje(8)) > 1 Then
                                BehandlerKrav.AddTakst(CDbl(FakturaLinje(5)) / CDbl(FakturaLinje(8)), "NOK", FakturaLinje(4), FakturaLinje(8))
                            Else
                                BehandlerKrav.AddTakst(CDbl(FakturaLinje(5)), "NOK", FakturaLinje(4), FakturaLinje(8))
                            End If

                        End If


                        sRegCode = BNum(FKTotal)

                    Next

                    'add Tann
                    If OppsettListe.Count = 0 Then
                        'Velger alle tenner hvis det ikke er valgt tenner..
                        Select Case InsuranceSystem
                            ' With no tooth or region collected, IS2025 claims fall back to region
                            ' 0, keeping only entries flagged "J"; other insurance systems then
                            ' send no tooth data.
                            Case OpusNInsuranceSystem.IS2025
                                aRegion = Region(0) 'appender verdier i arrayliste på 0=hele munnen

                                For i = 0 To aRegion.Count - 1
                                    Dim arRegion As String() = CType(aRegion.Item(i), String())
                                    'arRegion skaldannes (regionnavn, region, brieflag)
                                    If arRegion(2) = "J" Then 'filter brieflag J (ja)
                                        RegneLinje = New String(3) {}
                                        RegneLinje(0) = CStr(0)
                                        RegneLinje(1) = arRegion(0) 'Regionnavn
                                        RegneLinje(2) = arRegion(1) 'Region
                                        RegneLinje(3) = arRegion(2) 'breieflag
                                        OppsettListe.Add(RegneLinje)
                                    End If
                                Next
                        End Select
                    End If

                    For i = 0 To OppsettListe.Count - 1
                        ' Under IS2025, an entry with a positive number and a flag other than "J"
                        ' is sent as tooth plus surface with its J/N value, and anything else as
                        ' region with its flag. Other systems send only entries with a positive
                        ' number, as tooth plus surface.
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2025
                                Dim s() As String = CType(OppsettListe.Item(i), String())
                                If CDbl(s(1)) > 0 And s(3) <> "J" Then '(tann)
                                    BehandlerKrav.AddTann(s(1) & s(2), s(3)) '(tann2flate, ja/nei)
                                Else
                                    BehandlerKrav.AddTann(s(1), s(2)) '(region, brieflag)
                                End If
                            Case Else
                                Dim s() As String = CType(OppsettListe.Item(i), String())
                                If CDbl(s(1)) > 0 Then '(tann)
                                    BehandlerKrav.AddTann(s(1) & s(2), s(3)) '(tann2flate, ja/nei)
                                End If
                        End Select
                    Next

                    ' These two StepOut calls balance the treatment target and the bill target
                    ' opened above.
                    BehandlerKrav.StepOut()
                    BehandlerKrav.StepOut()
                End If
            End If
        Catch ex As Exception
            ' Any exception, from the database or the builder, discards the result: the caller
            ' gets Nothing rather than a partial claim and must check for it.
            BehandlerKrav = Nothing
        Finally
            ' Runs on every exit, including the credit-bill return, closing all three recordsets.
            LukkRecordset(rs)
            LukkRecordset(rsTVR)
            LukkRecordset(rspas)
        End Try
        Return BehandlerKrav
    End Function
#End Region
End Class
End Namespace
