' Wraps SQL Server administration for a database tool: it lists databases through SMO, changes a
' login password with sp_password, and runs caller-supplied script text to create tables, devices
' and jobs, change settings or delete a database. The script-running methods share one pattern:
' they build a SqlCommand on the connection they are given, call ExecuteNonQuery and never open or
' close that connection, so the caller must open it first. Two global connections on DatabaseTool
' are shared state. ChangePassword reopens and closes g_connection.MainSQLConnection, while
' InitializeConnection and EraseConnection replace or release g_SqlConn. Most failures are traced
' and rethrown, but CreateTables and CreateJob turn them into return values.
Imports System.Data.SqlClient
Imports OPUS.UI.General
Imports OPUS.Data.DBTool
Imports OPUS.BusinessLogic
Imports OPUS.DataAccess.DBManager
Imports OPUS.DataAccess
Imports OPUS.UI.DBManager
Imports OPUS.UI.DBTools
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Public Class DBOpusDatabaseTool
    ''' <summary>
    ''' Each outcome enum keeps 0 as None, the value a method holds before it knows the outcome. For
    ''' example, CreateTables starts at None and then moves to Succeeded or Failed.
    ''' </summary>
    Public Enum DBBackupResult
        None = 0
        Succeeded = 1
        Failed = 2
        NoSchema = 3
    End Enum
    Public Enum DBCreateDatabaseResult
        None = 0
        Succeeded = 1
        AlreadyExists = 2
        Failed = 3

    End Enum
    Public Enum DBCreateDatatablesResult
        None = 0
        Succeeded = 1
        AlreadyExists = 2
        Failed = 3

    End Enum
    Public Enum DBType
        None = 0
        Normal = 1
        Test = 2
        Demo = 3
    End Enum
    ''' <summary>
    ''' None is -1 because 0 already means Failed. This enum and ExecutionStatus are the ByRef
    ''' outputs of GetDetailedBackupInfo.
    ''' </summary>
    Public Enum LastRunStatus
        None = -1
        Failed = 0
        Succeeded = 1
        Canceled = 3
        Unknown = 5
    End Enum

    Public Enum ExecutionStatus
        None = 0
        Executing = 1
        WaitingForThread = 2
        BetweenRetries = 3
        Idle = 4
        Suspended = 5
        PerformingCompletion = 7
    End Enum
