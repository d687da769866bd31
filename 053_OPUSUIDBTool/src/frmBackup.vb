' Lets the user back up a selected SQL Server database through SMO, either right away or through a
' scheduled task stored in that database. The form keeps the login, the task found for the
' selected database and a flag for a cancelled folder dialog. Changing the combo selection clears
' the task, reloads it through FillDatabaseInformation and writes a summary into the information
' text box. SetControls runs after nearly every action and enables buttons and backup-type options
' from whether a task and a database are present. Manual backups go through BackupDatabase, which
' either hands a smart backup to DBFunctions or asks for a folder and feeds SMO progress and
' server messages back to the form.
Imports System.IO
Imports OPUS.DataAccess
Imports OPUS.Data.DBTool
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports OPUS.UI.General
Imports System.Data.SqlClient

Public Class frmBackup
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' When True, DatabaseChanged ignores selection changes, so the task and information text are
    ''' left as they are.
    ''' </summary>
    Private _updatingData As Boolean = False
    ''' <summary>
    ''' Built from the login passed to the constructor. Its LoginInfo is passed to every task,
    ''' dialog and combo fill call, and FillDatabaseInformation rewrites its DatabaseName to follow
    ''' the selection.
    ''' </summary>
    Private _bOpusDatabaseTool As BOpusDatabaseTool = Nothing
    ''' <summary>
    ''' Task named "&lt;database&gt;_Backup" for the selected database, or Nothing when none is
    ''' loaded. Clear resets it, FillDatabaseInformation and New_ assign it, and SetControls uses it
    ''' to choose between New and Edit/Delete.
    ''' </summary>
    Private _scheduledTask As OPUS.Data.DBTool.ScheduledTask = Nothing
    ''' <summary>
    ''' Set by BackupDatabase when the folder dialog is cancelled.
    ''' </summary>
    Private _backupCancelled As Boolean = False

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Kept private and throwing, so the form can only be built with a login.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        Throw New NotSupportedException()
    End Sub

    ''' <summary>
    ''' Translate runs right after InitializeComponent so the controls exist before their texts are
    ''' set. The database tool is created here and is first used by the Load handler.
    ''' </summary>
    Public Sub New(ByVal loginInfo As OPUS.General.LoginInfo)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Translate()

        'Add any initialization after the InitializeComponent() call
        _bOpusDatabaseTool = New BOpusDatabaseTool(loginInfo)
    End Sub

#End Region

    ''' <summary>
    ''' A failure while loading is only traced. SetControls in Finally still sets the buttons from
    ''' whatever state was reached; for example, with no database selected, Backup stays disabled.
    ''' </summary>
    Private Sub frmBackup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Initialize()
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
            SetControls()
        End Try
    End Sub

    Private Sub Initialize()
        ' SetControls later checks Full database instead when no task is loaded, so Smart only
        ' stays checked when a task is found.
        Me.optSmart.Checked = True

        ' Clear runs before filling because filling the combo selects a database, and that
        ' selection change reloads the task information.
        Clear()
        FillDatabases()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empties the information text and drops the task reference. Callers follow it with
    ''' FillDatabaseInformation or SetControls, so the buttons match the missing task.
    ''' </summary>
    Private Sub Clear()
        Me.txtBackupInformation.Clear()
        _scheduledTask = Nothing
    End Sub

    ''' <summary>
    ''' Loads the server's databases into the combo and selects the one named in the login, so the
    ''' form opens on the current database. Errors are shown to the user, not rethrown.
    ''' </summary>
    Private Sub FillDatabases()
        ' change cursor to hourglass
        Dim tmpCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        Try
            DatabaseTool.FillDatabaseComboBox(Me.cboDatabases, _bOpusDatabaseTool.LoginInfo)

            ' select current database
            Dim index As Integer = IndexOfName(Me.cboDatabases, _bOpusDatabaseTool.LoginInfo.DatabaseName)
            If index <> -1 Then
                ' Setting -1 first makes SelectedIndexChanged fire even when the index already
                ' equals the current selection. DatabaseChanged therefore always reloads the task
                ' information for it.
                Me.cboDatabases.SelectedIndex = -1
                Me.cboDatabases.SelectedIndex = index
            End If
        Catch ex As Exception
            ' restore cursor
            Me.Cursor = tmpCursor

            ' The cursor is restored before the error box so the hourglass is not shown while the
            ' user reads it. Finally restores it again.
            Dim message As String = My.Resources.resGetDatabasesFailed
            message &= String.Format("{0}{1}", vbCrLf, ex.Message)
            Trace.WriteLine(message)
            UserMessage.ShowError(Me, message)
            Me.Refresh()
        Finally
            Me.SetControls()
            ' restore cursor
            Me.Cursor = tmpCursor
        End Try
    End Sub

    Private Sub cboDatabases_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDatabases.SelectedIndexChanged
        DatabaseChanged()
    End Sub

    ''' <summary>
    ''' Reacts to a new selection by dropping the old task and reading the new database's backup
    ''' state. Errors are only traced, and SetControls runs either way.
    ''' </summary>
    Private Sub DatabaseChanged()
        Try
            If Not _updatingData Then
                Clear()
                FillDatabaseInformation()
            End If
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
            SetControls()
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        New_()
    End Sub

    ''' <summary>
    ''' Creates the backup task for the selected database. It makes sure the schedule tables exist,
    ''' creates a task named after the database and opens the configure dialog with True as the
    ''' third argument. Only OK keeps the task; any other result sets it back to Nothing, so New
    ''' stays enabled.
    ''' </summary>
    Private Sub New_()
        Dim databaseName As String = ""

        Try
            If Me.cboDatabases.SelectedIndex <> -1 Then
                Dim database As Microsoft.SqlServer.Management.Smo.Database = Me.cboDatabases.SelectedItem

                databaseName = database.Name

                ' create schedule tables if not exist
                Dim tablesExist As Boolean = database.Tables.Contains("ScheduledTask") And database.Tables.Contains("ScheduledTaskTrigger")
                If Not tablesExist Then
                    tablesExist = CreateScheduleTables(database)
                End If

                ' A task is created only when none is loaded. Otherwise the click does nothing
                ' beyond SetControls.
                If _scheduledTask Is Nothing Then
                    Try
                        ' A creation error is only traced. A Nothing result falls through to the
                        ' create-failed message below, which names the database.
                        _scheduledTask = CreateScheduledTask(database)
                    Catch ex As Exception
                        Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
                    End Try

                    If Not _scheduledTask Is Nothing Then
                        Dim configureBackupForm As New frmConfigureBackup(_bOpusDatabaseTool.LoginInfo, _scheduledTask, True)
                        Dim dialogResult As DialogResult = configureBackupForm.ShowDialog()
                        ' A form shown with ShowDialog is not disposed when it closes, so it is
                        ' disposed here once its result has been read.
                        configureBackupForm.Dispose()
                        If dialogResult = Windows.Forms.DialogResult.OK Then
                            ' Reloading fetches the task again by name, which replaces
                            ' _scheduledTask with the stored version.
                            FillDatabaseInformation()
                        Else
                            _scheduledTask = Nothing
                        End If
                    Else
                        Dim message As String = String.Format(My.Resources.resCreateTaskFailed, databaseName)
                        Trace.WriteLine(message)
                        UserMessage.ShowError(Me, message)
                        Me.Refresh()
                    End If
                End If
            End If
        Catch ex As Exception
            Dim message As String = String.Format(My.Resources.resCreateTaskFailed, databaseName)
            message &= String.Format("{0}{1}", vbCrLf, ex.Message)
            Trace.WriteLine(message)
            UserMessage.ShowError(Me, message)
            Me.Refresh()
        Finally
            SetControls()
        End Try
    End Sub

    Private Function CreateScheduleTables(ByVal database As Database) As Boolean
        Dim sqlCommand As String = ""
        Try
            ' read database file & execute script
            Dim fileStream As New FileStream(My.Application.Info.DirectoryPath & "\CreateScheduleTaskTables.txt", FileMode.Open)
            Dim reader As New StreamReader(fileStream)
            sqlCommand = reader.ReadToEnd()
            reader.Close()
            fileStream.Close()

            ' replace place holders
            sqlCommand = sqlCommand.Replace("@strDatabase", database.Name)

            ' execute create tables command
            database.ExecuteNonQuery(sqlCommand)
            Return True

        Catch ex As Exception
            Dim message As String = ex.Message
            UserMessage.ShowError(Me, message)
            Me.Refresh()
            Return False
        End Try
    End Function

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Delete()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then deletes the trigger and the task. The task delete is attempted
    ''' only when the trigger delete returns True, and either failure shows the delete-failed
    ''' message.
    ''' </summary>
    Private Sub Delete()
        Try
            Dim message As String = String.Format(My.Resources.resDeleteTaskQuestion, _scheduledTask.Name)
            Dim buttonClicked As DialogResult = UserMessage.ShowWarningQuestion(Me, message)
            If buttonClicked = Windows.Forms.DialogResult.Yes Then
                Dim ok As Boolean = False
                'Ta bort eventuella triggers först!
                ok = TaskFunctions.DeleteScheduledTaskTrigger(_bOpusDatabaseTool.LoginInfo, _scheduledTask.Trigger)
                If ok Then
                    ' ta bort schemalagda uppgiften
                    ok = TaskFunctions.DeleteScheduledTask(_bOpusDatabaseTool.LoginInfo, _scheduledTask)
                    If ok Then
                        message = String.Format(My.Resources.resDeleteTaskSucceeded, _scheduledTask.Name)
                        UserMessage.ShowInformation(Me, message)
                    Else
                        message = String.Format(My.Resources.resDeleteTaskFailed, _scheduledTask.Name)
                        UserMessage.ShowError(Me, message)
                    End If
                Else
                    message = String.Format(My.Resources.resDeleteTaskFailed, _scheduledTask.Name)
                    UserMessage.ShowError(Me, message)
                End If
                ' Runs after Yes whatever the outcome, so the text shows what is actually stored.
                ' A removed task disappears and SetControls re-enables New.
                FillDatabaseInformation()
            End If
        Catch ex As Exception
            Dim message As String = String.Format(My.Resources.resDeleteTaskFailed, _scheduledTask.Name)
            message &= String.Format("{0}{1}", vbCrLf, ex.Message)
            Trace.WriteLine(message)
            UserMessage.ShowError(Me, message)
            Me.Refresh()
        Finally
            SetControls()
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Edit()
    End Sub

    ''' <summary>
    ''' Opens the configure dialog for the loaded task without the new flag. Only OK reloads the
    ''' information, so a cancelled edit keeps the earlier text.
    ''' </summary>
    Private Sub Edit()
        Try
            Dim configureBackupForm As New frmConfigureBackup(_bOpusDatabaseTool.LoginInfo, _scheduledTask)
            Dim dialogResult As DialogResult = configureBackupForm.ShowDialog()
            configureBackupForm.Dispose()
            If dialogResult = Windows.Forms.DialogResult.OK Then
                FillDatabaseInformation()
            End If
        Catch ex As Exception
            Dim message As String = String.Format(My.Resources.resEditTaskFailed, _scheduledTask.Name)
            message &= String.Format("{0}{1}", vbCrLf, ex.Message)
            Trace.WriteLine(message)
            UserMessage.ShowError(Me, message)
            Me.Refresh()
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        Finally
            SetControls()
        End Try

    End Sub

    Private Sub cmdBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackup.Click
        Backup()
    End Sub

    ''' <summary>
    ''' Maps the checked option to a backup type, with Smart as the default when none is checked,
    ''' and runs BackupDatabase. On success the progress display is reset and a message shown. A
    ''' False result shows a failure message unless the folder dialog was cancelled.
    ''' </summary>
    Private Sub Backup()
        Dim databaseName As String = ""
        Try
            Dim database As Microsoft.SqlServer.Management.Smo.Database = Nothing

            If Me.cboDatabases.SelectedIndex <> -1 Then
                database = Me.cboDatabases.SelectedItem
                If Not database Is Nothing Then
                    databaseName = database.Name

                    Dim backupType As SmoFunctions.BackupType = SmoFunctions.BackupType.Smart
                    Dim ok As Boolean = False

                    If Me.optSmart.Checked Then
                        backupType = SmoFunctions.BackupType.Smart
                    ElseIf Me.optFullDatabase.Checked Then
                        backupType = SmoFunctions.BackupType.Database
                    ElseIf Me.optLog.Checked Then
                        backupType = SmoFunctions.BackupType.Log
                    End If

                    ok = BackupDatabase(database, backupType)

                    If ok Then
                        Dim message As String = String.Format(My.Resources.resBackupSucceeded, databaseName)
                        ' Progress bar and percent label are cleared so the next run starts empty.
                        Me.pgbBackup.Value = 0
                        Me.lblBackupPercent.Text = ""
                        UserMessage.ShowInformation(Me, message)
                        Me.Refresh()
                    ElseIf Not _backupCancelled Then
                        Dim message As String = String.Format(My.Resources.resBackupFailed, databaseName)
                        UserMessage.ShowError(Me, message)
                        Me.Refresh()
                    End If

                End If
            Else
                UserMessage.ShowWarning(Me, My.Resources.resNoSelectedDatabase)
                Me.Refresh()
            End If
        Catch ex As Exception
            Dim message As String = String.Format(My.Resources.resBackupFailed, databaseName)
            message &= String.Format("{0}{1}", vbCrLf, ex.Message)
            Trace.WriteLine(message)
            UserMessage.ShowError(Me, message)
            Me.Refresh()
        Finally
            SetControls()
        End Try
    End Sub

    ''' <summary>
    ''' A smart backup goes to DBFunctions with the current task. Other types ask for a folder,
    ''' starting at the default backup path, and write "&lt;name&gt;.bak" there through SMO with
    ''' progress and message handlers. Returns True when a backup call finished without an exception
    ''' or the smart call returned True. Exceptions are traced and rethrown, and the cursor is
    ''' restored in every case.
    ''' </summary>
    Private Function BackupDatabase(ByVal database As Database, ByVal backupType As SmoFunctions.BackupType) As Boolean
        Dim ok As Boolean = False
        ' Reset on each call so a cancel from an earlier run does not hide this run's failure
        ' message.
        _backupCancelled = False
        Dim tmpCursor As Cursor = Me.Cursor

        Try
            If Not database Is Nothing Then
                If backupType = SmoFunctions.BackupType.Smart Then
                    ' change cursor to hourglass
                    Me.Cursor = Cursors.WaitCursor
                    ok = DBFunctions.BackupDatabaseForTask(database, backupType, _scheduledTask)
                Else
                    Dim initialPath As String = DatabaseTool.GetDefaultBackupPath()
                    Dim initialFileName As String = String.Format("{0}.bak", database.Name)
                    folderBrowserDialog.SelectedPath = initialPath & "\"

                    Dim buttonClicked As DialogResult = folderBrowserDialog.ShowDialog(Me)
                    Me.Refresh()
                    If buttonClicked = Windows.Forms.DialogResult.OK Then
                        ' Example: folder C:\Backup and database Sales give C:\Backup\Sales.bak.
                        Dim backupFilePath As String = String.Format("{0}\{1}", folderBrowserDialog.SelectedPath, initialFileName)
                        Dim backupActionType As Microsoft.SqlServer.Management.Smo.BackupActionType = DBFunctions.GetBackupActionType(database, backupType, backupFilePath)
                        Dim percentCompleteEventHandler As PercentCompleteEventHandler = AddressOf Backup_PercentComplete
                        Dim backupInformationEventHandler As ServerMessageEventHandler = AddressOf Backup_Information

                        ' change cursor to hourglass
                        Me.Cursor = Cursors.WaitCursor

                        ' Comparing a Date with Nothing tests against its default value. A
                        ' database with no recorded backup therefore gets only a non-log backup,
                        ' and a log backup returns False.
                        If (database.LastBackupDate <> Nothing) Or Not (backupActionType = Microsoft.SqlServer.Management.Smo.BackupActionType.Log) Then
                            ' Which SMO helper runs depends only on whether a task is loaded, not
                            ' on the chosen type.
                            If Not _scheduledTask Is Nothing Then
                                SmoFunctions.BackupDatabaseNoTruncation(database, backupFilePath, backupActionType, percentCompleteEventHandler, backupInformationEventHandler)
                            Else
                                SmoFunctions.BackupDatabase(database, backupFilePath, backupActionType, percentCompleteEventHandler, backupInformationEventHandler)
                            End If
                            ' Set only after the helper returns; an exception skips this line and
                            ' goes to Catch.
                            ok = True
                        Else
                            ' Transaction log backup not possible if database has no backup
                            ok = False
                        End If
                    Else
                        ' Cancel leaves ok False and raises the flag, so Backup shows no message.
                        _backupCancelled = True
                    End If
                End If
                ' Refreshed after every attempt, including a cancel, so the last backup date and
                ' task details match the server. This also reassigns _scheduledTask.
                FillDatabaseInformation(database)
            Else
                ok = False
            End If
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        Finally
            ' restore cursor
            Me.Cursor = tmpCursor
        End Try

        Return ok
    End Function

    ''' <summary>
    ''' Called by SMO as the backup advances. Each control's Refresh repaints it at once instead of
    ''' waiting for the message loop.
    ''' </summary>
    Private Sub Backup_PercentComplete(ByVal sender As Object, ByVal e As Microsoft.SqlServer.Management.Smo.PercentCompleteEventArgs)
        Dim percent As Integer = e.Percent
        Me.pgbBackup.Value = percent
        Me.pgbBackup.Refresh()
        Me.lblBackupPercent.Text = String.Format("{0} %", percent)
        Me.lblBackupPercent.Refresh()
    End Sub

    ''' <summary>
    ''' Reports server messages raised during a manual backup. A VB Case does not fall through, so
    ''' 944, 951 and 4035 have empty branches and are neither traced nor shown. Every other number
    ''' is traced. Listed numbers, and unlisted ones above severity 10, are shown in an error box.
    ''' </summary>
    Private Sub Backup_Information(ByVal sender As Object, ByVal e As ServerMessageEventArgs)
        Dim sqlError As Microsoft.Data.SqlClient.SqlError = e.Error
        ' One text, for example "Information: <server text> (3101)", is used for both the trace
        ' and the box.
        Dim message As String = String.Format("Information: {0} ({1})", sqlError.Message, sqlError.Number)

        Select Case sqlError.Number
            Case 913
                Trace.WriteLine(message)
                MessageBox.Show(Me, message, Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 927
                Trace.WriteLine(message)
                MessageBox.Show(Me, message, Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 944
            Case 951
            Case 3013
                Trace.WriteLine(message)
                MessageBox.Show(Me, message, Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 3101
                Trace.WriteLine(message)
                MessageBox.Show(Me, message, Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 3135
                Trace.WriteLine(message)
                MessageBox.Show(Me, message, Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 4035
            Case 4306
                Trace.WriteLine(message)
                MessageBox.Show(Me, message, Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case Else
                Trace.WriteLine(message)
                If sqlError.Class > 10 Then
                    MessageBox.Show(Me, message, Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Passes the current combo selection, or Nothing when nothing is selected, to the overload.
    ''' Errors are traced and rethrown so the caller's handler reports them.
    ''' </summary>
    Private Sub FillDatabaseInformation()
        Try
            If Me.cboDatabases.SelectedIndex <> -1 Then
                Dim database As Database = Me.cboDatabases.SelectedItem
                If Not database Is Nothing Then
                    FillDatabaseInformation(database)
                Else
                    FillDatabaseInformation(Nothing)
                End If
            Else
                FillDatabaseInformation(Nothing)
            End If
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the database list and reselects by SMO ID rather than position, because the reloaded
    ''' list may order items differently. If that ID is gone, the selection becomes -1. Nothing
    ''' happens when no database was selected, and on failure the old index is put back.
    ''' </summary>
    Private Sub Refresh_()
        ' save selected index
        Dim oldIndex As Integer = Me.cboDatabases.SelectedIndex
        Try
            If Me.cboDatabases.SelectedIndex <> -1 Then
                Dim database As Database = Me.cboDatabases.SelectedItem
                If Not database Is Nothing Then
                    ' Save selected id (if database is selected)
                    Dim id As Integer = database.ID

                    ' fill db combo box
                    FillDatabases()

                    ' select correct id
                    Dim index As Integer = IndexOfId(Me.cboDatabases, id)
                    ' This overrides the name-based selection that FillDatabases has just made.
                    If index <> -1 Then
                        Me.cboDatabases.SelectedIndex = index
                    Else
                        Me.cboDatabases.SelectedIndex = -1
                    End If
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            ' restore old index
            Me.cboDatabases.SelectedIndex = oldIndex
        Finally
            SetControls()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the database name into the shared login, or "" for Nothing, so later task and dialog
    ''' calls target the selection. It then builds the text one line at a time: the last backup and,
    ''' for a found task, its name, status, schedule, last run, last successful run and next run.
    ''' Each date is shown as short date and time, or as never when it has the default value. With
    ''' Nothing it calls Clear instead.
    ''' </summary>
    Private Sub FillDatabaseInformation(ByVal database As Database)
        ' change cursor to hourglass
        Dim tmpCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        Try
            ' name of selected database
            If Not database Is Nothing Then
                _bOpusDatabaseTool.LoginInfo.DatabaseName = database.Name
            Else
                _bOpusDatabaseTool.LoginInfo.DatabaseName = ""
            End If

            If Not database Is Nothing Then
                Dim parentServer As Microsoft.SqlServer.Management.Smo.Server = database.Parent
                Dim serverInformation As Information = parentServer.Information
                Dim nativeMode As Boolean = True

                Me.txtBackupInformation.Text = ""

                Dim lastBackupDate As Date = SmoFunctions.GetLastBackupDate(database)
                ' GetLastBackupDate's default Date value is shown as never.
                If lastBackupDate <> Nothing Then
                    Dim lastBackupDateStr As String = String.Format("{0} {1}", lastBackupDate.ToShortDateString(), lastBackupDate.ToShortTimeString())
                    Me.txtBackupInformation.Text &= String.Format("{0}: {1}{2}", My.Resources.resLastBackup, lastBackupDateStr, vbCrLf)
                Else
                    Me.txtBackupInformation.Text &= String.Format("{0}: {1}{2}", My.Resources.resLastBackup, My.Resources.resNever, vbCrLf)
                End If

                Try
                    ' A lookup failure is only traced, which leaves _scheduledTask as it was
                    ' before this call.
                    _scheduledTask = GetScheduledTask(database)
                Catch ex As Exception
                    Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
                End Try

                If Not _scheduledTask Is Nothing Then
                    Me.txtBackupInformation.Text &= String.Format("{0}: '{1}'{2}", My.Resources.resTaskName, _scheduledTask.Name, vbCrLf)

                    Me.txtBackupInformation.Text &= String.Format("{0}: {1}{2}", My.Resources.resStatus, DBFunctions.GetTaskStatusString(_scheduledTask.Status), vbCrLf)

                    Dim scheduledString As String = ""
                    ' A task without a trigger shows the none text as its schedule.
                    If Not _scheduledTask.Trigger Is Nothing Then
                        scheduledString = DBFunctions.GetTriggerString(_scheduledTask.Trigger, False)
                    Else
                        scheduledString = My.Resources.resNone_
                    End If
                    Me.txtBackupInformation.Text &= String.Format("{0}: {1}{2}", My.Resources.resScheduled, scheduledString, vbCrLf)

                    Dim lastDate As String = ""
                    If _scheduledTask.LastRunTime <> Nothing Then
                        lastDate = String.Format("{0} {1}", _scheduledTask.LastRunTime.ToShortDateString(), _scheduledTask.LastRunTime.ToShortTimeString())
                    Else
                        lastDate = My.Resources.resNever
                    End If
                    Me.txtBackupInformation.Text &= String.Format("{0}: {1}{2}", My.Resources.resLastScheduledBackup, lastDate, vbCrLf)

                    lastDate = ""
                    If _scheduledTask.LastSuccessfulRuntime <> Nothing Then
                        lastDate = String.Format("{0} {1}", _scheduledTask.LastSuccessfulRuntime.ToShortDateString(), _scheduledTask.LastSuccessfulRuntime.ToShortTimeString())
                    Else
                        lastDate = My.Resources.resNever
                    End If
                    Me.txtBackupInformation.Text &= String.Format("{0}: {1}{2}", My.Resources.resLastSuccesfulScheduledBackup, lastDate, vbCrLf)

                    lastDate = ""
                    If _scheduledTask.NextRunTime <> Nothing Then
                        lastDate = String.Format("{0} {1}", _scheduledTask.NextRunTime.ToShortDateString(), _scheduledTask.NextRunTime.ToShortTimeString())
                    Else
                        lastDate = My.Resources.resNever
                    End If
                    Me.txtBackupInformation.Text &= String.Format("{0}: {1}{2}", My.Resources.resNextScheduledBackup, lastDate, vbCrLf)
                Else
                    Me.txtBackupInformation.Text &= String.Format("{0}: {1}{2}", My.Resources.resTaskName, My.Resources.resNone_, vbCrLf)
                End If

            Else
                ' Dropping the task lets SetControls in Finally enable New and disable Edit and
                ' Delete.
                Me.Clear()
            End If
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        Finally
            SetControls()
            ' restore cursor
            Me.Cursor = tmpCursor
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the task by the fixed name "&lt;database name&gt;_Backup", for example
    ''' "Sales_Backup", and returns Nothing for a Nothing database. CreateScheduledTask uses the
    ''' same name, so both address one task per database.
    ''' </summary>
    Private Function GetScheduledTask(ByVal database As Database) As OPUS.Data.DBTool.ScheduledTask
        Dim scheduledTask As OPUS.Data.DBTool.ScheduledTask = Nothing

        If Not database Is Nothing Then
            Dim taskName As String = database.Name & "_Backup"
            scheduledTask = TaskFunctions.GetScheduledTask(_bOpusDatabaseTool.LoginInfo, taskName)
        Else
            scheduledTask = Nothing
        End If

        Return scheduledTask
    End Function

    ''' <summary>
    ''' Creates the task under the same "&lt;database name&gt;_Backup" name that GetScheduledTask
    ''' looks for.
    ''' </summary>
    Private Function CreateScheduledTask(ByVal database As Database) As OPUS.Data.DBTool.ScheduledTask
        Dim scheduledTask As OPUS.Data.DBTool.ScheduledTask = Nothing

        If Not database Is Nothing Then
            Dim taskName As String = database.Name & "_Backup"
            scheduledTask = TaskFunctions.CreateScheduledTask(_bOpusDatabaseTool.LoginInfo, taskName)
        Else
            scheduledTask = Nothing
        End If

        Return scheduledTask
    End Function

    ''' <summary>
    ''' Scans the items in order and returns the position of the first one with the given ID, or -1
    ''' when none matches. Every item must be an SMO Database, or the For Each cast throws.
    ''' </summary>
    Private Shared Function IndexOfId(ByVal cbo As ComboBox, ByVal id As Integer) As Integer
        Dim index As Integer = -1
        Dim i As Integer = 0

        For Each database As Database In cbo.Items
            If database.ID = id Then
                index = i
                Exit For
            End If
            i += 1
        Next

        Return index
    End Function

    ''' <summary>
    ''' Same scan by exact name. An empty name matches only an item whose name is empty.
    ''' </summary>
    Private Shared Function IndexOfName(ByVal cbo As ComboBox, ByVal name As String) As Integer
        Dim index As Integer = -1
        Dim i As Integer = 0

        For Each database As Database In cbo.Items
            If database.Name = name Then
                index = i
                Exit For
            End If
            i += 1
        Next

        Return index
    End Function

    ''' <summary>
    ''' Sets controls from whether a task is loaded and whether the selected database has a last
    ''' backup date. With a task, New is off, Edit and Delete are on, and Smart is enabled and
    ''' checked. Without one, Smart is disabled and Full database checked. Log is enabled only when
    ''' the database has a last backup date, in line with the check in BackupDatabase. The option
    ''' checks are reset on every call, so the user's choice is replaced after each action.
    ''' </summary>
    Private Sub SetControls()
        Dim haveTask As Boolean = Not _scheduledTask Is Nothing
        Dim haveDatabase As Boolean = False
        Dim haveLastBackupDate As Boolean = False
        Dim database As Database = Nothing

        If Me.cboDatabases.SelectedIndex <> -1 Then
            database = Me.cboDatabases.SelectedItem
            If Not database Is Nothing Then
                haveDatabase = True
                haveLastBackupDate = database.LastBackupDate <> Nothing
            Else
                haveDatabase = False
                haveLastBackupDate = False
            End If
        Else
            haveDatabase = False
            haveLastBackupDate = False
        End If

        Me.cmdNew.Enabled = Not haveTask
        Me.cmdDelete.Enabled = haveTask
        Me.cmdEdit.Enabled = haveTask

        Me.cmdBackup.Enabled = haveDatabase

        Me.optLog.Enabled = haveLastBackupDate
        Me.optSmart.Enabled = haveTask
        If haveTask Then
            Me.optSmart.Checked = True
        Else
            Me.optFullDatabase.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Sets all captions from resources. The Backup button's caption and tooltip both come from the
    ''' one cmdBackup_Text resource, through GetLeftText and GetRightText. An exception is only
    ''' traced and stops at the failing line, so later controls keep their designer texts.
    ''' </summary>
    Public Overrides Sub Translate()
        Try
            Me.Text = My.Resources.resBackupDatabase
            Me.lblDatabase.Text = My.Resources.lblDatabase_Text & ":"
            Me.lblBackupInformation.Text = My.Resources.lblBackupInformation_Text & ":"
            Me.grpManualBackupType.Text = My.Resources.grpManualBackupType_Text
            Me.optSmart.Text = My.Resources.resSmart
            Me.optFullDatabase.Text = My.Resources.resFullDatabase
            Me.optLog.Text = My.Resources.resLog
            Me.cmdBackup.Text = OPUS.General.Functions.GetLeftText(My.Resources.cmdBackup_Text)
            Me.toolTip.SetToolTip(Me.cmdBackup, OPUS.General.Functions.GetRightText(My.Resources.cmdBackup_Text))
            Me.toolTip.SetToolTip(Me.cmdNew, My.Resources.cmdNew_Text)
            Me.toolTip.SetToolTip(Me.cmdDelete, My.Resources.cmdDelete_Text)
            Me.toolTip.SetToolTip(Me.cmdEdit, My.Resources.cmdEdit_Text)
            Me.cmdClose.Text = My.Resources.cmdClose_Text
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Runs one scheduled-task cycle by hand for the selected database. It loads the task and, only
    ''' when TimeToRun returns True, marks the start, runs a smart backup, records the result and
    ''' saves the task. With no task, or when TimeToRun returns False, nothing happens and no
    ''' message is shown. Errors outside the backup go to the base class HandleError.
    ''' </summary>
    Private Sub cmdSimulate_service_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSimulate_service.Click
        Dim tmpCursor As Cursor = Me.Cursor
        Try
            Dim message As String = ""
            Dim database As Database = Nothing

            If Me.cboDatabases.SelectedIndex <> -1 Then
                ' change cursor to hourglass
                Me.Cursor = Cursors.WaitCursor

                database = Me.cboDatabases.SelectedItem
                If Not database Is Nothing Then
                    ' Fetched fresh as a local object. BackupDatabase works with the
                    ' _scheduledTask field, while the start, result and save use this local
                    ' object.
                    Dim scheduledTask As ScheduledTask = GetScheduledTask(database)
                    If Not scheduledTask Is Nothing Then
                        If scheduledTask.TimeToRun() Then
                            scheduledTask.StartBackup()
                            Try
                                ' The run is recorded as failed when BackupDatabase throws or
                                ' returns False.
                                scheduledTask.FinishedBackup(BackupDatabase(database, SmoFunctions.BackupType.Smart))
                            Catch ex As Exception
                                scheduledTask.FinishedBackup(False)
                            End Try
                            ' Saved whether the backup succeeded or not, so a failed run is stored
                            ' as well.
                            TaskFunctions.SetScheduledTask(_bOpusDatabaseTool.LoginInfo, scheduledTask)
                        End If
                    End If
                End If
                Me.Cursor = tmpCursor
            Else
                UserMessage.ShowWarning(Me, My.Resources.resNoSelectedDatabase)
                Me.Refresh()
            End If
            ' Runs after the backup has reloaded _scheduledTask, so the buttons match the stored
            ' task.
            SetControls()
        Catch ex As Exception
            Me.Cursor = tmpCursor
            MyBase.HandleError(ex)
        End Try
    End Sub

End Class
