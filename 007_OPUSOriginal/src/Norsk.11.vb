Imports OPUS.UI.General
Imports ActiveReports
Imports Opus.EDISkjema25
Imports Opus.DuoEDI

Partial Public Module Norsk
#Region "Beløp for egenandel i NOKK tannpref regninger"
    ''' <summary>
    ''' Sums FKHon1 over a patient's Journal rows with Kode 22400 for one InsuranceSystem value. The
    ''' functions in this region differ only in that value, so any change to the filters or the
    ''' query must be repeated in all of them.
    ''' </summary>
    Public Function BelopTDelRegninger19(ByVal PID As Integer, _
     Optional ByVal RID As Integer = 0, _
     Optional ByVal BID As Integer = 0, _
     Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
     Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        ' An optional filter is left out when its argument is 0 or less, so the defaults sum every
        ' matching row for the patient. Each piece starts with " AND " because it is appended
        ' after the WHERE clause.
        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        ' No wildcard is added, so LIKE matches the whole Fordeling value.
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 201901
        ' SUM yields NULL when no row matches, so the result goes through IkkeNullTall before it
        ' is returned as a Double.
        BelopTDelRegninger19 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    Public Function BelopTDelRegninger20(ByVal PID As Integer, _
    Optional ByVal RID As Integer = 0, _
    Optional ByVal BID As Integer = 0, _
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
    Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202001
        BelopTDelRegninger20 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    Public Function BelopTDelRegninger21(ByVal PID As Integer, _
    Optional ByVal RID As Integer = 0, _
    Optional ByVal BID As Integer = 0, _
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
    Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202101
        BelopTDelRegninger21 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    Public Function BelopTDelRegninger22(ByVal PID As Integer, _
     Optional ByVal RID As Integer = 0, _
     Optional ByVal BID As Integer = 0, _
     Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
     Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202201
        BelopTDelRegninger22 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    Public Function BelopTDelRegninger23(ByVal PID As Integer, _
    Optional ByVal RID As Integer = 0, _
    Optional ByVal BID As Integer = 0, _
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
    Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202301
        BelopTDelRegninger23 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    Public Function BelopTDelRegninger24(ByVal PID As Integer, _
     Optional ByVal RID As Integer = 0, _
     Optional ByVal BID As Integer = 0, _
     Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
     Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202401
        BelopTDelRegninger24 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
    Public Function BelopTDelRegninger25(ByVal PID As Integer, _
     Optional ByVal RID As Integer = 0, _
     Optional ByVal BID As Integer = 0, _
     Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
     Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202501
        BelopTDelRegninger25 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function

    Public Function BelopTDelRegninger26(ByVal PID As Integer, _
    Optional ByVal RID As Integer = 0, _
    Optional ByVal BID As Integer = 0, _
    Optional ByVal RegnType As OpusNRefType15 = OpusNRefType15.Ingen, _
    Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        Dim strSQL1 As String = ""
        If RID > 0 Then strSQL1 = strSQL1 & " AND RID = " & RID
        If BID > 0 Then strSQL1 = strSQL1 & " AND BID = " & BID
        If RegnType > 0 Then strSQL1 = strSQL1 & " AND Fordeling LIKE '" & RegnType & "'"
        If Refusjon > 0 Then strSQL1 = strSQL1 & " AND Refusjon = " & Refusjon

        strSQL1 = strSQL1 & " AND Journal.InsuranceSystem=" & 202601
        BelopTDelRegninger26 = IkkeNullTall(sqlGetNumber("SELECT SUM(Journal.FKHon1) FROM Journal WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & strSQL1, True, Nothing))
    End Function
#End Region


#Region "Skriv norsk søknad på regning"
#End Region

End Module
