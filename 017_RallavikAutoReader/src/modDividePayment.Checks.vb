' Holds the checks that payment division runs over a recordset of journal rows. CheckForKodeHonRed
' finds whether Kode 3000 rows reduce the fee and at what rate. UpdateHonRed then limits each
' row's amount and counts down the remaining reduction through ByRef values that the caller keeps
' between rows. PreCheckFkBetalning fills availHon, a SortedList from journal ID to the amount
' still open on each row after group payments of types 2, 6 and 17, and AdjustForFk later caps and
' consumes those entries. The scanning methods leave the shared cursor rewound to the first row,
' while FkAterbetalningIsOk returns it to the row it started on.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports Rallavik.BusinessLogic
Imports log4net

Partial Module modDividePayment

    ''' <summary>
    ''' Marks pairs of Tillbakafort=1 rows in tilbakefortPair, indexed by row position, with 1 for
    ''' paired and 0 for unpaired. In a pair, the later row has the negated Hon and the same Kode,
    ''' TVRID and TakstID as the earlier one. Example: flagged rows with Hon 500 and -500 and equal
    ''' keys both get 1.
    ''' </summary>
    Private Sub CheckForPairsOfTilbakefort(ByRef rs As ADODB.Recordset, ByRef tilbakefortPair() As Integer)
        Try

            Dim Count1 As Integer
            Dim Count2 As Integer
            Dim Counter1 As Integer
            Dim RadeCount As Integer
            Dim dblK As Double
            Dim IntK As Integer
            Dim TVRID As Integer
            Dim TakstID As Integer

            RadeCount = rs.RecordCount

            ' ReDim sets the upper bound to RadeCount, so the array holds one slot more than there
            ' are rows.
            ReDim tilbakefortPair(RadeCount)
            For Counter1 = 0 To RadeCount - 1
                tilbakefortPair(Counter1) = 0
            Next Counter1


            ' With fewer than two rows no pair can exist, so every slot stays 0 and the cursor is
            ' left where it was.
            If RadeCount < 2 Then Exit Sub

            ' Each pass walks from the first row to position Count1, because Count2 must match the
            ' cursor position to index tilbakefortPair.
            For Count1 = 0 To RadeCount - 2
                rs.MoveFirst()
                Count2 = 0
                Do While Count2 < Count1
                    rs.MoveNext()
                    Count2 = Count2 + 1
                Loop

                Do While Not rs.EOF
                    If (tilbakefortPair(Count2) = 0) AndAlso rs.Fields("Tillbakafort").Value = 1 Then

                        Counter1 = Count2
                        dblK = DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
                        IntK = CInt(rs.Fields("Kode").Value)
                        TVRID = CInt(DataKonv.IkkeNullTall(rs.Fields("TVRID").Value))
                        TakstID = CInt(DataKonv.IkkeNullTall(rs.Fields("TakstID").Value))

                        ' Searches forward for the first unpaired flagged row that cancels the row
                        ' at Counter1. If none is found the scan reaches EOF, which also ends the
                        ' enclosing loop for this pass.
                        Do While Not rs.EOF
                            rs.MoveNext()
                            Count2 = Count2 + 1
                            If Not rs.EOF Then
                                If (tilbakefortPair(Count2) = 0) AndAlso rs.Fields("Tillbakafort").Value = 1 Then


                                    If (DataKonv.IkkeNullTall(rs.Fields("Hon").Value) = (-dblK)) AndAlso (rs.Fields("Kode").Value = IntK) AndAlso (DataKonv.IkkeNullTall(rs.Fields("TVRID").Value) = TVRID) AndAlso (DataKonv.IkkeNullTall(rs.Fields("TakstID").Value) = TakstID) Then
                                        tilbakefortPair(Counter1) = 1
                                        tilbakefortPair(Count2) = 1
                                        ' Moving past the last row sets EOF, which ends this
                                        ' search and the pass, so each pass forms at most one
                                        ' pair.
                                        rs.MoveLast()
                                        rs.MoveNext()
                                    End If
                                End If
                            End If
                        Loop
                    Else
                        rs.MoveNext()
                        Count2 = Count2 + 1
                    End If
                Loop
            Next Count1

            rs.MoveFirst()
        Catch Ex As Exception
            ' On any error the marks made so far are kept and the cursor is rewound for the
            ' caller.
            rs.MoveFirst()
        End Try
    End Sub

    ''' <summary>
    ''' Sets how much of the current row to take, given the rate from CheckForKodeHonRed. The
    ''' reduced fee is Math.Round(Hon*(1-rate)), and Math.Round rounds halves to even. Example: Hon
    ''' 1000 at rate 0.75 gives 250. If TransHon plus Inbet is 100, the shortfall is 150, and a
    ''' requested dblJrHon of 400 becomes 150 while dblRmnHonRed drops by 250.
    ''' </summary>
    Private Sub UpdateHonRed(ByVal rs As ADODB.Recordset, ByRef dblJrHon As Double, ByRef dblRemaHon As Double, ByRef dblRmnHonRed As Double, ByRef dblHonRedPc As Double, ByRef lastHonRedId As Integer)
        Dim aktKode As Integer
        Dim aktHon As Double
        Dim aktId As Integer
        Dim honRedHon As Double
        Dim transHon As Double
        aktKode = rs.Fields("Kode").Value
        aktHon = DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
        aktId = rs.Fields("ID").Value
        ' Rows with non-relevant codes leave dblJrHon and dblRmnHonRed unchanged.
        If IsNonRelevantKode(aktKode) Then Exit Sub
        honRedHon = CDbl(Math.Round((aktHon * (1 - dblHonRedPc))))
        transHon = DataKonv.IkkeNullTall(rs.Fields("TransHon").Value) + DataKonv.IkkeNullTall(rs.Fields("Inbet").Value)
        If honRedHon > 0 Then
            If transHon >= honRedHon Then
                dblJrHon = 0
                dblRmnHonRed = dblRmnHonRed - honRedHon
            Else
                Dim deltaHon As Double
                deltaHon = honRedHon - transHon
                If dblJrHon > deltaHon Then
                    dblJrHon = deltaHon
                    dblRmnHonRed = dblRmnHonRed - honRedHon
                Else
                    dblRmnHonRed = dblRmnHonRed - (transHon + dblJrHon)
                End If
            End If
            ' On the last relevant row, a leftover smaller than 6 in absolute value is added to
            ' this row's amount, which must stay at or above zero.
            If aktId = lastHonRedId Then
                If Math.Abs(dblRmnHonRed) < 6 Then
                    dblJrHon = dblJrHon + dblRmnHonRed
                    If dblJrHon < 0 Then dblJrHon = 0
                End If
            End If
        Else
            ' A reduced fee of zero or below uses the same logic with signs mirrored, and the
            ' final amount is held at or below zero.
            If transHon <= honRedHon Then
                dblJrHon = 0
                dblRmnHonRed = dblRmnHonRed - honRedHon
            Else
                Dim deltaHon As Double
                deltaHon = honRedHon - transHon ' Both less than zero

                If dblJrHon < deltaHon Then
                    dblJrHon = deltaHon
                    dblRmnHonRed = dblRmnHonRed - honRedHon
                Else
                    dblRmnHonRed = dblRmnHonRed - (transHon + dblJrHon)
                End If
            End If
            If aktId = lastHonRedId Then
                If Math.Abs(dblRmnHonRed) < 6 Then
                    dblJrHon = dblJrHon + dblRmnHonRed
                    If dblJrHon > 0 Then dblJrHon = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans from the current cursor position to EOF. It adds Kode 3000 Hon to dblRmnHonRed, sums
    ''' the Hon of the other relevant rows, and records the ID of the last of those rows for
    ''' UpdateHonRed. Example: relevant total 1000 with a Kode 3000 row of -750 gives rate 0.75 and
    ''' a remaining 250.
    ''' </summary>
    Private Sub CheckForKodeHonRed(ByVal rs As ADODB.Recordset, ByRef hasHonRed As Boolean, ByRef dblRmnHonRed As Double, ByRef dblHonRedPc As Double, ByRef lastHonRedId As Integer)
        Dim dblK As Double = 0.0#
        Dim IntK As Integer
        Dim dblHon As Double
        Do While Not rs.EOF
            IntK = CInt(rs.Fields("Kode").Value)
            dblHon = DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
            ' Kode 3000 is also in the non-relevant list, so it is tested first to be counted
            ' here.
            If IntK = 3000 Then
                dblRmnHonRed = dblRmnHonRed + dblHon
            Else
                If Not IsNonRelevantKode(IntK) Then
                    dblK = dblK + dblHon
                    lastHonRedId = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
                End If
            End If
            rs.MoveNext()
        Loop
        ' The BOF test skips MoveFirst when the recordset is empty.
        If Not rs.BOF Then rs.MoveFirst()
        dblRmnHonRed = -1 * dblRmnHonRed
        ' A reduction counts only when both totals are nonzero and have the same sign once the
        ' Kode 3000 sum is negated.
        If (dblRmnHonRed <> 0 AndAlso dblK <> 0 AndAlso (Not ((dblRmnHonRed > 0) And (dblK < 0)))) AndAlso Not (dblRmnHonRed < 0 And dblK > 0) Then
            hasHonRed = True
            dblHonRedPc = dblRmnHonRed / dblK
            ' Rates strictly between 0.74 and 0.76 are snapped to exactly 0.75.
            If (dblHonRedPc > 0.74 And dblHonRedPc < 0.76) Then
                dblHonRedPc = 0.75
            End If
            ' From here on dblRmnHonRed holds the reduced total that UpdateHonRed counts down row
            ' by row.
            dblRmnHonRed = dblK - dblRmnHonRed
        Else
            hasHonRed = False
        End If
    End Sub

    ''' <summary>
    ''' Builds availHon one TVRID group at a time, starting from the first relevant row of each
    ''' group not yet keyed. It returns True when the list holds any entry, including entries that
    ''' were already there before the call.
    ''' </summary>
    Private Function PreCheckFkBetalning(ByVal rs As ADODB.Recordset, ByRef availHon As SortedList) As Boolean
        Dim tvrid As Integer
        Dim myId As Integer
        Dim aktKode As Integer


        Do While Not rs.EOF
            tvrid = CInt(DataKonv.IkkeNullTall(rs.Fields("TVRID").Value))
            If (tvrid > 0) Then
                myId = rs.Fields("ID").Value
                aktKode = rs.Fields("Kode").Value
                If IsNonRelevantKode(aktKode) Then
                    ' Stay
                ElseIf availHon.ContainsKey(myId) Then
                    'Stay
                Else
                    PreCheckTvrGroup(rs, tvrid, availHon)
                End If
            End If
            rs.MoveNext()
        Loop
        If Not rs.BOF Then rs.MoveFirst()
        Return availHon.Count > 0
    End Function

    ''' <summary>
    ''' The answer is memoized in the two ByRef integers. It is True only when every row from the
    ''' first one has Kode 32001 or 2600, and the check stops at the first row with another code.
    ''' </summary>
    Private Function FkAterbetalningIsOk(ByRef rs As ADODB.Recordset, ByRef fkAterbetChecked As Integer, ByRef fkAterbetIsOk As Integer) As Boolean
        Dim myId As Integer
        Dim retVal As Boolean
        If fkAterbetChecked Then
            Return CBool(fkAterbetIsOk)
        Else
            myId = rs.Fields("ID").Value
            rs.MoveFirst()
            ' Vi vill hitta det minsta antalet fakturor som kunden klarar av att betala och ändå vara fri.
            ' En i taget dvs.
            retVal = (rs.Fields("Kode").Value = 32001 OrElse rs.Fields("Kode").Value = 2600)
            Do While retVal AndAlso Not rs.EOF
                rs.MoveNext()
                If Not rs.EOF Then
                    retVal = (rs.Fields("Kode").Value = 32001 OrElse rs.Fields("Kode").Value = 2600)
                End If
            Loop
            fkAterbetChecked = True
            ' CInt(True) is -1 in Visual Basic, and CBool turns any nonzero value back into True.
            fkAterbetIsOk = CInt(retVal)
            rs.MoveFirst()
            ' Returns the cursor to the row whose ID matched at entry, so the caller's position
            ' survives the scan.
            Do While rs.Fields("ID").Value <> myId
                rs.MoveNext()
            Loop
            Return CBool(fkAterbetIsOk)
        End If
    End Function

    ''' <summary>
    ''' Computes a zero or negative amount, at least -|Hon| of the current row, over the rows of its
    ''' TVRID group other than Kode 32000 and 32001. tmpJrId is set only when the amount ends below
    ''' zero. A row with no TVRID or a zero Hon gives 0.
    ''' </summary>
    Private Sub GetAterbetAmount(ByRef rsOrg As ADODB.Recordset, ByRef tmpJrId As Integer, ByRef dblJrHon As Double)
        ' Ta fram hur mycket ån klienten skall betala (ån kanske hamnar på restan)
        Dim tvrid As Integer
        tvrid = CInt(DataKonv.IkkeNullTall(rsOrg.Fields("TVRID").Value))
        If tvrid <= 0 Then
            dblJrHon = 0
        Else
            Dim dblFelt As Double = 0
            Dim SumHon As Double = 0
            dblFelt = Math.Abs(DataKonv.IkkeNullTall(rsOrg.Fields("Hon").Value))
            If dblFelt <= 0 Then
                dblJrHon = 0
            Else
                Dim rsTmp As New ADODB.Recordset
                Dim Sql1 As String
                ' The sort order decides which row is first and so receives tmpJrId. The left
                ' joins leave Inbet and InbetFK null for rows without payments.
                Sql1 = "Select J1.ID, J1.Kode, J1.Hon, J1.TransHon, P1.Inbet, P2.InbetFK " &
                       "from Journal J1 " &
                       "left join (Select Journal_ID, Sum(Hon) as Inbet from Payments Group By Journal_ID) As P1 ON J1.ID = P1.Journal_ID " &
                       "left join (Select Journal_ID, Sum(Hon) as InbetFK from Payments Where [Type] in (2,6,17) Group By Journal_ID) As P2 ON J1.ID = P2.Journal_ID " &
                       "where TVRID=" & tvrid & " and Kode>0 " &
                       "order by " & GetDividePaymentSQLSortKodeString() & ", J1.Dato, J1.ID "
                Dim dblAterbetBelopp As Double = 0
                Dim dblAterbetBetalt As Double = 0
                Dim dblAterbetFkBetalt As Double = 0
                Dim IntK As Integer
                rsTmp.Open(Sql1, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rsTmp.BOF Then rsTmp.MoveFirst()
                Do While Not rsTmp.EOF
                    IntK = CInt(rsTmp.Fields("Kode").Value)
                    If IntK <> 32001 And IntK <> 32000 Then
                        dblAterbetBelopp += DataKonv.IkkeNullTall(rsTmp.Fields("Hon").Value)
                        dblAterbetBetalt += DataKonv.IkkeNullTall(rsTmp.Fields("Inbet").Value)
                        dblAterbetFkBetalt += DataKonv.IkkeNullTall(rsTmp.Fields("InbetFK").Value)
                    End If
                    rsTmp.MoveNext()
                Loop
                If Not rsTmp.BOF Then rsTmp.MoveFirst()
                ' Example: a group total of 1000, all of it paid, with 200 paid by types 2, 6 and
                ' 17 and dblFelt 500, falls in the last case and gives 1000-1000-(500-200) = -300.
                If dblAterbetFkBetalt >= dblFelt Then
                    dblJrHon = dblAterbetBelopp - dblAterbetBetalt
                ElseIf dblAterbetFkBetalt <= 0 Then
                    dblJrHon = dblAterbetBelopp - dblAterbetBetalt - dblFelt
                Else
                    dblJrHon = dblAterbetBelopp - dblAterbetBetalt - (dblFelt - dblAterbetFkBetalt)
                End If
                ' Mer än vad som nu skall betalas ånyo
                If dblJrHon > 0 Then
                    dblJrHon = 0
                Else
                    If Math.Abs(dblJrHon) > dblFelt Then
                        dblJrHon = -dblFelt
                    End If
                End If
                ' The negative amount is booked on the first row in sort order whose Kode is
                ' neither 32000 nor 32001.
                If dblJrHon < 0 Then
                    Dim FoundOk As Boolean = False
                    Do While Not rsTmp.EOF
                        IntK = CInt(rsTmp.Fields("Kode").Value)
                        If IntK <> 32001 And IntK <> 32000 Then
                            FoundOk = True
                            tmpJrId = CInt(rsTmp.Fields("ID").Value)
                            Exit Do
                        End If
                        rsTmp.MoveNext()
                    Loop
                    If Not FoundOk Then
                        dblJrHon = 0
                    End If
                End If
                rsTmp.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' For a positive dblJrHon, limits it to the row's availHon entry and subtracts what was taken,
    ''' so later calls for the same ID share one cap. Example: an entry of 300 with a request of 500
    ''' gives 300 and leaves 0; a request of 100 would leave 200. A zero or negative dblJrHon, and
    ''' IDs without an entry, pass through unchanged.
    ''' </summary>
    Private Sub AdjustForFk(ByVal rs As ADODB.Recordset, ByRef dblJrHon As Double, ByRef availHon As SortedList)
        Dim myId As Integer
        Dim maxBeloppAfter As Double

        If dblJrHon > 0 Then
            myId = rs.Fields("ID").Value
            If availHon.ContainsKey(myId) Then
                maxBeloppAfter = availHon(myId)
                If maxBeloppAfter >= dblJrHon Then
                    maxBeloppAfter = maxBeloppAfter - dblJrHon
                Else
                    dblJrHon = maxBeloppAfter
                    maxBeloppAfter = 0
                End If
                availHon(myId) = maxBeloppAfter
            End If
        End If
    End Sub

    ''' <summary>
    ''' True only for Kode 32010 with CodeX -2. The recordset must carry a CodeX column whenever
    ''' such a row can occur.
    ''' </summary>
    Private Function IsSioCorrection(ByVal rs As ADODB.Recordset) As Boolean
        ' Sio korrigeringar.
        ' Dessa substrakeras
        If rs.Fields("Kode").Value = 32010 Then
            If DataKonv.IkkeNullTall(rs.Fields("CodeX").Value) = -2 Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Takes the absolute Hon of the group's first row with code oKodeTVRDelRakning as a pool, less
    ''' what types 2, 6 and 17 have already paid. If the group has no such row, nothing is added.
    ''' </summary>
    Private Sub PreCheckTvrGroup(ByVal rsOrg As ADODB.Recordset, ByVal tvrId As Integer, ByRef availHon As SortedList)
        ' För gruppen
        Dim rsSum As ADODB.Recordset
        Dim sql As String
        Dim sumPa As Double
        rsSum = New ADODB.Recordset
        sql = "Select ID, Hon from Journal where TVRID=" & tvrId &
              " and Kode=" & oKodeTVRDelRakning
        sumPa = 0
        rsSum.Open(sql, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rsSum.EOF Then
            sumPa = Math.Abs(DataKonv.IkkeNullTall(rsSum.Fields("Hon").Value))
        Else
            rsSum.Close()
            Exit Sub
        End If
        rsSum.Close()

        ' Först uppdatera fakturor
        Dim dblHon As Double
        Dim totHon As Double
        Dim totHonIn As Double
        Dim totHonFk As Double
        Dim IntK As Integer
        Dim myId As Integer
        sql = "Select J1.ID, J1.Kode, J1.CodeX, J1.Hon, J1.TransHon, P1.Inbet, P2.InbetFK " &
              "from Journal J1 " &
              "left join (Select Journal_ID, Sum(Hon) as Inbet from Payments Group By Journal_ID) As P1 ON J1.ID = P1.Journal_ID " &
              "left join (Select Journal_ID, Sum(Hon) as InbetFK from Payments Where [Type] in (2,6,17) Group By Journal_ID) As P2 ON J1.ID = P2.Journal_ID " &
              "where TVRID=" & tvrId & " and Kode>0 " &
              "order by " & GetDividePaymentSQLSortKodeString() & ", J1.Dato, J1.ID "
        dblHon = 0
        totHon = 0
        totHonIn = 0
        totHonFk = 0
        rsSum.Open(sql, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        ' Få fram FK betalning
        If Not rsSum.BOF Then rsSum.MoveFirst()
        Do While Not rsSum.EOF
            IntK = CInt(rsSum.Fields("Kode").Value)
            If IntK <> 32001 And IntK <> 32000 Then
                dblHon += DataKonv.IkkeNullTall(rsSum.Fields("Hon").Value)
                totHonIn += DataKonv.IkkeNullTall(rsSum.Fields("Inbet").Value)
                totHonFk += DataKonv.IkkeNullTall(rsSum.Fields("InbetFK").Value)
            End If
            rsSum.MoveNext()
        Loop
        If Not rsSum.BOF Then rsSum.MoveFirst()
        Dim availFkBeloppTotal As Double
        ' The pool is spent row by row in sort order. Example: a pool of 600 against open amounts
        ' of 250 then 500 gives entries of 0 and 150. After that the pool is empty, so later rows
        ' get their full Hon.
        availFkBeloppTotal = sumPa - totHonFk
        Do While Not rsSum.EOF
            IntK = CInt(rsSum.Fields("Kode").Value)
            myId = CInt(rsSum.Fields("ID").Value)
            Dim isSio As Boolean = IsSioCorrection(rsSum)
            ' Kode 32000, 32001 and Sio correction rows get no entry.
            If IntK <> 32001 And IntK <> 32000 And Not isSio Then
                If availFkBeloppTotal <= 0 Then
                    availHon.Add(myId, DataKonv.IkkeNullTall(rsSum.Fields("Hon").Value))
                Else
                    Dim availHonTemp As Double
                    availHonTemp = DataKonv.IkkeNullTall(rsSum.Fields("Hon").Value) - DataKonv.IkkeNullTall(rsSum.Fields("TransHon").Value) - DataKonv.IkkeNullTall(rsSum.Fields("Inbet").Value)
                    ' Only positive rows are floored at zero. A credit row of -200 with nothing
                    ' paid adds 200 back to the pool.
                    If DataKonv.IkkeNullTall(rsSum.Fields("Hon").Value) > 0 And availHonTemp < 0 Then availHonTemp = 0
                    If availFkBeloppTotal >= availHonTemp Then
                        availFkBeloppTotal = availFkBeloppTotal - availHonTemp
                        availHon.Add(myId, 0)
                    Else
                        availHonTemp = availHonTemp - availFkBeloppTotal
                        availFkBeloppTotal = 0
                        availHon.Add(myId, availHonTemp)
                    End If
                End If
            End If
            rsSum.MoveNext()
        Loop
        rsSum.Close()
    End Sub

    ''' <summary>
    ''' Codes at or below zero and the listed codes are skipped by the payment checks. The Static
    ''' array is created on the first call and reused afterwards.
    ''' </summary>
    Private Function IsNonRelevantKode(ByVal code As Integer) As Boolean
        If code <= 0 Then
            Return True
        End If
        ' Inte relevant transaktion
        ' Kod 3000, 7500, 7501, 2700 & 2500  kolla hieraki, redovisas dock mot tilläggsbetalning (med egen MAIN om betalning av FK)
        Static koder() As Integer = New Integer() {3400,
                                   2500,
                                   2700,
                                   7500,
                                   7501,
                                   2501,
                                   22000,
                                   2000, 2100, 2200, 2300, 3000,
                                   32003, 32000, 32001, 32010, 2400, 2450, 3300, 32004
                                  }
        Dim i As Integer
        For i = 0 To koder.Length - 1
            If (koder(i) = code) Then
                Return True
            End If
        Next
        Return False
    End Function
End Module 'modDividePayment
