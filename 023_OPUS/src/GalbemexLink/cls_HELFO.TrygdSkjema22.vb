' Builds one bill for the HELFO claim message into a BehandlerKrav builder. The bill is for the
' TKassen settlement row that a journal entry points to, and the data is read from TKassen,
' Journal and Patient through ADO recordsets on the shared connection Con. A credit bill stops
' after the bill target. Any other bill adds the patient, a treatment header, an optional
' diagnosis, one takst per priced journal line and the teeth or jaw regions treated. Each journal
' line is first turned into a 12-slot string array and its amounts are summed, because the header
' needs the totals before the lines can be replayed into AddTakst.
Imports OPUS.GardaRio
Imports OPUS.UI.General
Imports OPUS.UI.General.Language
Imports OPUS.UI.General.Language.UI

Namespace GalbemexLink
Partial Public Class cls_HELFO
    ''' <summary>
    ''' The function returns the same builder it was given, with entries added. It returns Nothing
    ''' when an exception is raised inside the Try. If jrID is 0 or less, or no TKassen row is
    ''' found, the builder comes back with nothing added. InsuranceSystem only changes how teeth and
    ''' regions are written at the end, and _kredit selects the short credit path.
    ''' </summary>
    Function SkrivNoTrygdSkjema22(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        Dim arrStr(30) As String
        Dim ArrHead(30) As String
        Dim arrRegning(30) As String
        Dim ArrHeadRegning(30) As String
        Dim FritekstTilhelfo As String = ""

        Dim ArrTotal(30) As String
        Dim ArrRegningTotal(30) As String
        ' Each journal line gets one string array here. Slot 0 is the line number, 1 the date, 4
        ' the takst code, 5, 6 and 7 the amounts, 8 the count, and 11 a Refusjon flag for code
        ' 501.
        Dim ArrLines As ArrayList = New ArrayList
        ' This is a scratch list that is reassigned from Flater or Region for each journal line
        ' and once more at the end. Its earlier contents are never carried over.
        Dim ArrRegningLines As ArrayList = New ArrayList
        ' Four-slot arrays for every tooth surface or jaw region are collected here across all
        ' journal lines. After the takst entries, each one is written as an AddTann entry.
        Dim ArrReg As ArrayList = New ArrayList
        Dim InsFnrStr As String
        Dim InsFnr As String
        Dim InsFdato As Date
        Dim Sex As String
        Dim objTKassen As ADODB.Recordset = Nothing
        Dim objPne As ADODB.Recordset = Nothing
        Dim rsTKassen As ADODB.Recordset = Nothing
        Dim sbSQL As String
        Dim lJID As Long
        Dim FGodkjentDato As String
        Dim PasDiagnose As String
        Dim PasICD10 As String
        Dim NyPasient As Boolean
        Dim PasForrigeTannlege As String
        Dim Frikort As Boolean
        Dim PasFrikortTrygdekontor As String
        Dim DirekteOppgjor As Boolean
        Dim GodkjentHelfo As Boolean
        Dim OpusNRegistration As OpusNRefType15
        Dim RefusjonsOrto As Integer
        Dim DirekteGiro As Boolean
        Dim HPR As String
        Dim Avtnr As String
        Dim bOrtoRecord As Boolean = False
        ' This holds the patient's OrthoRefund, or the bill's RefusjonOrto for Bitt bills. Only
        ' the values 4 and 5 are tested, and either one selects the "S" ortho value.
        Dim bOrtoRefund As Int16 = 0
        Dim RegningType As String = Nothing
        Dim bOrtoFromValue As String = Nothing
        Dim bOrtoFromDB As String = Nothing
        Dim bBehForm As String = Nothing
        Dim bBehFormTekst As String = Nothing
        Dim bBehDato As String = Nothing
        Dim bDato As String = Nothing
        ' A running per-line total is kept here. It becomes the second amount passed to
        ' AddBehandlingTarget, and the slot it adds from depends on the bill type and Frikort.
        Dim bTotalFkHon As Double = 0
        Try
            ' If jrID is not positive, no query is run and the builder is returned as it came in.
            If jrID > 0 Then
                objTKassen = New ADODB.Recordset
                ' The join keeps only the TKassen row whose ID equals this journal entry's TVRID.
                ' If there is no match, lJID stays 0 and bDato stays Nothing, so the later queries
                ' look for ID 0.
                sbSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                objTKassen.Open(sbSQL, Con, 0, 1)
                If Not objTKassen.EOF Then
                    lJID = BNum(objTKassen.Fields("ID").Value)
                    bDato = EDIDato(objTKassen.Fields("Dato").Value)
                End If

                'Lastest treatment
                objTKassen.Close()
                objTKassen = New ADODB.Recordset
                ' MAX returns a single row holding NULL when no journal line matches. In that case
                ' the IsDBNull test falls back to the journal entry's own Dato.
                sbSQL = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & lJID & ")"
                objTKassen.Open(sbSQL, Con, 0, 1)
                If Not objTKassen.EOF Then
                    If Not IsDBNull(objTKassen.Fields("BehDato").Value) Then
                        bBehDato = objTKassen.Fields("BehDato").Value
                    Else
                        bBehDato = bDato
                    End If
                End If
                objTKassen.Close()
                rsTKassen = New ADODB.Recordset
                sbSQL = "Select * From TKassen Where ID=" & lJID
                ' This recordset is opened as keyset with optimistic locking (1, 3), while the
                ' other queries are forward-only and read-only (0, 1). It stays open to the end
                ' because the header HPR, Sykdomslistepunkt and PasICD10 are read from it after
                ' the loop.
                rsTKassen.Open(sbSQL, Con, 1, 3)

                If Not rsTKassen.EOF Then

                    If _kredit Then
                        ' A credit bill is identified by KredittGuid and adds nothing but the bill
                        ' target. After one StepOut it returns early, and the Finally block still
                        ' closes the recordsets.
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsTKassen.Fields("KredittGuid").Value), BBoolToStr(_kredit), rsTKassen.Fields("ID").Value, bBehDato, BStr(rsTKassen.Fields("Merknad").Value))
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    Else
                        ' A regular bill uses RegningGuid. The same ID, latest treatment date and
                        ' Merknad are passed as on the credit path.
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsTKassen.Fields("RegningGuid").Value), BBoolToStr(_kredit), rsTKassen.Fields("ID").Value, bBehDato, BStr(rsTKassen.Fields("Merknad").Value))
                        BehandlerKrav.AddBetaltEgenandel(False, True)

                        objPne = New ADODB.Recordset
                        objPne.Open("Select * From Patient Where ActorID=" & rsTKassen.Fields("PID").Value, Con, 1, 3)
                        If Not objPne.EOF Then
                            If objPne.Fields("OrthoRecord").Value = True Then
                                bOrtoRecord = True
                                bOrtoRefund = BNum(objPne.Fields("OrthoRefund").Value)

                            End If
                            ' Sex is read as a number, and 0 is replaced by 9 before it is passed
                            ' to AddPatientTarget.
                            Sex = BNum(objPne.Fields("Sex").Value)
                            If CDbl(Sex) = 0 Then
                                Sex = 9
                            End If


                            ' A nonzero HasDNumber produces the "DNR" type, and anything else
                            ' produces "FNR". In both cases the number is built only when
                            ' BirthDate is a valid date and PersonalNo has exactly 5 characters.
                            ' Otherwise the number is Nothing and the type is kept.
                            If objPne.Fields("HasDNumber").Value <> 0 Then
                                If IsDate(objPne.Fields("BirthDate").Value) Then
                                    InsFdato = EDIDato(objPne.Fields("BirthDate").Value)
                                    If Len(BStr(objPne.Fields("PersonalNo").Value)) = 5 Then
                                        InsFnrStr = "DNR"
                                        ' For a D-number, the first part comes from BuildDNumber
                                        ' on the birth date instead of being the plain ddMMyy
                                        ' format used for FNR.
                                        InsFnr = BuildDNumber(objPne.Fields("BirthDate").Value) & BStr(objPne.Fields("PersonalNo").Value)
                                    Else
                                        InsFnrStr = "DNR"
                                        InsFnr = Nothing
                                    End If
                                Else
                                    ' If the birth date is invalid, the date, number and number
                                    ' type are all sent as Nothing.
                                    InsFdato = Nothing
                                    InsFnr = Nothing
                                    InsFnrStr = Nothing
                                End If
                            Else
                                If IsDate(objPne.Fields("BirthDate").Value) Then
                                    InsFdato = EDIDato(objPne.Fields("BirthDate").Value)
                                    If Len(BStr(objPne.Fields("PersonalNo").Value)) = 5 Then
                                        InsFnrStr = "FNR"
                                        ' As an example, a BirthDate of 1990-05-01 with PersonalNo
                                        ' "12345" gives "010590" & "12345", which is the 11
                                        ' characters "01059012345".
                                        InsFnr = Format(objPne.Fields("BirthDate").Value, "ddMMyy") & BStr(objPne.Fields("PersonalNo").Value)
                                    Else
                                        InsFnrStr = "FNR"
                                        InsFnr = Nothing
                                    End If
                                Else
                                    InsFdato = Nothing
                                    InsFnr = Nothing
                                    InsFnrStr = Nothing
                                End If
                            End If

                            'Patient
                            BehandlerKrav.AddPatientTarget(LTStrTrim(objPne.Fields("LastName").Value), Nothing, LTStrTrim(objPne.Fields("FirstName").Value), Sex, "NO", InsFnr, InsFnrStr, "8116", InsFdato, "1", Nothing)
                        Else
                            ' When no Patient row exists, fixed literal values are sent so that
                            ' the message still has a patient entry.
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
                        End If
                        ' This leaves the patient entry before the treatment data is added. The
                        ' credit path makes the same single StepOut after its target.
                        BehandlerKrav.StepOut()

                        'Refusion type
                        If rsTKassen.Fields("Regningtype").Value = 5 Then
                            RegningType = "K"
                        ElseIf rsTKassen.Fields("Regningtype").Value = 4 Then
                            RegningType = "Y"
                        End If

                        ' A valid date in PasFrikortDato replaces K or Y with F. If Regningtype is
                        ' neither 4 nor 5 and there is no date, RegningType stays Nothing when it
                        ' reaches AddBehandlingTarget.
                        If IsDate(rsTKassen.Fields("PasFrikortDato").Value) Then
                            RegningType = "F"
                        End If

                        If bOrtoRecord = True And (bOrtoRefund = 4 Or bOrtoRefund = 5) Then
                            bOrtoFromValue = "S" 'Søskenmoderasjon
                            bOrtoFromDB = "Søskenmoderasjon"
                        End If

                        ' BehForm is sent trimmed, and its text comes from GetBehFormTekstFraKode.
                        ' A NULL column leaves both values Nothing.
                        If Not IsDBNull(rsTKassen.Fields("BehForm").Value) Then
                            bBehForm = Trim(BStr(rsTKassen.Fields("BehForm").Value))
                            bBehFormTekst = GetBehFormTekstFraKode(bBehForm)
                        End If


                        objTKassen = New ADODB.Recordset
                        ' The same join is read again, this time for the bill fields that drive
                        ' every amount choice in the loop below. lJID is taken again from the same
                        ' row.
                        sbSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                        objTKassen.Open(sbSQL, Con, 0, 1)

                        If Not objTKassen.EOF Then
                            lJID = BNum(objTKassen.Fields("ID").Value)
                            FGodkjentDato = Format(BStr(objTKassen.Fields("Dato").Value), "Short Date")
                            PasDiagnose = BStr(objTKassen.Fields("PasDiagnose").Value)
                            PasICD10 = BStr(objTKassen.Fields("PasICD10").Value)

                            NyPasient = objTKassen.Fields("NyPasient").Value
                            PasForrigeTannlege = BStr(objTKassen.Fields("PasForrigeTannlege").Value)
                            If BStr(objTKassen.Fields("PasFrikortDato").Value) <> "" Then
                                Frikort = True
                            End If
                            PasFrikortTrygdekontor = BStr(objTKassen.Fields("PasFrikortTrygdekontor").Value)
                            DirekteOppgjor = objTKassen.Fields("DirekteOppgjor").Value
                            FritekstTilhelfo = NoRefTypeLangTekst09(BNum(objTKassen.Fields("Regningtype").Value))
                            GodkjentHelfo = objTKassen.Fields("Rettighet").Value
                            ' Regningtype is cast to the enum here. This value picks the amount
                            ' rules for every journal line and the totals rules after the loop.
                            OpusNRegistration = BNum(objTKassen.Fields("Regningtype").Value)
                            RefusjonsOrto = BNum(objTKassen.Fields("RefusjonOrto").Value)

                            ' For a Bitt bill with no patient ortho record, a positive
                            ' RefusjonOrto on the bill turns the ortho data on. A RefusjonOrto of
                            ' 4 or 5 also sets the "S" value.
                            If OpusNRegistration = OpusNRefType15.Bitt Then
                                If bOrtoRecord = False And RefusjonsOrto > 0 Then
                                    bOrtoRecord = True
                                    bOrtoRefund = RefusjonsOrto
                                    If bOrtoRefund = 4 Or bOrtoRefund = 5 Then
                                        bOrtoFromValue = "S" 'Søskenmoderasjon
                                        bOrtoFromDB = "Søskenmoderasjon"
                                    End If

                                End If

                                If bOrtoRecord = True Then
                                    If bOrtoRefund <> 4 Or bOrtoRefund <> 5 Then
                                        If RefusjonsOrto = 4 Or RefusjonsOrto = 5 Then
                                            bOrtoRefund = RefusjonsOrto
                                            If bOrtoRefund = 4 Or bOrtoRefund = 5 Then
                                                bOrtoFromValue = "S" 'Søskenmoderasjon
                                                bOrtoFromDB = "Søskenmoderasjon"
                                            End If

                                        End If
                                    End If
                                End If
                            Else
                                bOrtoRecord = False
                                bOrtoRefund = 0
                            End If

                            If OpusNRegistration = OpusNRefType15.Bitt Then
                                FritekstTilhelfo = FritekstTilhelfo & " - " & SettRefProsent(BNum(objTKassen.Fields("RefusjonOrto").Value)) & "%"
                            End If

                            DirekteGiro = objTKassen.Fields("DirekteGiro").Value
                            HPR = BStr(objTKassen.Fields("HPR").Value)
                            If BNum(objTKassen.Fields("DelOppgjorNr").Value) > 0 Then
                                Avtnr = BStr(objTKassen.Fields("DelOppgjorNr").Value)
                            End If

                        End If

                        objTKassen.Close()
                        objTKassen = New ADODB.Recordset
                        ' All journal lines of this bill are read, except codes 32000, 32001 and
                        ' 22400. They arrive in whatever order the database returns, and that
                        ' order sets the line numbers in slot 0.
                        sbSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & lJID & " AND Kode NOT IN (32000,32001,22400)"
                        objTKassen.Open(sbSQL, Con, 0, 1)
                        ' This is the sum of slot 6 over all lines.
                        Dim iMyTeller As Decimal = 0
                        Dim teller As Long = 1
                        Dim iReg As Integer
                        ' ReVal is the sum of slot 7. Depending on the bill type and Frikort it
                        ' may be set to zero after the loop, and it is then passed to
                        ' AddBehandlingTarget.
                        Dim ReVal As Decimal = 0
                        Dim ReVal1 As Decimal = 0
                        ' The bill-level type is kept here so that it can be restored after a line
                        ' that switched to TUFKjort.
                        Dim OpusNRegistrationOppgj As OpusNRefType15 = OpusNRegistration
                        Dim tmpArray(11) As String
                        Dim ArrFlate(2) As String
                        Do While Not objTKassen.EOF
                            ' ReDim creates a new array for every line. ArrLines holds references,
                            ' so reusing a single array would make every stored line show the last
                            ' line's values.
                            ReDim tmpArray(11)
                            'Journal.Refusjon betyr egentlig Journal.ProsentRefusjon - bokstavelig talt. Likevel er det et Enum flagg for å avgjøre regningstype (SAM, Bitt, TUF, etc.)
                            'Det er denne linjen på 1 når vi fakturerer samarbeidsavtale.
                            If BNum(objTKassen.Fields("Refusjon").Value) >= 75 Then
                                Dim iTmp As Integer = objTKassen.Fields("Refusjon").Value - 75
                                ' A journal line with Refusjon of 75 or more is handled as
                                ' TUFKjort; the next line and the totals after the loop use the
                                ' type taken from Regningtype again.
                                OpusNRegistration = OpusNRefType15.TUFKjort
                            Else
                                OpusNRegistration = OpusNRegistrationOppgj
                            End If
                            ' Lines are numbered from 1, and teller also indexes ArrTotal in the
                            ' TUFKjort branch.
                            tmpArray(0) = teller
                            If Not IsDBNull(objTKassen.Fields("BehDato").Value) Then
                                tmpArray(1) = Format(BStr(objTKassen.Fields("BehDato").Value), "Short Date")
                            Else
                                tmpArray(1) = Format(BStr(objTKassen.Fields("Dato").Value), "Short Date")
                            End If

                            If BNum(objTKassen.Fields("Tann").Value) > 0 Then
                                ' Flater is called with the tooth, five surface fields and two
                                ' zeros. Only entries whose first value is above 0 are kept,
                                ' stored as the entry index followed by its three values.
                                ArrRegningLines = Flater(objTKassen.Fields("Tann").Value, objTKassen.Fields("FL1").Value, objTKassen.Fields("FL2").Value, objTKassen.Fields("FL3").Value, objTKassen.Fields("FL4").Value, objTKassen.Fields("FL5").Value, 0, 0)
                                For iReg = 0 To ArrRegningLines.Count - 1
                                    Dim iTemp() As String = ArrRegningLines(iReg)
                                    If CDbl(iTemp(0)) > 0 Then
                                        ' ReDim makes a new 4-slot array for each kept entry, so
                                        ' the ArrReg items do not share storage. It also widens
                                        ' ArrFlate from the 3 slots it was declared with.
                                        ReDim ArrFlate(3)
                                        ArrFlate(0) = iReg
                                        ArrFlate(1) = iTemp(0)
                                        ArrFlate(2) = iTemp(1)
                                        ArrFlate(3) = iTemp(2)
                                        ArrReg.Add(ArrFlate)
                                    End If
                                Next
                            Else
                                If Not IsDBNull(objTKassen.Fields("Jaw").Value) Then
                                    If IsNumeric(objTKassen.Fields("Jaw").Value) Then
                                        ' When there is no tooth, a numeric Jaw value is expanded
                                        ' by Region. Only rows whose third value is "J" are kept,
                                        ' with 0 as the index.
                                        ArrRegningLines = Region(objTKassen.Fields("Jaw").Value)
                                        For iReg = 0 To ArrRegningLines.Count - 1
                                            Dim regTemp() As String = ArrRegningLines(iReg)
                                            If regTemp(2) = "J" Then
                                                ReDim ArrFlate(3)
                                                ArrFlate(0) = 0
                                                ArrFlate(1) = regTemp(0)
                                                ArrFlate(2) = regTemp(1)
                                                ArrFlate(3) = regTemp(2)
                                                ArrReg.Add(ArrFlate)
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            ' The takst code is kept as a string because the special cases below
                            ' compare it with literals such as "423" and "501".
                            tmpArray(4) = BStr(objTKassen.Fields("TakstIDRef").Value)
                            ' The count comes from CodeX only when RateUsesNoOf accepts the code
                            ' and CodeX is above 1. In every other case it is 1. Several amounts
                            ' below are multiplied by this count, and AddTakst later divides by
                            ' it.
                            If RateUsesNoOf(BNum(objTKassen.Fields("Kode").Value)) And BNum(objTKassen.Fields("CodeX").Value) > 1 Then
                                tmpArray(8) = objTKassen.Fields("CodeX").Value
                            Else
                                tmpArray(8) = 1
                            End If

                            ' For Bitt, slot 5 takes FKHon for direct settlement and FKHon1
                            ' otherwise. Slot 6 is not set in this branch.
                            If OpusNRegistration = OpusNRefType15.Bitt Then 'OK, Vi har Refgrad 45, eller die!
                                If DirekteOppgjor = True Then
                                    tmpArray(5) = BNum(objTKassen.Fields("FKHon").Value)
                                Else
                                    tmpArray(5) = BNum(objTKassen.Fields("FKHon1").Value)
                                End If
                            ElseIf OpusNRegistration = OpusNRefType15.BittF And RefusjonsOrto = 100 Then
                                If DirekteOppgjor = True Then
                                    tmpArray(5) = BNum(objTKassen.Fields("FKHon").Value)
                                Else
                                    tmpArray(5) = BNum(objTKassen.Fields("FKHon1").Value)
                                End If
                            ElseIf OpusNRegistration = OpusNRefType15.BittF And RefusjonsOrto <> 100 Then
                                ' For any other BittF bill, slot 5 is FKHon2. Slot 6 depends on
                                ' direct settlement, on Frikort, and on whether FKHon2 falls below
                                ' RefHon.
                                tmpArray(5) = BNum(objTKassen.Fields("FKHon2").Value)
                                If DirekteOppgjor = True Then
                                    If Frikort = True Then
                                        If BNum(tmpArray(5)) < BNum(objTKassen.Fields("RefHon").Value) Then
                                            If objTKassen.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                tmpArray(6) = BNum(objTKassen.Fields("FKHon").Value)
                                            Else
                                                tmpArray(6) = BNum(objTKassen.Fields("FKHon").Value)
                                            End If
                                        Else
                                            If objTKassen.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                ' As an example, a Ref50 line with RefHon 500 and a
                                                ' count of 3 gives 500 × 3 / 2 = 750 in slot 6.
                                                tmpArray(6) = BNum(objTKassen.Fields("RefHon").Value) * BNum(tmpArray(8)) / 2
                                            Else
                                                tmpArray(6) = BNum(objTKassen.Fields("RefHon").Value) * BNum(tmpArray(8))
                                            End If

                                        End If
                                    Else
                                        tmpArray(6) = BNum(objTKassen.Fields("FKHon").Value)
                                    End If
                                Else
                                    tmpArray(6) = BNum(objTKassen.Fields("FKHon1").Value)
                                End If
                            ElseIf OpusNRegistration = OpusNRefType15.PerioB Or OpusNRegistration = OpusNRefType15.PerioA Or OpusNRegistration = OpusNRefType15.SAMK Or OpusNRegistration = OpusNRefType15.Attrisjon Or OpusNRegistration = OpusNRefType15.Hypo Or OpusNRegistration = OpusNRefType15.Allergi Or OpusNRegistration = OpusNRefType15.TannskadeA Or OpusNRegistration = OpusNRefType15.RøntgenLege Then
                                If objTKassen.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    ' Slot 7 holds what Decimal.Round removes, and Round uses
                                    ' midpoint-to-even. For example, 412.5 rounds to 412, leaving
                                    ' 0.5, while 413.5 rounds to 414, leaving -0.5.
                                    tmpArray(7) = BNum(objTKassen.Fields("FKHon2").Value) - BNum(Decimal.Round(BNum(objTKassen.Fields("FKHon2").Value)))
                                    tmpArray(5) = BNum(objTKassen.Fields("FKHon2").Value)
                                Else
                                    tmpArray(5) = BNum(objTKassen.Fields("FKHon2").Value)
                                End If
                                ' Slot 6 of this group depends on three tests: direct settlement,
                                ' Frikort, and whether slot 5 is below RefHon. Ref50 lines are
                                ' floored and halved, or only floored.
                                If DirekteOppgjor = True Then
                                    If Frikort = True Then
                                        If BNum(tmpArray(5)) < BNum(objTKassen.Fields("RefHon").Value) Then
                                            If objTKassen.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                ' Decimal.Floor drops any fraction, so 123.75 × 2 =
                                                ' 247.5 becomes 247.
                                                tmpArray(6) = Decimal.Floor(BNum(objTKassen.Fields("FKHon").Value) * BNum(tmpArray(8)))
                                            Else
                                                tmpArray(6) = BNum(objTKassen.Fields("FKHon").Value) * BNum(tmpArray(8))
                                            End If
                                        Else
                                            If objTKassen.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                tmpArray(6) = Decimal.Floor(BNum(objTKassen.Fields("FKHon2").Value) * BNum(tmpArray(8)))
                                            Else
                                                tmpArray(6) = BNum(objTKassen.Fields("FKHon2").Value) * BNum(tmpArray(8))
                                            End If
                                        End If

                                    Else
                                        If BNum(tmpArray(5)) < BNum(objTKassen.Fields("RefHon").Value) Then
                                            If objTKassen.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                ' As an example, RefHon 301 with a count of 1 under
                                                ' Ref50 gives Floor(301 / 2) = Floor(150.5) = 150.
                                                tmpArray(6) = Decimal.Floor(BNum(objTKassen.Fields("RefHon").Value) * BNum(tmpArray(8)) / 2)
                                            Else
                                                tmpArray(6) = BNum(objTKassen.Fields("FKHon").Value)
                                            End If
                                        Else
                                            If objTKassen.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                tmpArray(6) = Decimal.Floor(BNum(objTKassen.Fields("RefHon").Value) * BNum(tmpArray(8)) / 2)
                                            Else
                                                tmpArray(6) = BNum(objTKassen.Fields("RefHon").Value) * BNum(tmpArray(8))
                                            End If
                                        End If
                                    End If
                                Else
                                    If objTKassen.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        tmpArray(6) = Decimal.Floor(BNum(objTKassen.Fields("RefHon").Value) * BNum(tmpArray(8)) / 2)
                                    Else
                                        ' Slot 5 is a string here and is compared with a numeric
                                        ' RefHon. FKHon1 is taken below RefHon, and RefHon times
                                        ' the count is taken otherwise.
                                        If tmpArray(5) < BNum(objTKassen.Fields("RefHon").Value) Then
                                            tmpArray(6) = BNum(objTKassen.Fields("FKHon1").Value)
                                        Else
                                            tmpArray(6) = BNum(objTKassen.Fields("RefHon").Value) * BNum(tmpArray(8))
                                        End If
                                    End If
                                End If
                            ElseIf OpusNRegistration = OpusNRefType15.TUFKjort Then
                                ' TUFKjort claims nothing; the whole fee is the line amount.
                                ' ArrTotal and ArrRegningTotal start with slots 0 to 30 and are
                                ' grown when teller goes above the last slot.
                                If teller > UBound(ArrTotal) Then
                                    ReDim Preserve ArrTotal(teller)
                                    ReDim Preserve ArrRegningTotal(teller)
                                End If
                                ' On a TUFKjort line, ArrTotal and slot 5 both receive the full
                                ' fee, while ArrRegningTotal and slot 6 receive 0.
                                If DirekteOppgjor = True Then
                                    ArrTotal(teller) = BNum(objTKassen.Fields("FKHon").Value)
                                    tmpArray(5) = BNum(objTKassen.Fields("FKHon").Value)
                                Else
                                    ArrTotal(teller) = BNum(objTKassen.Fields("FKHon1").Value)
                                    tmpArray(5) = BNum(objTKassen.Fields("FKHon1").Value)
                                End If
                                ArrRegningTotal(teller) = 0
                                tmpArray(6) = 0
                            Else
                                ' Every other type rounds FKHon2 into slot 5 and takes slot 6 from
                                ' FKHon or FKHon1, depending on direct settlement.
                                tmpArray(5) = Decimal.Round(BNum(objTKassen.Fields("FKHon2").Value))
                                If DirekteOppgjor = True Then
                                    tmpArray(6) = BNum(objTKassen.Fields("FKHon").Value)
                                Else
                                    tmpArray(6) = BNum(objTKassen.Fields("FKHon1").Value)
                                End If
                            End If
                            ' This step adjusts slots 6 and 7 against slot 5. As an example, with
                            ' slot 5 at 300 and slot 6 at 400, slot 6 is cut to 300 and slot 7
                            ' becomes 0. With slot 5 at 400 and slot 6 at 300, slot 7 becomes 100.
                            If BNum(tmpArray(5)) < 0 And BNum(tmpArray(6)) < 0 Then
                                tmpArray(7) = BNum(tmpArray(5)) - BNum(tmpArray(6))
                            ElseIf BNum(tmpArray(5)) < BNum(tmpArray(6)) Then
                                tmpArray(6) = BNum(tmpArray(5))
                                tmpArray(7) = 0
                            ElseIf objTKassen.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                ' For Ref50 lines, both amounts are rounded before subtracting.
                                ' For example, 412.5 and 206.25 give 412 − 206 = 206.
                                tmpArray(7) = Decimal.Round(BNum(tmpArray(5))) - Decimal.Round(BNum(tmpArray(6)))
                            Else
                                tmpArray(7) = BNum(tmpArray(5)) - BNum(tmpArray(6))
                            End If

                            ' Codes "423" and "504" replace the amounts set above, so every
                            ' earlier choice for these codes is overwritten here or in the Select
                            ' below.
                            If tmpArray(4) = "423" Or tmpArray(4) = "504" Then
                                If IsRefTakst17(OpusNRegistration) Then
                                    If IsFrikortRef15(OpusNRegistration, "") Then
                                        If Frikort = True Then
                                            tmpArray(5) = 0
                                            If DirekteOppgjor = True Then
                                                'Her er noe feil, men hva er egentlig HELFO sin intensjon her?
                                                'Ved direkte oppgjør krever HELFO avtaletakst med egenandel
                                                '100% av avtaletakst og fritak av egenandel (utilbørlig rabatt)
                                                'Ved å sette Ref felt til 100% av avtaletakst og tilkjennegi
                                                'Frikort-fritak via status AFI, gjør vi moderne regning
                                                'og husker å utløse Frikort-fritaket... altså...

                                                If OpusNRegistration = OpusNRefType15.PerioB Then
                                                    ' PerioB leaves slot 7 at 0 on this path. Other
                                                    ' types keep only the rounding remainder of FKHon2
                                                    ' there.
                                                    tmpArray(7) = 0
                                                Else
                                                    tmpArray(7) = BNum(objTKassen.Fields("FKHon2").Value) - Decimal.Round(BNum(objTKassen.Fields("FKHon2").Value))
                                                End If
                                                tmpArray(5) = BNum(objTKassen.Fields("FKHon2").Value)
                                            Else
                                                'Her burde vi få oppgitt et element som heter EP_ForRimeligKostnad som skal være = 80% av Takst. Tallet kan aldri være negativt. (Takst = Kostnad)
                                                tmpArray(6) = Math.Floor(BNum(objTKassen.Fields("FKHon2").Value) / 100 * 80)
                                                If OpusNRegistration = OpusNRefType15.PerioB Then
                                                    tmpArray(7) = 0
                                                Else
                                                    'Her burde vi få oppgitt et element som heter EP_JeVedtakEgenandel, der tallet alltid skal være = 20% av Takst. Primært ønsker vi IngenEgenandel hvis fritak.
                                                    tmpArray(7) = Math.Ceiling(BNum(objTKassen.Fields("FKHon2").Value) / 100 * 20)
                                                End If
                                            End If
                                        Else
                                            'Her burde vi få oppgitt et element som heter EP_ForRimeligKostnad som skal være = 75% av Takst med negativt fortegn. Forklaring til tallet: "Ingen avtaletakst avregnet + ovenstående"
                                            tmpArray(5) = 0
                                            ' Without Frikort, slot 5 is cleared and the same
                                            ' split applies. The 80 and 20 shares are floored and
                                            ' ceiled, so their sum equals FKHon2 whenever FKHon2
                                            ' is a whole number.
                                            tmpArray(6) = Math.Floor(BNum(objTKassen.Fields("FKHon2").Value) / 100 * 80)
                                            If OpusNRegistration = OpusNRefType15.PerioB Then
                                                tmpArray(7) = 0
                                            Else
                                                'Her burde vi få oppgitt et element som heter EP_JeVedtakEgenandel, der tallet alltid skal være = 25% av Takst. Primært ønsker vi IngenEgenandel hvis fritak.
                                                tmpArray(7) = Math.Ceiling(BNum(objTKassen.Fields("FKHon2").Value) / 100 * 20)
                                            End If
                                        End If
                                    Else
                                        ' This branch covers types where IsFrikortRef15 is false
                                        ' within IsRefTakst17. It uses the same cleared slot 5 and
                                        ' the same 80/20 split.
                                        tmpArray(5) = 0
                                        tmpArray(6) = Math.Floor(BNum(objTKassen.Fields("FKHon2").Value) / 100 * 80)
                                        If OpusNRegistration = OpusNRefType15.PerioB Then
                                            tmpArray(7) = 0
                                        Else
                                            tmpArray(7) = Math.Ceiling(BNum(objTKassen.Fields("FKHon2").Value) / 100 * 20)
                                        End If
                                    End If

                                Else
                                    If IsFrikortRef15(OpusNRegistration, "") Then
                                        If Frikort = True Then
                                            If OpusNRegistration = OpusNRefType15.PerioB Then
                                                tmpArray(7) = 0
                                            Else
                                                ' Outside IsRefTakst17, a Frikort line keeps FKHon2
                                                ' in slot 5 and only its rounding remainder in slot
                                                ' 7. PerioB is the exception and gets 0.
                                                tmpArray(7) = BNum(objTKassen.Fields("FKHon2").Value) - BNum(Decimal.Round(BNum(objTKassen.Fields("FKHon2").Value)))
                                            End If

                                            tmpArray(5) = BNum(objTKassen.Fields("FKHon2").Value)
                                        Else
                                            'Tannspesialist man kan være på frikortet men fortsatt utføre kliniske behanlinger, og enda ønske å sende til refusjon.
                                            tmpArray(5) = BNum(objTKassen.Fields("FKHon").Value)
                                            tmpArray(6) = ""
                                            tmpArray(7) = ""
                                        End If
                                    Else
                                        ' Without the frikort rules, slot 5 takes FKHon or FKHon1
                                        ' by settlement, and slots 6 and 7 are 0. The TUF and
                                        ' TUFKjort arm sets the same values as the other arm.
                                        If DirekteOppgjor = True Then
                                            If OpusNRegistration = OpusNRefType15.TUF Or OpusNRegistration = OpusNRefType15.TUFKjort Then
                                                tmpArray(6) = 0
                                                tmpArray(5) = BNum(objTKassen.Fields("FKHon").Value)
                                            Else
                                                tmpArray(5) = BNum(objTKassen.Fields("FKHon").Value)
                                                tmpArray(6) = 0
                                            End If
                                        Else
                                            If OpusNRegistration = OpusNRefType15.TUF Or OpusNRegistration = OpusNRefType15.TUFKjort Then
                                                tmpArray(6) = 0
                                                tmpArray(5) = BNum(objTKassen.Fields("FKHon1").Value)
                                            Else
                                                tmpArray(5) = BNum(objTKassen.Fields("FKHon1").Value)
                                                tmpArray(6) = 0
                                            End If
                                        End If
                                        tmpArray(7) = 0
                                    End If
                                End If
                            End If
                            ' These type-specific adjustments run after all the rules above, so
                            ' they take precedence for the codes they name.
                            Select Case OpusNRegistration
                                Case OpusNRefType15.PerioA, OpusNRefType15.PerioB
                                    Select Case tmpArray(4)
                                        Case "423"
                                        Case "705", "706", "707"
                                            ' In the Perio group, code 423 is left unchanged.
                                            ' Codes 705 to 707 zero slot 7 for PerioA only, and
                                            ' every other code zeroes slot 7 for PerioB only.
                                            If OpusNRegistration = OpusNRefType15.PerioA Then
                                                tmpArray(7) = 0
                                            End If
                                        Case Else
                                            If OpusNRegistration <> OpusNRefType15.PerioA Then
                                                tmpArray(7) = 0
                                            End If
                                    End Select
                                    If tmpArray(4) = "501" And objTKassen.Fields("Refusjon").Value = 10 Then
                                        If Frikort = True Then
                                            tmpArray(5) = BNum(objTKassen.Fields("FKHon2").Value)
                                            tmpArray(7) = 0
                                            tmpArray(11) = objTKassen.Fields("Refusjon").Value
                                        Else
                                            tmpArray(5) = 0
                                            tmpArray(6) = 0
                                            tmpArray(7) = 0
                                            tmpArray(11) = objTKassen.Fields("Refusjon").Value
                                        End If
                                    End If
                                Case OpusNRefType15.SAMK
                                    Select Case tmpArray(4)
                                        Case "705", "706", "707"
                                            tmpArray(7) = 0
                                    End Select
                                Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo
                                    Select Case tmpArray(4)
                                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                            ' For Attrisjon and Hypo, the listed takst codes
                                            ' replace slot 6 with FKHon.
                                            tmpArray(6) = BNum(objTKassen.Fields("FKHon").Value)
                                    End Select
                            End Select

                            ' The three sums are taken after every adjustment, so they match the
                            ' values stored in ArrLines.
                            iMyTeller = iMyTeller + BNum(tmpArray(6))
                            ReVal = ReVal + BNum(tmpArray(7))
                            ReVal1 = ReVal1 + BNum(tmpArray(5))
                            ' This picks the slot that feeds the header total. IsRefTakst17 types
                            ' add slot 6, except that Frikort and BittF at 100 add slot 5. Every
                            ' other type adds slot 5. As an example, a non-Frikort IsRefTakst17
                            ' line with 987 in slot 6 adds 987.
                            If IsRefTakst17(OpusNRegistration) Then
                                If Frikort = True Then
                                    bTotalFkHon = bTotalFkHon + BNum(tmpArray(5))
                                ElseIf OpusNRegistration = OpusNRefType15.BittF And RefusjonsOrto = 100 Then
                                    bTotalFkHon = bTotalFkHon + BNum(tmpArray(5))
                                ElseIf OpusNRegistration = OpusNRefType15.BittF And RefusjonsOrto <> 100 Then
                                    bTotalFkHon = bTotalFkHon + BNum(tmpArray(6))
                                Else
                                    bTotalFkHon = bTotalFkHon + BNum(tmpArray(6))
                                End If
                            Else
                                bTotalFkHon = bTotalFkHon + BNum(tmpArray(5))
                            End If
                            ' Under Frikort, slot 7 is also added for every type except BittF.
                            If Frikort = True Then
                                If Not OpusNRegistration = OpusNRefType15.BittF Then
                                    bTotalFkHon = bTotalFkHon + BNum(tmpArray(7))
                                End If
                            End If
                            ArrLines.Add(tmpArray)
                            teller = teller + 1
                            objTKassen.MoveNext()
                        Loop

                        objTKassen.Close()
                        objTKassen = Nothing
                        ' The bill-level type is restored, so a TUFKjort journal line does not
                        ' change which header rules apply below.
                        OpusNRegistration = OpusNRegistrationOppgj
                        ' ReVal is zeroed for types outside IsRefTakst17, for the Perio,
                        ' Attrisjon, Hypo, Allergi, TannskadeA and RøntgenLege types, and for
                        ' BittF. Any other type keeps the slot 7 sum.
                        If Not IsRefTakst17(OpusNRegistration) Then
                            If OpusNRegistration = OpusNRefType15.PerioB Then ' Took away 59 as agreed by mail dated 30-06-2021
                                ReVal = 0
                            Else
                                ReVal = 0
                            End If
                        End If
                        If OpusNRegistration = OpusNRefType15.PerioB Or OpusNRegistration = OpusNRefType15.Attrisjon Or OpusNRegistration = OpusNRefType15.Hypo Or OpusNRegistration = OpusNRefType15.Allergi Or OpusNRegistration = OpusNRefType15.TannskadeA Or OpusNRegistration = OpusNRefType15.RøntgenLege Then 'Because Max HONORAR are not filled in EDI for Periodontology
                            If OpusNRegistration = OpusNRefType15.PerioB Then ' Took away 59 as agreed by mail dated 30-06-2021
                                ReVal = 0
                            Else
                                ReVal = 0
                            End If
                        End If

                        If OpusNRegistration = OpusNRefType15.BittF Then
                            ReVal = 0
                        End If
                        If Frikort = True Then
                            Dim sTmpTotal As String
                            sTmpTotal = Decimal.Add(iMyTeller, ReVal)
                            ' Assigning Nothing to the Decimal ReVal makes it 0. Under Frikort,
                            ' therefore, no slot 7 sum reaches the treatment header.
                            ReVal = Nothing
                        Else
                            Dim sTmpTotal As String
                            sTmpTotal = iMyTeller
                        End If

                        Dim bID As String
                        bID = lJID

                        ' PerioB sets ReVal to 0 again. The header that follows receives
                        ' RegningType, Sykdomslistepunkt and HPR from the bill row, the ortho and
                        ' BehForm values, then ReVal and bTotalFkHon, each with "NOK".
                        If OpusNRegistration = OpusNRefType15.PerioB Then
                            ReVal = Nothing
                        End If
                        'Solution for EDI failure - Take away fagområde
                        BehandlerKrav.AddBehandlingTarget(RegningType, "1", Trim(BStr(rsTKassen.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(rsTKassen.Fields("HPR").Value)), bOrtoFromValue, bOrtoFromDB, bBehForm, bBehFormTekst, ReVal, "NOK", bTotalFkHon, "NOK")

                        ' A diagnosis is added only when PasICD10 is not empty. If AddDiagnose
                        ' throws, the user is shown the bill, the patient and the error, and the
                        ' message is built without a diagnosis.
                        If BStr(rsTKassen.Fields("PasICD10").Value) <> "" Then
                            Try
                                'Solution for EDI failure builder - Take away default takst of 1x saker
                                BehandlerKrav.AddDiagnose(BStr(rsTKassen.Fields("PasICD10").Value), "7110")
                            Catch ex As Exception

                                ' When no Patient row was found, the patient part of the text is
                                ' left empty.
                                UserMessage.ShowError("Oppgjør " & rsTKassen.Fields("ID").Value & ", pas. " & If(objPne.EOF, "", objPne.Fields("CustomerNo").Value & " " & objPne.Fields("Displayedname").Value) & vbCrLf & "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & vbCrLf & ex.Message)
                                HasError = False
                            End Try
                        End If

                        ' The stored lines are replayed in loop order. teller is reused here, now
                        ' starting from 0.
                        For teller = 0 To ArrLines.Count - 1
                            Dim strTest As String() = ArrLines(teller)
                            ' A line with a nonzero slot 6, or a flagged 501 line, is sent from
                            ' slot 5 under Frikort and from slot 6 otherwise. Lines where slots 5
                            ' and 6 are both zero produce no takst.
                            If BNum(strTest(6)) <> 0 Or (strTest(4) = "501" And BNum(strTest(11)) = 10) Then

                                ' When the count is above 1, the unit price is sent with the
                                ' count. As an example, slot 6 at 900 with a count of 3 becomes
                                ' AddTakst(300, "NOK", code, 3).
                                If strTest(8) > 1 Then
                                    If Frikort = True Then
                                        BehandlerKrav.AddTakst(CDbl(strTest(5) / strTest(8)), "NOK", strTest(4), strTest(8))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(strTest(6) / strTest(8)), "NOK", strTest(4), strTest(8))
                                    End If
                                Else
                                    If Frikort = True Then
                                        BehandlerKrav.AddTakst(CDbl(strTest(5)), "NOK", strTest(4), strTest(8))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(strTest(6)), "NOK", strTest(4), strTest(8))
                                    End If
                                End If

                            Else
                                ' Lines with no slot 6 amount fall back to slot 5, and they are
                                ' divided by the count in the same way.
                                If BNum(strTest(5)) <> 0 Then
                                    If strTest(8) > 1 Then
                                        BehandlerKrav.AddTakst(CDbl(strTest(5) / strTest(8)), "NOK", strTest(4), strTest(8))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(strTest(5)), "NOK", strTest(4), strTest(8))
                                    End If
                                End If
                            End If
                            BNum(ReVal)
                        Next

                        ' If no tooth or region was found on any line and the system is IS2022,
                        ' the rows from Region(0) marked "J" are added so that the bill still
                        ' names an area.
                        If ArrReg.Count = 0 Then
                            Select Case InsuranceSystem
                                Case cls_HELFO.OpusNInsuranceSystem.IS2022
                                    ArrRegningLines = Region(0)
                                    For teller = 0 To ArrRegningLines.Count - 1
                                        Dim SelTemp() As String = ArrRegningLines(teller)
                                        If SelTemp(2) = "J" Then
                                            ReDim ArrFlate(3)
                                            ArrFlate(0) = 0
                                            ArrFlate(1) = SelTemp(0)
                                            ArrFlate(2) = SelTemp(1)
                                            ArrFlate(3) = SelTemp(2)
                                            ArrReg.Add(ArrFlate)
                                        End If
                                    Next
                            End Select
                        End If


                        For teller = 0 To ArrReg.Count - 1
                            Select Case InsuranceSystem
                                Case cls_HELFO.OpusNInsuranceSystem.IS2022
                                    Dim SelTemp() As String = ArrReg(teller)
                                    ' For IS2022, a positive tooth value that is not a "J" region
                                    ' row is sent as tooth plus surface. Every other entry is sent
                                    ' with its second and third values, as it came from Region.
                                    If SelTemp(1) > 0 And SelTemp(3) <> "J" Then
                                        BehandlerKrav.AddTann(SelTemp(1) & SelTemp(2), SelTemp(3))
                                    Else
                                        BehandlerKrav.AddTann(SelTemp(1), SelTemp(2))
                                    End If
                                Case Else
                                    ' For other systems, only entries whose second value is
                                    ' positive are sent.
                                    Dim SelTemp() As String = ArrReg(teller)
                                    If SelTemp(1) > 0 Then
                                        BehandlerKrav.AddTann(SelTemp(1) & SelTemp(2), SelTemp(3))
                                    End If
                            End Select

                        Next

                        ' Two StepOut calls follow the takst and tooth entries. The credit path
                        ' uses one after its single target.
                        BehandlerKrav.StepOut()
                        BehandlerKrav.StepOut()
                    End If
                End If
            End If
        Catch ex As Exception
            ' On any exception the caller receives Nothing instead of a partly built builder.
            BehandlerKrav = Nothing
        Finally
            ' These calls run on every exit, including the early credit return, and close all
            ' three recordsets.
            LukkRecordset(objTKassen)
            LukkRecordset(rsTKassen)
            LukkRecordset(objPne)
        End Try

        Return BehandlerKrav

    End Function

End Class
End Namespace
