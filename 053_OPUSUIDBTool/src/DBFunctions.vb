Imports System.IO
Imports Microsoft.SqlServer.Management.Smo
Imports OPUS.DataAccess
Imports OPUS.Data.DBTool

''' <summary>
''' Backup helpers of the scheduled ("smart") backup: a task writes to three files in its working
''' folder, "&lt;task name&gt;_1_week.bak" to "_3_week.bak", one per week in turn; the first backup of
''' a week into its file is a full database backup, the later ones log backups.
''' </summary>
Module DBFunctions

    ' A Monday: the weeks of the file turns are counted from it.
    Private ReadOnly _firstWeek As New Date(2000, 1, 3)

    ''' <summary>
    ''' The file (1, 2 or 3) that the week of the given date writes to.
    ''' </summary>
    Public Function GetWeeklyFileSuffix(ByVal day As Date) As Integer
        Dim weeks As Integer = CInt(Math.Floor((day.Date - _firstWeek).TotalDays / 7))
        Return ((weeks Mod 3) + 3) Mod 3 + 1
    End Function

    ''' <summary>
    ''' Log for Log; for Smart a log backup when the file already holds a full backup of this
    ''' database from the last seven days (and the database keeps a log), else a full one; a full
    ''' database backup for the other types.
    ''' </summary>
    Public Function GetBackupActionType(ByVal database As Database, ByVal backupType As SmoFunctions.BackupType, ByVal backupFilePath As String) As BackupActionType
        Select Case backupType
            Case SmoFunctions.BackupType.Log
                Return BackupActionType.Log
            Case SmoFunctions.BackupType.Smart
                If File.Exists(backupFilePath) AndAlso database.RecoveryModel <> RecoveryModel.Simple _
                        AndAlso SmoFunctions.CheckBackup(database, 7 * 24, backupFilePath) Then
                    Return BackupActionType.Log
                End If
                Return BackupActionType.Database
            Case Else
                Return BackupActionType.Database
        End Select
    End Function

    ''' <summary>
    ''' Backs the database up into this week's file of the task. False without a task.
    ''' </summary>
    Public Function BackupDatabaseForTask(ByVal database As Database, ByVal backupType As SmoFunctions.BackupType, ByVal scheduledTask As ScheduledTask) As Boolean
        If database Is Nothing OrElse scheduledTask Is Nothing Then Return False

        Dim backupFilePath As String = Path.Combine(scheduledTask.WorkingFolder, String.Format("{0}{1}", scheduledTask.Name, String.Format("_{0}_week.bak", GetWeeklyFileSuffix(Date.Now))))
        If Not DatabaseTool.CreateFolders(scheduledTask.WorkingFolder) Then Return False

        Dim backupActionType As BackupActionType = GetBackupActionType(database, backupType, backupFilePath)
        SmoFunctions.BackupDatabase(database, backupFilePath, backupActionType, Nothing, Nothing)
        Return True
    End Function

    Public Function GetTaskStatusString(ByVal status As ScheduledTask.TaskStatus) As String
        Return status.ToString()
    End Function

    ''' <summary>
    ''' The trigger as text: its days (short names, or long ones with longNames), the start time
    ''' and, when set, the repeat interval and the end time.
    ''' </summary>
    Public Function GetTriggerString(ByVal trigger As ScheduledTaskTrigger, ByVal longNames As Boolean) As String
        Dim dayNames As New List(Of String)
        Dim days As New List(Of KeyValuePair(Of ScheduledTaskTrigger.RunAtDayFlags, String)) From {
            New KeyValuePair(Of ScheduledTaskTrigger.RunAtDayFlags, String)(ScheduledTaskTrigger.RunAtDayFlags.Monday, My.Resources.resMonday),
            New KeyValuePair(Of ScheduledTaskTrigger.RunAtDayFlags, String)(ScheduledTaskTrigger.RunAtDayFlags.Tuesday, My.Resources.resTuesday),
            New KeyValuePair(Of ScheduledTaskTrigger.RunAtDayFlags, String)(ScheduledTaskTrigger.RunAtDayFlags.Wednesday, My.Resources.resWednesday),
            New KeyValuePair(Of ScheduledTaskTrigger.RunAtDayFlags, String)(ScheduledTaskTrigger.RunAtDayFlags.Thursday, My.Resources.resThursday),
            New KeyValuePair(Of ScheduledTaskTrigger.RunAtDayFlags, String)(ScheduledTaskTrigger.RunAtDayFlags.Friday, My.Resources.resFriday),
            New KeyValuePair(Of ScheduledTaskTrigger.RunAtDayFlags, String)(ScheduledTaskTrigger.RunAtDayFlags.Saturday, My.Resources.resSaturday),
            New KeyValuePair(Of ScheduledTaskTrigger.RunAtDayFlags, String)(ScheduledTaskTrigger.RunAtDayFlags.Sunday, My.Resources.resSunday)}

        For Each day As KeyValuePair(Of ScheduledTaskTrigger.RunAtDayFlags, String) In days
            If (trigger.RunAtDay And day.Key) = day.Key Then
                If longNames Then
                    dayNames.Add(OPUS.General.Functions.GetRightText(day.Value))
                Else
                    dayNames.Add(OPUS.General.Functions.GetLeftText(day.Value))
                End If
            End If
        Next

        Dim text As String = String.Format("{0}, {1} {2}", String.Join(" ", dayNames), My.Resources.resStartTime, trigger.StartTimeString)
        If trigger.EveryMinuteRepeat.HasValue AndAlso trigger.EveryMinuteRepeat.Value <> 0 Then
            text &= String.Format(", {0} {1} {2}", My.Resources.resRepeatEvery, trigger.EveryMinuteRepeat.Value, My.Resources.resMinute)
        End If
        If trigger.EndTimeString <> "" Then
            text &= String.Format(", {0} {1}", My.Resources.resEndTime, trigger.EndTimeString)
        End If
        Return text
    End Function

End Module
