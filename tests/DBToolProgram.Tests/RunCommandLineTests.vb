Imports OPUS.UI.DBTool
Imports Xunit

' The DB tool's command line (modCommand.RunCommandLine): each switch's values land in the program's
' connection and paths before the database step runs. The server is a port of this machine where nothing
' answers, so the database step itself ends at the connection (CreateDatabase returns Failed).
Public Class RunCommandLineTests

    Private Shared Sub NewConnection()
        DatabaseTool.g_connection = New Connection(New OPUS.General.LoginInfo())
        DatabaseTool.g_connection.ServerInstanceName = "localhost,1"
        DatabaseTool.g_bNoResponse = False
        DatabaseTool.g_DatabasePath = ""
        DatabaseTool.g_strBackupPath = ""
    End Sub

    <Fact>
    Public Sub DbSwitchWithBackupPathAndNoResponse()
        NewConnection()
        Dim savedDataPath As String = DatabaseTool.GetDefaultDataPath()
        Dim savedBackupPath As String = DatabaseTool.GetDefaultBackupPath()
        Try
            RunCommandLine("/db ""dbname:Clinic"" ""dbpath:D:\Data\Clinic"" /bu ""bupath:E:\Backup"" /nr")

            Assert.True(DatabaseTool.g_bNoResponse)
            Assert.Equal("Clinic", DatabaseTool.g_connection.DatabaseName)
            Assert.Equal("Clinic", DatabaseTool.g_connection.LoginInfo.DatabaseName)
            Assert.Equal("D:\Data\Clinic", DatabaseTool.g_DatabasePath)
            Assert.Equal("E:\Backup", DatabaseTool.g_strBackupPath)
            ' The paths given are kept as the defaults of the next run.
            Assert.Equal("D:\Data\Clinic", DatabaseTool.GetDefaultDataPath())
            Assert.Equal("E:\Backup", DatabaseTool.GetDefaultBackupPath())
        Finally
            DatabaseTool.SaveDefaultDataPath(savedDataPath)
            DatabaseTool.SaveDefaultBackupPath(savedBackupPath)
        End Try
    End Sub

    <Fact>
    Public Sub DbTestSwitchWithoutNameCreatesOpus()
        NewConnection()
        Dim savedDataPath As String = DatabaseTool.GetDefaultDataPath()
        Try
            ' Without dbname the test copy of the source database is named Opus.
            RunCommandLine("/dbtest ""dbpath:D:\Test"" ""sourcedbname:Clinic""")

            Assert.False(DatabaseTool.g_bNoResponse)
            Assert.Equal("Opus", DatabaseTool.g_connection.DatabaseName)
            Assert.Equal("D:\Test", DatabaseTool.g_DatabasePath)
        Finally
            DatabaseTool.SaveDefaultDataPath(savedDataPath)
        End Try
    End Sub

    ' Two form rules that need no server: the backup dialog loads a task's stored end time, and the
    ' login hands the typed SQL password on as typed.
    Private Shared Function FormControl(ByVal form As Object, ByVal name As String) As Object
        Return form.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form, Nothing)
    End Function

    <Fact>
    Public Sub ConfigureBackupKeepsStoredEndTime()
        Dim trigger As New OPUS.Data.DBTool.ScheduledTaskTrigger(Nothing)
        trigger.StartTime = 700
        trigger.EndTime = 1830
        Dim task As New OPUS.Data.DBTool.ScheduledTask(Nothing, trigger)
        Using form As New frmConfigureBackup(New OPUS.General.LoginInfo(), task)
            GetType(frmConfigureBackup).GetMethod("Initialize", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, Nothing)

            Assert.True(FormControl(form, "chkUseEndTime").Checked)
            Dim endTime As DateTime = FormControl(form, "dtpEndTime").Value
            Assert.Equal(New TimeSpan(18, 30, 0), endTime.TimeOfDay)
        End Using
    End Sub

    <Fact>
    Public Sub LoginKeepsSpacesOfSqlPassword()
        NewConnection()
        If DatabaseTool.App Is Nothing Then DatabaseTool.App = New OpusApp()
        Using form As New frmLogin(New OPUS.General.LoginInfo(), False)
            FormControl(form, "optSqlLogin").Checked = True
            FormControl(form, "txtPassword").Text = " secret "
            GetType(frmLogin).GetMethod("SetOpusGlobal", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, Nothing)

            Assert.Equal(" secret ", DatabaseTool.g_connection.LoginInfo.DbPassword)
        End Using
    End Sub

End Class
