' Gives the user interface one object for SQL Server administration: creating, copying, attaching
' and detaching databases, removing backup jobs, storing default data folders, and forwarding
' checks and queries to a DBOpusDatabaseTool helper. Most methods open a short-lived connection
' with MakeConnection (to master, msdb or the target database), hand it to the helper or to
' SmoFunctions, and close it with KillConnection. MakeConnection writes the requested database
' into the shared _loginInfo, so the database most recently connected to stays set there for later
' calls. CreateDatabase is the main flow: it refuses an existing name, then builds the database
' from script files, clones another database through detach, copy and reattach, or attaches copied
' files, and finally stamps the database-use type into Opus databases.
Imports Microsoft.SqlServer.Management.Smo
Imports OPUS.DataAccess
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports OPUS.General
Imports OPUS.UI.General
Imports OPUS.BusinessLogic

''' <summary>
''' Business class, used by the UI
''' </summary>
Public Class BOpusDatabaseTool

    ''' <summary>
    ''' Selects which physical file GetFileName asks the helper for: the data file or the log file
    ''' of a database.
    ''' </summary>
    Public Enum FileType
        None
        Data
        Log
    End Enum
    Public Enum BackupType
        None
        Data
        Log
    End Enum
#Region "Enums"
    Public Enum DBSqlType
        None
        Access
        SQLServer
    End Enum
    ''' <summary>
    ''' Chooses the branch taken in CreateDatabase; None matches no Case, so CreateDatabase then
    ''' returns DBCreateResult.None.
    ''' </summary>
    Public Enum DBSourceType
        None
        Empty
        Database
        File
    End Enum
    ''' <summary>
    ''' In CreateDatabase, OpusLab and Kassadagbok pick their own script files, any other value uses
    ''' the generic CreateDatabase.txt script, and only Opus triggers the TypeOfDBUse update after a
    ''' successful create.
    ''' </summary>
    Public Enum DataBaseType
        None
        Opus
        Kassadagbok
        OpusLab
    End Enum
    ''' <summary>
    ''' None is what CreateDatabase returns when no branch set an outcome, for example a Database
    ''' source with an empty source name or a failed detach.
    ''' </summary>
    Public Enum DBCreateResult
        None
        Succeeded
        AlreadyExists
        Failed
    End Enum
#End Region
    ''' <summary>
    ''' Created in the public constructor; every delegating method below calls through this
    ''' instance.
    ''' </summary>
    Private WithEvents _dbOpusDatabaseTool As DBOpusDatabaseTool = Nothing
    ''' <summary>
    ''' Instance built in the public constructor from the caller's LoginInfo; the login properties
    ''' read and write it, and MakeConnection overwrites its DataBase before each connection.
    ''' </summary>
    Private _loginInfo As LoginInfo = Nothing
    ''' <summary>
    ''' These seven schedule fields are only stored and returned by their properties; no method in
    ''' this class reads them.
    ''' </summary>
    Private _intType As Integer
    Private _intInterval As Integer
    Private _intSubDayType As Integer
    Private _intSubDayInterval As Integer
    Private _strStartTime As String
    Private _strEndTime As String
    Private _strScheduleName As String

#Region "Properties"
    Public ReadOnly Property LoginInfo() As LoginInfo
        Get
            Return _loginInfo
        End Get
    End Property

    ''' <summary>
    ''' ServerInstanceName, DatabaseName, Username, Password and WindowsLogin all pass straight
    ''' through to the LoginInfo instance held in _loginInfo, not to the object given to the
    ''' constructor.
    ''' </summary>
    Public Property ServerInstanceName() As String
        Get
            Return _loginInfo.ServerInstanceName
        End Get
        Set(ByVal value As String)
            _loginInfo.ServerInstanceName = value
        End Set
    End Property

    Public Property DatabaseName() As String
        Get
            Return _loginInfo.DatabaseName
        End Get
        Set(ByVal value As String)
            _loginInfo.DatabaseName = value
        End Set
    End Property

    Public Property Username() As String
        Get
            Return _loginInfo.DbUserName
        End Get
        Set(ByVal value As String)
            _loginInfo.DbUserName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _loginInfo.DbPassword
        End Get
        Set(ByVal value As String)
            _loginInfo.DbPassword = value
        End Set
    End Property

    Public Property WindowsLogin() As Boolean
        Get
            Return _loginInfo.IntegratedSecurity
        End Get
        Set(ByVal value As Boolean)
            _loginInfo.IntegratedSecurity = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given with no range check; the meaning of the integer is left to whoever reads it.
    ''' </summary>
    Public Property intType() As Integer
        Get
            Return _intType
        End Get
        Set(ByVal value As Integer)
            _intType = value
        End Set
    End Property

    Public Property Interval() As Integer
        Get
            Return _intInterval
        End Get
        Set(ByVal value As Integer)
            _intInterval = value
        End Set
    End Property

    Public Property SubDayType() As Integer
        Get
            Return _intSubDayType
        End Get
        Set(ByVal value As Integer)
            _intSubDayType = value
        End Set
    End Property

    Public Property SubDayInterval() As Integer
        Get
            Return _intSubDayInterval
        End Get
        Set(ByVal value As Integer)
            _intSubDayInterval = value
        End Set
    End Property

    Public Property StartTime() As String
        Get
            Return _strStartTime
        End Get
        Set(ByVal value As String)
            _strStartTime = value
        End Set
    End Property

    Public Property EndTime() As String
        Get
            Return _strEndTime
        End Get
        Set(ByVal value As String)
            _strEndTime = value
        End Set
    End Property

    Public Property ScheduleName() As String
        Get
            Return _strScheduleName
        End Get
        Set(ByVal value As String)
            _strScheduleName = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Hidden and throwing so that an instance cannot exist without login information.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        Throw New NotSupportedException()
    End Sub

    ''' <summary>
    ''' Sets up both the helper and the login data, so every later call can assume neither field is
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal loginInfo As LoginInfo)
        MyBase.New()
        _dbOpusDatabaseTool = New DBOpusDatabaseTool()
        _loginInfo = New LoginInfo(loginInfo)
    End Sub

