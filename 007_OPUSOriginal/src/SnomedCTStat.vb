Option Strict Off
Option Explicit On
' SnomedCTStat: Journal (CreateTeeth, SetDone, SlettLinje), frm_TraumeU/D, frmEndreJrTn, clsPerio and frmJrLinje create
' it over the program's connection and call Snomed_UpdateStatFromID with a journal row's ID after the row is made,
' changed or deleted (clsPerio and BPerios call Snomed_UpdatePerioFromID with a periodontal chart's ID). It keeps the
' SNOMED CT statistics of the practice: 070 seeds its settings as group 9007 (0 "Use SnomedStat", 1 the server URL, 2
' the user, 3 the password). With the setting off (as seeded) nothing is sent; on, the row's code, tooth, surfaces,
' status and date go to the statistics server (a national terminology service that is not rebuilt: posted as form
' fields).
Public Class SnomedCTStat

    Private Const SnomedSettingGroup As Integer = 9007
    Private ReadOnly _connection As ADODB.Connection

    Public Sub New(ByVal connection As ADODB.Connection)
        _connection = connection
    End Sub

    ''' <summary>
    ''' Sends the statistics of journal row journalID: changed tells a changed row, deleted a deleted one (the server
    ''' then drops it); a row that is not there sends nothing.
    ''' </summary>
    Public Sub Snomed_UpdateStatFromID(ByVal journalID As Integer, ByVal changed As Boolean, ByVal deleted As Boolean)
        Dim settings As OPUS.General.GroupSetting = New OPUS.Global.OpusSetting(False).GetSettingGroup(SnomedSettingGroup)
        If Not settings.ContainsKey(0) OrElse Not settings(0).ValueToBool() Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = _connection
        cmd.CommandText = "SELECT ID, PID, Kode, Tann, Surface AS Flate, Status, Dato FROM Journal WHERE ID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , journalID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        If rs.EOF Then
            rs.Close()
            Exit Sub
        End If
        Dim fields As New System.Collections.Specialized.NameValueCollection
        For Each name As String In New String() {"ID", "PID", "Kode", "Tann", "Flate", "Status", "Dato"}
            fields.Add(name, DataKonv.IkkeNull(rs.Fields(name).Value))
        Next
        rs.Close()
        fields.Add("Changed", CStr(changed))
        fields.Add("Deleted", CStr(deleted))
        Using client As New System.Net.WebClient
            client.Credentials = New System.Net.NetworkCredential(settings(2).Value.ToString(), settings(3).Value.ToString())
            client.UploadValues(settings(1).Value.ToString(), fields)
        End Using
    End Sub

    ''' <summary>
    ''' Sends the statistics of a periodontal chart (clsPerio after a new chart, BPerios after a changed one): the journal
    ''' row journalID, or with 0 (as both callers pass) the chart's journal rows, those whose RefTBID is the chart's
    ''' Perio.ID (as frmEpicrisis joins them).
    ''' </summary>
    Public Sub Snomed_UpdatePerioFromID(ByVal perioID As Integer, ByVal journalID As Integer, ByVal changed As Boolean, ByVal deleted As Boolean)
        If journalID > 0 Then
            Snomed_UpdateStatFromID(journalID, changed, deleted)
            Exit Sub
        End If
        Dim settings As OPUS.General.GroupSetting = New OPUS.Global.OpusSetting(False).GetSettingGroup(SnomedSettingGroup)
        If Not settings.ContainsKey(0) OrElse Not settings(0).ValueToBool() Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = _connection
        cmd.CommandText = "SELECT ID FROM Journal WHERE RefTBID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("RefTBID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , perioID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        Dim ids As New List(Of Integer)
        Do While Not rs.EOF
            ids.Add(CInt(rs.Fields("ID").Value))
            rs.MoveNext()
        Loop
        rs.Close()
        For Each id As Integer In ids
            Snomed_UpdateStatFromID(id, changed, deleted)
        Next
    End Sub

End Class
