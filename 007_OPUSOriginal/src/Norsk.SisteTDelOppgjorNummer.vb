' Looks up a DelOppgjorNr from the TKassen table for one PID, reaching TKassen through Journal
' rows with Kode 32001 whose TVRID matches a TKassen ID. Every function builds the same optional
' filter string from RID, BID, RegnType and Refusjon, and runs a SELECT MAX query through
' sqlGetNumber. The functions differ mainly in which Journal.InsuranceSystem values they accept.
' The unnumbered function returns the largest DelOppgjorNr directly as a Double. The numbered
' variants take the highest matching TKassen.ID, re-read that row through ADODB on AdoCon, and
' return its DelOppgjorNr as a Long, or 0 when that row has a nonzero SluttRegning. The functions
' never call one another, so a caller picks the variant whose InsuranceSystem list it needs.
Imports VB = Microsoft.VisualBasic

Imports OPUS.UI.Main
Imports Opus.Framework.Debug
Imports log4net
Imports log4net.Config
Imports System.Web.Services.Protocols

Imports OPUS.UI.KUI
Imports OPUS.UI.IKasse
Imports OPUS.UI.Helse
Imports OPUS.UI.TK
Imports Opus.Framework.Tools
Imports Opus.Framework.GUITools
Imports OPUS.BusinessTypes

Imports System.Web.Services
Imports OPUS.Rome.Service

