' Builds one electronic dental refund claim for a single bill. It reads the bill row from TKassen,
' its journal lines and the patient through the ADO connection Con, and adds them in a fixed order
' to the BehandlerKravHandler passed in. SkrivNoTrygdSkjema12 first finds the bill from a journal
' ID and adds the bill target; for a credit note it stops there. Otherwise it adds the patient, a
' settlement block with totals and diagnosis, one fee entry per journal line, and finally the
' teeth. Per-line amounts are kept in twelve-slot string arrays and summed into the totals before
' any fee is added, so totals and fee entries come from the same arrays. On any exception the
' handler is dropped and Nothing is returned, and the Finally block closes all three recordsets.
Imports OPUS.UI.General
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the handler it was given, filled in, or Nothing after an exception. _kredit selects
    ''' the credit path, which writes only the bill target. InsuranceSystem decides how tooth and
    ''' region entries are written.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema12(BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional _kredit As Boolean = False) As BehandlerKravHandler
        Dim TVRID As Long
        Dim s As String
        Dim rsTvr As ADODB.Recordset
        Dim rsKasse As ADODB.Recordset
        Dim rsPat As ADODB.Recordset
        Dim tvrDato As String
        Dim tvrNyPasient As Boolean
        Dim tvrForrigeTann As String
        Dim tvrFrikortdato As String
        Dim tvrFrikortTK As String
        Dim XRefTyp As String = ""
        Dim tvrRettighet As Boolean
        Dim tvrRefKroner As Integer
        Dim tvrDirekteOppgjor As Boolean
        Dim tvrDirekteGiro As Boolean
        Dim tvrFHGoo As Boolean
        Dim tvrFHHPR As String
        Dim tvrDoffOppgjNo As String
        Dim PasDiag As String
        Dim PasICD10 As String
        ' Arrays indexed 0 to 30. sTakst and sHonorar are filled for TUFKjort lines at the 1-based
        ' line number, and they grow with ReDim Preserve once a line number passes 30.
        Dim sBeskrivelse(30) As String
        Dim sPatNo(30) As String
        Dim sAntall(30) As String
        Dim sTannNr(30) As String
        Dim sTakst(30) As String
        Dim sHonorar(30) As String
        Dim sRefTakst(30) As String
        Dim sRefBelop(30) As String
        ' ArrBehandlinger holds one String(11) per journal line. Slot 0 is the line number, 1 the
        ' date, 4 the rate code, 5 and 6 the two fee amounts, 7 the difference or patient share, 8
        ' the count, and 11 the Refusjon value in the rate 501 case. ArrSkriftligeArbeider holds
        ' four-slot tooth or region entries.
        Dim ArrBehandlinger As New ArrayList
        Dim ArrSkriftligeArbeider As New ArrayList
        Dim arrTann As New ArrayList
        Dim OpusNRefType As OpusNRefType09
        Dim iRefAndel As Integer
        Dim OppgjorsType As String
        Dim strBehandlingsDato As String
        Dim strRegningDato As String
        ' Sums over all lines: TotHonFrikort from slot 6, TotHonEgenandel from slot 7 and
        ' TotHonRefAndel from slot 5. TotalBelopFrikort mixes these by type and free-card state.
        Dim TotHonFrikort As Decimal
        Dim TotHonEgenandel As Decimal
        Dim TotHonRefAndel As Decimal
        Dim TotalBelopFrikort As Double

        Dim bOrthoRecord As Boolean = False
        ' Refund code taken from the patient or from the bill. Codes 4 and 5 both switch on
        ' sibling discount (strOrtoType "S").
        Dim bOrthoRefund As Short = 0

        Dim strOrtoType As String
        Dim strOppgjKode As String
        Dim strKodeverkKD As String
        Dim strKodeverkKDTekst As String
        '--
        Try
            ' With jrID zero or negative nothing is read or added, and the handler is returned
            ' unchanged.
            If jrID > 0 Then
                ' Send neg bel skjema:
                rsTvr = New ADODB.Recordset
                ' Finds the bill that owns the journal line. If no row matches, TVRID stays 0 and
                ' the bill query below returns no row, so nothing is added.
                s = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato" &
                    " FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" &
                    " WHERE Journal.ID = " & jrID
                ' ADO CursorType 0 and LockType 1 mean forward-only and read-only. rsKasse and
                ' rsPat below use 1 and 3, keyset and optimistic.
                rsTvr.Open(s, Con, 0, 1)
                If rsTvr.EOF = False Then
                    ' TVRID is the bill ID that every later query filters on.
                    TVRID = BNum(rsTvr.Fields("ID").Value)
                    strRegningDato = EDIDato(rsTvr.Fields("Dato").Value)
                End If

                LukkRecordset(rsTvr)
                rsTvr = New ADODB.Recordset
                ' MAX always returns one row. A bill whose lines have no BehDato therefore reaches
                ' the IsDBNull branch and falls back to the bill date.
                s = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & TVRID & ")"
                rsTvr.Open(s, Con, 0, 1)
                If rsTvr.EOF = False Then
                    If Not IsDBNull(rsTvr.Fields("BehDato").Value) Then
                        strBehandlingsDato = rsTvr.Fields("BehDato").Value
                    Else
                        strBehandlingsDato = strRegningDato
                    End If
                End If

                rsKasse = New ADODB.Recordset
                s = "Select * From TKassen Where ID=" & TVRID
                rsKasse.Open(s, Con, 1, 3)
                If rsKasse.EOF = False Then
                    ' For a credit note only the bill target is written, keyed by KredittGuid and
                    ' followed by one StepOut. Patient, lines and teeth are skipped, and the
                    ' Finally block still closes the recordsets.
                    If _kredit = True Then
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsKasse.Fields("KredittGuid").Value), BBoolToStr(_kredit), rsKasse.Fields("ID").Value, strBehandlingsDato, Nothing)
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    Else
                        ' Ordinary bill, keyed by RegningGuid. From here the calls run bill,
                        ' patient, StepOut, settlement, diagnosis, fees, teeth, then two StepOut
                        ' calls; keep that order when adding calls.
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsKasse.Fields("RegningGuid").Value), BBoolToStr(_kredit), rsKasse.Fields("ID").Value, strBehandlingsDato, Nothing)
                    End If

                    rsPat = New ADODB.Recordset
                    Dim strOpusPatSex As String
                    Dim patBirthDate As Date
                    Dim strPatIdNoSource As String
                    Dim strPatIDNo As String

                    ' The patient is looked up by the bill's PID.
                    rsPat.Open("Select * From Patient Where ActorID=" & rsKasse.Fields("PID").Value, Con, 1, 3)
                    If rsPat.EOF = False Then
                        ' The ortho flag and refund code are first taken from the patient. The
                        ' Bitt branch further down may take them from the bill instead, and bills
                        ' of other types clear them.
                        If rsPat.Fields("OrthoRecord").Value = True Then
                            bOrthoRecord = True
                            bOrthoRefund = BNum(rsPat.Fields("OrthoRefund").Value)
                        End If

                        ' Sex 0 is sent as 9.
                        strOpusPatSex = BNum(rsPat.Fields("Sex").Value)
                        If strOpusPatSex = 0 Then
                            strOpusPatSex = 9
                        End If
                        ' Identity number: D-number when HasDNumber is set, otherwise FNR. Both
                        ' need a valid birth date. With a five-character PersonalNo the full
                        ' number is built; otherwise only the source is sent and the number is
                        ' Nothing.
                        If rsPat.Fields("HasDNumber").Value <> 0 Then
                            If IsDate(rsPat.Fields("BirthDate").Value) Then
                                patBirthDate = EDIDato(CDate(rsPat.Fields("BirthDate").Value))
                                If Len(BStr(rsPat.Fields("PersonalNo").Value)) = 5 Then
                                    strPatIdNoSource = "DNR"
                                    ' The D-number prefix comes from BuildDNumber instead of the
                                    ' plain ddMMyy date used for FNR.
                                    strPatIDNo = BuildDNumber(rsPat.Fields("BirthDate").Value) & BStr(rsPat.Fields("PersonalNo").Value)
                                Else
                                    strPatIdNoSource = "DNR"
                                    strPatIDNo = Nothing
                                End If
                            Else
                                ' Without a valid birth date no birth date, number or source is
                                ' sent.
                                patBirthDate = Nothing
                                strPatIdNoSource = Nothing
                                strPatIDNo = Nothing
                            End If
                        Else
                            If IsDate(rsPat.Fields("BirthDate").Value) Then
                                patBirthDate = EDIDato(CDate(rsPat.Fields("BirthDate").Value))
                                If Len(BStr(rsPat.Fields("PersonalNo").Value)) = 5 Then
                                    strPatIdNoSource = "FNR"
                                    ' Example: birth date 1 May 1990 and PersonalNo 12345 give
                                    ' "010590" & "12345" = "01059012345".
                                    strPatIDNo = Format(rsPat.Fields("BirthDate").Value, "ddMMyy") & BStr(rsPat.Fields("PersonalNo").Value)
                                Else
                                    strPatIdNoSource = "FNR"
                                    strPatIDNo = Nothing
                                End If
                            Else
                                patBirthDate = Nothing
                                strPatIdNoSource = Nothing
                                strPatIDNo = Nothing
                            End If
                        End If
                        BehandlerKrav.AddPatientTarget(LTStrTrim(rsPat.Fields("LastName").Value), Nothing, LTStrTrim(rsPat.Fields("FirstName").Value), strOpusPatSex, "NO", strPatIDNo, strPatIdNoSource, "8116", patBirthDate, "1", Nothing)
                    Else
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", #5/1/1990#, "1", Nothing)
                    End If
                    BehandlerKrav.StepOut()

                    tvrRettighet = True

                    ' Regningtype 5 gives settlement code K and 4 gives Y. Any other type leaves
                    ' OppgjorsType Nothing, unless a free-card date sets F, which always
                    ' overrides.
                    If rsKasse.Fields("Regningtype").Value = 5 Then
                        OppgjorsType = "K"
                    ElseIf rsKasse.Fields("Regningtype").Value = 4 Then
                        OppgjorsType = "Y"
                    End If

                    If IsDate(rsKasse.Fields("PasFrikortDato").Value) Then
                        OppgjorsType = "F"
                    End If

                    ' Sibling discount from the patient record: refund codes 4 and 5.
                    If bOrthoRecord AndAlso (bOrthoRefund = 4 Or bOrthoRefund = 5) Then
                        strOrtoType = "S"
                        strOppgjKode = "Søskenmoderasjon"
                    End If

                    ' The treatment form code and its text go into the settlement block. Both stay
                    ' Nothing when BehForm is null.
                    If Not IsDBNull(rsKasse.Fields("BehForm").Value) Then
                        strKodeverkKD = Trim(BStr(rsKasse.Fields("BehForm").Value))
                        strKodeverkKDTekst = GetBehFormTekstFraKode(strKodeverkKD)
                    End If

                    ' rsTvr still holds the MAX query here and is closed before it is reused.
                    LukkRecordset(rsTvr)
                    rsTvr = New ADODB.Recordset
                    ' Reads the same bill again through the journal line to get the per-bill
                    ' flags. Unlike the first query, this one has no BehDato.
                    s = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato" &
                        " FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" &
                        " WHERE Journal.ID = " & jrID
                    rsTvr.Open(s, Con, 0, 1)
                    If rsTvr.EOF = False Then
                        TVRID = BNum(rsTvr.Fields("ID").Value)
                        tvrDato = BStr(rsTvr.Fields("Dato").Value)
                        tvrDato = Format(tvrDato, "Short Date")
                        PasDiag = BStr(rsTvr.Fields("PasDiagnose").Value)
                        PasICD10 = BStr(rsTvr.Fields("PasICD10").Value)
                        ' These Boolean fields are assigned without BNum. A null in any of them
                        ' raises an exception, and the method then returns Nothing.
                        tvrNyPasient = rsTvr.Fields("NyPasient").Value
                        tvrForrigeTann = BStr(rsTvr.Fields("PasForrigeTannlege").Value)
                        tvrFrikortdato = BStr(rsTvr.Fields("PasFrikortDato").Value)
                        ' Any non-empty free-card date sets tvrFHGoo. That flag changes the fee
                        ' slots, the totals and which amount AddTakst sends.
                        If tvrFrikortdato <> "" Then
                            tvrFHGoo = True
                        End If
                        tvrFrikortTK = BStr(rsTvr.Fields("PasFrikortTrygdekontor").Value)
                        tvrDirekteOppgjor = rsTvr.Fields("DirekteOppgjor").Value
                        XRefTyp = NoRefTypeLangTekst09(BNum(rsTvr.Fields("Regningtype").Value))
                        tvrRettighet = rsTvr.Fields("Rettighet").Value
                        OpusNRefType = BNum(rsTvr.Fields("Regningtype").Value)
                        tvrRefKroner = BNum(rsTvr.Fields("RefusjonOrto").Value)
                        ' Only Bitt bills keep ortho data. If the patient record gave none but
                        ' RefusjonOrto is positive, that value becomes the refund code. A bill
                        ' value of 4 or 5 also switches to sibling discount.
                        If OpusNRefType = OpusNRefType09.Bitt Then
                            If bOrthoRecord = False And tvrRefKroner > 0 Then
                                bOrthoRecord = True
                                bOrthoRefund = tvrRefKroner
                                If bOrthoRefund = 4 Or bOrthoRefund = 5 Then
                                    strOrtoType = "S"
                                    strOppgjKode = "Søskenmoderasjon"
                                End If
                            End If
                            If bOrthoRecord = True AndAlso (bOrthoRefund <> 4 Or bOrthoRefund <> 5) Then
                                If tvrRefKroner = 4 Or tvrRefKroner = 5 Then
                                    bOrthoRefund = tvrRefKroner
                                    If bOrthoRefund = 4 Or bOrthoRefund = 5 Then
                                        strOrtoType = "S"
                                        strOppgjKode = "Søskenmoderasjon"
                                    End If
                                End If
                            End If
                        Else
                            ' Bills of other types clear the ortho flag and refund code.
                            bOrthoRecord = False
                            bOrthoRefund = 0
                        End If

                        If OpusNRefType = OpusNRefType09.Bitt Then
                            ' Bitt adds the percentage from SettRefProsent, giving text of the
                            ' form "<type> - <n>%".
                            XRefTyp = XRefTyp & " - " & SettRefProsent(BNum((rsTvr.Fields("RefusjonOrto").Value))) & "%"
                        End If
                        tvrDirekteGiro = rsTvr.Fields("DirekteGiro").Value
                        tvrFHHPR = BStr(rsTvr.Fields("HPR").Value)
                        ' DelOppgjorNr is kept only when positive; otherwise the text is empty.
                        If BNum(rsTvr.Fields("DelOppgjorNr").Value) > 0 Then
                            tvrDoffOppgjNo = BStr(rsTvr.Fields("DelOppgjorNr").Value)
                        Else
                            tvrDoffOppgjNo = ""
                        End If
                    End If

                    ' PRISOPPLYSNINGER:
                    LukkRecordset(rsTvr)
                    rsTvr = New ADODB.Recordset
                    ' Every line of the bill except codes 32000, 32001 and 22400. There is no
                    ' ORDER BY, so slot 0 numbers follow the order the database returns.
                    s = "SELECT * FROM Journal WHERE Journal.TVRID = " & TVRID &
                        " AND Kode NOT IN (32000,32001,22400)"
                    rsTvr.Open(s, Con, 0, 1)
                    Dim i_Index As Long
                    Dim i_Tann As Integer
                    TotHonFrikort = 0
                    TotHonEgenandel = 0
                    Dim sBehandling(11) As String
                    Dim sTmpSkriftligeArbeider(2) As String
                    Dim Regel201DagarTilKupering As Integer = 0

                    ' i_Index is the 1-based line number. It is written to slot 0 and indexes
                    ' sTakst and sHonorar.
                    i_Index = 1
                    ' Keeps the bill's own type, because OpusNRefType is overwritten for each
                    ' line.
                    Dim OpusNRefTypeOppgj As OpusNRefType09 = OpusNRefType
                    Do While Not rsTvr.EOF
                        ' A fresh array is needed on every pass. ArrBehandlinger stores the
                        ' reference, so reusing one array would make every stored line equal to
                        ' the last.
                        ReDim sBehandling(11)
                        ' A line with Refusjon 75 or more is handled as TUFKjort; the next line
                        ' and the totals and the tooth and fee handling after the loop use the
                        ' bill's type again.
                        If BNum(rsTvr.Fields("Refusjon").Value) >= 75 Then
                            ' Example: Refusjon 85 gives iRefAndel 10.
                            iRefAndel = CInt(rsTvr.Fields("Refusjon").Value - 75)
                            OpusNRefType = OpusNRefType09.TUFKjort
                        Else
                            OpusNRefType = OpusNRefTypeOppgj
                        End If
                        sBehandling(0) = CStr(i_Index)
                        If Not IsDBNull(rsTvr.Fields("BehDato").Value) Then
                            ' The line date is BehDato, or Dato when BehDato is null.
                            sBehandling(1) = Format(BStr(rsTvr.Fields("BehDato").Value), "Short Date")
                        Else
                            sBehandling(1) = Format(BStr(rsTvr.Fields("Dato").Value), "Short Date")
                        End If

                        ' Skrivning av linjebeskrivelse:
                        If BNum(rsTvr.Fields("Tann").Value) > 0 Then
                            ' Flater turns the tooth number and five surface fields into rows. A
                            ' row is kept only when its first value is positive, stored as its
                            ' position followed by the row's three values.
                            arrTann = Flater(rsTvr.Fields("Tann").Value, rsTvr.Fields("FL1").Value, rsTvr.Fields("FL2").Value, rsTvr.Fields("FL3").Value, rsTvr.Fields("FL4").Value, rsTvr.Fields("FL5").Value, 0, 0)
                            For i_Tann = 0 To arrTann.Count - 1
                                Dim tmpArrTann As String()
                                tmpArrTann = arrTann(i_Tann)
                                If CDbl(tmpArrTann(0)) > 0 Then
                                    ' A new four-slot array per entry, so stored entries do not
                                    ' share one array.
                                    sTmpSkriftligeArbeider = New String(3) {}
                                    sTmpSkriftligeArbeider(0) = CStr(i_Tann)
                                    sTmpSkriftligeArbeider(1) = tmpArrTann(0)
                                    sTmpSkriftligeArbeider(2) = tmpArrTann(1)
                                    sTmpSkriftligeArbeider(3) = tmpArrTann(2)
                                    ArrSkriftligeArbeider.Add(sTmpSkriftligeArbeider)
                                End If
                            Next
                        Else
                            ' A line with no tooth but a jaw value adds Region rows whose third
                            ' value is "J". This happens only under IS2011 or IS2012; other
                            ' systems add nothing here.
                            If Not IsDBNull(rsTvr.Fields("Jaw").Value) Then
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                                        If IsNumeric(Regel201DagarTilKupering) Then
                                            arrTann = Region(Regel201DagarTilKupering)
                                            For i_Tann = 0 To arrTann.Count - 1
                                                Dim tmpArrTann As String()
                                                tmpArrTann = arrTann(i_Tann)
                                                If tmpArrTann(2) = "J" Then
                                                    sTmpSkriftligeArbeider = New String(3) {}
                                                    sTmpSkriftligeArbeider(0) = 0
                                                    sTmpSkriftligeArbeider(1) = tmpArrTann(0)
                                                    sTmpSkriftligeArbeider(2) = tmpArrTann(1)
                                                    sTmpSkriftligeArbeider(3) = tmpArrTann(2)
                                                    ArrSkriftligeArbeider.Add(sTmpSkriftligeArbeider)
                                                End If
                                            Next
                                        End If
                                End Select
                            End If
                        End If
                        ' Slot 4 holds TakstIDRef. The rate checks below compare it with strings
                        ' such as "423" and "501", and AddTakst sends it.
                        sBehandling(4) = BStr(rsTvr.Fields("TakstIDRef").Value) ' Kolligering

                        ' The count is CodeX only when RateUsesNoOf says the rate uses a count and
                        ' CodeX is above 1; otherwise it is 1. The fee loop later divides amounts
                        ' by slot 8 to get unit prices.
                        If RateUsesNoOf(BNum(rsTvr.Fields("Kode").Value)) = True And BNum(rsTvr.Fields("CodeX").Value) > 1 Then
                            sBehandling(8) = rsTvr.Fields("CodeX").Value
                        Else
                            sBehandling(8) = CStr(1)
                        End If

                        ' FØRST DELEN AV TUFKjort - i mellom delene av takst/honorar etc:
                        If OpusNRefType = OpusNRefType09.Bitt Then
                            If tvrDirekteOppgjor Then
                                sBehandling(5) = BNum(rsTvr.Fields("FKHon").Value) ' Ikke-refusjonsgiv takst
                            Else
                                sBehandling(5) = BNum(rsTvr.Fields("FKHon1").Value) ' Ikke-refusjonsgiv takst
                            End If
                        ElseIf OpusNRefType = OpusNRefType09.BittF And tvrRefKroner = 100 Then
                            If tvrDirekteOppgjor Then
                                sBehandling(5) = BNum(rsTvr.Fields("FKHon").Value) ' Ikke-refusjonsgiv takst
                            Else
                                sBehandling(5) = BNum(rsTvr.Fields("FKHon1").Value) ' Ikke-refusjonsgiv takst
                            End If
                        ElseIf OpusNRefType = OpusNRefType09.BittF And tvrRefKroner <> 100 Then
                            ' Partial BittF: slot 5 comes from FKHon2, and slot 6 depends on
                            ' settlement and free card.
                            sBehandling(5) = BNum(rsTvr.Fields("FKHon2").Value) ' Ikke-refusjonsgiv takst

                            ' Regler for fullt frikort:
                            If tvrDirekteOppgjor Then
                                If tvrFHGoo Then
                                    ' With a free card, slot 6 is FKHon when slot 5 is below
                                    ' RefHon. Otherwise it is RefHon times the count, halved for
                                    ' Ref50. Example: RefHon 400, count 2, Ref50 gives 400.
                                    If BNum(sBehandling(5)) < BNum(rsTvr.Fields("RefHon").Value) Then
                                        If rsTvr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            sBehandling(6) = BNum(rsTvr.Fields("FKHon").Value)   ' Refusjonsgiv takst
                                        Else
                                            sBehandling(6) = BNum(rsTvr.Fields("FKHon").Value)   ' Refusjonsgiv takst
                                        End If
                                    Else
                                        If rsTvr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            sBehandling(6) = (BNum(rsTvr.Fields("RefHon").Value)) * BNum(sBehandling(8)) / 2   ' Refusjonsgiv takst
                                        Else
                                            sBehandling(6) = (BNum(rsTvr.Fields("RefHon").Value)) * BNum(sBehandling(8))   ' Refusjonsgiv takst
                                        End If
                                    End If
                                Else
                                    sBehandling(6) = BNum(rsTvr.Fields("FKHon").Value)  ' Refusjonsgiv takst
                                End If
                            Else
                                sBehandling(6) = BNum(rsTvr.Fields("FKHon1").Value) ' Refusjonsgiv takst
                            End If

                        Else
                            ' TUFKjort lines, including those with Refusjon 75 or more, put the
                            ' whole fee in slot 5 and zero in slot 6. They mirror both into sTakst
                            ' and sHonorar at the line number.
                            If OpusNRefType = OpusNRefType09.TUFKjort Then
                                If i_Index > UBound(sTakst) Then
                                    ReDim Preserve sTakst(CInt(i_Index))
                                    ReDim Preserve sHonorar(CInt(i_Index))
                                End If
                                If tvrDirekteOppgjor Then
                                    sTakst(i_Index) = BNum(rsTvr.Fields("FKHon").Value) ' Ikke-refusjonsgiv takst
                                    sBehandling(5) = BNum(rsTvr.Fields("FKHon").Value) ' Ikke-refusjonsgiv takst
                                Else
                                    sTakst(i_Index) = BNum(rsTvr.Fields("FKHon1").Value) ' Ikke-refusjonsgiv takst
                                    sBehandling(5) = BNum(rsTvr.Fields("FKHon1").Value) ' Ikke-refusjonsgiv takst
                                End If
                                sHonorar(i_Index) = 0   ' Refusjonsgiv takst/honorar
                                sBehandling(6) = 0   ' Refusjonsgiv takst/honorar
                            ElseIf OpusNRefType = OpusNRefType09.PerioB Or OpusNRefType = OpusNRefType09.PerioA Or OpusNRefType = OpusNRefType09.SAMK Or OpusNRefType = OpusNRefType09.Attrisjon _
                                Or OpusNRefType = OpusNRefType09.Hypo Or OpusNRefType = OpusNRefType09.Allergi Or OpusNRefType = OpusNRefType09.TannskadeA _
                                Or OpusNRefType = OpusNRefType09.MEvne Or OpusNRefType = OpusNRefType09.RøntgenLege Then

                                ' Ref50 lines also put in slot 7 the fraction lost by rounding
                                ' FKHon2. Decimal.Round rounds halves to even, so 250.5 gives 0.5
                                ' and 251.5 gives -0.5.
                                If rsTvr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    sBehandling(7) = (BNum(rsTvr.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rsTvr.Fields("FKHon2").Value))))
                                    sBehandling(5) = BNum(rsTvr.Fields("FKHon2").Value)
                                Else
                                    sBehandling(5) = BNum(rsTvr.Fields("FKHon2").Value)
                                End If


                                ' Direct settlement with a free card: when slot 5 is below RefHon,
                                ' Ref50 gives half of RefBel times the count, rounded; otherwise
                                ' FKHon2 times the count is used, halved and rounded for Ref50.
                                ' Example: RefBel 300, count 1, Ref50 gives 150.
                                If tvrDirekteOppgjor Then
                                    If tvrFHGoo Then
                                        If BNum(sBehandling(5)) < BNum(rsTvr.Fields("RefHon").Value) Then
                                            If rsTvr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                sBehandling(6) = Decimal.Round(CDec(BNum(rsTvr.Fields("RefBel").Value) * BNum(sBehandling(8)) / 2))   ' Refusjonsgiv takst
                                            Else
                                                sBehandling(6) = BNum(rsTvr.Fields("FKHon2").Value) * BNum(sBehandling(8))   ' Refusjonsgiv takst
                                            End If
                                        Else
                                            If rsTvr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                sBehandling(6) = Decimal.Round(CDec(BNum(rsTvr.Fields("FKHon2").Value) * BNum(sBehandling(8)) / 2))   ' Refusjonsgiv takst
                                            Else
                                                sBehandling(6) = (BNum(rsTvr.Fields("FKHon2").Value)) * BNum(sBehandling(8))   ' Refusjonsgiv takst
                                            End If
                                        End If
                                    Else
                                        ' Direct settlement without a free card uses RefHon times
                                        ' the count, halved and rounded for Ref50. The exception
                                        ' is a non-Ref50 line below RefHon, which takes FKHon.
                                        If BNum(sBehandling(5)) < BNum(rsTvr.Fields("RefHon").Value) Then
                                            If rsTvr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                sBehandling(6) = Decimal.Round(CDec((BNum(rsTvr.Fields("RefHon").Value)) * BNum(sBehandling(8)) / 2))   ' Refusjonsgiv takst
                                            Else
                                                sBehandling(6) = BNum(rsTvr.Fields("FKHon").Value) ' Refusjonsgiv takst
                                            End If
                                        Else
                                            If rsTvr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                sBehandling(6) = Decimal.Round(CDec((BNum(rsTvr.Fields("RefHon").Value)) * BNum(sBehandling(8)) / 2))   ' Refusjonsgiv takst
                                            Else
                                                sBehandling(6) = (BNum(rsTvr.Fields("RefHon").Value)) * BNum(sBehandling(8))   ' Refusjonsgiv takst
                                            End If
                                        End If
                                    End If
                                Else ' ikke direkteoppgjør
                                    ' Without direct settlement, Ref50 always halves RefHon times
                                    ' the count and rounds. Otherwise slot 6 is FKHon1 when slot 5
                                    ' is below RefHon, else RefHon times the count.
                                    If rsTvr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        sBehandling(6) = Decimal.Round(CDec(BNum(rsTvr.Fields("RefHon").Value) * BNum(sBehandling(8)) / 2))   ' Refusjonsgiv takst
                                    ElseIf CDbl(sBehandling(5)) < BNum(rsTvr.Fields("RefHon").Value) Then
                                        sBehandling(6) = BNum(rsTvr.Fields("FKHon1").Value)   ' Refusjonsgiv takst
                                    Else
                                        sBehandling(6) = (BNum(rsTvr.Fields("RefHon").Value) * BNum(sBehandling(8)))   ' Refusjonsgiv takst
                                    End If
                                End If
                            Else
                                ' Andre regningstyper (U8 til f.eks.)
                                sBehandling(5) = Decimal.Round(CDec(BNum(rsTvr.Fields("FKHon2").Value)))  ' Ikke-refusjonsgiv takst
                                ' Remaining types: slot 5 is FKHon2 rounded, and slot 6 is FKHon
                                ' or FKHon1 by settlement.
                                If tvrDirekteOppgjor Then
                                    sBehandling(6) = BNum(rsTvr.Fields("FKHon").Value)    ' Refusjonsgiv takst
                                Else
                                    sBehandling(6) = BNum(rsTvr.Fields("FKHon1").Value)    ' Refusjonsgiv takst
                                End If
                            End If
                        End If


                        ' KONTROLLREGLER: Kontroll for E248 feil fra evt forsikring:
                        If BNum(sBehandling(5)) < 0 And BNum(sBehandling(6)) < 0 Then
                            ' Slot 7 becomes the difference between slots 5 and 6. When both are
                            ' negative it is the plain difference. When slot 6 is above slot 5,
                            ' slot 6 is capped at slot 5 and slot 7 is 0, so 500 and 620 become
                            ' 500 and 500 with 0. Otherwise it is the difference, with each side
                            ' rounded first for Ref50: 250.5 and 125.5 give 250 - 126 = 124.
                            sBehandling(7) = BNum(sBehandling(5)) - BNum(sBehandling(6))
                        ElseIf BNum(sBehandling(5)) < BNum(sBehandling(6)) Then
                            sBehandling(6) = BNum(sBehandling(5))
                            sBehandling(7) = 0
                        Else
                            If rsTvr.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                sBehandling(7) = Decimal.Round(CDec(BNum(sBehandling(5)))) - Decimal.Round(CDec(BNum(sBehandling(6))))
                            Else
                                sBehandling(7) = BNum(sBehandling(5)) - BNum(sBehandling(6))
                            End If
                        End If

                        ' Rates 423 and 504 are split again after the check above. For refund-rate
                        ' types, and for frikort types without a free card, slot 5 becomes 0 and
                        ' FKHon2 is split 80/20 into slots 6 and 7: 1000 gives 800 and 200. With a
                        ' free card and direct settlement, slots 5 and 6 both take FKHon and slot
                        ' 7 is 0.
                        If sBehandling(4) = "423" Or sBehandling(4) = "504" Then
                            If IsRefTakst09(OpusNRefType) = True Then
                                If IsFrikortRef09(OpusNRefType, "") = True Then
                                    If tvrFHGoo = True Then
                                        sBehandling(5) = 0
                                        If tvrDirekteOppgjor Then
                                            sBehandling(5) = BNum(rsTvr.Fields("FKHon").Value)
                                            sBehandling(6) = BNum(rsTvr.Fields("FKHon").Value)
                                            sBehandling(7) = 0
                                        Else
                                            sBehandling(6) = BNum(rsTvr.Fields("FKHon2").Value) / 100 * 80
                                            sBehandling(7) = BNum(rsTvr.Fields("FKHon2").Value) / 100 * 20
                                        End If
                                    Else
                                        sBehandling(5) = 0
                                        sBehandling(6) = BNum(rsTvr.Fields("FKHon2").Value) / 100 * 80
                                        sBehandling(7) = BNum(rsTvr.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                Else
                                    sBehandling(5) = 0
                                    sBehandling(6) = BNum(rsTvr.Fields("FKHon2").Value) / 100 * 80
                                    sBehandling(7) = BNum(rsTvr.Fields("FKHon2").Value) / 100 * 20
                                End If
                            Else
                                ' Types without a refund rate follow three cases. A frikort type
                                ' with a free card keeps slot 5 and splits FKHon2 80/20. A frikort
                                ' type without a free card moves FKHon to slot 5 and blanks slots
                                ' 6 and 7. Any other type moves the fee to slot 5 and zeroes slots
                                ' 6 and 7; TUF and TUFKjort use FKHon even without direct
                                ' settlement.
                                If IsFrikortRef09(OpusNRefType, "") = True Then
                                    If tvrFHGoo = True Then
                                        sBehandling(6) = BNum(rsTvr.Fields("FKHon2").Value) / 100 * 80
                                        sBehandling(7) = BNum(rsTvr.Fields("FKHon2").Value) / 100 * 20
                                    Else
                                        sBehandling(5) = BNum(rsTvr.Fields("FKHon").Value)
                                        sBehandling(6) = ""
                                        sBehandling(7) = ""
                                    End If
                                Else
                                    If tvrDirekteOppgjor Then
                                        If OpusNRefType = OpusNRefType09.TUF OrElse OpusNRefType = OpusNRefType09.TUFKjort Then
                                            sBehandling(6) = 0
                                            sBehandling(5) = BNum(rsTvr.Fields("FKHon").Value)
                                        Else
                                            sBehandling(5) = BNum(rsTvr.Fields("FKHon").Value)
                                            sBehandling(6) = 0
                                        End If
                                    Else
                                        If OpusNRefType = OpusNRefType09.TUF OrElse OpusNRefType = OpusNRefType09.TUFKjort Then
                                            sBehandling(6) = 0
                                            sBehandling(5) = BNum(rsTvr.Fields("FKHon").Value)
                                        Else
                                            sBehandling(5) = BNum(rsTvr.Fields("FKHon1").Value)
                                            sBehandling(6) = 0
                                        End If

                                    End If

                                    sBehandling(7) = 0
                                End If
                            End If
                        End If

                        ' Per-type adjustments run after the check and the 423/504 split, so they
                        ' can override both. TUFKjort and the full Perio types put FKHon in slot 6
                        ' for the rate codes listed.
                        Select Case OpusNRefType
                            Case OpusNRefType09.TUFKjort, OpusNRefType09.PerioFullA, OpusNRefType09.PerioFullB
                                Select Case sBehandling(4)
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302" _
                                        , "303", "304", "306"
                                        sBehandling(6) = BNum(rsTvr.Fields("FKHon").Value)
                                End Select
                            ' Perio A and B zero slot 7 except for 423 and 504, which keep their
                            ' 80/20 split.
                            Case OpusNRefType09.PerioB, OpusNRefType09.PerioA
                                Select Case sBehandling(4)
                                    Case "423", "504" ' If Ikke xray then kolloner 7 is 0
                                    Case Else
                                        sBehandling(7) = 0
                                End Select
                                ' Rate 501 with Refusjon 10 has every amount zeroed, but slot 11
                                ' keeps the Refusjon value. That lets the fee loop still send it
                                ' with a zero amount.
                                If sBehandling(4) = "501" And rsTvr.Fields("Refusjon").Value = 10 Then
                                    sBehandling(5) = 0
                                    sBehandling(6) = 0
                                    sBehandling(7) = 0
                                    sBehandling(11) = rsTvr.Fields("Refusjon").Value
                                End If
                            Case OpusNRefType09.SAMK
                            Case OpusNRefType09.SAFL
                                Select Case sBehandling(4)
                                    ' SAFL rates 705 to 707 get no slot 7 amount.
                                    Case "705", "706", "707"
                                        sBehandling(7) = 0
                                End Select
                        End Select
                        ' TotalBelopFrikort takes slot 6 for refund-rate types and slot 5
                        ' otherwise, judged by the line's own type, plus slot 7 when there is a
                        ' free card. Example: slots 500, 400 and 100 on a refund-rate line with a
                        ' free card add 400 + 100 = 500.
                        TotHonFrikort += BNum(sBehandling(6))
                        TotHonEgenandel += BNum(sBehandling(7))
                        TotHonRefAndel += BNum(sBehandling(5))

                        If IsRefTakst09(OpusNRefType) = True Then
                            TotalBelopFrikort += BNum(sBehandling(6))
                        Else
                            TotalBelopFrikort += BNum(sBehandling(5))
                        End If

                        If tvrFHGoo = True Then
                            TotalBelopFrikort += BNum(sBehandling(7))
                        End If
                        ArrBehandlinger.Add(sBehandling)
                        i_Index = i_Index + 1
                        rsTvr.MoveNext()
                    Loop
                    ' rsTvr is closed and set to Nothing here, so on this path Finally receives
                    ' Nothing for it.
                    LukkRecordset(rsTvr)
                    rsTvr = Nothing
                    ' Returns to the bill's type for the settlement totals.
                    OpusNRefType = OpusNRefTypeOppgj

                    ' The patient-share total is zeroed for bills without a refund rate and for
                    ' the types listed in the Select below.
                    If IsRefTakst09(OpusNRefType) = False Then
                        If OpusNRefType = OpusNRefType09.PerioB Then
                            TotHonEgenandel = 0
                        Else
                            TotHonEgenandel = 0
                        End If
                    End If

                    Select Case OpusNRefType
                        Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, _
                            OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, _
                            OpusNRefType09.RøntgenLege
                            If OpusNRefType = OpusNRefType09.PerioB Then
                                TotHonEgenandel = 0
                            Else
                                TotHonEgenandel = 0

                            End If

                        Case OpusNRefType09.TannskadeB

                        Case OpusNRefType09.ErklYrkesskade

                    End Select

                    ' Full BittF (tvrRefKroner 100) has no patient share, and the slot 5 total is
                    ' added to TotalBelopFrikort.
                    If OpusNRefType = OpusNRefType09.BittF AndAlso tvrRefKroner = 100 Then
                        TotHonEgenandel = 0
                        TotalBelopFrikort += TotHonRefAndel
                    End If

                    Dim strTotalbeløpEgenandel As String
                    Dim strTotalbeløpFrikort As String
                    ' With a free card the patient share passed on below is zero. The sum of the
                    ' slot 6 and slot 7 totals is kept in a string.
                    If tvrFHGoo = True Then
                        strTotalbeløpEgenandel = CStr(TotHonFrikort + TotHonEgenandel)
                        TotHonEgenandel = 0
                    Else
                        strTotalbeløpFrikort = CStr(TotHonFrikort)
                    End If
                    Dim strTVRID As String = CStr(TVRID)
                    If OpusNRefType = OpusNRefType09.PerioB Then
                        TotHonEgenandel = 0
                    End If

                    ' Settlement block: code, Sykdomslistepunkt, HPR, ortho type and code, and
                    ' treatment form, then the patient-share total and TotalBelopFrikort, both in
                    ' NOK.
                    BehandlerKrav.AddBehandlingTarget(OppgjorsType, "1", Trim(BStr(rsKasse.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing,
                                                      Trim(BStr(rsKasse.Fields("HPR").Value)), strOrtoType,
                                                      strOppgjKode, strKodeverkKD, strKodeverkKDTekst, TotHonEgenandel, "NOK", TotalBelopFrikort, "NOK")

                    If BStr(rsKasse.Fields("PasICD10").Value) <> "" Then

                        ' A rejected ICD-10 code only shows a message. It names the bill ID and,
                        ' when a patient row was found, the customer number and name, and the
                        ' claim is built without a diagnosis.
                        Try
                            BehandlerKrav.AddDiagnose(BStr(rsKasse.Fields("PasICD10").Value), "7110")
                        Catch ex As Exception
                            UserMessage.ShowError("Oppgjør " & rsKasse.Fields("ID").Value & If(rsPat.EOF, "", ", pas. " & rsPat.Fields("CustomerNo").Value & " " & rsPat.Fields("Displayedname").Value) & vbNewLine &
        "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & vbNewLine & ex.Message)
                            HasError = False
                        End Try

                    End If

                    Dim tmpArrBehandlinger As String()
                    For i_Index = 0 To ArrBehandlinger.Count - 1
                        tmpArrBehandlinger = ArrBehandlinger(i_Index)
                        ' VB's And binds tighter than Or, so this reads: slot 6 nonzero, or rate
                        ' 501 with slot 11 equal to 10. Such lines send slot 6, or slot 5 when
                        ' there is a free card. Other lines send slot 5 only when it is nonzero,
                        ' so lines with both amounts zero are left out.
                        If BNum(tmpArrBehandlinger(6)) <> 0 Or tmpArrBehandlinger(4) = "501" And BNum(tmpArrBehandlinger(11)) = 10 Then
                            ' Counts above 1 send a unit price: slot 6 of 800 with count 2 gives
                            ' AddTakst(400, "NOK", code, 2).
                            If CDbl(tmpArrBehandlinger(8)) > 1 Then
                                If tvrFHGoo = True Then
                                    BehandlerKrav.AddTakst(CDbl(tmpArrBehandlinger(5)) / CDbl(tmpArrBehandlinger(8)), "NOK", tmpArrBehandlinger(4), CInt(tmpArrBehandlinger(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(tmpArrBehandlinger(6)) / CDbl(tmpArrBehandlinger(8)), "NOK", tmpArrBehandlinger(4), CInt(tmpArrBehandlinger(8)))
                                End If
                            Else
                                If tvrFHGoo = True Then
                                    BehandlerKrav.AddTakst(CDbl(tmpArrBehandlinger(5)), "NOK", tmpArrBehandlinger(4), CInt(tmpArrBehandlinger(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(tmpArrBehandlinger(6)), "NOK", tmpArrBehandlinger(4), CInt(tmpArrBehandlinger(8)))
                                End If
                            End If
                        Else
                            If BNum(tmpArrBehandlinger(5)) <> 0 Then
                                If CDbl(tmpArrBehandlinger(8)) > 1 Then
                                    BehandlerKrav.AddTakst(CDbl(tmpArrBehandlinger(5)) / CDbl(tmpArrBehandlinger(8)), "NOK", tmpArrBehandlinger(4), CInt(tmpArrBehandlinger(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(tmpArrBehandlinger(5)), "NOK", tmpArrBehandlinger(4), CInt(tmpArrBehandlinger(8)))
                                End If
                            End If
                        End If
                        Dim tmpsDouble As Double
                        tmpsDouble = BNum(TotHonEgenandel)

                    Next

                    ' When no line added a tooth entry, IS2011 and IS2012 fall back to the
                    ' Region(0) rows marked "J".
                    If ArrSkriftligeArbeider.Count = 0 Then
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                                arrTann = Region(0)
                                For i_Index = 0 To arrTann.Count - 1
                                    Dim tmpArrTann As String()
                                    tmpArrTann = arrTann(i_Index)
                                    If tmpArrTann(2) = "J" Then
                                        sTmpSkriftligeArbeider = New String(3) {}
                                        sTmpSkriftligeArbeider(0) = 0
                                        sTmpSkriftligeArbeider(1) = tmpArrTann(0)
                                        sTmpSkriftligeArbeider(2) = tmpArrTann(1)
                                        sTmpSkriftligeArbeider(3) = tmpArrTann(2)
                                        ArrSkriftligeArbeider.Add(sTmpSkriftligeArbeider)
                                    End If
                                Next
                        End Select
                    End If

                    ' Under IS2011 or IS2012, a positive tooth number not marked "J" sends slot 1
                    ' joined to slot 2, with slot 3. Any other entry, such as a region row, sends
                    ' slots 1 and 2 as they are. Other systems send only positive tooth numbers,
                    ' joined the same way.
                    For i_Index = 0 To ArrSkriftligeArbeider.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                                Dim tmpArrTann As String()
                                tmpArrTann = ArrSkriftligeArbeider.Item(i_Index)
                                If CDbl(tmpArrTann(1)) > 0 And Not tmpArrTann(3) = "J" Then
                                    BehandlerKrav.AddTann(CStr(tmpArrTann(1) & tmpArrTann(2)), CStr(tmpArrTann(3)))
                                Else
                                    BehandlerKrav.AddTann(CStr(tmpArrTann(1)), CStr(tmpArrTann(2)))
                                End If
                            Case Else
                                Dim _tmpArrTann As String()
                                _tmpArrTann = ArrSkriftligeArbeider.Item(i_Index)
                                If CDbl(_tmpArrTann(1)) > 0 Then
                                    BehandlerKrav.AddTann(CStr(_tmpArrTann(1) & _tmpArrTann(2)), CStr(_tmpArrTann(3)))
                                End If
                        End Select

                    Next

                    ' The ordinary path ends with these two StepOut calls after the teeth; the
                    ' credit path makes only one.
                    BehandlerKrav.StepOut()

                    BehandlerKrav.StepOut()

                End If
            End If
        Catch ex As Exception
            ' Any failure, such as a null Boolean field or a non-numeric value passed to CDbl,
            ' makes the caller get Nothing instead of the handler.
            BehandlerKrav = Nothing
        Finally
            ' Runs on every path, including the early return for credit notes.
            LukkRecordset(rsTvr)
            LukkRecordset(rsPat)
            LukkRecordset(rsKasse)
        End Try
        Return BehandlerKrav
    End Function
End Class
End Namespace
