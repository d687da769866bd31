' Splits one payment amount across journal rows and records each share as a row in the payments
' table, after flipping the amount's sign on entry. The Kode, FaktID and jrID arguments pick which
' query builder supplies the candidate rows. Some branches first record the amount against a
' related journal row, or settle overpaid rows through DividePayment and stop there. The candidate
' rows are then walked in one or more passes: insStep picks the formula for each row's share and
' is also written as the payment's Type, while remain_amount tracks what is left to place. The
' module-level OpusLang decides both which branches run and which formulas apply.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.DA

Partial Public Module modDividePayment

    ''' <summary>
    ''' lngTriggerID is written as Trigger_ID on every row this routine inserts. In the main loop,
    ''' jrID becomes Payment_ID, and it also receives the closing row after the loop. lngAnBetID,
    ''' FaktID and InsuranceSystem steer which rows are selected. isRegress flips the sign of shares
    ''' while the remaining amount is negative, and it also skips the Type 7 deduction in the
    ''' insStep 6 pass.
    ''' </summary>
    Private Sub DividePaymentFi(ByVal jrID As Long, ByVal dblHon As Double,
                                ByVal Kode As Long, ByVal lngTriggerID As Long,
                                Optional ByVal FaktID As Long = 0,
                                Optional ByVal lngAnBetID As Long = 0, Optional ByVal InsuranceSystem As Long = 0,
                                Optional ByVal isRegress As Boolean = False)
        ' Any runtime error is reported through VisErr and ends the routine, so a failing query
        ' or insert stops the later allocations.
        On Error GoTo ErrorHandler
        Dim rs As ADODB.Recordset = Nothing
        Dim SQL As String = ""
        ' The shared select list passed to every query builder below. The main loop reads its
        ' fields by name, and GetDividePaymentCompensation takes PasFDato, a birthdate pulled from
        ' MainActor for the row's PID.
        Dim columns As String = ""

        Dim Hon As Double
        Dim PayedAmount As Double
        Dim InbetKorr As Boolean
        Dim ikkeBenyttet As Integer

        ' Forsik0 and Forsik1 are handed to GetDividePaymentCompensation and are summed right
        ' after each call, so their values after that call feed the share.
        Dim Forsik0, Forsik1 As Double

        ' For OpusLang 5 the routine returns at once and writes no payment rows.
        If OpusLang = 5 Then
            Exit Sub
        End If

        ' From here on dblHon holds the flipped amount. Both remain_amount and the sign test in
        ' the insStep 1 branch work on this flipped value.
        dblHon = dblHon * -1

        ' remain_amount drops by each share as it is inserted. Positive shares are capped at it,
        ' so the total placed cannot pass the amount. Negative shares raise it again.
        Dim remain_amount As Double = dblHon
        ' insStep stays 0 unless a branch sets it: 1 for the 32004 path, 2 for the 32000/32001
        ' path, and 7 for the first pass when it is still 0 at the loop. It picks the Case Else
        ' formula and is stored as the payment Type.
        Dim insStep As Integer = 0

        columns = " J1.ID,J1.Kode,J1.CodeX,J1.Hon,J1.RefHon, J2.Inbet,J3.InbetFK, J4.InbetTeknik,J1.AnBetID,J1.TVRID " _
                  & ",J1.FKHon,J1.TransHon, J1.TVR99,J1.InsuranceSystem,J1.PID, J1.TakstID, J1.Fordeling, J1.FKHon2, J1.ForhojdErs" _
                  & ", J1.Dato, J1.OrgKode  , (SELECT Birthdate FROM MainActor WHERE ActorID = J1.PID) AS PasFDato, J1.TechnicanAmount"

        rs = New ADODB.Recordset

        ' Finds the journal row tied to lngAnBetID with code oKodeAnnenBetalerAvs. The unflipped
        ' amount is recorded against that row, and its FaktID and BetID are used to build the
        ' query for the allocation loop. If no such row exists, or the builder returns an empty
        ' string, nothing else is done.
        If Kode = 32004 Then
            insStep = 1
            SQL = "Select ID, BetID,FaktID from Journal where AnBetID = " & lngAnBetID & " AND KODE = " & oKodeAnnenBetalerAvs

            rs.Open(SQL, AdoCon, 0, 1)
            If Not rs.EOF Then
                If Not IsDBNull(rs.Fields("ID").Value) Then   ' Lagrer en inbetaling på et annet oppgjør
                    ' Replace swaps a comma for a dot, because the number is turned into text by
                    ' the current culture. Under a comma-decimal locale, 123,45 becomes 123.45,
                    ' which SQL reads as a decimal.
                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" _
                               & rs.Fields("ID").Value & "," & Replace(dblHon * (-1), ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)
                End If
                SQL = GetDividePaymentOtherPayerSQLString(IkkeNullTall(rs.Fields("FaktID").Value), IkkeNullTall(rs.Fields("BetID").Value), columns)
                rs.Close()
                If SQL = "" Then
                    Exit Sub
                End If
            Else
                rs.Close()
                rs = Nothing
                Exit Sub
            End If
        ElseIf Kode = 32000 Or Kode = 32001 Then
            ' Only these Kode and OpusLang pairings set insStep 2 and look up a related row. The
            ' same pairing test is repeated per row in the main loop.
            If (Kode = 32000 And (OpusLang = 0 Or OpusLang = 1 Or OpusLang = 2 Or OpusLang = 4)) Or (Kode = 32001 And (OpusLang = 0 Or OpusLang = 1 Or OpusLang = 3)) Then 'UTFALLET
                insStep = 2
                ' For OpusLang 0, 1 and 4, the lookup finds 32000/32001 rows of a different PID
                ' that share TVRID lngAnBetID. The InsuranceSystem filter matches the caller's
                ' side of 200807. OpusLang 3 searches rows with codes 2000 to 2300 and 22000 by
                ' TVRID. The remaining case reads the row whose ID is lngAnBetID.
                If OpusLang = 0 Or OpusLang = 1 Or OpusLang = 4 Then
                    If Not InsuranceSystem = 200807 Then
                        SQL = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " _
                              & jrID & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem <> 200807"
                    Else
                        SQL = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " _
                              & jrID & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem = 200807"
                    End If
                Else
                    If OpusLang = 3 Then
                        SQL = "Select ID,FaktID from Journal where Kode IN(2000, 2100, 2200, 2300, 22000) AND TVRID = " & lngAnBetID
                    Else
                        SQL = "Select ID,FaktID from Journal where ID = " & lngAnBetID
                    End If
                End If
                rs.Open(SQL, AdoCon, 0, 1)
                If Not rs.EOF Then
                    If Not IsDBNull(rs.Fields("ID").Value) Then   ' Lagrer en inbetaling på et annet oppgjør
                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" _
                        & rs.Fields("ID").Value & "," & Replace(dblHon * (-1), ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)
                    End If

                    ' The found row's FaktID and ID, plus lngAnBetID and InsuranceSystem, decide
                    ' the rows that the allocation loop distributes over.
                    SQL = GetDividePaymentSFUSQLString(lngAnBetID, IkkeNullTall(rs.Fields("FaktID").Value), IkkeNullTall(rs.Fields("ID").Value), columns, InsuranceSystem)

                End If
                rs.Close()
            End If
        ElseIf FaktID > 0 And Kode = 22000 Then
            'Her er vi nå i en inbetaling fra forsikringsselskapet.

            SQL = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from  ((journal as J1 left join " _
                & "(Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " _
                & " left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (2, 6)" _
                & " group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " _
                & " left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7)" _
                & " group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " _
                & " Where Kode in (2000,2100,2200,2300) AND ISNULL(CodeY,0)>0 And FaktID = " & FaktID & " And (J2.Inbet > J1.Hon Or J2.Inbet Is Null) " _
                & " AND J1.ID <= " & jrID.ToString


            rs.Open(SQL, AdoCon, 0, 2)

            If Not rs.EOF Then
                Do
                    ' Only rows paid beyond their Hon are acted on. Hon minus Inbet is negative,
                    ' so Hon 800 with Inbet 1000 sends -200 to DividePayment, with jrID as trigger
                    ' and the same FaktID.
                    If IkkeNullTall(rs.Fields("Inbet").Value) > IkkeNullTall(rs.Fields("Hon").Value) Then
                        'Betalingen er for høy
                        DividePayment(rs.Fields("ID").Value, IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("Inbet").Value), rs.Fields("Kode").Value, jrID, FaktID, 0, 0, False)
                    End If
                    rs.MoveNext()
                Loop Until rs.EOF
            End If
            rs.Close()
            rs = Nothing
            ' The invoice-payment path ends after settling overpayments and runs no allocation
            ' loop.
            Exit Sub
        ElseIf FaktID > 0 Then

            ' Self-join on betaling looks for another row B2 sharing RID, PID and No with invoice
            ' FaktID, where B2.NoX is empty and the invoice's NoX is set.
            SQL = "select B2.ID from betaling B1,betaling B2 where  B1.RID = B2.RID AND B1.PID = B2.PID " _
                & "AND B1.NO = b2.No and B2.NoX Is null AND not B1.NoX is Null AND B1.ID = " & FaktID

            rs.Open(SQL, AdoCon, 0, 2)

            If Not rs.EOF Then
                ' When such a row exists, the invoice query builder gets True and that row's ID.
                ' Otherwise it gets False and 0.
                SQL = GetDividePaymentInvoiceSQLString(True, jrID, FaktID, IkkeNullTall(rs.Fields("ID").Value), columns, isRegress)
            Else
                SQL = GetDividePaymentInvoiceSQLString(False, jrID, FaktID, 0, columns, isRegress)
            End If

            rs.Close()


        ElseIf jrID > 0 Then 'Kommer fra romindbetaling/autoreadercontroller
            ' When the payment is its own trigger, rows tied to it by BetID (other than its
            ' KvittNR) are settled for overpayment first. The allocation query is built either
            ' way.
            If jrID = lngTriggerID Then
                'Traer y restar la cantidad ya pagada que falte de la factura, 
                'ya que puede q el osea un mes atras se hayan pagado parcialmente

                SQL = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from  ((journal as J1 left join " _
                    & "(Select Journal_ID,sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " _
                    & " left join (Select Journal_ID,sum(Hon) as InbetFK from Payments WHERE Type in (2, 6)" _
                    & " group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " _
                    & " left join (Select Journal_ID,sum(Hon) as InbetTeknik from Payments WHERE Type in (7)" _
                    & " group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " _
                    & " Where Kode in (2000,2100,2200,2300) And BetID = " & jrID _
                    & " And BetID <> ISNULL(KvittNR,0) AND (J2.Inbet > J1.Hon Or J2.Inbet Is Null) "

                rs.Open(SQL, AdoCon, 0, 2)
                If Not rs.EOF Then
                    Do
                        ' Same overpayment rule as the invoice path: a negative Hon minus Inbet is
                        ' passed on, this time with FaktID 0.
                        If IkkeNullTall(rs.Fields("Inbet").Value) > IkkeNullTall(rs.Fields("Hon").Value) Then
                            'Betalingen er for høy
                            DividePayment(rs.Fields("ID").Value, IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("Inbet").Value), rs.Fields("Kode").Value, jrID, 0, 0, 0, False)
                        End If
                        rs.MoveNext()
                    Loop Until rs.EOF
                End If
                rs.Close()
                SQL = GetDividePaymentJrSQLString(lngTriggerID, jrID, columns)
            Else 'Autoreader
                SQL = GetDividePaymentJrSQLString(lngTriggerID, jrID, columns)
            End If
        Else
            ' No Kode, FaktID or jrID case matched, so nothing is written.
            Exit Sub  ' Avbryter hele funksjonen. Burde ikke komme så langt fram ihvertfall.
        End If

        rs.Open(SQL, AdoCon, 0, 1)

        If Not rs.EOF Then
            ' A path that never set insStep gets a first pass with insStep 7. ikkeBenyttet keeps 0
            ' so that pass can be followed by a pass with 0.
            If insStep = 0 Then
                ikkeBenyttet = insStep
                insStep = 7
            End If
            ' The outer Do repeats the full row walk. It rewinds with MoveFirst for each extra
            ' pass and leaves with Exit Do or Exit Sub. The possible sequences are 7 then 0 then
            ' 6, 7 then 0, or a single pass at 1 or 2.
            Do
                Do Until rs.EOF
                    ' Rows already fully paid and the paying row itself get no share.
                    If Not IkkeNullTall(rs.Fields("Hon").Value) = IkkeNullTall(rs.Fields("Inbet").Value) And rs.Fields("ID").Value <> jrID Then  'Ikke behandle ferdig landte regninger & samme oppgjør
                        Select Case rs.Fields("Kode").Value
                            ' Rows with these codes are read but never get a share here, and
                            ' neither are 32003 rows.
                            Case 22000, 2000, 2100, 2200, 2300

                            Case 32003

                            Case 32000, 32001, 32010
                                If (rs.Fields("Kode").Value = 32000 And (OpusLang = 0 Or OpusLang = 1 Or OpusLang = 2 Or OpusLang = 4)) Or (rs.Fields("Kode").Value = 32001 And (OpusLang = 0 Or OpusLang = 1 Or OpusLang = 3)) Then
                                    If insStep = 0 Then
                                        If OpusLang = 1 Then 'Norway
                                            ' For OpusLang 1, a 200807 row is skipped unless its
                                            ' PID matches what Svensk.FinnTVRPID(-32000) returns.
                                            If rs.Fields("InsuranceSystem").Value = 200807 And rs.Fields("PID").Value <> Svensk.FinnTVRPID(-32000) Then
                                                Exit Select
                                            End If

                                            GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), IkkeNullTall(rs.Fields("TakstID").Value), IkkeNull(rs.Fields("Fordeling").Value), IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), CDate(rs.Fields("Dato").Value), IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), Forsik0, Forsik1, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                            PayedAmount = Forsik0 + Forsik1

                                            ' Worked example: Hon 1000, compensation 600, TransHon
                                            ' 0 and Inbet 100 give a share of 300 before capping.
                                            Hon = IkkeNullTall(rs.Fields("Hon").Value) - PayedAmount - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            If OpusLang = 3 And IkkeNullTall(rs.Fields("KelaHon").Value) = 0 Then
                                                Hon = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            Else
                                                Hon = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            End If

                                        End If

                                        ' Only positive shares are capped. With 200 left, a share
                                        ' of 300 becomes 200 and leaves 0. A share of -50 passes
                                        ' uncapped and raises remain_amount to 250.
                                        If Hon > 0 Then
                                            If Hon > remain_amount Then Hon = remain_amount
                                        End If

                                        remain_amount = remain_amount - Hon
                                        ' DividePayment runs before the zero check, so it is
                                        ' called for every qualifying row even when its share is
                                        ' zero. The share goes in with its sign reversed, along
                                        ' with the row's TVRID and InsuranceSystem.
                                        DividePayment(jrID, Hon * -1, rs.Fields("Kode").Value, lngTriggerID, 0, IkkeNullTall(rs.Fields("TVRID").Value), IkkeNullTall(rs.Fields("InsuranceSystem").Value), False)
                                        If Not Hon = 0 Then
                                            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" _
                                            & rs.Fields("ID").Value & "," & Replace(Hon, ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)

                                        End If
                                    End If
                                End If

                            Case 2400
                                ' Rows with codes 2400, 2450 and 3300 get shares only in a pass
                                ' that is not 7, so the insStep 7 pass leaves them alone.
                                If insStep <> 7 Then
                                    ' For CodeX 2 or 3, the whole Hon is taken uncapped and stored
                                    ' as Type 3 or 5. Other CodeX values give no share.
                                    Select Case IkkeNullTall(rs.Fields("CodeX").Value)
                                        Case 2
                                            Hon = IkkeNullTall(rs.Fields("Hon").Value)   'Ta hele kravet
                                            remain_amount = remain_amount - Hon
                                            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" _
                                                & rs.Fields("ID").Value & "," & Replace(Hon, ",", ".") & "," & lngTriggerID & "," & jrID & ",3)", 0, True)
                                        Case 3
                                            Hon = IkkeNullTall(rs.Fields("Hon").Value)   'Ta hele kravet
                                            remain_amount = remain_amount - Hon
                                            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" _
                                                & rs.Fields("ID").Value & "," & Replace(Hon, ",", ".") & "," & lngTriggerID & "," & jrID & ",5)", 0, True)
                                    End Select
                                End If
                            Case 2450
                                If insStep <> 7 Then
                                    ' Unlike 2400 and 3300, a 2450 share is capped at the
                                    ' remaining amount and stored as Type 2.
                                    Hon = IkkeNullTall(rs.Fields("Hon").Value)
                                    If Hon > 0 Then
                                        If Hon > remain_amount Then Hon = remain_amount
                                    End If
                                    remain_amount = remain_amount - Hon
                                    If Not Hon = 0 Then
                                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" _
                                            & rs.Fields("ID").Value & "," & Replace(Hon, ",", ".") & "," & lngTriggerID & "," & jrID & ",2)", 0, True)
                                    End If
                                End If
                            Case 3300
                                If insStep <> 7 Then
                                    Hon = IkkeNullTall(rs.Fields("Hon").Value)
                                    remain_amount = remain_amount - Hon
                                    sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" _
                                        & rs.Fields("ID").Value & "," & Replace(Hon, ",", ".") & "," & lngTriggerID & "," & jrID & ",4)", 0, True)
                                End If

                            Case 32004
                                ' Same share calculation as the 32000/32001 branch. Here
                                ' DividePayment gets the row's AnBetID and InsuranceSystem 0, and
                                ' the share is stored as Type 6.
                                If insStep = 0 Then
                                    If OpusLang = 1 Then 'Norge
                                        GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), IkkeNullTall(rs.Fields("TakstID").Value), IkkeNull(rs.Fields("Fordeling").Value), IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), CDate(rs.Fields("Dato").Value), IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), Forsik0, Forsik1, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                        PayedAmount = Forsik0 + Forsik1

                                        Hon = IkkeNullTall(rs.Fields("Hon").Value) - PayedAmount - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                    Else
                                        If OpusLang = 3 And IkkeNullTall(rs.Fields("KelaHon").Value) = 0 Then
                                            Hon = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            Hon = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        End If
                                    End If

                                    If Hon > 0 Then
                                        If Hon > remain_amount Then Hon = remain_amount
                                    End If
                                    remain_amount = remain_amount - Hon
                                    DividePayment(jrID, Hon * (-1), IkkeNullTall(rs.Fields("kode").Value), lngTriggerID, 0, IkkeNullTall(rs.Fields("AnBetID").Value), 0, False)

                                    If Not Hon = 0 Then
                                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" _
                                        & rs.Fields("ID").Value & "," & Replace(Hon, ",", ".") & "," & lngTriggerID & "," & jrID & ",6)", 0, True)
                                    End If
                                End If
                            Case Else
                                ' Rows of any other code get their share from the formula for the
                                ' current pass. InbetKorr is not reset between rows, so once a row
                                ' sets it, later rows in the call are also inserted.
                                Select Case insStep

                                    Case 0
                                        InbetKorr = True
                                        If OpusLang = 3 And (IkkeNullTall(rs.Fields("KelaHon").Value) = 0) Then
                                            Hon = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            ' Worked example: Hon 1000, FKHon 700, InbetFk 200,
                                            ' TransHon 0 and Inbet 100 give 1000 - 500 - 0 - 100 =
                                            ' 400.
                                            Hon = IkkeNullTall(rs.Fields("Hon").Value) - (IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("InbetFk").Value)) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        End If
                                    Case 1
                                        InbetKorr = True

                                        ' Type and HaveFaktHon are read from the rows of the
                                        ' other-payer query used in the 32004 path.
                                        If ((IkkeNullTall(rs.Fields("Type").Value) = 0) And (rs.Fields("HaveFaktHon").Value = 1)) Then
                                            Hon = IkkeNullTall(rs.Fields("TransHon").Value)

                                        ElseIf IkkeNullTall(rs.Fields("Type").Value) = 1 And Not (IkkeNullTall(rs.Fields("TransHon").Value) = 0) Then
                                            Hon = IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                        Else
                                            If OpusLang = 3 And (IkkeNullTall(rs.Fields("KelaHon").Value) = 0) Then
                                                Hon = IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            Else
                                                Hon = IkkeNullTall(rs.Fields("Hon").Value) - (IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("InbetFk").Value)) - IkkeNullTall(rs.Fields("TransHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            End If
                                            If Hon < 0 And dblHon >= 0 Then
                                                Hon = 0 'Positive endringer mot FK skal ikke gå gjennom midler uten forsikring.
                                            End If
                                        End If
                                    Case 2
                                        InbetKorr = True
                                        If OpusLang = 1 Then 'Norway
                                            GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), IkkeNullTall(rs.Fields("TakstID").Value), IkkeNull(rs.Fields("Fordeling").Value), IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), CDate(rs.Fields("Dato").Value), IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), Forsik0, Forsik1, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))
                                            Hon = Forsik0 + Forsik1 - IkkeNullTall(rs.Fields("Inbetfk").Value)
                                        Else
                                            If OpusLang = 3 Then 'Finland
                                                ' For OpusLang 3, a 32000 row switches InbetKorr
                                                ' off, so no share is inserted for it. Other rows
                                                ' take FKHon less InbetFk.
                                                If (rs.Fields("Kode").Value <> 32000) Then
                                                    Hon = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbetfk").Value)
                                                Else
                                                    InbetKorr = False
                                                End If
                                            Else
                                                Hon = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbet").Value)
                                            End If
                                        End If

                                    Case 6
                                        If OpusLang = 0 Or OpusLang = 4 Then
                                            Hon = IkkeNullTall(rs.Fields("FKHon").Value) - IkkeNullTall(rs.Fields("Inbetfk").Value)
                                        Else
                                            If OpusLang = 1 Then 'Norway
                                                InbetKorr = True
                                                GetDividePaymentCompensation(rs.Fields("PasFDato").Value, IkkeNullBool(rs.Fields("TVR99").Value), IkkeNullTall(rs.Fields("TakstID").Value), IkkeNull(rs.Fields("Fordeling").Value), IkkeNullTall(rs.Fields("Hon").Value), IkkeNullTall(rs.Fields("FKHon").Value), IkkeNullTall(rs.Fields("FKHon2").Value), IkkeNullBool(rs.Fields("ForhojdErs").Value), CDate(rs.Fields("Dato").Value), IkkeNullTall(rs.Fields("Kode").Value), IkkeNullTall(rs.Fields("OrgKode").Value), IkkeNullTall(rs.Fields("CodeX").Value), Forsik0, Forsik1, IkkeNullTall(rs.Fields("InsuranceSystem").Value), IkkeNullTall(rs.Fields("TVRID").Value))

                                                Dim fkHON As Double = 0
                                                Dim paymentsDataSet As DataSet
                                                ' The lookup uses a parameterized query on the row's
                                                ' ID. Only the first Type 7 payment found is
                                                ' deducted, and only when isRegress is False.
                                                paymentsDataSet = DatabaseFactory.ExecuteDataSet("SELECT Hon FROM Payments WHERE Journal_ID = @JournalID AND Type = 7", Nothing, New List(Of SqlParameter) From {New SqlParameter("@JournalID", rs.Fields("ID").Value)}, Nothing, 30, CommandType.Text)
                                                If paymentsDataSet.Tables(0).Rows.Count > 0 AndAlso isRegress = False Then
                                                    fkHON = CDbl(paymentsDataSet.Tables(0).Rows(0)("Hon"))
                                                End If

                                                ' Worked example: compensation 600, InbetFk 100 and
                                                ' a Type 7 payment of 50 give a share of 450.
                                                Hon = Forsik0 + Forsik1 - IkkeNullTall(rs.Fields("Inbetfk").Value) - fkHON
                                            End If
                                        End If
                                    Case 7
                                        ' The insStep 7 pass places a share only for OpusLang 1
                                        ' rows with a technician amount. The share is that amount
                                        ' less the Type 7 payments already made.
                                        If OpusLang = 1 Then 'Norway
                                            If Not IkkeNullTall(rs.Fields("TechnicanAmount").Value) = 0 Then
                                                InbetKorr = True
                                                Hon = IkkeNullTall(rs.Fields("TechnicanAmount").Value) - IkkeNullTall(rs.Fields("InbetTeknik").Value)
                                            Else
                                                Hon = 0
                                            End If
                                        End If
                                End Select
                                If InbetKorr = True Then
                                    ' In a regress with money owed back, the share is reversed and
                                    ' floored at the remaining amount. With remain_amount -300 and
                                    ' a share of 500, the share becomes -500, then -300, and
                                    ' remain_amount ends at 0.
                                    If isRegress AndAlso remain_amount < 0 Then
                                        Hon = -Hon
                                        If Hon < remain_amount Then Hon = remain_amount
                                    End If

                                    If Hon > 0 Then
                                        If Hon > remain_amount Then Hon = remain_amount
                                    Else
                                        ' A negative share is floored at the remaining amount only
                                        ' in the OpusLang 1 insStep 6 pass. In other passes it
                                        ' goes in unbounded.
                                        If Hon < 0 And insStep = 6 And OpusLang = 1 Then
                                            If Hon < remain_amount Then Hon = remain_amount
                                        End If
                                    End If
                                    remain_amount = remain_amount - Hon
                                    If Not Hon = 0 Then
                                        ' The Type column receives the current insStep, so shares
                                        ' from different passes on the same row stay apart.
                                        sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" _
                                         & rs.Fields("ID").Value & "," & Replace(Hon, ",", ".") & "," & lngTriggerID & "," & jrID & ", " & insStep & ")", 0, True)
                                    End If
                                End If
                        End Select
                    End If
                    rs.MoveNext()

                Loop

                If insStep = 7 Then
                    'Variables are set as if InsurancStep = 0 and dblHon was positive.
                    'This is to subtract the deducted amount in the previous execution.
                    insStep = ikkeBenyttet
                    rs.MoveFirst()
                Else
                    ' The 32004 and 32000/32001 paths end after a single pass and do not write the
                    ' closing row for jrID.
                    If Not Kode = 32004 And Not Kode = 32000 And Not Kode = 32001 Then
                        ' Only OpusLang 1 and 4 get a further insStep 6 pass, and only while money
                        ' is left. That pass runs at most once, after which the loop exits.
                        If (OpusLang = 1 Or OpusLang = 4) And Not remain_amount = 0 And Not insStep = 6 Then
                            insStep = 6
                            rs.MoveFirst()
                        Else
                            Exit Do
                        End If
                    Else
                        rs.Close()
                        Exit Sub
                    End If
                End If

            Loop

            ' remain_amount minus dblHon equals minus the total taken off during the passes.
            ' Placing 300 and then 200 out of 500 leaves 0, so -500 is written against jrID.
            remain_amount = remain_amount - dblHon
            sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" _
                & jrID & "," & Replace(remain_amount, ",", ".") & "," & lngTriggerID & ",0,0)", 0, True)
        End If

        rs.Close()
        Exit Sub

ErrorHandler:
        ' VisErr gets a fixed location label that does not include this routine's name.
        VisErr("modFaktura,DividePayments")
        Exit Sub
    End Sub

End Module