#Region "Private methods"
    ' Method/Function to create connection
    Private Function MakeConnection(ByRef sqlConnection As SqlConnection, ByVal databaseName As String, ByVal openConnection As Boolean) As Boolean
        ' Whenever this function returns, the result is True; any failure sets the ByRef
        ' connection to Nothing and rethrows, so callers see an exception rather than False.
        Dim result As Boolean = False
        Try
            sqlConnection = New SqlConnection()
            ' The assignment persists in _loginInfo, so after a call with "master" any later
            ' connection string from _loginInfo points at master until another call changes it.
            If Not _loginInfo.DataBase = databaseName Then
                _loginInfo.DataBase = databaseName
            End If
            sqlConnection.ConnectionString = _loginInfo.ConnectionStringClassic
            If sqlConnection.State <> ConnectionState.Closed Then
                sqlConnection.Close()
            End If
            ' With openConnection False the caller gets a configured but unopened connection.
            If openConnection Then sqlConnection.Open()
            result = True
        Catch ex As System.Exception
            sqlConnection = Nothing
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return result
    End Function
    ' Method/Function to kill connection
    Private Sub KillConnection(ByRef sqlConnection As SqlConnection)
        ' Passing Nothing is a no-op; otherwise the connection is closed only if it is open, and
        ' the caller's variable is cleared through ByRef so it cannot be reused.
        Try
            If (Not (sqlConnection) Is Nothing) Then
                If sqlConnection.State = ConnectionState.Open Then
                    sqlConnection.Close()
                End If
                sqlConnection = Nothing
            End If
        Catch ex As System.Exception
            sqlConnection = Nothing
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
    End Sub
#End Region

