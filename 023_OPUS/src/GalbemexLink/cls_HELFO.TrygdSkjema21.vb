' Builds the claim part of a BehandlerKrav message for the settlement (TKassen) that one journal
' row belongs to. ADODB recordsets opened on the shared Con connection supply the data in this
' order: the settlement, its patient, then its journal rows. A first pass over the journal rows
' prices each row into a 12-slot string array and collects tooth or jaw entries. A second pass
' turns those arrays into AddTakst and AddTann calls. The handler calls run in a fixed order (bill
' target, paid deductible, patient, StepOut, treatment block, diagnosis, takster, teeth, two
' StepOuts), and the credit path stops after the bill target.
Option Strict Off
Option Explicit On

Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports OPUS.BusinessLogic
Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Fills BehandlerKrav and returns that same handler, or Nothing if any exception escapes. With
    ''' jrID of zero or less, nothing is added and the handler comes back unchanged. _kredit selects
    ''' the short credit-note path, and InsuranceSystem only changes how tooth and jaw entries are
    ''' written.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema21(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal jrID As Integer, PrintRpt As Boolean, InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        Dim RateUseNoOf As Boolean
        ' Indexed by the row counter cR, which starts at 1. It is grown with ReDim Preserve in the
        ' TUFKjort branch once cR passes 30.
        Dim ArrAvvis_ikke_yrkesgr(30) As String
        Dim ArrTotalAmounts(30) As String
        ' Holds the numeric sex code as a string. A code of 0 is replaced by 9 before it is sent.
        Dim patSex As String
        Dim sykemeld As Boolean
        Dim frikortTillegg As Boolean
        Dim TillMaskeinrapportering As Boolean
        Dim FormKode As String
        Dim FormTekst As String
        Dim DirekteOppgjaer As Boolean
        ' Starts as the claim-level refund type from Regningtype. Inside the row loop it is
        ' reassigned per row and restored after the loop.
        Dim TretmentRef As OpusNRefType15
        Dim patRefusjon As Integer
        Dim patNewCustomer As Boolean
        ' Not initialised explicitly, so it starts at the Decimal default of 0. It sums column 5
        ' of every priced row.
        Dim TotalEgenandel As Decimal

        Dim AhTreatmentComments As String = ""
        ' Reused for the lists returned by Flater and Region. Each list element is read as a
        ' string array.
        Dim alJawReg As New ArrayList
        ' Each entry is a 4-element string array: the list index (or "0" for jaw entries), two
        ' values from Flater or Region, and a marker. A marker of "J" identifies a jaw entry when
        ' teeth are written.
        Dim alTotResults As New ArrayList
        ' Rows are 12-slot string arrays. Slot 0 is the row number, 1 the date, 4 the takst id, 5
        ' the honorar, 6 the refusjon, 7 honorar minus refusjon, 8 the use count, and 11 the
        ' Refusjon value kept for takst 501.
        Dim ArrTreatments As New ArrayList
        Dim treatmentDate As String
        Dim strPersonidentifierType As String
        Dim strPersonidentifierValue As String

        Dim sSoskentypeKode As String = Nothing
        Dim sSoskentypeTekst As String = Nothing
        Dim sRefusjonType As String = Nothing
        ' Declared outside the Try so the Finally block can close whichever of them were opened.
        Dim Rs As ADODB.Recordset = Nothing, rsTKasse As ADODB.Recordset = Nothing, rsPatient As ADODB.Recordset = Nothing

        Try
            ' Every query below puts jrID and conId straight into the SQL text. Both are numeric,
            ' so only digits reach the statement.
            If jrID > 0 Then
                ' Get File from database
                Rs = New ADODB.Recordset
                Dim strSQL As String

                Dim cR As Long
                Dim cJ As Long

                Dim dtTreatmentDate As String

                Dim conId As Long

                Dim dtBirthDate As Date

                ' Orthodontic state is taken from the Patient row first. For Bitt claims it may
                ' later be taken from the settlement's RefusjonOrto instead.
                Dim patOrthoRecord As Boolean = False
                Dim patOrthoRefund As Short = 0

                ' Copy contens of current TKassen record into the validation record set (unmapped information for validation is copied here)
                strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
                ' Only Dato and BehDato are read from Journal here. Journal.ID is not in the
                ' select list, so the "ID" read next is the TKassen id, and it later finds all
                ' journal rows of this settlement.
                Rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                ' Check if any records were found
                If Rs.EOF = False Then
                    ' Store the journal row id (JournalRowId)
                    conId = BNum(Rs.Fields("ID").Value)

                    ' Kept as the fallback date in case no journal row of the settlement has a
                    ' BehDato.
                    dtTreatmentDate = EDIDato(Rs.Fields("Dato").Value)
                End If

                'Requesting treatmentdate from TKassen
                LukkRecordset(Rs)
                Rs = New ADODB.Recordset
                ' Takes the latest treatment date across all journal rows of the settlement. If
                ' the first query found no row, conId is still 0 and the query runs against TVRID
                ' = 0.
                strSQL = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & conId & ")"
                Rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If Rs.EOF = False Then
                    ' MAX returns one row with NULL when every BehDato is empty, which is why the
                    ' fallback to the jrID row's Dato is needed.
                    If Not IsDBNull(Rs.Fields("BehDato").Value) Then
                        treatmentDate = Rs.Fields("BehDato").Value
                    Else
                        treatmentDate = dtTreatmentDate
                    End If
                End If

                rsTKasse = New ADODB.Recordset()
                strSQL = "Select * From TKassen Where ID=" & conId

                ' This recordset stays open until the Finally block, because Sykdomslistepunkt,
                ' HPR, PasICD10 and ID are read from it after the journal loop.
                rsTKasse.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If rsTKasse.EOF = False Then
                    ' The credit path sends only the bill target keyed by KredittGuid and steps
                    ' out once. It then returns at once, with no patient, treatment or tooth data;
                    ' the Finally block still closes the recordsets.
                    If _kredit Then
                        ' Enkeltregning
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsTKasse.Fields("KredittGuid").Value), BBoolToStr(_kredit), rsTKasse.Fields("ID").Value, treatmentDate, BStr(rsTKasse.Fields("Merknad").Value))
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    Else
                        ' Vanlig
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsTKasse.Fields("RegningGuid").Value), BBoolToStr(_kredit), rsTKasse.Fields("ID").Value, treatmentDate, BStr(rsTKasse.Fields("Merknad").Value))
                        ' The paid-deductible entry goes in right after the bill target and before
                        ' the patient target. Keep this order when moving calls.
                        BehandlerKrav.AddBetaltEgenandel(False, True)
                        rsPatient = New ADODB.Recordset
                        ' The patient is found through the settlement's PID matched against
                        ' ActorID.
                        rsPatient.Open("Select * From Patient Where ActorID=" & rsTKasse.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If rsPatient.EOF = False Then

                            If rsPatient.Fields("OrthoRecord").Value = True Then
                                patOrthoRecord = True
                                patOrthoRefund = BNum(rsPatient.Fields("OrthoRefund").Value)
                            End If
                            ' BNum's numeric result is stored in a String. With Option Strict Off,
                            ' the comparison with 0 below converts it back to a number.
                            patSex = BNum(rsPatient.Fields("Sex").Value)
                            If patSex = 0 Then
                                patSex = 9 ' Note: 9 ="Ubestemt"
                            End If
                            ' Check if the Patient has DNumber
                            If rsPatient.Fields("HasDNumber").Value <> 0 Then
                                If IsDate(rsPatient.Fields("BirthDate").Value) Then
                                    dtBirthDate = EDIDato(rsPatient.Fields("BirthDate").Value)
                                    If Len(BStr(rsPatient.Fields("PersonalNo").Value)) = 5 Then
                                        strPersonidentifierType = "DNR"
                                        strPersonidentifierValue = BuildDNumber(rsPatient.Fields("BirthDate").Value) & BStr(rsPatient.Fields("PersonalNo").Value)
                                    Else
                                        ' With a valid birth date but a PersonalNo of another
                                        ' length, the type is still sent and the identifier value
                                        ' is left as Nothing.
                                        strPersonidentifierType = "DNR"
                                        strPersonidentifierValue = Nothing
                                    End If
                                Else
                                    ' Assigning Nothing to a Date gives Date.MinValue, and that is
                                    ' what AddPatientTarget receives when BirthDate is not a valid
                                    ' date.
                                    dtBirthDate = Nothing
                                    strPersonidentifierType = Nothing
                                    strPersonidentifierValue = Nothing
                                End If
                            Else
                                If IsDate(rsPatient.Fields("BirthDate").Value) Then
                                    dtBirthDate = EDIDato(rsPatient.Fields("BirthDate").Value)
                                    If Len(BStr(rsPatient.Fields("PersonalNo").Value)) = 5 Then
                                        strPersonidentifierType = "FNR"
                                        ' Example: BirthDate 1990-05-01 and PersonalNo "12345"
                                        ' produce "010590" & "12345" = "01059012345".
                                        strPersonidentifierValue = Format(rsPatient.Fields("BirthDate").Value, "ddMMyy") & BStr(rsPatient.Fields("PersonalNo").Value)
                                    Else
                                        strPersonidentifierType = "FNR"
                                        strPersonidentifierValue = Nothing
                                    End If
                                Else
                                    dtBirthDate = Nothing
                                    strPersonidentifierType = Nothing
                                    strPersonidentifierValue = Nothing
                                End If
                            End If

                            ' Names are trimmed with LTStrTrim. Country, coding and version codes
                            ' are passed as fixed literals.
                            BehandlerKrav.AddPatientTarget(LTStrTrim(rsPatient.Fields("LastName").Value), Nothing, LTStrTrim(rsPatient.Fields("FirstName").Value), patSex, "NO", strPersonidentifierValue, strPersonidentifierType, "8116", dtBirthDate, "1", Nothing)
                        Else
                            ' With no matching Patient row, a fixed placeholder patient is written
                            ' so the message still has a patient section.
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
                        End If

                        ' Steps back out of the patient section before the treatment block is
                        ' built.
                        BehandlerKrav.StepOut()
                        '******************** Add reimbursement received
                        If rsTKasse.Fields("Regningtype").Value = 5 Then
                            sRefusjonType = "K"
                        ElseIf rsTKasse.Fields("Regningtype").Value = 4 Then
                            sRefusjonType = "Y"
                        End If
                        If IsDate(rsTKasse.Fields("PasFrikortDato").Value) Then
                            sRefusjonType = "F"
                        End If

                        ' Sibling discount comes from the patient's orthodontic refund code 4 or
                        ' 5. It can also be set further down from the settlement's RefusjonOrto.
                        If patOrthoRecord AndAlso (patOrthoRefund = 4 Or patOrthoRefund = 5) Then
                            sSoskentypeKode = "S"
                            sSoskentypeTekst = "Søskenmoderasjon"
                        End If

                        ' If BehForm is NULL, FormKode and FormTekst stay Nothing and are passed
                        ' to AddBehandlingTarget as such.
                        If Not IsDBNull(rsTKasse.Fields("BehForm").Value) Then
                            FormKode = Trim(BStr(rsTKasse.Fields("BehForm").Value))
                            FormTekst = GetBehFormTekstFraKode(FormKode)
                        End If

                        LukkRecordset(Rs)
                        Rs = New ADODB.Recordset
                        ' Same join as the first query, but without BehDato. It is reopened to
                        ' read the claim-level flags that decide how every journal row is priced.
                        strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
                        Rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        ' Check if any records were found
                        If Rs.EOF = False Then

                            ' Store the journal row id (JournalRowId)
                            conId = BNum(Rs.Fields("ID").Value)

                            patNewCustomer = Rs.Fields("NyPasient").Value

                            ' frikortTillegg is true when PasFrikortDato has any text. It steers
                            ' most of the amount branches below and whether AddTakst uses column 5
                            ' or column 6.
                            If BStr(Rs.Fields("PasFrikortDato").Value) <> "" Then
                                frikortTillegg = True
                            End If

                            ' DirekteOppgjaer chooses between FKHon, the updated amount, and
                            ' FKHon1, the amount from before the update, throughout the row
                            ' pricing.
                            DirekteOppgjaer = Rs.Fields("DirekteOppgjor").Value
                            AhTreatmentComments = NoRefTypeLangTekst09(BNum(Rs.Fields("Regningtype").Value))
                            sykemeld = Rs.Fields("Rettighet").Value
                            TretmentRef = BNum(Rs.Fields("Regningtype").Value)
                            patRefusjon = BNum(Rs.Fields("RefusjonOrto").Value)
                            ' For Bitt claims, a positive RefusjonOrto on the settlement marks the
                            ' claim as orthodontic even when the Patient row did not. A value of 4
                            ' or 5 replaces the refund code and sets the sibling discount.
                            If TretmentRef = OpusNRefType15.Bitt Then
                                If Not patOrthoRecord And patRefusjon > 0 Then
                                    patOrthoRecord = True
                                    patOrthoRefund = patRefusjon
                                    If patOrthoRefund = 4 Or patOrthoRefund = 5 Then
                                        sSoskentypeKode = "S"
                                        sSoskentypeTekst = "Søskenmoderasjon"
                                    End If
                                End If
                                If patOrthoRecord = True Then
                                    If patOrthoRefund <> 4 Or patOrthoRefund <> 5 Then
                                        If patRefusjon = 4 Or patRefusjon = 5 Then
                                            patOrthoRefund = patRefusjon
                                            If patOrthoRefund = 4 Or patOrthoRefund = 5 Then
                                                sSoskentypeKode = "S"
                                                sSoskentypeTekst = "Søskenmoderasjon"
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' Non-Bitt claims clear the orthodontic state. Any sibling
                                ' discount code already set from the Patient row is kept.
                                patOrthoRecord = False
                                patOrthoRefund = 0
                            End If
                            If TretmentRef = OpusNRefType15.Bitt Then
                                ' Appends the percentage from SettRefProsent. Example: a comment
                                ' text T becomes "T - 80%" when SettRefProsent returns 80.
                                AhTreatmentComments = AhTreatmentComments & " - " & SettRefProsent(BNum(Rs.Fields("RefusjonOrto").Value)) & "%"
                            End If
                            TillMaskeinrapportering = Rs.Fields("DirekteGiro").Value
                        End If

                        ' Copy contents of the important information into second temporary (separated) validation record set
                        LukkRecordset(Rs)
                        Rs = New ADODB.Recordset

                        ' Loads every journal row of the settlement except those with the three
                        ' excluded Kode values. Each remaining row becomes one entry in
                        ' ArrTreatments.
                        strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & conId & " AND Kode NOT IN (32000,32001,22400)"
                        Rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        Dim decHonSum As Decimal = 0
                        Dim decEline_honorarSum As Decimal = 0
                        'Variable for total amount
                        Dim total_amount As Double = 0

                        ' Row numbers written into slot 0 start at 1. cR is reused later as a
                        ' 0-based loop index.
                        cR = 1
                        Dim aTreatmentRow(11) As String, aArray As String(), aTotArray(2) As String, aNew As String()
                        ' Saves the claim-level type so the per-row TUFKjort switch does not carry
                        ' over to later rows or to the claim totals.
                        Dim TretmentRefOppgj As OpusNRefType15 = TretmentRef

                        Do While Rs.EOF = False

                            ' A fresh array is needed on every pass, because ArrTreatments stores
                            ' a reference to it. Without the ReDim, all stored rows would point to
                            ' the last row's values.
                            ReDim aTreatmentRow(11)

                            ' A row with Refusjon 75 or above is priced as TUFKjort. The next row
                            ' and the sums after the loop use the claim's type again.
                            If BNum(Rs.Fields("Refusjon").Value) >= 75 Then
                                TretmentRef = OpusNRefType15.TUFKjort
                            Else
                                TretmentRef = TretmentRefOppgj
                            End If

                            'Patient treatment row number, aligned with the primary key from the Journal table (starting with 1)
                            aTreatmentRow(0) = CStr(cR)

                            ' Treatment date
                            If Not IsDBNull(Rs.Fields("BehDato").Value) Then
                                ' BehDato is preferred, and Dato is used only when the row has no
                                ' BehDato.
                                aTreatmentRow(1) = Format(BStr(Rs.Fields("BehDato").Value), "Short Date")
                            Else
                                aTreatmentRow(1) = Format(BStr(Rs.Fields("Dato").Value), "Short Date")
                            End If

                            ' Add jaw region information from the tooth and surfaces of the journal row,
                            ' otherwise from the Jaw field
                            If BNum(Rs.Fields("Tann").Value) > 0 Then
                                ' A row with a positive tooth number takes its entries from
                                ' Flater, and Jaw is then ignored. Only one of the two sources
                                ' feeds alTotResults for a given row.
                                alJawReg = Flater(Rs.Fields("Tann").Value, Rs.Fields("FL1").Value, Rs.Fields("FL2").Value, Rs.Fields("FL3").Value, Rs.Fields("FL4").Value, Rs.Fields("FL5").Value, 0, 0)

                                For cJ = 0 To alJawReg.Count - 1

                                    aArray = alJawReg(cJ)

                                    ' Only Flater entries whose first element is positive are
                                    ' kept. The Flater list index is stored in front of the three
                                    ' values.
                                    If aArray(0) > 0 Then
                                        ' ReDim creates a new 4-slot array for each stored entry.
                                        ' Reusing one array would make every list item share the
                                        ' same contents.
                                        ReDim aTotArray(3)
                                        aTotArray(0) = CStr(cJ)
                                        aTotArray(1) = aArray(0)
                                        aTotArray(2) = aArray(1)
                                        aTotArray(3) = aArray(2)
                                        alTotResults.Add(aTotArray)
                                    End If

                                Next cJ

                            ElseIf Not IsDBNull(Rs.Fields("Jaw").Value) AndAlso
                                    IsNumeric(Rs.Fields("Jaw").Value) Then

                                ' Jaw is used only when it is numeric. Of the Region results, only
                                ' entries marked "J" are kept, each stored with index "0".
                                alJawReg = Region(CInt(Rs.Fields("Jaw").Value))

                                For cJ = 0 To alJawReg.Count - 1

                                    aArray = alJawReg(cJ)

                                    If aArray(2) = "J" Then
                                        ReDim aTotArray(3)
                                        aTotArray(0) = CStr(0)
                                        aTotArray(1) = aArray(0)
                                        aTotArray(2) = aArray(1)
                                        aTotArray(3) = aArray(2)
                                        alTotResults.Add(aTotArray)
                                    End If

                                Next cJ
                            End If

                            ' Get the takst id of the journal row
                            aTreatmentRow(4) = BStr(Rs.Fields("TakstIDRef").Value)

                            ' Calculate the correct number of times the treatment or procedure have been used
                            RateUseNoOf = RateUsesNoOf(BNum(Rs.Fields("Kode").Value))
                            ' The count comes from CodeX only when RateUsesNoOf allows counts for
                            ' this Kode and CodeX is above 1. Example: CodeX 3 gives "3", while
                            ' CodeX 3 on a code without counts gives "1".
                            If RateUseNoOf = True And BNum((Rs.Fields("CodeX").Value)) > 1 Then
                                aTreatmentRow(8) = (Rs.Fields("CodeX").Value)
                            Else
                                aTreatmentRow(8) = CStr(1)
                            End If

                            ' Determine honorar and Refusjon types for the current journal row
                            If TretmentRef = OpusNRefType15.Bitt Then
                                If DirekteOppgjaer Then
                                    ' The Fk Honorar has been updated and needs to be read from the correct fk-honorar field
                                    aTreatmentRow(5) = BNum(Rs.Fields("FKHon").Value)
                                Else
                                    'Get HonFra amount when the journal is reimbursed before honorars are updated
                                    aTreatmentRow(5) = BNum(Rs.Fields("FKHon1").Value)
                                End If
                            ElseIf TretmentRef = OpusNRefType15.BittF And patRefusjon = 100 Then
                                ' When treatment is full reimbursed, there is no need to distinguish
                                ' between the two Fk Honorars, the fk-honorar is used
                                If DirekteOppgjaer Then
                                    ' The Fk Honorar has been updated and needs to be read from the correct fk-honorar field
                                    aTreatmentRow(5) = BNum(Rs.Fields("FKHon").Value)
                                Else
                                    'Get HonFra amount when the journal is reimbursed before honorars are updated
                                    aTreatmentRow(5) = BNum(Rs.Fields("FKHon1").Value)
                                End If
                            ElseIf (TretmentRef = OpusNRefType15.BittF) And Not (patRefusjon = 100) Then
                                ' BittF below 100 % takes FKHon2 as the honorar and computes the
                                ' refusjon from the frikort and direct-settlement flags.
                                aTreatmentRow(5) = BNum(Rs.Fields("FKHon2").Value)

                                If DirekteOppgjaer Then
                                    If frikortTillegg Then
                                        ' With a frikort and a FKHon2 of at least RefHon, the
                                        ' refusjon is RefHon times the count, halved for Ref50.
                                        ' Example: RefHon 200, count 2 and Ref50 give 200.
                                        If BNum(aTreatmentRow(5)) < BNum(Rs.Fields("RefHon").Value) Then

                                            If Rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                aTreatmentRow(6) = BNum(Rs.Fields("FKHon").Value)
                                            Else
                                                aTreatmentRow(6) = BNum(Rs.Fields("FKHon").Value)
                                            End If
                                        Else

                                            If Rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                aTreatmentRow(6) = (BNum(Rs.Fields("RefHon").Value) * BNum(aTreatmentRow(8))) / 2
                                            Else
                                                aTreatmentRow(6) = BNum(Rs.Fields("RefHon").Value) * BNum(aTreatmentRow(8))
                                            End If

                                        End If
                                    Else
                                        aTreatmentRow(6) = BNum(Rs.Fields("FKHon").Value)
                                    End If
                                Else
                                    aTreatmentRow(6) = BNum(Rs.Fields("FKHon1").Value)
                                End If
                            Else

                                Select Case TretmentRef
                                    Case OpusNRefType15.PerioB,
                                            OpusNRefType15.Svulst,
                                            OpusNRefType15.Infeksjon,
                                            OpusNRefType15.Attrisjon,
                                            OpusNRefType15.Hypo,
                                            OpusNRefType15.Allergi,
                                            OpusNRefType15.TannskadeA,
                                            OpusNRefType15.RøntgenLege

                                        If Rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' This subtracts FKHon2 rounded to even from FKHon2,
                                            ' leaving only the rounding difference. Example: 122.5
                                            ' rounds to 122, giving 0.5; 123.5 rounds to 124,
                                            ' giving -0.5.
                                            aTreatmentRow(7) = BNum(Rs.Fields("FKHon2").Value) - System.Convert.ToDouble(Decimal.Round(CDec(BNum(Rs.Fields("FKHon2").Value)), MidpointRounding.ToEven))
                                            aTreatmentRow(5) = BNum(Rs.Fields("FKHon2").Value)

                                        Else
                                            aTreatmentRow(5) = BNum(Rs.Fields("FKHon2").Value)
                                        End If
                                        If DirekteOppgjaer Then
                                            If frikortTillegg Then
                                                If BNum(aTreatmentRow(5)) < BNum(Rs.Fields("RefHon").Value) Then

                                                    If Rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        ' Decimal.Floor drops the fraction of the product.
                                                        ' Example: FKHon 150.6 and count 2 give 301.2, so
                                                        ' 301.
                                                        aTreatmentRow(6) = Decimal.Floor(BNum(Rs.Fields("FKHon").Value) * BNum(aTreatmentRow(8)))
                                                    Else
                                                        aTreatmentRow(6) = BNum(Rs.Fields("FKHon").Value) * BNum(aTreatmentRow(8))
                                                    End If
                                                Else

                                                    If Rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        aTreatmentRow(6) = Decimal.Floor(BNum(Rs.Fields("FKHon2").Value) * BNum(aTreatmentRow(8)))
                                                    Else
                                                        aTreatmentRow(6) = BNum(Rs.Fields("FKHon2").Value) * BNum(aTreatmentRow(8))
                                                    End If
                                                End If
                                            Else
                                                If BNum(aTreatmentRow(5)) < BNum(Rs.Fields("RefHon").Value) Then
                                                    If Rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        ' Half of RefHon times the count, rounded down.
                                                        ' Example: RefHon 175 and count 1 give 87.5, so 87.
                                                        aTreatmentRow(6) = Decimal.Floor(BNum(Rs.Fields("RefHon").Value) * BNum(aTreatmentRow(8)) / 2)
                                                    Else
                                                        aTreatmentRow(6) = BNum(Rs.Fields("FKHon").Value)
                                                    End If
                                                Else

                                                    If Rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        aTreatmentRow(6) = Decimal.Floor(BNum(Rs.Fields("RefHon").Value) * BNum(aTreatmentRow(8)) / 2)
                                                    Else
                                                        aTreatmentRow(6) = BNum(Rs.Fields("RefHon").Value) * BNum(aTreatmentRow(8))
                                                    End If
                                                End If
                                            End If
                                        Else

                                            If Rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                aTreatmentRow(6) = Decimal.Floor(BNum(Rs.Fields("RefHon").Value) * BNum(aTreatmentRow(8)) / 2)
                                            Else
                                                ' Slot 5 is a string here, and under Option Strict
                                                ' Off it is compared to RefHon as a number.
                                                If aTreatmentRow(5) < BNum(Rs.Fields("RefHon").Value) Then
                                                    aTreatmentRow(6) = BNum(Rs.Fields("FKHon1").Value)
                                                Else
                                                    aTreatmentRow(6) = BNum(Rs.Fields("RefHon").Value) * BNum(aTreatmentRow(8))
                                                End If
                                            End If
                                        End If

                                    Case OpusNRefType15.TUFKjort
                                        ' The arrays start with upper bound 30. From row 31 on,
                                        ' each TUFKjort row grows them to exactly cR.
                                        If cR > UBound(ArrTotalAmounts) Then
                                            ReDim Preserve ArrTotalAmounts(cR)
                                            ReDim Preserve ArrAvvis_ikke_yrkesgr(cR)
                                        End If
                                        If DirekteOppgjaer Then
                                            ArrTotalAmounts(cR) = BNum(Rs.Fields("FKHon").Value)
                                            aTreatmentRow(5) = BNum(Rs.Fields("FKHon").Value)
                                        Else
                                            ArrTotalAmounts(cR) = BNum(Rs.Fields("FKHon1").Value)
                                            aTreatmentRow(5) = BNum(Rs.Fields("FKHon1").Value)
                                        End If
                                        ArrAvvis_ikke_yrkesgr(cR) = 0
                                        aTreatmentRow(6) = 0

                                    Case Else
                                        ' Populating Treatment information block for other
                                        aTreatmentRow(5) = Decimal.Round(BNum(Rs.Fields("FKHon2").Value))
                                        If DirekteOppgjaer Then
                                            aTreatmentRow(6) = BNum(Rs.Fields("FKHon").Value)
                                        Else
                                            aTreatmentRow(6) = BNum(Rs.Fields("FKHon1").Value)
                                        End If
                                End Select
                            End If
                            ' Reconciles honorar and refusjon. Example: 500 and 300 give a
                            ' difference of 200. With 300 and 500, the refusjon is capped at 300
                            ' and the difference is 0. For Ref50, 500.4 and 250.6 are rounded
                            ' first, giving 500 - 251 = 249.
                            If BNum(aTreatmentRow(5)) < 0 And BNum(aTreatmentRow(6)) < 0 Then
                                aTreatmentRow(7) = BNum(aTreatmentRow(5)) - (BNum(aTreatmentRow(6)))
                            ElseIf BNum(aTreatmentRow(5)) < BNum(aTreatmentRow(6)) Then
                                aTreatmentRow(6) = BNum(aTreatmentRow(5))
                                aTreatmentRow(7) = 0
                            ElseIf Rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                aTreatmentRow(7) = Decimal.Round(BNum(aTreatmentRow(5))) - Decimal.Round(BNum(aTreatmentRow(6)))
                            Else
                                aTreatmentRow(7) = BNum(aTreatmentRow(5)) - (BNum(aTreatmentRow(6)))
                            End If

                            ' Takst 423 and 504 replace the amounts computed above. For
                            ' refund-eligible types this usually means an 80/20 split of FKHon2:
                            ' FKHon2 1000 gives refusjon 800 and a difference of 200, and PerioB
                            ' gets a difference of 0.
                            If aTreatmentRow(4) = "423" Or aTreatmentRow(4) = "504" Then
                                If IsRefTakst17(TretmentRef) Then
                                    If IsFrikortRef15(TretmentRef, "") Then
                                        ' Set Fri/fki tekst and honorar/refusjon and honorar-refusjon values
                                        If frikortTillegg Then
                                            ' In direct settlement, this zero is overwritten at
                                            ' once by FKHon2. Only the non-direct path keeps a
                                            ' zero honorar.
                                            aTreatmentRow(5) = 0
                                            ' Fk Honorar
                                            If DirekteOppgjaer Then
                                                If TretmentRef = OpusNRefType15.PerioB Then
                                                    aTreatmentRow(7) = 0
                                                Else
                                                    aTreatmentRow(7) = BNum(Rs.Fields("FKHon2").Value) - System.Convert.ToDouble(Decimal.Round(CDec(BNum(Rs.Fields("FKHon2").Value)), MidpointRounding.ToEven))
                                                End If
                                                aTreatmentRow(5) = BNum(Rs.Fields("FKHon2").Value)
                                            Else
                                                aTreatmentRow(6) = BNum(Rs.Fields("FKHon2").Value) / 100 * 80
                                                If TretmentRef = OpusNRefType15.PerioB Then
                                                    aTreatmentRow(7) = 0
                                                Else
                                                    aTreatmentRow(7) = BNum(Rs.Fields("FKHon2").Value) / 100 * 20
                                                End If
                                            End If
                                        Else
                                            aTreatmentRow(5) = 0
                                            ' Fk Honorar
                                            aTreatmentRow(6) = BNum(Rs.Fields("FKHon2").Value) / 100 * 80
                                            If TretmentRef = OpusNRefType15.PerioB Then
                                                aTreatmentRow(7) = 0
                                            Else
                                                aTreatmentRow(7) = BNum(Rs.Fields("FKHon2").Value) / 100 * 20
                                            End If
                                        End If
                                    Else

                                        aTreatmentRow(5) = 0
                                        aTreatmentRow(6) = BNum(Rs.Fields("FKHon2").Value) / 100 * 80
                                        If TretmentRef = OpusNRefType15.PerioB Then
                                            aTreatmentRow(7) = 0
                                        Else
                                            aTreatmentRow(7) = BNum(Rs.Fields("FKHon2").Value) / 100 * 20
                                        End If
                                    End If
                                Else
                                    ' For types that are not refund-eligible, frikort types
                                    ' without frikortTillegg end with empty strings in slots 6 and
                                    ' 7. Non-frikort types end with the honorar alone and zeros
                                    ' for the rest.
                                    If IsFrikortRef15(TretmentRef, "") Then
                                        'honorar/refusjon and honorar-refusjon
                                        If frikortTillegg Then
                                            If TretmentRef = OpusNRefType15.PerioB Then
                                                aTreatmentRow(7) = 0
                                            Else
                                                aTreatmentRow(7) = BNum(Rs.Fields("FKHon2").Value) - System.Convert.ToDouble(Decimal.Round(CDec(BNum(Rs.Fields("FKHon2").Value)), MidpointRounding.ToEven))
                                            End If
                                            aTreatmentRow(5) = BNum(Rs.Fields("FKHon2").Value)
                                        Else
                                            ' Fk Honorar
                                            aTreatmentRow(5) = BNum(Rs.Fields("FKHon").Value)
                                            aTreatmentRow(6) = ""
                                            aTreatmentRow(7) = ""
                                        End If
                                    Else
                                        If DirekteOppgjaer Then
                                            If (TretmentRef = OpusNRefType15.TUF OrElse TretmentRef = OpusNRefType15.TUFKjort) Then
                                                aTreatmentRow(6) = 0
                                                aTreatmentRow(5) = BNum(Rs.Fields("FKHon").Value)
                                            Else
                                                ' Set fields to HonFra and 0 as Honorar and Refusjon respectively
                                                aTreatmentRow(5) = BNum(Rs.Fields("FKHon").Value)
                                                aTreatmentRow(6) = 0
                                            End If
                                        Else
                                            ' Set fields to HonFra and 0 as Honorar and Refusjon respectively
                                            If (TretmentRef = OpusNRefType15.TUF OrElse TretmentRef = OpusNRefType15.TUFKjort) Then
                                                aTreatmentRow(6) = 0
                                                aTreatmentRow(5) = BNum(Rs.Fields("FKHon1").Value)
                                            Else
                                                aTreatmentRow(5) = BNum(Rs.Fields("FKHon1").Value)
                                                aTreatmentRow(6) = 0
                                            End If
                                        End If
                                        aTreatmentRow(7) = 0

                                    End If ' FriFki

                                End If ' Refusjonsberettiget
                            End If '4-Bokstav

                            ' Per-type overrides run after the reconciliation, so they can undo
                            ' the refusjon cap from the block above.
                            Select Case TretmentRef
                                Case OpusNRefType15.SAMK
                                    Select Case aTreatmentRow(4)
                                        Case "705", "706", "707"
                                            aTreatmentRow(7) = 0
                                    End Select
                                ' For PerioB and PerioA, takst 423 is left as it is. Takster 705
                                ' to 707 lose their difference only for PerioA, and every other
                                ' takst loses it only for PerioB.
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                    Select Case aTreatmentRow(4)
                                        Case "423"
                                        Case "705", "706", "707"
                                            If TretmentRef = OpusNRefType15.PerioA Then
                                                aTreatmentRow(7) = 0
                                            End If
                                        Case Else
                                            If TretmentRef <> OpusNRefType15.PerioA Then
                                                aTreatmentRow(7) = 0
                                            End If
                                    End Select
                                    ' Takst 501 with Refusjon 10 stores that value in slot 11. The
                                    ' writing loop then emits a takst line for it even when the
                                    ' refusjon is 0.
                                    If aTreatmentRow(4) = "501" And Rs.Fields("Refusjon").Value = 10 Then
                                        If frikortTillegg Then
                                            aTreatmentRow(5) = BNum(Rs.Fields("FKHon2").Value)
                                            aTreatmentRow(7) = 0
                                            aTreatmentRow(11) = Rs.Fields("Refusjon").Value
                                        Else
                                            aTreatmentRow(5) = 0
                                            aTreatmentRow(6) = 0
                                            aTreatmentRow(7) = 0
                                            aTreatmentRow(11) = Rs.Fields("Refusjon").Value
                                        End If
                                    End If
                                ' For SFC and Atferd, the listed takster take FKHon as the
                                ' refusjon even if it is larger than the honorar in slot 5.
                                Case OpusNRefType15.SFC, OpusNRefType15.Atferd
                                    Select Case aTreatmentRow(4)
                                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                            aTreatmentRow(6) = BNum(Rs.Fields("FKHon").Value)
                                    End Select
                            End Select

                            ' The sums use the per-row type, which may be TUFKjort, rather than
                            ' the claim type.
                            decHonSum = decHonSum + BNum(aTreatmentRow(6))
                            decEline_honorarSum = decEline_honorarSum + BNum(aTreatmentRow(7))
                            TotalEgenandel = TotalEgenandel + BNum(aTreatmentRow(5))
                            ' HonFra for Samk eller Fk-honrar for andre frikort
                            If IsRefTakst17(TretmentRef) Then
                                If frikortTillegg Then
                                    total_amount = total_amount + BNum(aTreatmentRow(5)) ' Honorar
                                Else
                                    If TretmentRef = OpusNRefType15.BittF AndAlso patRefusjon = 100 Then
                                        total_amount = total_amount + BNum(aTreatmentRow(5)) ' Honorar
                                    ElseIf TretmentRef = OpusNRefType15.BittF AndAlso Not patRefusjon = 100 Then
                                        total_amount = total_amount + BNum(aTreatmentRow(6)) ' Honorar
                                    Else
                                        total_amount = total_amount + BNum(aTreatmentRow(6)) ' Refusjon
                                    End If
                                End If
                            Else
                                total_amount = total_amount + BNum(aTreatmentRow(5)) ' Perio Honorar
                            End If

                            ' Example: with a frikort, a non-BittF row with honorar 300 and
                            ' difference 0.5 adds 300.5 in total.
                            If frikortTillegg AndAlso TretmentRef <> OpusNRefType15.BittF Then
                                total_amount = total_amount + BNum(aTreatmentRow(7)) ' Honorar-Refusjon
                            End If

                            ' Store the cleaned treatment row
                            ArrTreatments.Add(aTreatmentRow)
                            cR = cR + 1
                            Rs.MoveNext()

                        Loop

                        LukkRecordset(Rs)
                        Rs = Nothing
                        ' Restores the claim-level type, so the checks below use the claim's type
                        ' and not the last row's possible TUFKjort override.
                        TretmentRef = TretmentRefOppgj
                        ' Behandelte with Flate ikke refusjonsberettiget
                        If IsRefTakst17(TretmentRef) = False Then
                            If TretmentRef = OpusNRefType15.PerioB Then
                                decEline_honorarSum = 0
                            Else
                                decEline_honorarSum = 0 ' Refusjon is not used with refunds
                            End If
                        End If

                        If TretmentRef = OpusNRefType15.PerioB OrElse
                                TretmentRef = OpusNRefType15.SFC OrElse
                                TretmentRef = OpusNRefType15.Atferd OrElse
                                TretmentRef = OpusNRefType15.NarkoseTillegg OrElse
                                TretmentRef = OpusNRefType15.Head OrElse
                                TretmentRef = OpusNRefType15.RøntgenLege Then
                            If TretmentRef = OpusNRefType15.PerioB Then
                                decEline_honorarSum = 0
                            Else
                                decEline_honorarSum = 0 ' Refusjon is not used with refunds
                            End If
                        End If

                        If TretmentRef = OpusNRefType15.BittF Then
                            decEline_honorarSum = 0 ' Refusjon is not used with frikort 100%
                        End If

                        If frikortTillegg Then
                            decEline_honorarSum = 0
                        End If

                        If TretmentRef = OpusNRefType15.PerioB Then
                            decEline_honorarSum = 0
                        End If

                        ' Build and fill the treatment information block
                        BehandlerKrav.AddBehandlingTarget(sRefusjonType, "1", Trim(BStr(rsTKasse.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(rsTKasse.Fields("HPR").Value)), sSoskentypeKode, sSoskentypeTekst, FormKode, FormTekst, decEline_honorarSum, "NOK", total_amount, "NOK")

                        ' Here we add one dignosis only
                        If BStr(rsTKasse.Fields("PasICD10").Value) <> "" Then
                            ' A failing diagnosis only shows a message naming the settlement and,
                            ' when a patient row exists, its customer number and name. The claim
                            ' is still built without the diagnosis.
                            Try
                                BehandlerKrav.AddDiagnose(BStr(rsTKasse.Fields("PasICD10").Value), "7110")
                            Catch ex As Exception
                                OPUS.UI.General.UserMessage.ShowError("Oppgjør " & rsTKasse.Fields("ID").Value & ", pas. " & If(rsPatient.EOF, "", rsPatient.Fields("CustomerNo").Value & " " & rsPatient.Fields("Displayedname").Value) & vbCrLf &
                                        "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & vbCrLf & ex.Message)
                                HasError = False
                            End Try
                        End If

                        ' Now we need the treatments
                        For cR = 0 To (ArrTreatments.Count - 1)

                            ' Second pass over the priced rows. cR now runs from 0 and indexes the
                            ' list, not the row number.
                            aNew = ArrTreatments.Item(CInt(cR))

                            ' A row gives a takst line when its refusjon is non-zero, or for the
                            ' 501/10 case; otherwise it needs a non-zero honorar. Rows where both
                            ' are zero are not sent.
                            If BNum(aNew(6)) <> 0 Or (aNew(4) = "501" And BNum(aNew(11)) = 10) Then

                                ' With a count above 1, the amount is sent as a unit price.
                                ' Example: refusjon 600 and count 3 give AddTakst(200, ..., 3).
                                ' With a frikort, the honorar in slot 5 is divided instead.
                                If aNew(8) > 1 Then

                                    If frikortTillegg Then

                                        ' Frikort tillegg
                                        BehandlerKrav.AddTakst(aNew(5) / aNew(8), "NOK", aNew(4), aNew(8))
                                    Else

                                        ' Honorar/Refusjon
                                        BehandlerKrav.AddTakst(aNew(6) / aNew(8), "NOK", aNew(4), aNew(8))

                                    End If

                                Else

                                    If frikortTillegg Then

                                        ' Frikort tillegg
                                        BehandlerKrav.AddTakst(aNew(5), "NOK", aNew(4), aNew(8))
                                    Else
                                        ' Honorar/Refusjon
                                        BehandlerKrav.AddTakst(aNew(6), "NOK", aNew(4), aNew(8))

                                    End If

                                End If

                            ElseIf BNum(aNew(5)) <> 0 Then
                                If aNew(8) > 1 Then
                                    BehandlerKrav.AddTakst(aNew(5) / aNew(8), "NOK", aNew(4), aNew(8))
                                Else
                                    BehandlerKrav.AddTakst(aNew(5), "NOK", aNew(4), aNew(8))
                                End If
                            End If
                        Next

                        ' When no row gave a tooth or jaw entry, IS2021 claims fall back to the
                        ' "J" entries of Region(0). Other systems send no tooth data in that case.
                        If alTotResults.Count = 0 Then
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2021
                                    alJawReg = Region(0)
                                    For cR = 0 To alJawReg.Count - 1
                                        aArray = alJawReg(cR)
                                        If aArray(2) = "J" Then
                                            ReDim aTotArray(3)
                                            aTotArray(0) = CStr(0)
                                            aTotArray(1) = aArray(0)
                                            aTotArray(2) = aArray(1)
                                            aTotArray(3) = aArray(2)
                                            alTotResults.Add((aTotArray))
                                        End If
                                    Next cR
                            End Select
                        End If

                        'Writing tooth numbers
                        For cR = 0 To (alTotResults.Count - 1)
                            ' IS2021 joins the value and surface for tooth entries and sends jaw
                            ' entries as value and second element. Other systems send only entries
                            ' with a positive value. A non-numeric value would raise a conversion
                            ' error, which the outer Catch turns into a Nothing result.
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2021
                                    Dim tempJawregion As String() = CType(alTotResults(CInt(cR)), String())
                                    If tempJawregion(1) > 0 And tempJawregion(3) <> "J" Then
                                        BehandlerKrav.AddTann(tempJawregion(1) & tempJawregion(2), tempJawregion(3))
                                    Else
                                        BehandlerKrav.AddTann(tempJawregion(1), tempJawregion(2))
                                    End If
                                Case Else
                                    Dim tempJawregion As String() = CType(alTotResults(CInt(cR)), String())
                                    If tempJawregion(1) > 0 Then
                                        BehandlerKrav.AddTann(tempJawregion(1) & tempJawregion(2), tempJawregion(3))
                                    End If
                            End Select
                        Next
                        ' Two StepOut calls end the normal path, while the credit path steps out
                        ' only once after its bill target.
                        BehandlerKrav.StepOut()
                        BehandlerKrav.StepOut()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure discards the handler, so callers receive Nothing and get no hint of
            ' which step failed.
            BehandlerKrav = Nothing
        Finally
            ' Runs on every path, including the early credit return and the exception path, so
            ' each recordset opened above is closed exactly here.
            LukkRecordset(Rs)
            LukkRecordset(rsTKasse)
            LukkRecordset(rsPatient)
        End Try

        Return BehandlerKrav

    End Function

End Class
End Namespace
