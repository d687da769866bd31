' Looks up partial-settlement data for a PID in the Journal and TKassen tables, using SQL strings
' built at call time. The SisteTDelOppgjorNummer functions take the highest TKassen ID linked to
' the PID's code-32001 Journal rows within a list of InsuranceSystem values, and return that row's
' DelOppgjorNr, or 0 when the row is marked final or nothing matches. BelopTDelOppgjorFakturert
' sums Hon over invoiced rows that share a TVRID with the PID's rows. The BelopTDelOppgjorOverfort
' functions sum FKHon, each for its own InsuranceSystem value. Every function appends the same
' optional RID, BID, Fordeling and Refusjon filters, and the functions share no state, so calls
' can come in any order. Option Strict Off lets Object field values and enum values mix with
' numbers and strings without explicit conversions.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk

    ''' <summary>
    ''' Returns 0 in three cases: no matching TKassen ID, no TKassen row for that ID, or a row whose
    ''' SluttRegning is nonzero. Otherwise it returns the row's DelOppgjorNr through BNum. The
    ''' InsuranceSystem list stops at 202401, so rows with later values are not considered.
    ''' </summary>
    Function SisteTDelOppgjorNummer24(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long
        'Hent siste avregning og returner DelOppgjorNr
        Dim Extra, SQL As String
        Dim RS As ADODB.Recordset
        ' Both ID and DelOppgjorNr are Long, because in VB.NET one As clause applies to every name
        ' in the Dim list. The same holds for Extra and SQL as String.
        Dim ID, DelOppgjorNr As Long
        DelOppgjorNr = 0
        ' Each optional filter is added only when its argument is above 0, so a zero or negative
        ' value leaves that column unfiltered. Extra starts as Nothing, which & treats as an empty
        ' string, so with no filters the SQL ends right after the InsuranceSystem list.
        If RID > 0 Then
            Extra = " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        ' The enum is concatenated as its numeric value and the pattern has no wildcard, so LIKE
        ' matches Fordeling text equal to that number. For example, a RegnType of 2 adds " AND
        ' Fordeling LIKE '2'".
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        ' MAX over the LEFT JOIN picks the highest TKassen ID reached through Journal.TVRID.
        ' Journal rows without a TKassen match contribute NULL, which MAX skips. InsuranceSystem 0
        ' is in the list, so rows carrying 0 are included along with the other listed values.
        SQL = "SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID " & _
            " WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & " AND Journal.InsuranceSystem IN(0,200701,200801,200901,201001,201101,201201,201301,201401,201501,201601,201701,201801,201901,202001,202101,202201,202301,202401)" & Extra
        ' The ID > 0 test below treats any result of 0 or less as no match, so no recordset is
        ' opened in that case.
        ID = IkkeNullTall(sqlGetNumber(SQL))
        If ID > 0 Then
            RS = New ADODB.Recordset
            ' The recordset is only read from and then closed before the function returns. The
            ' keyset cursor and optimistic lock are simply the options passed to Open on the
            ' shared UpgradeSupport.AdoCon connection.
            RS.Open("Select * From TKassen Where ID=" & ID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not RS.EOF Then
                ' A nonzero SluttRegning marks the settlement as closed, so 0 is returned instead
                ' of a partial-settlement number. The Object field value is compared to 0 through
                ' late binding, which Option Strict Off allows.
                If RS.Fields("SluttRegning").Value <> 0 Then
                    'Tidligere avregning avsluttet
                    DelOppgjorNr = 0
                Else
                    'Nylig avregnet, DelOppgjorNr returneres
                    DelOppgjorNr = BNum(RS.Fields("DelOppgjorNr").Value)
                End If
            Else
                DelOppgjorNr = 0
            End If
            RS.Close()
        Else
            DelOppgjorNr = 0
        End If
        ' Assigning to the function name sets the return value. There is no early exit, so when
        ' the recordset was opened it has already been closed by this point.
        SisteTDelOppgjorNummer24 = DelOppgjorNr
    End Function
    ''' <summary>
    ''' Same steps as SisteTDelOppgjorNummer24. The only difference is that the InsuranceSystem list
    ''' also includes 202501.
    ''' </summary>
    Function SisteTDelOppgjorNummer25(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long
        'Hent siste avregning og returner DelOppgjorNr
        Dim Extra, SQL As String
        Dim RS As ADODB.Recordset
        Dim ID, DelOppgjorNr As Long
        DelOppgjorNr = 0
        If RID > 0 Then
            Extra = " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        ' Adding a value to this IN list widens the search, so MAX may pick a TKassen row the 24
        ' variant would not see. The two variants can therefore return different numbers for the
        ' same PID.
        SQL = "SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID " & _
            " WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & " AND Journal.InsuranceSystem IN(0,200701,200801,200901,201001,201101,201201,201301,201401,201501,201601,201701,201801,201901,202001,202101,202201,202301,202401,202501)" & Extra
        ID = IkkeNullTall(sqlGetNumber(SQL))
        If ID > 0 Then
            RS = New ADODB.Recordset
            RS.Open("Select * From TKassen Where ID=" & ID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not RS.EOF Then
                If RS.Fields("SluttRegning").Value <> 0 Then
                    'Tidligere avregning avsluttet
                    DelOppgjorNr = 0
                Else
                    'Nylig avregnet, DelOppgjorNr returneres
                    DelOppgjorNr = BNum(RS.Fields("DelOppgjorNr").Value)
                End If
            Else
                DelOppgjorNr = 0
            End If
            RS.Close()
        Else
            DelOppgjorNr = 0
        End If
        SisteTDelOppgjorNummer25 = DelOppgjorNr
    End Function
    ''' <summary>
    ''' Same steps again, with 202601 added after 202501.
    ''' </summary>
    Function SisteTDelOppgjorNummer26(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long
        'Hent siste avregning og returner DelOppgjorNr
        Dim Extra, SQL As String
        Dim RS As ADODB.Recordset
        Dim ID, DelOppgjorNr As Long
        DelOppgjorNr = 0
        If RID > 0 Then
            Extra = " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        ' With RID, BID, RegnType and Refusjon all at their defaults, the query for PID 7 ends
        ' with "...202501,202601)" and nothing after it, since Extra is still Nothing.
        SQL = "SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID " & _
            " WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & " AND Journal.InsuranceSystem IN(0,200701,200801,200901,201001,201101,201201,201301,201401,201501,201601,201701,201801,201901,202001,202101,202201,202301,202401,202501,202601)" & Extra
        ID = IkkeNullTall(sqlGetNumber(SQL))
        If ID > 0 Then
            RS = New ADODB.Recordset
            RS.Open("Select * From TKassen Where ID=" & ID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not RS.EOF Then
                If RS.Fields("SluttRegning").Value <> 0 Then
                    'Tidligere avregning avsluttet
                    DelOppgjorNr = 0
                Else
                    'Nylig avregnet, DelOppgjorNr returneres
                    DelOppgjorNr = BNum(RS.Fields("DelOppgjorNr").Value)
                End If
            Else
                DelOppgjorNr = 0
            End If
            RS.Close()
        Else
            DelOppgjorNr = 0
        End If
        SisteTDelOppgjorNummer26 = DelOppgjorNr
    End Function

    ''' <summary>
    ''' Sums Hon from J2 rows that have code 32001, FaktID above 0 and the PID returned by
    ''' FinnTVRPID(-32000), but only for TVRIDs that also appear on a code-32001 row of the given
    ''' PID. No InsuranceSystem filter is applied here, so every value is included.
    ''' </summary>
    Function BelopTDelOppgjorFakturert(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType = OpusNRefType.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND J1.RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND J1.BID = " & BID
        End If
        ' The filters are qualified with J1 because both sides of the self-join have the same
        ' columns. They restrict which of the given PID's rows take part, and so only indirectly
        ' which J2 amounts are summed.
        If RegnType > 0 Then
            Extra = Extra & " AND J1.Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND J1.Refusjon = " & Refusjon
        End If
        ' The INNER JOIN on TVRID adds a J2 row once for each matching J1 row. If two of the PID's
        ' rows share TVRID 10 and one J2 row at that TVRID has Hon 500, the sum is 1000.
        BelopTDelOppgjorFakturert = IkkeNullTall(sqlGetNumber("SELECT SUM(J2.Hon) AS Fakturert FROM Journal AS J1 INNER JOIN Journal AS J2 ON J1.TVRID = J2.TVRID WHERE J2.Kode = 32001 AND J2.FaktID > 0 AND J1.Kode = 32001 AND J2.PID = " & FinnTVRPID(-32000) & " AND J1.PID = " & PID & Extra))
    End Function
    ''' <summary>
    ''' Sums FKHon over the PID's code-32001 Journal rows whose InsuranceSystem is 0 or 200701, with
    ''' the same optional filters. Each numbered variant below covers one other value.
    ''' </summary>
    Function BelopTDelOppgjorOverfort(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType = OpusNRefType.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        ' The parentheses keep the OR inside one condition. Without them AND binds tighter, and
        ' rows with InsuranceSystem 200701 would match regardless of PID, code or the other
        ' filters.
        Extra = Extra & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=200701)"
        ' SUM over no matching rows gives NULL, and the result goes through IkkeNullTall before it
        ' is returned as Double.
        BelopTDelOppgjorOverfort = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function

    ''' <summary>
    ''' Differs from BelopTDelOppgjorOverfort only in the single InsuranceSystem value 200801 and in
    ''' taking RegnType as OpusNRefType08.
    ''' </summary>
    Function BelopTDelOppgjorOverfort08(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        ' Example: PID 5 with RID 3 and the other arguments at their defaults gives "... WHERE
        ' Journal.Kode IN (32001) AND Journal.PID = 5 AND RID = 3 AND
        ' Journal.InsuranceSystem=200801".
        Extra = Extra & " AND Journal.InsuranceSystem=200801"
        BelopTDelOppgjorOverfort08 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function

    ''' <summary>
    ''' Covers InsuranceSystem 200901. RegnType is OpusNRefType09, the same enum used by the 10, 11
    ''' and 12 variants.
    ''' </summary>
    Function BelopTDelOppgjorOverfort09(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        ' A single equality needs no parentheses, unlike the two-value test in
        ' BelopTDelOppgjorOverfort.
        Extra = Extra & " AND Journal.InsuranceSystem=200901"
        BelopTDelOppgjorOverfort09 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function

    ''' <summary>
    ''' Same query, restricted to InsuranceSystem 201001.
    ''' </summary>
    Function BelopTDelOppgjorOverfort10(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        Extra = Extra & " AND Journal.InsuranceSystem=201001"
        BelopTDelOppgjorOverfort10 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function

    ''' <summary>
    ''' Same query, restricted to InsuranceSystem 201101.
    ''' </summary>
    Function BelopTDelOppgjorOverfort11(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        Extra = Extra & " AND Journal.InsuranceSystem=201101"
        BelopTDelOppgjorOverfort11 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function

    ''' <summary>
    ''' Same query for InsuranceSystem 201201, still with OpusNRefType09.
    ''' </summary>
    Function BelopTDelOppgjorOverfort12(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        Extra = Extra & " AND Journal.InsuranceSystem=201201"
        BelopTDelOppgjorOverfort12 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function

    ''' <summary>
    ''' Same query for InsuranceSystem 201301. RegnType switches to OpusNRefType13, whose numeric
    ''' values are what reach the Fordeling LIKE pattern.
    ''' </summary>
    Function BelopTDelOppgjorOverfort13(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType13 = OpusNRefType13.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        Extra = Extra & " AND Journal.InsuranceSystem=201301"
        BelopTDelOppgjorOverfort13 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function

    ''' <summary>
    ''' Same query for InsuranceSystem 201401, with RegnType as OpusNRefType14.
    ''' </summary>
    Function BelopTDelOppgjorOverfort14(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType14 = OpusNRefType14.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        Extra = Extra & " AND Journal.InsuranceSystem=201401"
        BelopTDelOppgjorOverfort14 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function
    ''' <summary>
    ''' Same query for InsuranceSystem 201501, with OpusNRefType15, which the 16 and 17 variants
    ''' also use.
    ''' </summary>
    Function BelopTDelOppgjorOverfort15(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        Extra = Extra & " AND Journal.InsuranceSystem=201501"
        BelopTDelOppgjorOverfort15 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function
    ''' <summary>
    ''' Same query for InsuranceSystem 201601.
    ''' </summary>
    Function BelopTDelOppgjorOverfort16(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        Extra = Extra & " AND Journal.InsuranceSystem=201601"
        BelopTDelOppgjorOverfort16 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function
    ''' <summary>
    ''' Same query for InsuranceSystem 201701. The InsuranceSystem value appended last to Extra is
    ''' the only part of the query that differs from the 16 variant.
    ''' </summary>
    Function BelopTDelOppgjorOverfort17(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim Extra As String
        Extra = ""
        If RID > 0 Then
            Extra = Extra & " AND RID = " & RID
        End If
        If BID > 0 Then
            Extra = Extra & " AND BID = " & BID
        End If
        If RegnType > 0 Then
            Extra = Extra & " AND Fordeling LIKE '" & RegnType & "'"
        End If
        If Refusjon > 0 Then
            Extra = Extra & " AND Refusjon = " & Refusjon
        End If
        Extra = Extra & " AND Journal.InsuranceSystem=201701"
        BelopTDelOppgjorOverfort17 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & Extra))
    End Function
End Module
