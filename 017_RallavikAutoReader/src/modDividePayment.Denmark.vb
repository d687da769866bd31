' Splits an incoming payment over the journal rows it covers, writing one Payments row for each
' journal row that gets a share. DividePaymentDk first builds a row query from Kode and the ids it
' is given: other-payer rows for 32004, partner rows found through TVRID for 32000/32001, invoice
' rows when FaktID is set, or rows tied to jrID. Some branches first send overpaid rows back
' through DividePayment. The chosen rows are then walked in one or more passes, and the pass mode
' in intBolRunTeknik decides each row's share and is stored as its payment Type. A running
' remainder, dblHonLeft, caps the capped shares, and in the general case the distributed total is
' booked on jrID with the opposite sign.
Imports Rallavik.BusinessLogic
Imports OPUS.BusinessLogic.DA
Imports ADODB

Partial Public Module modDividePayment



    ''' <summary>
    ''' Kode picks the branch that builds the row query, FaktID, jrID and lngAnBetID feed that
    ''' query, and lngTriggerID is stored as Trigger_ID on every inserted payment. isRegress changes
    ''' how shares are signed and stops stored Type 7 payments from being subtracted. Nested
    ''' DividePayment calls can divide further rows before the current row's own share is inserted.
    ''' </summary>
    Private Sub DividePaymentDk(ByVal jrID As Long, ByVal dblHon As Double, ByVal Kode As Long, ByVal lngTriggerID As Long, Optional ByVal FaktID As Long = 0, Optional ByVal lngAnBetID As Long = 0, Optional ByVal InsuranceSystem As Long = 0, Optional ByVal isRegress As Boolean = False)
        ' Any error goes to VisErr and ends the routine, so a failed insert or read stops the loop
        ' and the later inserts.
        On Error GoTo DividePaymenterr
        ' One recordset is reused for every query in turn, and each query closes it before the
        ' next Open.
        Dim rs As ADODB.Recordset = Nothing
        Dim strSQL As String = ""
        ' Share for the current row; it is usually capped against dblHonLeft before it is posted.
        Dim dblHov As Double
        ' Part of the payment not yet handed out. Codes 2400 and 3300 subtract their full Hon with
        ' no cap, so this can drop below zero.
        Dim dblHonLeft As Double

        ' These get their values only from the GetDividePaymentCompensation calls and are read
        ' right after each call; their sum is the part taken off Hon.
        Dim dblRest, dblEgenAndel As Double
        Dim dblEgenAndelToRemoved As Double

        ' Pass mode for the main loop, with values 0, 1 (32004 branch), 2 (32000/32001 branch), 6
        ' (follow-up pass) and 7 (first pass ahead of mode 0). The Case Else branch stores it as
        ' the payment Type.
        Dim intBolRunTeknik As Integer
        ' Mode to return to after the mode-7 pass; it is set only when the mode starts as 0, so it
        ' always restores 0.
        Dim intSaveBolRunTeknik As Integer

        'only for DK
        If OpusLang = 5 Then Exit Sub

        ' A caller passing -500 gives dblHon = 500 and dblHonLeft = 500. The direct inserts in the
        ' 32004 and 32000/32001 branches multiply by -1 again, so they store the caller's -500.
        dblHon = dblHon * -1

        dblHonLeft = dblHon
        'trying here not to try again
        intBolRunTeknik = 0


        ' Column list passed to the SQL builders below; the main loop reads these columns by name.
        ' PasFDato is a per-row subquery on MainActor so the birth date can go to
        ' GetDividePaymentCompensation.
        Dim strSelectMaaleFelter As String = " J1.ID,J1.Kode,J1.CodeX,J1.Hon,J1.RefHon, " & _
                                             "J2.Inbet,J3.InbetFK, J4.InbetTeknik,J1.AnBetID,J1.TVRID ," & _
                                             "J1.FKHon,J1.TransHon, J1.TVR99,J1.InsuranceSystem,J1.PID, J1.TakstID, J1.Fordeling, " & _
                                             "J1.FKHon2, J1.ForhojdErs, J1.Dato, J1.OrgKode  , (SELECT Birthdate FROM MainActor WHERE ActorID = J1.PID) AS PasFDato, J1.TechnicanAmount"
        rs = New ADODB.Recordset
        If Kode = 32004 Then 'Kode 32004 er fælles for alle inter danmark
            ' Mode 1 means the main loop runs only once: the mode-7 pass needs mode 0, and the
            ' check after the loop jumps straight to the exit for 32004, so no closing posting on
            ' jrID is made.
            intBolRunTeknik = 1
            ' Finds the other payer's journal row by AnBetID and the code held in
            ' oKodeAnnenBetalerAvs.
            strSQL = "Select ID, BetID,FaktID from Journal where AnBetID = " & lngAnBetID & " AND KODE = " & oKodeAnnenBetalerAvs

            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            ' Only the first matching row is used; if there is none, the routine ends with nothing
            ' posted.
            If Not rs.EOF Then
                If Not IsDBNull(rs.Fields("ID").Value) Then
                    ' Books the whole amount, with its sign restored, on that row as Type 0 with
                    ' Payment_ID 0 before any split. Replace turns a decimal comma from the string
                    ' conversion into the point SQL expects, so 12,5 becomes 12.5.
                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHon * -1, ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)
                End If
                ' The found row's FaktID and BetID, passed through IkkeNullTall, choose the rows
                ' for the main loop.
                strSQL = GetDividePaymentOtherPayerSQLString(CLng(IkkeNullTall(rs.Fields("FaktID").Value)), CLng(IkkeNullTall(rs.Fields("BetID").Value)), strSelectMaaleFelter)
                rs.Close()
                ' An empty string from the builder ends the routine, leaving only the insert above
                ' in place.
                If strSQL = "" Then

                    Exit Sub
                End If
            Else
                ' No other-payer row was found, so the routine closes the recordset and returns
                ' with no posting.
                rs.Close()
                rs = Nothing

                Exit Sub
            End If

            'Terapi in Sverige 
        ElseIf Kode = 32000 Or Kode = 32001 Then
            ' The Kode and OpusLang pairs accepted here are the same pairs the main loop tests for
            ' 32000 and 32001 rows.
            If (Kode = 32000 And (OpusLang = 0 Or OpusLang = 1 Or OpusLang = 2 Or OpusLang = 4)) Or (Kode = 32001 And (OpusLang = 0 Or OpusLang = 1 Or OpusLang = 3)) Then
                ' In mode 2 the main loop posts FKHon-based shares in Case Else. The
                ' 32000/32001/32004 cases act only in mode 0, so they do nothing in this mode.
                intBolRunTeknik = 2

                If OpusLang = 1 Or OpusLang = 0 Or OpusLang = 4 Then
                    'Vi skal joine Kode 32000 med 32001 ud fra patient og behandling samt forsikringssystem.
                    If Not (InsuranceSystem = 200807) Then
                        ' Matches rows of either code on the same TVRID but for a patient other
                        ' than the one on jrID's row. The InsuranceSystem test keeps the caller's
                        ' side of the 200807 split.
                        strSQL = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " & jrID & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem <> 200807"
                    Else
                        strSQL = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " & jrID & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem = 200807"
                    End If
                ElseIf OpusLang = 3 Then
                    ' For OpusLang 3, partner rows are found by TVRID among codes 2000–2300 and
                    ' 22000.
                    strSQL = "Select ID,FaktID from Journal where Kode IN(2000, 2100, 2200, 2300, 22000) AND TVRID = " & lngAnBetID
                Else
                    ' Any other accepted OpusLang treats lngAnBetID as the journal ID itself.
                    strSQL = "Select ID,FaktID from Journal where ID = " & lngAnBetID
                End If

                rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                ' As in the 32004 branch, only the first row is booked and used to build the
                ' query.
                If Not rs.EOF Then

                    If Not IsDBNull(rs.Fields("ID").Value) Then
                        'Her skal vi ikke gøre noget ved hoved postningen
                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHon * -1, ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)
                    End If
                    ' The builder gets the first row's FaktID and ID, plus InsuranceSystem
                    ' narrowed to Integer by CInt.
                    strSQL = GetDividePaymentSFUSQLString(lngAnBetID, CLng(IkkeNullTall(rs.Fields("FaktID").Value)), CLng(IkkeNullTall(rs.Fields("ID").Value)), strSelectMaaleFelter, CInt(InsuranceSystem))
                End If
                rs.Close()
            End If
            'Kode = 22000, 2000, 2100 og 2200 simulation af factura 
            'Her skal vi splite kun de ting som er blevet postet
        ElseIf FaktID > 0 And Kode = 22000 Then

            ' Selects the invoice's rows of codes 2000–2300 that have CodeY above 0 and ID no
            ' higher than jrID, where the summed payments (J2) exceed Hon or there are none. J3
            ' sums only Type 6 payments per row and J4 only Type 7.
            strSQL = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from " & _
                     " ((journal as J1 left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " & _
                     " left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (6) group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " & _
                     " left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7) group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " & _
                     " Where Kode in (2000,2100,2200,2300) AND ISNULL(CodeY,0)>0 And FaktID = " & FaktID & " And (J2.Inbet > J1.Hon Or J2.Inbet Is Null) " & _
                     " AND J1.ID <= " & jrID.ToString()


            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)

            Do While Not rs.EOF
                ' Only rows whose payments exceed Hon are handed on; rows let through by the Is
                ' Null part of the filter must still pass this test.
                If IkkeNullTall(rs.Fields("Inbet").Value) > IkkeNullTall(rs.Fields("Hon").Value) Then
                    ' The excess goes back to DividePayment as a negative amount with jrID as
                    ' trigger, so Hon 300 and Inbet 350 give -50. The row's own Kode decides which
                    ' branch the nested call takes.
                    DividePayment(CLng(rs.Fields("ID").Value), IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("Inbet").Value), CLng(rs.Fields("Kode").Value), jrID, FaktID, 0, 0, False)
                End If

                rs.MoveNext()
            Loop
            rs.Close()
            rs = Nothing

            ' This branch never reaches the main loop; the excess splits are its whole work.
            Exit Sub
            'Det her er kun når vi vil dividire betpåfølsel 
        ElseIf FaktID > 0 Then
            ' Pairs the invoice row with another betaling row of the same RID, PID and No whose
            ' NoX is null, while the invoice's own NoX is set.
            strSQL = "select B2.ID from betaling B1,betaling B2 where " &
                            " B1.RID = B2.RID AND B1.PID = B2.PID AND B1.NO = b2.No and B2.NoX Is null AND not B1.NoX is Null" &
                            " AND B1.ID = " & FaktID

            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)

            ' If such a row exists, its ID goes to the builder with True; otherwise the builder
            ' gets False and 0.
            If Not rs.EOF Then
                strSQL = GetDividePaymentInvoiceSQLString(True, jrID, FaktID, CLng(IkkeNullTall(rs.Fields("ID").Value)), strSelectMaaleFelter, isRegress)
            Else
                strSQL = GetDividePaymentInvoiceSQLString(False, jrID, FaktID, 0, strSelectMaaleFelter, isRegress)
            End If
            rs.Close()
            'Har vi en bet post der ikke har en faktura tilknytning så kan vi hente det her
            'Vi henter på den første og fremefter

        ElseIf jrID > 0 Then
            ' Only when the payment row triggers its own split are overpaid rows on BetID = jrID
            ' first sent back through DividePayment, as in the 22000 branch. Rows whose KvittNR
            ' equals BetID are left out.
            If jrID = lngTriggerID Then
                strSQL = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from " & _
                        " ((journal as J1 left join (Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " & _
                        " left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (6) group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " & _
                        " left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7) group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " & _
                        " Where Kode in (2000,2100,2200,2300) And BetID = " & jrID & " And BetID <> ISNULL(KvittNR,0) AND (J2.Inbet > J1.Hon Or J2.Inbet Is Null) "

                rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)

                Do While Not rs.EOF
                    If IkkeNullTall(rs.Fields("Inbet").Value) > IkkeNullTall(rs.Fields("Hon").Value) Then
                        DividePayment(CLng(rs.Fields("ID").Value), IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("Inbet").Value), CLng(rs.Fields("Kode").Value), jrID, 0, 0, 0, False)
                    End If

                    rs.MoveNext()
                Loop
                rs.Close()
                ' Both paths end with the same journal query built from the trigger and jrID.
                strSQL = GetDividePaymentJrSQLString(lngTriggerID, jrID, strSelectMaaleFelter)
            Else
                strSQL = GetDividePaymentJrSQLString(lngTriggerID, jrID, strSelectMaaleFelter)
            End If
        Else

            ' There is no code, invoice or journal id to work from, so nothing is posted.
            Exit Sub
        End If


        ' An empty result skips to the close at the end without any posting.
        rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rs.EOF Then
            'Minus alle kontakter|
            If intBolRunTeknik = 0 Then
                ' A mode-0 call first runs the whole loop in mode 7, then runs it again in the
                ' saved mode 0.
                intSaveBolRunTeknik = intBolRunTeknik
                intBolRunTeknik = 7
            End If
