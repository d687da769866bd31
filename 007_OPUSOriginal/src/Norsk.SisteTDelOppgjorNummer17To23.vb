' Seven near-identical functions each find, for one PID, the highest-ID TKassen row reached
' through Journal rows with Kode 32001, and return that row's DelOppgjorNr passed through
' mod_Tekniker.BNum. They return 0 when no such row exists or when its SluttRegning field is
' non-zero. The functions differ only in which Journal.InsuranceSystem values they accept: 0 plus
' 200701 upward in steps of 100, ending at 201701 for the 17 variant and at 202301 for the 23
' variant. Each call runs two queries in a fixed order. The first is an aggregate through
' modODBC.sqlGetNumber that finds the ID, and the second is a recordset on UpgradeSupport.AdoCon
' that reads that row. Nothing is kept between calls.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports C1.Win.C1TrueDBGrid

Partial Public Module Norsk

    ''' <summary>
    ''' Each optional argument adds a filter only when it is greater than zero, so a value of zero
    ''' or below widens the search instead of matching zero.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer17(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long
        ' Collects the optional filter clauses, each beginning with AND so the whole string can be
        ' appended after the fixed WHERE conditions. Example: RID = 3 and BID = 7 give " AND RID =
        ' 3 AND BID = 7". With all four arguments not positive, the string stays empty and only
        ' the PID, Kode and InsuranceSystem conditions apply.
        Dim RegnA As String = ""
        Dim TKassen As ADODB.Recordset
        Dim TVRID As Long
        ' The result stays 0 unless a TKassen row is found whose SluttRegning equals zero.
        SisteTDelOppgjorNummer17 = 0
        If RID > 0 Then
            RegnA = " AND RID = " & RID
        End If
        If BID > 0 Then
            RegnA = RegnA & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            ' Concatenation turns the enum into the text of its numeric value. No wildcard
            ' characters are added, so LIKE matches that exact text.
            RegnA = RegnA & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            RegnA = RegnA & " AND Refusjon = " & Refusjon
        End If
        ' MAX selects the largest TKassen ID among the matching Journal rows. A Journal row whose
        ' TVRID finds no TKassen row yields NULL through the LEFT JOIN, and MAX ignores it. The OR
        ' chain is wrapped in parentheses so the AND clauses in RegnA apply to all of it. Without
        ' them, AND would bind only to the last OR term.
        TVRID = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & " or Journal.InsuranceSystem=" & 201701 & ")" & RegnA, True, Nothing))
        ' A non-positive ID means there is no usable TKassen row, so the second query is skipped
        ' and 0 is returned.
        If TVRID > 0 Then
            TKassen = New ADODB.Recordset
            ' Reads the whole TKassen row by ID on the shared UpgradeSupport.AdoCon connection.
            ' The cursor and lock types permit editing, but this function only reads fields.
            TKassen.Open("Select * From TKassen Where ID=" & TVRID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' EOF means no row with that ID came back. Returning 0 here avoids reading fields from
            ' an empty recordset.
            If TKassen.EOF = False Then
                ' A non-zero SluttRegning makes the function report 0 even though a row exists.
                ' Callers therefore cannot tell this case apart from finding no row at all.
                If TKassen.Fields("SluttRegning").Value <> 0 Then
                    SisteTDelOppgjorNummer17 = 0
                Else
                    ' DelOppgjorNr is passed through mod_Tekniker.BNum before it is returned as a
                    ' Long.
                    SisteTDelOppgjorNummer17 = mod_Tekniker.BNum(TKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                SisteTDelOppgjorNummer17 = 0
            End If
            ' The recordset is closed only on the branch that opened it; the no-ID branch never
            ' creates one.
            TKassen.Close()
        Else
            SisteTDelOppgjorNummer17 = 0
        End If
    End Function

    ''' <summary>
    ''' Runs the same two-step lookup as SisteTDelOppgjorNummer17; only the accepted InsuranceSystem
    ''' values differ.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer18(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long
        Dim RegnA As String = ""
        Dim TKassen As ADODB.Recordset
        Dim TVRID As Long
        SisteTDelOppgjorNummer18 = 0
        If RID > 0 Then
            RegnA = " AND RID = " & RID
        End If
        If BID > 0 Then
            RegnA = RegnA & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            RegnA = RegnA & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            RegnA = RegnA & " AND Refusjon = " & Refusjon
        End If
        ' Same query as the 17 variant, except that 201801 is also accepted, giving 13 values in
        ' all. Journal rows with that value can now supply the MAX ID and change which TKassen row
        ' is read.
        TVRID = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & " or Journal.InsuranceSystem=" & 201701 & " or Journal.InsuranceSystem=" & 201801 & ")" & RegnA, True, Nothing))
        If TVRID > 0 Then
            TKassen = New ADODB.Recordset
            TKassen.Open("Select * From TKassen Where ID=" & TVRID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If TKassen.EOF = False Then
                ' Example: if the highest matching TKassen row has SluttRegning = 1, the result is
                ' 0 even when its DelOppgjorNr holds a number.
                If TKassen.Fields("SluttRegning").Value <> 0 Then
                    SisteTDelOppgjorNummer18 = 0
                Else
                    SisteTDelOppgjorNummer18 = mod_Tekniker.BNum(TKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                SisteTDelOppgjorNummer18 = 0
            End If
            TKassen.Close()
        Else
            SisteTDelOppgjorNummer18 = 0
        End If
    End Function

    ''' <summary>
    ''' Same filters and return rules as the earlier variants, with one more accepted
    ''' InsuranceSystem value.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer19(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long
        Dim RegnA As String = ""
        Dim TKassen As ADODB.Recordset
        Dim TVRID As Long
        SisteTDelOppgjorNummer19 = 0
        If RID > 0 Then
            RegnA = " AND RID = " & RID
        End If
        If BID > 0 Then
            RegnA = RegnA & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            RegnA = RegnA & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            RegnA = RegnA & " AND Refusjon = " & Refusjon
        End If
        ' Adds 201901 to the parenthesized OR chain, giving 14 accepted values. Any new value must
        ' stay inside the parentheses so the RegnA filters keep applying to every term.
        TVRID = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & " or Journal.InsuranceSystem=" & 201701 & " or Journal.InsuranceSystem=" & 201801 & " or Journal.InsuranceSystem=" & 201901 & ")" & RegnA, True, Nothing))
        If TVRID > 0 Then
            TKassen = New ADODB.Recordset
            TKassen.Open("Select * From TKassen Where ID=" & TVRID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If TKassen.EOF = False Then
                If TKassen.Fields("SluttRegning").Value <> 0 Then
                    SisteTDelOppgjorNummer19 = 0
                Else
                    SisteTDelOppgjorNummer19 = mod_Tekniker.BNum(TKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                SisteTDelOppgjorNummer19 = 0
            End If
            ' The recordset is closed before the function returns, on the only path that opened
            ' it.
            TKassen.Close()
        Else
            SisteTDelOppgjorNummer19 = 0
        End If
    End Function

    ''' <summary>
    ''' Same two-query lookup; the accepted InsuranceSystem values extend through 202001.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer20(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long
        Dim RegnA As String = ""
        Dim TKassen As ADODB.Recordset
        Dim TVRID As Long
        SisteTDelOppgjorNummer20 = 0
        If RID > 0 Then
            RegnA = " AND RID = " & RID
        End If
        If BID > 0 Then
            RegnA = RegnA & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            RegnA = RegnA & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            RegnA = RegnA & " AND Refusjon = " & Refusjon
        End If
        ' Adds 202001, giving 15 accepted values in the OR chain. The optional filters are
        ' appended after the closing parenthesis exactly as before.
        TVRID = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & " or Journal.InsuranceSystem=" & 201701 & " or Journal.InsuranceSystem=" & 201801 & " or Journal.InsuranceSystem=" & 201901 & " or Journal.InsuranceSystem=" & 202001 & ")" & RegnA, True, Nothing))
        If TVRID > 0 Then
            TKassen = New ADODB.Recordset
            TKassen.Open("Select * From TKassen Where ID=" & TVRID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If TKassen.EOF = False Then
                ' The SluttRegning test decides between 0 and the DelOppgjorNr value.
                If TKassen.Fields("SluttRegning").Value <> 0 Then
                    SisteTDelOppgjorNummer20 = 0
                Else
                    SisteTDelOppgjorNummer20 = mod_Tekniker.BNum(TKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                SisteTDelOppgjorNummer20 = 0
            End If
            TKassen.Close()
        Else
            SisteTDelOppgjorNummer20 = 0
        End If
    End Function

    ''' <summary>
    ''' Same lookup and return rules as the preceding variants, with 202101 added to the accepted
    ''' values.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer21(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long
        Dim RegnA As String = ""
        Dim TKassen As ADODB.Recordset
        Dim TVRID As Long
        SisteTDelOppgjorNummer21 = 0
        If RID > 0 Then
            RegnA = " AND RID = " & RID
        End If
        If BID > 0 Then
            RegnA = RegnA & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            RegnA = RegnA & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            RegnA = RegnA & " AND Refusjon = " & Refusjon
        End If
        ' Adds 202101, giving 16 accepted values. This is the last variant that expresses the set
        ' as a chain of OR equality tests.
        TVRID = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & " or Journal.InsuranceSystem=" & 201701 & " or Journal.InsuranceSystem=" & 201801 & " or Journal.InsuranceSystem=" & 201901 & " or Journal.InsuranceSystem=" & 202001 & " or Journal.InsuranceSystem=" & 202101 & ")" & RegnA, True, Nothing))
        If TVRID > 0 Then
            TKassen = New ADODB.Recordset
            TKassen.Open("Select * From TKassen Where ID=" & TVRID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If TKassen.EOF = False Then
                If TKassen.Fields("SluttRegning").Value <> 0 Then
                    SisteTDelOppgjorNummer21 = 0
                Else
                    ' DelOppgjorNr is read only after the recordset is confirmed non-empty and
                    ' SluttRegning is zero.
                    SisteTDelOppgjorNummer21 = mod_Tekniker.BNum(TKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                SisteTDelOppgjorNummer21 = 0
            End If
            TKassen.Close()
        Else
            SisteTDelOppgjorNummer21 = 0
        End If
    End Function

    ''' <summary>
    ''' Same lookup and return rules, accepting InsuranceSystem values through 202201.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer22(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long
        Dim RegnA As String = ""
        Dim TKassen As ADODB.Recordset
        Dim TVRID As Long
        SisteTDelOppgjorNummer22 = 0
        If RID > 0 Then
            RegnA = " AND RID = " & RID
        End If
        If BID > 0 Then
            RegnA = RegnA & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            RegnA = RegnA & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            RegnA = RegnA & " AND Refusjon = " & Refusjon
        End If
        ' Replaces the OR chain with an IN list, which selects the same rows for these plain
        ' equality tests. Because IN is a single predicate, the RegnA clauses need no surrounding
        ' parentheses to apply to it. Adds 202201, giving 17 accepted values.
        TVRID = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & " AND Journal.InsuranceSystem IN(0," & 200701 & "," & 200801 & "," & 200901 & "," & 201001 & "," & 201101 & "," & 201201 & "," & 201301 & "," & 201401 & "," & 201501 & "," & 201601 & "," & 201701 & "," & 201801 & "," & 201901 & "," & 202001 & "," & 202101 & "," & 202201 & ")" & RegnA, True, Nothing))
        If TVRID > 0 Then
            TKassen = New ADODB.Recordset
            TKassen.Open("Select * From TKassen Where ID=" & TVRID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If TKassen.EOF = False Then
                If TKassen.Fields("SluttRegning").Value <> 0 Then
                    SisteTDelOppgjorNummer22 = 0
                Else
                    ' This is the only assignment that can give a non-zero result; every other
                    ' path yields 0.
                    SisteTDelOppgjorNummer22 = mod_Tekniker.BNum(TKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                SisteTDelOppgjorNummer22 = 0
            End If
            TKassen.Close()
        Else
            SisteTDelOppgjorNummer22 = 0
        End If
    End Function

    ''' <summary>
    ''' Same lookup and return rules, accepting InsuranceSystem values through 202301.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer23(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long
        Dim RegnA As String = ""
        Dim TKassen As ADODB.Recordset
        Dim TVRID As Long
        SisteTDelOppgjorNummer23 = 0
        If RID > 0 Then
            RegnA = " AND RID = " & RID
        End If
        If BID > 0 Then
            RegnA = RegnA & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            RegnA = RegnA & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            RegnA = RegnA & " AND Refusjon = " & Refusjon
        End If
        ' Adds 202301 to the IN list, giving 18 accepted values. Each number is concatenated into
        ' the SQL text, so every added value needs its own leading comma inside the closing
        ' parenthesis.
        TVRID = DataKonv.IkkeNullTall(modODBC.sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & " AND Journal.InsuranceSystem IN(0," & 200701 & "," & 200801 & "," & 200901 & "," & 201001 & "," & 201101 & "," & 201201 & "," & 201301 & "," & 201401 & "," & 201501 & "," & 201601 & "," & 201701 & "," & 201801 & "," & 201901 & "," & 202001 & "," & 202101 & "," & 202201 & "," & 202301 & ")" & RegnA, True, Nothing))
        If TVRID > 0 Then
            TKassen = New ADODB.Recordset
            TKassen.Open("Select * From TKassen Where ID=" & TVRID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If TKassen.EOF = False Then
                ' As in every variant, a non-zero SluttRegning on the selected row yields 0 rather
                ' than a partial number.
                If TKassen.Fields("SluttRegning").Value <> 0 Then
                    SisteTDelOppgjorNummer23 = 0
                Else
                    SisteTDelOppgjorNummer23 = mod_Tekniker.BNum(TKassen.Fields("DelOppgjorNr").Value)
                End If
            Else
                SisteTDelOppgjorNummer23 = 0
            End If
            ' The recordset is closed on the path that opened it, whichever of the three results
            ' was chosen.
            TKassen.Close()
        Else
            ' Reached when the first query gave no positive ID, so no recordset was opened.
            SisteTDelOppgjorNummer23 = 0
        End If
    End Function
End Module
