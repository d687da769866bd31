' Spreads an incoming amount over open journal charges by inserting rows into the Payments table,
' each tagged with the triggering journal ID. DividePaymentIs first chooses a source query by Kode
' and by whether FaktID or jrID is set. Along the way it may book a first payment directly or hand
' overpaid rows to DividePayment. It then walks the chosen rows and deducts each allocation from a
' running open amount. The SQL builders all receive the shared column list sqlStr2, and the
' Counter value set in the first phase picks both the formula used in the default case and the
' Type written.
Partial Public Module modDividePayment

#Region "DividePayment"

    ''' <summary>
    ''' Callers pass the money to spread as a negative dblHon; lngTriggerID goes into Trigger_ID on
    ''' every insert, and jrID is both a filter for the source queries and the Payment_ID of most
    ''' allocations.
    ''' </summary>
    Private Sub DividePaymentIs(ByVal jrID As Long, ByVal dblHon As Double, _
                                ByVal Kode As Long, ByVal lngTriggerID As Long, _
                                Optional ByVal FaktID As Long = 0, _
                                Optional ByVal lngAnBetID As Long = 0, _
                                Optional ByVal InsuranceSystem As Long = 0, _
                                Optional ByVal isRegress As Boolean = False)

        ' The label below is spelled DividePaymentError, which still matches because Visual Basic
        ' labels ignore case.
        On Error GoTo DividePaymenterror
        Dim rs As ADODB.Recordset

        Dim sqlStr As String = ""
        Dim sqlStr2 As String = ""

        Dim dblPayment As Double
        Dim dblOpenHon As Double
        Dim Counter As Integer
        Dim FKAlreadyPaid As Boolean
        ' Flips the sign so the open amount is positive: a call with -500 leaves 500 to
        ' distribute. dblOpenHon is the running remainder, and dblHon keeps the starting value for
        ' the rest row at the end.
        dblHon = dblHon * -1
        dblOpenHon = dblHon

        ' Counter stays 0 for the default path, becomes 1 for 32004 and 2 for 32000/32001, and
        ' becomes 6 on the Swedish/Finnish second pass; the default case also writes it as the
        ' payment Type.
        Counter = 0
        ' Shared column list handed to every Get...SQLString builder, so each builder's query must
        ' join the J2, J3 and J4 payment sums these columns name; PasFDato comes from a correlated
        ' lookup on MainActor.
        sqlStr2 = " J1.ID,J1.Kode,J1.CodeX,J1.Hon,J1.RefHon, J2.Inbet,J3.InbetFK, J4.InbetTeknik,J1.AnBetID,J1.TVRID " & _
                 ",J1.FKHon,J1.TransHon, J1.TVR99,J1.InsuranceSystem,J1.PID, J1.TakstID, J1.Fordeling, J1.FKHon2, J1.ForhojdErs, J1.Dato, J1.OrgKode " & _
                 " , (SELECT Birthdate FROM MainActor WHERE ActorID = J1.PID) AS PasFDato, J1.TechnicanAmount"

        rs = New ADODB.Recordset

        ' Kode 32004 works through the journal row of the other payer found by AnBetID.
        If Kode = 32004 Then 'Only AnprisningsForekomst
            Counter = 1
            sqlStr = "Select ID, BetID,FaktID from Journal where AnBetID = " & lngAnBetID & " AND KODE = " & oKodeAnnenBetalerAvs
            rs.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rs.EOF = False Then
                If Not IsDBNull(rs.Fields("ID").Value) Then
                    ' dblHon * -1 restores the caller's signed amount, which is booked in full on
                    ' the found row with Payment_ID 0 and Type 0. Replace turns a decimal comma
                    ' into a point for SQL, e.g. 1234,5 becomes 1234.5.
                    Dim sqlstr3 As String = "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & _
                        rs.Fields("ID").Value & "," & Replace(dblHon * -1, ",", ".") & "," & lngTriggerID & ",0,0)"
                    sqlExecute(sqlstr3)
                End If

                'New SQL for other regress payers
                sqlStr = GetDividePaymentOtherPayerSQLString(CLng(IkkeNullTall(rs.Fields("FaktID").Value)), _
                                                 CLng(IkkeNullTall(rs.Fields("BetID").Value)), sqlStr2)

                ' The recordset must be closed here because the same object is opened again for
                ' the main loop.
                rs.Close()

                ' An empty result from the builder means there is nothing to distribute further.
                If sqlStr = "" Then
                    Exit Sub
                End If
            Else
                ' With no other-payer row nothing is booked at all.
                rs.Close()
                rs = Nothing
                Exit Sub
            End If
       
        ElseIf Kode = 32000 Or Kode = 32001 Then 'Regress Bruker = 32000 or Bekreftet Regress = 32001
            If Kode = 32000 Or Kode = 32001 Then 'Regress Bruker = 32000 or Bekreftet Regress = 32001
                ' Counter 2 makes the regress cases in the loop do nothing, since they act only at
                ' Counter 0, and makes the default case pay FKHon - InbetFK as Type 2.
                Counter = 2
                ' Rows under insurance system 200807 are kept apart from all others: only regress
                ' rows on the same side of that value as the caller's InsuranceSystem match, and
                ' the PID of journal jrID is excluded.
                If InsuranceSystem <> 200807 Then
                    sqlStr = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " & jrID.ToString & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem <> 200807"
                Else
                    sqlStr = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " & jrID.ToString & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem = 200807"
                End If
                rs.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If rs.EOF = False Then

                    'Insert payment on this one, because it is not in the loop
                    If Not IsDBNull(rs.Fields("ID").Value) Then

                        ' Only the first returned row gets the full amount here; its ID and FaktID
                        ' then feed the builder that selects the remaining regress payers.
                        Dim sqlstr3 As String = "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & _
                          rs.Fields("ID").Value & "," & Replace(dblHon * -1, ",", ".") & "," & lngTriggerID & ",0,0)"
                        sqlExecute(sqlstr3)
                    End If

                    'New SQL for other regress payers
                    sqlStr = GetDividePaymentSFUSQLString(lngAnBetID, _
                                                     CLng(IkkeNullTall(rs.Fields("FaktID").Value)), _
                                                      CLng(IkkeNullTall(rs.Fields("ID").Value)), sqlStr2, InsuranceSystem)


                End If

                rs.Close()
            End If
        Else

            ' Kode 22000 with an invoice only redistributes surpluses and then leaves without the
            ' main loop or a rest row.
            If FaktID > 0 And Kode = 22000 Then

                ' J2 sums all payments per journal, J3 the types 2, 6 and 17 (InbetFK), and J4 the
                ' types 7 and 17 (InbetTeknik). Only invoice rows with Kode 2000–2300, a positive
                ' CodeY, an ID up to jrID, and an overpayment or no payment at all are kept.
                sqlStr = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from  " & _
                              "((journal as J1 left join " & _
                              "(Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " & _
                              " left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (2,6,17) group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " & _
                              " left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7,17) group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " & _
                              " Where Kode in (2000,2100,2200,2300) AND ISNULL(CodeY,0)>0 And FaktID = " & FaktID & " And (J2.Inbet > J1.Hon Or J2.Inbet Is Null) " & _
                              " AND J1.ID <= " & jrID.ToString

                rs.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)

                While rs.EOF = False
                    ' Unpaid rows have a null Inbet and are skipped here. For Hon 1000 and Inbet
                    ' 1200, Hon - Inbet = -200 is handed to DividePayment with jrID as trigger and
                    ' the same FaktID.
                    If IkkeNullTall(rs.Fields("Inbet").Value) > IkkeNullTall(rs.Fields("Hon").Value) Then
                        DividePayment(CLng(rs.Fields("ID").Value), IkkeNullTall(rs.Fields("Hon").Value) - _
                                      IkkeNullTall(rs.Fields("Inbet").Value), CLng(rs.Fields("Kode").Value), jrID, FaktID)
                    End If
                    rs.MoveNext()
                End While

                rs.Close()
                rs = Nothing
                Exit Sub

            ElseIf FaktID > 0 Then

                'OPUS-1532 changed to point to jeg on different actor ved same ANBET.
                sqlStr = "select B2.ID from betaling B1,betaling B2 where  B1.RID = B2.RID AND B1.PID = B2.PID AND B1.NO = b2.No and B2.NoX Is null AND not B1.NoX is Null AND B1.ID = " & FaktID

                ' Looks for a sibling betaling row with the same RID, PID and NO whose NoX is
                ' empty while the row for FaktID has NoX set. When found, its ID is passed to the
                ' builder with the True flag.
                rs.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)

                If rs.EOF = False Then

                    sqlStr = GetDividePaymentInvoiceSQLString(True, jrID, FaktID, CLng(IkkeNullTall(rs.Fields("ID").Value)), _
                                          sqlStr2, isRegress)
                Else
                    sqlStr = GetDividePaymentInvoiceSQLString(False, jrID, FaktID, 0, sqlStr2, isRegress)
                End If
                'OPUS-1532 END

                rs.Close()

            ElseIf jrID > 0 Then
                ' When the journal triggers itself, charges linked by BetID first get their
                ' surplus handed on, except rows whose KvittNR equals that BetID. Only after that
                ' is the distribution query built.
                If jrID = lngTriggerID Then
                    sqlStr = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from  " & _
                                  "((journal as J1 left join " & _
                                  "(Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " & _
                                  " left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (2,6,17) group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " & _
                                  " left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7,17) group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " & _
                                  " Where Kode in (2000,2100,2200,2300) And BetID = " & jrID & " And BetID <> ISNULL(KvittNR,0) AND (J2.Inbet > J1.Hon Or J2.Inbet Is Null) "

                    rs.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)

                    While rs.EOF = False
                        If IkkeNullTall(rs.Fields("Inbet").Value) > IkkeNullTall(rs.Fields("Hon").Value) Then
                            DividePayment(CLng(rs.Fields("ID").Value), IkkeNullTall(rs.Fields("Hon").Value) - _
                                          IkkeNullTall(rs.Fields("Inbet").Value), CLng(rs.Fields("Kode").Value), jrID)
                        End If
                        rs.MoveNext()
                    End While

                    rs.Close()
                    sqlStr = GetDividePaymentJrSQLString(lngTriggerID, jrID, sqlStr2)
                Else
                    sqlStr = GetDividePaymentJrSQLString(lngTriggerID, jrID, sqlStr2)
                End If

            Else
                ' Without Kode 32000–32004, a FaktID or a jrID there is nothing to select.
                Exit Sub
            End If

        End If

        ' Main pass: every row from the chosen query may receive part of dblOpenHon.
        rs.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If rs.EOF = False Then
NewHon:
            While rs.EOF = False

                'If the charge is fully paid, then don't adjust the rs list - Don't include Regress in this. We Always want regress adjusted.
                If Not (IkkeNullTall(rs.Fields("Hon").Value) = IkkeNullTall(rs.Fields("Inbet").Value)) And (rs.Fields("ID").Value <> jrID) Then

                    ' Before this point, rows already paid exactly and the source journal itself
                    ' are passed over, so jrID never pays itself. Invoice codes and 32003 do
                    ' nothing in this switch.
                    Select Case rs.Fields("Kode").Value

                        Case 22000, 2000, 2100, 2200, 2300 'If Regress jR or normal jR, new system


                        Case 32003
                            'Do nothing at this time

                        Case 32000, 32001, 32010 '32000, 32001 - Regress Bruker og regress by FU, 32010 Byttenummer
                            ' 32010 shares this case but is not acted on.
                            If rs.Fields("Kode").Value = 32000 Or rs.Fields("Kode").Value = 32001 Then
                                If Counter = 0 Then ' Only close selected actor
                                    ' The open balance is Hon minus FKHon, TransHon and Inbet.
                                    ' Only a positive balance is capped at dblOpenHon; a negative
                                    ' one is kept and raises dblOpenHon when subtracted.
                                    dblPayment = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)

                                    If dblPayment > 0 Then
                                        If dblPayment > dblOpenHon Then
                                            dblPayment = dblOpenHon
                                        End If
                                    End If
                                    dblOpenHon = dblOpenHon - dblPayment

                                    ' Passes the allocation on to DividePayment, with the row's
                                    ' TVRID in the lngAnBetID position and its InsuranceSystem.
                                    DividePayment(jrID, dblPayment * -1, rs.Fields("Kode").Value, lngTriggerID, 0, IkkeNullTall(rs.Fields("TVRID").Value), IkkeNullTall(rs.Fields("InsuranceSystem").Value))
                                    If dblPayment <> 0 Then
                                        ' Written with Payment_ID 0 and Type 0, unlike the other
                                        ' cases, which record jrID.
                                        Dim Sqlstr3 As String = "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblPayment, ",", ".") & "," & lngTriggerID & ",0,0)"
                                        sqlExecute(Sqlstr3)
                                    End If
                                End If
                            End If

                        ' The full Hon is booked with no cap and even when it is zero: CodeX 2 is
                        ' written as Type 3 and CodeX 3 as Type 5, and any other CodeX is skipped.
                        Case 2400 'if Renter, only use position 2 and 3
                            Select Case IkkeNullTall(rs.Fields("CodeX").Value)
                                Case 2
                                    dblPayment = IkkeNullTall(rs.Fields("Hon").Value)
                                    dblOpenHon = dblOpenHon - dblPayment

                                    Dim Sqlstr3 As String = "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ",3)"
                                    sqlExecute(Sqlstr3)

                                Case 3
                                    dblPayment = IkkeNullTall(rs.Fields("Hon").Value)
                                    dblOpenHon = dblOpenHon - dblPayment

                                    Dim Sqlstr3 As String = "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ",5)"
                                    sqlExecute(Sqlstr3)
                            End Select

                        ' A positive Hon is capped at what is left. Type 2 places this payment in
                        ' the InbetFK sum that the J3 joins build.
                        Case 2450
                            dblPayment = IkkeNullTall(rs.Fields("Hon").Value)
                            If dblPayment > 0 Then
                                If dblPayment > dblOpenHon Then
                                    dblPayment = dblOpenHon
                                End If
                            End If

                            dblOpenHon = dblOpenHon - dblPayment

                            If dblPayment <> 0 Then
                                Dim Sqlstr3 As String = "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ",2)"
                                sqlExecute(Sqlstr3)
                            End If

                        ' Nothing caps this amount, so dblOpenHon can go below zero and later
                        ' positive payments are then capped to that negative value.
                        Case 3300 'Manuel Skrivnug - Betales alltid

                            dblPayment = IkkeNullTall(rs.Fields("Hon").Value)
                            dblOpenHon = dblOpenHon - dblPayment

                            Dim Sqlstr3 As String = "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ",4)"
                            sqlExecute(Sqlstr3)

                        ' Same calculation as the regress case, but the recursive call passes
                        ' AnBetID and insurance system 0.
                        Case 32004

                            If Counter = 0 Then ' Only close selected actor
                                dblPayment = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                If dblPayment > 0 Then
                                    If dblPayment > dblOpenHon Then
                                        dblPayment = dblOpenHon
                                    End If
                                End If
                                dblOpenHon = dblOpenHon - dblPayment
                                'OPUS-1532 changed from Actor pay to AnBet pay
                                DividePayment(jrID, dblPayment * -1, IkkeNullTall(rs.Fields("kode").Value), lngTriggerID, 0, IkkeNullTall(rs.Fields("AnBetID").Value), 0)

                                If dblPayment <> 0 Then
                                    ' Type 6 is also counted into InbetFK by the J3 joins.
                                    Dim Sqlstr3 As String = "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ",6)"
                                    sqlExecute(Sqlstr3)
                                End If

                            End If

                        Case Else

                            'Changed 12.11.2014 to allow dividing between Fee and Tech-allocation on different actors (although the same Bet
                            Select Case Counter
                                ' Fee part only: Hon 1000, FKHon 300, TransHon 0, Inbet 500,
                                ' InbetFK 200 gives 1000-300-0-(500-200) = 400. It is raised to 0
                                ' when Hon is positive and the result negative.
                                Case 0
                                    FKAlreadyPaid = True
                                    dblPayment = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - (IkkeNullTall(rs.Fields("Inbet").Value) - IkkeNullTall(rs.Fields("Inbetfk").Value))

                                    If IkkeNullTall(rs.Fields("Hon").Value) > 0 Then
                                        If dblPayment < 0 Then
                                            dblPayment = 0
                                        End If
                                    End If
                                ' This case reads Type, HaveFaktHon and, further down,
                                ' Tillbakafort, none of which are in sqlStr2, so they come from
                                ' the query that GetDividePaymentOtherPayerSQLString builds.
                                Case 1
                                    FKAlreadyPaid = True
                                    If IkkeNullTall(rs.Fields("Type").Value) = 0 And rs.Fields("HaveFaktHon").Value = 1 Then
                                        'This is 1st payment before FK
                                        dblPayment = IkkeNullTall(rs.Fields("TransHon").Value)
                                    Else
                                        ' A Type 1 row with TransHon set is owed TransHon less
                                        ' everything already paid on it.
                                        If IkkeNullTall(rs.Fields("Type").Value) = 1 And IkkeNullTall(rs.Fields("TransHon").Value) <> 0 Then
                                            dblPayment = IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            'This is the rest after payment before FK
                                            dblPayment = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - (IkkeNullTall(rs.Fields("Inbet").Value) - IkkeNullTall(rs.Fields("Inbetfk").Value))

                                            If IkkeNullTall(rs.Fields("Hon").Value) > 0 Then
                                                If dblPayment < 0 Then
                                                    dblPayment = 0
                                                End If
                                            End If

                                            ' If the starting amount was not negative, a negative
                                            ' result is also zeroed even when Hon is negative.
                                            If dblPayment < 0 And dblHon >= 0 Then
                                                dblPayment = 0
                                            End If
                                        End If

                                    End If

                                ' Regress payers owe only the FK part not yet paid, e.g. FKHon 300
                                ' and InbetFK 100 gives 200.
                                Case 2
                                    FKAlreadyPaid = True
                                    dblPayment = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbetfk").Value)


                                ' Second pass: the same FK remainder, written as Type 6.
                                Case 6
                                    FKAlreadyPaid = True
                                    dblPayment = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbetfk").Value)

                                Case 7
                                    'Placeholder for TechnicanAmount

                                Case Else

                            End Select

                            ' Cases 0, 1, 2 and 6 set the flag and nothing in the routine clears
                            ' it.
                            If FKAlreadyPaid = True Then

                                ' For a regress invoice with a negative remainder the allocation
                                ' is flipped and not allowed past it: open -300 and payment 500
                                ' give -500, which is raised to -300.
                                If isRegress AndAlso dblOpenHon < 0 Then
                                    'For a Regress invoice give the last, with the smallest amount to the older prateinsende.
                                    dblPayment = -dblPayment
                                    If dblPayment < dblOpenHon Then dblPayment = dblOpenHon
                                End If

                                ' A positive share is capped at what is left: open 250 and payment
                                ' 400 book 250, and later rows then get nothing.
                                If dblPayment > 0 Then
                                    If dblPayment > dblOpenHon Then
                                        dblPayment = dblOpenHon
                                    End If
                                Else

                                    ' A negative share is limited by dblOpenHon only for rows with
                                    ' Tillbakafort = 1; any other negative share is written in
                                    ' full and raises the remainder.
                                    If dblPayment < 0 Then
                                        'Virtual payments for FK - Only Hit the 1st payment (0) tak-regulering.
                                        If rs.Fields("Tillbakafort").Value = 1 Then
                                            'Only Renteberegnes (jrType 5) jRid can generate negative payments
                                            If dblPayment < dblOpenHon Then
                                                dblPayment = dblOpenHon
                                            End If
                                        End If
                                    End If
                                End If

                                dblOpenHon = dblOpenHon - dblPayment

                                If dblPayment <> 0 Then
                                    ' Type is the current Counter and Payment_ID is jrID, so the
                                    ' J3 sums count passes 2 and 6 as InbetFK.
                                    Dim Sqlstr3 As String = "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblPayment, ",", ".") & "," & lngTriggerID & "," & jrID & ", " & Counter & ")"
                                    sqlExecute(Sqlstr3)
                                End If

                            End If
                    End Select
                End If
                rs.MoveNext()
            End While

            ' The regress codes skip both the FK pass and the rest row and go straight to closing.
            If Not Kode = 32004 And _
               Not Kode = 32000 And Not Kode = 32001 Then 'No FK if this is a regress/proposed regress

                ' For Swedish or Finnish, any remainder starts one more pass over the same rows
                ' with Counter 6; the Counter <> 6 test stops a third pass.
                If (OpusLang = OpusLanguage.Swedish Or OpusLang = OpusLanguage.Finnish) And dblOpenHon <> 0 _
                            And Counter <> 6 Then
                    'Add "Or Counter = 7" if this should be done only for J18. But NOT!!
                    Counter = 6
                    rs.MoveFirst()
                    GoTo NewHon
                End If
            Else
                GoTo DividePaymentHon5End
            End If

            ' What is booked on the source journal is minus the total allocated. With dblHon 500
            ' and 400 allocated, dblOpenHon is 100, and 100 - 500 = -400 is written on jrID as
            ' Type 0.
            dblOpenHon = dblOpenHon - dblHon

            Dim sqlstrRest As String = "Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & jrID & "," & Replace(dblOpenHon, ",", ".") & "," & lngTriggerID & ",0,0)"
            sqlExecute(sqlstrRest)

DividePaymentHon5End:
            rs.Close()

            Exit Sub
        End If
        ' A query with no rows books nothing, not even the rest row.
        rs.Close()

        Exit Sub

' VisErr reports the error and the routine then returns. A failed query or insert therefore stops
' the later inserts.
DividePaymentError:

        VisErr("modFaktura,DividePayments")
        Exit Sub
    End Sub

#End Region

End Module
