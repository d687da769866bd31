Imports System.Data.SqlClient
Imports System.IO
Imports System.ServiceProcess
Imports Microsoft.SqlServer.Management.Smo
Imports OPUS.General
Imports OPUS.DataAccess

''' <summary>
''' The program's start and the globals its windows share: the application object, the login
''' connection, the paths the command line and the windows read, and the registry-saved defaults.
''' </summary>
Module DatabaseTool

    Public App As OpusApp = Nothing
    Public g_connection As Connection = Nothing
    Public g_SqlConn As SqlConnection = Nothing
    Public g_DatabasePath As String = ""
    Public g_strBackupPath As String = ""
    Public g_bNoResponse As Boolean = False
    Public g_localhost As Boolean = False

    ''' <summary>
    ''' The login of the running program; the login window writes it through g_connection.
    ''' </summary>
    Public ReadOnly Property LoginInfo() As LoginInfo
        Get
            Return g_connection.LoginInfo
        End Get
    End Property

    ''' <summary>
    ''' With arguments the command line runs (RunCommandLine) and the program ends; without, the
    ''' login window opens and, when it returns OK, the main window runs.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        App = New OpusApp()
        g_connection = New Connection(New LoginInfo())

        Dim commandLine As String = Command()
        If commandLine.Trim <> "" Then
            RunCommandLine(commandLine)
        Else
            Dim login As New frmLogin(g_connection.LoginInfo)
            If login.ShowDialog() = DialogResult.OK Then
                login.Dispose()
                Dim mainForm As New frmMain()
                App.MainForm = mainForm
                Application.Run(mainForm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists the user databases of the login's server (SMO Database objects, shown by name).
    ''' </summary>
    Public Sub FillDatabaseListBox(ByVal listBox As ListBox, ByVal loginInfo As LoginInfo)
        listBox.DataSource = Nothing
        listBox.Items.Clear()
        Dim databases As List(Of Database) = SmoFunctions.GetDatabases(loginInfo, False, False, False)
        If Not databases Is Nothing AndAlso databases.Count <> 0 Then
            listBox.DataSource = databases
            listBox.DisplayMember = "Name"
        End If
    End Sub

    Public Sub FillDatabaseComboBox(ByVal comboBox As ComboBox, ByVal loginInfo As LoginInfo)
        comboBox.DataSource = Nothing
        comboBox.Items.Clear()
        comboBox.Text = ""
        Dim databases As List(Of Database) = SmoFunctions.GetDatabases(loginInfo, False, False, False)
        If Not databases Is Nothing AndAlso databases.Count <> 0 Then
            comboBox.DataSource = databases
            comboBox.DisplayMember = "Name"
        End If
    End Sub

    ' The default folders are kept in the registry beside the tool's other saved paths
    ' (BOpusDatabaseTool.GetEvlevanDatabasePath).
    Public Function GetDefaultDataPath() As String
        Return GetSetting("OpusDatabaseTool", "Database", "DatabasePath", "C:\OpusData\Data")
    End Function

    Public Sub SaveDefaultDataPath(ByVal path As String)
        SaveSetting("OpusDatabaseTool", "Database", "DatabasePath", path.Trim())
    End Sub

    Public Function GetDefaultBackupPath() As String
        Return GetSetting("OpusDatabaseTool", "Backup", "BackupPath", "C:\OpusData\Backup")
    End Function

    Public Sub SaveDefaultBackupPath(ByVal path As String)
        SaveSetting("OpusDatabaseTool", "Backup", "BackupPath", path.Trim())
    End Sub

    ''' <summary>
    ''' Saves the server and user that /auto and the next start read ("OpusDatabaseTool", "ODBC").
    ''' </summary>
    Public Sub SaveLoginToRegistry(ByVal server As String, ByVal username As String)
        SaveSetting("OpusDatabaseTool", "ODBC", "Server", server)
        SaveSetting("OpusDatabaseTool", "ODBC", "User", username)
    End Sub

    ''' <summary>
    ''' Creates the folder, or the folder of a file path (one with an extension). True when it
    ''' exists afterwards.
    ''' </summary>
    Public Function CreateFolders(ByVal path As String) As Boolean
        Try
            Dim folder As String = path
            If System.IO.Path.HasExtension(path) Then folder = System.IO.Path.GetDirectoryName(path)
            If folder <> "" AndAlso Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
            Return folder = "" OrElse Directory.Exists(folder)
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Restarts the SQL Server service of the login's instance (MSSQLSERVER, or MSSQL$name for a
    ''' named one). Returns 1 when it runs again, else 0.
    ''' </summary>
    Public Function RestartService() As Integer
        Try
            Dim instance As String = OPUS.General.Functions.GetRightText(g_connection.ServerInstanceName, "\")
            Dim serviceName As String = "MSSQLSERVER"
            If g_connection.ServerInstanceName.Contains("\") AndAlso instance <> "" Then serviceName = "MSSQL$" & instance
            Using service As New ServiceController(serviceName)
                If service.Status <> ServiceControllerStatus.Stopped Then
                    service.Stop()
                    service.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(2))
                End If
                service.Start()
                service.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromMinutes(2))
            End Using
            Return 1
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            Return 0
        End Try
    End Function

    Public Sub ShowError(ByVal err As ErrObject, ByVal source As String)
        Dim message As String = String.Format("{0}: {1} ({2})", source, err.Description, err.Number)
        Trace.WriteLine(message)
        OPUS.UI.General.UserMessage.ShowError(message)
    End Sub

    ' The windows' own ShowError(Me, text) calls (frmReset) find this module first.
    Public Sub ShowError(ByVal owner As IWin32Window, ByVal text As String)
        OPUS.UI.General.UserMessage.ShowError(owner, text)
    End Sub

End Module
