Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of JOURNAL1.7.vb; they wait for members of left-out code RolledBackRecord, SetMakulerat.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: CheckDeletePayments: BC30451 'SetMakulerat' is not declared.
Imports System.Collections.Generic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

Partial Module JOURNAL1

    ''' <summary>
    ''' Refused when a row with code 2000, 2100, 2200 or 2300 shares a FaktID with a 22000 row whose
    ''' RefTBID is this entry. Also refused when a 2500 row with CodeX 1 or 3 on this entry's FaktID
    ''' has been rolled back.
    ''' </summary>
    Public Function CheckDeletePayments(ByVal lngJRID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Boolean
        Dim sDBSql As String
        Dim TmpRs As ADODB.Recordset
        Dim RolledBack As Boolean

        '# Check if credit is attached to an invoice record.
        If IsReference(tmpAdoCon) = 0 Or tmpAdoCon Is Nothing Then tmpAdoCon = AdoCon
        sDBSql = "SELECT ID FROM Journal WHERE KODE IN (" & 2000 & ", " & 2100 & ", " & 2200 & ", " & 2300 & ") AND FaktID IN (SELECT FaktID From Journal WHERE Kode = " & 22000 & " AND RefTBID = " & lngJRID & ")"
        ' Val turns an empty answer into 0, so no match lets the check continue.
        If CInt(Val(sqlGet(sDBSql, False, tmpAdoCon))) > 0 Then
            UserMessage.ShowInformation(LoadResString(4030))
            Exit Function
        End If

        '# Check if payment is from Kasse
        sDBSql = "SELECT ID,SBID FROM Journal WHERE KODE IN (" & 2500 & ") AND CodeX IN (1, 3) AND FaktID IN (SELECT FaktID From Journal WHERE ID = " & lngJRID & ")"
        TmpRs = New ADODB.Recordset
        TmpRs.Open(sDBSql, tmpAdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not TmpRs.EOF Then
            ' Stops at the first rolled-back row; later rows are not visited.
            Do Until TmpRs.EOF = True Or RolledBack
                If RolledBackRecord(TmpRs.Fields("ID").Value, tmpAdoCon) Then
                    RolledBack = True
                End If

                ' Rows with an SBID are passed to SetMakulerat during the check, even when
                ' deletion is then refused, so this check changes data.
                If IsDBNull(TmpRs.Fields("SBID").Value) = False Then SetMakulerat(TmpRs.Fields("ID").Value, Nothing)
                TmpRs.MoveNext()
            Loop
        End If
        TmpRs.Close()
        TmpRs = Nothing
        'BILLING

        If RolledBack Then
            UserMessage.ShowInformation(LoadResString(9131))
        Else
            CheckDeletePayments = True
        End If
    End Function
End Module
