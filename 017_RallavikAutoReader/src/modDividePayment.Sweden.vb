' Splits one incoming amount (dblHon) across the journal rows it settles and records each share as
' a row in the Payments table, tagged with the pass that booked it. It first chooses the set of
' journal rows from the code, invoice or journal ID it gets. For some cases it instead hands
' overpaid rows to DividePayment and returns. It then walks that recordset in passes that share
' the running remainder dblRest: an expert pass (7 or 17), a main pass (0, 1 or 2) and, for codes
' other than 32000, 32001 and 32004, a type 6 pass while money is left. Whatever is not placed on
' other rows is booked against jrID itself, and several row codes call DividePayment again, so one
' call can cascade into further splits.
Option Strict Off
Option Explicit On

Imports OPUS.BusinessLogic.DA

Partial Public Module modDividePayment


    ''' <summary>
    ''' jrID is the journal row that pays: it is skipped in the walk, written as Payment_ID on most
    ''' shares and given the final balancing row. lngTriggerID is written as Trigger_ID on every
    ''' insert. FaktID and lngAnBetID only choose which journal rows are read, and isRegress changes
    ''' how signs are capped.
    ''' </summary>
    Private Sub DividePaymentSe(ByVal jrID As Long, ByVal dblHon As Double, ByVal Kode As Long, ByVal lngTriggerID As Long, Optional ByVal FaktID As Long = 0, Optional ByVal lngAnBetID As Long = 0, Optional ByVal InsuranceSystem As Long = 0, Optional ByVal isRegress As Boolean = False)
        '**************************************************
        '* Rutine som kontrollerer fördelning av betalning
        '* vilka sparas som tillvägagånssätt i databasen
        '* Följer operus fördelningsrutin
        '**************************************************

        On Error GoTo ErrorHandler
        Dim RS As ADODB.Recordset
        Dim strSQL As String = ""
        Dim strFields As String = ""
        ' Amount still to place. Each booked share is subtracted from it. Some codes book their
        ' full Hon without a cap, so it can pass zero.
        Dim dblRest As Double
        Dim dblTemp As Double
        Dim blnTrace As Boolean
        ' Pass number. It is also written to the Type column of shares booked in the generic
        ' branch, so Payments rows show which pass produced them.
        Dim intTraceType As Integer
        ' Holds the main pass number (0 or 2) while the expert pass (7 or 17) runs first, so it
        ' can be restored for the second walk.
        Dim intSavedTraceType As Integer
        Dim dblCompensation As Double
        ' Filled by GetDividePaymentCompensation for each row. Their sum is the compensation part
        ' of that row.
        Dim dblCode2400, dblCodeX As Double
        Dim SortList As SortedList
        Dim intNumberOfAterbet As Integer

        ' Set once by PreCheckFkBetalning before the walk. When True, every generic share goes
        ' through AdjustForFk.
        Dim blnFKBetDelbara As Boolean = False
        Dim FKPayed As Boolean = False
        Dim FKAterPayed As Boolean = False

        ' The sign is flipped so that shares are positive. A call with -1000 gives dblHon 1000 and
        ' a starting dblRest of 1000.
        dblHon = dblHon * -1
        dblRest = dblHon
        intTraceType = 0
        ' Column list handed to the SQL builders below. The loop reads these names, so any field
        ' used in the walk must be listed here or be produced by the builder. PasFDato is the
        ' birthdate of the row's PID.
        strFields = " J1.ID,J1.Kode,J1.CodeX,J1.Hon,J1.RefHon, J2.Inbet,J3.InbetFK, J4.InbetTeknik,J1.AnBetID,J1.TVRID ,J1.FKHon,J1.TransHon, J1.TVR99,J1.InsuranceSystem,J1.PID, J1.TakstID, J1.Fordeling, J1.FKHon2, J1.ForhojdErs, J1.Dato, J1.OrgKode  , (SELECT Birthdate FROM MainActor WHERE ActorID = J1.PID) AS PasFDato, J1.TechnicanAmount"
        RS = New ADODB.Recordset
        ' Code 32004 starts in pass 1 and never gets the expert pass. It needs the journal row of
        ' code oKodeAnnenBetalerAvs with the same AnBetID.
        If Kode = 32004 Then 'vid regress sätts återgång av kostnaders mot kostnader i samma trafikförsäkring
            intTraceType = 1
            strSQL = "Select ID, BetID,FaktID from Journal where AnBetID = " & lngAnBetID & " AND KODE = " & oKodeAnnenBetalerAvs
            RS.Open((strSQL), AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not RS.EOF Then
                If Not IsDBNull(RS.Fields("ID").Value) Then
                    ' Multiplying by -1 again stores the caller's original sign. The Replace turns
                    ' a decimal comma from culture-dependent number formatting into the dot SQL
                    ' expects, so 1234,5 becomes 1234.5. The same pattern is used for every insert
                    ' below.
                    Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(dblHon * -1, ",", ".") & "," & lngTriggerID & ",0,0)")
                End If
                ' The invoice and payment IDs of the found row feed the builder. If no query comes
                ' back, the call ends after the single insert above.
                strSQL = GetDividePaymentOtherPayerSQLString(CLng(DataKonv.IkkeNullTall(RS.Fields("FaktID").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("BetID").Value)), strFields)
                RS.Close()
                If strSQL = "" Then
                    Exit Sub
                End If
            Else
                ' With no matching row nothing is booked at all.
                RS.Close()
                RS = Nothing
                Exit Sub
            End If
        ElseIf Kode = 32000 Or Kode = 32001 Then  'vid regress sätts återgång av utbetalning mot fordringar i samma trafikförsäkring
            ' Codes 32000 and 32001 look for the same codes on another person (PID differs from
            ' jrID's) with TVRID equal to lngAnBetID. They run as pass 2 with a first expert pass
            ' 17.
            intTraceType = 2
            ' Rows are matched only within the same side of the 200807 insurance system split as
            ' the caller passed.
            If InsuranceSystem <> 200807 Then
                strSQL = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " & jrID & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem <> 200807"
            Else
                strSQL = "Select ID,FaktID from Journal where Kode IN(32000, 32001) AND PID NOT IN(SELECT PID FROM Journal WHERE ID = " & jrID & ") AND TVRID = " & lngAnBetID & " AND InsuranceSystem = 200807"
            End If

            RS.Open((strSQL), AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not RS.EOF Then
                If Not IsDBNull(RS.Fields("ID").Value) Then
                    Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(dblHon * -1, ",", ".") & "," & lngTriggerID & ",0,0)")
                End If
                ' The found row's own ID and invoice, together with lngAnBetID and the insurance
                ' system, shape the query for the walk.
                strSQL = GetDividePaymentSFUSQLString(lngAnBetID, CLng(DataKonv.IkkeNullTall(RS.Fields("FaktID").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("ID").Value)), strFields, CInt(InsuranceSystem))
            End If
            RS.Close()
        ElseIf FaktID > 0 And Kode = 22000 Then
            'om kod endast 22000 = återbetalning inbetalning, ej uppdelning av inbetalning och återbetalning
            strSQL = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from " & _
            " ((journal as J1 left join (Select Journal_ID, sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID) " & _
            " left join (Select Journal_ID, sum(Hon) as InbetFK from Payments WHERE Type in (2,6,17) group by Journal_ID) as J3 ON J1.ID = J3.journal_ID) " & _
            " left join (Select Journal_ID, sum(Hon) as InbetTeknik from Payments WHERE Type in (7,17) group by Journal_ID) as J4 ON J1.ID = J4.journal_ID " & _
            " Where Kode in (2000,2100,2200,2300) AND ISNULL(CodeY,0)>0 And FaktID = " & FaktID & " And (J2.Inbet > J1.Hon Or J2.Inbet Is Null)  AND J1.ID <= " & jrID.ToString

            ' A 22000 repayment on an invoice is not split itself. Each item row of codes 2000 to
            ' 2300 with ID up to jrID that has received more than its Hon gets the excess handed
            ' back through DividePayment. For example, Hon 500 with Inbet 700 passes -200.
            RS.Open((strSQL), AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
            Do While Not RS.EOF
                If DataKonv.IkkeNullTall(RS.Fields("Inbet").Value) > DataKonv.IkkeNullTall(RS.Fields("Hon").Value) Then
                    Call DividePayment(CLng(RS.Fields("ID").Value), DataKonv.IkkeNullTall(RS.Fields("Hon").Value) - DataKonv.IkkeNullTall(RS.Fields("Inbet").Value), CLng(RS.Fields("Kode").Value), jrID, FaktID)
                End If
                RS.MoveNext()
            Loop
            RS.Close()
            RS = Nothing
            ' Returns without the walk, so no balancing row is written for jrID in this case.
            Exit Sub
        ElseIf FaktID > 0 Then
            ' Looks for a payment row sharing RID, PID and NO with the invoice, where only the
            ' invoice has NoX set. Its ID, if found, changes the invoice query.
            strSQL = "select B2.ID from betaling B1,betaling B2 where  B1.RID = B2.RID AND B1.PID = B2.PID AND B1.NO = b2.No and B2.NoX Is null AND not B1.NoX is Null AND B1.ID = " & FaktID
            RS.Open((strSQL), AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
            If Not (RS.EOF) Then
                strSQL = GetDividePaymentInvoiceSQLString(True, jrID, FaktID, CLng(DataKonv.IkkeNullTall(RS.Fields("ID").Value)), strFields, isRegress)
            Else
                strSQL = GetDividePaymentInvoiceSQLString(False, jrID, FaktID, 0, strFields, isRegress)
            End If
            RS.Close()
        ElseIf jrID > 0 Then
            ' When the paying row is itself the trigger, overpaid item rows it paid (BetID = jrID,
            ' not its own receipt) are first handed back the same way as in the 22000 branch. Only
            ' then is the split query built.
            If jrID = lngTriggerID Then
                strSQL = "Select J1.ID,J1.Hon,J1.Kode,J2.Inbet, J3.InbetFK, J4.InbetTeknik from  " & _
                    "((journal as J1 left join (Select Journal_ID, sum(Hon) as Inbet from Payments group by Journal_ID) as J2 ON J1.ID = J2.journal_ID)  " & _
                    "left join (Select Journal_ID, sum(Hon) as InbetFK from Payments WHERE Type in (2,6,17) group by Journal_ID) as J3 ON J1.ID = J3.journal_ID)  " & _
                    "left join (Select Journal_ID, sum(Hon) as InbetTeknik from Payments WHERE Type in (7,17) group by Journal_ID) as J4 ON J1.ID = J4.journal_ID  " & _
                    "Where Kode in (2000,2100,2200,2300) And BetID = " & jrID & " And BetID <> ISNULL(KvittNR,0) AND (J2.Inbet > J1.Hon Or J2.Inbet Is Null) "

                RS.Open((strSQL), AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
                Do While Not RS.EOF
                    If DataKonv.IkkeNullTall(RS.Fields("Inbet").Value) > DataKonv.IkkeNullTall(RS.Fields("Hon").Value) Then
                        Call DividePayment(CLng(RS.Fields("ID").Value), DataKonv.IkkeNullTall(RS.Fields("Hon").Value) - DataKonv.IkkeNullTall(RS.Fields("Inbet").Value), CLng(RS.Fields("Kode").Value), jrID)
                    End If
                    RS.MoveNext()
                Loop
                RS.Close()
                strSQL = GetDividePaymentJrSQLString(lngTriggerID, jrID, strFields)
            Else
                strSQL = GetDividePaymentJrSQLString(lngTriggerID, jrID, strFields)
            End If
        Else
            ' With no code branch, invoice or journal ID there is nothing to split.
            Exit Sub
        End If
        ' A keyset cursor is needed because the later passes call MoveFirst and Requery on this
        ' same recordset.
        RS.Open((strSQL), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        'If junk back payment try to find other journals to divide from
        If intTraceType = 0 Then
            SortList = New SortedList
            ' Only the main payment case (pass 0) pre-checks the rows and fills SortList, which
            ' AdjustForFk uses later.
            blnFKBetDelbara = PreCheckFkBetalning(RS, SortList)
        End If
        If Not RS.EOF Then
            ' Passes 0 and 2 are first run as 7 and 17, which book only expert amounts. Pass 1
            ' runs once as itself.
            Select Case intTraceType
                Case 0
                    intSavedTraceType = intTraceType
                    intTraceType = 7
                Case 2
                    intSavedTraceType = intTraceType
                    intTraceType = 17
            End Select
' Start of each walk. The expert pass, the main pass and the optional pass 6 all jump back here.
m2:
            Do While Not RS.EOF
                ' The paying row never receives a share of its own amount.
                If RS.Fields("ID").Value <> jrID Then

                    Select Case RS.Fields("Kode").Value
                        ' Item and repayment codes take no share. They are listed so that they do
                        ' not fall into the generic branch.
                        Case 22000, 2000, 2100, 2200, 2300
                        Case 32003
                            GoTo hoppover
                        ' Regress rows are handled only in pass 0, so the expert pass and pass 6
                        ' leave them alone.
                        Case 32000, 32001, 32010  'Regresser
                            If intTraceType = 0 Then
                                Dim intKode As Integer = CInt(RS.Fields("Kode").Value)
                                Dim blnAterbetOk As Boolean
                                Select Case intKode
                                    Case 32010
                                        blnAterbetOk = True
                                    Case 32001
                                        ' The same two flags are handed to FkAterbetalningIsOk for
                                        ' every 32001 row in the walk, and no other step changes
                                        ' them.
                                        blnAterbetOk = FkAterbetalningIsOk(RS, FKAterPayed, FKPayed)
                                    Case Else
                                        blnAterbetOk = False
                                End Select

                                If blnAterbetOk Then
                                    If intKode <> 32010 Then
                                        ' For 32001 the repayment amount comes from
                                        ' GetAterbetAmount. 32010 uses Hon directly below.
                                        Call GetAterbetAmount(RS, intNumberOfAterbet, dblTemp)
                                    End If

                                    ' The Hon fallback applies only when the row's person differs
                                    ' from FinnTVRPID(-32000). For that person, dblTemp keeps the
                                    ' GetAterbetAmount result.
                                    If RS.Fields("PID").Value <> Svensk.FinnTVRPID(-32000) Then
                                        ' Andraman specificerad lista
                                        If intKode = 32010 Then
                                            dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        Else
                                            ' Återbetalningar, FK och KF
                                            If dblTemp = 0 Then
                                                dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                            End If
                                        End If
                                    End If

                                    ' A 32010 row of the FinnTVRPID(-32000) person books nothing
                                    ' here and continues to the regress share below. Every other
                                    ' accepted row books dblTemp, uncapped, with Payment_ID jrID.
                                    If intKode <> 32010 OrElse RS.Fields("PID").Value <> Svensk.FinnTVRPID(-32000) Then
                                        dblRest = dblRest - dblTemp

                                        If dblTemp <> 0 Then
                                            Call sqlExecute("Insert into payments (Journal_ID, Hon, Trigger_ID, Payment_ID, Type) values(" & RS.Fields("ID").Value & "," & Replace(CStr(dblTemp), ",", ".") & "," & lngTriggerID & "," & jrID & ",0)")
                                        End If
                                        ' Only 32010 rows leave after this booking. 32000 and
                                        ' 32001 rows go on to the regress share below.
                                        If intKode = 32010 Then
                                            GoTo hoppover
                                        End If
                                    End If
                                End If

                                Dim isSioCorrectionLocal As Boolean = False

                                ' A row in insurance system 200807 is either an SIO correction or,
                                ' unless it belongs to the FinnTVRPID(-32000) person, skipped
                                ' entirely.
                                If RS.Fields("InsuranceSystem").Value = 200807 Then
                                    If IsSioCorrection(RS) Then

                                        isSioCorrectionLocal = True
                                    End If
                                End If

                                If RS.Fields("InsuranceSystem").Value = 200807 AndAlso RS.Fields("PID").Value <> Svensk.FinnTVRPID(-32000) AndAlso Not isSioCorrectionLocal Then
                                    GoTo hoppover
                                End If

                                ' An SIO correction books its whole Hon and stops. When Hon is
                                ' zero it falls through to the regress share, without the
                                ' DividePayment call.
                                If isSioCorrectionLocal Then
                                    dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    dblRest = dblRest - dblTemp
                                    If dblTemp <> 0 Then
                                        Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(CStr(dblTemp), ",", ".") & "," & lngTriggerID & ", " & jrID & ",0)")
                                        GoTo hoppover

                                    End If
                                End If

                                ' The open part of the regress row. For example, Hon 600, TransHon
                                ' 100 and Inbet 200 give 300, cut to 250 if only 250 is left. A
                                ' negative result is not cut.
                                dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value) - DataKonv.IkkeNullTall(RS.Fields("TransHon").Value) - DataKonv.IkkeNullTall(RS.Fields("Inbet").Value)

                                If dblTemp > 0 Then
                                    If dblTemp > dblRest Then dblTemp = dblRest
                                End If
                                dblRest = dblRest - dblTemp
                                If Not isSioCorrectionLocal Then
                                    ' The same amount, with the sign flipped back, is handed to
                                    ' DividePayment for the paying row under the regress code,
                                    ' passing the row's TVRID and insurance system.
                                    DividePayment(jrID, dblTemp * -1, CLng(RS.Fields("Kode").Value), lngTriggerID, , CLng(DataKonv.IkkeNullTall(RS.Fields("TVRID").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("InsuranceSystem").Value)))
                                End If

                                If dblTemp <> 0 Then
                                    ' This share carries Payment_ID 0, unlike the repayment share
                                    ' above, which carries jrID.
                                    Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(CStr(dblTemp), ",", ".") & "," & lngTriggerID & ",0,0)")
                                End If
                            End If
                        Case 2400
                            ' These codes are booked only in the non-expert passes, so the first
                            ' pass never books them, and not again in the extra type 6 pass.
                            If intTraceType <> 7 And intTraceType <> 17 And intTraceType <> 6 Then
                                ' Both booked kinds take the row's full Hon with no cap, so
                                ' dblRest can go negative here. For example, 400 left and Hon 500
                                ' leaves -100.
                                Select Case DataKonv.IkkeNullTall(RS.Fields("CodeX").Value)
                                    Case 2
                                        'Avdrag
                                        dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        dblRest = dblRest - dblTemp
                                        Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(CStr(dblTemp), ",", ".") & "," & lngTriggerID & "," & jrID & ",3)")
                                    Case 3
                                        ' Remburs
                                        dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        dblRest = dblRest - dblTemp
                                        Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(CStr(dblTemp), ",", ".") & "," & lngTriggerID & "," & jrID & ",5)")
                                End Select
                            End If
                        Case 2450
                            ' Booked capped at dblRest as type 2. Unlike 2400 and 3300, it is also
                            ' booked in pass 6, so on a pass 6 walk it can be booked a second
                            ' time.
                            If intTraceType <> 7 And intTraceType <> 17 Then
                                dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                If dblTemp > 0 Then
                                    If dblTemp > dblRest Then dblTemp = dblRest
                                End If
                                dblRest = dblRest - dblTemp
                                If dblTemp <> 0 Then
                                    Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(CStr(dblTemp), ",", ".") & "," & lngTriggerID & "," & jrID & ",2)")
                                End If
                            End If
                        Case 3300
                            ' Takes the full Hon as type 4 without a cap, under the same pass rule
                            ' as 2400.
                            If intTraceType <> 7 And intTraceType <> 17 And intTraceType <> 6 Then
                                dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                dblRest = dblRest - dblTemp
                                Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(CStr(dblTemp), ",", ".") & "," & lngTriggerID & "," & jrID & ",4)")
                            End If
                        Case 32004  'Regress mot regress
                            ' Regress against regress is handled only in pass 0. The compensation
                            ' part is kept out of the share, as are transferred and already paid
                            ' amounts.
                            If intTraceType = 0 Then
                                GetDividePaymentCompensation(RS.Fields("PasFDato").Value, DataKonv.IkkeNullBool(RS.Fields("TVR99").Value), CLng(DataKonv.IkkeNullTall(RS.Fields("TakstID").Value)), CStr(DataKonv.IkkeNull(RS.Fields("Fordeling").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("Hon").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("FKHon").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("FKHon2").Value)), DataKonv.IkkeNullBool(RS.Fields("ForhojdErs").Value), CDate(RS.Fields("Dato").Value), CLng(DataKonv.IkkeNullTall(RS.Fields("Kode").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("OrgKode").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("CodeX").Value)), dblCode2400, dblCodeX, CInt(DataKonv.IkkeNullTall(RS.Fields("InsuranceSystem").Value)), CInt(DataKonv.IkkeNullTall(RS.Fields("TVRID").Value)))
                                dblCompensation = dblCode2400 + dblCodeX ' Summa personskadeersättning
                                ' For example, Hon 2000, compensation 1200, TransHon 0 and Inbet
                                ' 300 give 500, which is then cut to the rest if larger.
                                dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value) - dblCompensation - DataKonv.IkkeNullTall(RS.Fields("TransHon").Value) - DataKonv.IkkeNullTall(RS.Fields("Inbet").Value)

                                ' Is regression charge?
                                If dblTemp > 0 Then
                                    If dblTemp > dblRest Then dblTemp = dblRest
                                End If

                                dblRest = dblRest - dblTemp

                                ' DividePayment is called even when the share is zero. It passes
                                ' the row's AnBetID but no insurance system.
                                DividePayment(jrID, dblTemp * -1, CLng(DataKonv.IkkeNullTall(RS.Fields("kode").Value)), lngTriggerID, , CLng(DataKonv.IkkeNullTall(RS.Fields("AnBetID").Value)))
                                If dblTemp <> 0 Then
                                    Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(CStr(dblTemp), ",", ".") & "," & lngTriggerID & "," & jrID & ",6)")
                                End If
                            End If
                        Case Else
                            ' Every code not listed above goes through a per-pass amount, then the
                            ' shared capping and booking block.
                            Select Case intTraceType
                                Case Is = 0
                                    'Kostnader p.g.a. skadan
                                    blnTrace = True

                                    GetDividePaymentCompensation(RS.Fields("PasFDato").Value, DataKonv.IkkeNullBool(RS.Fields("TVR99").Value), CLng(DataKonv.IkkeNullTall(RS.Fields("TakstID").Value)), CStr(DataKonv.IkkeNull(RS.Fields("Fordeling").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("Hon").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("FKHon").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("FKHon2").Value)), DataKonv.IkkeNullBool(RS.Fields("ForhojdErs").Value), CDate(RS.Fields("Dato").Value), CLng(DataKonv.IkkeNullTall(RS.Fields("Kode").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("OrgKode").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("CodeX").Value)), dblCode2400, dblCodeX, CInt(DataKonv.IkkeNullTall(RS.Fields("InsuranceSystem").Value)), CInt(DataKonv.IkkeNullTall(RS.Fields("TVRID").Value)))

                                    dblCompensation = dblCode2400 + dblCodeX ' Summa personskadeersättning
                                    ' Pass 0 leaves the expert part to passes 7 and 17 by
                                    ' subtracting TechnicanAmount and only non-expert payments.
                                    ' For example, Hon 1000, compensation 300, TechnicanAmount
                                    ' 200, Inbet 250 and InbetTeknik 200 give 1000-300-200-50 =
                                    ' 450.
                                    dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value) - dblCompensation - DataKonv.IkkeNullTall(RS.Fields("TransHon").Value) - DataKonv.IkkeNullTall(RS.Fields("TechnicanAmount").Value) - (DataKonv.IkkeNullTall(RS.Fields("Inbet").Value) - DataKonv.IkkeNullTall(RS.Fields("InbetTeknik").Value))
                                    ' TechnicanAmount = Expertersättning 2366
                                    ' Inbetteknik = Inbetalningar för expertesrsättning 2634

                                    If DataKonv.IkkeNullTall(RS.Fields("Hon").Value) > 0 Then
                                        ' A positive row never gets a negative share.
                                        If dblTemp < 0 Then dblTemp = 0
                                    End If

                                Case Is = 1 ' Expertersättning
                                    blnTrace = True

                                    ' Type and HaveFaktHon are not in strFields, so this pass
                                    ' depends on the other-payer query supplying them.
                                    If (DataKonv.IkkeNullTall(RS.Fields("Type").Value) = 0 And RS.Fields("HaveFaktHon").Value = 1) Then ' If payment and Type = 0 then return trans modules
                                        ' Found out that Type = 0 was also expert payments, and if type = 1 but transhon <> 0 then return the expert amount
                                        ' and update transhon
                                        dblTemp = DataKonv.IkkeNullTall(RS.Fields("TransHon").Value)

                                    ElseIf DataKonv.IkkeNullTall(RS.Fields("Type").Value) = 1 And DataKonv.IkkeNullTall(RS.Fields("TransHon").Value) <> 0 Then

                                        dblTemp = DataKonv.IkkeNullTall(RS.Fields("TransHon").Value) - DataKonv.IkkeNullTall(RS.Fields("Inbet").Value)

                                    Else
                                        GetDividePaymentCompensation(RS.Fields("PasFDato").Value, DataKonv.IkkeNullBool(RS.Fields("TVR99").Value), CLng(DataKonv.IkkeNullTall(RS.Fields("TakstID").Value)), CStr(DataKonv.IkkeNull(RS.Fields("Fordeling").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("Hon").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("FKHon").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("FKHon2").Value)), DataKonv.IkkeNullBool(RS.Fields("ForhojdErs").Value), CDate(RS.Fields("Dato").Value), CLng(DataKonv.IkkeNullTall(RS.Fields("Kode").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("OrgKode").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("CodeX").Value)), dblCode2400, dblCodeX, CInt(DataKonv.IkkeNullTall(RS.Fields("InsuranceSystem").Value)), CInt(DataKonv.IkkeNullTall(RS.Fields("TVRID").Value)))

                                        dblCompensation = dblCode2400 + dblCodeX ' Summa personskadeersättning
                                        ' Same formula as pass 0. Below, a negative share is also
                                        ' dropped when the split amount is not negative.
                                        dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value) - dblCompensation - DataKonv.IkkeNullTall(RS.Fields("TransHon").Value) - DataKonv.IkkeNullTall(RS.Fields("TechnicanAmount").Value) - (DataKonv.IkkeNullTall(RS.Fields("Inbet").Value) - DataKonv.IkkeNullTall(RS.Fields("InbetTeknik").Value))
                                        ' Funktionen GetDividePaymentCompensation ger ett negativt värde för expertionsersättningen (pga ingen återbetalning)
                                        ' dvs summeringen måste justeras.

                                        If DataKonv.IkkeNullTall(RS.Fields("Hon").Value) > 0 Then
                                            If dblTemp < 0 Then dblTemp = 0
                                        End If
                                        ' Regression, take next dblTemp value from originally used value (GetDividePaymentCompensation) only if dblHon = 0
                                        If dblTemp < 0 And dblHon >= 0 Then dblTemp = 0

                                    End If
                                Case Is = 2 ' Beställarprövning
                                    blnTrace = True

                                    ' Pass 2 caps at the rest only while the rest is not negative.
                                    ' A positive row's negative share becomes zero.
                                    dblTemp = DataKonv.IkkeNullTall(RS.Fields("Hon").Value) - DataKonv.IkkeNullTall(RS.Fields("TransHon").Value) - DataKonv.IkkeNullTall(RS.Fields("Inbet").Value)

                                    If dblRest >= 0 Then
                                        If dblTemp > dblRest Then dblTemp = dblRest
                                    End If
                                    If DataKonv.IkkeNullTall(RS.Fields("Hon").Value) > 0 And dblTemp < 0 Then dblTemp = 0

                                Case Is = 6 ' Regression
                                    blnTrace = True

                                    GetDividePaymentCompensation(RS.Fields("PasFDato").Value, DataKonv.IkkeNullBool(RS.Fields("TVR99").Value), CLng(DataKonv.IkkeNullTall(RS.Fields("TakstID").Value)), CStr(DataKonv.IkkeNull(RS.Fields("Fordeling").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("Hon").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("FKHon").Value)), CDbl(DataKonv.IkkeNullTall(RS.Fields("FKHon2").Value)), DataKonv.IkkeNullBool(RS.Fields("ForhojdErs").Value), CDate(RS.Fields("Dato").Value), CLng(DataKonv.IkkeNullTall(RS.Fields("Kode").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("OrgKode").Value)), CLng(DataKonv.IkkeNullTall(RS.Fields("CodeX").Value)), dblCode2400, dblCodeX, CInt(DataKonv.IkkeNullTall(RS.Fields("InsuranceSystem").Value)), CInt(DataKonv.IkkeNullTall(RS.Fields("TVRID").Value)))
                                    Dim TeknikBetTemp As Double = 0
                                    ' Only the first type 7 payment row of the journal is read,
                                    ' and it is ignored for regress calls.
                                    Dim esoReader As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT Hon FROM Payments WHERE Journal_ID = " & RS.Fields("ID").Value & " AND Type = 7")
                                    If Not esoReader.Tables(0).Rows.Count <= 0 Then
                                        If Not isRegress Then
                                            TeknikBetTemp = CDbl(esoReader.Tables(0).Rows(0)("Hon"))
                                        End If
                                    End If
                                    ' In pass 6 the share is the compensation still unpaid after
                                    ' receivable payments (types 2, 6 and 17) and that expert
                                    ' payment.
                                    dblTemp = dblCode2400 + dblCodeX - DataKonv.IkkeNullTall(RS.Fields("Inbetfk").Value) - TeknikBetTemp
                                    ' Måste dra bort expert och utbetalningar, men INTE återbetalningar
                                    ' eftersom dom redan gjorts i Hon.
                                Case 7, 17
                                    If DataKonv.IkkeNullTall(RS.Fields("TechnicanAmount").Value) <> 0 Then
                                        blnTrace = True

                                        ' The expert passes book only the expert amount not yet
                                        ' paid by types 7 or 17.
                                        dblTemp = DataKonv.IkkeNullTall(RS.Fields("TechnicanAmount").Value) - DataKonv.IkkeNullTall(RS.Fields("InbetTeknik").Value)
                                    Else
                                        dblTemp = 0
                                    End If
                                Case 3, 4, 5
                            End Select

                            ' Shared booking for the generic branch. blnTrace marks that a
                            ' per-pass amount was set.
                            If blnTrace Then
                                'Regressvariabler skall inte ha Fordringsbelopp
                                'om det inte finns betalningar för fordringar
                                If blnFKBetDelbara Then
                                    AdjustForFk(RS, dblTemp, SortList)
                                End If

                                ' For regress with a negative rest the share is flipped and
                                ' floored at the rest. For example, rest -300 and share 500 become
                                ' -500, then -300.
                                If isRegress Then
                                    If dblRest < 0 Then
                                        dblTemp = -dblTemp
                                        If dblTemp < dblRest Then dblTemp = dblRest
                                    End If
                                End If

                                ' Positive shares are capped at the rest. Negative ones are
                                ' floored at the rest only in pass 6.
                                If dblTemp > 0 Then
                                    If dblTemp > dblRest Then dblTemp = dblRest
                                Else
                                    If dblTemp < 0 And intTraceType = 6 Then
                                        If dblTemp < dblRest Then dblTemp = dblRest
                                    End If
                                End If


                                dblRest = dblRest - dblTemp

                                If dblTemp <> 0 Then
                                    ' The pass number goes into Type. The item queries above count
                                    ' types 2, 6 and 17 as InbetFK and types 7 and 17 as
                                    ' InbetTeknik.
                                    Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(CType(dblTemp, String), ",", ".") & "," & lngTriggerID & "," & jrID & ", " & intTraceType & ")")
                                End If
                            End If

                    End Select
                End If
