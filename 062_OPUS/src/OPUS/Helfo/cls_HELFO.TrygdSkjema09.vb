' Builds one single-invoice refund claim from a journal row. It reads the linked bill header, the
' patient and the bill's journal lines from the database through ADODB and feeds them into the
' BehandlerKravHandler builder passed in. The builder is filled in a fixed order: invoice target,
' patient (then StepOut), treatment target with teeth, one tariff entry per stored line, the sum
' claim, and two final StepOut calls. Each journal line is turned into a string array of amounts
' and counts, and running totals are kept across the loop. A credit call stops right after the
' invoice target. Any exception makes the function return Nothing, and the Finally block closes
' all three recordsets.
Imports System.Xml

Imports ADODB
Imports OPUS.Helfo
Imports OPUS.BusinessLogic
Imports ActiveReports
Imports ActiveReports.Export
Imports System.Xml.Serialization
Imports ClientCore



Imports System.ServiceModel
Imports System.ServiceModel.Description

Namespace OPUS.Helfo
Partial Public Class cls_HELFO


    ''' <summary>
    ''' skriver refusjonskrav
    ''' </summary>
    Public Function SkrivNoTrygdSkjema09(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As BehandlerKravHandler
        ' Each of these arrays starts with 31 slots (indices 0 to 30), because VB array bounds are
        ' upper indices, not lengths.
        Dim Refusjon() As String = New String(30) {}
        Dim strRefusjon() As String = New String(30) {}
        Dim BelopRef() As String = New String(30) {}
        Dim ReferanseNr() As String = New String(30) {}
        Dim BelopRefPerB() As String = New String(30) {}
        Dim RefType() As String = New String(30) {}
        Dim strRefType() As String = New String(30) {}
        Dim strReferanseNr() As String = New String(30) {}

        ' The TKassen bill ID found through the journal row. Every later bill and journal query is
        ' keyed on it, and it stays 0 if the first query finds no row.
        Dim lID As Long
        Dim sSQLMstr As String
        Dim rsMstr As ADODB.Recordset
        Dim rsRef As ADODB.Recordset = Nothing
        Dim rsPas As ADODB.Recordset = Nothing
        ' These three totals sum slots 6, 7 and 5 of every stored line. They are Decimal, so the
        ' string slots are converted through BNum on each addition.
        Dim nTotHonorar As Decimal
        Dim nTotFrikort As Decimal
        Dim nTotRefusjon As Decimal

        Dim nTotBelop As String
        ' Set when a PerioB line carries tariff 1 to 4. The steps after the loop keep the frikort
        ' total for PerioB invoices only when this flag is set.
        Dim bHarPerioB As Boolean = False
        Dim strRefTekst As String = ""
        ' aRefBehandlinger holds one RefTakster array per journal line. aRefTann holds four-slot
        ' arrays (index, tooth or region code, surface part, flag) that are later passed to
        ' AddTann.
        Dim aRefBehandlinger As New ArrayList
        Dim aRefTann As New ArrayList
        Dim aTanndkr As New ArrayList
        Dim fnrDnr As String
        Dim pNo As String
        Dim intRefDato As Date
        Dim patientGender As String

        ' This is the type used for the current line inside the loop. It is reset to the invoice's
        ' own type (nRefTypeOppgj) before the totals are computed.
        Dim nRefType As OpusNRefType09
        Dim nRefusjon As Integer
        Dim blnDirOpp As Boolean
        Dim blnFrikort As Boolean

        Dim blnSoskenModerasjon As Boolean = False
        Dim intRefType As Short = 0S

        Dim strRegningType As String = Nothing
        Dim strMottaksID As String = Nothing
        Dim strMottaksID_Txt As String = Nothing
        Dim strBehForm As String = Nothing
        Dim strBehFormTekst As String = Nothing
        Dim strBehDato As String = Nothing
        Dim strAttestertDato As String = Nothing


        ' This second total is passed as the last amount to AddEnkeltregningSumKrav. It is built
        ' line by line with rules that differ from nTotHonorar.
        Dim nAlleTotBelop As Double = 0
        Try

            ' If jrID is zero or negative, nothing is added and the builder is returned unchanged.
            If jrID > 0 Then

                rsMstr = New ADODB.Recordset

                ' The WHERE on Journal.ID makes this behave like an inner join, so it returns at
                ' most the bill rows linked to this one journal entry. Only the bill ID and the
                ' journal Dato are used here.
                sSQLMstr = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato " & _
                "FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " & _
                "WHERE Journal.ID = " & jrID
                rsMstr.Open(sSQLMstr, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not rsMstr.EOF Then
                    lID = BNum(rsMstr.Fields("ID").Value)
                    strAttestertDato = EDIDato(rsMstr.Fields("Dato").Value)
                End If

                '<Referisjons Dato til XML
                '*****************************************************
                rsMstr.Close()
                rsMstr = New ADODB.Recordset
                ' MAX over the bill's journal rows gives the latest treatment date. If no rows
                ' match, SQL still returns one row with NULL, so the attested date is used as the
                ' fallback.
                sSQLMstr = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & lID & ")"
                rsMstr.Open(sSQLMstr, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If Not rsMstr.EOF Then

                    If Not IsDBNull(rsMstr.Fields("BehDato").Value) Then
                        ' strBehDato is later passed through CDate for the invoice target, so
                        ' whichever value lands here must be convertible to a date.
                        strBehDato = rsMstr.Fields("BehDato").Value
                    Else
                        strBehDato = strAttestertDato
                    End If
                End If
                '*****************************************************
                rsMstr.Close()

                rsRef = New ADODB.Recordset
                sSQLMstr = "Select * From TKassen Where ID=" & lID
                ' rsRef stays open until the end of the build. PasICD10, Sykdomslistepunkt and HPR
                ' are still read from it when the treatment target is added after the loop.
                rsRef.Open(sSQLMstr, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)


                If Not rsRef.EOF() Then


                    'Enkeltregning

                    If _kredit Then
                        ' A credit uses KredittGuid instead of RegningGuid. The function returns
                        ' right after stepping out, so no patient, lines, teeth or sums are
                        ' written. The Finally block still runs LukkRecordset on rsRef after this
                        ' Close.
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsRef.Fields("KredittGuid").Value), BBoolToStr(_kredit), rsRef.Fields("ID").Value, CDate(strBehDato), Nothing)
                        BehandlerKrav.StepOut()
                        rsRef.Close()
                        Return BehandlerKrav
                    End If
                    ' On the normal path the invoice target stays open. It is closed only by the
                    ' two StepOut calls at the end of the build.
                    BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsRef.Fields("RegningGuid").Value), BBoolToStr(_kredit), rsRef.Fields("ID").Value, CDate(strBehDato), Nothing)

                    'Pasient
                    rsPas = New ADODB.Recordset
                    ' The patient is found through the bill's PID column matched against
                    ' Patient.ActorID.
                    rsPas.Open("Select * From Patient Where ActorID=" & rsRef.Fields("PID").Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)


                    If Not rsPas.EOF Then
                        ' The ortho flag and OrthoRefund value are only combined later. MottaksID
                        ' "S" is set when the flag is on and OrthoRefund is 4 or 5.
                        If rsPas.Fields("OrthoRecord").Value = True Then
                            blnSoskenModerasjon = True
                            intRefType = BNum(rsPas.Fields("OrthoRefund").Value)
                        End If

                        'Pasient
                        'format referance date
                        If IsDate(rsPas.Fields("BirthDate").Value) Then
                            intRefDato = EDIDato(rsPas.Fields("BirthDate").Value)
                            ' A five-character PersonalNo is appended to the birth date formatted
                            ' as ddMMyy and tagged FNR. For example, birth date 1 May 1990 and
                            ' PersonalNo "12345" give "01059012345". Any other length is tagged
                            ' DNR and sends no number.
                            If Len(BStr(rsPas.Fields("PersonalNo").Value)) = 5 Then
                                fnrDnr = "FNR"
                                pNo = Format(rsPas.Fields("BirthDate").Value, "ddMMyy") + BStr(rsPas.Fields("PersonalNo").Value)
                                ' Sex goes through BNum, and a value of 0 is replaced by "9"
                                ' before it is passed as the gender code. The same rule is
                                ' repeated in all three branches.
                                patientGender = BNum(rsPas.Fields("Sex").Value)
                                If patientGender = 0 Then patientGender = CStr(9)
                            Else
                                fnrDnr = "DNR"
                                pNo = Nothing
                                patientGender = BNum(rsPas.Fields("Sex").Value)
                                If patientGender = 0 Then patientGender = CStr(9)

                            End If
                        Else
                            ' Without a valid birth date, the date stays at the Date default and
                            ' no identifier type or number is sent.
                            intRefDato = Nothing
                            fnrDnr = Nothing
                            pNo = Nothing
                            patientGender = BNum(rsPas.Fields("Sex").Value)
                            If patientGender = 0 Then patientGender = CStr(9)
                        End If

                        BehandlerKrav.AddPatientTarget(BStr(rsPas.Fields("LastName").Value), Nothing, BStr(rsPas.Fields("FirstName").Value), patientGender, "NO", _
                             pNo, fnrDnr, "8116", _
                             intRefDato, "1", Nothing)
                    Else
                        ' When no patient row exists, fixed literal values are sent, so the
                        ' builder still receives a patient element before StepOut.
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", _
                               "00000000000", "XXX", "8116", _
                               Date.Parse("1990-05-01"), "1", Nothing)

                    End If
                    ' StepOut leaves the patient element, so the treatment data that follows is
                    ' attached at the invoice level.
                    BehandlerKrav.StepOut()
                    rsPas.Close()


                    ' Regningtype 5 gives "K" and 4 gives "Y"; any other value leaves the type as
                    ' Nothing. A valid PasFrikortDato then overrides either of these with "F".
                    If rsRef.Fields("Regningtype").Value = 5 Then
                        strRegningType = "K"
                    ElseIf rsRef.Fields("Regningtype").Value = 4 Then
                        strRegningType = "Y"
                    End If


                    If IsDate(rsRef.Fields("PasFrikortDato").Value) Then
                        strRegningType = "F"
                    End If
                    '2009-10-1
                    If blnSoskenModerasjon = True And (intRefType = 4 Or intRefType = 5) Then
                        strMottaksID = "S"
                        strMottaksID_Txt = "Søskenmoderasjon"
                    End If
                    ' BehForm is trimmed before its text is looked up, so padded codes still match
                    ' in GetBehFormTekstFraKode.
                    If Not IsDBNull(rsRef.Fields("BehForm").Value) Then
                        strBehForm = Trim(BStr(rsRef.Fields("BehForm").Value))
                        strBehFormTekst = GetBehFormTekstFraKode(strBehForm)
                    End If


                    rsMstr = New ADODB.Recordset
                    ' This re-reads the same bill through the journal row to load the flags that
                    ' drive the amount rules: blnFrikort, blnDirOpp, nRefType and nRefusjon.
                    sSQLMstr = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato " & _
                    "FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " & _
                    "WHERE Journal.ID = " & jrID
                    rsMstr.Open(sSQLMstr, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                    If Not rsMstr.EOF Then
                        lID = BNum(rsMstr.Fields("ID").Value)
                        Dim attestertDato As String = Format(BStr(rsMstr.Fields("Dato").Value), "Short Date")

                        Dim PasDiagnose As String = BStr(rsMstr.Fields("PasDiagnose").Value)
                        Dim PasICD10 As String = BStr(rsMstr.Fields("PasICD10").Value)
                        Dim NyPas As Boolean = rsMstr.Fields("NyPasient").Value
                        Dim PasTannLege As String = BStr(rsMstr.Fields("PasForrigeTannlege").Value)

                        ' blnFrikort becomes True for any non-empty PasFrikortDato text. Unlike
                        ' the IsDate test used for the "F" invoice type, this test does not check
                        ' that the text is a valid date.
                        If BStr(rsMstr.Fields("PasFrikortDato").Value) <> "" Then
                            blnFrikort = True
                        End If

                        Dim FriKortTK As String = BStr(rsMstr.Fields("PasFrikortTrygdekontor").Value)
                        blnDirOpp = rsMstr.Fields("DirekteOppgjor").Value


                        ' The same Regningtype value supplies both the long text and nRefType. For
                        ' Bitt invoices, the percentage from SettRefProsent is appended to the
                        ' text.
                        strRefTekst = NoRefTypeLangTekst09(BNum(rsMstr.Fields("Regningtype").Value))
                        Dim bRett As Boolean = rsMstr.Fields("Rettighet").Value
                        nRefType = BNum(rsMstr.Fields("Regningtype").Value)
                        ' RefusjonOrto decides the BittF split: a value of 100 is handled like
                        ' Bitt, and any other value takes the FKHon2-based branch.
                        nRefusjon = BNum(rsMstr.Fields("RefusjonOrto").Value)
                        If nRefType = OpusNRefType09.Bitt Then strRefTekst = strRefTekst & " - " & SettRefProsent(BNum(rsMstr.Fields("RefusjonOrto").Value)) & "%"
                        Dim blnDirektGiro As Boolean = rsMstr.Fields("DirekteGiro").Value
                        Dim strHPR As String = BStr(rsMstr.Fields("HPR").Value)

                        If BNum(rsMstr.Fields("DelOppgjorNr").Value) > 0 Then
                            Dim strDelOppgjor As String = BStr(rsMstr.Fields("DelOppgjorNr").Value)
                        End If
                    End If

                    '<<RefTakster
                    rsMstr.Close()

                    rsMstr = New ADODB.Recordset
                    ' Lines with codes 32000, 32001 and 22400 are left out. No ORDER BY is given,
                    ' so the line numbers in slot 0 follow the recordset's natural order.
                    sSQLMstr = "SELECT * FROM Journal " & _
                    "WHERE Journal.TVRID = " & lID & " AND Kode NOT IN (32000,32001,22400)"

                    rsMstr.Open(sSQLMstr, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                    nTotHonorar = 0
                    nTotFrikort = 0


                    Dim RefTakster(8) As String
                    Dim aRefTanndkr(2) As String
                    Dim iRegion As Integer = 0
                    Dim nLinje As Long = 1
                    ' This keeps the invoice's own type, so the per-line switch to TUFKjort can be
                    ' undone for the next row and again after the loop.
                    Dim nRefTypeOppgj As OpusNRefType09 = nRefType

                    While Not rsMstr.EOF
                        ' RefTakster is reallocated with 11 slots (0 to 10) on every row. Without
                        ' this, every entry added to aRefBehandlinger would refer to the same
                        ' array and end up holding the last line's values.
                        ReDim RefTakster(10)

                        ' A line with Refusjon 75 or more is handled as TUFKjort. Other rows and
                        ' the totals after the loop keep the invoice's type.
                        If BNum(rsMstr.Fields("Refusjon").Value) >= 75 Then
                            Dim nKjortRefusjon As Integer = CInt(rsMstr.Fields("Refusjon").Value - 75)
                            nRefType = OpusNRefType09.TUFKjort
                        Else
                            nRefType = nRefTypeOppgj
                        End If

                        ' Slot map for each line: 0 is the line number, 1 the date, 4 the tariff
                        ' ID, 5, 6 and 7 the amounts, and 8 the count.
                        RefTakster(0) = CStr(nLinje)

                        ' The line date falls back from BehDato to Dato and is formatted as Short
                        ' Date using the current culture.
                        If Not IsDBNull(rsMstr.Fields("BehDato").Value) Then
                            RefTakster(1) = Format(BStr(rsMstr.Fields("BehDato").Value), "Short Date")
                        Else
                            RefTakster(1) = Format(BStr(rsMstr.Fields("Dato").Value), "Short Date")
                        End If

                        If BNum(rsMstr.Fields("Tann").Value) > 0 Then
                            ' Flater returns per-surface arrays for the tooth. Only entries whose
                            ' first value is above 0 are kept, and the loop index iTann is stored
                            ' in slot 0 ahead of the three copied values.
                            aTanndkr = Flater(rsMstr.Fields("Tann").Value, rsMstr.Fields("FL1").Value, rsMstr.Fields("FL2").Value, rsMstr.Fields("FL3").Value, rsMstr.Fields("FL4").Value, rsMstr.Fields("FL5").Value, 0, 0)

                            For iTann As Integer = 0 To aTanndkr.Count - 1
                                Dim a() As String = aTanndkr(iTann)
                                If a(0) > 0 Then
                                    aRefTanndkr = New String(3) {}
                                    aRefTanndkr(0) = CStr(iTann)
                                    aRefTanndkr(1) = a(0)
                                    aRefTanndkr(2) = a(1)
                                    aRefTanndkr(3) = a(2)
                                    aRefTann.Add(aRefTanndkr)
                                End If
                            Next

                        ElseIf Not IsDBNull(rsMstr.Fields("Jaw").Value) Then


                            ' A jaw or region value is expanded into teeth only under IS2010,
                            ' keeping the Region entries flagged "J". Other insurance systems add
                            ' no teeth for such a line.
                            Select Case InsuranceSystem

                                Case OpusNInsuranceSystem.IS2010
                                    iRegion = CInt(BNum(rsMstr.Fields("Jaw").Value))
                                    If IsNumeric(iRegion) Then

                                        aTanndkr = Region(iRegion)
                                        For iTann As Integer = 0 To aTanndkr.Count - 1
                                            Dim a() As String = aTanndkr(iTann)
                                            If a(2) = "J" Then
                                                aRefTanndkr = New String(3) {}
                                                aRefTanndkr(0) = 0
                                                aRefTanndkr(1) = a(0)
                                                aRefTanndkr(2) = a(1)
                                                aRefTanndkr(3) = a(2)
                                                aRefTann.Add(aRefTanndkr)
                                            End If
                                        Next
                                    End If
                            End Select
                        End If

                        ' The tariff ID in slot 4 is compared as text later on: "501", "424" and
                        ' "1" to "4" each have special rules.
                        RefTakster(4) = BStr(rsMstr.Fields("TakstIDRef").Value)

                        ' For PerioB, only tariffs 1 to 4 count toward the frikort part; this flag
                        ' records that at least one such line exists.
                        If nRefType = OpusNRefType09.PerioB Then
                            'Bare et tilfelle per takst av A og B
                            Select Case RefTakster(4)
                                Case "1", "2", "3", "4"
                                    bHarPerioB = True
                            End Select
                        End If

                        'New
                        If RateUsesNoOf(BNum(rsMstr.Fields("Kode").Value)) And BNum(rsMstr.Fields("CodeX").Value) > 1 Then
                            RefTakster(8) = rsMstr.Fields("CodeX").Value

                        Else

                            RefTakster(8) = 1
                        End If
                        ' For Bitt, and for BittF at 100 percent, only slot 5 is set here. Direct
                        ' settlement reads FKHon, and otherwise FKHon1 is read.
                        If nRefType = OpusNRefType09.Bitt Then
                            If blnDirOpp = True Then
                                RefTakster(5) = BNum(rsMstr.Fields("FKHon").Value)
                            Else
                                RefTakster(5) = BNum(rsMstr.Fields("FKHon1").Value)
                            End If
                        Else
                            If nRefType = OpusNRefType09.BittF And nRefusjon = 100 Then
                                If blnDirOpp = True Then
                                    RefTakster(5) = BNum(rsMstr.Fields("FKHon").Value)
                                Else
                                    RefTakster(5) = BNum(rsMstr.Fields("FKHon1").Value)
                                End If
                            ElseIf nRefType = OpusNRefType09.BittF And nRefusjon <> 100 Then
                                ' BittF below 100 percent puts FKHon2 in slot 5. Slot 6 then
                                ' depends on direct settlement and frikort: it is FKHon, RefHon
                                ' times the count, half of that for Ref50 lines, or FKHon1.
                                RefTakster(5) = BNum(rsMstr.Fields("FKHon2").Value)
                                If blnDirOpp = True Then
                                    If blnFrikort = True Then

                                        If BNum(RefTakster(5)) < BNum(rsMstr.Fields("RefHon").Value) Then
                                            If rsMstr.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                                RefTakster(6) = BNum(rsMstr.Fields("FKHon").Value)
                                            Else
                                                RefTakster(6) = BNum(rsMstr.Fields("FKHon").Value)
                                            End If
                                        Else
                                            If rsMstr.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                                ' Worked example: RefHon 400 with a count of 2 on a
                                                ' Ref50 line gives 400 × 2 / 2 = 400. This value is
                                                ' not rounded, unlike in the branch below.
                                                RefTakster(6) = BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8)) / 2
                                            Else
                                                RefTakster(6) = BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8))
                                            End If
                                        End If
                                    Else
                                        RefTakster(6) = BNum(rsMstr.Fields("FKHon").Value)
                                    End If
                                Else
                                    RefTakster(6) = BNum(rsMstr.Fields("FKHon1").Value)
                                End If
                            Else

                                ' TUFKjort pays the whole fee as index 5 and nothing as index 6.
                                ' BelopRef and BelopRefPerB are grown when nLinje goes past 30.
                                Select Case nRefType
                                    ' A line switched to TUFKjort also records its fee in BelopRef
                                    ' and sets BelopRefPerB to 0 at the same line index, using the
                                    ' same FKHon or FKHon1 choice as slot 5.
                                    Case OpusNRefType09.TUFKjort
                                        If nLinje > UBound(BelopRef) Then
                                            ReDim Preserve BelopRef(CInt(nLinje))
                                            ReDim Preserve BelopRefPerB(CInt(nLinje))
                                        End If
                                        If blnDirOpp = True Then
                                            BelopRef(nLinje) = BNum(rsMstr.Fields("FKHon").Value)
                                            RefTakster(5) = BNum(rsMstr.Fields("FKHon").Value)
                                        Else
                                            BelopRef(nLinje) = BNum(rsMstr.Fields("FKHon1").Value)
                                            RefTakster(5) = BNum(rsMstr.Fields("FKHon1").Value)
                                        End If
                                        BelopRefPerB(nLinje) = 0
                                        RefTakster(6) = 0

                                    ' For these types, slot 5 is always FKHon2. Slot 6 is based on
                                    ' RefHon times the count and halved for Ref50 lines, unless
                                    ' one of the FKHon or FKHon1 exceptions below applies.
                                    Case OpusNRefType09.PerioB, _
                                 OpusNRefType09.PerioA, _
                                 OpusNRefType09.SAMK, _
                                 OpusNRefType09.Attrisjon, _
                                 OpusNRefType09.Hypo, _
                                 OpusNRefType09.Allergi, _
                                 OpusNRefType09.TannskadeA, _
                                 OpusNRefType09.MEvne, _
                                 OpusNRefType09.RøntgenLege
                                        If rsMstr.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                            If nRefType = OpusNRefType09.PerioB Then
                                                Select Case RefTakster(4)
                                                    Case "1", "2", "3", "4"
                                                        RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) - Math.Round(CDec(BNum(rsMstr.Fields("FKHon2").Value)))
                                                End Select
                                            Else
                                                RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) - Math.Round(CDec(BNum(rsMstr.Fields("FKHon2").Value)))
                                            End If
                                            RefTakster(5) = BNum(rsMstr.Fields("FKHon2").Value)
                                        Else
                                            RefTakster(5) = BNum(rsMstr.Fields("FKHon2").Value)
                                        End If
                                        ' Worked example for a Ref50 line with direct settlement:
                                        ' RefHon 351 and count 1 give 175.5. Decimal Math.Round
                                        ' uses round-half-to-even, so the result is 176; 350.5 / 2
                                        ' = 175.25 would round to 175.
                                        If blnDirOpp = True Then 'Direkteoppgjør
                                            If blnFrikort = True Then
                                                If BNum(RefTakster(5)) < BNum(rsMstr.Fields("RefHon").Value) Then
                                                    If rsMstr.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                                        RefTakster(6) = Math.Round(CDec(BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8)) / 2))
                                                    Else
                                                        RefTakster(6) = BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8))
                                                    End If
                                                Else
                                                    If rsMstr.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                                        RefTakster(6) = Math.Round(CDec(BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8)) / 2))
                                                    Else
                                                        RefTakster(6) = BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8))
                                                    End If
                                                End If
                                            Else
                                                If BNum(RefTakster(5)) < BNum(rsMstr.Fields("RefHon").Value) Then
                                                    If rsMstr.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                                        RefTakster(6) = Math.Round(CDec(BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8)) / 2))
                                                    Else
                                                        RefTakster(6) = BNum(rsMstr.Fields("FKHon").Value)
                                                    End If
                                                Else
                                                    If rsMstr.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                                        RefTakster(6) = Math.Round(CDec(BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8)) / 2))
                                                    Else
                                                        RefTakster(6) = BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8))
                                                    End If
                                                End If
                                            End If
                                        Else
                                            ' Without direct settlement, Ref50 lines still take
                                            ' half of RefHon times the count, rounded. Other lines
                                            ' take FKHon1 when FKHon2 is below RefHon, and RefHon
                                            ' times the count otherwise.
                                            If rsMstr.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then
                                                RefTakster(6) = Math.Round(CDec(BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8)) / 2))
                                            Else
                                                If (RefTakster(5) < BNum(rsMstr.Fields("RefHon").Value)) Then
                                                    RefTakster(6) = BNum(rsMstr.Fields("FKHon1").Value)
                                                Else
                                                    RefTakster(6) = BNum(rsMstr.Fields("RefHon").Value) * BNum(RefTakster(8))
                                                End If
                                            End If
                                        End If
                                    Case Else
                                        ' For all remaining types, slot 5 is FKHon2 rounded
                                        ' half-to-even, and slot 6 is FKHon for direct settlement
                                        ' or FKHon1 otherwise.
                                        RefTakster(5) = Math.Round(CDec(BNum(rsMstr.Fields("FKHon2").Value)))
                                        If blnDirOpp = True Then
                                            RefTakster(6) = BNum(rsMstr.Fields("FKHon").Value)
                                        Else
                                            RefTakster(6) = BNum(rsMstr.Fields("FKHon1").Value)
                                        End If
                                End Select
                            End If

                        End If

                        ' This step reconciles slots 5 and 6 into slot 7. If both are negative,
                        ' slot 7 is their difference. If slot 6 exceeds slot 5, slot 6 is capped
                        ' at slot 5 and slot 7 is 0; for example, 500 and 620 become 500, 500 and
                        ' 0. Ref50 lines take the difference of the rounded values, and all other
                        ' lines the plain difference. PerioB fills slot 7 only for tariffs 1 to 4.
                        If BNum(RefTakster(5)) < 0 And BNum(RefTakster(6)) < 0 Then
                            If nRefType = OpusNRefType09.PerioB Then
                                'Bare et tilfelle per takst av A og B
                                Select Case RefTakster(4)
                                    Case "1", "2", "3", "4"
                                        RefTakster(7) = BNum(RefTakster(5)) - BNum(RefTakster(6))
                                End Select
                            Else
                                RefTakster(7) = BNum(RefTakster(5)) - BNum(RefTakster(6))
                            End If

                        ElseIf BNum(RefTakster(5)) < BNum(RefTakster(6)) Then
                            RefTakster(6) = BNum(RefTakster(5))
                            RefTakster(7) = 0
                        ElseIf rsMstr.Fields("Refusjon").Value = cls_HELFO.OpusNRefusion.Ref50 Then

                            If nRefType = OpusNRefType09.PerioB Then
                                'Bare et tilfelle per takst av A og B
                                Select Case RefTakster(4)
                                    Case "1", "2", "3", "4"
                                        RefTakster(7) = Math.Round(CDec(BNum(RefTakster(5)))) - Math.Round(CDec(BNum(RefTakster(6))))
                                End Select
                            Else
                                RefTakster(7) = Math.Round(CDec(BNum(RefTakster(5)))) - Math.Round(CDec(BNum(RefTakster(6))))
                            End If
                        Else
                            If nRefType = OpusNRefType09.PerioB Then
                                'Bare et tilfelle per takst av A og B
                                Select Case RefTakster(4)
                                    Case "1", "2", "3", "4"
                                        RefTakster(7) = BNum(RefTakster(5)) - BNum(RefTakster(6))
                                End Select
                            Else
                                RefTakster(7) = BNum(RefTakster(5)) - BNum(RefTakster(6))
                            End If
                        End If

                        'må vedlegges takst 501
                        If RefTakster(4) = "501" Then
                            ' Tariff 501 always has slot 5 cleared. Only a refund type with both
                            ' direct settlement and frikort replaces slot 6 with RefHon and slot 7
                            ' with FKHon2 minus RefHon. In every other case, slots 6 and 7 keep
                            ' the values from the reconciliation step.
                            RefTakster(5) = 0

                            If blnDirOpp = True Then
                                If IsRefTakst09(nRefType) Then
                                    If blnFrikort = True Then
                                        RefTakster(6) = BNum(rsMstr.Fields("RefHon").Value)
                                        RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) - BNum(rsMstr.Fields("RefHon").Value)
                                    End If
                                End If
                            Else
                                If IsRefTakst09(nRefType) Then
                                End If
                            End If
                        End If


                        'Eventuell saltengel takst 424
                        If RefTakster(4) = "424" Then
                            ' For tariff 424, the refund-type branches split FKHon2 into 75
                            ' percent for slot 6 and 25 percent for slot 7, with slot 5 cleared.
                            ' For example, FKHon2 400 gives 300 and 100.
                            If IsRefTakst09(nRefType) Then 'hvis det er refusjonstakst (for frikort)
                                If IsFrikortRef09(nRefType, "") Then
                                    If blnFrikort = True Then
                                        RefTakster(5) = 0
                                        If blnDirOpp = True Then
                                            RefTakster(6) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 75

                                            If nRefType = OpusNRefType09.PerioB Then
                                                Select Case RefTakster(4)
                                                    Case "1", "2", "3", "4"
                                                        RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 25
                                                End Select
                                            Else
                                                RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 25
                                            End If
                                        Else
                                            RefTakster(6) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 75
                                            RefTakster(6) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 75
                                            If nRefType = OpusNRefType09.PerioB Then
                                                Select Case RefTakster(4)
                                                    Case "1", "2", "3", "4"
                                                        RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 25
                                                End Select
                                            Else
                                                RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 25
                                            End If
                                        End If
                                    Else

                                        RefTakster(5) = "0"
                                        RefTakster(6) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 75
                                        If nRefType = OpusNRefType09.PerioB Then
                                            Select Case RefTakster(4)
                                                Case "1", "2", "3", "4"
                                                    RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 25
                                            End Select
                                        Else
                                            RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 25
                                        End If
                                    End If
                                Else
                                    RefTakster(5) = "0"
                                    RefTakster(6) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 75
                                    If nRefType = OpusNRefType09.PerioB Then
                                        Select Case RefTakster(4)
                                            Case "1", "2", "3", "4"
                                                RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 25
                                        End Select
                                    Else
                                        RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 25
                                    End If
                                End If

                            ElseIf IsFrikortRef09(nRefType, "") Then
                                'hvis det er vanlig takst 420 (for frikort)
                                If blnFrikort = True Then
                                    ' This branch applies when the type is not a refund tariff but
                                    ' IsFrikortRef09 accepts it. With frikort it uses the same
                                    ' 75/25 split, but leaves slot 5 as it was. Without frikort,
                                    ' slot 5 becomes FKHon and slots 6 and 7 are set to empty
                                    ' strings.
                                    RefTakster(6) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 75
                                    If nRefType = OpusNRefType09.PerioB Then
                                        Select Case RefTakster(4)
                                            Case "1", "2", "3", "4"
                                                RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 25
                                        End Select
                                    Else
                                        RefTakster(7) = BNum(rsMstr.Fields("FKHon2").Value) / 100 * 25
                                    End If
                                Else
                                    RefTakster(5) = BNum(rsMstr.Fields("FKHon").Value)
                                    RefTakster(6) = ""
                                    RefTakster(7) = ""
                                End If

                            Else 'hvis det er vanlig takst 420 (for frikort)
                                ' For every other type, slot 6 and slot 7 are zero. Slot 5 is
                                ' FKHon for direct settlement or for TUF and TUFKjort; otherwise
                                ' it is FKHon1.
                                If blnDirOpp = True Then
                                    If nRefType = OpusNRefType09.TUF Or nRefType = OpusNRefType09.TUFKjort Then
                                        RefTakster(6) = 0
                                        RefTakster(5) = BNum(rsMstr.Fields("FKHon").Value)
                                    Else
                                        RefTakster(5) = BNum(rsMstr.Fields("FKHon").Value)
                                        RefTakster(6) = 0
                                    End If
                                Else
                                    If nRefType = OpusNRefType09.TUF Or nRefType = OpusNRefType09.TUFKjort Then
                                        RefTakster(6) = 0
                                        RefTakster(5) = BNum(rsMstr.Fields("FKHon").Value)
                                    Else
                                        RefTakster(5) = BNum(rsMstr.Fields("FKHon1").Value)
                                        RefTakster(6) = 0
                                    End If
                                End If
                                RefTakster(7) = 0
                            End If
                        End If

                        nTotHonorar += BNum(RefTakster(6))
                        nTotFrikort += BNum(RefTakster(7))
                        nTotRefusjon += BNum(RefTakster(5))

                        ' nAlleTotBelop takes slot 6 for refund types and for tariff 501, and slot
                        ' 5 for everything else. Slot 7 is added on top when frikort applies.
                        ' Example: a refund-type line with 300 and 100 on a frikort invoice adds
                        ' 400.
                        If IsRefTakst09(nRefType) Then
                            nAlleTotBelop += BNum(RefTakster(6))
                        Else
                            If RefTakster(4) = "501" Then
                                nAlleTotBelop += BNum(RefTakster(6))
                            Else
                                nAlleTotBelop += BNum(RefTakster(5))
                            End If
                        End If
                        If blnFrikort = True Then
                            nAlleTotBelop += BNum(RefTakster(7))
                        End If

                        aRefBehandlinger.Add(RefTakster)

                        nLinje += 1
                        rsMstr.MoveNext()
                    End While
                    rsMstr.Close()
                    rsMstr = Nothing
                    ' The last line may have switched nRefType to TUFKjort, so the invoice's own
                    ' type is restored before the totals are computed.
                    nRefType = nRefTypeOppgj

                    ' Non-refund types drop the frikort total. PerioB keeps it only when at least
                    ' one line had tariff 1 to 4.
                    If Not IsRefTakst09(nRefType) Then
                        If nRefType = OpusNRefType09.PerioB Then
                            If Not bHarPerioB Then
                                nTotFrikort = 0
                            End If
                        Else
                            nTotFrikort = 0
                        End If
                    End If

                    'Beregning av totalbeløpet 
                    Select Case nRefType

                        ' These types clear the frikort total again under the same PerioB rule.
                        ' TannskadeB and ErklYrkesskade leave the totals unchanged.
                        Case OpusNRefType09.PerioB, _
                     OpusNRefType09.Attrisjon, _
                     OpusNRefType09.Hypo, _
                     OpusNRefType09.Allergi, _
                     OpusNRefType09.TannskadeA, _
                     OpusNRefType09.MEvne, _
                     OpusNRefType09.RøntgenLege

                            If nRefType = OpusNRefType09.PerioB Then
                                'Bare et tilfelle per takst av A og B
                                If Not bHarPerioB Then
                                    nTotFrikort = 0
                                End If
                            Else
                                nTotFrikort = 0
                            End If
                        Case OpusNRefType09.TannskadeB
                        Case OpusNRefType09.ErklYrkesskade
                    End Select

                    ' BittF at 100 percent clears the frikort total and adds the sum of all slot 5
                    ' amounts to nAlleTotBelop.
                    If nRefType = OpusNRefType09.BittF And nRefusjon = 100 Then
                        nTotFrikort = 0
                        nAlleTotBelop += CDbl(nTotRefusjon)
                    End If


                    ' On frikort invoices the frikort part is folded into nTotBelop and then
                    ' zeroed. As a result, the first amount passed to AddEnkeltregningSumKrav is 0
                    ' for those invoices.
                    If blnFrikort = True Then
                        nTotBelop = CStr(nTotHonorar + nTotFrikort)
                        nTotFrikort = 0
                    Else
                        nTotBelop = CStr(nTotHonorar)
                    End If

                    Dim strID As String = CStr(lID)
                    ' Bare et tilfelle per takst av A og B
                    If nRefType = OpusNRefType09.PerioB Then
                        If Not bHarPerioB Then
                            nTotFrikort = 0
                        End If
                    End If

                    'Legg inn reg
                    BehandlerKrav.AddBehandlingTarget(BStr(rsRef.Fields("PasICD10").Value), "7110", strRegningType, "1", Trim(BStr(rsRef.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, 0, Trim(BStr(rsRef.Fields("HPR").Value)), strMottaksID, strMottaksID_Txt, strBehForm, strBehFormTekst)

                    ' When no line produced any teeth, IS2010 falls back to the "J"-flagged
                    ' entries of Region(0). nLinje is reused as the loop variable here because the
                    ' line numbering is already finished.
                    If aRefTann.Count = 0 Then

                        ' Sett fast reg.type til pro
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2010
                                aTanndkr = Region(0)
                                For nLinje = 0 To aTanndkr.Count - 1
                                    Dim a() As String = aTanndkr(nLinje)
                                    If a(2) = "J" Then
                                        aRefTanndkr = New String(3) {}
                                        aRefTanndkr(0) = 0
                                        aRefTanndkr(1) = a(0)
                                        aRefTanndkr(2) = a(1)
                                        aRefTanndkr(3) = a(2)
                                        aRefTann.Add(aRefTanndkr)
                                    End If
                                Next
                        End Select
                    End If

                    ' Under IS2010, a numeric code that is not flagged "J" is sent as code plus
                    ' surface with the flag; jaw entries send their first two values. Other
                    ' systems send only codes above 0, combining the code and surface part.
                    For nLinje = 0 To aRefTann.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2010
                                Dim a() As String = aRefTann(nLinje)
                                If a(1) > 0 And a(3) <> "J" Then
                                    BehandlerKrav.AddTann(a(1) & a(2), a(3))
                                Else
                                    BehandlerKrav.AddTann(a(1), a(2))
                                End If
                            Case Else

                                Dim a() As String = aRefTann(nLinje)
                                If a(1) > 0 Then
                                    BehandlerKrav.AddTann(a(1) & a(2), a(3))
                                End If
                        End Select
                    Next


                    'Legg inn takster
                    For nLinje = 0 To aRefBehandlinger.Count - 1
                        ' Each stored line becomes one AddTakst call with a unit price equal to
                        ' the amount divided by the count. For example, slot 6 = 600 with count 3
                        ' gives AddTakst(200, "NOK", tariff, 3). When slot 6 is non-zero, frikort
                        ' invoices use slot 5 except for tariff 501. Lines where both amounts are
                        ' zero are skipped, except tariff 501, which is sent with 0.
                        Dim a() As String = aRefBehandlinger(nLinje)
                        If BNum(a(6)) <> 0 Then
                            If CDbl(a(8)) > 1 Then
                                If blnFrikort = True Then
                                    If a(4) = "501" Then
                                        BehandlerKrav.AddTakst(CDbl(a(6)) / CDbl(a(8)), "NOK", a(4), CInt(a(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(a(5)) / CDbl(a(8)), "NOK", a(4), CInt(a(8)))
                                    End If
                                Else
                                    BehandlerKrav.AddTakst(CDbl(a(6)) / CDbl(a(8)), "NOK", a(4), CInt(a(8)))
                                End If
                            Else
                                If blnFrikort = True Then
                                    If a(4) = "501" Then
                                        BehandlerKrav.AddTakst(CDbl(a(6)), "NOK", a(4), CInt(a(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(a(5)), "NOK", a(4), CInt(a(8)))
                                    End If
                                Else
                                    BehandlerKrav.AddTakst(CDbl(a(6)), "NOK", a(4), CInt(a(8)))
                                End If
                            End If
                        ElseIf BNum(a(5)) <> 0 Then
                            If CDbl(a(8)) > 1 Then
                                BehandlerKrav.AddTakst(CDbl(a(5)) / CDbl(a(8)), "NOK", a(4), CInt(a(8)))
                            Else
                                BehandlerKrav.AddTakst(CDbl(a(5)), "NOK", a(4), CInt(a(8)))
                            End If
                        ElseIf a(4) = "501" And (BNum(a(5)) = 0 And BNum(a(6)) = 0) Then
                            If CDbl(a(8)) > 1 Then
                                BehandlerKrav.AddTakst(BNum(a(5)) / CDbl(a(8)), "NOK", a(4), CInt(a(8)))
                            Else
                                BehandlerKrav.AddTakst(BNum(a(5)), "NOK", a(4), CInt(a(8)))
                            End If
                        End If

                        BNum(nTotFrikort)
                    Next

                    '<<Legg inn totalbeløp
                    BehandlerKrav.AddEnkeltregningSumKrav(CDbl(nTotFrikort), "NOK", nAlleTotBelop, "NOK")

                    ' These two StepOut calls balance the levels opened since the patient's
                    ' StepOut. The credit path needed only one StepOut because it returned right
                    ' after the invoice target.
                    BehandlerKrav.StepOut()
                    BehandlerKrav.StepOut()
                End If
                rsRef.Close()


            End If

        Catch ex As Exception

            ' Any exception discards the builder, so callers receive Nothing rather than a partly
            ' filled claim.
            BehandlerKrav = Nothing

        Finally
            ' The Finally block runs on every exit, including the early credit return, so each
            ' recordset is passed to LukkRecordset whether it is open, closed or Nothing.
            LukkRecordset(rsMstr)
            LukkRecordset(rsRef)
            LukkRecordset(rsPas)
        End Try

        ' On success this is the same builder instance that was passed in, now filled; after an
        ' exception it is Nothing.
        Return BehandlerKrav

    End Function

End Class
End Namespace
