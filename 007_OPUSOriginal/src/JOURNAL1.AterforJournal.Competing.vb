' Reverses a journal row by relabelling the original row and inserting a counter-row with negated
' amounts, returning True on success and False when a check or the user stops it. A read-only
' cursor (Journal1Rec) supplies the original values for the checks, and a second, updatable cursor
' (Journal2Rec) on the same query edits that row. The optional reversing row (Rec2) is then added
' and linked through JrRestored. Invoice rows in Betaling may be adjusted along the way. All exits
' pass through the Avslutt and Kvittering1 labels, which close the cursors and discard pending
' edits.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility

Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Business
Imports OPUS.[Global]

Partial Public Module JOURNAL1



    Public Function pAterforJournal(ByVal lngJRID As Integer, ByRef insuranceSystem2008 As Boolean, seClaimMessageID As Long, _
                                    Optional tmpAdoCon As ADODB.Connection = Nothing, Optional reverseClaimMessageID As Integer = -1) As Boolean

        'Added param reverseClaimMessageID. Is needed when rolling back claim messages that are older then registration date

        Dim strSQL As String
        Dim strText As String
        Dim strUtskTekst As String
        Dim intKode As Integer
        Dim Journal1Rec As Recordset
        Dim Journal2Rec As Recordset
        Dim Rec1 As Recordset
        Dim Rec2 As Recordset
        Dim intFaktID As Integer
        Dim dblHon As Double
        Dim boolSettle As Boolean
        Dim strRectify As String
        Dim boolRectify As Boolean

        ' Falls back to the shared AdoCon connection, so every recordset below uses one connection
        ' whether or not the caller supplied one.
        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If

        '**********************************
        '***Orthodonti Kela 2002         ***
        '**********************************
        If OpusLang = 3 Then
            ' This check uses the current objJr row, not the row named by lngJRID. When it
            ' matches, the result of BackEKelaFeeRow is returned and none of the logic below runs.
            If objJr.rs.Fields("Kode").Value = 2501 And objPas.ContactType = -32000 Then
                pAterforJournal = BackEKelaFeeRow(lngJRID)
                Exit Function
            End If
        End If
        '**********************************
        '*** Rutine til å ajourføre Billingperiode og journal
        '***
        If lngJRID > 0 Then
            ' A positive lngJRID selects that one row. Otherwise the row is found by claim
            ' message: InsuranceSystem 200807, Kode 32001 and TVRID equal to seClaimMessageID. If
            ' several rows match, only the first is processed.
            strSQL = "SELECT * FROM Journal WHERE ID = " & lngJRID
        Else
            strSQL = "SELECT * FROM Journal WHERE InsuranceSystem = 200807 AND Kode = " & 32001 & " AND TVRID = " & seClaimMessageID
        End If

        Journal1Rec = New ADODB.Recordset
        Journal1Rec.Open(strSQL, tmpAdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' A missing row counts as success: Avslutt sets the result to True.
        If Journal1Rec.EOF Then
            pAterforJournal = True
            GoTo Avslutt
        End If
        boolSettle = False
        Dim StrTakstText As String

        If OpusLang = 1 Then
            ' For OpusLang 1, a row with a nonzero TVRID belongs to a claim message. It can only
            ' be reversed directly when TVRBasTV returns True for its TakstID, Dato and Fordeling.
            If Not IsDBNull(Journal1Rec.Fields("TVRID").Value) And Journal1Rec.Fields("TVRID").Value.ToString <> "0" Then
                If TVRBasTV(CInt(IkkeNullTall(Journal1Rec.Fields("TakstID").Value)), CDate(Journal1Rec.Fields("Dato").Value), IkkeNull(Journal1Rec.Fields("Fordeling").Value)) = False Then
                    ' The prompt shows pubCID * 6. The reversal goes ahead only if the user types
                    ' that number multiplied by today's OLE Automation date value. For example,
                    ' pubCID 10 shows 60, and on a day whose OADate is 40000 the required input is
                    ' 2400000.
                    StrTakstText = InputBox("Journalraden ingår i en ersättningsbegäran. För att kunna återföra journalraden måste du först återföra ersättningsbegäran. " & vbNewLine & vbNewLine & _
                                            "Endast i specifika fall behöver journalraden återföras separat, kontakta då Opussupport för att gå vidare." & vbNewLine & vbNewLine & _
                                            LoadResString(5633) & ": " & Val(CStr(pubCID)) * 6)
                    ' An empty answer (for example, Cancel) or any other number leaves through
                    ' Kvittering1 with False. Nothing has been edited yet at this point.
                    If StrTakstText <> "" Then
                        If IsNumeric(StrTakstText) AndAlso CDbl(StrTakstText) = Val(CStr(pubCID)) * 6 * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
                        Else
                            pAterforJournal = False
                            GoTo Kvittering1
                        End If
                    Else
                        pAterforJournal = False
                        GoTo Kvittering1
                    End If
                End If
            Else
                ' This branch handles rows without a claim-message TVRID. A row with an AID and
                ' Kode 24300 is refused with the same message.
                If Not IsDBNull(Journal1Rec.Fields("AID").Value) Then
                    If IkkeNullTall(Journal1Rec.Fields("Kode").Value) = 24300 Then
                        UserMessage.ShowInformation("Journalraden ingår i en ersättningsbegäran. För att kunna återföra journalraden måste du först återföra ersättningsbegäran.")
                        pAterforJournal = False
                        GoTo Kvittering1
                    End If
                End If
                ' Counts treatment rows that point to this journal row, belong to one of the
                ' patient's claim messages with a nonzero Preassessmentclaimstatus, and have
                ' SubmitResult other than 'D'. Any hit blocks the reversal. No result is assigned,
                ' so the function returns its default False.
                If modODBC.sqlGet("SELECT Count(seclaimmessagetreatmentsID) FROM seclaimmessagetreatments WHERE seclaimmessage_ID IN " & _
                                  "(select seclaimmessageID from seclaimmessage where not Preassessmentclaimstatus is null and Preassessmentclaimstatus <> 0 " & _
                                  "AND patientActor_ID = " & Journal1Rec.Fields("PID").Value & ")" & _
                                  " AND Record_ID = " & Journal1Rec.Fields("ID").Value & _
                                  " AND SubmitResult <> 'D'", True, Nothing) > 0 Then
                    UserMessage.ShowInformation("Det går inte att återföra en journalrad som ingår i en förhandsprövning." & vbNewLine & _
                                     "Ta bort eller återför förhandsprövningen först.")
                    GoTo Kvittering1
                Else
                    ' With no blocking pre-assessment, leftover 'D' treatment rows for this
                    ' journal row are deleted before the reversal. That delete is already executed
                    ' and is not undone by a later early exit.
                    If modODBC.sqlGet("SELECT Count(seclaimmessagetreatmentsID) FROM seclaimmessagetreatments WHERE Record_ID = " & Journal1Rec.Fields("ID").Value & _
                                  " AND SubmitResult = 'D'", True, Nothing) > 0 Then
                        'Have data from pre assessment decission letter
                        sqlExecute("DELETE FROM SeClaimMessageTreatments WHERE Record_ID = " & Journal1Rec.Fields("ID").Value & _
                                   " AND SubmitResult = 'D'")

                    End If

                End If
            End If
        End If
AterforRad:
        Journal2Rec = New ADODB.Recordset
        ' The same query is reopened with a dynamic, optimistic cursor so this row can be edited.
        ' Journal1Rec keeps the unedited values, such as the original Tekst used at 290.
        Journal2Rec.Open(strSQL, tmpAdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Journal2Rec.EOF Then
            GoTo Avslutt
        End If
        ' A reversed row loses its signature: the sign date and the signer column are cleared
        ' together.
        If Not IsDBNull(Journal2Rec.Fields("SignDato").Value) Then
            Journal2Rec.Fields("SignDato").Value = DBNull.Value
            Journal2Rec.Fields("sBID").Value = DBNull.Value
        End If
        strText = CStr(IkkeNull(Journal2Rec.Fields("Tekst").Value))

        ' The print text defaults to Tekst when UtskTekst is null. It becomes the base of the
        ' counter-row's UtskTekst at 352.
        If IsDBNull(Journal2Rec.Fields("UtskTekst").Value) Then
            strUtskTekst = CStr(Journal2Rec.Fields("Tekst").Value)
        Else
            strUtskTekst = CStr(IkkeNull(Journal2Rec.Fields("UtskTekst").Value))
        End If
        intKode = CInt(IkkeNullTall(Journal2Rec.Fields("Kode").Value))
        intFaktID = CInt(IkkeNullTall(Journal2Rec.Fields("FaktID").Value))
        dblHon = IkkeNullTall(Journal2Rec.Fields("Hon").Value)
        If dblHon = 0 Then
            ' For a zero-amount row, the counter-row's settled flag starts as the original row's
            ' Fakturert. Later branches may override it.
            boolSettle = (IkkeNullTall(Journal1Rec.Fields("Fakturert").Value) <> 0)
        End If
        Dim RefTBID As Integer
        ' For Kode 27000 rows that reference a periodontal record, answering No to the question
        ' rolls back that record's status. Yes leaves it unchanged.
        If intKode = 27000 Then
            RefTBID = IkkeNullInteger(Journal2Rec.Fields("RefTBID").Value)
            If RefTBID > 0 Then
                If (UserMessage.ShowQuestionNoYes(LoadResString("strRectifyQuestionPeriodontal"), MessageBoxDefaultButton.Button1) = DialogResult.No) Then
                    SetStatusPerio(RefTBID, clsPerio.EnumStatusType.opStatusRollback)
                End If
            End If
        End If

        ' For Kode 3200 rows linked to an invoice, the invoice reminder state is unwound in
        ' Betaling.
        If Journal2Rec.Fields("Kode").Value = 3200 And Not IsDBNull(Journal2Rec.Fields("FaktID").Value) Then
            Rec1 = New ADODB.Recordset
            Rec1.Open("SELECT Forfall, PurreStatus, RestBel, Betalt, Bel, NestePurring, Purr1Dto, Purr2Dto, Purr3Dto FROM Betaling WHERE ID = " & _
                    Journal2Rec.Fields("FaktID").Value, tmpAdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Rec1.EOF = False Then
                ' When the invoice is at reminder level 1, 2 or 3, the row's text must carry the
                ' marker for that same level. The marker is either the level's resource text or
                ' "(1)", "(2)" or "(3)". This means only a row matching the invoice's current
                ' level can be reversed. Any other row is refused with message 298.
                If Rec1.Fields("PurreStatus").Value <> 0 Then
                    strRectify = CStr(Journal2Rec.Fields("Tekst").Value)
                    Select Case Rec1.Fields("PurreStatus").Value
                        Case 1
                            If strRectify.Contains(Trim(LoadResString(4436))) Or strRectify.Contains("(1)") Then
                                boolRectify = True
                            End If
                        Case 2
                            If strRectify.Contains(Trim(LoadResString(4437))) Or strRectify.Contains("(2)") Then
                                boolRectify = True
                            End If
                            ' When OpusLang is 1 and objNet.Utg1 is 6, level 2 also accepts
                            ' resource text 2725.
                            If OpusLang = 1 And objNet.Utg1 = 6 Then
                                If strRectify.Contains(Trim(LoadResString(2725))) Then
                                    boolRectify = True
                                End If
                            End If
                        Case 3
                            If strRectify.Contains(Trim(LoadResString(4438))) Or strRectify.Contains("(3)") Then
                                boolRectify = True
                            End If
                    End Select
                    If Not boolRectify Then
                        Rec1.Close()
                        Rec1 = Nothing
                        UserMessage.ShowInformation(LoadResString(298))
                        pAterforJournal = False
                        ' Rec1 is closed here because Kvittering1 only cleans up the journal
                        ' cursors. Any SignDato change already made on Journal2Rec is cancelled
                        ' there.
                        GoTo Kvittering1
                    End If
                End If
                If Journal2Rec.Fields("Kode").Value = 3200 Then
                    ' Lowers the reminder level by one and subtracts the row's Hon from RestBel.
                    ' For a non-negative invoice, RestBel is reduced only when it is at least Hon
                    ' or is zero; for example, RestBel 150 and Hon 50 gives 100. A negative
                    ' invoice uses the mirrored test. Betalt is reset to 0 when the remaining
                    ' balance reaches zero or passes it.
                    If Rec1.Fields("PurreStatus").Value > 0 Then
                        Rec1.Fields("PurreStatus").Value = Rec1.Fields("PurreStatus").Value - 1
                    End If
                    If Rec1.Fields("Bel").Value >= 0 Then
                        If Rec1.Fields("RestBel").Value >= Journal2Rec.Fields("Hon").Value Or Rec1.Fields("RestBel").Value = 0 Then
                            Rec1.Fields("RestBel").Value = Rec1.Fields("RestBel").Value - Journal2Rec.Fields("Hon").Value
                        End If
                        If Rec1.Fields("RestBel").Value <= 0 Then
                            Rec1.Fields("Betalt").Value = 0
                        End If
                    Else
                        If Rec1.Fields("RestBel").Value <= Journal2Rec.Fields("Hon").Value Or Rec1.Fields("RestBel").Value = 0 Then
                            Rec1.Fields("RestBel").Value = Rec1.Fields("RestBel").Value - Journal2Rec.Fields("Hon").Value
                        End If
                        If Rec1.Fields("RestBel").Value >= 0 Then
                            Rec1.Fields("Betalt").Value = 0
                        End If
                    End If
                    ' Clears the date of the level just removed and recomputes the next reminder
                    ' date from the level now current. For example, going from 2 to 1 clears
                    ' Purr2Dto and sets NestePurring to Purr1Dto plus DaysReminder plus
                    ' DgPurr1TilPurr2 days.
                    Select Case Rec1.Fields("PurreStatus").Value
                        Case 0
                            Rec1.Fields("Purr1Dto").Value = DBNull.Value
                            Rec1.Fields("NestePurring").Value = VB6.Format(DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1, CDate(Rec1.Fields("Forfall").Value)), "Short date")
                        Case 1
                            Rec1.Fields("Purr2Dto").Value = DBNull.Value
                            Rec1.Fields("NestePurring").Value = VB6.Format(DateAdd(DateInterval.Day, objWkr.DaysReminder + objWkr.DgPurr1TilPurr2, CDate(Rec1.Fields("Purr1Dto").Value)), "Short date")
                        Case 2
                            Rec1.Fields("Purr3Dto").Value = DBNull.Value
                            Rec1.Fields("NestePurring").Value = VB6.Format(DateAdd(DateInterval.Day, objWkr.DgTilInkasso + objWkr.DaysReminder, CDate(Rec1.Fields("Purr2Dto").Value)), "Short date")
                    End Select
                    ' The counter-row is marked settled unless the invoice has NoX above 0 and PL
                    ' set. In that case it stays unsettled.
                    boolSettle = True

                    Rec2 = New ADODB.Recordset
                    Rec2.Open("SELECT NoX, PL FROM Betaling WHERE ID = " & Journal2Rec.Fields("FaktID").Value, tmpAdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    If Rec2.EOF = False Then
                        If IkkeNullTall(Rec2.Fields("NoX").Value) > 0 Then
                            If Rec2.Fields("PL").Value = True Then

                                boolSettle = False

                            End If
                        End If
                    End If
                    Rec2.Close()
                    Rec2 = Nothing
                End If
                ' Saves the reminder changes on the static, optimistic Betaling cursor.
                Rec1.Update()
            End If
            Rec1.Close()
            Rec1 = Nothing
        End If
        ' For OpusLang 0, codes 32000 and 32001 reduce the linked invoice's RestBel by Hon using
        ' the same sign rules as above, without the zero case. A row with no invoice is simply
        ' marked Fakturert on the original.
        If OpusLang = 0 And (intKode = 32001 Or intKode = 32000) Then
            If intFaktID > 0 Then
                Rec1 = New ADODB.Recordset
                Rec1.Open("SELECT Bel, RestBel, Betalt FROM Betaling WHERE ID = " & Journal2Rec.Fields("FaktID").Value, tmpAdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Rec1.EOF = False Then
                    If Rec1.Fields("Bel").Value >= 0 Then
                        If Rec1.Fields("RestBel").Value >= Journal2Rec.Fields("Hon").Value Then
                            Rec1.Fields("RestBel").Value = Rec1.Fields("RestBel").Value - Journal2Rec.Fields("Hon").Value
                        End If
                        If Rec1.Fields("RestBel").Value <= 0 Then
                            Rec1.Fields("Betalt").Value = 0
                        End If
                        Rec1.Update()
                    Else
                        If Rec1.Fields("RestBel").Value <= Journal2Rec.Fields("Hon").Value Then
                            Rec1.Fields("RestBel").Value = Rec1.Fields("RestBel").Value - Journal2Rec.Fields("Hon").Value
                        End If
                        If Rec1.Fields("RestBel").Value >= 0 Then
                            Rec1.Fields("Betalt").Value = 0
                        End If
                        Rec1.Update()
                    End If
                End If
                Rec1.Close()
                Rec1 = Nothing
            Else
                Journal2Rec.Fields("Fakturert").Value = True
            End If
        End If
        ' Relabels the original row's Kode. The first code list becomes 24100 and forces the
        ' counter-row to settled. The last list becomes 24100 without that. The other listed
        ' codes, and all unlisted ones, keep their code. Later Select blocks read this changed
        ' Kode, not intKode.
        Select Case Journal2Rec.Fields("Kode").Value
            Case 20000, 20100, 20200, 20300, 20400, 20450, 20460, 20500, 20600, 20700, 20800, 20900, 20950, 21100, 21200, 21300, 21400
                Journal2Rec.Fields("Kode").Value = 24100
                boolSettle = True
            Case 27500, 2500, 3200, 25200, 2600, 3000, 3001, 2700
            Case 3400
            Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
            Case 22100, 22150, 29392, 32100, 32101, 32102, 32103, 32104, 22800, 22801, 22802, 22803, 22805, 22806, 22850
                Journal2Rec.Fields("Kode").Value = 24100
            Case Else
        End Select

        ' Claim codes override the relabel. OpusLang 0 and 4 keep the original code. OpusLang 1
        ' moves 32000, 32001 and 32005 to 32010.
        If (OpusLang = 0 Or OpusLang = 4) _
            And (intKode = 32001 Or intKode = 32000) Then

            Journal2Rec.Fields("Kode").Value = intKode

        ElseIf (OpusLang = 1 And (intKode = 32001 Or intKode = 32000 Or intKode = 32005)) Then

            Journal2Rec.Fields("Kode").Value = 32010

            ' The ByRef insuranceSystem2008 flag tells the caller the row belonged to
            ' InsuranceSystem 200807. Other insurance systems are marked billed and settled
            ' instead.
            If Journal2Rec.Fields("InsuranceSystem").Value = 200807 Then
                insuranceSystem2008 = True
            Else
                Journal2Rec.Fields("Fakturert").Value = True
                boolSettle = True
            End If
        End If

        ' Codes 11000 to 11006 keep their text with the resource 356 label and today's date
        ' appended. Every other row gets that label, today's date and the original text from
        ' Journal1Rec as a prefix. Both forms are cut to 5000 characters.
        Select Case Journal2Rec.Fields("Kode").Value
            Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
                strRectify = CStr(Journal2Rec.Fields("Tekst").Value & " (" & LoadResString(356) & " " & Format(Now, "Short Date") & ")")
            Case Else
                strRectify = CStr(LoadResString(356) & " " & Today & ": " & Journal1Rec.Fields("Tekst").Value)
        End Select
        If Len(strRectify) > 5000 Then
            strRectify = Left(strRectify, 5000)
        End If
        Journal2Rec.Fields("Tekst").Value = strRectify
        ' OrgKode keeps the code the row had before the relabel above.
        Journal2Rec.Fields("OrgKode").Value = intKode
        If OpusLang = 0 Then
            ' For OpusLang 0, InsuranceSystem is rewritten through BNum from the unedited value in
            ' Journal1Rec.
            Journal2Rec.Fields("InsuranceSystem").Value = BNum(Journal1Rec.Fields("InsuranceSystem").Value)
        End If
        ' Saves the original row's changes before any counter-row is created.
        Journal2Rec.Update()

        ' These codes are the same list relabelled at 264. They are only relabelled; no
        ' counter-row or JrRestored link is created, and the function ends with True.
        If intKode = 22100 Or intKode = 22150 Or intKode = 29392 Or intKode = 32100 Or intKode = 32101 Or intKode = 32102 Or intKode = 32103 Or intKode = 32104 Or intKode = 22800 Or intKode = 22801 Or intKode = 22802 Or intKode = 22803 Or intKode = 22805 Or intKode = 22806 Or intKode = 22850 Then
            GoTo Avslutt
        End If
        Rec2 = New ADODB.Recordset
        ' A condition that matches nothing opens an empty, updatable recordset with the Journal
        ' table's columns, used only to add the counter-row.
        Rec2.Open("SELECT * FROM Journal WHERE 0 = 1", tmpAdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Rec2.AddNew()
        ' When objNet.Utg1 is 4, the counter-row is booked to pubWID rather than to the original
        ' row's BID.
        If objNet.Utg1 = 4 Then
            Rec2.Fields("BID").Value = pubWID
        Else
            Rec2.Fields("BID").Value = Journal2Rec.Fields("BID").Value
        End If
        If objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.Student Then
            Rec2.Fields("StudentActor_ID").Value = Journal2Rec.Fields("StudentActor_ID").Value
        End If
        Rec2.Fields("PID").Value = Journal2Rec.Fields("PID").Value
        Rec2.Fields("RID").Value = Journal2Rec.Fields("RID").Value
        Rec2.Fields("User_ID").Value = OpusGlobal.Instance().ActiveUser.UserID.ToString
        Rec2.Fields("OrgKode").Value = intKode
        Rec2.Fields("CodeY").Value = Journal2Rec.Fields("CodeY").Value
        ' Uses the possibly relabelled Kode. The listed codes are copied, with invoice 3200 and
        ' 2600 rows keeping their FaktID and 25200 its MvaSats. Codes 11000 to 11006 force CodeY
        ' to 1. Anything else, including rows relabelled to 24100, becomes 24100.
        Select Case Journal2Rec.Fields("Kode").Value
            Case 27500, 2500, 3000, 3001, 2700
                Rec2.Fields("Kode").Value = Journal2Rec.Fields("Kode").Value
            Case 3400
                Rec2.Fields("Kode").Value = Journal2Rec.Fields("Kode").Value
            Case 3200, 2600
                Rec2.Fields("Kode").Value = Journal2Rec.Fields("Kode").Value
                Rec2.Fields("FaktID").Value = Journal2Rec.Fields("FaktID").Value
            Case 25200
                Rec2.Fields("Kode").Value = Journal2Rec.Fields("Kode").Value
                Rec2.Fields("MvaSats").Value = Journal2Rec.Fields("MvaSats").Value
            Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
                Rec2.Fields("Kode").Value = Journal2Rec.Fields("Kode").Value
                Rec2.Fields("CodeY").Value = 1
            Case Else
                Rec2.Fields("Kode").Value = 24100
        End Select
        Rec2.Fields("CodeX").Value = Journal2Rec.Fields("CodeX").Value
        Rec2.Fields("TakstID").Value = Journal2Rec.Fields("TakstID").Value
        Rec2.Fields("TakstIDText").Value = Journal2Rec.Fields("TakstIDText").Value
        Rec2.Fields("TakstIDRef").Value = Journal2Rec.Fields("TakstIDRef").Value
        If OpusLang = 3 Then
            Rec2.Fields("ExaminationPurpose").Value = Journal2Rec.Fields("ExaminationPurpose").Value
        End If
        ' The counter-row text is resource 355 with the original row's date, followed by the
        ' original text. Codes 11000 to 11006 build it from the print text instead.
        Select Case Journal2Rec.Fields("Kode").Value
            Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
                strRectify = LoadResString(355) & " " & Format(CObj(Journal2Rec.Fields("Dato").Value), "Short Date") & ": " & strUtskTekst
            Case Else
                strRectify = LoadResString(355) & ": " & CStr(VB6.Format(Journal2Rec.Fields("Dato").Value, "Short date")) & " " & strText
                If (Journal2Rec.Fields("Hon").Value.ToString().Length() < 0) Then strRectify &= " , " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & Journal2Rec.Fields("Hon").Value
        End Select
        ' The print text gets the same date prefix and is cut to 80 characters, while Tekst is cut
        ' to 5000.
        strUtskTekst = LoadResString(355) & ": " & CStr(VB6.Format(Journal2Rec.Fields("Dato").Value, "Short date")) & " " & strUtskTekst
        If Len(strRectify) > 5000 Then
            strRectify = Left(strRectify, 5000)
        End If
        If Len(strUtskTekst) > 80 Then strUtskTekst = Left(strUtskTekst, 80)
        Rec2.Fields("Tekst").Value = strRectify
        Rec2.Fields("UtskTekst").Value = strUtskTekst
        Rec2.Fields("Tann").Value = Journal2Rec.Fields("Tann").Value
        Rec2.Fields("FL1").Value = Journal2Rec.Fields("FL1").Value
        Rec2.Fields("FL2").Value = Journal2Rec.Fields("FL2").Value
        Rec2.Fields("FL3").Value = Journal2Rec.Fields("FL3").Value
        Rec2.Fields("FL4").Value = Journal2Rec.Fields("FL4").Value
        Rec2.Fields("FL5").Value = Journal2Rec.Fields("FL5").Value
        Rec2.Fields("Jaw").Value = Journal2Rec.Fields("Jaw").Value
        Rec2.Fields("Debitering").Value = Journal2Rec.Fields("Debitering").Value
        ' The counter-row carries the settled flag worked out above and the negated fee. For
        ' example, Hon 250 gives -250.
        Rec2.Fields("Fakturert").Value = boolSettle
        Rec2.Fields("Status").Value = Journal2Rec.Fields("Status").Value
        Rec2.Fields("Hon").Value = -1 * IkkeNullTall(Journal2Rec.Fields("Hon").Value)
        Rec2.Fields("Garanti").Value = Journal2Rec.Fields("Garanti").Value
        Rec2.Fields("Fordeling").Value = Journal2Rec.Fields("Fordeling").Value
        Rec2.Fields("InsuranceSystem").Value = Journal2Rec.Fields("InsuranceSystem").Value

        ' Codes 11000 to 11006 carry no fee and are always settled.
        If Journal2Rec.Fields("Kode").Value >= 11000 And Journal2Rec.Fields("Kode").Value <= 11006 Then
            Rec2.Fields("Hon").Value = DBNull.Value
            Rec2.Fields("Fakturert").Value = True ' settle
        End If
        ' For OpusLang 0 and 4 claim codes, the counter-row stays with the invoice and claim
        ' message, is settled, and keeps the original code restored at 272.
        If (OpusLang = 0 Or OpusLang = 4) And (intKode = 32001 Or intKode = 32000) Then
            If intFaktID > 0 Then
                Rec2.Fields("FaktID").Value = intFaktID
            End If
            Rec2.Fields("Fakturert").Value = True
            Rec2.Fields("TVRID").Value = Journal2Rec.Fields("TVRID").Value
            Rec2.Fields("Kode").Value = Journal2Rec.Fields("Kode").Value
        ElseIf OpusLang = 4 Then
            Rec2.Fields("TVRID").Value = Journal2Rec.Fields("TVRID").Value
            If dblHon = 0 Then
                If IkkeNull(Journal2Rec.Fields("InternalCode").Value) = "1080" Then
                    If IkkeNullTall(Journal2Rec.Fields("TVRID").Value) > 0 Then
                        'Revert the flag of invoiced if the referal letter is minus into the kommuninävkningen fil.
                        Rec2.Fields("Fakturert").Value = False
                    End If
                End If
            End If
        ElseIf (OpusLang = 1 And (intKode = 32001 Or intKode = 32000 Or intKode = 32005)) Then
            ' For OpusLang 1 claim codes, the counter-row also becomes 32010. Under
            ' InsuranceSystem 200807 it is left unbilled, so a later claim can include it.
            Rec2.Fields("Kode").Value = 32010
            If Journal2Rec.Fields("InsuranceSystem").Value = 200807 Then
                Rec2.Fields("Fakturert").Value = False
                If reverseClaimMessageID > 0 Then
                    Rec2.Fields("TVRID").Value = reverseClaimMessageID
                End If
            End If
        End If

        Rec2.Fields("Refusjon").Value = Journal2Rec.Fields("Refusjon").Value
        ' The fee parts are negated through IkkeNullTall. RefHon, RefBel, TechnicanAmount and AHon
        ' are negated only when present and otherwise stay unset.
        Rec2.Fields("FKHon1").Value = -1 * IkkeNullTall(Journal2Rec.Fields("FKHon1").Value)
        Rec2.Fields("FKHon").Value = -1 * IkkeNullTall(Journal2Rec.Fields("FKHon").Value)
        Rec2.Fields("FKHon2").Value = -1 * IkkeNullTall(Journal2Rec.Fields("FKHon2").Value)
        If Not IsDBNull(Journal2Rec.Fields("RefHon").Value) Then
            Rec2.Fields("RefHon").Value = -1 * Journal2Rec.Fields("RefHon").Value
        End If
        If Not IsDBNull(Journal2Rec.Fields("RefBel").Value) Then
            Rec2.Fields("RefBel").Value = -1 * Journal2Rec.Fields("RefBel").Value
        End If
        If Not IsDBNull(Journal2Rec.Fields("TechnicanAmount").Value) Then
            Rec2.Fields("TechnicanAmount").Value = -1 * Journal2Rec.Fields("TechnicanAmount").Value
        End If
        If Not IsDBNull(Journal2Rec.Fields("AHon").Value) Then
            Rec2.Fields("AHon").Value = -1 * Journal2Rec.Fields("AHon").Value
        End If
        Rec2.Fields("TVR99").Value = Journal2Rec.Fields("TVR99").Value
        Rec2.Fields("ForhojdErs").Value = Journal2Rec.Fields("ForhojdErs").Value
        Rec2.Fields("AID").Value = Journal2Rec.Fields("AID").Value
        Rec2.Fields("ICD10").Value = Journal2Rec.Fields("ICD10").Value
        Rec2.Fields("NCSP").Value = Journal2Rec.Fields("NCSP").Value
        ' The counter-row is dated now; the original date survives only in its text. BehDato is
        ' copied only when it holds a date.
        Rec2.Fields("Dato").Value = Date.Now
        Rec2.Fields("MvaSats").Value = Journal2Rec.Fields("MvaSats").Value
        If IsDate(Journal2Rec.Fields("BehDato").Value) Then
            Rec2.Fields("BehDato").Value = Journal2Rec.Fields("BehDato").Value
        End If
        Rec2.Fields("Takst").Value = Journal2Rec.Fields("Takst").Value
        Rec2.Fields("Surface").Value = Journal2Rec.Fields("Surface").Value
        Rec2.Fields("ToothPosition").Value = Journal2Rec.Fields("ToothPosition").Value
        Rec2.Fields("InternalCode").Value = Journal2Rec.Fields("InternalCode").Value

        Rec2.Fields("PriceCode").Value = Journal2Rec.Fields("PriceCode").Value
        Rec2.Fields("DiagnosisCode").Value = Journal2Rec.Fields("DiagnosisCode").Value

        Rec2.Fields("PriceList_GUID").Value = Journal2Rec.Fields("PriceList_GUID").Value
        Rec2.Fields("InsuranceList_GUID").Value = Journal2Rec.Fields("InsuranceList_GUID").Value
        Rec2.Fields("Price_GUID").Value = Journal2Rec.Fields("Price_GUID").Value
        Rec2.Fields("PriceType").Value = Journal2Rec.Fields("PriceType").Value

        Rec2.Update()
        ' After Update, the new row's ID is read to link it to the original in JrRestored,
        ' together with the original text and code.
        sqlExecute("INSERT INTO JrRestored (JrOrg_ID, JrRestored_ID, OrgText, OrgKode) VALUES (" & Journal2Rec.Fields("ID").Value & ", " & Rec2.Fields("ID").Value & ", '" & SQLFix(strText) & "', " & intKode & ")")
        If intKode = 22701 Then
            ' Code 22701 also records the counter-row in Deviation with its reversal text.
            sqlExecute("INSERT INTO Deviation (Record_ID, Note) VALUES (" & Rec2.Fields("ID").Value & ", '" & SQLFix(strRectify) & "')")
        End If

        'Update DanmarkJournal table
        If OpusLang = 2 Then
            ' For OpusLang 2, the original row's DKdanmarkJournal data is copied to the
            ' counter-row with CorrectionCode 1.
            sqlExecute("Insert into DKdanmarkJournal (Journal_ID,MeasureID,DebitingType,NewMember,CorrectionCode) " _
                       & "Select " & Rec2.Fields("ID").Value & ",MeasureID,DebitingType,NewMember,1 from DKdanmarkJournal where Journal_ID = " & Journal2Rec.Fields("ID").Value)

        End If

        Rec2.Close()
        Rec2 = Nothing
        Journal2Rec.Close()
        Journal2Rec = Nothing

' Successful runs, and runs that find nothing to reverse, come here. The result is set to True
' after Journal1Rec is closed.
Avslutt:

        Journal1Rec.Close()
        Journal1Rec = Nothing
        pAterforJournal = True
' Refusals jump straight here, keeping False. Journal2Rec may still be open with unsaved edits,
' such as the cleared SignDato; those are cancelled before it is closed.
Kvittering1:
        If Journal2Rec IsNot Nothing Then
            If Journal2Rec.EditMode <> EditModeEnum.adEditNone Then Journal2Rec.CancelUpdate()
            Journal2Rec.Close()
            Journal2Rec = Nothing
        End If
        ' Closes Journal1Rec only when Avslutt has not already done so.
        If Journal1Rec IsNot Nothing Then
            Journal1Rec.Close()
            Journal1Rec = Nothing
        End If

    End Function

End Module
