' Builds one dental bill claim from a journal entry into the BehandlerKravHandler passed in, and
' returns that same handler. It reads the TKassen bill row linked to the journal, then the patient
' row, then every journal row of the bill. From these it adds the bill target, the patient target,
' the treatment target, tooth entries, rate lines and a closing sum, calling StepOut after each
' nested section. Each journal row is priced by the bill's refund type into a String array whose
' slots carry the row's amounts. Those arrays are summed into the two sums sent at the end. For a
' credit bill, only the bill target is written and the handler returns early.
Imports OPUS.Helfo.Handlers

Imports System.Xml.Serialization
Imports System.Xml.XPath
Imports ChilkatDotNet4
Imports OPUS.Helfo.ReceptEligibility

Namespace OPUS.Helfo

    Partial Public Class cls_HELFO

        ''' <summary>
        ''' Returns the handler filled for journal jrID, or Nothing if any step throws. The return
        ''' type is not declared, so callers get it as Object. PrintRpt and bForce are not read in
        ''' this body. When _kredit is True, the bill is written with its credit GUID and no
        ''' patient, treatment or rate data. InsuranceSystem only changes how tooth entries are
        ''' chosen and emitted. A jrID of zero or less writes nothing and returns the handler
        ''' unchanged.
        ''' </summary>
        Public Function SkrivNoTrygdSkjema24(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False)
            Dim TKassenID As Long

            Dim StrSQL As String
            Dim rs As ADODB.Recordset
            Dim ownRs As ADODB.Recordset = Nothing
            Dim ownRs0 As ADODB.Recordset = Nothing
            Dim amount As Decimal
            Dim direkteOppgjor As Boolean
            Dim pasHarTrygd As Boolean
            Dim refusionFromTKassen As Integer
            Dim BigRefusion As OpusNRefusion
            Dim RefType As OpusNRefType15

            ' Each array has 31 slots (0 to 30) and is grown with ReDim Preserve inside the loop
            ' when the row counter passes the upper bound.
            Dim belopPerSkjema(30), TilskuddPerSkjema(30) As String
            Dim RegionBuffer As New ArrayList
            Dim takst As New ArrayList
            Dim tann As New ArrayList
            Dim Patlevdato As Date
            Dim SexStr As String
            Dim IDType, PID As String
            Dim RefOrtho As Boolean = False
            Dim petitieDate As String
            Dim itemDate As String
            Dim DenA As String = Nothing
            Dim DenB As String = Nothing
            Dim DenBT As String = Nothing
            Dim BehForm As String = Nothing
            Dim BehFormT As String = Nothing
            ' Sent as the second amount of AddEnkeltregningSumKrav. Each priced row adds either
            ' its Txt(5) or its Txt(6) slot, chosen by refund type and by whether a frikort date
            ' is present, plus Txt(7) in some cases.
            Dim monetaryamountX As Double = 0.0
            Try
                If jrID > 0 Then

                    'Get Journal and TVRID for patient
                    rs = New ADODB.Recordset
                    ' Finds the TKassen bill that this journal row points to through
                    ' Journal.TVRID. If no row matches, TKassenID keeps its default of 0 and the
                    ' queries below find nothing for it.
                    StrSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato" _
                             & " FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" _
                             & " WHERE Journal.ID = " & jrID
                    rs.Open(StrSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        TKassenID = CLng(BNum(rs.Fields("ID").Value))
                        ' petitieDate is the journal's own Dato and is used below only when no
                        ' treatment date exists.
                        petitieDate = EDIDato(rs.Fields("Dato").Value)
                        rs.Close()
                        rs = Nothing
                    End If
                    'Get Journal.BehDato
                    rs = New ADODB.Recordset
                    ' Takes the earliest BehDato over all journal rows of the same bill, so the
                    ' bill date reflects the first treatment, not the journal row passed in. A
                    ' NULL result, where no row has a BehDato, falls back to petitieDate.
                    StrSQL = "SELECT MIN(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & TKassenID & ")"
                    rs.Open(StrSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        If Not (IsDBNull(rs.Fields("BehDato").Value)) Then
                            itemDate = rs.Fields("BehDato").Value
                        Else
                            itemDate = petitieDate
                        End If
                        rs.Close()
                        rs = Nothing
                    End If


                    ownRs = New ADODB.Recordset
                    StrSQL = "Select * From TKassen Where ID=" & TKassenID
                    ' This recordset stays open to the end of the method, because Merknad,
                    ' PasICD10, Sykdomslistepunkt, HPR, Regningtype and PasFrikortDato are read
                    ' from it later.
                    ownRs.Open(StrSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    If Not ownRs.EOF Then

                        ' The credit path writes only the bill target, keyed by KredittGuid,
                        ' closes that section and returns. The patient recordset is never opened
                        ' on this path.
                        If _kredit Then
                            BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(ownRs.Fields("KredittGuid").Value), BBoolToStr(_kredit), ownRs.Fields("ID").Value, CDate(itemDate), BStr(ownRs.Fields("Merknad").Value), True, False)
                            BehandlerKrav.StepOut()
                            ownRs.Close()
                            Return BehandlerKrav
                        Else
                            BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(ownRs.Fields("RegningGuid").Value), BBoolToStr(_kredit), ownRs.Fields("ID").Value, CDate(itemDate), BStr(ownRs.Fields("Merknad").Value), True, False)
                        End If

                        ownRs0 = New ADODB.Recordset
                        ' Looks up the patient by the bill's PID. The same recordset is later
                        ' closed at the end of the patient block and again in Finally.
                        ownRs0.Open("Select * From Patient Where ActorID=" & ownRs.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not ownRs0.EOF Then

                            ' An orthodontic patient record supplies the starting refund level.
                            ' For Bitt bills, this may be filled or replaced further down from the
                            ' bill's RefusjonOrto.
                            If ownRs0.Fields("OrthoRecord").Value = True Then
                                RefOrtho = True
                                BigRefusion = CInt(BNum(ownRs0.Fields("OrthoRefund").Value))
                            End If
                            SexStr = BNum(ownRs0.Fields("Sex").Value)
                            ' A sex value of 0 is sent as 9.
                            If SexStr = 0# Then
                                SexStr = 9
                            End If
                            ' Any non-zero HasDNumber selects ID type DNR, otherwise FNR. In both
                            ' cases, PID is only built when PersonalNo has exactly 5 characters.
                            ' Otherwise PID is Nothing but the ID type is still sent. A missing or
                            ' unparsable birth date sends Date.MinValue and no ID at all.
                            If ownRs0.Fields("HasDNumber").Value <> 0 Then
                                If IsDate(ownRs0.Fields("BirthDate").Value) Then


                                    Patlevdato = EDIDato(ownRs0.Fields("BirthDate").Value)

                                    If Len(BStr(ownRs0.Fields("PersonalNo").Value)) = 5 Then
                                        IDType = "DNR"
                                        PID = BuildDNumber(ownRs0.Fields("BirthDate").Value) & BStr(ownRs0.Fields("PersonalNo").Value)
                                    Else
                                        IDType = "DNR"
                                        PID = Nothing
                                    End If
                                Else
                                    Patlevdato = Date.MinValue
                                    IDType = Nothing
                                    PID = Nothing
                                End If
                            Else
                                If IsDate(ownRs0.Fields("BirthDate").Value) Then

                                    Patlevdato = EDIDato(ownRs0.Fields("BirthDate").Value)

                                    If Len(BStr(ownRs0.Fields("PersonalNo").Value)) = 5 Then
                                        IDType = "FNR"
                                        ' The FNR is the birth date as ddMMyy followed by the
                                        ' 5-character PersonalNo. For example, a birth date of 3
                                        ' March 1985 with PersonalNo "12345" gives "03038512345".
                                        PID = Format(ownRs0.Fields("BirthDate").Value, "ddMMyy") & BStr(ownRs0.Fields("PersonalNo").Value)
                                    Else
                                        IDType = "FNR"
                                        PID = Nothing
                                    End If
                                Else
                                    Patlevdato = Date.MinValue
                                    IDType = Nothing
                                    PID = Nothing
                                End If
                            End If

                            BehandlerKrav.AddPatientTarget(LTStrTrim(ownRs0.Fields("LastName").Value), Nothing, LTStrTrim(ownRs0.Fields("FirstName").Value), SexStr, "NO", PID, IDType, "8116", Patlevdato, "1", Nothing)

                        Else
                            ' When no Patient row matches the bill's PID, a fixed set of literal
                            ' values is sent as the patient instead.
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
                        End If
                        ownRs0.Close()
                        ' Closes the patient section opened by AddPatientTarget. Later targets are
                        ' added at the bill level.
                        BehandlerKrav.StepOut() 'PASIENT
                        ' DenA is sent as a code to AddBehandlingTarget. Regningtype 5 gives "K"
                        ' and 4 gives "Y", and any valid PasFrikortDato overrides both with "F".
                        ' Other types leave it Nothing.
                        If ownRs.Fields("Regningtype").Value = 5 Then
                            DenA = "K"
                        ElseIf ownRs.Fields("Regningtype").Value = 4 Then
                            DenA = "Y"
                        End If

                        If IsDate(ownRs.Fields("PasFrikortDato").Value) Then
                            DenA = "F"
                        End If
                        ' Sibling discount, sent as DenB with the text DenBT, is flagged only for
                        ' an orthodontic patient at Ref60 or Ref90. Once set here, it stays set
                        ' even if the bill type below is not Bitt.
                        If RefOrtho = True AndAlso (BigRefusion = OpusNRefusion.Ref60 Or BigRefusion = OpusNRefusion.Ref90) Then
                            DenB = "S"
                            DenBT = "Søskenmoderasjon"
                        End If
                        If Not (IsDBNull(ownRs.Fields("BehForm").Value)) Then
                            BehForm = Trim(BStr(ownRs.Fields("BehForm").Value))
                            BehFormT = GetBehFormTekstFraKode(BehForm)
                        End If

                        'Hent fakturaopplysninger
                        rs = New ADODB.Recordset
                        ' Same join as the first query, rerun to read the bill fields used for
                        ' pricing.
                        StrSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato" _
                                 & " FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" _
                                 & " WHERE Journal.ID = " & jrID
                        rs.Open(StrSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        If Not rs.EOF Then
                            TKassenID = CLng(BNum(rs.Fields("ID").Value))
                            Dim petitieDate1 As String = Format(BStr(rs.Fields("Dato").Value), "Short Date")
                            Dim diaDiagnose As String = BStr(rs.Fields("PasDiagnose").Value)
                            Dim diaICD10 As String = BStr(rs.Fields("PasICD10").Value)
                            Dim nyPasient As Boolean = CBool(rs.Fields("NyPasient").Value)
                            Dim pasForrigeTannlege As String = BStr(rs.Fields("PasForrigeTannlege").Value)
                            Dim strFrikortNr As String = BStr(rs.Fields("PasFrikortDato").Value)
                            ' pasHarTrygd is True only when PasFrikortDato holds a non-empty
                            ' value. It steers many pricing branches below and which sum is sent
                            ' at the end.
                            If strFrikortNr <> "" Then pasHarTrygd = True
                            Dim kontor As String = BStr(rs.Fields("PasFrikortTrygdekontor").Value)
                            direkteOppgjor = CBool(rs.Fields("DirekteOppgjor").Value)
                            Dim refusjontype As String = NoRefTypeLangTekst15(CInt((BNum(rs.Fields("Regningtype").Value))))
                            Dim rettighet As Boolean = CBool(rs.Fields("Rettighet").Value)
                            RefType = CInt((BNum(rs.Fields("Regningtype").Value)))
                            refusionFromTKassen = CInt((BNum(rs.Fields("RefusjonOrto").Value)))
                            ' The orthodontic refund level matters only for Bitt bills. If the
                            ' patient record gave none, a positive RefusjonOrto on the bill
                            ' supplies it. A RefusjonOrto of 4 or 5 replaces any level already
                            ' set. Every other bill type clears the flag and resets the level to
                            ' Ref0.
                            If RefType = OpusNRefType15.Bitt Then
                                If RefOrtho = False And refusionFromTKassen > 0 Then
                                    RefOrtho = True
                                    BigRefusion = refusionFromTKassen
                                    If BigRefusion = OpusNRefusion.Ref60 Or BigRefusion = OpusNRefusion.Ref90 Then
                                        DenB = "S"
                                        DenBT = "Søskenmoderasjon"
                                    End If
                                End If
                                If RefOrtho = True Then
                                    If Not (BigRefusion = OpusNRefusion.Ref60) Or Not (BigRefusion = OpusNRefusion.Ref90) Then
                                        If refusionFromTKassen = 4 Or refusionFromTKassen = 5 Then
                                            BigRefusion = refusionFromTKassen
                                            If BigRefusion = OpusNRefusion.Ref60 Or BigRefusion = OpusNRefusion.Ref90 Then
                                                DenB = "S"
                                                DenBT = "Søskenmoderasjon"
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                RefOrtho = False
                                BigRefusion = OpusNRefusion.Ref0
                            End If
                            If RefType = OpusNRefType15.Bitt Then
                                refusjontype = refusjontype & " - " & SettRefProsent((CInt((BNum(rs.Fields("RefusjonOrto").Value))))) & "%"
                            End If
                            Dim kasseëtkrever As Boolean = CBool(rs.Fields("DirekteGiro").Value)
                            Dim hpr As String = BStr(rs.Fields("HPR").Value)
                            If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                                Dim dop As String = BStr(rs.Fields("DelOppgjorNr").Value)
                            End If
                        End If
                        rs.Close()
                        rs = Nothing
                        rs = New ADODB.Recordset
                        ' Loads every journal row of this bill, not only jrID, leaving out three
                        ' journal codes. Each remaining row becomes one entry in takst.
                        StrSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & TKassenID & " AND Kode NOT IN (32000,32001,22400)"

                        rs.Open(StrSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Dim totalBelop As Decimal = 0.0   'Gjør klar arraya
                        Dim totalBelopKorr As Decimal = 0.0
                        Dim Txt(11) As String
                        Dim TAtext1(2) As String
                        ' Row numbers stored in Txt(0) start at 1.
                        Dim i As Long = 1
                        Dim hBelop As Integer = 0
                        ' RefTypeOppgj keeps the bill's own type, because RefType is changed per
                        ' row inside the loop and restored after it.
                        Dim RefTypeOppgj As OpusNRefType15 = RefType

                        While rs.EOF = False
                            ' A new array is needed for every row, because takst.Add stores the
                            ' array reference. Reusing one array would make every entry show the
                            ' last row.
                            Txt = New String(11) {}
                            If BNum(rs.Fields("Refusjon").Value) >= 75 Then
                                'Korriger
                                hBelop = rs.Fields("Refusjon").Value - 75
                                ' A row with Refusjon of 75 or more is priced as TUFKjort. Other
                                ' rows and the totals after the loop keep the bill's type.
                                RefType = OpusNRefType15.TUFKjort
                            Else
                                RefType = RefTypeOppgj
                            End If

                            'Type   DTM+183:påregningsdato
                            Txt(0) = i
                            If Not (IsDBNull(rs.Fields("BehDato").Value)) Then
                                ' The row date is BehDato when present, otherwise the journal
                                ' Dato, in short date format.
                                Txt(1) = Format(BStr(rs.Fields("BehDato").Value), "Short Date")
                            Else
                                Txt(1) = Format(BStr(rs.Fields("Dato").Value), "Short Date")
                            End If
                            ' A row with a tooth number expands through Flater into per-tooth
                            ' entries. Only entries whose first element is a positive number are
                            ' kept, tagged with their position in the Flater result. A row with a
                            ' numeric Jaw instead keeps only the Region entries whose third
                            ' element is "J", tagged 0. Rows with neither add nothing.
                            If BNum(rs.Fields("Tann").Value) > 0 Then
                                RegionBuffer = Flater(rs.Fields("Tann").Value, rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, 0, 0)
                                Dim _cnt As Int64 = RegionBuffer.Count - 1
                                Dim iTann As Long = 0
                                Do While iTann <= _cnt
                                    Dim SurfaceBuffer As String() = RegionBuffer(iTann)
                                    If BNum(SurfaceBuffer(0)) > 0 Then
                                        ' ReDim makes a new 4-slot array before each Add, for the
                                        ' same reason as Txt, so every stored tooth entry is
                                        ' separate.
                                        ReDim TAtext1(3)
                                        TAtext1(0) = iTann
                                        TAtext1(1) = SurfaceBuffer(0)
                                        TAtext1(2) = SurfaceBuffer(1)
                                        TAtext1(3) = SurfaceBuffer(2)
                                        tann.Add(TAtext1)

                                    End If
                                    iTann += 1
                                Loop
                            ElseIf Not (IsDBNull(rs.Fields("Jaw").Value)) AndAlso IsNumeric(rs.Fields("Jaw").Value) Then
                                RegionBuffer = Region(CInt(rs.Fields("Jaw").Value))
                                Dim _cnt As Int64 = RegionBuffer.Count - 1
                                Dim iTann As Long = 0
                                Do While iTann <= _cnt
                                    Dim SurfaceBuffer As String() = RegionBuffer(iTann)
                                    If BStr(SurfaceBuffer(2)) = "J" Then
                                        ReDim TAtext1(3)
                                        TAtext1(0) = 0
                                        TAtext1(1) = SurfaceBuffer(0)
                                        TAtext1(2) = SurfaceBuffer(1)
                                        TAtext1(3) = SurfaceBuffer(2)
                                        tann.Add(TAtext1)
                                    End If
                                    iTann += 1
                                Loop
                            End If
                            'Type RFF+33....:Forsyningsoverordnet id
                            Txt(4) = BStr(rs.Fields("TakstIDRef").Value)
                            ' Txt(8) is the unit count. It is CodeX only when the rate code counts
                            ' units and CodeX is above 1, otherwise 1. Later steps multiply or
                            ' divide by it.
                            If RateUsesNoOf(CInt((BNum(rs.Fields("Kode").Value)))) And BNum(rs.Fields("CodeX").Value) > 1 Then
                                Txt(8) = rs.Fields("CodeX").Value
                            Else
                                Txt(8) = 1
                            End If
                            ' For Bitt, and for BittF when RefusjonOrto is 100, Txt(5) is FKHon
                            ' for direct settlement and FKHon1 otherwise. Txt(6) is not set in
                            ' these branches, so the check after this chain finds it empty.
                            If RefType = OpusNRefType15.Bitt Then
                                If direkteOppgjor Then
                                    Txt(5) = BNum(rs.Fields("FKHon").Value)
                                Else
                                    Txt(5) = BNum(rs.Fields("FKHon1").Value)
                                End If
                            ElseIf RefType = OpusNRefType15.BittF And refusionFromTKassen = 100 Then
                                If direkteOppgjor Then
                                    Txt(5) = BNum(rs.Fields("FKHon").Value)
                                Else
                                    Txt(5) = BNum(rs.Fields("FKHon1").Value)
                                End If
                            ElseIf RefType = OpusNRefType15.BittF And refusionFromTKassen <> 100 Then
                                Txt(5) = BNum(rs.Fields("FKHon2").Value)
                                If direkteOppgjor Then
                                    If pasHarTrygd Then
                                        If BNum(Txt(5)) < BNum(rs.Fields("RefHon").Value) Then
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                Txt(6) = BNum(rs.Fields("FKHon").Value)
                                            Else
                                                Txt(6) = BNum(rs.Fields("FKHon").Value)
                                            End If
                                        Else
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                Txt(6) = BNum(rs.Fields("RefHon").Value) * BNum(Txt(8)) / 2
                                            Else
                                                Txt(6) = BNum(rs.Fields("RefHon").Value) * BNum(Txt(8))
                                            End If
                                        End If
                                    Else
                                        Txt(6) = BNum(rs.Fields("FKHon").Value)
                                    End If
                                Else
                                    Txt(6) = BNum(rs.Fields("FKHon1").Value)
                                End If
                            ElseIf RefType = OpusNRefType15.PerioA Or RefType = OpusNRefType15.PerioB Or RefType = OpusNRefType15.Munntørrhet Or RefType = OpusNRefType15.Attrisjon Or RefType = OpusNRefType15.Hypo Or RefType = OpusNRefType15.Allergi Or RefType = OpusNRefType15.TannskadeA Or RefType = OpusNRefType15.RøntgenLege Then
                                'Perio 100%
                                'Attrisjon
                                'Hypo
                                If RefType = OpusNRefType15.PerioB Then
                                    Txt(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                Else
                                    Txt(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                End If
                                Txt(5) = BNum(rs.Fields("FKHon2").Value)
                                If direkteOppgjor Then
                                    If pasHarTrygd Then
                                        If BNum(Txt(5)) < BNum(rs.Fields("RefHon").Value) Then
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                Txt(6) = Decimal.Floor(CDec(BNum(rs.Fields("FKHon").Value) * BNum(Txt(8))))
                                            Else
                                                Txt(6) = BNum(rs.Fields("FKHon").Value) * BNum(Txt(8))
                                            End If
                                        Else
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                Txt(6) = Decimal.Floor(CDec(BNum(rs.Fields("FKHon2").Value) * BNum(Txt(8))))
                                            Else
                                                Txt(6) = BNum(rs.Fields("FKHon2").Value) * BNum(Txt(8))
                                            End If
                                        End If
                                    Else
                                        If BNum(Txt(5)) < BNum(rs.Fields("RefHon").Value) Then
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                Txt(6) = Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(Txt(8)) / 2))
                                            Else
                                                Txt(6) = BNum(rs.Fields("FKHon").Value)
                                            End If
                                        Else
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                Txt(6) = Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(Txt(8)) / 2))
                                            Else
                                                Txt(6) = BNum(rs.Fields("RefHon").Value) * BNum(Txt(8))
                                            End If
                                        End If
                                    End If
                                Else
                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        Txt(6) = Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(Txt(8)) / 2))
                                    ElseIf Txt(5) < BNum(rs.Fields("RefHon").Value) Then
                                        Txt(6) = BNum(rs.Fields("FKHon1").Value)
                                    Else
                                        Txt(6) = BNum(rs.Fields("RefHon").Value) * BNum(Txt(8))
                                    End If
                                End If
                            ElseIf RefType = OpusNRefType15.TUFKjort Then
                                'Korriger
                                If i > UBound(belopPerSkjema) Then
                                    ReDim Preserve belopPerSkjema(CInt(i))
                                    ReDim Preserve TilskuddPerSkjema(CInt(i))
                                End If
                                If direkteOppgjor Then   'Bask refusjon
                                    belopPerSkjema(i) = BNum(rs.Fields("FKHon").Value)
                                    Txt(5) = BNum(rs.Fields("FKHon").Value)
                                Else
                                    belopPerSkjema(i) = BNum(rs.Fields("FKHon1").Value)
                                    Txt(5) = BNum(rs.Fields("FKHon1").Value)
                                End If
                                TilskuddPerSkjema(i) = 0
                                Txt(6) = 0
                            Else
                                ' Other types send FKHon2 as Txt(5), rounded to whole units except
                                ' for rate NPE1. Txt(6) is FKHon, or FKHon1 when the settlement is
                                ' not direct.
                                If Txt(4).ToString.ToUpper = "NPE1".ToUpper Then   'Tannlegeerkla(ring
                                    Txt(5) = BNum(rs.Fields("FKHon2").Value)
                                Else
                                    Txt(5) = Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                End If
                                If direkteOppgjor Then  'Bask refusjon
                                    Txt(6) = BNum(rs.Fields("FKHon").Value)
                                Else
                                    Txt(6) = BNum(rs.Fields("FKHon1").Value)
                                End If
                            End If
                            ' Derives the patient share Txt(7) from Txt(5) and Txt(6). With both
                            ' negative, it is the plain difference. If Txt(6) exceeds Txt(5),
                            ' Txt(6) is cut to Txt(5) and the share is 0, so 500 and 600 give 500
                            ' and 0. Ref50 subtracts rounded values: 250.4 and 125.6 give 250 −
                            ' 126 = 124. Otherwise, 500 and 400 give 100.
                            If BNum(Txt(5)) < 0 And BNum(Txt(6)) < 0 Then
                                Txt(7) = BNum(Txt(5)) - BNum(Txt(6))
                            ElseIf BNum(Txt(5)) < BNum(Txt(6)) Then
                                Txt(6) = BNum(Txt(5))
                                Txt(7) = 0
                            ElseIf rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                Txt(7) = Decimal.Round(CDec(BNum(Txt(5)))) - Decimal.Round(CDec(BNum(Txt(6))))
                            Else
                                Txt(7) = BNum(Txt(5)) - BNum(Txt(6))
                            End If

                            ' Rates 423 and 504 replace the values worked out above. In the 80/20
                            ' split, FKHon2 of 333 gives a claimed part of Floor(266.4) = 266 and
                            ' a patient part of Ceiling(66.6) = 67, and together they still make
                            ' 333.
                            If Txt(4) = "423" Or Txt(4) = "504" Then
                                If IsRefTakst17(RefType) Then                         'Direktereferanse 15 eller 17
                                    If IsFrikortRef15(RefType, "") Then
                                        If pasHarTrygd Then
                                            Txt(5) = 0
                                            If direkteOppgjor Then
                                                If RefType = OpusNRefType15.PerioB Then
                                                    Txt(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                                Else
                                                    Txt(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                                End If
                                                Txt(5) = BNum(rs.Fields("FKHon2").Value)
                                            Else
                                                Txt(6) = Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                                                If RefType = OpusNRefType15.PerioB Then
                                                    Txt(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                                Else
                                                    Txt(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                                End If
                                            End If
                                        Else
                                            Txt(5) = 0
                                            Txt(6) = Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                                            If RefType = OpusNRefType15.PerioB Then
                                                Txt(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                            Else
                                                Txt(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                            End If
                                        End If
                                    Else
                                        Txt(5) = 0
                                        Txt(6) = Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                                        If RefType = OpusNRefType15.PerioB Then
                                            Txt(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                        Else
                                            Txt(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                        End If
                                    End If

                                Else                                                            'Ikke direktereferanse
                                    ' For types outside IsRefTakst17, a frikort type with a
                                    ' frikort date sends the full FKHon2 and only the rounding
                                    ' remainder as the share. Without a date, Txt(6) and Txt(7)
                                    ' become empty strings, which the sums below read through
                                    ' BNum. Non-frikort types claim nothing and send the
                                    ' settlement fee.
                                    If IsFrikortRef15(RefType, "") Then
                                        If pasHarTrygd Then
                                            If RefType = OpusNRefType15.PerioB Then
                                                Txt(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                            Else
                                                Txt(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                            End If
                                            Txt(5) = BNum(rs.Fields("FKHon2").Value)
                                        Else
                                            Txt(5) = BNum(rs.Fields("FKHon").Value)
                                            Txt(6) = ""
                                            Txt(7) = ""
                                        End If
                                    Else
                                        If direkteOppgjor Then
                                            If RefType = OpusNRefType15.TUF Or RefType = OpusNRefType15.TUFKjort Then
                                                Txt(6) = 0
                                                Txt(5) = BNum(rs.Fields("FKHon").Value)
                                            Else
                                                Txt(5) = BNum(rs.Fields("FKHon").Value)
                                                Txt(6) = 0
                                            End If
                                        Else
                                            If RefType = OpusNRefType15.TUF Or RefType = OpusNRefType15.TUFKjort Then
                                                Txt(6) = 0
                                                Txt(5) = BNum(rs.Fields("FKHon1").Value)
                                            Else
                                                Txt(5) = BNum(rs.Fields("FKHon1").Value)
                                                Txt(6) = 0
                                            End If
                                        End If
                                        Txt(7) = 0
                                    End If
                                End If
                            End If
                            ' Type-specific overrides run last, so they win over every value set
                            ' above. Rate 501 with Refusjon 10 also stores 10 in Txt(11), which
                            ' later lets the row be sent even when Txt(6) is 0.
                            Select Case CInt(RefType)
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                    'Slett pasientens egenandel om det dreier seg om Perioreftakst
                                    Select Case Txt(4)
                                        Case "705", "706", "707"
                                            If RefType = OpusNRefType15.PerioA Then Txt(7) = 0          'PerioA personlig oppfølging
                                        Case Else
                                            Select Case RefType
                                                Case OpusNRefType15.PerioA, OpusNRefType15.PerioB
                                                Case Else
                                                    Txt(7) = 0       'Ingen egenandel hos bass for fritakstider
                                            End Select
                                    End Select
                                    If Txt(4) = "423" Then
                                        'Hvis det er en risiko, slett egenandel
                                    ElseIf (Txt(4) = "501" And rs.Fields("Refusjon").Value = 10) Then
                                        If pasHarTrygd Then
                                            Txt(5) = BNum(rs.Fields("FKHon2").Value)
                                            Txt(7) = 0       'Ingen egenandel hos bass for fritakstider
                                            Txt(11) = rs.Fields("Refusjon").Value
                                        Else
                                            Txt(5) = 0.0
                                            Txt(6) = 0.0
                                            Txt(7) = 0.0       'Ingen egenandel hos bass for fritakstider
                                            Txt(11) = rs.Fields("Refusjon").Value
                                        End If
                                    End If
                                Case OpusNRefType15.SAMK
                                    'Slett pasientens egenandel om det dreier seg om en "ustøttet" tj.ytelse
                                    Select Case Txt(4)
                                        Case "705", "706", "707"
                                            Txt(7) = 0
                                    End Select
                                ' For X-ray types, the listed rates always claim FKHon as Txt(6),
                                ' whatever was worked out before.
                                Case OpusNRefType15.RøntgenBestilt, OpusNRefType15.RøntgenUtført
                                    Select Case Txt(4)
                                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                            Txt(6) = BNum(rs.Fields("FKHon").Value)
                                    End Select
                            End Select

                            ' Running sums: totalBelop adds Txt(6), totalBelopKorr adds Txt(7) and
                            ' amount adds Txt(5). Empty slots are read through BNum.
                            totalBelop = totalBelop + BNum(Txt(6))
                            totalBelopKorr = totalBelopKorr + BNum(Txt(7))
                            amount = amount + BNum(Txt(5))

                            ' For IsRefTakst17 types, monetaryamountX adds Txt(5) when a frikort
                            ' date is present or for BittF at 100. Otherwise it adds Txt(6). Other
                            ' types always add Txt(5). With a frikort date, every type except
                            ' BittF then also adds the patient share Txt(7).
                            If IsRefTakst17(RefType) Then                         'Direktereferanse 17
                                If pasHarTrygd Then
                                    monetaryamountX += BNum(Txt(5))
                                Else
                                    If RefType = OpusNRefType15.BittF And refusionFromTKassen = 100 Then
                                        monetaryamountX += BNum(Txt(5))
                                    Else
                                        If RefType = OpusNRefType15.BittF And refusionFromTKassen <> 100 Then
                                            monetaryamountX += BNum(Txt(6))
                                        Else
                                            monetaryamountX += BNum(Txt(6))
                                        End If
                                    End If
                                End If
                            Else
                                monetaryamountX += BNum(Txt(5))
                            End If
                            If pasHarTrygd Then
                                If RefType = OpusNRefType15.BittF Then
                                Else
                                    monetaryamountX += BNum(Txt(7))
                                End If
                            End If

                            takst.Add(Txt)
                            i += 1

                            rs.MoveNext()
                        End While

                        rs.Close()
                        rs = Nothing
                        ' Restores the bill's type, so a last row priced as TUFKjort does not
                        ' change the totals below.
                        RefType = RefTypeOppgj

                        'Inkludere Sum andre utgifter
                        If IsRefTakst17(RefType) = False Then
                            totalBelopKorr = 0.0
                        End If

                        If RefType = OpusNRefType15.RøntgenBestilt Or RefType = OpusNRefType15.RøntgenUtført Or RefType = OpusNRefType15.RøntgenBestiltF Or RefType = OpusNRefType15.RøntgenUtførtF Or RefType = OpusNRefType15.RøntgenLege Then
                            totalBelopKorr = 0.0
                        End If
                        If RefType = OpusNRefType15.BittF Then
                            totalBelopKorr = 0.0
                        End If
                        Dim sumForPasientKorrekturer As String
                        If pasHarTrygd Then
                            sumForPasientKorrekturer = totalBelop + totalBelopKorr
                            totalBelopKorr = 0.0
                        Else
                            sumForPasientKorrekturer = totalBelop
                        End If

                        Dim sumForPasient As String = TKassenID

                        ' Opens the treatment section. It takes its diagnosis code, list point and
                        ' HPR from the bill row that is still open, and the codes worked out
                        ' above.
                        BehandlerKrav.AddBehandlingTarget(BStr(ownRs.Fields("PasICD10").Value), "7110", DenA, "1", Trim(BStr(ownRs.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(ownRs.Fields("HPR").Value)), DenB, DenBT, BehForm, BehFormT)

                        ' Under IS2024, a bill with no tooth or jaw entries gets the Region(0)
                        ' entries marked "J", so at least those are sent. Other systems send no
                        ' teeth in that case.
                        If tann.Count = 0 Then
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2024
                                    RegionBuffer = Region(0)
                                    Dim _cnt As Int64 = RegionBuffer.Count - 1
                                    i = 0
                                    Do While i <= _cnt
                                        Dim SurfaceBuffer As String() = RegionBuffer(i)
                                        If BStr(SurfaceBuffer(2)) = "J" Then
                                            ReDim TAtext1(3)
                                            TAtext1(0) = 0
                                            TAtext1(1) = SurfaceBuffer(0)
                                            TAtext1(2) = SurfaceBuffer(1)
                                            TAtext1(3) = SurfaceBuffer(2)
                                            tann.Add(TAtext1)

                                        End If
                                        i += 1
                                    Loop
                            End Select
                        End If
                        ' i is reused as a zero-based index from here on.
                        i = 0
                        ' Under IS2024, a positive tooth number not marked "J" is sent as number
                        ' plus surface, with the third element as the second argument. Jaw entries
                        ' send their first two elements as they are. Other systems send only
                        ' positive tooth numbers.
                        Do While i <= tann.Count - 1
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2024
                                    Dim TA As String() = tann(i)
                                    If BNum(TA(1)) > 0 And BStr(TA(3)) <> "J" Then
                                        BehandlerKrav.AddTann(TA(1) & TA(2), TA(3))
                                    Else
                                        BehandlerKrav.AddTann(TA(1), TA(2))
                                    End If

                                Case Else
                                    Dim TA As String() = tann(i)
                                    If BNum(TA(1)) > 0 Then
                                        BehandlerKrav.AddTann(TA(1) & TA(2), TA(3))
                                    End If
                            End Select
                            i += 1
                        Loop

                        i = 0
                        ' A rate line is sent when Txt(6) is non-zero or it is rate 501 with
                        ' Refusjon 10. Its unit price is Txt(5) with a frikort date, otherwise
                        ' Txt(6), divided by the count. For example, 600 over 3 units is sent as
                        ' 200 × 3. A line with zero Txt(6) but non-zero Txt(5) sends Txt(5) per
                        ' unit. Lines where both are zero are not sent.
                        Do While i <= takst.Count - 1
                            Dim xx As String() = DirectCast(takst(i), String())
                            If (BNum(xx(6)) <> 0) Or ((xx(4) = "501") And (BNum(xx(11)) = 10)) Then
                                If xx(8) > 1 Then
                                    If pasHarTrygd Then
                                        BehandlerKrav.AddTakst(CDbl(xx(5)) / CDbl(xx(8)), "NOK", xx(4), xx(8))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(xx(6)) / CDbl(xx(8)), "NOK", xx(4), xx(8))
                                    End If
                                Else
                                    If pasHarTrygd Then
                                        BehandlerKrav.AddTakst(CDbl(xx(5)), "NOK", xx(4), xx(8))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(xx(6)), "NOK", xx(4), xx(8))
                                    End If
                                End If
                            ElseIf (BNum(xx(5)) <> 0) Then
                                If xx(8) > 1 Then
                                    BehandlerKrav.AddTakst(CDbl(xx(5)) / CDbl(xx(8)), "NOK", xx(4), xx(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(xx(5)), "NOK", xx(4), xx(8))
                                End If
                            End If

                            BNum(totalBelopKorr)
                            i += 1
                        Loop

                        ' Closes the bill with the correction sum and monetaryamountX, then leaves
                        ' the bill and treatment sections in that order.
                        BehandlerKrav.AddEnkeltregningSumKrav(totalBelopKorr, "NOK", monetaryamountX, "NOK")
                        BehandlerKrav.StepOut() 'Enkeltregning
                        BehandlerKrav.StepOut() 'Behandling
                    End If
                    ownRs.Close()
                End If
            Catch ex As Exception
                ' Any exception inside the block makes the method return Nothing instead of a
                ' half-filled handler.
                BehandlerKrav = Nothing
            Finally
                ' Runs on every path, including the early credit return, so the three recordsets
                ' are released even after an exception.
                LukkRecordset(rs)
                LukkRecordset(ownRs)
                LukkRecordset(ownRs0)
            End Try

            Return BehandlerKrav
        End Function

    End Class
End Namespace
