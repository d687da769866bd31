' Each function sums one money column from the Journal table for a single PID, optionally narrowed
' by RID, BID, Fordeling and Refusjon, and pinned to one fixed InsuranceSystem value. There are
' two families: the BelopTDelOppgjorOverfort functions sum FKHon over rows with Kode 32001, and
' the BelopTDelRegninger functions sum FKHon1 over rows with Kode 22400. Every function builds a
' string of " AND ..." clauses, appends it after the PID condition, runs one SELECT SUM through
' sqlGetNumber and passes that result through DataKonv.IkkeNullTall. The functions share no state,
' so they can be called in any order. Their RegnType parameters use different enum types,
' depending on the function.
Imports System.Data.SqlClient
Imports OpusGlobal
Imports OPUS.Original.modODBC
Imports OPUS.Original.DataKonv
Imports OPUS.Original.DLL
Imports OPUS.UI.General
Imports System.Timers
Imports OPUS.UI.Main
Imports OPUS.AutoReader

Partial Public Module Norsk

  ''' <summary>
  ''' Sums FKHon for Kode 32001 rows of one PID under InsuranceSystem 201801. Example: PID=12, RID=5
  ''' and the other arguments not above zero give "... WHERE Journal.Kode IN (32001) AND Journal.PID
  ''' = 12 AND RID = 5 AND Journal.InsuranceSystem=201801".
  ''' </summary>
  Public Function BelopTDelOppgjorOverfort18(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                             Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                             Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
    ' The accumulator receives exactly one addition, so the function returns that single converted
    ' sum.
    Dim ret As Double = 0
    ' Starts empty so that, with no optional filter set, only the InsuranceSystem clause follows
    ' the PID condition.
    Dim WhereSQL As String = ""

    ' An optional filter is added only when its argument is above zero. Zero, which is the
    ' default, and negative IDs both leave the column unfiltered.
    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    ' Concatenating the enum with & inserts its underlying number as text, giving for example
    ' "Fordeling LIKE '3'". With no wildcard in the pattern, LIKE matches that exact text.
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    ' Every clause starts with " AND ", so any subset of filters can follow the PID condition in
    ' any combination.
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    ' Appended unconditionally and last, so the period filter is applied even when no optional
    ' filter is.
    WhereSQL += " AND Journal.InsuranceSystem=201801"

    ' SQL SUM yields NULL when no row matches, and that raw result goes through IkkeNullTall
    ' before being added to ret.
    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function



  ''' <summary>
  ''' Identical to BelopTDelOppgjorOverfort18 except that the fixed filter is InsuranceSystem
  ''' 201901. Calling both with the same arguments splits one PID's Kode 32001 FKHon total between
  ''' the two values.
  ''' </summary>
  Public Function BelopTDelOppgjorOverfort19(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                             Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                             Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    ' This constant is the only difference from the neighbouring Overfort functions, so changing
    ' it moves the function to another InsuranceSystem value.
    WhereSQL += " AND Journal.InsuranceSystem=201901"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function


  ''' <summary>
  ''' Sums FKHon over Kode 32001 rows under InsuranceSystem 202001. RegnType still uses
  ''' OpusNRefType15, like every Overfort function here.
  ''' </summary>
  Public Function BelopTDelOppgjorOverfort20(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                            Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                            Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    ' Only a RegnType above zero narrows by Fordeling. Otherwise rows of every distribution type
    ' are summed.
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=202001"

    ' PID is always part of the WHERE clause, so the sum is never taken across patients even when
    ' all optional arguments are left at their defaults.
    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function



  ''' <summary>
  ''' Same query shape as the other Overfort functions, fixed to InsuranceSystem 202101.
  ''' </summary>
  Public Function BelopTDelOppgjorOverfort21(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                             Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                             Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    ' Example: with BID=7 and Refusjon above zero, the suffix becomes " AND BID = 7 AND Refusjon =
    ' <n> AND Journal.InsuranceSystem=202101".
    WhereSQL += " AND Journal.InsuranceSystem=202101"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon for Kode 32001 under InsuranceSystem 202201. The filter rules match
  ''' BelopTDelOppgjorOverfort18.
  ''' </summary>
  Public Function BelopTDelOppgjorOverfort22(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                            Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                            Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    ' Clauses are joined in the fixed order RID, BID, Fordeling, Refusjon, InsuranceSystem. The
    ' order does not change the result because all are ANDed.
    WhereSQL += " AND Journal.InsuranceSystem=202201"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon for Kode 32001 under InsuranceSystem 202301, using the same optional filters.
  ''' </summary>
  Public Function BelopTDelOppgjorOverfort23(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                          Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                          Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=202301"

    ' One round trip per call, and ret starts at 0, so the return value is whatever IkkeNullTall
    ' makes of the query result.
    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon for Kode 32001 under InsuranceSystem 202401.
  ''' </summary>
  Public Function BelopTDelOppgjorOverfort24(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                        Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                        Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    ' Because this clause is added after the optional ones, passing a nonzero RID never removes
    ' the period restriction.
    WhereSQL += " AND Journal.InsuranceSystem=202401"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon for Kode 32001 under InsuranceSystem 202501, with the same argument rules as its
  ''' neighbours.
  ''' </summary>
  Public Function BelopTDelOppgjorOverfort25(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                          Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                          Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=202501"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon for Kode 32001 under InsuranceSystem 202601. It is the highest InsuranceSystem
  ''' value that any Overfort function filters on here.
  ''' </summary>
  Public Function BelopTDelOppgjorOverfort26(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                          Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                          Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=202601"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1, not FKHon, for Kode 22400 rows. Unlike every other function here, it accepts two
  ''' InsuranceSystem values, 0 or 200701, and its RegnType parameter is of type OpusNRefType.
  ''' </summary>
  Public Function BelopTDelRegninger(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                     Optional ByVal RegnType As OpusNRefType = OpusNRefType.Ingen, _
                                     Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    ' The parentheses keep the OR inside the AND chain. Without them, any row with InsuranceSystem
    ' 200701 would match regardless of PID, Kode or the other filters.
    WhereSQL += " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & ")"

    ' Example: PID=4 with no filters gives "SELECT SUM(Journal.FKHon1) FROM Journal WHERE
    ' Journal.Kode IN (22400) AND Journal.PID = 4 AND (Journal.InsuranceSystem = 0 or
    ' Journal.InsuranceSystem=200701)".
    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 200801 alone, so rows with InsuranceSystem 0
  ''' are not counted here. RegnType is an OpusNRefType08.
  ''' </summary>
  Public Function BelopTDelRegninger08(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=200801"

    ' Same column and Kode as BelopTDelRegninger, so only the InsuranceSystem condition tells the
    ' two results apart.
    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 200901. RegnType is an OpusNRefType09.
  ''' </summary>
  Public Function BelopTDelRegninger09(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=200901"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 201001 and, like the functions up to
  ''' BelopTDelRegninger13, takes its RegnType as an OpusNRefType09.
  ''' </summary>
  Public Function BelopTDelRegninger10(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    ' Only a Refusjon above zero adds this clause, and the enum's number is written into the SQL
    ' text.
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=201001"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 201101, with an OpusNRefType09 RegnType.
  ''' </summary>
  Public Function BelopTDelRegninger11(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=201101"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 201201, with an OpusNRefType09 RegnType.
  ''' </summary>
  Public Function BelopTDelRegninger12(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=201201"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 201301. It is the last Regninger function
  ''' whose RegnType is an OpusNRefType09.
  ''' </summary>
  Public Function BelopTDelRegninger13(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=201301"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 201401. This is the only function here that
  ''' takes an OpusNRefType14 RegnType.
  ''' </summary>
  Public Function BelopTDelRegninger14(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType14 = OpusNRefType14.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    ' The Fordeling text comes from the OpusNRefType14 number, so rows are matched against that
    ' enum's numbering.
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=201401"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 201501. From here on, the Regninger functions
  ''' take an OpusNRefType15 RegnType, as the Overfort ones do.
  ''' </summary>
  Public Function BelopTDelRegninger15(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=201501"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 201601.
  ''' </summary>
  Public Function BelopTDelRegninger16(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=201601"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 201701.
  ''' </summary>
  Public Function BelopTDelRegninger17(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=201701"

    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

  ''' <summary>
  ''' Sums FKHon1 for Kode 22400 under InsuranceSystem 201801. BelopTDelOppgjorOverfort18 filters on
  ''' the same value but sums FKHon over Kode 32001, so the two return separate totals.
  ''' </summary>
  Public Function BelopTDelRegninger18(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, _
                                       Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
                                       Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

    Dim ret As Double = 0
    Dim WhereSQL As String = ""

    If RID > 0 Then WhereSQL += " AND RID = " & RID
    If BID > 0 Then WhereSQL += " AND BID = " & BID
    If RegnType > 0 Then WhereSQL += " AND Fordeling LIKE '" & RegnType & "'"
    If Refusjon > 0 Then WhereSQL += " AND Refusjon = " & Refusjon
    WhereSQL += " AND Journal.InsuranceSystem=201801"

    ' If the database returns no value because no rows match, what ret holds depends only on how
    ' IkkeNullTall converts that result.
    ret += DataKonv.IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & WhereSQL, True, Nothing))

    Return ret
  End Function

End Module
