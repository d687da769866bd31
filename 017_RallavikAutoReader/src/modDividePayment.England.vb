' Spreads one payment amount over journal rows by inserting rows into the Payments table, for
' every configured language except Norway. The first part picks a source of rows from Kode,
' FaktID, jrID and lngTriggerID. It may insert a direct payment row or pass overpaid rows to
' DividePayment first, and it ends with one row query from a GetDividePayment…SQLString helper.
' The second part walks that recordset in one or more passes held in iStep: an optional technician
' pass 7, then the starting step, then for England and Denmark a step-6 pass for any remainder.
' Each row's share is taken from the running total AllHon. Any amount left over is booked back
' against jrID.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.BusinessLogic.DA

Partial Public Module modDividePayment
    ''' <summary>
    ''' jrID is the row the payment belongs to and is never paid to itself. lngTriggerID is written
    ''' as Trigger_ID on every inserted row. FaktID, lngAnBetID and InsuranceSystem narrow the row
    ''' query, and isRegress allows a negative total to be spread. Only FaktID = 0 together with
    ''' jrID &lt;= 0 (outside Kode 32004 and the 32000/32001 language pairs) exits before anything
    ''' is inserted.
    ''' </summary>
    Private Sub DividePaymentEng(ByVal jrID As Long, ByVal dblHon As Double, ByVal Kode As Long, ByVal lngTriggerID As Long, Optional ByVal FaktID As Long = 0, Optional ByVal lngAnBetID As Long = 0, Optional ByVal InsuranceSystem As Long = 0, Optional ByVal isRegress As Boolean = False)
        ' SaveErr logs the error and returns, so a failed query or insert stops the remaining
        ' inserts.
        On Error GoTo SaveErr

        ' Share given to the current row in the current pass. A positive share is taken from
        ' AllHon, and a negative share adds to it.
        Dim utgNetto As Double
        Dim rs As Recordset = Nothing
        Dim SQLString As String = ""
        Dim SelectList As String = ""
        ' Lets the Case Else branch insert. No branch resets it to False except Finland's step 2
        ' for Kode 32000, so once one row sets it, later rows in any pass also insert.
        Dim MedHaveFakt As Boolean
        ' Amount still to be spread. Each booked share is subtracted from it, and what is left
        ' after the passes becomes the closing row for jrID.
        Dim AllHon As Double
        ' Current pass. The Case Else insert also writes it as the Type column. 1 comes from Kode
        ' 32004 and 2 from the 32000/32001 lookup; 0 starts a 7 pre-pass; 6 is the remainder pass.
        Dim iStep As Integer
        ' Keeps the step to return to after the technician pass (7). It is only set when iStep was
        ' 0.
        Dim LastStep As Integer
        ' NH and FH are only ever passed into GetDividePaymentCompensation and read right after
        ' it. Their sum (SumTjnst) is the compensated part taken off Hon in the England branches.
        Dim NH As Double, FH As Double, SumTjnst As Double

        ' Norway books nothing here: it returns before any query or insert.
        If OpusLang = LanguageEnum.Norway Then
            Exit Sub
        End If

        ' The sign is flipped once. For example, a caller's -500 becomes dblHon = 500 and AllHon =
        ' 500. Every later "dblHon * -1" writes the caller's original -500 back.
        dblHon = -dblHon
        AllHon = dblHon
        iStep = 0

        'start UT 706
        SelectList = " J1.ID,J1.Kode,J1.CodeX,J1.Hon,J1.RefHon, J2.Inbet,J3.InbetFK, J4.InbetTeknik,J1.AnBetID,J1.TVRID ,J1.FKHon,J1.TransHon, J1.TVR99,J1.InsuranceSystem,J1.PID, J1.TakstID, J1.Fordeling, J1.FKHon2, J1.ForhojdErs, J1.Dato, J1.OrgKode  , (SELECT Birthdate FROM MainActor WHERE ActorID = J1.PID) AS PasFDato, J1.TechnicanAmount"
        'slut UT 706

        rs = New Recordset

        ' Kode 32004 uses step 1. It first books the whole amount on the other payer's row, then
        ' spreads it over the rows that helper query returns.
        If Kode = 32004 Then
            iStep = 1

            ' Only the first matching row is used. Its ID takes the direct payment, and its FaktID
            ' and BetID feed the helper query.
            SQLString = "Select ID, BetID,FaktID from Journal where AnBetID = " & lngAnBetID & " AND KODE = " & oKodeAnnenBetalerAvs
            rs.Open(SQLString, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            ' With no matching row, nothing is booked and the method returns.
            If Not rs.EOF Then
                If Not IsDBNull(rs.Fields("ID").Value) Then
                    ' Payment_ID and Type are both 0 here, unlike the per-row inserts further
                    ' down, which carry jrID as Payment_ID. The amount is formatted with its
                    ' decimal comma swapped for a dot so that, for example, 12,5 is written into
                    ' the SQL as 12.5.
                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHon * -1, ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)
                End If

                ' IkkeNullTall is used so a null FaktID or BetID is passed as a number.
                SQLString = GetDividePaymentOtherPayerSQLString(IkkeNullTall(rs.Fields("FaktID").Value), IkkeNullTall(rs.Fields("BetID").Value), SelectList)
                rs.Close()

                ' An empty helper query means there is nothing further to spread. The direct row
                ' above stays booked.
                If SQLString = "" Then
                    Exit Sub
                End If
            Else
                rs.Close()
                rs = Nothing
                Exit Sub
            End If
        Else

            ' Kode 32000 is handled here only for Sweden, England, Iceland and Denmark, and Kode
            ' 32001 only for Sweden, England and Finland. These are the same language pairs the
            ' row loop checks for these codes.
            If Kode = 32000 Or Kode = 32001 Then
                If (Kode = 32000 And (OpusLang = LanguageEnum.Sweden Or OpusLang = LanguageEnum.England Or OpusLang = LanguageEnum.Iceland Or OpusLang = LanguageEnum.Denmark)) Or _
                    (Kode = 32001 And (OpusLang = LanguageEnum.Sweden Or OpusLang = LanguageEnum.England Or OpusLang = LanguageEnum.Finland)) Then
                    iStep = 2

                    'Start of Revision 342
                    If (OpusLang = LanguageEnum.Sweden Or OpusLang = LanguageEnum.England Or OpusLang = LanguageEnum.Denmark) Then
                        ' The insurance system 200807 filter keeps the lookup inside the same
                        ' system as the caller. Rows of the patient on jrID are excluded by the
                        ' PID sub-select.
                        If Not InsuranceSystem = 200807 Then
                            SQLString = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " & jrID & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem <> 200807"
                        Else
                            SQLString = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " & jrID & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem = 200807"
                        End If
                        'End of Revision 342
                    ElseIf OpusLang = LanguageEnum.Finland Then
                        ' Finland looks up by TVRID across the treatment codes, without the PID or
                        ' insurance filters.
                        SQLString = "Select ID,FaktID from Journal where Kode IN(2000, 2100, 2200, 2300, 22000) AND TVRID = " & lngAnBetID
                    Else
                        ' Iceland reaches this query: it takes the row whose ID is lngAnBetID.
                        SQLString = "Select ID,FaktID from Journal where ID = " & lngAnBetID
                    End If

                    rs.Open(SQLString, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        If Not IsDBNull(rs.Fields("ID").Value) Then
                            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHon * -1, ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)
                        End If

                        ' Both the direct payment and the helper query use the first matching row
                        ' only. If no row matches, SQLString still holds the lookup query when the
                        ' shared open below runs.
                        SQLString = GetDividePaymentSFUSQLString(lngAnBetID, IkkeNullTall(rs.Fields("FaktID").Value), IkkeNullTall(rs.Fields("ID").Value), SelectList, InsuranceSystem)
                    End If
                    rs.Close()
                End If
            ElseIf FaktID > 0 And Kode = 22000 Then
                ' Kode 22000 with an invoice re-spreads overpayment. It selects treatment rows
                ' (CodeY > 0) on that invoice up to jrID whose summed payments exceed Hon or that
                ' have none. The J3/J4 joins add separate sums for payment Types 6 and 7.
                SQLString = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from " & _
                            " ((journal as J1 left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " & _
                            " left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (6) group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " & _
                            " left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7) group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " & _
                            " Where Kode in (2000,2100,2200,2300) AND ISNULL(CodeY,0)>0 And FaktID = " & FaktID & " And (J2.Inbet > J1.Hon Or J2.Inbet Is Null) " & _
                            " AND J1.ID <= " & jrID.ToString

                ' The method returns after this loop, so the shared row loop below never runs for
                ' this case.
                rs.Open(SQLString, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)

                Do While Not rs.EOF

                    ' Rows with no payments also match the SQL, but only true overpayment is
                    ' passed on. For example, Hon 400 and Inbet 550 sends -150 to DividePayment,
                    ' with jrID as its trigger.
                    If IkkeNullTall(rs.Fields("Inbet").Value) > IkkeNullTall(rs.Fields("Hon").Value) Then
                        DividePayment(rs.Fields("ID").Value, IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("Inbet").Value), rs.Fields("Kode").Value, jrID, FaktID, 0, 0, False)
                    End If

                    rs.MoveNext()

                Loop

                rs.Close()
                rs = Nothing
                Exit Sub

            Else

                ' When an invoice is given, the helper query is chosen by whether a second
                ' betaling row exists. That row must share RID, PID and No, have no NoX, while the
                ' invoice's own row has NoX set.
                If FaktID > 0 Then

                    SQLString = "select B2.ID from betaling B1,betaling B2 where " & _
                                " B1.RID = B2.RID AND B1.PID = B2.PID AND B1.NO = b2.No and B2.NoX Is null AND not B1.NoX is Null" & _
                                " AND B1.ID = " & FaktID
                    rs.Open(SQLString, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
                    If Not rs.EOF Then
                        ' The matching row's ID is handed to the helper together with isRegress.
                        SQLString = GetDividePaymentInvoiceSQLString(True, jrID, FaktID, IkkeNullTall(rs.Fields("ID").Value), SelectList, isRegress)

                    Else
                        ' Without a matching row, 0 stands in place of its ID.
                        SQLString = GetDividePaymentInvoiceSQLString(False, jrID, FaktID, 0, SelectList, isRegress)
                    End If

                    rs.Close()

                ElseIf jrID > 0 Then

                    ' When the row is its own trigger, overpaid treatment rows on this BetID
                    ' (excluding those whose KvittNR equals BetID) are re-spread first. The same
                    ' helper query follows afterwards.
                    If jrID = lngTriggerID Then

                        SQLString = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from " & _
                                    " ((journal as J1 left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " & _
                                    " left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (6) group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " & _
                                    " left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7) group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " & _
                                    " Where Kode in (2000,2100,2200,2300) And BetID = " & jrID & " And BetID <> ISNULL(KvittNR,0) AND (J2.Inbet > J1.Hon Or J2.Inbet Is Null) "
                        rs.Open(SQLString, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)

                        Do While Not rs.EOF

                            ' Same rule as the invoice case: only Inbet above Hon is passed on,
                            ' negated. FaktID is passed as 0 here.
                            If IkkeNullTall(rs.Fields("Inbet").Value) > IkkeNullTall(rs.Fields("Hon").Value) Then
                                DividePayment(rs.Fields("ID").Value, IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("Inbet").Value), rs.Fields("Kode").Value, jrID, 0, 0, 0, False)
                            End If

                            rs.MoveNext()
                        Loop

                        rs.Close()
                        SQLString = GetDividePaymentJrSQLString(lngTriggerID, jrID, SelectList)
                    Else

                        ' For other triggers, only the helper query is used, with no re-spread.
                        SQLString = GetDividePaymentJrSQLString(lngTriggerID, jrID, SelectList)

                    End If
                Else
                    ' With neither an invoice nor a journal row there is nothing to spread.
                    Exit Sub
                End If

            End If
        End If

        ' Every path that reaches here has set SQLString to the final row query. The row loop
        ' reads columns such as ID, Kode, Hon and Inbet from it.
        rs.Open(SQLString, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        'Ingen journal tio att jmf med.
        If Not rs.EOF Then
            ' Starting at step 0 adds a first pass at step 7. Steps 2400, 2450, 3300, 32000/32001
            ' and 32004 are skipped in that pass, and only technician amounts are booked. The real
            ' step is then restored from LastStep.
            If iStep = 0 Then
                LastStep = iStep
                iStep = 7
            End If

            ' Outer loop over passes. Each pass reads the whole recordset, and the block after the
            ' inner loop decides whether to rewind for another step or leave.
            Do
                Do While Not rs.EOF
                    ' Rows already fully paid (Hon equals Inbet) are skipped, as is the paying row
                    ' jrID itself.
                    If Not IkkeNullTall(rs.Fields("Hon").Value) = IkkeNullTall(rs.Fields("Inbet").Value) And rs.Fields("ID").Value <> jrID Then
                        Select Case rs.Fields("Kode").Value
                            ' Treatment codes take nothing in this loop.
                            Case 22000, 2000, 2100, 2200, 2300

                            Case 32003
                                ' 32003 rows are skipped without booking.
                                GoTo LoopZip

                            Case 32000, 32001, 32010
                                ' 32010 matches this Case but never this test, so it books
                                ' nothing. Insurance rows take their share only in step 0, so not
                                ' in the 7 pre-pass or in step 6.
                                If (rs.Fields("Kode").Value = 32000 And (OpusLang = LanguageEnum.Sweden Or OpusLang = LanguageEnum.England Or OpusLang = LanguageEnum.Iceland Or OpusLang = LanguageEnum.Denmark)) Or _
                                    (rs.Fields("Kode").Value = 32001 And (OpusLang = LanguageEnum.Sweden Or OpusLang = LanguageEnum.England Or OpusLang = LanguageEnum.Finland)) Then
                                    If iStep = 0 Then

                                        'start UT 706
                                        If OpusLang = LanguageEnum.England Then
                                            ' England skips rows in insurance system 200807 unless
                                            ' their PID equals the value FinnTVRPID returns for
                                            ' -32000.
                                            If rs.Fields("InsuranceSystem").Value = 200807 And rs.Fields("PID").Value <> Svensk.FinnTVRPID(-32000) Then
                                                GoTo LoopZip
                                            Else
                                                Call GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), IkkeNullTall(rs.Fields("TakstID").Value), IkkeNull(rs.Fields("Fordeling").Value), _
                                                                         IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), rs.Fields("Dato").Value, IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), NH, FH, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                            End If
                                            'end UT 706
                                            SumTjnst = NH + FH

                                            ' The insurer's share is Hon less the compensated
                                            ' part, the TransHon part and what is already paid.
                                            ' For example, Hon 1000, NH+FH 600, TransHon 0 and
                                            ' Inbet 100 gives 300.
                                            utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - SumTjnst - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            ' For Finland, a row with no KelaHon subtracts no
                                            ' FKHon. Other languages subtract FKHon.
                                            If OpusLang = LanguageEnum.Finland And IkkeNullTall(rs.Fields("KelaHon").Value) = 0 Then
                                                utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            Else
                                                utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            End If
                                        End If

                                        ' Only a positive share is capped by what is left. For
                                        ' example, with utgNetto 800 and AllHon 500 the share
                                        ' becomes 500 and AllHon becomes 0. A negative share is
                                        ' kept and raises AllHon.
                                        If utgNetto > 0 Then
                                            If utgNetto > AllHon Then
                                                utgNetto = AllHon
                                            End If
                                        End If

                                        AllHon = AllHon - utgNetto

                                        ' The same share, negated, is passed to DividePayment for
                                        ' jrID. It carries this row's TVRID and InsuranceSystem,
                                        ' so the insurer's amount is spread further with the same
                                        ' trigger.
                                        DividePayment(jrID, utgNetto * -1, rs.Fields("Kode").Value, lngTriggerID, 0, IkkeNullTall(rs.Fields("TVRID").Value), IkkeNullTall(rs.Fields("InsuranceSystem").Value), False)

                                        If Not utgNetto = 0 Then
                                            ' Booked against the insurance row with Payment_ID 0
                                            ' and Type 0.
                                            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(utgNetto, ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)
                                        End If
                                    End If
                                End If

                            Case 2400
                                ' Skipped in the technician pre-pass. Only CodeX 2 and 3 book
                                ' anything.
                                If Not (iStep = 7) Then
                                    ' The full Hon is taken with no cap against AllHon, so AllHon
                                    ' can go negative here.
                                    Select Case IkkeNullTall(rs.Fields("CodeX").Value)
                                        Case 2
                                            utgNetto = IkkeNullTall(rs.Fields("Hon").Value)
                                            AllHon = AllHon - utgNetto

                                            ' CodeX 2 is written as Type 3.
                                            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(utgNetto, ",", ".") & "," & lngTriggerID & "," & jrID & ",3)", 0, True)
                                        Case 3
                                            utgNetto = IkkeNullTall(rs.Fields("Hon").Value)
                                            AllHon = AllHon - utgNetto

                                            ' CodeX 3 is written as Type 5.
                                            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(utgNetto, ",", ".") & "," & lngTriggerID & "," & jrID & ",5)", 0, True)
                                    End Select
                                End If

                            Case 2450
                                ' Unlike 2400 and 3300, the 2450 amount is capped by AllHon when
                                ' positive, and a zero amount is not inserted.
                                If Not iStep = 7 Then
                                    utgNetto = IkkeNullTall(rs.Fields("Hon").Value)

                                    ' For example, Hon 250 with AllHon 100 books 100.
                                    If utgNetto > 0 Then
                                        If utgNetto > AllHon Then
                                            utgNetto = AllHon
                                        End If
                                    End If
                                    AllHon = AllHon - utgNetto


                                    If Not utgNetto = 0 Then
                                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(utgNetto, ",", ".") & "," & lngTriggerID & "," & jrID & ",2)", 0, True)
                                    End If
                                End If

                            ' Like 2400: the full Hon, no cap, written as Type 4 and skipped in
                            ' the pre-pass.
                            Case 3300
                                If Not iStep = 7 Then
                                    utgNetto = IkkeNullTall(rs.Fields("Hon").Value)
                                    AllHon = AllHon - utgNetto
                                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(utgNetto, ",", ".") & "," & lngTriggerID & "," & jrID & ",4)", 0, True)
                                End If

                            'Betala försäkringsersättning med uppehållskod
                            Case 32004

                                ' The 32004 row is handled only in step 0, with the same share
                                ' formula as the 32000/32001 rows.
                                If iStep = 0 Then

                                    'start UT 743
                                    If OpusLang = LanguageEnum.England Then
                                        Call GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), IkkeNullTall(rs.Fields("TakstID").Value), IkkeNull(rs.Fields("Fordeling").Value), _
                                                                          IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), rs.Fields("Dato").Value, IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), NH, FH, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                        SumTjnst = NH + FH

                                        ' England: Hon less NH+FH, TransHon and Inbet.
                                        utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - SumTjnst - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                    Else
                                        If OpusLang = LanguageEnum.Finland And IkkeNullTall(rs.Fields("KelaHon").Value) = 0 Then
                                            utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        End If
                                    End If

                                    If utgNetto > 0 Then
                                        If utgNetto > AllHon Then
                                            utgNetto = AllHon
                                        End If
                                    End If

                                    AllHon = AllHon - utgNetto

                                    ' Passed on with this row's AnBetID, and InsuranceSystem 0, so
                                    ' DividePayment can spread it over that payer's rows.
                                    DividePayment(jrID, utgNetto * -1, IkkeNullTall(rs.Fields("kode").Value), lngTriggerID, 0, IkkeNullTall(rs.Fields("AnBetID").Value), 0, False)

                                    If Not utgNetto = 0 Then
                                        ' Written as Type 6, with jrID as Payment_ID.
                                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(utgNetto, ",", ".") & "," & lngTriggerID & "," & jrID & ",6)", 0, True)
                                    End If


                                End If

                            Case Else

                                ' Every other code gets its share by pass. The Type of the
                                ' inserted row is the step number.
                                Select Case iStep
                                    Case 0
                                        MedHaveFakt = True
                                        If OpusLang = LanguageEnum.Sweden Then
                                            ' Sweden adds back Type 6 payments (Inbetfk). It also
                                            ' subtracts Inbet, but only when FKHon differs from
                                            ' Inbet.
                                            If IkkeNullTall(rs.Fields("FKHon").Value) = IkkeNullTall(rs.Fields("Inbet").Value) Then
                                                utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) + IkkeNullTall(rs.Fields("Inbetfk").Value)
                                            Else
                                                utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) + IkkeNullTall(rs.Fields("Inbetfk").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            End If
                                        ElseIf OpusLang = LanguageEnum.Denmark Then
                                            ' Denmark always subtracts Inbet and adds back
                                            ' Inbetfk.
                                            utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value) + IkkeNullTall(rs.Fields("Inbetfk").Value)
                                        ElseIf OpusLang = LanguageEnum.England Then

                                            'start UT 743
                                            Call GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), IkkeNullTall(rs.Fields("TakstID").Value), IkkeNull(rs.Fields("Fordeling").Value), _
                                                                          IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), rs.Fields("Dato").Value, IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), NH, FH, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                            SumTjnst = NH + FH

                                            utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - SumTjnst - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            'end UT 743
                                        Else
                                            If OpusLang = LanguageEnum.Finland And IkkeNullTall(rs.Fields("KelaHon").Value) = 0 Then
                                                utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            Else
                                                utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            End If
                                        End If
                                    ' Step 1 comes from the other-payer path. Type and HaveFaktHon
                                    ' are read from the helper query's rows.
                                    Case 1
                                        MedHaveFakt = True
                                        ' Type 0 with HaveFaktHon 1 takes TransHon in full.
                                        If IkkeNullTall(rs.Fields("Type").Value) = 0 And rs.Fields("HaveFaktHon").Value = 1 Then
                                            utgNetto = IkkeNullTall(rs.Fields("TransHon").Value)
                                        ElseIf IkkeNullTall(rs.Fields("Type").Value) = 1 And Not IkkeNullTall(rs.Fields("TransHon").Value) = 0 Then
                                            ' Type 1 with a non-zero TransHon takes what is still
                                            ' open of it.
                                            utgNetto = IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            If OpusLang = LanguageEnum.England Then
                                                Call GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), IkkeNullTall(rs.Fields("TakstID").Value), IkkeNull(rs.Fields("Fordeling").Value), _
                                                                                IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), rs.Fields("Dato").Value, IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), NH, FH, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                                SumTjnst = NH + FH

                                                ' England also subtracts technician payments
                                                ' (InbetTeknik) here, unlike step 0.
                                                utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - SumTjnst - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value) - IkkeNullTall(rs.Fields("InbetTeknik").Value)
                                            Else
                                                If OpusLang = LanguageEnum.Finland And IkkeNullTall(rs.Fields("KelaHon").Value) = 0 Then
                                                    utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                                Else
                                                    utgNetto = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                                End If
                                            End If
                                        End If
                                    ' Step 2 comes from the 32000/32001 lookup and pays the
                                    ' insurer's part rather than the remainder.
                                    Case 2
                                        MedHaveFakt = True
                                        If OpusLang = LanguageEnum.England Then
                                            Call GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), IkkeNullTall(rs.Fields("TakstID").Value), IkkeNull(rs.Fields("Fordeling").Value), _
                                                                            IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), rs.Fields("Dato").Value, IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), NH, FH, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                            ' England: the compensated amount less earlier Type 6
                                            ' payments. For example, NH+FH 600 with Inbetfk 200
                                            ' gives 400.
                                            utgNetto = NH + FH - IkkeNullTall(rs.Fields("Inbetfk").Value)
                                        Else
                                            If OpusLang = LanguageEnum.Finland Then
                                                If Not rs.Fields("Kode").Value = 32000 Then
                                                    utgNetto = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                                Else
                                                    ' Finnish 32000 rows are excluded by clearing the
                                                    ' flag. Because nothing sets it again in this step,
                                                    ' later rows are excluded too.
                                                    MedHaveFakt = False
                                                End If
                                            Else
                                                utgNetto = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            End If
                                        End If
                                    ' Remainder pass, entered from the end of a step-0 pass for
                                    ' England or Denmark.
                                    Case 6
                                        If OpusLang = LanguageEnum.Sweden Or OpusLang = LanguageEnum.Denmark Then
                                            utgNetto = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbetfk").Value)
                                        ElseIf OpusLang = LanguageEnum.England Then
                                            MedHaveFakt = True

                                            Call GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), IkkeNullTall(rs.Fields("TakstID").Value), IkkeNull(rs.Fields("Fordeling").Value), _
                                                                          IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), rs.Fields("Dato").Value, IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), NH, FH, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                            ' Added 2011-07-25 for regression Br 1182
                                            Dim paymentSpeciahaveFaktHonHonAmount As Double = 0
                                            ' The first Type 7 payment row for this journal row is
                                            ' read. When isRegress is set it is ignored.
                                            Dim paymentSpecifications As DataSet = DatabaseFactory.ExecuteDataSet("SELECT Hon FROM Payments WHERE Journal_ID = " & rs.Fields("ID").Value & " AND Type = 7", Nothing, Nothing, Nothing, 30, CommandType.Text)
                                            If paymentSpecifications.Tables(0).Rows.Count > 0 AndAlso Not isRegress Then
                                                paymentSpeciahaveFaktHonHonAmount = paymentSpecifications.Tables(0).Rows(0)("Hon")
                                            End If

                                            ' For example, NH+FH 600, Inbetfk 400 and a Type 7
                                            ' payment of 50 gives 150.
                                            utgNetto = NH + FH - IkkeNullTall(rs.Fields("Inbetfk").Value) - paymentSpeciahaveFaktHonHonAmount
                                        End If
                                    ' Technician pass, which only books for England. Other
                                    ' languages set no new utgNetto in this step.
                                    Case 7
                                        If OpusLang = LanguageEnum.England Then
                                            ' Only rows with a technician amount set the flag. The
                                            ' share is that amount less earlier Type 7 payments.
                                            If Not (IkkeNullTall(rs.Fields("TechnicanAmount").Value) = 0) Then
                                                MedHaveFakt = True
                                                utgNetto = IkkeNullTall(rs.Fields("TechnicanAmount").Value) - IkkeNullTall(rs.Fields("InbetTeknik").Value)
                                            Else
                                                utgNetto = 0
                                            End If
                                        End If
                                End Select

                                ' Shares are booked only while the flag is set. The caps below
                                ' keep AllHon from moving past zero in the allowed direction.
                                If MedHaveFakt Then
                                    ' A regress with a negative total spreads negative shares,
                                    ' floored at AllHon. For example, AllHon -200 and a share of
                                    ' 300 becomes -300, then -200, which leaves AllHon at 0.
                                    If isRegress AndAlso AllHon < 0 Then
                                        utgNetto = -utgNetto
                                        If utgNetto < AllHon Then
                                            utgNetto = AllHon
                                        End If
                                    End If
                                    ' Positive shares are capped at the remaining AllHon.
                                    If utgNetto > 0 Then
                                        If utgNetto > AllHon Then
                                            utgNetto = AllHon
                                        End If
                                    Else

                                        ' Only England's step 6 floors a negative share at AllHon.
                                        If utgNetto < 0 And iStep = 6 And OpusLang = LanguageEnum.England Then
                                            If utgNetto < AllHon Then
                                                utgNetto = AllHon
                                            End If
                                        End If
                                    End If
                                    ' Subtracting the share here means the next row sees the
                                    ' reduced remainder.
                                    AllHon = AllHon - utgNetto

                                    If Not utgNetto = 0 Then
                                        ' Written with jrID as Payment_ID and the current step as
                                        ' Type. A zero share inserts nothing.
                                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(utgNetto, ",", ".") & "," & lngTriggerID & "," & jrID & ", " & iStep & ")", 0, True)
                                    End If
                                End If


                        End Select
                    End If
LoopZip:
                    rs.MoveNext()

                Loop

                ' After the pre-pass the recordset is rewound and the saved step, always 0 here,
                ' runs over the same rows.
                If iStep = 7 Then
                    iStep = LastStep
                    rs.MoveFirst()
                Else
                    'Betala resterande belopp.
                    'Finns resterande betalning (dvs, inte hela beloppet är betalt så betala kvarstående med nästa steg.
                    'Sista steget.

                    If Not Kode = 32004 And Not Kode = 32000 And Not Kode = 32001 Then

                        ' For England or Denmark, any remainder after a pass other than step 6
                        ' triggers one more pass at step 6. For example, 120 left after step 0
                        ' rewinds into step 6. After step 6 the loop ends whatever is left.
                        If (OpusLang = LanguageEnum.England Or OpusLang = LanguageEnum.Denmark) And Not AllHon = 0 And Not iStep = 6 Then
                            iStep = 6
                            rs.MoveFirst()
                        Else
                            ' Remainder of zero, another language, or step 6 already done: the
                            ' passes stop.
                            Exit Do
                        End If
                    Else
                        ' The 32000, 32001 and 32004 paths skip the closing row, so their
                        ' remainder is not booked back against jrID.
                        GoTo CloseRecordset
                    End If

                End If

            Loop

            ' Leaves minus the amount actually spread. For example, with dblHon 500 and 300
            ' spread, AllHon is 200, and 200 - 500 gives -300.
            AllHon -= dblHon

            ' The closing row goes against jrID with Payment_ID 0 and Type 0. It balances the
            ' shares booked above.
            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & jrID & "," & Replace(AllHon, ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)

CloseRecordset:
        End If


        ' Reached after the passes, through CloseRecordset, or when the final query returned no
        ' rows.
        rs.Close()
        Exit Sub
SaveErr:
        ' The label passed to VisErr names the module and routine for the error message.
        VisErr("modFaktura,DividePayments")
        Exit Sub

    End Sub
End Module