' Every skipped row and every handled row reach the next record here.
hoppover:
                RS.MoveNext()
            Loop

            If intTraceType = 7 OrElse intTraceType = 17 Then
                intTraceType = intSavedTraceType
                ' Requery reruns the query before the main pass, so sums read from Payments can
                ' include the expert shares just inserted.
                RS.Requery()
                RS.MoveFirst()
                GoTo m2

            Else
                ' For codes other than these regress codes, money left after the main pass
                ' triggers one more walk as pass 6 without a requery. Regress codes skip the
                ' balancing row.
                If Kode <> 32004 And Kode <> 32000 And Kode <> 32001 Then
                    If dblRest <> 0 And intTraceType <> 6 Then
                        intTraceType = 6
                        RS.MoveFirst()
                        GoTo m2
                    End If
                Else
                    GoTo eofset
                End If
            End If

            ' The balancing row for jrID is minus what was placed. For example, dblHon 1000 with
            ' 200 left writes -800.
            dblRest = dblRest - dblHon
            Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & jrID & "," & Replace(CStr(dblRest), ",", ".") & "," & lngTriggerID & ",0,0)")
eofset:
        End If
        ' A pass 2 split that still has a positive rest puts all of it on the first row whose code
        ' IsNonRelevantKode rejects. This also covers the 17 expert pass having run before.
        If dblRest > 0 And intTraceType = 2 Then
            ' Both BOF and EOF are True only for an empty recordset, which is then skipped.
            If RS.BOF = False OrElse RS.EOF = False Then
                RS.MoveFirst()
                Dim blnKodSum As Boolean = False
                Do While Not RS.EOF
                    If Not IsNonRelevantKode(CInt(RS.Fields("Kode").Value)) Then
                        blnKodSum = True
                        Exit Do
                    End If
                    RS.MoveNext()
                Loop
                If blnKodSum Then
                    dblTemp = dblRest
                    dblRest = dblRest - dblTemp
                    ' The loop stops on the chosen row, so RS still points at it when its ID is
                    ' read.
                    Call sqlExecute("Insert into payments (Journal_ID,Hon,Trigger_ID,Payment_ID,Type) values(" & RS.Fields("ID").Value & "," & Replace(CStr(dblTemp), ",", ".") & "," & lngTriggerID & "," & jrID & ", " & intTraceType & ")")
                End If
            End If
        End If
        ' Only the final walk recordset is closed here. The earlier lookups closed theirs in their
        ' own branches.
        RS.Close()
        Exit Sub
' Any runtime failure in a lookup, insert or nested DividePayment call lands here and is reported
' through VisErr with a fixed location label.
ErrorHandler:
        Call VisErr("modFaktura,DividePayments")
        ' The routine ends here, so no later share or closing row follows a failed query or insert.
        Exit Sub
    End Sub
End Module
