Imports Microsoft.VisualBasic.Compatibility

Partial Public Module JOURNAL1




    Private Function GetPayments(ByVal lngJRID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Double

        Dim rs As ADODB.Recordset
        Dim SQL As String

        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If
        rs = New ADODB.Recordset
        ' This is a SQL Server batch: the variable lets both branches use the same invoice ID.
        SQL = "DECLARE @FAKT int "
        SQL = SQL & " SET @FAKT = (SELECT FaktID FROM Journal WHERE ID = " & lngJRID & ")"
        SQL = SQL & " SELECT Hon FROM Journal WHERE "
        SQL = SQL & " (FaktID = @FAKT "
        ' Rows under the invoice with these codes, or 2500 rows with CodeX 1 or 3 under the same
        ' invoice.
        SQL = SQL & " AND (Kode IN (2600, 2400, 3200)  OR (NOT CodeY IN (2, 3) AND Kode IN (2100, 2000))"
        SQL = SQL & " OR (NOT CodeY IN (1, 2, 3) AND Kode IN (2200, 2300)))) OR (Kode = 2500 AND CodeX IN (1, 3) "
        SQL = SQL & " AND FaktID = @FAKT )"

        rs.Open(SQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        GetPayments = 0
        While Not rs.EOF
            If Not rs.Fields("Hon").Value = 0 Or Not IsDBNull(rs.Fields("Hon").Value) Then _
                GetPayments += rs.Fields("Hon").Value
            rs.MoveNext()
        End While
        rs.Close()
        rs = Nothing

    End Function


    Public Function CheckOtherPayer(ByVal lngFaktID As Integer, ByVal lngPid As Integer) As Boolean

        Dim rs As ADODB.Recordset
        Dim SQL As String

        SQL = "SELECT AnBetID, ID, Dato FROM Journal WHERE FaktID = " & lngFaktID & " AND PID = " & lngPid & " AND Kode = " & 32003

        rs = New ADODB.Recordset

        rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rs.EOF Then
            While Not rs.EOF
                ' Only the date part is compared. The result is True if any 32003 row is dated
                ' today and stays False otherwise.
                If VB6.Format(rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then CheckOtherPayer = True

                rs.MoveNext()
            End While
        End If


        rs.Close()
        rs = Nothing

    End Function


    Public Function ReCalculateRestAmount(ByVal lngJRID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Boolean

        Dim strSQL As String
        Dim lngPayments As Double
        Dim rstFrom As ADODB.Recordset

        On Error GoTo EndeloseRutine


        ' Without a connection, the shared AdoCon is used and the read runs outside any
        ' transaction.
        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If

        strSQL = "SELECT RestBel,Bel FROM Betaling WHERE ID = (SELECT FaktID FROM Journal WHERE ID = " & lngJRID & ")"

        rstFrom = New ADODB.Recordset

        rstFrom.Open(strSQL, tmpAdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rstFrom.EOF Then
            lngPayments = GetPayments(lngJRID, tmpAdoCon)
            ' RestBel is Bel plus the signed sum of Hon. For example, Bel 1000 and a Hon total of
            ' -400 give 600.
            rstFrom.Fields("RestBel").Value = rstFrom.Fields("Bel").Value
            If lngPayments <> 0 Then
                rstFrom.Fields("RestBel").Value += lngPayments
            End If
            rstFrom.Update()
        End If

        rstFrom.Close()
        rstFrom = Nothing

        ReCalculateRestAmount = True

        Exit Function

EndeloseRutine:
        ErrMod.VisErr("Journal1, ReCalculateRestAmounts")
        ' The error is shown and the function returns False, which the caller treats as failure.
        Err.Clear()

        Exit Function


    End Function
End Module