' Target for each later pass. The recordset is rewound before every jump and dblHonLeft carries
' over, so each later pass only gets what earlier passes left.
Redo_Dividepayment:
            Do While Not rs.EOF
                ' Skips rows where Hon equals Inbet, and the payment's own row.
                If Not (IkkeNullTall(rs.Fields("Hon").Value) = IkkeNullTall(rs.Fields("Inbet").Value)) And rs.Fields("ID").Value <> jrID Then
                    Select Case rs.Fields("Kode").Value
                        ' Codes 2000–2300 and 22000 get no share in this loop.
                        Case Is = 22000, 2000, 2100, 2200, 2300
                        Case Is = 32003
                            'Ar AFA Svensk api som bruger andra fält kolla ovanstående kod
                        Case Is = 32000, 32001, 32010
                            'Vi har denna hellikopn fordi vi kan opdaterea ej Kode 32000 inden vi har räknat på 32001
                            If (rs.Fields("Kode").Value = 32000 And (OpusLang = 0 Or OpusLang = 1 Or OpusLang = 2 Or OpusLang = 4)) Or _
                                (rs.Fields("Kode").Value = 32001 And (OpusLang = 0 Or OpusLang = 1 Or OpusLang = 3)) Then
                                ' Only mode 0 acts here, so these rows are skipped in the mode 7,
                                ' 2 and 6 passes. Code 32010 never meets the test above and is
                                ' always skipped.
                                Select Case intBolRunTeknik
                                    Case Is = 0
                                        If OpusLang = 1 Then
                                            ' Under OpusLang 1, a row in insurance system 200807
                                            ' whose PID differs from FinnTVRPID(-32000) gets no
                                            ' share and no nested call.
                                            If rs.Fields("InsuranceSystem").Value = 200807 And rs.Fields("PID").Value <> FinnTVRPID(-32000) Then
                                                'Moste skip body from here for Kode 32001
                                                Exit Select
                                            End If

                                            'Vi skal kun sjekke dette hvis det er en takst Kontakt.... 
                                            'ForsLagstabel vil man ikke dette Hvis det så er en ForsLag Kontakt med takst v[rde.
                                            GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), CLng(IkkeNullTall(rs.Fields("TakstID").Value)), CStr(IkkeNull(rs.Fields("Fordeling").Value)), IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), CDate(rs.Fields("Dato").Value), IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), dblRest, dblEgenAndel, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                            ' For OpusLang 1 the share is Hon less dblRest and
                                            ' dblEgenAndel, less TransHon and Inbet. For example,
                                            ' Hon 1000, dblRest 100, dblEgenAndel 200, TransHon 0
                                            ' and Inbet 300 give 400.
                                            dblEgenAndelToRemoved = dblRest + dblEgenAndel
                                            dblHov = IkkeNullTall(rs.Fields("Hon").Value) - dblEgenAndelToRemoved - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        ElseIf OpusLang = 3 And IkkeNullTall(rs.Fields("KelaHon").Value) = 0 Then
                                            dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        End If

                                        ' A positive share is capped at what remains, but a
                                        ' negative share is not, so it raises dblHonLeft. A
                                        ' remainder of 250 with a share of 400 gives 250 and
                                        ' leaves 0.
                                        If dblHov > 0 Then
                                            If dblHov > dblHonLeft Then
                                                dblHov = dblHonLeft
                                            End If
                                        End If

                                        dblHonLeft = dblHonLeft - dblHov
                                        ' Runs the nested split for jrID with the share negated,
                                        ' this row's code, its TVRID as lngAnBetID and its
                                        ' InsuranceSystem. The call is made even when the share is
                                        ' 0.
                                        DividePayment(jrID, dblHov * -1, CLng(rs.Fields("Kode").Value), lngTriggerID, 0, CLng(IkkeNullTall(rs.Fields("TVRID").Value)), CLng(IkkeNullTall(rs.Fields("InsuranceSystem").Value)), False)

                                        If Not dblHov = 0 Then
                                            ' Booked as Type 0 with Payment_ID 0, unlike the Case
                                            ' Else postings, which carry jrID.
                                            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHov, ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)
                                        End If
                                End Select
                            End If
                        Case Is = 2400
                            ' Skipped in modes 7 and 6. The full Hon is taken with no cap: CodeX 2
                            ' books Type 3, CodeX 3 books Type 5, and any other CodeX books
                            ' nothing.
                            If Not (intBolRunTeknik = 7 Or intBolRunTeknik = 6) Then
                                Select Case IkkeNullTall(rs.Fields("CodeX").Value)
                                    Case Is = 2
                                        dblHov = IkkeNullTall(rs.Fields("Hon").Value)
                                        dblHonLeft = dblHonLeft - dblHov
                                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHov, ",", ".") & "," & lngTriggerID & "," & jrID & ",3)", 0, True)
                                    Case Is = 3
                                        dblHov = IkkeNullTall(rs.Fields("Hon").Value)
                                        dblHonLeft = dblHonLeft - dblHov
                                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHov, ",", ".") & "," & lngTriggerID & "," & jrID & ",5)", 0, True)
                                End Select
                            End If
                        Case Is = 2450 'Fakturagebyr
                            ' Runs in every mode except 7, including mode 6. Unlike 2400 and 3300,
                            ' the amount is capped, and it is booked as Type 2.
                            If Not (intBolRunTeknik = 7) Then
                                dblHov = IkkeNullTall(rs.Fields("Hon").Value)

                                If dblHov > 0 Then
                                    If dblHov > dblHonLeft Then
                                        dblHov = dblHonLeft
                                    End If
                                End If

                                dblHonLeft = dblHonLeft - dblHov

                                If Not dblHov = 0 Then
                                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHov, ",", ".") & "," & lngTriggerID & "," & jrID & ",2)", 0, True)
                                End If

                            End If
                        Case Is = 3300
                            ' Follows the same mode rule as 2400: the full Hon is taken without a
                            ' cap and booked as Type 4.
                            If Not (intBolRunTeknik = 7 Or intBolRunTeknik = 6) Then
                                dblHov = IkkeNullTall(rs.Fields("Hon").Value)
                                dblHonLeft = dblHonLeft - dblHov

                                sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHov, ",", ".") & "," & lngTriggerID & "," & jrID & ",4)", 0, True)
                            End If
                        Case Is = 32004
                            ' Acts only in mode 0 and uses the same share formulas as the
                            ' 32000/32001 case. The nested call gets the row's AnBetID and no
                            ' InsuranceSystem, and the booking is Type 6 with Payment_ID jrID.
                            If intBolRunTeknik = 0 Then
                                If OpusLang = 1 Then
                                    'Vi skal kun sjekke dette hvis det er en takst Kontakt.... 
                                    'ForsLagstabel vil man ikke dette Hvis det så er en ForsLag Kontakt med takst v[rde.
                                    'Vi vælger at være enige og siger at der ikke skal være en takst Kontakt til ForsLaget
                                    'Og så er det ForsLaget der skal dividerers op
                                    GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), CLng(IkkeNullTall(rs.Fields("TakstID").Value)), CStr(IkkeNull(rs.Fields("Fordeling").Value)), IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), CDate(rs.Fields("Dato").Value), IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), dblRest, dblEgenAndel, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                    dblEgenAndelToRemoved = dblRest + dblEgenAndel

                                    dblHov = IkkeNullTall(rs.Fields("Hon").Value) - dblEgenAndelToRemoved - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                ElseIf OpusLang = 3 And IkkeNullTall(rs.Fields("KelaHon").Value) = 0 Then
                                    dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                Else
                                    dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                End If
                                If dblHov > 0 Then
                                    If dblHov > dblHonLeft Then
                                        dblHov = dblHonLeft
                                    End If
                                End If


                                dblHonLeft = dblHonLeft - dblHov

                                DividePayment(jrID, dblHov * -1, CLng(IkkeNullTall(rs.Fields("kode").Value)), lngTriggerID, 0, CLng(IkkeNullTall(rs.Fields("AnBetID").Value)), 0, False)

                                If Not dblHov = 0 Then
                                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHov, ",", ".") & "," & lngTriggerID & "," & jrID & ",6)", 0, True)
                                End If
                            End If
                        Case Else
                            'Lets Divide theame post here 
                            Dim bolSetPostering As Boolean

                            ' bolSetPostering is declared inside the loop without an initializer,
                            ' so in VB it keeps its value from the previous row. Branches that do
                            ' not assign it, such as mode 6 for OpusLang 0 and 4, use that earlier
                            ' value.
                            Select Case intBolRunTeknik
                                Case Is = 0
                                    bolSetPostering = True
                                    If OpusLang = 0 Then
                                        ' For OpusLang 0, when FKHon equals Inbet the payments are
                                        ' not subtracted again. Hon 1000, FKHon 600, TransHon 0
                                        ' and InbetFK 600 give 1000 - 600 + 600 = 1000.
                                        If IkkeNullTall(rs.Fields("FKHon").Value) = IkkeNullTall(rs.Fields("Inbet").Value) Then
                                            dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) + IkkeNullTall(rs.Fields("Inbetfk").Value)
                                        Else
                                            dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) + IkkeNullTall(rs.Fields("Inbetfk").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        End If
                                    ElseIf OpusLang = 4 Then
                                        ' For OpusLang 4, Hon 1000, FKHon 600, TransHon 0, Inbet
                                        ' 200 and InbetFK 150 give 350.
                                        dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value) + IkkeNullTall(rs.Fields("Inbetfk").Value)
                                    ElseIf OpusLang = 1 Then
                                        GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), CLng(IkkeNullTall(rs.Fields("TakstID").Value)), CStr(IkkeNull(rs.Fields("Fordeling").Value)), IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), CDate(rs.Fields("Dato").Value), IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), dblRest, dblEgenAndel, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                        dblEgenAndelToRemoved = dblRest + dblEgenAndel
                                        dblHov = IkkeNullTall(rs.Fields("Hon").Value) - dblEgenAndelToRemoved - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                    ElseIf OpusLang = 3 And IkkeNullTall(rs.Fields("KelaHon").Value) = 0 Then
                                        dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                    Else
                                        dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                    End If
                                Case Is = 1
                                    'Og dette er for at tildele de Præestationer som ikke er blevet taget pa en regning
                                    bolSetPostering = True
                                    ' In mode 1, a Type 0 row with HaveFaktHon 1 takes exactly
                                    ' TransHon, and a Type 1 row with TransHon takes TransHon less
                                    ' Inbet. Other rows fall back to the mode-0 formulas, with
                                    ' InbetTeknik also subtracted under OpusLang 1.
                                    If IkkeNullTall(rs.Fields("Type").Value) = 0 And rs.Fields("HaveFaktHon").Value = 1 Then
                                        dblHov = IkkeNullTall(rs.Fields("TransHon").Value)
                                    Else
                                        If IkkeNullTall(rs.Fields("Type").Value) = 1 And Not IkkeNullTall(rs.Fields("TransHon").Value) = 0 Then
                                            dblHov = IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            If OpusLang = 1 Then
                                                'Vi skal kun sjekke dette hvis det er en takst Kontakt.... 
                                                'ForsLagstabel vil man ikke dette Hvis det så er en ForsLag Kontakt med takst v[rde.
                                                GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), CLng(IkkeNullTall(rs.Fields("TakstID").Value)), CStr(IkkeNull(rs.Fields("Fordeling").Value)), IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), CDate(rs.Fields("Dato").Value), IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), dblRest, dblEgenAndel, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                                dblEgenAndelToRemoved = dblRest + dblEgenAndel

                                                dblHov = IkkeNullTall(rs.Fields("Hon").Value) - dblEgenAndelToRemoved - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value) - IkkeNullTall(rs.Fields("InbetTeknik").Value)
                                            ElseIf OpusLang = 3 And IkkeNullTall(rs.Fields("KelaHon").Value) = 0 Then
                                                dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            Else
                                                'This will corrected the Afregnet post with additional honorar and a payment
                                                dblHov = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            End If
                                        End If
                                    End If
                                Case Is = 2

                                    'Vi skal bikke bruge IkkeNullTall(rs.Fields("InbetFK").Value) da man delbetaling 
                                    'kommer sånna styggsultan felen retuning fra db
                                    bolSetPostering = True
                                    If OpusLang = 1 Then
                                        'Vi skal kun sjekke dette hvis det er en takst Kontakt.... 
                                        'ForsLagstabel vil man ikke dette Hvis det så er en ForsLag Kontakt med takst v[rde.
                                        'Vi vælger at være enige og siger at der ikke skal være en takst Kontakt til ForsLaget
                                        'Og så er det ForsLaget der skal dividerers op
                                        GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), CLng(IkkeNullTall(rs.Fields("TakstID").Value)), CStr(IkkeNull(rs.Fields("Fordeling").Value)), IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), CDate(rs.Fields("Dato").Value), IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), dblRest, dblEgenAndel, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                        ' Mode 2 under OpusLang 1 takes the compensation parts
                                        ' themselves less the Type 6 payments, so dblRest 100,
                                        ' dblEgenAndel 200 and InbetFK 50 give 250.
                                        dblHov = dblRest + dblEgenAndel - IkkeNullTall(rs.Fields("Inbetfk").Value)
                                    ElseIf OpusLang = 3 Then
                                        'You can make one of this for each contry not just take and be lazy......
                                        If rs.Fields("Kode").Value <> 32000 Then
                                            dblHov = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            ' Under OpusLang 3, code 32000 rows get no posting in
                                            ' mode 2.
                                            bolSetPostering = False
                                            ' This dirty code was for SVENSKEN and now SWEDEN under revision and there is a big mess
                                            'so for now havd to delle with mess with Sweden 
                                        End If
                                    Else
                                        ' Other OpusLang values take FKHon less all payments on
                                        ' the row.
                                        dblHov = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)

                                    End If
                                Case Is = 6
                                    ' Mode 6 for OpusLang 0 and 4 takes FKHon less the Type 6
                                    ' payments already made.
                                    If OpusLang = 0 Or OpusLang = 4 Then
                                        dblHov = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbetfk").Value)
                                    ElseIf OpusLang = 1 Then
                                        bolSetPostering = True
                                        GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), CLng(IkkeNullTall(rs.Fields("TakstID").Value)), CStr(IkkeNull(rs.Fields("Fordeling").Value)), IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), CDate(rs.Fields("Dato").Value), IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), dblRest, dblEgenAndel, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))

                                        Dim dblFKHonTeknik As Double = 0
                                        ' Reads the row's Type 7 payments in a separate query.
                                        ' Only the first returned row counts, and regress calls
                                        ' ignore it.
                                        Dim ds As DataSet = DatabaseFactory.ExecuteDataSet("SELECT Hon FROM Payments WHERE Journal_ID = " & rs.Fields("ID").Value & " AND Type = 7", Nothing, Nothing, Nothing, 30, CommandType.Text)

                                        If ds.Tables(0).Rows.Count > 0 AndAlso isRegress = False Then
                                            dblFKHonTeknik = CDbl(ds.Tables(0).Rows(0)("Hon"))
                                        End If

                                        ' For example, dblRest 100, dblEgenAndel 200, InbetFK 50
                                        ' and a Type 7 payment of 30 give 220.
                                        dblHov = dblRest + dblEgenAndel - IkkeNullTall(rs.Fields("Inbetfk").Value) - dblFKHonTeknik
                                    End If
                                Case Is = 7
                                    If OpusLang = 1 Then
                                        ' Mode 7 posts the unpaid part of TechnicanAmount, so
                                        ' TechnicanAmount 400 with InbetTeknik 150 gives 250.
                                        If Not (IkkeNullTall(rs.Fields("TechnicanAmount").Value) = 0) Then
                                            bolSetPostering = True
                                            dblHov = IkkeNullTall(rs.Fields("TechnicanAmount").Value) - IkkeNullTall(rs.Fields("InbetTeknik").Value)
                                        Else
                                            dblHov = 0
                                        End If
                                    End If
                            End Select

                            If bolSetPostering Then
                                ' For regress calls with a negative remainder, the share is
                                ' flipped and floored at the remainder: a remainder of -200 with a
                                ' share of 300 gives -300, then -200.
                                If isRegress = True AndAlso dblHonLeft < 0 Then
                                    dblHov = -dblHov

                                    If dblHov < dblHonLeft Then
                                        dblHov = dblHonLeft
                                    End If
                                End If

                                ' Positive shares are capped at the remainder. Negative shares are
                                ' floored at it only in mode 6 under OpusLang 1; otherwise they
                                ' pass unchanged.
                                If dblHov > 0 Then
                                    If dblHov > dblHonLeft Then
                                        dblHov = dblHonLeft
                                    End If
                                Else
                                    'Om det är en -99999 postering och det är LNums Dekning
                                    'Det är då honorar 
                                    If dblHov < 0 And intBolRunTeknik = 6 And OpusLang = 1 Then
                                        If dblHov < dblHonLeft Then
                                            dblHov = dblHonLeft
                                        End If
                                    End If
                                End If

                                dblHonLeft = dblHonLeft - dblHov
                                If Not dblHov = 0 Then
                                    ' The pass mode is stored as Type and jrID as Payment_ID. The
                                    ' Type 6 and Type 7 sums queried above (J3, J4) count postings
                                    ' made in those modes.
                                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & rs.Fields("ID").Value & "," & Replace(dblHov, ",", ".") & "," & lngTriggerID & "," & jrID & ", " & intBolRunTeknik & ")", 0, True)
                                End If
                            End If
                    End Select
                End If
                rs.MoveNext()
            Loop

            ' After the mode-7 pass, the loop runs again in the saved mode on the same recordset.
            If intBolRunTeknik = 7 Then
                intBolRunTeknik = intSaveBolRunTeknik
                rs.MoveFirst()
                GoTo Redo_Dividepayment
            End If

            ' For 32000, 32001 and 32004 the routine stops here, with no mode-6 pass and no
            ' closing posting on jrID.
            If Not (Kode = 32004 Or Kode = 32000 Or Kode = 32001) Then
                ' Under OpusLang 1 or 4, a remainder left after the earlier passes starts one
                ' mode-6 pass; the mode test keeps it from repeating.
                If (OpusLang = 1 Or OpusLang = 4) And Not (dblHonLeft = 0) And Not (intBolRunTeknik = 6) Then
                    intBolRunTeknik = 6
                    rs.MoveFirst()
                    GoTo Redo_Dividepayment
                End If
            Else
                GoTo exit_dividepayment
            End If

            ' Turns the remainder into minus the distributed total: dblHon 500 with 150 left gives
            ' 150 - 500 = -350, which is booked on jrID's own row as Type 0.
            dblHonLeft = dblHonLeft - dblHon

            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & jrID & "," & Replace(dblHonLeft, ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)
        End If

' Also reached when the query returned no rows, so rs is still open here.
exit_dividepayment:
        rs.Close()

        Exit Sub
DividePaymenterr:
        VisErr("modFaktura,DividePayments")
        Exit Sub
    End Sub

End Module
