' Splits an incoming amount across journal rows by writing rows into the Payments table. First the
' Kode, FaktID and jrID arguments pick a query, either inline or from one of the
' GetDividePayment…SQLString builders. Then the routine walks that query's rows in order and
' subtracts each row's share from the running remainder dblHonNo. FormforJournal is set while
' choosing the query and later picks the share formula; in the general case it is also written as
' the Payments Type. CheckForPairsOfTilbakefort and CheckForKodeHonRed must run on the opened
' recordset before the loop, because the loop reads the per-row flags and reduction values they
' produce.
Option Strict Off
Option Explicit On

Imports Rallavik.BusinessLogic
Imports ADODB

Partial Public Module modDividePayment

    ''' <summary>
    ''' dblHon arrives with the opposite sign to the amount being split. lngTriggerID is written as
    ''' Trigger_ID on every Payments row inserted here. lngAnBetID is matched against AnBetID for
    ''' Kode 32004 and against TVRID for Kode 32000/32001.
    ''' </summary>
    Private Sub DividePaymentNo(ByVal jrID As Int64, ByVal dblHon As Double, ByVal Kode As Int64, ByVal lngTriggerID As Int64, Optional ByVal FaktID As Int64 = 0, Optional ByVal lngAnBetID As Int64 = 0, Optional ByVal InsuranceSystem As Int64 = 0, Optional ByVal isRegress As Boolean = False)
        Dim TempPayment As Double
        Dim dblHonNo As Double
        Dim FormforJournal As Integer
        On Error GoTo ErrorHandler

        Dim rsFind As ADODB.Recordset = Nothing
        Dim strSQL As String = ""
        Dim strFields As String = ""
        Dim rs1 As Integer()
        Dim FieldCheck As Boolean, ErrNo As Integer
        Dim HonRed As Boolean = False
        Dim FakturaFordeling As Double = 0
        Dim FakturaForhold As Double = 1
        Dim i As Integer = 0
        ' After negation, a caller value of -500 becomes 500 to distribute. dblHonNo starts equal
        ' to it and shrinks as shares are written.
        dblHon = (-1) * dblHon
        dblHonNo = dblHon
        FormforJournal = 0
        ' Column list handed to the SQL builders. The loop reads Hon, Inbet, InbetFK, FKHon,
        ' TransHon, CodeX, TVRID, AnBetID and InsuranceSystem from these names.
        strFields = " J1.ID,J1.Kode,J1.CodeX,J1.Hon,J1.RefHon, J2.Inbet,J3.InbetFK, J4.InbetTeknik,J1.AnBetID,J1.TVRID " & _
                     ",J1.FKHon,J1.TransHon, J1.TVR99,J1.InsuranceSystem,J1.PID, J1.TakstID, J1.Fordeling, J1.FKHon2, J1.ForhojdErs, J1.Dato, J1.OrgKode " & _
                     " , (SELECT Birthdate FROM MainActor WHERE ActorID = J1.PID) AS PasFDato, J1.TechnicanAmount "

        rsFind = New ADODB.Recordset

        ' Kode 32004 switches to the other-payer split, and FormforJournal 1 selects the matching
        ' share formula in the general case.
        If Kode = 32004 Then
            'Dele opp viss setningen er 32004, men finnes det ingen obligatorisk egenandel fkt (32003) f√∏rst. 
            FormforJournal = 1

            ' Looks up the journal row that carries this AnBetID under the oKodeAnnenBetalerAvs
            ' code.
            strSQL = "Select ID, BetID,FaktID from Journal where AnBetID = " & lngAnBetID & " AND KODE = " & oKodeAnnenBetalerAvs
            rsFind.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rsFind.EOF Then
                ' Writes the caller's original signed amount (dblHon negated back) against that
                ' row, with Payment_ID 0 and Type 0. Replace turns a culture decimal comma into a
                ' dot for the SQL literal.
                If Not IsDBNull(rsFind.Fields("ID").Value) Then
                    '-- Add the negative value in debitor to cancel it.
                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rsFind.Fields("ID").Value & "," & Replace(dblHon * -1, ",", ".") & "," & lngTriggerID & ",0,0)", ErrNo, True)
                End If
                strSQL = GetDividePaymentOtherPayerSQLString(DataKonv.IkkeNullTall(rsFind.Fields("FaktID").Value), DataKonv.IkkeNullTall(rsFind.Fields("BetID").Value), strFields)
                rsFind.Close()
                ' With no usable query there is nothing to split, so the routine leaves after the
                ' cancelling row is written.
                If strSQL = "" Then Exit Sub
            Else
                ' Without a matching row, nothing is written at all.
                rsFind.Close()
                rsFind = Nothing
                Exit Sub
            End If
        ElseIf Kode = 32000 Or Kode = 32001 Then
            If Kode = 32000 Or Kode = 32001 Then
                ' FormforJournal 2 makes the general case pay out FKHon minus InbetFK per row.
                FormforJournal = 2

                '----- For forsikringsselskap (takster)
                If InsuranceSystem <> 200807 Then
                    ' Rows of other persons that share this TVRID are found. InsuranceSystem
                    ' 200807 is kept apart from every other value, so the two groups never match
                    ' each other.
                    strSQL = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " & jrID & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem <> 200807"
                Else
                    strSQL = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " & jrID & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem = 200807"
                End If
                rsFind.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not rsFind.EOF Then
                    If Not IsDBNull(rsFind.Fields("ID").Value) Then
                        '-- Add the negative value in debitor to cancel it.
                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rsFind.Fields("ID").Value & "," & Replace(dblHon * -1, ",", ".") & "," & lngTriggerID & ",0,0)", ErrNo, True)
                    End If

                    strSQL = GetDividePaymentSFUSQLString(lngAnBetID, DataKonv.IkkeNullTall(rsFind.Fields("FaktID").Value), DataKonv.IkkeNullTall(rsFind.Fields("ID").Value), strFields, InsuranceSystem)
                End If
                rsFind.Close()
            End If
        Else
            ' For Kode 22000 only overpaid 2000–2300 rows on the same invoice, up to this journal
            ' ID, are corrected; dblHon itself is not split here.
            If FaktID > 0 And Kode = 22000 Then
                strSQL = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from ( " & _
                            "(journal as J1 left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " & _
                            " left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (2, 6) group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " & _
                            " left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7) group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " & _
                            " Where Kode in (2000,2100,2200,2300) AND ISNULL(CodeY,0)>0 And FaktID = " & FaktID & " And (J2.Inbet > J1.Hon Or J2.Inbet Is Null) " & _
                            " AND J1.ID <= " & jrID.ToString


                rsFind.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                While Not rsFind.EOF
                    If DataKonv.IkkeNullTall(rsFind.Fields("Inbet").Value) > DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) Then
                        ' The passed amount is Hon minus Inbet. For example, Hon 400 and Inbet 450
                        ' give -50, the overpaid excess, with jrID as trigger.
                        DividePayment(CLng(rsFind.Fields("ID").Value), DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("Inbet").Value), CLng(rsFind.Fields("Kode").Value), jrID, FaktID, 0, 0, False)
                    End If
                    rsFind.MoveNext()
                End While
                rsFind.Close()
                rsFind = Nothing

                ' Leaves before the general allocation below.
                Exit Sub
            ElseIf FaktID > 0 Then

                ' Looks for a sibling betaling row with the same RID, PID and NO whose NoX is null
                ' while the row FaktID has NoX set.
                strSQL = "select B2.ID from betaling B1,betaling B2 where " & _
                                " B1.RID = B2.RID AND B1.PID = B2.PID AND B1.NO = b2.No and B2.NoX Is null" & _
                                " AND not B1.NoX is Null AND B1.ID = " & FaktID

                rsFind.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                If Not rsFind.EOF Then
                    ' If a sibling exists, its ID is passed with the True flag, so the builder can
                    ' take both rows into account.
                    strSQL = GetDividePaymentInvoiceSQLString(True, jrID, FaktID, DataKonv.IkkeNullTall(rsFind.Fields("ID").Value), strFields, isRegress)
                Else
                    strSQL = GetDividePaymentInvoiceSQLString(False, jrID, FaktID, 0, strFields, isRegress)
                End If

                rsFind.Close()
            ElseIf jrID > 0 Then
                ' When the journal is its own trigger, overpaid rows tied to it by BetID are
                ' corrected first, the same way as the invoice case above.
                If jrID = lngTriggerID Then
                    strSQL = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from ( " & _
                                "(journal as J1 left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " & _
                                " left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (2, 6) group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " & _
                                " left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7) group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " & _
                                " Where Kode in (2000,2100,2200,2300) And BetID = " & jrID & " And BetID <> ISNULL(KvittNR,0) AND (J2.Inbet > J1.Hon Or J2.Inbet Is Null) "

                    rsFind.Open(strSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                    While Not rsFind.EOF

                        If DataKonv.IkkeNullTall(rsFind.Fields("Inbet").Value) > DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) Then
                            DividePayment(CLng(rsFind.Fields("ID").Value), DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("Inbet").Value), CLng(rsFind.Fields("Kode").Value), jrID, 0, 0, 0, False)
                        End If
                        rsFind.MoveNext()
                    End While
                    rsFind.Close()

                    ' Both branches then split the amount with the same journal query; only the
                    ' trigger case does the correction first.
                    strSQL = GetDividePaymentJrSQLString(lngTriggerID, jrID, strFields)
                Else
                    ' Put the trank√∏ returning to trigger journal later in the view.
                    strSQL = GetDividePaymentJrSQLString(lngTriggerID, jrID, strFields)
                End If
            Else
                ' With neither an invoice nor a journal ID there is nothing to split.
                Exit Sub
            End If
        End If

        ' The chosen query is opened once and shared by the two check helpers and the loop.
        rsFind.Open(strSQL, AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' rs1 is read by row position J, so it must hold one entry per row, in the recordset's
        ' order. A nonzero entry excludes that row from the split.
        CheckForPairsOfTilbakefort(rsFind, rs1)

        Dim J As Integer = -1
        ' HonRed, FakturaFordeling, FakturaForhold and i are filled here and only used by
        ' UpdateHonRed in the general case.
        CheckForKodeHonRed(rsFind, HonRed, FakturaFordeling, FakturaForhold, i)
        If Not rsFind.EOF Then
            While Not rsFind.EOF
                J = J + 1
                ' A row is skipped when it is flagged in rs1, when its Hon already equals Inbet,
                ' or when it is the journal being split.
                If rs1(J) = 0 And Not (DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) = DataKonv.IkkeNullTall(rsFind.Fields("Inbet").Value)) And rsFind.Fields("ID").Value <> jrID Then
                    Select Case rsFind.Fields("Kode").Value
                        ' Rows with these codes receive nothing, so the whole amount passes on to
                        ' later rows.
                        Case 22000, 2000, 2100, 2200, 2300
                            'No more payments to be devided on original journal
                        Case 3000, 32003 '20171216
                            'No more payments to be devided on original journal
                        Case 32000, 32001, 32010
                            ' Kode 32010 rows enter this case but match neither test, so they
                            ' receive nothing.
                            If rsFind.Fields("Kode").Value = 32000 Or rsFind.Fields("Kode").Value = 32001 Then
                                If FormforJournal = 0 Then
                                    ' Open share is Hon minus FKHon, TransHon and Inbet. For
                                    ' example, 1000 - 200 - 0 - 300 = 500; with dblHonNo 400 the
                                    ' share is capped to 400 and the remainder drops to 0.
                                    TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("FKHon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("TransHon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("Inbet").Value)

                                    If TempPayment > 0 Then
                                        If TempPayment > dblHonNo Then
                                            TempPayment = dblHonNo
                                        End If
                                    End If

                                    dblHonNo = dblHonNo - TempPayment
                                    ' The share is also passed on negated to DividePayment, keyed
                                    ' by this row's TVRID and InsuranceSystem.
                                    Call DividePayment(jrID, TempPayment * (-1), CInt(rsFind.Fields("Kode").Value), lngTriggerID, 0, DataKonv.IkkeNullTall(rsFind.Fields("TVRID").Value), DataKonv.IkkeNullTall(rsFind.Fields("InsuranceSystem").Value), False)

                                    If Not (TempPayment = 0) Then
                                        ' Written with Payment_ID 0, unlike the other cases, which
                                        ' record jrID as Payment_ID.
                                        sqlExecute( _
                                        "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rsFind.Fields("ID").Value & "," & Replace(TempPayment, ",", ".") & "," & lngTriggerID & ",0,0)", ErrNo, True)
                                    End If
                                End If
                            End If
                        Case 2400
                            ' FormforJournal is never 7 in this routine, so this test always
                            ' passes here.
                            If Not FormforJournal = 7 Then
                                Select Case DataKonv.IkkeNullTall(rsFind.Fields("CodeX").Value)
                                    Case 2
                                        ' The full Hon is taken with no cap against dblHonNo.
                                        ' CodeX 2 writes Type 3, CodeX 3 writes Type 5, and any
                                        ' other CodeX writes nothing.
                                        TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value)
                                        dblHonNo = dblHonNo - TempPayment
                                        sqlExecute( _
                                        "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rsFind.Fields("ID").Value & "," & Replace(TempPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ",3)", ErrNo, True)
                                    Case 3
                                        TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value)
                                        dblHonNo = dblHonNo - TempPayment
                                        sqlExecute( _
                                        "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rsFind.Fields("ID").Value & "," & Replace(TempPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ",5)", ErrNo, True)
                                End Select
                            End If
                        Case 2450
                            If Not FormforJournal = 7 Then
                                ' Capped at the remainder like the general case, and written as
                                ' Type 2.
                                TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value)

                                If TempPayment > 0 Then
                                    If TempPayment > dblHonNo Then
                                        TempPayment = dblHonNo
                                    End If
                                End If

                                dblHonNo = dblHonNo - TempPayment

                                If Not (TempPayment = 0) Then
                                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rsFind.Fields("ID").Value & "," & Replace(TempPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ",2)", ErrNo, True)
                                End If
                            End If

                        Case 3300
                            If Not FormforJournal = 7 Then
                                ' The full Hon is taken uncapped and written as Type 4.
                                TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value)

                                dblHonNo = dblHonNo - TempPayment
                                sqlExecute( _
                                "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rsFind.Fields("ID").Value & "," & Replace(TempPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ",4)", ErrNo, True)
                            End If
                        Case 32004
                            If FormforJournal = 0 Then
                                ' Same open-share formula and cap as the 32000/32001 case. The
                                ' negated share is passed on with this row's AnBetID, and the row
                                ' is written as Type 6.
                                TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("FKHon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("TransHon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("Inbet").Value)
                                If TempPayment > 0 Then
                                    If TempPayment > dblHonNo Then
                                        TempPayment = dblHonNo
                                    End If
                                End If
                                dblHonNo = dblHonNo - TempPayment
                                Call DividePayment(jrID, TempPayment * (-1), DataKonv.IkkeNullTall(rsFind.Fields("kode").Value), lngTriggerID, 0, DataKonv.IkkeNullTall(rsFind.Fields("AnBetID").Value), 0, False)

                                If Not (TempPayment = 0) Then
                                    sqlExecute( _
                                    "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rsFind.Fields("ID").Value & "," & Replace(TempPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ",6)", ErrNo, True)
                                End If
                            End If
                        Case Else
                            ' CHECK FOR H√ñGRAD ERS:ATNING

                            FieldCheck = False

                            Select Case FormforJournal
                                Case 0
                                    ' gjelder alt
                                    FieldCheck = True
                                    ' Here only the part of Inbet not counted in InbetFK reduces
                                    ' the share. For example, Hon 800, FKHon 100, TransHon 0,
                                    ' Inbet 300, InbetFK 50 gives 800 - 100 - 0 - 250 = 450.
                                    TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("FKHon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("TransHon").Value) - (DataKonv.IkkeNullTall(rsFind.Fields("Inbet").Value) - DataKonv.IkkeNullTall(rsFind.Fields("Inbetfk").Value))
                                    ' A positive row never gets a negative share; an already
                                    ' overpaid row yields 0 instead.
                                    If DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) > 0 And TempPayment < 0 Then
                                        TempPayment = 0
                                    End If

                                Case 1

                                    ' Fakturafordelingen
                                    FieldCheck = True
                                    ' Type and HaveFaktHon are not in strFields, so this formula
                                    ' relies on the other-payer query supplying them.
                                    If (DataKonv.IkkeNullTall(rsFind.Fields("Type").Value) = 0 And rsFind.Fields("HaveFaktHon").Value = 1) Then
                                        TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("TransHon").Value)
                                    ElseIf DataKonv.IkkeNullTall(rsFind.Fields("Type").Value) = 1 And DataKonv.IkkeNullTall(rsFind.Fields("TransHon").Value) <> 0 Then
                                        TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("TransHon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("Inbet").Value)
                                    Else
                                        TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("FKHon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("TransHon").Value) - (DataKonv.IkkeNullTall(rsFind.Fields("Inbet").Value) - DataKonv.IkkeNullTall(rsFind.Fields("Inbetfk").Value))
                                        If DataKonv.IkkeNullTall(rsFind.Fields("Hon").Value) > 0 And TempPayment < 0 Then
                                            TempPayment = 0
                                        End If
                                    End If
                                Case 2 'Interm Fk andeler
                                    FieldCheck = True
                                    ' In the inline queries of this routine, InbetFK sums Payments
                                    ' of Type 2 or 6.
                                    TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("FKHon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("Inbetfk").Value)

                                Case 6 'Etterbetaling av FK honorar
                                    ' FieldCheck stays False here, so nothing is written for this
                                    ' case.
                                    TempPayment = DataKonv.IkkeNullTall(rsFind.Fields("FKHon").Value) - DataKonv.IkkeNullTall(rsFind.Fields("Inbetfk").Value)

                                Case 7
                                    ' Denne skal ikke splittes her
                            End Select

                            If FieldCheck Then
                                If HonRed Then
                                    ' Adjusts TempPayment and the running values using what
                                    ' CheckForKodeHonRed prepared.
                                    Call UpdateHonRed(rsFind, TempPayment, dblHonNo, FakturaFordeling, FakturaForhold, i)
                                End If
                                ' In regress mode with a negative remainder, the share is negated
                                ' and limited to the remainder. For example, dblHonNo -200 and
                                ' share 300 become -300, then -200, leaving 0.
                                If isRegress AndAlso dblHonNo < 0 Then
                                    TempPayment = -TempPayment
                                    If TempPayment < dblHonNo Then
                                        TempPayment = dblHonNo
                                    End If
                                End If

                                ' Only positive shares are capped; a negative share passes through
                                ' and raises dblHonNo.
                                If TempPayment > 0 Then
                                    If TempPayment > dblHonNo Then
                                        TempPayment = dblHonNo
                                    End If
                                End If

                                dblHonNo = dblHonNo - TempPayment

                                If Not (TempPayment = 0) Then
                                    ' The Payments Type is the FormforJournal value that selected
                                    ' the formula.
                                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rsFind.Fields("ID").Value & "," & Replace(TempPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ", " & FormforJournal & ")", ErrNo, True)
                                End If
                            End If
                    End Select
                End If
                rsFind.MoveNext()
            End While
            ' For ordinary codes the trigger journal gets the negative of the total handed out.
            ' For example, dblHon 500 with 350 allocated leaves 150, and 150 - 500 = -350 is
            ' written against jrID.
            If Kode <> 32004 And Kode <> 32000 And Kode <> 32001 Then
                dblHonNo = dblHonNo - dblHon
                sqlExecute( _
                        "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & jrID & "," & Replace(dblHonNo, ",", ".") & "," & lngTriggerID & ",0,0)", ErrNo, True)
            End If
        End If

        ' This close is only reached on the general path, where the recordset is still open.
        rsFind.Close()

        Exit Sub

' Any error is shown and the remaining allocations are stopped.
ErrorHandler:
        ' The handler closes the shared recordset only if it is still open, since an error can
        ' occur before it is opened or after it is closed.
        VisErr("modFaktura,DividePayments")
        If Not rsFind Is Nothing AndAlso rsFind.State = ObjectStateEnum.adStateOpen Then rsFind.Close()
        Exit Sub

    End Sub

End Module
