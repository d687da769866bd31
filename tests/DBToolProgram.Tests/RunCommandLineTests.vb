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

End Class
