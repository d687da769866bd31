' Downloads OCR remit files from an external web service for each business that has credentials
' configured, then auto-reads each downloaded file and logs progress to a dedicated rolling log
' file. AutoReading drives the flow: it sets the classic connection string, can disable the
' client-side auto read, queries business ids, loads each business's settings for OptinController,
' collects the file paths and reads them one by one. Logging is set up lazily: LogInfo and
' LogError call CheckLogger, which creates or reuses a log4net repository on first use. The
' queries use the shared AdoCon connection, which AutoReading closes and clears when it finishes.
Imports Rallavik.BusinessLogic
Imports System.IO
Imports log4net

Public Class OptinAutoReader

    ''' <summary>
    ''' Stays Nothing until CheckLogger first runs; the same logger is handed to OptinController.
    ''' </summary>
    Private _autoReadLogger As ILog


#Region " AutoReadLogger "

    Private Sub StartAutoReadLogger(ByVal loggerFile As String)

        Dim rollingFile As New log4net.Appender.RollingFileAppender
        rollingFile.Layout = New log4net.Layout.PatternLayout("%date [%thread] %-5level %logger (%file:%line) - %message%newline")
        rollingFile.File = loggerFile
        rollingFile.AppendToFile = True
        rollingFile.MaximumFileSize = "1MB"
        rollingFile.DatePattern = "_yyyy-MM-dd"
        ' Rolls by date, so rolled files get the log name plus a "_yyyy-MM-dd" suffix, which
        ' DeleteOldExportLogs matches.
        rollingFile.RollingStyle = log4net.Appender.RollingFileAppender.RollingMode.Date
        ' MinimalLock holds the file only while writing, so other processes can write to the same
        ' log between writes.
        rollingFile.LockingModel = New log4net.Appender.FileAppender.MinimalLock()
        rollingFile.ActivateOptions()

        'Create unique repository, loggername and logger
        Dim baseRepositoryName As String = "Optin"
        Dim repositoryName As String = baseRepositoryName & "Repository"

        ' If the repository already exists in this process, its logger is reused and the method
        ' returns early, so the appender built above is never attached and old logs are not
        ' pruned.
        For Each repository As log4net.Repository.ILoggerRepository In log4net.LogManager.GetAllRepositories()
            If repository.Name = repositoryName Then
                _autoReadLogger = log4net.LogManager.GetLogger(repositoryName, baseRepositoryName)
                Exit Sub
            End If
        Next

        'Haven't found repository, logger so create it!
        Dim rep As log4net.Repository.ILoggerRepository = log4net.LogManager.CreateRepository(repositoryName)
        log4net.Config.BasicConfigurator.Configure(rep, rollingFile)
        _autoReadLogger = log4net.LogManager.GetLogger(repositoryName, baseRepositoryName)

        ' Pruning runs only when the repository is first created.
        DeleteOldExportLogs(loggerFile, 30)

    End Sub

    Private Sub DeleteOldExportLogs(ByVal loggerFile As String, ByVal daysToKeepLogFiles As Integer)

        Dim logFolder As String = Path.GetDirectoryName(loggerFile)
        Dim fileName As String = Path.GetFileName(loggerFile)

        Dim dirInfo As New IO.DirectoryInfo(logFolder)
        ' The pattern matches only rolled files, so the active log file itself is never deleted.
        For Each fi As FileInfo In dirInfo.GetFiles(fileName & "_*")
            Dim fileAge As TimeSpan = Now - fi.LastWriteTime
            ' TimeSpan.Days counts whole days, so with 30 a file 30 days and 23 hours old is kept,
            ' and one 31 days old is deleted.
            If fileAge.Days > daysToKeepLogFiles Then
                fi.Delete()
            End If
        Next

    End Sub

    Private Sub CheckLogger()
        If _autoReadLogger Is Nothing Then
            StartAutoReadLogger(loggerFile:="C:\OpusLogFiles\MobilePayment.log")
        End If
    End Sub

    Private Sub LogInfo(ByVal logText As String)
        CheckLogger()
        _autoReadLogger.Info(logText)
    End Sub

    Private Sub LogError(ByVal logText As String)
        CheckLogger()
        _autoReadLogger.Error(logText)
    End Sub

#End Region


    Public Sub AutoReading(autoReadSettings As clsUOAutoReader.AutoReadSettings)

        LogInfo("Mobile payment auto reading started " & autoReadSettings.ConnectionInfo)

        Try
            modGeneral.ConnectionStringClassic = autoReadSettings.ConnectionStringClassic
            Dim OptinController As OPUS.BusinessLogic.Controllers.OptinController = New OPUS.BusinessLogic.Controllers.OptinController(_autoReadLogger)

            'Disable the auto read from Opus client so it's not possible to run two instances of auto read
            If autoReadSettings.IsMessageService Then DisableAutoReadFromOpusClient()

            ' If no business qualifies, nothing is downloaded or read.
            Dim businessIds As List(Of Integer) = GetBusinessIdsWithOptinWebservice()
            If businessIds.Count > 0 Then
                LogInfo("Download started")

                Dim ocrFiles As New List(Of String)
                For Each businessId As Integer In businessIds
                    Dim url As String = ""
                    Dim username As String = ""
                    Dim password As String = ""
                    Dim settingsOK As Boolean
                    ' settingsOK stays False, and the three strings stay empty, when no settings
                    ' row is found or the query fails; these values are still passed on to the
                    ' controller.
                    GetWebserviceSettings(businessId, username, password, url, settingsOK)

                    Dim ocrFilesForBusinessId As New List(Of String)
                    OptinController.DownloadRemitsFromOptin(username, password, url, settingsOK, ocrFilesForBusinessId)
                    LogInfo(ocrFilesForBusinessId.Count.ToString() & " OCR files downloaded for business id: " & businessId.ToString())

                    ' Under Option Strict Off a nonzero count converts to True.
                    If ocrFilesForBusinessId.Count Then ocrFiles.AddRange(ocrFilesForBusinessId)
                Next

                LogInfo("Download ended")

                'Reading
                For Each filePath As String In ocrFiles
                    Dim remitFile As New OPUS.BusinessLogic.Entities.RemitFile()
                    ' Each file gets a fresh, empty RemitFile, so the reader loads from the path.
                    AutoReadFileInBackground(filePath, "AutoRead", remitFile, autoReadSettings)
                Next
            End If

        Catch ex As Exception
            ' Any exception stops all remaining downloads and reads; only the message is logged.
            LogError("Mobile payment error: " & ex.Message.ToString())
        Finally
            ' Runs even after a failure, so AdoCon is closed and cleared after every run.
            If AdoCon.State = ADODB.ObjectStateEnum.adStateOpen Then AdoCon.Close()
            AdoCon = Nothing
        End Try

        LogInfo("Mobile payment auto reading ended")
        LogInfo("------------------------")

    End Sub

    Private Function GetBusinessIdsWithOptinWebservice() As List(Of Integer)

        Dim businessIds As New List(Of Integer)

        Dim rsTmp As New ADODB.Recordset
        ' This filter is the same one used in GetWebserviceSettings, so each id returned here also
        ' matches a settings row there. Duplicate rows for one business would return its id twice
        ' and download its files twice.
        rsTmp.Open("SELECT Business_ID FROM RegExternalService WHERE Business_ID IS NOT NULL AND URL IS NOT NULL AND UserName IS NOT NULL AND Password IS NOT NULL AND ExternalService_GUID = '68D66499-72E6-4B23-9FE6-15D9ECCC61F8'", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rsTmp.EOF = False Then
            Do While rsTmp.EOF = False
                businessIds.Add(rsTmp.Fields("Business_ID").Value)
                rsTmp.MoveNext()
            Loop
        End If
        rsTmp.Close()
        rsTmp = Nothing

        Return businessIds

    End Function

    ''' <summary>
    ''' The ByRef outputs are assigned only when a row matches; otherwise they keep the caller's
    ''' values.
    ''' </summary>
    Private Sub GetWebserviceSettings(ByVal businessId As Integer, ByRef username As String, ByRef password As String, ByRef url As String, ByRef settingsOK As Boolean)

        Dim rsTmp As New ADODB.Recordset

        Try
            ' If more than one row matches, only the first row is read.
            rsTmp.Open("SELECT * FROM RegExternalService WHERE Business_ID IS NOT NULL AND URL IS NOT NULL AND UserName IS NOT NULL AND Password IS NOT NULL AND ExternalService_GUID = '68D66499-72E6-4B23-9FE6-15D9ECCC61F8' AND Business_ID = " & businessId.ToString(), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If rsTmp.EOF = False Then
                username = rsTmp.Fields("UserName").Value
                password = rsTmp.Fields("Password").Value
                url = rsTmp.Fields("URL").Value
                settingsOK = True
            End If

        Catch ex As Exception
            LogError("Cannot find settings for Mobile payment.")
        End Try
        ' The recordset is closed whether or not the query threw.
        If rsTmp.State = ADODB.ObjectStateEnum.adStateOpen Then rsTmp.Close()
        rsTmp = Nothing

    End Sub

    Private Sub DisableAutoReadFromOpusClient()
        Try
            ' The SettingValue condition means that later runs update no rows once the value is
            ' already False.
            Dim sqlUpdateDisableAutoRead As String = "UPDATE RegSetting SET SettingValue = 'False' WHERE Setting_ID = 413 AND SettingValue <> 'False'"
            Dim intRecordsAffected As Integer = 0
            sqlExecute(sqlUpdateDisableAutoRead, intRecordsAffected, True)
        Catch ex As Exception
            LogError("DisableAutoReadFromOpusClient exception: " & ex.Message.ToString())
        End Try
    End Sub

End Class