Imports [Module] = OPUS.BusinessTypes.Modulene
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic.Compatibility
Partial Public Module Norsk

    ''' <summary>
    ''' Returns the highest DelOppgjorNr over every matching TKassen row, whether or not that row
    ''' has a SluttRegning set, limited to InsuranceSystem 0 or 200701.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType = OpusNRefType.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double

        ' spr collects extra WHERE conditions, each starting with " AND " so that it can be
        ' appended straight after the PID condition; an empty spr adds no filtering. Example:
        ' RID=3 and BID=7 with the defaults for the rest give " AND RID = 3 AND BID = 7".
        Dim spr As String = ""
        ' A filter is added only for a positive argument, so the default 0 for RID or BID means
        ' that column is not restricted.
        If RID > 0 Then spr &= " AND RID = " & CStr(RID)
        If BID > 0 Then spr &= " AND BID = " & CStr(BID)
        ' CStr on an enum yields its numeric value, so this LIKE has no wildcards and matches
        ' Fordeling text equal to that number.
        If RegnType > 0 Then spr &= " AND Fordeling LIKE '" & CStr(RegnType) & "'"
        If Refusjon > 0 Then spr &= " AND Refusjon = " & CStr(Refusjon)

        ' The InsuranceSystem condition is always added, unlike the optional filters. The
        ' parentheses keep the OR inside the AND chain; without them, rows for other PIDs with
        ' InsuranceSystem 200701 would match as well.
        spr = spr & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & CStr(200701) & ")"


        ' Because of the LEFT JOIN, a Journal row without a matching TKassen row contributes a
        ' NULL, which MAX ignores; if no row matches at all, MAX itself yields NULL. The number
        ' goes through DataKonv.IkkeNullTall before CDbl.
        Return CDbl(DataKonv.IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.DelOppgjorNr) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & CStr(PID) & spr, True, Nothing)))

    End Function

    ''' <summary>
    ''' Same filters as the function above, but it accepts only InsuranceSystem 200801 and returns
    ''' the DelOppgjorNr of the single newest matching TKassen row rather than the largest number.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer08(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long

        Dim spr As String = ""
        Dim rs As ADODB.Recordset
        Dim TVRID As Long
        Dim DelOppgjorNr As Long = 0
        If RID > 0 Then spr &= " AND RID = " & CStr(RID)
        If BID > 0 Then spr &= " AND BID = " & CStr(BID)
        If RegnType > 0 Then spr &= " AND Fordeling LIKE '" & CStr(RegnType) & "'"
        If Refusjon > 0 Then spr &= " AND Refusjon = " & CStr(Refusjon)

        ' A single equality needs no parentheses. Rows with InsuranceSystem 0 are excluded here,
        ' although every other function in this module accepts them.
        spr &= " AND Journal.InsuranceSystem=" & CStr(200801)

        ' MAX(TKassen.ID) selects the row with the highest ID, not the highest DelOppgjorNr.
        ' Example: rows with ID 10 and DelOppgjorNr 4 and with ID 12 and DelOppgjorNr 2 give TVRID
        ' 12 and a result of 2 here, while SisteTDelOppgjorNummer would return 4.
        TVRID = CLng(DataKonv.IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & CStr(PID) & spr, True, Nothing)))
        ' A TVRID that is not positive means no usable TKassen row was found. In that case no
        ' recordset is opened and 0 is returned.
        If TVRID > 0 Then
            rs = New ADODB.Recordset
            ' The row is re-read by its ID because the MAX query returns only the ID, and both
            ' SluttRegning and DelOppgjorNr are needed.
            rs.Open("Select * From TKassen Where ID=" & CStr(TVRID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            ' The ID came from the same table moments earlier, so EOF here means the row was no
            ' longer present when it was re-read, and the result is 0.
            If rs.EOF = False Then
                ' A nonzero SluttRegning forces the result to 0 whatever DelOppgjorNr holds. A
                ' caller therefore gets 0 in three cases: no row, a flagged row, or a stored
                ' DelOppgjorNr of 0.
                If rs.Fields("SluttRegning").Value <> 0 Then
                    DelOppgjorNr = 0
                Else
                    ' The field value goes through BNum before the conversion to Long.
                    DelOppgjorNr = CLng(BNum(rs.Fields("DelOppgjorNr").Value))
                End If
            Else
                DelOppgjorNr = 0
            End If
            ' The recordset exists only on this branch and is closed here before the function
            ' returns.
            rs.Close()
        Else
            DelOppgjorNr = 0
        End If
        Return DelOppgjorNr


    End Function

    ''' <summary>
    ''' Same lookup as SisteTDelOppgjorNummer08, but it accepts InsuranceSystem 0, 200701, 200801 or
    ''' 200901 instead of 200801 alone.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer09(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long

        Dim spr As String = ""
        Dim rs As ADODB.Recordset
        Dim TVRID As Long
        Dim DelOppgjorNr As Long = 0
        If RID > 0 Then spr &= " AND RID = " & CStr(RID)
        If BID > 0 Then spr &= " AND BID = " & CStr(BID)
        If RegnType > 0 Then spr &= " AND Fordeling LIKE '" & CStr(RegnType) & "'"
        If Refusjon > 0 Then spr &= " AND Refusjon = " & CStr(Refusjon)

        ' Here the parenthesised InsuranceSystem group sits directly after the PID condition, and
        ' spr follows it, so the optional filters still combine with AND.
        TVRID = CLng(DataKonv.IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & CStr(PID) & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & CStr(200701) & " or Journal.InsuranceSystem=" & CStr(200801) & " or Journal.InsuranceSystem=" & CStr(200901) & ")" & spr, True, Nothing)))
        If TVRID > 0 Then
            rs = New ADODB.Recordset
            rs.Open("Select * From TKassen Where ID=" & CStr(TVRID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rs.EOF = False Then
                If rs.Fields("SluttRegning").Value <> 0 Then
                    DelOppgjorNr = 0
                Else
                    DelOppgjorNr = CLng(BNum(rs.Fields("DelOppgjorNr").Value))
                End If
            Else
                DelOppgjorNr = 0
            End If
            rs.Close()
        Else
            DelOppgjorNr = 0
        End If
        Return DelOppgjorNr


    End Function

    ''' <summary>
    ''' Identical to SisteTDelOppgjorNummer09 except that 201001 is added to the accepted
    ''' InsuranceSystem values.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer10(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long

        Dim spr As String = ""
        Dim rs As ADODB.Recordset
        Dim TVRID As Long
        Dim DelOppgjorNr As Long = 0
        If RID > 0 Then spr &= " AND RID = " & CStr(RID)
        If BID > 0 Then spr &= " AND BID = " & CStr(BID)
        If RegnType > 0 Then spr &= " AND Fordeling LIKE '" & CStr(RegnType) & "'"
        If Refusjon > 0 Then spr &= " AND Refusjon = " & CStr(Refusjon)

        ' The accepted values must stay inside the one pair of parentheses; a value added outside
        ' them would be joined by OR at the top level and would drop the PID restriction.
        TVRID = CLng(DataKonv.IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & CStr(PID) & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & CStr(200701) & " or Journal.InsuranceSystem=" & CStr(200801) & " or Journal.InsuranceSystem=" & CStr(200901) & " or Journal.InsuranceSystem=" & CStr(201001) & ")" & spr, True, Nothing)))
        If TVRID > 0 Then
            rs = New ADODB.Recordset
            rs.Open("Select * From TKassen Where ID=" & CStr(TVRID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rs.EOF = False Then
                If rs.Fields("SluttRegning").Value <> 0 Then
                    DelOppgjorNr = 0
                Else
                    DelOppgjorNr = CLng(BNum(rs.Fields("DelOppgjorNr").Value))
                End If
            Else
                DelOppgjorNr = 0
            End If
            rs.Close()
        Else
            DelOppgjorNr = 0
        End If
        Return DelOppgjorNr


    End Function

    ''' <summary>
    ''' Identical to the previous variant except that 201101 is added to the accepted
    ''' InsuranceSystem values.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer11(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long

        Dim spr As String = ""
        Dim rs As ADODB.Recordset
        Dim TVRID As Long
        Dim DelOppgjorNr As Long = 0
        If RID > 0 Then spr &= " AND RID = " & CStr(RID)
        If BID > 0 Then spr &= " AND BID = " & CStr(BID)
        If RegnType > 0 Then spr &= " AND Fordeling LIKE '" & CStr(RegnType) & "'"
        If Refusjon > 0 Then spr &= " AND Refusjon = " & CStr(Refusjon)

        ' The selection rule is the same as in SisteTDelOppgjorNummer08: the newest matching
        ' TKassen ID wins, and its DelOppgjorNr is read afterwards.
        TVRID = CLng(DataKonv.IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & CStr(PID) & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & CStr(200701) & " or Journal.InsuranceSystem=" & CStr(200801) & " or Journal.InsuranceSystem=" & CStr(200901) & " or Journal.InsuranceSystem=" & CStr(201001) & " or Journal.InsuranceSystem=" & CStr(201101) & ")" & spr, True, Nothing)))
        If TVRID > 0 Then
            rs = New ADODB.Recordset
            rs.Open("Select * From TKassen Where ID=" & CStr(TVRID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rs.EOF = False Then
                If rs.Fields("SluttRegning").Value <> 0 Then
                    DelOppgjorNr = 0
                Else
                    DelOppgjorNr = CLng(BNum(rs.Fields("DelOppgjorNr").Value))
                End If
            Else
                DelOppgjorNr = 0
            End If
            rs.Close()
        Else
            DelOppgjorNr = 0
        End If
        Return DelOppgjorNr


    End Function

    ''' <summary>
    ''' Identical to the previous variant except that 201201 is added to the accepted
    ''' InsuranceSystem values.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer12(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long

        Dim spr As String = ""
        Dim rs As ADODB.Recordset
        Dim TVRID As Long
        Dim DelOppgjorNr As Long = 0
        If RID > 0 Then spr &= " AND RID = " & CStr(RID)
        If BID > 0 Then spr &= " AND BID = " & CStr(BID)
        If RegnType > 0 Then spr &= " AND Fordeling LIKE '" & CStr(RegnType) & "'"
        If Refusjon > 0 Then spr &= " AND Refusjon = " & CStr(Refusjon)

        ' The list of values grows by one at the end, and the order of the OR terms does not
        ' change which rows match.
        TVRID = CLng(DataKonv.IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & CStr(PID) & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & CStr(200701) & " or Journal.InsuranceSystem=" & CStr(200801) & " or Journal.InsuranceSystem=" & CStr(200901) & " or Journal.InsuranceSystem=" & CStr(201001) & " or Journal.InsuranceSystem=" & CStr(201101) & " or Journal.InsuranceSystem=" & CStr(201201) & ")" & spr, True, Nothing)))
        If TVRID > 0 Then
            rs = New ADODB.Recordset
            rs.Open("Select * From TKassen Where ID=" & CStr(TVRID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rs.EOF = False Then
                If rs.Fields("SluttRegning").Value <> 0 Then
                    DelOppgjorNr = 0
                Else
                    DelOppgjorNr = CLng(BNum(rs.Fields("DelOppgjorNr").Value))
                End If
            Else
                DelOppgjorNr = 0
            End If
            rs.Close()
        Else
            DelOppgjorNr = 0
        End If
        Return DelOppgjorNr


    End Function

    ''' <summary>
    ''' Identical to the previous variant except that 201301 is added to the accepted
    ''' InsuranceSystem values.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer13(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long

        Dim spr As String = ""
        Dim rs As ADODB.Recordset
        Dim TVRID As Long
        Dim DelOppgjorNr As Long = 0
        If RID > 0 Then spr &= " AND RID = " & CStr(RID)
        If BID > 0 Then spr &= " AND BID = " & CStr(BID)
        If RegnType > 0 Then spr &= " AND Fordeling LIKE '" & CStr(RegnType) & "'"
        If Refusjon > 0 Then spr &= " AND Refusjon = " & CStr(Refusjon)

        ' Journal rows with any of the eight listed values, including 0, are considered together,
        ' so an older row can be selected if it holds the highest TKassen ID.
        TVRID = CLng(DataKonv.IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & CStr(PID) & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & CStr(200701) & " or Journal.InsuranceSystem=" & CStr(200801) & " or Journal.InsuranceSystem=" & CStr(200901) & " or Journal.InsuranceSystem=" & CStr(201001) & " or Journal.InsuranceSystem=" & CStr(201101) & " or Journal.InsuranceSystem=" & CStr(201201) & " or Journal.InsuranceSystem=" & CStr(201301) & ")" & spr, True, Nothing)))
        If TVRID > 0 Then
            rs = New ADODB.Recordset
            rs.Open("Select * From TKassen Where ID=" & CStr(TVRID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rs.EOF = False Then
                If rs.Fields("SluttRegning").Value <> 0 Then
                    DelOppgjorNr = 0
                Else
                    DelOppgjorNr = CLng(BNum(rs.Fields("DelOppgjorNr").Value))
                End If
            Else
                DelOppgjorNr = 0
            End If
            rs.Close()
        Else
            DelOppgjorNr = 0
        End If
        Return DelOppgjorNr


    End Function

    ''' <summary>
    ''' Identical to the previous variant except that 201401 is added to the accepted
    ''' InsuranceSystem values.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer14(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long

        Dim spr As String = ""
        Dim rs As ADODB.Recordset
        Dim TVRID As Long
        Dim DelOppgjorNr As Long = 0
        If RID > 0 Then spr &= " AND RID = " & CStr(RID)
        If BID > 0 Then spr &= " AND BID = " & CStr(BID)
        If RegnType > 0 Then spr &= " AND Fordeling LIKE '" & CStr(RegnType) & "'"
        If Refusjon > 0 Then spr &= " AND Refusjon = " & CStr(Refusjon)

        ' Without a matching row, the result goes through DataKonv.IkkeNullTall and CLng, and the
        ' TVRID > 0 check below decides whether a row is read.
        TVRID = CLng(DataKonv.IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & CStr(PID) & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & CStr(200701) & " or Journal.InsuranceSystem=" & CStr(200801) & " or Journal.InsuranceSystem=" & CStr(200901) & " or Journal.InsuranceSystem=" & CStr(201001) & " or Journal.InsuranceSystem=" & CStr(201101) & " or Journal.InsuranceSystem=" & CStr(201201) & " or Journal.InsuranceSystem=" & CStr(201301) & " or Journal.InsuranceSystem=" & CStr(201401) & ")" & spr, True, Nothing)))
        If TVRID > 0 Then
            rs = New ADODB.Recordset
            rs.Open("Select * From TKassen Where ID=" & CStr(TVRID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rs.EOF = False Then
                If rs.Fields("SluttRegning").Value <> 0 Then
                    DelOppgjorNr = 0
                Else
                    DelOppgjorNr = CLng(BNum(rs.Fields("DelOppgjorNr").Value))
                End If
            Else
                DelOppgjorNr = 0
            End If
            rs.Close()
        Else
            DelOppgjorNr = 0
        End If
        Return DelOppgjorNr


    End Function

    ''' <summary>
    ''' Identical to the previous variant except that 201501 is added to the accepted
    ''' InsuranceSystem values.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer15(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long

        Dim spr As String = ""
        Dim rs As ADODB.Recordset
        Dim TVRID As Long
        Dim DelOppgjorNr As Long = 0
        If RID > 0 Then spr &= " AND RID = " & CStr(RID)
        If BID > 0 Then spr &= " AND BID = " & CStr(BID)
        If RegnType > 0 Then spr &= " AND Fordeling LIKE '" & CStr(RegnType) & "'"
        If Refusjon > 0 Then spr &= " AND Refusjon = " & CStr(Refusjon)

        ' With RID, BID, RegnType and Refusjon all left at their defaults, spr is empty and only
        ' PID, Kode and InsuranceSystem restrict the rows.
        TVRID = CLng(DataKonv.IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & CStr(PID) & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & CStr(200701) & " or Journal.InsuranceSystem=" & CStr(200801) & " or Journal.InsuranceSystem=" & CStr(200901) & " or Journal.InsuranceSystem=" & CStr(201001) & " or Journal.InsuranceSystem=" & CStr(201101) & " or Journal.InsuranceSystem=" & CStr(201201) & " or Journal.InsuranceSystem=" & CStr(201301) & " or Journal.InsuranceSystem=" & CStr(201401) & " or Journal.InsuranceSystem=" & CStr(201501) & ")" & spr, True, Nothing)))
        If TVRID > 0 Then
            rs = New ADODB.Recordset
            rs.Open("Select * From TKassen Where ID=" & CStr(TVRID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rs.EOF = False Then
                If rs.Fields("SluttRegning").Value <> 0 Then
                    DelOppgjorNr = 0
                Else
                    DelOppgjorNr = CLng(BNum(rs.Fields("DelOppgjorNr").Value))
                End If
            Else
                DelOppgjorNr = 0
            End If
            rs.Close()
        Else
            DelOppgjorNr = 0
        End If
        Return DelOppgjorNr


    End Function

    ''' <summary>
    ''' Identical to the previous variant except that 201601 is added, making this the widest
    ''' InsuranceSystem list in the module.
    ''' </summary>
    Public Function SisteTDelOppgjorNummer16(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Long

        Dim spr As String = ""
        Dim rs As ADODB.Recordset
        Dim TVRID As Long
        Dim DelOppgjorNr As Long = 0
        If RID > 0 Then spr &= " AND RID = " & CStr(RID)
        If BID > 0 Then spr &= " AND BID = " & CStr(BID)
        If RegnType > 0 Then spr &= " AND Fordeling LIKE '" & CStr(RegnType) & "'"
        If Refusjon > 0 Then spr &= " AND Refusjon = " & CStr(Refusjon)

        ' The accepted values are 0 and the ten listed numbers from 200701 through 201601, all in
        ' one OR group followed by spr.
        TVRID = CLng(DataKonv.IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (32001) AND Journal.PID = " & CStr(PID) & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & CStr(200701) & " or Journal.InsuranceSystem=" & CStr(200801) & " or Journal.InsuranceSystem=" & CStr(200901) & " or Journal.InsuranceSystem=" & CStr(201001) & " or Journal.InsuranceSystem=" & CStr(201101) & " or Journal.InsuranceSystem=" & CStr(201201) & " or Journal.InsuranceSystem=" & CStr(201301) & " or Journal.InsuranceSystem=" & CStr(201401) & " or Journal.InsuranceSystem=" & CStr(201501) & " or Journal.InsuranceSystem=" & CStr(201601) & ")" & spr, True, Nothing)))
        If TVRID > 0 Then
            rs = New ADODB.Recordset
            rs.Open("Select * From TKassen Where ID=" & CStr(TVRID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rs.EOF = False Then
                ' As in the other numbered variants, a nonzero SluttRegning on the newest row
                ' gives 0, even when an older matching row has an open DelOppgjorNr.
                If rs.Fields("SluttRegning").Value <> 0 Then
                    DelOppgjorNr = 0
                Else
                    DelOppgjorNr = CLng(BNum(rs.Fields("DelOppgjorNr").Value))
                End If
            Else
                DelOppgjorNr = 0
            End If
            ' The recordset is closed on every path that opened it, before DelOppgjorNr is
            ' returned.
            rs.Close()
        Else
            DelOppgjorNr = 0
        End If
        Return DelOppgjorNr


    End Function

End Module