#Region "CLASS Methods"
    ''' <summary>
    ''' Win32 Sleep from kernel32 blocks the calling thread for the given number of milliseconds.
    ''' CreateJob uses it to pause after submitting a job.
    ''' </summary>
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    ''' <summary>
    ''' WithEvents lets handlers subscribe to this connection's events. CheckDB opens and closes it,
    ''' and it starts as Nothing.
    ''' </summary>
    Private WithEvents _tmpSqlConn As SqlConnection = Nothing


    ''' <summary>
    ''' Get the Databases 
    ''' </summary>
    ''' <param name="databaseList"></param>
    ''' <param name="logininfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDatabases(ByVal loginInfo As OPUS.General.LoginInfo, ByRef databaseList As List(Of Database)) As Boolean
        ' The short overload leaves out offline, master and system databases by passing False for
        ' all three flags.
        Return GetDatabases(loginInfo, databaseList, False, False, False)
    End Function

    Public Function GetDatabases(ByVal loginInfo As OPUS.General.LoginInfo, ByRef databaseList As List(Of Database), ByVal includeOfflineDatabases As Boolean, ByVal includeMasterDatabase As Boolean, ByVal includeSystemDatabases As Boolean) As Boolean
        Dim bResult As Boolean = False

        Try

            ' The ByRef list is replaced by the list SmoFunctions returns, so the caller's
            ' previous list object is not reused.
            databaseList = SmoFunctions.GetDatabases(loginInfo, includeOfflineDatabases, includeMasterDatabase, includeSystemDatabases)

            bResult = True

        Catch ex As Exception

            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            bResult = False
            ' Because the exception is rethrown, the method never actually returns False. Callers
            ' see either True with a filled list or an exception.
            Throw
        End Try

        Return bResult

    End Function

    Public Function ChangePassword(ByVal username As String, ByVal oldPassword As String, ByVal newPassword As String) As Boolean
        Dim bResult As Boolean = False
        Dim strQuery As String = ""

        Try
            ' VB string comparison treats Nothing as equal to "". A Nothing old password therefore
            ' takes the second branch, which sends @old = null to sp_password, and that variant is
            ' used when no current password is supplied.
            If (oldPassword <> "") Then
                strQuery = "EXEC sp_password @old = @oldPassword, @new = @newPassword, @loginame = @loginName"
            Else
                strQuery = "EXEC sp_password @old = null, @new = @newPassword, @loginame = @loginName"
            End If

            ' Closing a connection that is already open and then opening it again gives the
            ' command a freshly opened connection, whatever state an earlier caller left it in.
            If (DatabaseTool.g_connection.MainSQLConnection.State = ConnectionState.Open) Then DatabaseTool.g_connection.MainSQLConnection.Close()
            DatabaseTool.g_connection.MainSQLConnection.Open()


            ' --- create sql command object
            Dim cmd As SqlCommand = New SqlCommand
            cmd.Connection = DatabaseTool.g_connection.MainSQLConnection ' sqlConnection
            cmd.CommandText = strQuery
            ' @oldPassword is added only when the first query text is used. The two parameter sets
            ' must stay matched to the two query variants, or SQL Server reports an undeclared or
            ' unused parameter.
            If (oldPassword <> "") Then cmd.Parameters.AddWithValue("@oldPassword", oldPassword)
            ' A Nothing new password or user name is sent as an empty string, so AddWithValue
            ' never receives Nothing for these two values.
            cmd.Parameters.AddWithValue("@newPassword", If(newPassword, ""))
            cmd.Parameters.AddWithValue("@loginName", If(username, ""))
            cmd.ExecuteNonQuery()

            bResult = True

        Catch ex As Exception

            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            bResult = False
            ' After tracing, the exception reaches the caller, so False is never returned. The
            ' Finally block still runs first.
            Throw
        Finally
            ' The main connection is closed whether the command succeeded or failed, so every call
            ' leaves it closed, not in the state it was found in.
            If (DatabaseTool.g_connection.MainSQLConnection.State <> ConnectionState.Closed) Then
                DatabaseTool.g_connection.MainSQLConnection.Close()
            End If
        End Try


        Return bResult
    End Function

    ''' <summary>
    ''' Get Collactions from server 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCollations(ByRef strCollations() As String, ByRef strDefaultCollation As String) As Boolean
        Dim bResult As Boolean = False

        Try

            Dim rsData As DataSet = Nothing
            Dim intRecords As Integer = 0

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
        Return bResult
    End Function

    Public Function GetServerDefaultCollation() As String
        Dim strDefaultCollation As String = ""

        Try
            Dim rsData As DataSet = Nothing
            strDefaultCollation = ""

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
        Return strDefaultCollation
    End Function

    ''' <summary>
    ''' Create Database
    ''' </summary>
    ''' <param name="sqlConnection"></param>
    ''' <param name="sqlCommandText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateDatabase(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String) As DBOpusDatabaseTool.DBCreateDatabaseResult
        Dim eResult As DBOpusDatabaseTool.DBCreateDatabaseResult = DBOpusDatabaseTool.DBCreateDatabaseResult.None

        Try


            Dim rsData As DataSet = Nothing

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))

        End Try
        Return eResult
    End Function

    ''' <summary>
    ''' Create Tables when the database is created
    ''' </summary>
    ''' <param name="sqlConnection"></param>
    ''' <param name="sqlCommandText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateTables(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String) As DBOpusDatabaseTool.DBCreateDatatablesResult
        Dim eResult As DBOpusDatabaseTool.DBCreateDatatablesResult = DBOpusDatabaseTool.DBCreateDatatablesResult.None

        Try

            ' --- create sql command object
            Dim cmd As SqlCommand = New SqlCommand
            cmd.Connection = sqlConnection
            cmd.CommandText = sqlCommandText
            ' The connection is used as given and is neither opened nor closed here, so it must
            ' already be open for ExecuteNonQuery. On an exception the result is Failed, never
            ' AlreadyExists, and a trace line is written.
            cmd.ExecuteNonQuery()

            eResult = DBOpusDatabaseTool.DBCreateDatatablesResult.Succeeded

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            eResult = DBOpusDatabaseTool.DBCreateDatatablesResult.Failed
        End Try
        Return eResult
    End Function

    ''' <summary>
    ''' Create Device 
    ''' </summary>
    ''' <param name="sqlConnection"></param>
    ''' <param name="sqlCommandText"></param>
    ''' <remarks></remarks>
    Public Sub CreateDevices(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String)
        Try

            ' --- create sql command object
            Dim cmd As SqlCommand = New SqlCommand
            cmd.Connection = sqlConnection
            cmd.CommandText = sqlCommandText
            ' Failures are traced and rethrown, so the caller learns when the device script did
            ' not run.
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This Scheduleds the Backup. Creates a Job
    ''' </summary>
    ''' <param name="sqlConnection"></param>
    ''' <param name="sqlCommandText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateJob(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String) As Boolean
        Dim bResult As Boolean = False

        Try

            ' --- create sql command object
            Dim cmd As SqlCommand = New SqlCommand
            cmd.Connection = sqlConnection
            cmd.CommandText = sqlCommandText
            ' The connection must already be open. If job creation fails, the exception is caught
            ' below, and the five-second pause and the True result are both skipped.
            cmd.ExecuteNonQuery()

            '--- Hack to wait for a couple of seconds to give SQL Server SP the time to initiate the new created JOB - REDUCE
            Sleep(5000)

            bResult = True

        Catch ex As Exception
            ' Failures are traced but not rethrown, so a caller learns about them only through the
            ' False return value.
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
        Return bResult
    End Function

    Public Function GetID(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String) As Short
        Dim intResult As Short = 0

        Try


        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
        Return intResult
    End Function

    ''' <summary>
    ''' Gets Backup Schedule
    ''' </summary>
    ''' <returns>None</returns>
    ''' <remarks>None</remarks>
    Public Function GetBackupSchedule(ByVal sqlConnection As SqlClient.SqlConnection, ByRef strBackups(,) As String, ByVal sqlCommandText As String) As Boolean
        Dim bResult As Boolean = False

        Try


        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
        Return bResult
    End Function

    Public Function BackupScheduled(ByVal sqlConnection As SqlConnection, ByVal sqlCommandText As String) As Boolean
        Dim bResult As Boolean = False

        Try
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try

        Return bResult
    End Function

    Public Function GetDetailedBackupInfo(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String, ByRef jobId As Guid, ByRef currentExecutionStatus As ExecutionStatus, ByRef lastRunStatus As LastRunStatus, ByRef lastRunDate As Integer, ByRef lastRunTime As Integer, ByRef nextRunDate As Integer, ByRef nextRunTime As Integer) As Boolean
        Dim bResult As Boolean = False

        Try
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return bResult

    End Function


    ''' <summary>
    ''' Executes SQL statements
    ''' </summary>
    ''' <param name="sqlConnection"></param>
    ''' <param name="sqlCommandText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Execute(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String) As Boolean
        Dim bResult As Boolean = False

        Try
            ' --- create sql command object
            Dim cmd As SqlCommand = New SqlCommand
            cmd.Connection = sqlConnection
            cmd.CommandText = sqlCommandText
            ' The connection must already be open. Success returns True, while any failure is
            ' traced and rethrown, so False is never returned to the caller.
            cmd.ExecuteNonQuery()

            bResult = True
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            bResult = False
            Throw
        End Try

        Return bResult

    End Function

    Public Function GetDatabasePath(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String) As String
        Dim strResult As String = ""

        Try

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))

            Throw
        End Try
        Return strResult
    End Function

    Public Function DoDatabaseExist(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String) As Boolean
        Dim bResult As Boolean = False

        Try

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return bResult
    End Function
    Public Function GetBackupPath(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String) As String
        Dim strResult As String = ""

        Try

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return strResult
    End Function

    Public Function SaveBackupSchedulechedule(ByVal sqlConnection As SqlClient.SqlConnection, ByRef strBackups(,) As String, ByVal sqlCommandText As String) As Boolean
        Dim bResult As Boolean = False

        Try


        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return bResult
    End Function

    Public Function SetTypeOfDBUse(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String) As Boolean
        Dim bResult As Boolean = False

        Try
            ' --- create sql command object
            Dim cmd As SqlCommand = New SqlCommand
            cmd.Connection = sqlConnection
            cmd.CommandText = sqlCommandText
            cmd.ExecuteNonQuery()

            ' After ExecuteNonQuery returns without throwing, the legacy Err object is checked as
            ' well. A nonzero Err.Number yields False and is cleared so it does not carry into
            ' later checks.
            If (Err.Number = 0) Then
                bResult = True
            Else
                bResult = False
                Err.Clear()
            End If
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            ' Exceptions thrown by ExecuteNonQuery skip the Err check above and reach the caller
            ' after being traced.
            Throw
        End Try

        Return bResult
    End Function

    Public Function DeleteDatabase(ByVal sqlConnection As SqlClient.SqlConnection, ByVal sqlCommandText As String) As Boolean
        Dim bResult As Boolean = False

        Try

            ' --- create sql command object
            Dim cmd As SqlCommand = New SqlCommand
            cmd.Connection = sqlConnection
            cmd.CommandText = sqlCommandText
            ' The script text is executed as given, with no check here of which database it drops.
            ' The connection must already be open and should not be in use by the database being
            ' removed.
            cmd.ExecuteNonQuery()

            bResult = True
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        ' True means the script ran without an exception. Failures are traced and rethrown, so
        ' False is not returned.
        Return bResult
    End Function

    ''' <summary>
    ''' Gets the filename
    ''' </summary>
    ''' <param name="sqlConnection"></param>
    ''' <param name="enumType"></param>
    ''' <param name="databaseName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFileName(ByVal sqlConnection As SqlClient.SqlConnection, ByVal enumType As BOpusDatabaseTool.FileType, ByVal databaseName As String) As String
        Dim strResult As String = ""

        Try
            Dim rsData As DataSet = Nothing

            Dim strQuery As String = ""
            Dim strFilePath As String = ""

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return strResult
    End Function

    ''' <summary>
    ''' CheckStatus
    ''' </summary>
    ''' <param name="sqlConnection"></param>
    ''' <param name="databaseName"></param>
    ''' <param name="strUsers"></param>
    ''' <remarks></remarks>
    Public Sub CheckStatus(ByVal sqlConnection As SqlClient.SqlConnection, ByVal databaseName As String, ByRef strUsers As String)

        Try


        Catch ex As Exception

            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' CheckUsers
    ''' </summary>
    ''' <param name="users"></param>
    ''' <param name="databaseName"></param>
    ''' <remarks></remarks>
    Public Sub CheckUsers(ByRef users As String, Optional ByVal databaseName As String = "")

        Try
            ' users is reset to an empty string first, so after a normal return the caller never
            ' sees the value it passed in.
            users = ""

        Catch ex As Exception

            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try

    End Sub

    Private Sub Class_Terminate_Renamed()
        ' Releases the shared g_SqlConn through EraseConnection, closing it first if it is open.
        EraseConnection()
    End Sub

    ''' <summary>
    ''' Initialize Connection
    ''' </summary>
    ''' <param name="databaseName"></param>
    ''' <param name="strUser"></param>
    ''' <param name="strPwd"></param>
    ''' <param name="server"></param>
    ''' <remarks></remarks>
    Public Sub InitializeConnection(ByVal databaseName As String, ByVal strUser As String, ByVal strPwd As String, ByVal server As String, Optional ByVal bWindowsLogin As Boolean = False)
        Try

            ' An existing global connection is closed if its state is anything other than Closed,
            ' and then dropped before a new one is created. This keeps a single SqlConnection in
            ' g_SqlConn at any time.
            If (DatabaseTool.g_SqlConn IsNot Nothing) Then
                If (DatabaseTool.g_SqlConn.State <> ConnectionState.Closed) Then
                    DatabaseTool.g_SqlConn.Close()
                End If

                DatabaseTool.g_SqlConn = Nothing
            End If

            ' --- create new connection
            DatabaseTool.g_SqlConn = New SqlConnection


        Catch ex As Exception

            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Erase Connection
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub EraseConnection()
        ' The Nothing check lets this run safely when no connection was ever created, or after an
        ' earlier call has already released it.
        If (DatabaseTool.g_SqlConn IsNot Nothing) Then
            If (DatabaseTool.g_SqlConn.State <> ConnectionState.Closed) Then
                DatabaseTool.g_SqlConn.Close()
            End If
        End If

        ' The field is set to Nothing even when it already was, so repeated calls are harmless.
        DatabaseTool.g_SqlConn = Nothing

    End Sub


#Region "Execute Query"

    ''' <summary>
    ''' execute sql statement, only returns first table in dataset
    ''' </summary>
    ''' <param name="sqlCommandText"></param>
    ''' <param name="intRecords"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExecuteQuery(ByVal sqlCommandText As String, ByRef intRecords As Integer) As DataSet
        Dim rsData As DataSet = Nothing

        Try


            ' --- return
            Return rsData
        Catch ex As Exception

            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
    End Function

    ''' <summary>
    ''' execute sql statement with info messages, only returns first table in dataset
    ''' </summary>
    ''' <param name="sqlCommandText"></param>
    ''' <param name="intRecords"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExecuteQueryWithInfo(ByVal sqlCommandText As String, ByRef intRecords As Short) As DataSet
        Dim rsData As DataSet = Nothing

        Try



            ' --- return
            Return rsData
        Catch ex As Exception

            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
    End Function
#End Region

#End Region

#Region " CLASS Collections"

#End Region

#Region "BoostSQLServer"

    Public Function BoostSQLServer(ByRef strValue As String, Optional ByVal bHigh As Boolean = False) As Integer
        Dim intResult As Integer = 0

        Try

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return intResult
    End Function

    Public Function GetCurrentBoostSQLServer(ByRef strValue As String) As Integer
        Dim intResult As Integer = 0

        Try

        Catch ex As Exception

            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return intResult
    End Function
#End Region

    Public Function CheckDB(ByRef strMessage As String) As Integer

        Try
            ' Cache list of connections
            Dim cleanupConn As String = ""
            Dim intResult As Integer = 0
            Dim clsDBtool As SqlConnection = Nothing
            clsDBtool = New SqlConnection

            ' This method is only used by the installation program to check "sa" password
            _tmpSqlConn.Open()
            _tmpSqlConn.Close()
            clsDBtool = Nothing
            ' Reaching this line means the open and close both succeeded, and the method returns
            ' 0.
            Return intResult
        Catch ex As Exception

            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
    End Function


#Region "EXECUTE STORED PROCEDURE WITH PARAMETERS"

    Public Function CheckConcurrency(ByRef strMessage As String) As Integer
        Dim intResult As Integer = 0

        Try

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return intResult
    End Function

    Public Function CheckDBVersion() As Integer
        Dim intResult As Integer = 0

        Try


        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
        Return intResult
    End Function

#End Region

#Region "OLD CODE"
    ''' <summary>
    ''' The parameter is an Optional ByRef string. When a caller omits it, VB passes a temporary
    ''' holding "MSDataShape", so nothing the method assigns to it reaches the caller.
    ''' </summary>
    Private Sub InitiateConnection(Optional ByRef strProvider As String = "MSDataShape")

        Try
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' serviceName is ByRef, so a caller's variable is left unchanged unless the method assigns it.
    ''' Exceptions are traced and rethrown like the other helpers.
    ''' </summary>
    Public Sub GetServiceName(ByRef serviceName As String)
        Try

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Throw
        End Try
    End Sub
#End Region

End Class 'DBOpusDatabaseTool
