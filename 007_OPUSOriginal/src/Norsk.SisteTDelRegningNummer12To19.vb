' Finds, for one PID, the TKassen row reached from the highest-ID matching Journal entry with code
' 22400, and returns that row's DelOppgjorNr or 0. Eight functions, SisteTDelRegningNummer12
' through SisteTDelRegningNummer19, follow the same two steps. First they build optional filter
' text from RID, BID, RegnType and Refusjon and ask sqlGetNumber for the largest TKassen.ID
' reachable through Journal.TVRID. Then they reopen that single TKassen row over the shared AdoCon
' connection and read it. They differ only in which Journal.InsuranceSystem values they accept
' besides 0, and each higher-numbered function accepts one more value than the one before it.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.IO.Path
Imports OPUS.UI
Imports OPUS.UI.ExcelEksport
Imports OPUS.UI.CSV


Partial Public Module Norsk

    ''' <summary>
    ''' Returns 0 in three cases the caller cannot tell apart: no Journal match reaches a TKassen
    ''' row, the row is gone when reopened, or its SluttRegning field is nonzero. Otherwise it
    ''' returns DelOppgjorNr passed through BNum. The value is held in a Long and widened to the
    ''' declared Double, so the result never carries a fraction. This version accepts
    ''' InsuranceSystem 0 plus six values, from 200701 to 201201.
    ''' </summary>
    Public Function SisteTDelRegningNummer12(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        ' sRef is placed after the closing parenthesis of the InsuranceSystem test, so every
        ' condition it holds is ANDed onto the whole WHERE clause.
        Dim sRef As String = ""
        Dim RsDelReg As Recordset
        Dim TKassenID As Long
        Dim iDel As Long = 0

        ' A filter is added only for a value above zero, so the default RID of 0, or a negative
        ' one, leaves that column unrestricted. RID assigns rather than appends because it is the
        ' first piece and sRef starts empty. Example: RID = 3, BID = 0 and a Refusjon member whose
        ' value is 2 give " AND RID = 3 AND Refusjon = 2".
        If RID > 0 Then
            sRef = " AND RID = " & RID
        End If

        If BID > 0 Then
            sRef = sRef & " AND BID = " & BID
        End If

        ' Concatenation writes the enum as its number inside quotes. With no % or _ in it, LIKE
        ' matches only Fordeling text equal to that number; for example, a value of 3 gives " AND
        ' Fordeling LIKE '3'".
        If RegnType > 0 Then
            sRef = sRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If

        ' Unlike Fordeling, Refusjon is compared as a bare number without quotes.
        If Refusjon > 0 Then
            sRef = sRef & " AND Refusjon = " & Refusjon
        End If

        ' The LEFT JOIN keeps Journal entries that have no TKassen row, but their null ID is
        ' skipped by MAX, so only linked rows can win. If nothing matches, MAX yields null, and
        ' that value passes through IkkeNullTall and then CLng before the test below.
        TKassenID = CLng(IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & ")" & sRef, True, Nothing)))
        ' A result of zero or less skips the second query, and the function returns 0.
        If TKassenID > 0 Then
            RsDelReg = New Recordset
            ' Reads back the full TKassen row for the chosen ID. Only fields of this row are read,
            ' and the recordset is closed before the function returns.
            RsDelReg.Open("Select * From TKassen Where ID=" & TKassenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            With RsDelReg
                If Not .EOF Then
                    ' A nonzero SluttRegning overrides the stored part number. Example:
                    ' SluttRegning = 1 with DelOppgjorNr = 4 gives 0, while SluttRegning = 0 with
                    ' DelOppgjorNr = 4 gives whatever BNum returns for 4.
                    If .Fields("SluttRegning").Value <> 0 Then
                        iDel = 0
                    Else
                        iDel = BNum(.Fields("DelOppgjorNr").Value)
                    End If
                Else
                    ' The ID came from the previous query, so an empty recordset means the row was
                    ' removed in between; this case also yields 0.
                    iDel = 0
                End If
            End With
            RsDelReg.Close()
        Else
            iDel = 0
        End If
        ' The Long iDel is converted to Double when it is assigned to the function name.
        SisteTDelRegningNummer12 = iDel
    End Function
    ''' <summary>
    ''' Same steps as SisteTDelRegningNummer12, except that InsuranceSystem 201301 is also accepted,
    ''' giving seven values besides 0.
    ''' </summary>
    Public Function SisteTDelRegningNummer13(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim sRef As String = ""
        Dim RsDelReg As Recordset
        Dim TKassenID As Long
        Dim iDel As Long = 0

        If RID > 0 Then
            sRef = " AND RID = " & RID
        End If

        If BID > 0 Then
            sRef = sRef & " AND BID = " & BID
        End If

        If RegnType > 0 Then
            sRef = sRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            sRef = sRef & " AND Refusjon = " & Refusjon
        End If

        ' Journal rows carrying 201301 now count too. For the same PID and filters, the ID found
        ' here is therefore never lower than the one the version 12 query finds, because MAX runs
        ' over a superset.
        TKassenID = CLng(IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & ")" & sRef, True, Nothing)))
        If TKassenID > 0 Then
            RsDelReg = New Recordset
            RsDelReg.Open("Select * From TKassen Where ID=" & TKassenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            With RsDelReg
                If Not .EOF Then
                    If .Fields("SluttRegning").Value <> 0 Then
                        iDel = 0
                    Else
                        iDel = BNum(.Fields("DelOppgjorNr").Value)
                    End If
                Else
                    iDel = 0
                End If
            End With
            RsDelReg.Close()
        Else
            iDel = 0
        End If
        SisteTDelRegningNummer13 = iDel
    End Function
    ''' <summary>
    ''' Adds 201401 to the accepted values, for eight besides 0; everything else matches
    ''' SisteTDelRegningNummer13.
    ''' </summary>
    Public Function SisteTDelRegningNummer14(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim sRef As String = ""
        Dim RsDelReg As Recordset
        Dim TKassenID As Long
        Dim iDel As Long = 0

        If RID > 0 Then
            sRef = " AND RID = " & RID
        End If

        If BID > 0 Then
            sRef = sRef & " AND BID = " & BID
        End If

        If RegnType > 0 Then
            sRef = sRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            sRef = sRef & " AND Refusjon = " & Refusjon
        End If

        ' Each function's InsuranceSystem set contains the previous function's set. The
        ' MAX(TKassen.ID) found here is therefore at least what versions 12 and 13 find for the
        ' same arguments, though the returned number can still differ.
        TKassenID = CLng(IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & ")" & sRef, True, Nothing)))
        If TKassenID > 0 Then
            RsDelReg = New Recordset
            RsDelReg.Open("Select * From TKassen Where ID=" & TKassenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            With RsDelReg
                If Not .EOF Then
                    ' A larger ID picked up by a later function can point to a row whose
                    ' SluttRegning is set. In that case a later function returns 0 where an
                    ' earlier one returned a part number.
                    If .Fields("SluttRegning").Value <> 0 Then
                        iDel = 0
                    Else
                        iDel = BNum(.Fields("DelOppgjorNr").Value)
                    End If
                Else
                    iDel = 0
                End If
            End With
            RsDelReg.Close()
        Else
            iDel = 0
        End If
        SisteTDelRegningNummer14 = iDel
    End Function
    ''' <summary>
    ''' Adds 201501, for nine accepted values besides 0.
    ''' </summary>
    Public Function SisteTDelRegningNummer15(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim sRef As String = ""
        Dim RsDelReg As Recordset
        Dim TKassenID As Long
        Dim iDel As Long = 0

        If RID > 0 Then
            sRef = " AND RID = " & RID
        End If

        If BID > 0 Then
            sRef = sRef & " AND BID = " & BID
        End If

        If RegnType > 0 Then
            sRef = sRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            sRef = sRef & " AND Refusjon = " & Refusjon
        End If

        ' To accept another value, extend the parenthesised OR list and keep sRef after its
        ' closing parenthesis. AND binds tighter than OR, so if sRef were placed inside, its
        ' filters would apply only to the last OR term.
        TKassenID = CLng(IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & ")" & sRef, True, Nothing)))
        If TKassenID > 0 Then
            RsDelReg = New Recordset
            RsDelReg.Open("Select * From TKassen Where ID=" & TKassenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            With RsDelReg
                If Not .EOF Then
                    If .Fields("SluttRegning").Value <> 0 Then
                        iDel = 0
                    Else
                        ' Under Option Strict Off, whatever BNum returns is converted implicitly
                        ' to the Long iDel.
                        iDel = BNum(.Fields("DelOppgjorNr").Value)
                    End If
                Else
                    iDel = 0
                End If
            End With
            RsDelReg.Close()
        Else
            iDel = 0
        End If
        SisteTDelRegningNummer15 = iDel
    End Function
    ''' <summary>
    ''' Adds 201601, for ten accepted values besides 0.
    ''' </summary>
    Public Function SisteTDelRegningNummer16(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim sRef As String = ""
        Dim RsDelReg As Recordset
        Dim TKassenID As Long
        Dim iDel As Long = 0

        If RID > 0 Then
            sRef = " AND RID = " & RID
        End If

        If BID > 0 Then
            sRef = sRef & " AND BID = " & BID
        End If

        If RegnType > 0 Then
            sRef = sRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            sRef = sRef & " AND Refusjon = " & Refusjon
        End If

        ' Example of the resulting condition for PID 7 and BID 2: "Journal.Kode IN (22400) AND
        ' Journal.PID = 7 AND (Journal.InsuranceSystem = 0 or … or Journal.InsuranceSystem=201601)
        ' AND BID = 2".
        TKassenID = CLng(IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & ")" & sRef, True, Nothing)))
        If TKassenID > 0 Then
            RsDelReg = New Recordset
            ' The ID is written straight into the statement text. It is a Long that passed the
            ' test above, so it is always a positive whole number here.
            RsDelReg.Open("Select * From TKassen Where ID=" & TKassenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            With RsDelReg
                If Not .EOF Then
                    If .Fields("SluttRegning").Value <> 0 Then
                        iDel = 0
                    Else
                        iDel = BNum(.Fields("DelOppgjorNr").Value)
                    End If
                Else
                    iDel = 0
                End If
            End With
            RsDelReg.Close()
        Else
            iDel = 0
        End If
        SisteTDelRegningNummer16 = iDel
    End Function
    ''' <summary>
    ''' Adds 201701, for eleven accepted values besides 0.
    ''' </summary>
    Public Function SisteTDelRegningNummer17(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim sRef As String = ""
        Dim RsDelReg As Recordset
        Dim TKassenID As Long
        Dim iDel As Long = 0

        If RID > 0 Then
            sRef = " AND RID = " & RID
        End If

        If BID > 0 Then
            sRef = sRef & " AND BID = " & BID
        End If

        If RegnType > 0 Then
            sRef = sRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            sRef = sRef & " AND Refusjon = " & Refusjon
        End If

        ' PID is written in as a plain number. A PID with no code 22400 entries gives a null MAX
        ' and the function ends with 0.
        TKassenID = CLng(IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & " or Journal.InsuranceSystem=" & 201701 & ")" & sRef, True, Nothing)))
        If TKassenID > 0 Then
            RsDelReg = New Recordset
            RsDelReg.Open("Select * From TKassen Where ID=" & TKassenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            With RsDelReg
                If Not .EOF Then
                    ' The SluttRegning test comes before DelOppgjorNr is read, so when
                    ' SluttRegning is set, DelOppgjorNr is never evaluated.
                    If .Fields("SluttRegning").Value <> 0 Then
                        iDel = 0
                    Else
                        iDel = BNum(.Fields("DelOppgjorNr").Value)
                    End If
                Else
                    iDel = 0
                End If
            End With
            RsDelReg.Close()
        Else
            iDel = 0
        End If
        SisteTDelRegningNummer17 = iDel
    End Function
    ''' <summary>
    ''' Adds 201801, for twelve accepted values besides 0.
    ''' </summary>
    Public Function SisteTDelRegningNummer18(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim sRef As String = ""
        Dim RsDelReg As Recordset
        Dim TKassenID As Long
        Dim iDel As Long = 0

        If RID > 0 Then
            sRef = " AND RID = " & RID
        End If

        If BID > 0 Then
            sRef = sRef & " AND BID = " & BID
        End If

        If RegnType > 0 Then
            sRef = sRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            sRef = sRef & " AND Refusjon = " & Refusjon
        End If

        ' The whole filter text must be built before this line, because sRef is appended to the
        ' very end of the statement in one concatenation.
        TKassenID = CLng(IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & " or Journal.InsuranceSystem=" & 201701 & " or Journal.InsuranceSystem=" & 201801 & ")" & sRef, True, Nothing)))
        If TKassenID > 0 Then
            RsDelReg = New Recordset
            RsDelReg.Open("Select * From TKassen Where ID=" & TKassenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            With RsDelReg
                If Not .EOF Then
                    If .Fields("SluttRegning").Value <> 0 Then
                        iDel = 0
                    Else
                        iDel = BNum(.Fields("DelOppgjorNr").Value)
                    End If
                Else
                    iDel = 0
                End If
            End With
            RsDelReg.Close()
        Else
            iDel = 0
        End If
        SisteTDelRegningNummer18 = iDel
    End Function
    ''' <summary>
    ''' Adds 201901, for thirteen accepted values besides 0, the widest set in this module.
    ''' </summary>
    Public Function SisteTDelRegningNummer19(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0, Optional ByVal RegnType As OpusNRefType08 = OpusNRefType08.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As Double
        Dim sRef As String = ""
        Dim RsDelReg As Recordset
        Dim TKassenID As Long
        Dim iDel As Long = 0

        If RID > 0 Then
            sRef = " AND RID = " & RID
        End If

        If BID > 0 Then
            sRef = sRef & " AND BID = " & BID
        End If

        If RegnType > 0 Then
            sRef = sRef & " AND Fordeling LIKE '" & RegnType & "'"
        End If

        If Refusjon > 0 Then
            sRef = sRef & " AND Refusjon = " & Refusjon
        End If

        ' As in every function here, the IN list holds only the single code 22400.
        TKassenID = CLng(IkkeNullTall(sqlGetNumber("SELECT MAX(TKassen.ID) FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID  WHERE Journal.Kode IN (22400) AND Journal.PID = " & PID & " AND (Journal.InsuranceSystem = 0 or Journal.InsuranceSystem=" & 200701 & " or Journal.InsuranceSystem=" & 200801 & " or Journal.InsuranceSystem=" & 200901 & " or Journal.InsuranceSystem=" & 201001 & " or Journal.InsuranceSystem=" & 201101 & " or Journal.InsuranceSystem=" & 201201 & " or Journal.InsuranceSystem=" & 201301 & " or Journal.InsuranceSystem=" & 201401 & " or Journal.InsuranceSystem=" & 201501 & " or Journal.InsuranceSystem=" & 201601 & " or Journal.InsuranceSystem=" & 201701 & " or Journal.InsuranceSystem=" & 201801 & " or Journal.InsuranceSystem=" & 201901 & ")" & sRef, True, Nothing)))
        If TKassenID > 0 Then
            RsDelReg = New Recordset
            RsDelReg.Open("Select * From TKassen Where ID=" & TKassenID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            With RsDelReg
                If Not .EOF Then
                    If .Fields("SluttRegning").Value <> 0 Then
                        iDel = 0
                    Else
                        iDel = BNum(.Fields("DelOppgjorNr").Value)
                    End If
                Else
                    iDel = 0
                End If
            End With
            ' The recordset is closed on both the EOF path and the data path, because Close
            ' follows the whole With block.
            RsDelReg.Close()
        Else
            iDel = 0
        End If
        ' The result is 0 on every path except a found, open row whose SluttRegning is 0.
        SisteTDelRegningNummer19 = iDel
    End Function
End Module
