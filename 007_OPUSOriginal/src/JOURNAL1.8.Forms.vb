' Left out: members moved unchanged out of JOURNAL1.8.vb; they wait for the left-out code they call.
Imports Microsoft.VisualBasic.Compatibility

Partial Module JOURNAL1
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