#Region "Public Methods & Functions"
    ''' <summary>
    ''' Only server and credentials are replaced; the database name in _loginInfo is left as it was.
    ''' </summary>
    Public Sub SetLogin(ByVal serverInstanceName As String, ByVal username As String, ByVal password As String, ByVal windowsLogin As Boolean)
        Me.ServerInstanceName = serverInstanceName
        Me.Username = username
        Me.Password = password
        Me.WindowsLogin = windowsLogin
    End Sub

    Public Function GetDatabases(ByRef databaseList As List(Of [Database])) As Boolean
        ' Default listing leaves out offline databases, master and the other system databases.
        Return GetDatabases(databaseList, False, False, False)
    End Function

    Public Function GetDatabases(ByRef databaseList As List(Of [Database]), ByVal includeOfflineDatabases As Boolean, ByVal includeMasterDatabase As Boolean, ByVal includeSystemDatabases As Boolean) As Boolean
        ' Either returns True with databaseList replaced by the SmoFunctions result, or rethrows
        ' after tracing; False is never returned.
        Dim result As Boolean = False
        Try
            databaseList = SmoFunctions.GetDatabases(_loginInfo, includeOfflineDatabases, includeMasterDatabase, includeSystemDatabases)
            result = True
        Catch ex As System.Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            result = False
            Throw
        End Try
        Return result
    End Function
    Public Overloads Function ChangePassword(ByVal username As String, ByVal oldPassword As String, ByVal newPassword As String) As Boolean
        Return _dbOpusDatabaseTool.ChangePassword(username, oldPassword, newPassword)
    End Function
    Public Function GetEvlevanDatabasePath() As String
        ' Uses the Visual Basic application settings store under application "OpusDatabaseTool",
        ' section "DatabaseEvlevan"; the fixed folder is returned only when nothing has been saved
        ' yet.
        Return GetSetting("OpusDatabaseTool", "DatabaseEvlevan", "DatabaseEvlevanPath", "C:\OpusData\Data")
    End Function
    ''' <summary>
    ''' Same setting, but the caller's path, trimmed, is the fallback; Trim on a Nothing path raises
    ''' NullReferenceException.
    ''' </summary>
    Public Function GetEvlevanDatabasePath(ByVal path As String) As String
        Return GetSetting("OpusDatabaseTool", "DatabaseEvlevan", "DatabaseEvlevanPath", path.Trim())
    End Function
    Public Sub SaveEvlevanDatabasePath(ByVal path As String)
        ' Stored trimmed, under the key that GetEvlevanDatabasePath reads.
        SaveSetting("OpusDatabaseTool", "DatabaseEvlevan", "DatabaseEvlevanPath", path.Trim())
    End Sub
    Public Function GetOpusLabDatabasePath() As String
        ' Same pattern as the Evlevan path, kept in its own "DatabaseOpusLab" section so the two
        ' defaults are stored apart.
        Return GetSetting("OpusDatabaseTool", "DatabaseOpusLab", "DatabaseOpusLabPath", "C:\OpusData\Data")
    End Function
    Public Function GetOpusLabDatabasePath(ByVal path As String) As String
        Return GetSetting("OpusDatabaseTool", "DatabaseOpusLab", "DatabaseOpusLabPath", path.Trim())
    End Function
    Public Sub SaveOpusLabDatabasePath(ByVal path As String)
        SaveSetting("OpusDatabaseTool", "DatabaseOpusLab", "DatabaseOpusLabPath", path.Trim())
    End Sub
    ' Method/Function to get collations
    Public Function GetCollations(ByRef strCollations As String(), ByRef strDefaultCollation As String) As Boolean
        Return _dbOpusDatabaseTool.GetCollations(strCollations, strDefaultCollation)
    End Function
    Public Function DetachDatabase(ByVal databaseName As String) As Boolean
        ' Unlike most methods here, exceptions are traced and swallowed, so any failure, including
        ' a missing database, comes back as False.
        Dim result As Boolean = False
        Try
            Dim sqlConnection As SqlConnection = Nothing
            Dim strSql As String = ""
            Dim datasource As String = ""
            Dim Connections As Short = 0
            ' The lookup and detach go through SmoFunctions with _loginInfo, not through this
            ' connection; opening it checks that the server is reachable and sets _loginInfo's
            ' database to master first.
            If MakeConnection(sqlConnection, "master", True) Then
                Dim [Database] As [Database] = SmoFunctions.FindDatabase(_loginInfo, databaseName)
                If Not [Database] Is Nothing Then
                    result = SmoFunctions.DetachDatabase([Database])
                Else
                    result = False
                End If
                KillConnection(sqlConnection)
            End If
        Catch ex As System.Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Copy files
    ''' </summary>
    Public Function CopyFiles(ByVal strSourceFile As String, ByVal strSourceLogFile As String, ByVal targetFile As String, ByVal strTargetLogFile As String) As String
        ' Target folders for both files are created before copying; the data file is copied before
        ' the log file, so a failure on the log copy leaves the data copy in place.
        Dim result As String = ""
        Try
            DatabaseTool.CreateFolders(targetFile)
            DatabaseTool.CreateFolders(strTargetLogFile)
            FileCopy(strSourceFile, targetFile)
            FileCopy(strSourceLogFile, strTargetLogFile)
            ' An empty string means both copies finished; errors are rethrown, not returned as
            ' text.
            result = ""
        Catch ex As System.Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return result
    End Function
    Public Function AttachDB(ByVal databaseName As String, ByVal dataPath As String, ByVal logPath As String) As Boolean
        ' The database is attached through SmoFunctions, then its recovery model is changed over
        ' the master connection, so both steps need the server login in _loginInfo.
        Dim result As Boolean = False
        Dim sqlConnection As SqlConnection = Nothing
        Try
            If MakeConnection(sqlConnection, "master", True) Then
                Dim [Database] As [Database] = Nothing
                [Database] = SmoFunctions.AttachDatabase(_loginInfo, databaseName, dataPath, logPath)
                If Not [Database] Is Nothing Then
                    Dim sqlcmd As String = ""
                    'on windows 7 we need to set recovery full, the recovery model is set to 'Simple'
                    sqlcmd = String.Format("alter database [{0}] set RECOVERY FULL", Replace(databaseName, "]", "]]"))
                    Me._dbOpusDatabaseTool.Execute(sqlConnection, sqlcmd)
                    result = True
                Else
                    result = False
                End If
                KillConnection(sqlConnection)
            End If
        Catch ex As System.Exception
            ' On failure the connection is closed before rethrowing, so an attach error does not
            ' leave a master connection open.
            KillConnection(sqlConnection)
            sqlConnection = Nothing
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return result
    End Function
    Private Function DatabaseExist(ByRef databaseName As String) As Boolean
        ' Checks by name against master.dbo.sysdatabases; the ByRef parameter is only read, and
        ' errors are rethrown after tracing.
        Dim result As Boolean = False
        Dim sqlConnection As SqlConnection = Nothing
        Try
            Dim sqlcmdDoestExist As String = ""
            If MakeConnection(sqlConnection, "master", True) Then
                ' The name is placed in a string literal, so single quotes are doubled: O'Brien
                ' becomes 'O''Brien'.
                sqlcmdDoestExist = "select [name] from master.dbo.sysdatabases where [name] = '" & Replace(databaseName, "'", "''") & "'"
                result = _dbOpusDatabaseTool.DoDatabaseExist(sqlConnection, sqlcmdDoestExist)
                KillConnection(sqlConnection)
            End If
        Catch ex As System.Exception
            sqlConnection = Nothing
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return result
    End Function
