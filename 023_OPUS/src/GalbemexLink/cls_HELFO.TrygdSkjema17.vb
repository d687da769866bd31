' Builds one refund claim bill in NOK for the journal entry jrID inside the BehandlerKravHandler
' it is given, reading the bill row from TKassen, the patient from Patient and the rate lines from
' Journal over the shared connection Con. The calls on the handler must follow its nesting:
' AddEnkeltregningTarget opens the bill; the patient is added and closed with StepOut; then
' AddBehandlingTarget, the diagnosis, the rates and the teeth are added; two StepOut calls then
' close the treatment and the bill. Each journal line is first turned into a 12-slot string array
' holding its number, date, rate code, amounts and count. The totals are summed in the same pass,
' before any rate is written, because AddBehandlingTarget is called ahead of the rates and takes
' those totals. A credit bill gets only its bill element and returns early, and any exception
' makes the function return Nothing.
Imports OPUS
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
Imports OPUS.UI.General

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the same handler with the bill appended. If jrID is 0 or below, or the TKassen row
    ''' is not found, the handler comes back with nothing added. With _kredit set, only the bill
    ''' element is written, and it uses KredittGuid instead of RegningGuid.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema17(BehandlerKrav As BehandlerKravHandler, jrID As Integer, PrintRpt As Boolean, InsuranceSystem As OpusNInsuranceSystem, Optional bForce As Boolean = False, Optional _kredit As Boolean = False) As BehandlerKravHandler

        '- Klargjøring
        Dim _Regningsnr(30) As String
        Dim _Regningsdato(30) As String
        Dim _Regningstype(30) As String
        Dim _FKHon1(30) As String
        Dim _FKHon(30) As String
        Dim _Takst(30) As String
        Dim _FKHon2(30) As String
        Dim _RefHon(30) As String
        ' Id of the TKassen bill row. Every later query on the bill, and the bill element itself,
        ' is keyed on it.
        Dim IID As Long
        Dim i As Long
        Dim rs As ADODB.Recordset
        Dim lText As String
        Dim _BehForm As String
        Dim _Refusjon As Integer
        ' Passed unchanged as the group value to AddPatientTarget, both for the real patient and
        ' for the placeholder patient.
        Const HelseGruppe As String = "8116"

        Dim uSum As Decimal
        ' Each entry is one line's inData string array. The list is filled in the first loop and
        ' read back in the writing loop, so entries must not share an array; see the ReDim at the
        ' top of the loop.
        Dim TakstArr As New ArrayList   '(Takst,Flate,Tann)
        Dim FlateArr As New ArrayList
        ' Collects tooth and jaw entries from every journal line of the bill rather than per line,
        ' as arrays of four strings. All of them are written as teeth after the rates.
        Dim FlateArrRes As New ArrayList
        Dim UtredeningFaktura As String = ""
        Dim OrtoSoesken As Boolean = False
        ' Refund level taken from the patient's OrthoRefund, or from the bill's RefusjonOrto for
        ' Bitt bills. The values 4 and 5 mark the sibling discount.
        Dim OrtoRef As Int16 = 0
        Dim rsP As ADODB.Recordset
        Dim PatientPNR As String
        Dim PatientPType As String
        Dim PatientPBDate As Date
        Dim PatientPSex As String

        Dim rs2 As ADODB.Recordset
        ' True when the bill's PasFrikortDato has any text. It selects which amount column becomes
        ' the rate price and how the totals are built.
        Dim FrikortDato As Boolean
        Dim DirekteOppgjor As Boolean
        Dim Rettighet As Boolean

        Dim RefType As OpusNRefType15
        Dim Refusjon As Integer

        Dim DOppgjorNr As String
        Dim HPR As String

        Dim RegningDato As String
        Dim PasDiagnose As String
        Dim PasICD10 As String
        Dim NyPasient As Boolean
        Dim PasForrigeTannlege As String
        Dim PasFrikortTrygdekontor As String
        Dim DirekteGiro As Boolean

        ' sumTotal adds column 6 of every line and sumFrikort adds column 7. tNettoSum is the net
        ' total passed to AddBehandlingTarget, and it picks column 5, 6 or 7 per line as described
        ' at the summing step.
        Dim sumTotal As Decimal
        Dim sumFrikort As Decimal
        Dim sumI As String
        Dim tNettoSum As Double = 0

        ' Stays Nothing unless the bill type is 4 or 5 or a valid frikort date exists.
        Dim FrikortKode As String = Nothing

        Dim SoeskenType As String = Nothing
        Dim SoeskenTypeBeskrivelse As String = Nothing

        Dim BehandlingsSted As String = Nothing
        Dim BehandlingsStedTekst As String = Nothing

        ' Date passed to the bill element. It is the latest BehDato of the bill's journal lines,
        ' or the journal entry's own date when no line has one.
        Dim ForsteDato2010 As String = Nothing

        Dim FlaterTekst As String = Nothing

        Try
            '- Aktuelt refusjonsnivå for barn
            If jrID > 0 Then
                '- Henter kassen
                rs = New ADODB.Recordset
                ' Resolves which TKassen bill the journal entry belongs to. If no row matches, IID
                ' stays 0 and the following queries look for bill 0.
                lText = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                rs.Open(lText, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If Not rs.EOF Then
                    IID = BNum(rs.Fields("ID").Value)
                    ' Keeps the entry's date in EDIDato form as the fallback for ForsteDato2010.
                    FlaterTekst = EDIDato(CDate(rs.Fields("Dato").Value))
                End If

                LukkRecordset(rs)
                rs = New ADODB.Recordset
                ' MAX without GROUP BY yields a single row. Its value is NULL when no line has a
                ' BehDato, and the IsDBNull check below handles that case.
                lText = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & IID & ")"
                rs.Open(lText, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If Not rs.EOF() Then
                    If Not IsDBNull(rs.Fields("BehDato").Value) Then
                        ForsteDato2010 = rs.Fields("BehDato").Value
                    Else
                        ForsteDato2010 = FlaterTekst
                    End If
                End If


                rs2 = New ADODB.Recordset
                lText = "Select * From TKassen Where ID=" & IID
                ' Opened keyset/optimistic and kept open until Finally, because its fields are
                ' read again after the rate loop for the disease list item, the HPR and the
                ' diagnosis.
                rs2.Open(lText, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If Not rs2.EOF Then
                    ' A credit bill writes only the bill element, with KredittGuid, and closes it.
                    ' Finally still closes the recordsets after this Return.
                    If _kredit Then
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rs2.Fields("KredittGuid").Value), BBoolToStr(_kredit), rs2.Fields("ID").Value, ForsteDato2010, BStr(rs2.Fields("Merknad").Value))
                        BehandlerKrav.StepOut() ' -> End Enkeltregning
                        Return BehandlerKrav
                    End If
                    BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rs2.Fields("RegningGuid").Value), BBoolToStr(_kredit), rs2.Fields("ID").Value, ForsteDato2010, BStr(rs2.Fields("Merknad").Value))
                    BehandlerKrav.AddBetaltEgenandel(False, True)

                    rsP = New ADODB.Recordset
                    ' Looks up the patient by the bill's PID. When no row is found, the
                    ' placeholder patient in the Else branch is sent instead, so the required
                    ' patient element is never left out.
                    rsP.Open("Select * From Patient Where ActorID=" & rs2.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rsP.EOF Then
                        If rsP.Fields("OrthoRecord").Value = True Then
                            OrtoSoesken = True
                            OrtoRef = BNum(rsP.Fields("OrthoRefund").Value)
                        End If
                        ' A Sex value of 0 is sent as 9.
                        PatientPSex = BNum(rsP.Fields("Sex").Value)
                        If PatientPSex = 0 Then PatientPSex = 9
                        ' The identifier is built the same way for D-numbers and ordinary numbers.
                        ' A 5-character PersonalNo gets a 6-character date part in front of it:
                        ' BuildDNumber supplies that part for D-numbers, and the birth date as
                        ' ddMMyy supplies it otherwise. With any other length, only the kind is
                        ' sent, and a missing birth date sends neither.
                        If rsP.Fields("HasDNumber").Value <> 0 Then
                            If IsDate(rsP.Fields("BirthDate").Value) Then
                                PatientPBDate = EDIDato(rsP.Fields("BirthDate").Value)
                                If Len(BStr(rsP.Fields("PersonalNo").Value)) = 5 Then
                                    PatientPNR = "DNR"
                                    PatientPType = BuildDNumber(rsP.Fields("BirthDate").Value) & BStr(rsP.Fields("PersonalNo").Value)
                                Else
                                    PatientPNR = "DNR"
                                    PatientPType = vbNullString
                                End If
                            Else
                                PatientPBDate = Nothing
                                PatientPNR = vbNullString
                                PatientPType = vbNullString
                            End If
                        Else
                            If IsDate(rsP.Fields("BirthDate").Value) Then
                                PatientPBDate = EDIDato(rsP.Fields("BirthDate").Value)
                                If Len(BStr(rsP.Fields("PersonalNo").Value)) = 5 Then
                                    PatientPNR = "FNR"
                                    ' Example: birth date 3 February 1985 and PersonalNo 12345
                                    ' give 030285 followed by 12345, which is 03028512345, an
                                    ' 11-character value.
                                    PatientPType = Format(rsP.Fields("BirthDate").Value, "ddMMyy") & BStr(rsP.Fields("PersonalNo").Value)
                                Else
                                    PatientPNR = "FNR"
                                    PatientPType = vbNullString
                                End If
                            Else
                                PatientPBDate = Nothing
                                PatientPNR = vbNullString
                                PatientPType = vbNullString
                            End If
                        End If

                        ' PatientPType carries the identifier and PatientPNR its kind, in that
                        ' order in the call.
                        BehandlerKrav.AddPatientTarget(LTStrTrim(rsP.Fields("LastName").Value), Nothing, LTStrTrim(rsP.Fields("FirstName").Value), PatientPSex, "NO", PatientPType, PatientPNR, HelseGruppe, PatientPBDate, "1", Nothing)

                    Else
                        '- Dette kan være tilfelle hvis helfo-opertør gjør forhåndsvisning eller sletting av et oppgjør som PID er satt til 0.
                        '- Pasient informasjon er påkrevd (validering), så en fiktiv person blir lagt inn med informasjon for å få start.
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", HelseGruppe, DateTime.Parse("1990-05-01"), "1", Nothing)
                    End If
                    ' Ends the patient level opened by AddPatientTarget, so the following elements
                    ' belong to the bill again.
                    BehandlerKrav.StepOut()

                    ' Bill type 5 gives K and type 4 gives Y. A PasFrikortDato that IsDate accepts
                    ' then overrides either one with F, while an unparsable date leaves K or Y in
                    ' place.
                    Select Case rs2.Fields("Regningtype").Value
                        Case 5
                            FrikortKode = "K"
                        Case 4
                            FrikortKode = "Y"
                    End Select
                    If IsDate(rs2.Fields("PasFrikortDato").Value) Then FrikortKode = "F"

                    ' The sibling discount is first taken from the patient's ortho record. The
                    ' Bitt handling below can also set it from the bill.
                    If OrtoSoesken AndAlso (OrtoRef = 4 Or OrtoRef = 5) Then
                        SoeskenType = "S"
                        SoeskenTypeBeskrivelse = "Søskenmoderasjon"
                    End If

                    ' A NULL BehForm leaves both place values as Nothing.
                    If Not IsDBNull(rs2.Fields("BehForm").Value) Then
                        BehandlingsSted = Trim(BStr(rs2.Fields("BehForm").Value))
                        BehandlingsStedTekst = GetBehFormTekstFraKode(BehandlingsSted)
                    End If


                    '- Løper igjennom regningene
                    LukkRecordset(rs)
                    rs = New ADODB.Recordset
                    ' Re-reads the same bill row through the journal entry, this time for its
                    ' claim fields, and takes IID from it again.
                    lText = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                    rs.Open(lText, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    If Not rs.EOF Then
                        IID = BNum(rs.Fields("ID").Value)

                        RegningDato = Format(BStr(rs.Fields("Dato").Value), "Short Date")
                        PasDiagnose = BStr(rs.Fields("PasDiagnose").Value)
                        PasICD10 = BStr(rs.Fields("PasICD10").Value)
                        NyPasient = CBool(rs.Fields("NyPasient").Value)
                        PasForrigeTannlege = BStr(rs.Fields("PasForrigeTannlege").Value)
                        ' This test is on text, not on IsDate as for FrikortKode, so any non-empty
                        ' value counts here.
                        If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then FrikortDato = True
                        PasFrikortTrygdekontor = BStr(rs.Fields("PasFrikortTrygdekontor").Value)
                        DirekteOppgjor = CBool(rs.Fields("DirekteOppgjor").Value)
                        UtredeningFaktura = NoRefTypeLangTekst09(BNum(rs.Fields("Regningtype").Value))
                        Rettighet = CBool(rs.Fields("Rettighet").Value)
                        ' RefType is the bill type and Refusjon is the bill's RefusjonOrto. Both
                        ' steer the amount rules in the loop; Refusjon matters chiefly for BittF,
                        ' where 100 selects the full-fee branch.
                        RefType = BNum(rs.Fields("Regningtype").Value)
                        Refusjon = BNum(rs.Fields("RefusjonOrto").Value)

                        ' For Bitt bills, the bill's RefusjonOrto fills in the ortho level when
                        ' the patient has none. A level of 4 or 5 on the bill also replaces the
                        ' patient's level and marks the sibling discount. Example: patient
                        ' OrthoRefund 2 and bill RefusjonOrto 5 give OrtoRef 5 and SoeskenType S.
                        If RefType = OpusNRefType15.Bitt Then
                            If Not OrtoSoesken And Refusjon > 0 Then
                                OrtoSoesken = True
                                OrtoRef = Refusjon
                                If OrtoRef = 4 Or OrtoRef = 5 Then
                                    SoeskenType = "S"
                                    SoeskenTypeBeskrivelse = "Søskenmoderasjon"
                                End If
                            End If
                            If OrtoSoesken AndAlso (Not OrtoRef = 4 Or Not OrtoRef = 5) AndAlso (Refusjon = 4 Or Refusjon = 5) Then
                                OrtoRef = Refusjon
                                If OrtoRef = 4 Or OrtoRef = 5 Then
                                    SoeskenType = "S"
                                    SoeskenTypeBeskrivelse = "Søskenmoderasjon"
                                End If
                            End If
                        Else
                            ' Only OrtoSoesken and OrtoRef are cleared here. SoeskenType and its
                            ' text, if set from the patient record earlier, stay as they are.
                            OrtoSoesken = False
                            OrtoRef = 0
                        End If

                        ' For Bitt, the type text gets a dash and the SettRefProsent percentage
                        ' followed by a percent sign.
                        If RefType = OpusNRefType15.Bitt Then UtredeningFaktura = UtredeningFaktura & " - " & SettRefProsent(BNum(rs.Fields("RefusjonOrto").Value)) & "%"

                        DirekteGiro = CBool(rs.Fields("DirekteGiro").Value)
                        HPR = BStr(rs.Fields("HPR").Value)
                        ' DOppgjorNr is only set when DelOppgjorNr is above 0.
                        If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then DOppgjorNr = BStr(rs.Fields("DelOppgjorNr").Value)
                    End If

                    '- Takstliste
                    LukkRecordset(rs)
                    rs = New ADODB.Recordset
                    ' Selects the rate lines of the bill, leaving out codes 32000, 32001 and
                    ' 22400.
                    lText = "SELECT * FROM Journal WHERE Journal.TVRID = " & IID & " AND Kode NOT IN (32000,32001,22400)"
                    rs.Open(lText, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    sumTotal = 0 : sumFrikort = 0
                    ' inData slots: 0 is the line number, 1 the date, 4 the rate code, 5, 6 and 7
                    ' the amounts, 8 the count, and 11 the Refusjon value kept for code 501. In
                    ' the general case, slot 7 ends up as slot 5 minus slot 6.
                    Dim inData(11) As String
                    Dim regionInfo(2) As String
                    ' Line numbers start at 1 here, while the writing loop below reuses i from 0
                    ' as a list index.
                    i = 1
                    ' Keeps the bill type so that a TUFKjort override on one line can be undone
                    ' for the next line and after the loop.
                    Dim RefTypeOppgj As OpusNRefType15 = RefType

                    Do Until rs.EOF
                        ' ReDim allocates a new array on each pass. TakstArr stores references, so
                        ' reusing one array would leave every entry holding the last line's
                        ' values.
                        ReDim inData(11)
                        ' A line with a refund level of 75 or more switches RefType to TUFKjort
                        ' for that line only; the next line and the totals after the loop use
                        ' the claim's type again.
                        If BNum(rs.Fields("Refusjon").Value) >= 75 Then _Refusjon = rs.Fields("Refusjon").Value - 75 : RefType = OpusNRefType15.TUFKjort Else RefType = RefTypeOppgj

                        inData(0) = CStr(i)
                        ' Uses the treatment date, and falls back to the entry date when it is
                        ' NULL.
                        If Not IsDBNull(rs.Fields("BehDato").Value) Then
                            inData(1) = Format(BStr(rs.Fields("BehDato").Value), "Short Date")
                        Else
                            inData(1) = Format(BStr(rs.Fields("Dato").Value), "Short Date")
                        End If

                        '- Tann
                        If BNum(rs.Fields("Tann").Value) > 0 Then
                            FlateArr = Flater(rs.Fields("Tann").Value, rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, 0, 0)
                            For iTann As Integer = 0 To FlateArr.Count - 1
                                Dim strField() As String = FlateArr(iTann)
                                If strField(0) > 0 Then
                                    regionInfo = New String(3) {}
                                    regionInfo(0) = CStr(iTann)
                                    regionInfo(1) = strField(0)
                                    regionInfo(2) = strField(1)
                                    regionInfo(3) = strField(2)
                                    FlateArrRes.Add(regionInfo)
                                End If
                            Next
                        Else
                            If Not IsDBNull(rs.Fields("Jaw").Value) Then
                                If IsNumeric(rs.Fields("Jaw").Value) Then
                                    FlateArr = Region(rs.Fields("Jaw").Value)
                                    For iTann As Integer = 0 To FlateArr.Count - 1
                                        Dim aj As String() = FlateArr(iTann)
                                        If aj(2) = "J" Then
                                            regionInfo = New String(3) {}
                                            regionInfo(0) = CStr(0)
                                            regionInfo(1) = aj(0)
                                            regionInfo(2) = aj(1)
                                            regionInfo(3) = aj(2)
                                            FlateArrRes.Add(regionInfo)
                                        End If
                                    Next
                                End If
                            End If
                        End If

                        inData(4) = BStr(rs.Fields("TakstIDRef").Value)


                        ' The count is CodeX only for rates that RateUsesNoOf accepts and when
                        ' CodeX is above 1; otherwise it is 1. This means the later division by
                        ' the count never divides by 0.
                        If RateUsesNoOf(BNum(rs.Fields("Kode").Value)) And BNum(rs.Fields("CodeX").Value) > 1 Then
                            inData(8) = rs.Fields("CodeX").Value
                        Else
                            inData(8) = 1
                        End If

                        ' For Bitt, and for BittF at 100, column 5 takes FKHon under direct
                        ' settlement and FKHon1 otherwise.
                        If RefType = OpusNRefType15.Bitt Then
                            If DirekteOppgjor Then
                                inData(5) = BNum(rs.Fields("FKHon").Value)
                            Else
                                inData(5) = BNum(rs.Fields("FKHon1").Value)
                            End If
                        ElseIf RefType = OpusNRefType15.BittF And Refusjon = 100 Then
                            If DirekteOppgjor Then
                                inData(5) = BNum(rs.Fields("FKHon").Value)
                            Else
                                inData(5) = BNum(rs.Fields("FKHon1").Value)
                            End If
                        ElseIf RefType = OpusNRefType15.BittF And Refusjon <> 100 Then
                            inData(5) = BNum(rs.Fields("FKHon2").Value)
                            If DirekteOppgjor Then
                                If FrikortDato Then
                                    If BNum(inData(5)) < BNum(rs.Fields("RefHon").Value) Then
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            inData(6) = BNum(rs.Fields("FKHon").Value)
                                        Else
                                            inData(6) = BNum(rs.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            inData(6) = BNum(rs.Fields("RefHon").Value) * BNum(inData(8)) / 2
                                        Else
                                            inData(6) = BNum(rs.Fields("RefHon").Value) * BNum(inData(8))
                                        End If
                                    End If
                                Else
                                    inData(6) = BNum(rs.Fields("FKHon").Value)
                                End If
                            Else
                                inData(6) = BNum(rs.Fields("FKHon1").Value)
                            End If
                        Else
                            Select Case RefType
                                Case OpusNRefType15.TUFKjort
                                    ' _FKHon and _Takst grow together once the line number passes
                                    ' their upper bound of 30.
                                    If i > UBound(_FKHon) Then ReDim Preserve _FKHon(i), _Takst(i)
                                    ' TUFKjort lines claim nothing in column 6. Column 5 carries
                                    ' FKHon or FKHon1, depending on the settlement type.
                                    If DirekteOppgjor Then
                                        _FKHon(i) = BNum(rs.Fields("FKHon").Value)
                                        inData(5) = BNum(rs.Fields("FKHon").Value)
                                    Else
                                        _FKHon(i) = BNum(rs.Fields("FKHon1").Value)
                                        inData(5) = BNum(rs.Fields("FKHon1").Value)
                                    End If
                                    _Takst(i) = 0
                                    inData(6) = 0
                                ' These types price column 5 with FKHon2. Column 6 comes from
                                ' FKHon, FKHon2 or RefHon, depending on the settlement, the
                                ' frikort date, whether FKHon2 is under RefHon, and whether the
                                ' line is Ref50. Ref50 results go through Decimal.Round, which
                                ' rounds halves to the even number.
                                Case OpusNRefType15.PerioB, OpusNRefType15.Infeksjon, OpusNRefType15.Svulst, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        inData(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                        inData(5) = BNum(rs.Fields("FKHon2").Value)
                                    Else
                                        inData(5) = BNum(rs.Fields("FKHon2").Value)
                                    End If
                                    If DirekteOppgjor Then
                                        If FrikortDato Then
                                            If BNum(inData(5)) < BNum(rs.Fields("RefHon").Value) Then
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    inData(6) = Decimal.Round(CDec(BNum(rs.Fields("FKHon").Value) * BNum(inData(8))))
                                                Else
                                                    inData(6) = BNum(rs.Fields("FKHon").Value) * BNum(inData(8))
                                                End If
                                            Else
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    inData(6) = Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value) * BNum(inData(8))))
                                                Else
                                                    inData(6) = BNum(rs.Fields("FKHon2").Value) * BNum(inData(8))
                                                End If
                                            End If
                                        Else
                                            If BNum(inData(5)) < BNum(rs.Fields("RefHon").Value) Then
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    ' Example: RefHon 451, count 1 and Ref50 give 451 /
                                                    ' 2 = 225.5, which Decimal.Round turns into 226.
                                                    inData(6) = Decimal.Round(CDec(BNum(rs.Fields("RefHon").Value) * BNum(inData(8)) / 2))
                                                Else
                                                    inData(6) = BNum(rs.Fields("FKHon").Value)
                                                End If
                                            Else
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    inData(6) = Decimal.Round(CDec(BNum(rs.Fields("RefHon").Value) * BNum(inData(8)) / 2))
                                                Else
                                                    inData(6) = BNum(rs.Fields("RefHon").Value) * BNum(inData(8))
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' Without direct settlement, Ref50 always claims half of
                                        ' RefHon times the count. Otherwise FKHon1 is claimed when
                                        ' FKHon2 is under RefHon, and RefHon times the count when
                                        ' it is not.
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            inData(6) = Decimal.Round(CDec(BNum(rs.Fields("RefHon").Value) * BNum(inData(8)) / 2))
                                        Else
                                            If inData(5) < BNum(rs.Fields("RefHon").Value) Then
                                                inData(6) = BNum(rs.Fields("FKHon1").Value)
                                            Else
                                                inData(6) = BNum(rs.Fields("RefHon").Value) * BNum(inData(8))
                                            End If
                                        End If
                                    End If
                                ' Remaining types round FKHon2 for column 5 and claim FKHon or
                                ' FKHon1 in column 6. Example: FKHon2 412.5 rounds to 412.
                                Case Else
                                    inData(5) = Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                    If DirekteOppgjor Then  'Andel
                                        inData(6) = BNum(rs.Fields("FKHon").Value)
                                    Else
                                        inData(6) = BNum(rs.Fields("FKHon1").Value)
                                    End If
                            End Select
                        End If

                        ' Column 7 is derived from columns 5 and 6. Two negative amounts keep
                        ' their difference: -500 and -350 give -150. Otherwise, a claim above
                        ' column 5 is cut down to it with column 7 at 0: 500 and 650 give 500 and
                        ' 0. In the remaining case column 7 is the difference, with both values
                        ' rounded first for Ref50: 412.4 and 206.2 give 412 - 206 = 206.
                        If BNum(inData(5)) < 0 And BNum(inData(6)) < 0 Then
                            inData(7) = BNum(inData(5)) - BNum(inData(6))
                        Else
                            If BNum(inData(5)) < BNum(inData(6)) Then
                                inData(6) = BNum(inData(5)) 'Skal være 0
                                inData(7) = 0
                            Else
                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    inData(7) = Decimal.Round(CDec(BNum(inData(5)))) - Decimal.Round(CDec(BNum(inData(6))))
                                Else
                                    inData(7) = BNum(inData(5)) - BNum(inData(6))
                                End If
                            End If
                        End If

                        ' Rate codes 423 and 504 replace the amounts computed above. For types
                        ' that IsRefTakst17 accepts, FKHon2 is split 80/20 into columns 6 and 7
                        ' with column 5 at 0; the exception is frikort types with a frikort date
                        ' under direct settlement, which put FKHon2 in column 5. PerioB keeps
                        ' column 7 at 0 throughout. Example: FKHon2 250 gives 200 and 50.
                        If inData(4) = "423" Or inData(4) = "504" Then
                            If IsRefTakst17(RefType) Then
                                If IsFrikortRef15(RefType, "") Then
                                    If FrikortDato Then
                                        inData(5) = 0
                                        If DirekteOppgjor Then
                                            If RefType = OpusNRefType15.PerioB Then
                                                inData(7) = 0
                                            Else
                                                inData(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))   'Saksbeh. Tilbakeført Andelsfix
                                            End If
                                            inData(5) = BNum(rs.Fields("FKHon2").Value)
                                        Else
                                            inData(6) = (BNum(rs.Fields("FKHon2").Value) / 100) * 80
                                            If RefType = OpusNRefType15.PerioB Then
                                                inData(7) = 0
                                            Else
                                                inData(7) = (BNum(rs.Fields("FKHon2").Value) / 100) * 20
                                            End If
                                        End If
                                    Else
                                        inData(5) = 0
                                        inData(6) = (BNum(rs.Fields("FKHon2").Value) / 100) * 80
                                        If RefType = OpusNRefType15.PerioB Then
                                            inData(7) = 0
                                        Else
                                            inData(7) = (BNum(rs.Fields("FKHon2").Value) / 100) * 20
                                        End If
                                    End If
                                Else
                                    inData(5) = 0
                                    inData(6) = (BNum(rs.Fields("FKHon2").Value) / 100) * 80
                                    If RefType = OpusNRefType15.PerioB Then
                                        inData(7) = 0
                                    Else
                                        inData(7) = (BNum(rs.Fields("FKHon2").Value) / 100) * 20
                                    End If
                                End If
                            Else
                                ' For other types, frikort types with a frikort date bill FKHon2
                                ' in column 5. Without a frikort date they bill FKHon in column 5
                                ' and leave columns 6 and 7 empty. Non-frikort types bill FKHon or
                                ' FKHon1, depending on settlement, in column 5, with columns 6 and
                                ' 7 at 0.
                                If IsFrikortRef15(RefType, "") Then
                                    If FrikortDato Then
                                        If RefType = OpusNRefType15.PerioB Then
                                            inData(7) = 0
                                        Else
                                            inData(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))   'Saksbeh. Tilbakeført Andelsfix
                                        End If
                                        inData(5) = BNum(rs.Fields("FKHon2").Value)
                                    Else
                                        inData(5) = BNum(rs.Fields("FKHon").Value)
                                        inData(6) = ""
                                        inData(7) = ""
                                    End If
                                Else
                                    If DirekteOppgjor Then
                                        If RefType = OpusNRefType15.TUF OrElse RefType = OpusNRefType15.TUFKjort Then
                                            inData(6) = 0
                                            inData(5) = BNum(rs.Fields("FKHon").Value)
                                        Else
                                            inData(5) = BNum(rs.Fields("FKHon").Value)
                                            inData(6) = 0
                                        End If
                                    Else
                                        If RefType = OpusNRefType15.TUF OrElse RefType = OpusNRefType15.TUFKjort Then
                                            inData(6) = 0
                                            inData(5) = BNum(rs.Fields("FKHon1").Value)
                                        Else
                                            inData(5) = BNum(rs.Fields("FKHon1").Value)
                                            inData(6) = 0
                                        End If
                                    End If
                                    inData(7) = 0
                                End If
                            End If
                        End If

                        ' Type-specific overrides applied after the general rules. Sjeldne and LKG
                        ' claim FKHon for the listed codes. PerioA clears column 7 only for codes
                        ' 705 to 707, while PerioB clears it for every code except those and 423.
                        ' SAMK clears it for 705 to 707.
                        Select Case RefType
                            Case OpusNRefType15.Sjeldne, OpusNRefType15.LKG
                                Select Case inData(4)
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                        inData(6) = BNum(rs.Fields("FKHon").Value)
                                End Select
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                Select Case inData(4)
                                    Case "423"
                                    Case "705", "706", "707"
                                        If RefType = OpusNRefType15.PerioA Then inData(7) = 0
                                    Case Else
                                        If RefType <> OpusNRefType15.PerioA Then inData(7) = 0
                                End Select
                                ' Code 501 at Refusjon 10 stores that level in slot 11, so the
                                ' writing loop emits the line even when column 6 is 0. With a
                                ' frikort date, column 5 carries FKHon2; otherwise all three
                                ' amounts are 0.
                                If inData(4) = "501" And rs.Fields("Refusjon").Value = 10 Then
                                    If FrikortDato Then
                                        inData(5) = BNum(rs.Fields("FKHon2").Value)
                                        inData(7) = 0

                                        'Hack refusjon slukes av t7101 (attachment)
                                        inData(11) = rs.Fields("Refusjon").Value

                                    Else
                                        inData(5) = 0
                                        inData(6) = 0
                                        inData(7) = 0

                                        'Hack refusjon slukes av t7101 (attachment)
                                        inData(11) = rs.Fields("Refusjon").Value
                                    End If
                                End If
                            Case OpusNRefType15.SAMK
                                Select Case inData(4)
                                    Case "705", "706", "707"
                                        inData(7) = 0
                                End Select
                        End Select

                        ' Running totals: column 6 goes into sumTotal, column 7 into sumFrikort
                        ' and column 5 into uSum.
                        sumTotal = sumTotal + BNum(inData(6))
                        sumFrikort = sumFrikort + BNum(inData(7))
                        uSum = uSum + BNum(inData(5))

                        ' RefType is still the line's own type here, so a TUFKjort override counts
                        ' as TUFKjort. The net total takes column 5 with a frikort date or for
                        ' BittF at 100, column 6 for other IsRefTakst17 types, and column 5 for
                        ' all remaining types. With a frikort date, column 7 is added as well,
                        ' except for BittF.
                        If IsRefTakst17(RefType) Then
                            If FrikortDato Then
                                tNettoSum += BNum(inData(5))
                            Else
                                If RefType = OpusNRefType15.BittF And Refusjon = 100 Then
                                    tNettoSum += BNum(inData(5))
                                Else
                                    If RefType = OpusNRefType15.BittF And Refusjon <> 100 Then
                                        tNettoSum += BNum(inData(6))
                                    Else
                                        tNettoSum += BNum(inData(6))
                                    End If
                                End If
                            End If
                        Else
                            tNettoSum += BNum(inData(5))
                        End If
                        If FrikortDato Then
                            If RefType <> OpusNRefType15.BittF Then
                                tNettoSum += BNum(inData(7))
                            End If
                        End If
                        Call TakstArr.Add(inData) '(Takst,Flate,Tann)

                        i = i + 1
                        rs.MoveNext()
                    Loop
                    LukkRecordset(rs)
                    rs = Nothing
                    ' Restores the bill type after any per-line TUFKjort override, before the
                    ' totals are finalised.
                    RefType = RefTypeOppgj

                    ' The patient share in sumFrikort is dropped for types that IsRefTakst17
                    ' rejects, for the types listed in the Select, and for BittF.
                    If Not IsRefTakst17(RefType) Then
                        If RefType = OpusNRefType15.PerioB Then
                            sumFrikort = 0
                        Else
                            sumFrikort = 0
                        End If
                    End If
                    Select Case RefType
                        Case OpusNRefType15.PerioB, OpusNRefType15.Sjeldne, OpusNRefType15.LKG, OpusNRefType15.SAMK, OpusNRefType15.TUFKjort, OpusNRefType15.RøntgenLege
                            '- Fra 2010 skal det ikke være egenandeler på periodisk undersøkelse (PerioB).
                            If RefType = OpusNRefType15.PerioB Then
                                sumFrikort = 0
                            Else
                                sumFrikort = 0
                            End If
                    End Select

                    If RefType = OpusNRefType15.BittF Then sumFrikort = 0

                    ' With a frikort date, the share is moved into sumI and sumFrikort becomes 0,
                    ' so AddBehandlingTarget then receives 0 as the share. Example: sumTotal 800
                    ' and sumFrikort 200 give sumI 1000.
                    If FrikortDato Then
                        sumI = sumTotal + sumFrikort
                        sumFrikort = 0
                    Else
                        sumI = sumTotal
                    End If
                    _BehForm = IID

                    '- Klart til å skrive ut
                    If RefType = OpusNRefType15.PerioB Then sumFrikort = 0
                    ' Sends the bill-level treatment: the frikort code, the disease list item and
                    ' HPR from the TKassen row, the sibling and place values, and then sumFrikort
                    ' and tNettoSum, both in NOK.
                    BehandlerKrav.AddBehandlingTarget(FrikortKode, "1", Trim(BStr(rs2.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(rs2.Fields("HPR").Value)), SoeskenType, SoeskenTypeBeskrivelse, BehandlingsSted, BehandlingsStedTekst, sumFrikort, "NOK", tNettoSum, "NOK")
                    ' A diagnosis that the handler rejects is reported to the user and left out,
                    ' and the bill is still written. HasError is set to False in that case.
                    If BStr(rs2.Fields("PasICD10").Value) <> "" Then
                        Try
                            BehandlerKrav.AddDiagnose(BStr(rs2.Fields("PasICD10").Value), "7110")
                        Catch ex As Exception
                            UserMessage.ShowError("Oppgjør " & rs2.Fields("ID").Value & ", pas. " & If(rsP.EOF, "", BStr(rsP.Fields("CustomerNo").Value) & " " & BStr(rsP.Fields("Displayedname").Value)) & vbCrLf & "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & vbCrLf & ex.Message)
                            HasError = False
                        End Try
                    End If


                    ' Writes one rate per stored line. The price is column 5 with a frikort date
                    ' and column 6 without one, divided by the count so the handler receives a
                    ' unit price. Example: column 6 of 600 with count 3 sends 200 and 3.
                    For i = 0 To TakstArr.Count - 1
                        Dim vT() As String = TakstArr(i)

                        ' And binds tighter than Or, so the line is written with its claim when
                        ' column 6 is nonzero, or when it is code 501 at level 10.
                        If BNum(vT(6)) <> 0 Or vT(4) = "501" And BNum(vT(11)) = 10 Then

                            If vT(8) > 1 Then
                                If FrikortDato Then
                                    BehandlerKrav.AddTakst(vT(5) / vT(8), "NOK", vT(4), vT(8))
                                Else
                                    BehandlerKrav.AddTakst(vT(6) / vT(8), "NOK", vT(4), vT(8))
                                End If
                            Else
                                If FrikortDato Then
                                    BehandlerKrav.AddTakst(vT(5), "NOK", vT(4), vT(8))
                                Else
                                    BehandlerKrav.AddTakst(vT(6), "NOK", vT(4), vT(8))
                                End If
                            End If

                        Else
                            ' Lines with no claim are still written with column 5 when it is
                            ' nonzero. Lines where both are 0 are left out.
                            If BNum(vT(5)) <> 0 Then 'Andel
                                If vT(8) > 1 Then
                                    BehandlerKrav.AddTakst(vT(5) / vT(8), "NOK", vT(4), vT(8))
                                Else
                                    BehandlerKrav.AddTakst(vT(5), "NOK", vT(4), vT(8))
                                End If
                            End If
                        End If

                        Dim ta531 As Double = BNum(sumFrikort)

                    Next

                    ' When no line yielded a tooth or jaw under IS2017, the entries that Region(0)
                    ' flags J are used instead.
                    If FlateArrRes.Count = 0 Then
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2017
                                FlateArr = Region(0)
                                For i = 0 To FlateArr.Count - 1
                                    Dim aj As String() = FlateArr(i)
                                    If aj(2) = "J" Then
                                        regionInfo = New String(3) {}
                                        regionInfo(0) = CStr(0)
                                        regionInfo(1) = aj(0)
                                        regionInfo(2) = aj(1)
                                        regionInfo(3) = aj(2)
                                        FlateArrRes.Add(regionInfo)
                                    End If
                                Next
                        End Select
                    End If

                    ' Under IS2017, a tooth entry is sent as its tooth number joined with its
                    ' surface, plus its third value. A J entry is sent as its first two values.
                    ' Other systems send only entries whose first value is above 0, always in the
                    ' joined form.
                    For i = 0 To FlateArrRes.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2017
                                Dim vT() As String = FlateArrRes(i)
                                If vT(1) > 0 And Not vT(3) = "J" Then
                                    BehandlerKrav.AddTann(vT(1) & vT(2), vT(3)) 'Tanntildeler
                                Else
                                    BehandlerKrav.AddTann(vT(1), vT(2)) 'Tanntildeler
                                End If
                            Case Else
                                Dim vT() As String = FlateArrRes(i)
                                If vT(1) > 0 Then
                                    BehandlerKrav.AddTann(vT(1) & vT(2), vT(3)) 'Tanntildeler
                                End If
                        End Select
                    Next

                    ' Together with the next StepOut, this closes the treatment and bill levels.
                    ' The credit path needed only one StepOut, since it added no treatment.
                    BehandlerKrav.StepOut()

                    '- Takktildeler
                    BehandlerKrav.StepOut()

                End If
            End If
        Catch ex As Exception
            ' Any failure discards the whole handler, so the caller receives Nothing rather than a
            ' partly built claim.
            BehandlerKrav = Nothing
        Finally
            ' Runs on every path, including the early credit Return, closing all three recordsets.
            LukkRecordset(rs)
            LukkRecordset(rs2)
            LukkRecordset(rsP)
        End Try

        '- Returnering
        Return BehandlerKrav
    End Function
End Class
End Namespace
