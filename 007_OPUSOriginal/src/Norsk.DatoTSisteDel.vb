' Finds the latest Dato in the Journal table for one PID, limited to a single journal code and
' InsuranceSystem value, and returns it as a short-date string. Each function builds a suffix of "
' AND ..." conditions from its optional arguments and then appends a fixed InsuranceSystem
' condition. It joins that suffix after the PID test in one SELECT MAX(Dato) query and passes the
' query to sqlGet. The DatoTSisteDelOppgjorOverfort functions match Kode 32001 and the
' DatoTSisteDelRegning functions match Kode 22400; within each group the functions differ only in
' the InsuranceSystem condition and the enum type of RegnType. No state is kept between calls, so
' they can be called in any order.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

#Region "Term Dato Siste Del"
    ''' <summary>
    ''' Returns the newest Dato among Kode 32001 rows for PID that carry InsuranceSystem 202001; RID
    ''' and BID default to 0, and at 0 those columns are not filtered.
    ''' </summary>
    Public Function DatoTSisteDelOppgjorOverfort20(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
        Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        ' qStr starts empty so each optional condition can be appended on its own; every fragment
        ' begins with a space and AND because the whole string is placed directly after
        ' "Journal.PID = <PID>".
        Dim qStr As String = ""
        ' For RID = 5 this yields " AND RID = 5"; + binds tighter than &, so the two strings are
        ' joined first and the number is then converted to text.
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        ' The enum is concatenated as its underlying number, so a RegnType whose value is 3 gives
        ' " AND Fordeling LIKE '3'"; with no wildcard in the pattern, only Fordeling text equal to
        ' "3" matches.
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        ' Appended unconditionally and last, so rows with any other InsuranceSystem value can
        ' never contribute to the result.
        qStr = qStr & " AND Journal.InsuranceSystem=" & "202001"

        ' With PID 12, RID 5 and every other filter at zero, the query is "SELECT MAX(Dato) FROM
        ' Journal WHERE Journal.Kode IN (32001) AND Journal.PID = 12 AND RID = 5 AND
        ' Journal.InsuranceSystem=202001"; the single aggregate value passes through IkkeNull and
        ' is then rendered with the named Short Date format.
        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Same lookup as the 202001 variant but for InsuranceSystem 202101, still on Kode 32001 with
    ''' an OpusNRefType09 RegnType.
    ''' </summary>
    Public Function DatoTSisteDelOppgjorOverfort21(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
        Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        ' When both RID and BID are given, the fragments appear as " AND RID = 5 AND BID = 9";
        ' because every condition is joined by AND, their order does not change which rows match.
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        ' This value is the only thing that separates this function from its neighbours in the
        ' 32001 group.
        qStr = qStr & " AND Journal.InsuranceSystem=" & "202101"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 32001 lookup restricted to InsuranceSystem 202201.
    ''' </summary>
    Public Function DatoTSisteDelOppgjorOverfort22(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
        Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        ' Refusjon is tested by its underlying enum value; any value of zero or below adds no
        ' Refusjon condition.
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "202201"

        ' MAX ignores rows whose Dato is NULL, and when no row matches, the aggregate itself comes
        ' back NULL rather than as an empty result set.
        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 32001 lookup restricted to InsuranceSystem 202301; the parameter list is identical to
    ''' the other 32001 functions, so callers can switch between them by name alone.
    ''' </summary>
    Public Function DatoTSisteDelOppgjorOverfort23(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
        Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        ' Passed as a literal appended to the string, so the comparison is against the number
        ' 202301 with no quotes.
        qStr = qStr & " AND Journal.InsuranceSystem=" & "202301"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 32001 lookup restricted to InsuranceSystem 202401.
    ''' </summary>
    Public Function DatoTSisteDelOppgjorOverfort24(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
        Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        ' Every RegnType fragment is quoted, so the LIKE always compares text even though the enum
        ' is numeric.
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "202401"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 32001 lookup restricted to InsuranceSystem 202501.
    ''' </summary>
    Public Function DatoTSisteDelOppgjorOverfort25(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "202501"

        ' Only the date part is kept by the Short Date format, so two entries on the same day but
        ' at different times produce the same string.
        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 32001 lookup restricted to InsuranceSystem 202601, the last function of this group.
    ''' </summary>
    Public Function DatoTSisteDelOppgjorOverfort26(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "202601"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (32001) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Latest Dato among Kode 22400 rows for PID; unlike the numbered variants, RegnType uses the
    ''' OpusNRefType enum, and two InsuranceSystem values are accepted.
    ''' </summary>
    Public Function DatoTSisteDelRegning(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
        Optional ByVal RegnType As OpusNRefType = OpusNRefType.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        ' The parentheses are required because AND binds tighter than OR; without them, any row
        ' with InsuranceSystem 200701 would match regardless of PID, Kode or the other filters.
        qStr = qStr & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & "200701)"

        ' Example: PID 7 with no filters asks for MAX(Dato) over Kode 22400 rows of PID 7 whose
        ' InsuranceSystem is 0 or 200701.
        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 22400 lookup for InsuranceSystem 200801; RegnType is an OpusNRefType08 value here.
    ''' </summary>
    Public Function DatoTSisteDelRegning08(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "200801"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 22400 lookup for InsuranceSystem 200901, the first function in this group whose
    ''' RegnType is OpusNRefType09.
    ''' </summary>
    Public Function DatoTSisteDelRegning09(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "200901"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 22400 lookup for InsuranceSystem 201001; it shares the OpusNRefType09 RegnType with the
    ''' 200901 variant.
    ''' </summary>
    Public Function DatoTSisteDelRegning10(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "201001"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 22400 lookup for InsuranceSystem 201101, still using OpusNRefType09.
    ''' </summary>
    Public Function DatoTSisteDelRegning11(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "201101"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 22400 lookup for InsuranceSystem 201201, the last function in this group that uses
    ''' OpusNRefType09.
    ''' </summary>
    Public Function DatoTSisteDelRegning12(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType09 = OpusNRefType09.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "201201"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 22400 lookup for InsuranceSystem 201301, with RegnType typed as OpusNRefType13.
    ''' </summary>
    Public Function DatoTSisteDelRegning13(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType13 = OpusNRefType13.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "201301"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 22400 lookup for InsuranceSystem 201401, with RegnType typed as OpusNRefType14.
    ''' </summary>
    Public Function DatoTSisteDelRegning14(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType14 = OpusNRefType14.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "201401"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 22400 lookup for InsuranceSystem 201501; from here on, RegnType is typed as
    ''' OpusNRefType15.
    ''' </summary>
    Public Function DatoTSisteDelRegning15(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "201501"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 22400 lookup for InsuranceSystem 201601, reusing the OpusNRefType15 RegnType type.
    ''' </summary>
    Public Function DatoTSisteDelRegning16(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "201601"

        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function

    ''' <summary>
    ''' Kode 22400 lookup for InsuranceSystem 201701, the last function in this group, with RegnType
    ''' still typed as OpusNRefType15.
    ''' </summary>
    Public Function DatoTSisteDelRegning17(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String

        Dim qStr As String = ""
        If RID > 0 Then qStr = qStr + " AND RID = " & RID
        If BID > 0 Then qStr = qStr + " AND BID = " & BID
        If RegnType > 0 Then qStr = qStr & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then qStr = qStr & " AND Refusjon = " & Refusjon
        qStr = qStr & " AND Journal.InsuranceSystem=" & "201701"

        ' Because sqlGet's result goes through IkkeNull before formatting, the NULL that MAX
        ' returns when nothing matches is never passed straight to VB6.Format.
        Return VB6.Format(IkkeNull(sqlGet("SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & qStr, True, Nothing)), "Short Date")
    End Function
#End Region

End Module