#Region "Backup jobs"
    Public Structure BackupScheduleItem
        Public id As Integer
        Public name As String
        Public type As String
        Public scheduled As String
    End Structure
    Public Function DeleteBackupSchedule(ByVal databaseName As String) As Boolean
        ' To delete any Maintenance jobs associated with the database
        Dim result As Boolean = False
        Try
            Dim sqlConnection As SqlConnection = Nothing
            Dim strSqldeletejobschedule As String = ""
            Dim strSqldeletejob As String = ""
            Dim strSqldeletejobsteps As String = ""
            Dim strSqlDeviceQuery As String = ""
            sqlConnection = New SqlConnection()
            sqlConnection.ConnectionString = _loginInfo.GetConnectionString("msdb")
            If sqlConnection.State <> ConnectionState.Closed Then
                sqlConnection.Close()
            End If
            sqlConnection.Open()
            If sqlConnection.State = ConnectionState.Open Then
                ' The schedule and job deletes find their job ids through sysjobsteps rows for
                ' this database, so the job steps must be deleted last; deleting them first would
                ' leave both subqueries matching nothing.
                strSqldeletejobschedule = "delete from msdb.dbo.sysjobschedules " & vbCrLf
                strSqldeletejobschedule = strSqldeletejobschedule & "where job_id in " & vbCrLf
                strSqldeletejobschedule = strSqldeletejobschedule & "(select ST.job_id from msdb.dbo.sysjobsteps as ST " & vbCrLf
                strSqldeletejobschedule = strSqldeletejobschedule & String.Format("where ST.[database_name] = '{0}')", Replace(databaseName, "'", "''")) & vbCrLf
                strSqldeletejob = "delete from msdb.dbo.sysjobs " & vbCrLf
                strSqldeletejob += "where job_id in " & vbCrLf
                strSqldeletejob += "(select ST.job_id from msdb.dbo.sysjobsteps as ST" & vbCrLf
                strSqldeletejob += String.Format("where ST.[database_name] = '{0}')", Replace(databaseName, "'", "''")) & vbCrLf
                strSqldeletejobsteps = "delete from msdb.dbo.sysjobsteps" & vbCrLf
                strSqldeletejobsteps = strSqldeletejobsteps & String.Format("where [database_name] = '{0}'", Replace(databaseName, "'", "''")) & vbCrLf
                ' Drops the two backup devices named after the database, each only if it exists:
                ' for database "Kassa" these are Kassa_BackupA and Kassa_BackupB.
                strSqlDeviceQuery = ""
                strSqlDeviceQuery = strSqlDeviceQuery & "if (exists" & vbCrLf
                strSqlDeviceQuery = strSqlDeviceQuery & "(select SD.[name] as device_name from master.dbo.sysdevices as SD" & vbCrLf
                ' The device name appears twice with two quoting rules: single quotes doubled
                ' inside the string literal, and "]" doubled inside the bracketed name for
                ' sp_dropdevice.
                strSqlDeviceQuery = strSqlDeviceQuery & String.Format("where SD.[name] = '{0}_BackupA'))", Replace(databaseName, "'", "''")) & vbCrLf
                strSqlDeviceQuery = strSqlDeviceQuery & "begin" & vbCrLf
                strSqlDeviceQuery = strSqlDeviceQuery & String.Format("exec sp_dropdevice [{0}_BackupA]", Replace(databaseName, "]", "]]")) & vbCrLf
                strSqlDeviceQuery = strSqlDeviceQuery & "end" & vbCrLf
                strSqlDeviceQuery = strSqlDeviceQuery & "if (exists" & vbCrLf
                strSqlDeviceQuery = strSqlDeviceQuery & "(select SD.[name] as device_name from master.dbo.sysdevices as SD" & vbCrLf
                strSqlDeviceQuery = strSqlDeviceQuery & String.Format("where SD.[name] = '{0}_BackupB'))", Replace(databaseName, "'", "''")) & vbCrLf
                strSqlDeviceQuery = strSqlDeviceQuery & "begin" & vbCrLf
                strSqlDeviceQuery = strSqlDeviceQuery & String.Format("exec sp_dropdevice [{0}_BackupB]", Replace(databaseName, "]", "]]")) & vbCrLf
                strSqlDeviceQuery = strSqlDeviceQuery & "end" & vbCrLf
                ' Each statement runs only if the previous one returned True, so the first failure
                ' stops the chain and its False is returned.
                result = _dbOpusDatabaseTool.Execute(sqlConnection, strSqldeletejobschedule)
                If result Then
                    result = _dbOpusDatabaseTool.Execute(sqlConnection, strSqldeletejob)
                    If result Then
                        result = _dbOpusDatabaseTool.Execute(sqlConnection, strSqldeletejobsteps)
                        If result Then result = _dbOpusDatabaseTool.Execute(sqlConnection, strSqlDeviceQuery)
                    End If
                End If
                KillConnection(sqlConnection)
            End If
        Catch ex As System.Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return result
    End Function
    Public Overloads Function DeleteJob(ByVal jobID As Guid, ByVal jobName As String) As Boolean
        ' There is no Try here, so an exception from MakeConnection reaches the caller unhandled.
        Dim result As Boolean
        result = False
        Dim sqlConnection As SqlConnection = Nothing
        Dim strSqldeletejobschedule As String = ""
        Dim strSqldeletejobsteps As String = ""
        Dim strSqldeletejob As String = ""
        Dim strSqlDeviceQuery As String = ""
        ' jobName serves both as the schedule name and, below, as the backup device name, so this
        ' only fits jobs whose schedule and device share the job's name.
        strSqldeletejobschedule = "sp_delete_jobschedule @job_id = '" & jobID.ToString() & "', @name = '" & Replace(jobName, "'", "''") & "'"
        ' Only step 1 is deleted; the job's other steps, if any, are left to sp_delete_job.
        strSqldeletejobsteps = "sp_delete_jobstep @job_id = '" & jobID.ToString() & "', @step_ID = 1"
        strSqldeletejob = "sp_delete_job @job_id = '" & jobID.ToString() & "'"
        strSqlDeviceQuery = "sp_dropdevice [" & Replace(jobName, "]", "]]") & "]"
        If MakeConnection(sqlConnection, "msdb", True) Then
            ' Order is schedule, step, job, device; each runs only after the previous Execute
            ' returned True.
            result = _dbOpusDatabaseTool.Execute(sqlConnection, strSqldeletejobschedule)
            If result Then
                result = _dbOpusDatabaseTool.Execute(sqlConnection, strSqldeletejobsteps)
                If result Then
                    result = _dbOpusDatabaseTool.Execute(sqlConnection, strSqldeletejob)
                    If result Then
                        result = _dbOpusDatabaseTool.Execute(sqlConnection, strSqlDeviceQuery)
                    End If
                End If
            End If
            KillConnection(sqlConnection)

        End If
        Return result
    End Function

    Private Function GetBackupPath() As String
        'CHECK BACKUP PATH
        Return DatabaseTool.GetDefaultBackupPath()
    End Function
