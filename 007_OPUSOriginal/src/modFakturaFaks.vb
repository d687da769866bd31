Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Data.SqlClient
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Global
Imports OPUS.Data.Main

Partial Public Module modFaktura



    ''' <summary>
    ''' Returns the ID of the Journal row with KODE 22000 for this invoice. The function stays 0
    ''' when no row is found or a step fails. With several matches, the first row read is used.
    ''' </summary>
    Public Function FinnFakturaJournalId(ByRef FaktID As Integer, ByRef tmpAdoCon As ADODB.Connection) As Integer
        On Error Resume Next
        Dim objRs As ADODB.Recordset = New ADODB.Recordset

        objRs.Open("SELECT ID From Journal WHERE Journal.FaktID = " & FaktID & "AND KODE = 22000", tmpAdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        If objRs.EOF = False Then
            FinnFakturaJournalId = CInt(objRs.Fields("ID").Value)
        End If
        ' Close and release run on every path, including after a failed Open.
        objRs.Close()
        objRs = Nothing

        Exit Function
    End Function

End Module