#End Region

    ' Method/Function to create database
#Region "Create Database"
    Public Function GetFileName(ByVal fileType As FileType, ByVal databaseName As String) As String
        ' Connects to master and lets the helper resolve the physical path of the requested file
        ' type for databaseName.
        Dim result As String = ""
        Dim sqlConnection As SqlConnection = Nothing
        If MakeConnection(sqlConnection, "master", True) Then
            result = Me._dbOpusDatabaseTool.GetFileName(sqlConnection, fileType, databaseName)
            KillConnection(sqlConnection)
        End If
        Return result
    End Function

    Public Function CreateDatabase(ByVal databaseType As DataBaseType, ByVal dbSourceType As DBSourceType, ByVal dbType As DBOpusDatabaseTool.DBType, ByVal strTargetDatabase As String, ByVal strTargetPath As String, ByVal strCollation As String, Optional ByVal strSourceDatabase As String = "", Optional ByVal strSourceFile As String = "", Optional ByVal strSourceLogFile As String = "") As DBCreateResult
        ' On Error GoTo sends any runtime error, including exceptions rethrown by the helpers
        ' called here, to eHandler at the end, which returns Failed.
        Dim result As DBCreateResult = DBCreateResult.None
        On Error GoTo eHandler
        Dim sqlConnection As SqlConnection = Nothing
        Dim sqlcmd As String = ""
        Dim strTargetFile As String = ""
        Dim blnIsDatabaseDetached As Boolean = False
        Dim strSqlDeviceQuery As String = ""
        Dim strTargetLogFile As String = ""
        Dim infoText As String = ""
        Dim strTxt As String = ""
        Dim i As Short = 0

        ' Check if database exist
        If DatabaseExist(strTargetDatabase) Then
            result = DBCreateResult.AlreadyExists
        Else
            Select Case dbSourceType
                Case DBSourceType.Empty
                    ' A False from CreateFolders on the target folder ends the Empty branch with
                    ' Failed.
                    If DatabaseTool.CreateFolders(strTargetPath) Then
                        If DataBaseType.OpusLab = databaseType Then
                            FileOpen(1, My.Application.Info.DirectoryPath() & "\CreateDatabaseOpusLab.txt", OpenMode.Input)
                            ' The create script is read with Input, which takes one delimited
                            ' field, while the table scripts further down are read line by line
                            ' with LineInput.
                            Input(1, sqlcmd)
                            FileClose(1)
                            ' Placeholders are replaced textually with no quoting; @path gains a
                            ' trailing backslash, so "C:\OpusData\Data" becomes
                            ' "C:\OpusData\Data\".
                            sqlcmd = sqlcmd.Replace("@databaseName", strTargetDatabase)
                            sqlcmd = sqlcmd.Replace("@path", strTargetPath & "\")
                            sqlcmd = sqlcmd.Replace("@strCollate", strCollation)
                            If MakeConnection(sqlConnection, "master", True) Then
                                Dim createDatabaseResult As DBOpusDatabaseTool.DBCreateDatabaseResult = DBOpusDatabaseTool.DBCreateDatabaseResult.None
                                createDatabaseResult = Me._dbOpusDatabaseTool.CreateDatabase(sqlConnection, sqlcmd)
                                ' AlreadyExists from the helper is accepted too, so the table
                                ' scripts still run against a database the helper reports as
                                ' present.
                                If (createDatabaseResult = DBOpusDatabaseTool.DBCreateDatabaseResult.Succeeded) Or (createDatabaseResult = DBOpusDatabaseTool.DBCreateDatabaseResult.AlreadyExists) Then
                                    ' Runs createopuslab1.txt then createopuslab2.txt; the first
                                    ' failure exits with Failed, and Succeeded needs both to pass.
                                    For i = 1 To 2
                                        FileOpen(1, My.Application.Info.DirectoryPath() & "\createopuslab" & i.ToString() & ".txt", OpenMode.Input)
                                        sqlcmd = ""

                                        While Not EOF(1)
                                            strTxt = LineInput(1)
                                            sqlcmd = sqlcmd & strTxt & vbCrLf
                                        End While
                                        FileClose(1)
                                        sqlcmd = sqlcmd.Replace("@databaseName", strTargetDatabase)
                                        Dim createOpusDatatablesResult As DBOpusDatabaseTool.DBCreateDatatablesResult = DBOpusDatabaseTool.DBCreateDatatablesResult.None
                                        createOpusDatatablesResult = Me._dbOpusDatabaseTool.CreateTables(sqlConnection, sqlcmd)
                                        If (createOpusDatatablesResult = DBOpusDatabaseTool.DBCreateDatatablesResult.Succeeded) Or (createOpusDatatablesResult = DBOpusDatabaseTool.DBCreateDatatablesResult.AlreadyExists) Then
                                            result = DBCreateResult.Succeeded
                                        Else
                                            result = DBCreateResult.Failed
                                            Exit For
                                        End If
                                    Next
                                Else
                                    result = DBCreateResult.Failed
                                End If
                                KillConnection(sqlConnection)
                            End If
                        ElseIf DataBaseType.Kassadagbok = databaseType Then
                            FileOpen(1, My.Application.Info.DirectoryPath() & "\CreateKassaDatabase.txt", OpenMode.Input)
                            Input(1, sqlcmd)
                            FileClose(1)
                            sqlcmd = sqlcmd.Replace("@databaseName", strTargetDatabase)
                            sqlcmd = sqlcmd.Replace("@path", strTargetPath & "\")
                            sqlcmd = sqlcmd.Replace("@strCollate", strCollation)
                            If MakeConnection(sqlConnection, "master", True) Then
                                Dim createDatabaseResult As DBOpusDatabaseTool.DBCreateDatabaseResult = DBOpusDatabaseTool.DBCreateDatabaseResult.None
                                createDatabaseResult = Me._dbOpusDatabaseTool.CreateDatabase(sqlConnection, sqlcmd)
                                If (createDatabaseResult = DBOpusDatabaseTool.DBCreateDatabaseResult.Succeeded) Or (createDatabaseResult = DBOpusDatabaseTool.DBCreateDatabaseResult.AlreadyExists) Then
                                    ' The loop runs once, for CreateKassaTables1.txt only.
                                    For i = 1 To 1
                                        FileOpen(1, My.Application.Info.DirectoryPath() & "\CreateKassaTables" & i.ToString() & ".txt", OpenMode.Input)
                                        sqlcmd = ""

                                        While Not EOF(1)
                                            strTxt = LineInput(1)
                                            sqlcmd = sqlcmd & strTxt & vbCrLf

                                        End While
                                        FileClose(1)
                                        sqlcmd = sqlcmd.Replace("@databaseName", strTargetDatabase)
                                        Dim createKassaDatatablesResult As DBOpusDatabaseTool.DBCreateDatatablesResult = DBOpusDatabaseTool.DBCreateDatatablesResult.None
                                        createKassaDatatablesResult = Me._dbOpusDatabaseTool.CreateTables(sqlConnection, sqlcmd)
                                        If (createKassaDatatablesResult = DBOpusDatabaseTool.DBCreateDatatablesResult.Succeeded) Or (createKassaDatatablesResult = DBOpusDatabaseTool.DBCreateDatatablesResult.AlreadyExists) Then
                                            result = DBCreateResult.Succeeded
                                        Else
                                            result = DBCreateResult.Failed
                                        End If
                                    Next
                                Else
                                    result = DBCreateResult.Failed
                                End If
                                KillConnection(sqlConnection)
                            End If
                        Else
                            ' The generic script must sit in the application folder; if it is
                            ' missing, message str304 is shown with the path and the result is
                            ' Failed.
                            Dim location As String = My.Application.Info.DirectoryPath() & "\CreateDatabase.txt"
                            If My.Computer.FileSystem.FileExists(location) Then
                                FileOpen(1, location, OpenMode.Input)
                                sqlcmd = ""

                                While Not EOF(1)
                                    strTxt = LineInput(1)
                                    sqlcmd = sqlcmd & strTxt & vbCrLf
                                End While
                                FileClose(1)
                                ' Each placeholder is required; only the first missing one sets
                                ' the message, since the later checks need result still None, and
                                ' any Failed here skips the connection entirely.
                                If sqlcmd.Contains("@databaseName") Then
                                    sqlcmd = sqlcmd.Replace("@databaseName", strTargetDatabase)
                                Else
                                    If result = DBCreateResult.None Then
                                        infoText = String.Format("String '{0}' does not exist in file '{1}'", "@databaseName", location)
                                        result = DBCreateResult.Failed
                                    End If
                                End If
                                If sqlcmd.Contains("@path") Then
                                    sqlcmd = sqlcmd.Replace("@path", strTargetPath & "\")
                                Else
                                    If result = DBCreateResult.None Then
                                        infoText = String.Format("String '{0}' does not exist in file '{1}'", "@path", location)
                                        result = DBCreateResult.Failed
                                    End If
                                End If
                                If sqlcmd.Contains("@strCollate") Then
                                    sqlcmd = sqlcmd.Replace("@strCollate", strCollation)
                                Else
                                    If result = DBCreateResult.None Then
                                        infoText = String.Format("String '{0}' does not exist in file '{1}'", "@strCollate", location)
                                        result = DBCreateResult.Failed
                                    End If
                                End If
                                If result = DBCreateResult.None Then
                                    If MakeConnection(sqlConnection, "master", True) Then
                                        Dim databaseCreateResult As DBOpusDatabaseTool.DBCreateDatabaseResult = DBOpusDatabaseTool.DBCreateDatabaseResult.None
                                        databaseCreateResult = Me._dbOpusDatabaseTool.CreateDatabase(sqlConnection, sqlcmd)
                                        If (databaseCreateResult = DBOpusDatabaseTool.DBCreateDatabaseResult.Succeeded) Or (databaseCreateResult = DBOpusDatabaseTool.DBCreateDatabaseResult.AlreadyExists) Then

                                            ' Table scripts CreateTables1.txt to CreateTables9.txt
                                            ' run in order; if, say, only the first eight exist, i
                                            ' = 9 shows str304 and the whole create is reported
                                            ' Failed although eight scripts ran.
                                            For i = 1 To 9
                                                Dim locationTmp As String = My.Application.Info.DirectoryPath() & "\CreateTables" & i.ToString() & ".txt"
                                                If My.Computer.FileSystem.FileExists(locationTmp) Then
                                                    FileOpen(1, locationTmp, OpenMode.Input)
                                                    sqlcmd = ""

                                                    While Not EOF(1)
                                                        strTxt = LineInput(1)
                                                        sqlcmd = sqlcmd & strTxt & vbCrLf
                                                    End While
                                                    FileClose(1)
                                                    If sqlcmd.Contains("@databaseName") Then
                                                        sqlcmd = sqlcmd.Replace("@databaseName", strTargetDatabase)
                                                    Else
                                                        If CreateDatabase = DBCreateResult.None Then
                                                            infoText = String.Format("String '{0}' does not exist in file '{1}'", "@databaseName", locationTmp)
                                                            result = DBCreateResult.Failed
                                                            Exit For
                                                        End If
                                                    End If
                                                    Dim databaseCreateDatatablesResult As DBOpusDatabaseTool.DBCreateDatatablesResult = DBOpusDatabaseTool.DBCreateDatatablesResult.None
                                                    ' The connection is opened on master, so the scripts
                                                    ' rely on the @databaseName substitution to reach
                                                    ' the new database.
                                                    databaseCreateDatatablesResult = Me._dbOpusDatabaseTool.CreateTables(sqlConnection, sqlcmd)
                                                    If (databaseCreateDatatablesResult = DBOpusDatabaseTool.DBCreateDatatablesResult.Succeeded) Or (databaseCreateDatatablesResult = DBOpusDatabaseTool.DBCreateDatatablesResult.AlreadyExists) Then
                                                        result = DBCreateResult.Succeeded
                                                    Else
                                                        result = DBCreateResult.Failed
                                                        Exit For
                                                    End If
                                                Else
                                                    infoText = My.Resources.str304 & vbCrLf & "(" & locationTmp & ")"
                                                    OPUS.UI.General.UserMessage.ShowError(infoText)
                                                    result = DBCreateResult.Failed
                                                    Exit For
                                                End If
                                            Next
                                        Else
                                            result = DBCreateResult.Failed
                                        End If
                                        KillConnection(sqlConnection)
                                    Else
                                        result = DBCreateResult.Failed
                                    End If
                                End If
                            Else
                                infoText = My.Resources.str304 & vbCrLf & "(" & location & ")"
                                OPUS.UI.General.UserMessage.ShowError(infoText)
                                result = DBCreateResult.Failed
                            End If
                        End If
                    Else
                        result = DBCreateResult.Failed
                    End If
                Case DBSourceType.Database
                    ' An empty source name skips the branch and the result stays None.
                    If Len(strSourceDatabase) > 0 Then
                        ' Source file paths are read while the source is still attached, since
                        ' GetFileName asks the server.
                        strSourceFile = GetFileName(FileType.Data, strSourceDatabase)
                        strSourceLogFile = GetFileName(FileType.Log, strSourceDatabase)
                        ' The target file name comes from _loginInfo.DatabaseName, not
                        ' strTargetDatabase: with path "D:\Data" and DatabaseName "OpusNew" the
                        ' files are D:\Data\OpusNew.mdf and D:\Data\OpusNew.ldf.
                        strTargetFile = strTargetPath & "\" & _loginInfo.DatabaseName & ".mdf"
                        strTargetLogFile = Replace(strTargetFile, ".mdf", ".ldf")
                        ' SQL Server keeps the files of an attached database locked, so the source
                        ' is detached before copying; the flag records that it must be reattached
                        ' whatever happens next.
                        If DetachDatabase(strSourceDatabase) Then
                            blnIsDatabaseDetached = True
                            infoText = CopyFiles(strSourceFile, strSourceLogFile, strTargetFile, strTargetLogFile)
                            If infoText = "" Then
                                ' The source is reattached first, which clears the flag, and only
                                ' then is the copy attached under the target name.
                                If AttachDB(strSourceDatabase, strSourceFile, strSourceLogFile) Then
                                    blnIsDatabaseDetached = False
                                    If AttachDB(strTargetDatabase, strTargetFile, strTargetLogFile) Then result = DBCreateResult.Succeeded
                                End If
                            Else
                                UserMessage.ShowInformation(infoText)
                            End If
                            ' Reattaches the source when the copy or its own reattach did not
                            ' succeed, so a failed clone does not leave the source detached.
                            If blnIsDatabaseDetached Then AttachDB(strSourceDatabase, strSourceFile, strSourceLogFile)
                        End If
                    End If
                Case DBSourceType.File
                    ' Attaches copies of the supplied files; the originals are not detached or
                    ' changed.
                    strTargetFile = strTargetPath & "\" & _loginInfo.DatabaseName & ".mdf"
                    strTargetLogFile = Replace(strTargetFile, ".mdf", ".ldf")
                    infoText = CopyFiles(strSourceFile, strSourceLogFile, strTargetFile, strTargetLogFile)
                    If infoText = "" Then
                        If AttachDB(strTargetDatabase, strTargetFile, strTargetLogFile) Then result = DBCreateResult.Succeeded
                    Else
                        UserMessage.ShowInformation(infoText)
                    End If
            End Select
        End If ' if Database Exist
        ' Opus databases get INI.TypeOfDBUse set to dbType's hash code, which for an enum is its
        ' numeric value; this connects to the new database, leaving it as the current database in
        ' _loginInfo.
        If result = DBCreateResult.Succeeded And databaseType = DataBaseType.Opus Then
            If MakeConnection(sqlConnection, strTargetDatabase, True) Then
                sqlcmd = "update INI set TypeOfDBUse = " & dbType.GetHashCode().ToString
                Me._dbOpusDatabaseTool.SetTypeOfDBUse(sqlConnection, sqlcmd)
                KillConnection(sqlConnection)
            End If
        End If
        ' Returns before the label so the normal path never runs the error handler.
        Return result
eHandler:
        result = DBCreateResult.Failed
        ' Error 53 is the Visual Basic file-not-found error and is reported with message str304;
        ' other errors are cleared and file 1 is closed under Resume Next, so a file that was not
        ' open cannot raise again inside the handler.
        If Err.Number = 53 Then
            UserMessage.ShowError(My.Resources.str304)
        Else
            Err.Clear()
            On Error Resume Next
            FileClose(1)
        End If
        ' Cleanup runs for every error: any open connection is closed and a detached source
        ' database is reattached.
        KillConnection(sqlConnection)
        If blnIsDatabaseDetached Then AttachDB(strSourceDatabase, strSourceFile, strSourceLogFile)
        Return result
    End Function
#End Region


    ' Method/Function to check db
    Public Sub CheckStatus(ByVal databaseName As String, ByVal strUsers As String)
        ' Opens a master connection and lets the helper check databaseName with the user text
        ' given; the connection is closed afterwards.
        Dim sqlConnection As SqlConnection = Nothing
        If MakeConnection(sqlConnection, "master", True) Then
            Me._dbOpusDatabaseTool.CheckStatus(sqlConnection, databaseName, strUsers)
            KillConnection(sqlConnection)
        End If
    End Sub

    ' Method/Function to initialize connection to server and database
    Public Sub InitializeConnection(ByVal databaseName As String, ByVal strUser As String, ByVal strPwd As String, ByVal strServer As String, Optional ByVal windowsLogin As Boolean = False)
        ' Hands the credentials straight to the helper; _loginInfo is not updated, so later
        ' MakeConnection calls still use the login set through the properties or SetLogin.
        Me._dbOpusDatabaseTool.InitializeConnection(databaseName, strUser, strPwd, strServer, windowsLogin)
    End Sub

    ' Method/Function to erase connection string
    Public Sub EraseConnection()
        Me._dbOpusDatabaseTool.EraseConnection()
    End Sub

    ' Method/Function to execute query that returns dataset
    Public Function ExecuteQuery(ByVal sqlCommandText As String, ByRef intRecords As Integer) As DataSet
        Return Me._dbOpusDatabaseTool.ExecuteQuery(sqlCommandText, intRecords)
    End Function
    ' Method/Function to execute query that returns dataset
    Public Function ExecuteQueryWithInfo(ByVal sqlCommandText As String, ByRef intRecords As Short) As DataSet
        Return Me._dbOpusDatabaseTool.ExecuteQueryWithInfo(sqlCommandText, intRecords)
    End Function



    ' Method/Function to set cost threshold for parallel query processing and max degree of parallelism
    Public Function BoostSQLServer(ByRef strValue As String, Optional ByVal bHigh As Boolean = False) As Integer
        ' bHigh defaults to False; strValue is passed ByRef so the helper can return text through
        ' it along with the integer result.
        Return Me._dbOpusDatabaseTool.BoostSQLServer(strValue, bHigh)
    End Function

    ''' <summary>
    ''' Reads the current setting through the helper, returning text in strValue and an integer
    ''' code.
    ''' </summary>
    Public Function GetCurrentBoostSQLServer(ByRef strValue As String) As Integer
        Return Me._dbOpusDatabaseTool.GetCurrentBoostSQLServer(strValue)
    End Function

    ' Method/Function to get blocking and dead-locking processes
    Public Sub CheckUsers(ByRef strUsers As String, Optional ByVal databaseName As String = "")
        ' An empty databaseName, the default, is passed on unchanged; the users found come back
        ' through strUsers.
        Me._dbOpusDatabaseTool.CheckUsers(strUsers, databaseName)
    End Sub

    ' Method/Function to get the service name
    Public Sub GetServiceName(ByRef strServiceName As String)
        Me._dbOpusDatabaseTool.GetServiceName(strServiceName)
    End Sub

    ' Method/Function to check database
    Public Function CheckDB(ByRef message As String) As Integer
        ' The message parameter is ByRef so the helper can return text along with the integer
        ' code.
        Return Me._dbOpusDatabaseTool.CheckDB(message)
    End Function

    ' Method/Function to check if concurrency table is up to date
    Public Function CheckConcurrency(ByRef message As String) As Integer
        Return Me._dbOpusDatabaseTool.CheckConcurrency(message)
    End Function

    ' Method/Function to check database version
    Public Function CheckDBVersion() As Integer
        ' Passes the helper's integer result through unchanged; like the other checks, it opens no
        ' connection of its own.
        Return Me._dbOpusDatabaseTool.CheckDBVersion()
    End Function

#End Region
End Class
