' Writes the turnover form's economy-export logs and runs its automatic exports.
' RunAutomaticEcoReport chooses a log file, then AutomaticEcoReport runs the export for each
' qualifying active business. RunAutomaticAgressoReport does the same through the Agresso button
' handler. For each business they swap the active BLID and ActorID, call the export handler, add
' up a per-business file counter and restore the original ids afterwards. Both paths share one
' log4net logger, _autoExportLogger. The Check* helpers point it back at their own file before
' each write, and StartExportLogger keeps one repository per log file.
Imports ADODB
Imports log4net
Imports OPUS.Global
Imports OPUS.UI.General

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Inserts a FileEcoExport header row, returns its new id through lngFileEcoExportID, and
    ''' stamps that id on every unexported EcoExportItem of the current company registered between
    ''' pStartDate and pEndDate, both bounds inclusive to the second.
    ''' </summary>
    Private Sub CreateDummyEcoExportFile(ByRef lngFileEcoExportID As Long, ByVal pFileNumber As Integer, ByVal pfileName As String, ByVal pStartDate As Date, ByVal pEndDate As Date)
        Dim rsCreateFileEcoExport As New Recordset

        ' When no export connection is set, the main connection is used, so the insert and the
        ' stamping UPDATE below run on the same connection.
        If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then
            AdoConExp = AdoCon
        End If

        ' The filter on id -1 returns no rows, giving an empty updatable keyset that serves only
        ' as a target for AddNew.
        rsCreateFileEcoExport.Open("SELECT TOP 1 FileEcoExportID, Company_ID, user_id, FileDate, FileNo, FileName FROM FileEcoExport WHERE FileEcoExportID = -1", AdoConExp, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        rsCreateFileEcoExport.AddNew()
        rsCreateFileEcoExport.Fields("Company_ID").Value = pubCID
        rsCreateFileEcoExport.Fields("user_id").Value = OpusGlobal.Instance.ActiveUser.UserID
        rsCreateFileEcoExport.Fields("FileDate").Value = Now()
        rsCreateFileEcoExport.Fields("FileNo").Value = pFileNumber
        rsCreateFileEcoExport.Fields("FileName").Value = pfileName
        rsCreateFileEcoExport.Update()
        ' The identity value is readable here only after Update has written the row.
        lngFileEcoExportID = rsCreateFileEcoExport.Fields("FileEcoExportID").Value
        rsCreateFileEcoExport.Close()

        ' Only items with a NULL Exported_ID are claimed, so items already assigned to an earlier
        ' file keep their id.
        AdoConExp.Execute("UPDATE EcoExportItem SET Exported_ID = " & lngFileEcoExportID & " WHERE Exported_ID IS NULL AND " & _
                          "EcoExport_ID IN (SELECT EcoExportID FROM EcoExport WHERE Company_ID = " & pubCID & ") AND " & _
                          "Regdate >= " & sqlDato(pStartDate, False, pStartDate.ToString("HH\:mm\:ss")) & " And RegDate <= " & sqlDato(pEndDate, False, pEndDate.ToString("HH\:mm\:ss")))
        _dummyEcoExportFileCreated = True

    End Sub

    ''' <summary>
    ''' True only for a row whose Kode is 2500 and whose CodeY, read through
    ''' DataKonv.IkkeNullInteger, is above zero. A NULL Kode returns False before the comparison can
    ''' fail on DBNull.
    ''' </summary>
    Private Function IsJournalRegisteredFinancial(ByVal rs As Recordset) As Boolean

        If IsDBNull(rs.Fields("Kode").Value) Then
            Return False
        End If

        If Not rs.Fields("Kode").Value = 2500 Then
            Return False
        End If

        Return (DataKonv.IkkeNullInteger(rs.Fields("CodeY").Value) > 0)

    End Function



    Private Sub AgressoLoggerInfo(ByVal logText As String)
        CheckAgressoLogger()
        _autoExportLogger.Info(logText)
    End Sub

    Private Sub AgressoLoggerError(ByVal logText As String, ByVal exception As Exception)
        CheckAgressoLogger()
        _autoExportLogger.[Error](logText, exception)
    End Sub

    Private Sub CheckAgressoLogger()
        ' The OrElse skips ExportLoggerWritesTo when the logger is Nothing, which matters because
        ' that function reads _autoExportLogger. The eco logger and this one share the field, so
        ' after an eco write the logger is switched back to the Agresso file.
        If _autoExportLogger Is Nothing OrElse Not ExportLoggerWritesTo("C:\OpusLogFiles\Agresso.log") Then
            StartExportLogger("C:\OpusLogFiles\Agresso.log")
        End If
    End Sub

    ''' <summary>
    ''' Builds a date-rolling file appender for loggerFile and binds _autoExportLogger to a
    ''' repository named after the form type plus the file path. Each file therefore gets its own
    ''' repository, and repeated calls for the same file reuse it.
    ''' </summary>
    Private Sub StartExportLogger(ByVal loggerFile As String)
        Dim appender As New log4net.Appender.RollingFileAppender
        appender.Layout = New log4net.Layout.PatternLayout("%date [%thread] %-5level %logger (%file:%line) - %message%newline")
        appender.File = loggerFile
        appender.AppendToFile = True
        appender.MaximumFileSize = "1MB"
        ' Rolled files get this date suffix appended after the full file name, which is the shape
        ' DeleteOldExportLogs looks for.
        appender.DatePattern = "_yyyy-MM-dd"
        appender.RollingStyle = log4net.Appender.RollingFileAppender.RollingMode.Date
        appender.ActivateOptions()

        ' setup Log4Net to log to our rolling file appender
        ' use an unique repository for the RootLogger
        Dim repoName As String = Me.GetType().FullName
        Dim repoNameRoot As String = repoName & "Repository" & loggerFile

        ' A repository with the same name cannot be created twice, so an existing one for this
        ' log file is reused.
        Dim existingRepository As log4net.Repository.ILoggerRepository = Nothing
        For Each repository As log4net.Repository.ILoggerRepository In log4net.LogManager.GetAllRepositories()
            If repository.Name = repoNameRoot Then
                existingRepository = repository
            End If
        Next
        If existingRepository Is Nothing Then
            log4net.Config.BasicConfigurator.Configure(log4net.LogManager.CreateRepository(repoNameRoot), appender)
        Else
            ' The repository already holds an appender for this file, so the one just built is
            ' closed and not attached, which avoids writing every message twice.
            appender.Close()
        End If
        _autoExportLogger = log4net.LogManager.GetLogger(repoNameRoot, repoName)

        ' delete old log files
        DeleteOldExportLogs(loggerFile, 30)
    End Sub

    ''' <summary>
    ''' Deletes rolled copies of loggerFile, named with the file name plus "_" and a suffix, whose
    ''' last write is more than daysToKeepLogFiles whole days old. With 30, a file last written 31
    ''' days ago goes, and one written 30 days ago stays.
    ''' </summary>
    Private Sub DeleteOldExportLogs(ByVal loggerFile As String, ByVal daysToKeepLogFiles As Integer)
        Dim directoryName As String = System.IO.Path.GetDirectoryName(loggerFile)
        Dim fileName As String = System.IO.Path.GetFileName(loggerFile)

        Dim info As New System.IO.DirectoryInfo(directoryName)
        For Each fsInfo As System.IO.FileInfo In info.GetFiles(fileName + "_*")
            If (Now - fsInfo.LastWriteTime).Days > daysToKeepLogFiles Then
                fsInfo.Delete()
            End If
        Next
    End Sub


    Private Sub ExportLoggerInfo(ByVal logText As String)
        CheckExportLogger()
        _autoExportLogger.Info(logText)
    End Sub

    Private Sub ExportLoggerError(ByVal logText As String, ByVal exception As Exception)
        CheckExportLogger()
        _autoExportLogger.[Error](logText, exception)
    End Sub

    Private Sub CheckExportLogger()
        ' Same switch as CheckAgressoLogger, but the target is the eco log file chosen in
        ' RunAutomaticEcoReport.
        If (_autoExportLogger Is Nothing) OrElse Not ExportLoggerWritesTo(_ecoExportLogFile) Then
            StartExportLogger(_ecoExportLogFile)
        End If
    End Sub

    ''' <summary>
    ''' Reports whether the current logger's repository already has a file appender on loggerFile.
    ''' The path is expanded with GetFullPath and compared case-insensitively against the appender's
    ''' File. A null or empty path counts as a match, so no restart is triggered for it.
    ''' </summary>
    Private Function ExportLoggerWritesTo(ByVal loggerFile As String) As Boolean
        If String.IsNullOrEmpty(loggerFile) Then
            Return True
        End If
        For Each existingAppender As log4net.Appender.IAppender In _autoExportLogger.Logger.Repository.GetAppenders()
            Dim fileAppender As log4net.Appender.FileAppender = TryCast(existingAppender, log4net.Appender.FileAppender)
            If fileAppender IsNot Nothing AndAlso String.Equals(fileAppender.File, System.IO.Path.GetFullPath(loggerFile), StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' During an automatic eco export every message goes to the log as Info, whatever the flags
    ''' say. Interactively, showWarning takes precedence over showError, and with neither flag set
    ''' an information box is shown.
    ''' </summary>
    Private Sub DisplayOrLogExportMessage(ByVal infoMessage As String, Optional showWarning As Boolean = False, Optional showError As Boolean = False)
        If IsAutomaticEcoExport = True Then
            ExportLoggerInfo(infoMessage)
        Else
            If showWarning = True Then
                UserMessage.ShowWarning(infoMessage)
            ElseIf showError = True Then
                UserMessage.ShowError(infoMessage)
            Else
                UserMessage.ShowInformation(infoMessage)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds one line per row with customer number, displayed name, amount Hon in N2 format and
    ''' RefDato. An empty array gives an empty string.
    ''' </summary>
    Private Function GetPatientDetailsForUntransferedPayments(ByVal untransferedRows() As DataRow) As String
        Dim message As New Text.StringBuilder
        For Each untransferedRow As DataRow In untransferedRows
            message.AppendLine(untransferedRow("CustomerNo") & " " & untransferedRow("DisplayedName") & " (summa: " & Format(untransferedRow("Hon"), "N2") & " kr, registreringsdatum: " & untransferedRow("RefDato") & ")")
        Next

        Return message.ToString()
    End Function

    Private Sub frmOmsetn_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OPUS.Global.OpusGlobal.Instance().ElderixMinimizeOpusToTaskBar(IsStartedFromElderix)
    End Sub

    ' 4058. The arguments for this function will be set at the calling statement just after the call of this function.
    ' Suppose adjustment is necessary then we set the values as appropriate else we set the original values
    Private Sub AdjustForLossBellaren(ByVal rs As Recordset, ByRef LnTap As Double, ByRef LnTapLow As Double, ByRef LnTapHigh As Double)
        ' The journal row's Hon is negated, so only a negative Hon gives a positive amount to
        ' spread. For zero or positive Hon the loop exits on its first check and the ByRef values
        ' are left as they are.
        Dim pBeloep As Double = -DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
        Dim pJournalID As Integer = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
        Dim pKodeBeloep As Double
        Dim pSumBeloep As Double
        Dim sSQL As String
        Dim rs1 As Recordset
        Dim pMva As Double

        ' Moms på rundinger og rabatter
        Const JOURNAL_KODE_AVRUNDING_PLUSS_BET As Integer = 7500
        Const JOURNAL_KODE_AVRUNDING_PLUSS_BET_EGENANDEL As Integer = 7501
        Const JOURNAL_KODE_RABATT1 As Integer = 25200
        Const JOURNAL_KODE_RABATT_STUDENTER As Integer = 29387


        ' Rounding and discount rows are looked up on the same invoice (FaktID) as this journal
        ' row.
        If pJournalID > 0 Then

            sSQL = "SELECT Kode, Hon, MvaSats FROM Journal " & _
                   "WHERE FaktID = (SELECT FaktID FROM Journal WHERE ID = " & pJournalID & ") " & _
                   "AND Kode IN (" & _
                   JOURNAL_KODE_AVRUNDING_PLUSS_BET & ", " & _
                   JOURNAL_KODE_AVRUNDING_PLUSS_BET_EGENANDEL & ", " & _
                   JOURNAL_KODE_RABATT1 & ", " & _
                   JOURNAL_KODE_RABATT_STUDENTER & ")"

            pSumBeloep = 0
            rs1 = New Recordset
            rs1.Open(sSQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            ' Spreads pBeloep over the rounding and discount rows in query order, capping the last
            ' share. Example: pBeloep 100 with rows 30 (code 7500) and 90 (code 25200, MvaSats
            ' 25). The first row moves 30 from LnTapLow to LnTap. The second is capped to 70 and
            ' moves from LnTapHigh to LnTap. Setting the sum to 101 then ends the loop.
            Do While Not rs1.EOF
                If pSumBeloep >= pBeloep Then
                    Exit Do
                End If

                pKodeBeloep = DataKonv.IkkeNullTall(rs1.Fields("Hon").Value)
                If pKodeBeloep <> 0 Then
                    If pKodeBeloep + pSumBeloep < pBeloep Then
                        pSumBeloep += pKodeBeloep
                    Else
                        pKodeBeloep = pBeloep - pSumBeloep
                        ' Setting the sum one past the target forces the Exit Do on the next pass,
                        ' even when the capped share is exactly the remainder.
                        pSumBeloep = pBeloep + 1
                    End If
                End If

                If pKodeBeloep <> 0 Then
                    Select Case rs1.Fields("Kode").Value
                        Case JOURNAL_KODE_AVRUNDING_PLUSS_BET
                            LnTapLow = LnTapLow - pKodeBeloep
                            LnTap = LnTap + pKodeBeloep
                        Case JOURNAL_KODE_AVRUNDING_PLUSS_BET_EGENANDEL
                            LnTapHigh = LnTapHigh - pKodeBeloep
                            LnTap = LnTap + pKodeBeloep
                        Case JOURNAL_KODE_RABATT1, JOURNAL_KODE_RABATT_STUDENTER
                            pMva = DataKonv.IkkeNullTall(rs1.Fields("MvaSats").Value)
                            ' A discount row with zero MvaSats still counts toward pSumBeloep but
                            ' moves nothing. Rates up to 16 go to the low bucket and higher rates
                            ' to the high bucket.
                            If pMva <> 0 Then
                                If pMva <= 16 Then
                                    LnTapLow = LnTapLow - pKodeBeloep
                                    LnTap = LnTap + pKodeBeloep
                                Else
                                    LnTapHigh = LnTapHigh - pKodeBeloep
                                    LnTap = LnTap + pKodeBeloep
                                End If
                            End If
                    End Select
                End If

                rs1.MoveNext()
            Loop
            rs1.Close()

        End If
    End Sub



    ''' <summary>
    ''' Marks the journal rows for one Agresso export with lngEcoExportID. It then commits the
    ''' transaction on AdoConExp if any row carries that id and fills the export accounts, and rolls
    ''' back otherwise. A transaction must already be open on AdoConExp, because ADO raises an error
    ''' on CommitTrans or RollbackTrans without one.
    ''' </summary>
    Private Sub PerformAgressoExport(ByVal idOfLastExportedJournalRow As Integer, ByVal idOfFirstJournalRowToExport As Integer, ByVal idOfLastJournalRowToExport As Integer, ByVal startDate As DateTime, ByVal endDate As DateTime, ByVal refDate As DateTime)
        chkVisDag.CheckState = CheckState.Checked
        chkVisNavn.CheckState = CheckState.Unchecked

        Dim exportDate As DateTime = refDate.Date
        Dim exportCenterNumber As Integer
        Dim centerNumber As String
        Dim query As String
        Dim rsNumberOfRows As Recordset

        ' For any reference date other than today, the fetch and the Dato filter below start at
        ' refDate, time included, and not at the given startDate.
        If Not exportDate = DateTime.Now.Date Then
            startDate = refDate
        End If

        SisteID = HentData(False, True, False, idOfFirstJournalRowToExport, exportCenterNumber, idOfLastJournalRowToExport, startDate, endDate, Nothing, 0L, False, False)

        ' For SieV4 in this configuration, the marking block runs only if EcoExportItem rows exist
        ' for this export id. Otherwise query is still Nothing, which VB concatenates as an empty
        ' string, so the block runs unconditionally.
        If OpusGlobal.Instance().IsKI() AndAlso IsEconomyTypeSie() AndAlso _
            OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.SieV4 Then
            query = "IF EXISTS (SELECT NULL FROM EcoExportItem WHERE EcoExport_ID = " & lngEcoExportID & ")" + Environment.NewLine
        End If
        query += "BEGIN" + Environment.NewLine
        ' Only unexported rows ('U' with EcoExport_ID 0) of the current company are claimed, and
        ' both ID bounds are inclusive.
        query += "UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & _
                 " AND ID >= " & idOfLastExportedJournalRow & " And ID <= " & idOfLastJournalRowToExport
        query &= " AND (Hon <> 0 OR KODE = 22000 OR TechnicanAmount <> 0) "
        ' Codes 2000, 2100, 2200 and 2300 are selected by Refdato from refDate. All other codes
        ' are selected by Dato from startDate. Both ranges run to the end of endDate.
        query &= " AND ((Journal.Dato between " & sqlDato(startDate, False, "00:00:00") & "  And " & sqlDato(endDate, False, "23:59:59") & " AND Not Journal.KODE in (2000,2100,2200,2300)) "
        query &= " OR (Journal.Refdato between " & sqlDato(refDate, False, "00:00:00") & " And " & sqlDato(endDate, False, "23:59:59") & " AND Journal.KODE in (2000,2100,2200,2300)))" + Environment.NewLine
        query += "END"
        AdoConExp.Execute(query)

        ' The count covers every journal row carrying this export id, not only the rows the UPDATE
        ' just marked.
        query = "SELECT COUNT(*) AS NumberOfRows FROM Journal WHERE EcoExport_ID = " & lngEcoExportID
        rsNumberOfRows = New Recordset
        rsNumberOfRows.ActiveConnection = AdoConExp
        rsNumberOfRows.Open(query)

        If Not rsNumberOfRows.EOF Then
            If (DataKonv.IkkeNullInteger(rsNumberOfRows.Fields("NumberOfRows").Value) > 0) Then
                AdoConExp.CommitTrans()

                ' A center number is passed on only when it is non-zero and the SieV4 conditions
                ' hold. Otherwise Nothing is passed.
                If Not (exportCenterNumber = 0) AndAlso OpusGlobal.Instance().IsKI() AndAlso IsEconomyTypeSie() AndAlso _
                   OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.SieV4 Then
                    centerNumber = exportCenterNumber.ToString
                Else
                    centerNumber = Nothing
                End If
                Dim status As Boolean = economyController.FillExportEconomyAccounts(lngEcoExportID, refDate, False, centerNumber)

                If status = True Then
                    _numberOfExportedAgressoFiles += 1
                End If
            Else
                AdoConExp.RollbackTrans()
            End If
        Else
            AdoConExp.RollbackTrans()
        End If
        rsNumberOfRows.Close()
    End Sub

    ''' <summary>
    ''' Runs the Agresso export for every active business in DSControlFiller.Business as the active
    ''' business, logging per-business and total file counts. Nothing here catches exceptions, so a
    ''' failure ends the loop before the ids and the flag are restored.
    ''' </summary>
    Public Sub RunAutomaticAgressoReport()
        IsAutomaticAgressoExport = True

        Dim oldCurrentCompanyId = OpusGlobal.Instance.ActiveBusiness.BLID
        Dim oldCurrentActorId = OpusGlobal.Instance.ActiveBusiness.ActorID

        Dim businesses As OPUS.Data.Main.DSControlFiller.BusinessDataTable = OpusGlobal.Instance.DSControlFiller.Business
        Dim totalNumberOfSieFiles As Integer

        AgressoLoggerInfo("Starting scheduled export to Agresso...")

        ' The form is loaded once, before the loop, and not once per business.
        Call Omsetn_Load(Me, System.EventArgs.Empty)
        For Each business As OPUS.Data.Main.DSControlFiller.BusinessRow In businesses
            If (business.Active) Then
                AgressoLoggerInfo("Exporting files for " & business.Item("CompanyName"))
                ' Each button handler call exports for the business whose BLID and ActorID are set
                ' here.
                OpusGlobal.Instance.ActiveBusiness.BLID = business.Item("BusinessLicenseID")
                OpusGlobal.Instance.ActiveBusiness.ActorID = business.Item("ActorID")
                Call btnAgresso_Click(Me, System.EventArgs.Empty)
                AgressoLoggerInfo("Exported " & _numberOfExportedAgressoFiles & " files for " & business.Item("CompanyName"))
                totalNumberOfSieFiles += _numberOfExportedAgressoFiles
            End If
        Next


        ' Reset BLID to original value:
        OpusGlobal.Instance.ActiveBusiness.BLID = oldCurrentCompanyId
        ' Reset ActorID to original value:
        OpusGlobal.Instance.ActiveBusiness.ActorID = oldCurrentActorId

        AgressoLoggerInfo(String.Format("Exported a total of {0} files", totalNumberOfSieFiles))
        IsAutomaticAgressoExport = False
    End Sub

    ''' <summary>
    ''' Runs the eco export for every active business that passes the licence filter, with each one
    ''' in turn as the active business. The per-business counter is reset before each handler call,
    ''' so the total is the sum of the individual counts.
    ''' </summary>
    Private Sub AutomaticEcoReport(ByVal directExport As Boolean, ByVal autoEcoExport As OPUS.Main.AutoEcoExport)
        IsAutomaticEcoExport = True
        ' Save ID of businessLicense to reset it back at end of procedure
        Dim oldCurrentCompanyId = _opusGlobal.ActiveBusiness.BLID
        ' Save ID of Clinic to reset it back at end of procedure
        Dim oldCurrentActorId = _opusGlobal.ActiveBusiness.ActorID

        Dim businesses As OPUS.Data.Main.DSControlFiller.BusinessDataTable = _opusGlobal.DSControlFiller.Business
        Dim totalNumberOfFiles As Integer

        Dim autoEcoExportString = autoEcoExport.ToString()
        Dim databaseName As String = _opusGlobal.LoginInfo.DatabaseName
        Dim serverName As String = _opusGlobal.LoginInfo.DbServer

        If (directExport = True) Then
            ' Direct exports get a server_database_ prefix. For example, server SRV\SQL and
            ' database Opus give SRV-SQL_Opus_ after the replacement below.
            _ecoExportFilePrefix = serverName & "_" & databaseName & "_"
            ' Replace \ with - in the filename. If user saves the file, windows may interpret the file as a path.
            _ecoExportFilePrefix = _ecoExportFilePrefix.Replace("\", "-")
        End If

        ExportLoggerInfo("-----------------------------------")
        If (directExport = True) Then
            ExportLoggerInfo(String.Format("Starting direct export to {0}...", autoEcoExportString))
        Else
            ExportLoggerInfo(String.Format("Starting scheduled export to {0}...", autoEcoExportString))
        End If
        ExportLoggerInfo("Server:   " & serverName)
        ExportLoggerInfo("Database: " & databaseName)

        Dim externalServiceFetcher = New OPUS.DataAccess.Main.ExternalServiceFetcher()
        ' The actor ids of businesses holding the BusinessLicense entity licence are fetched once
        ' and looked up per business by ActorID.
        Dim licensedForEntityBusinesses = externalServiceFetcher.GetBusinessesWithLicence(OPUS.Main.Entity.BusinessLicense.GetHashCode())
        ' Bellaren exports only businesses holding the BusinessLicense entity licence. Every
        ' other export type exports only businesses without it.
        Dim isEcoExportEnabled = autoEcoExport = OPUS.Main.AutoEcoExport.Bellaren

        For Each business As OPUS.Data.Main.DSControlFiller.BusinessRow In businesses
            Dim actorId = business.ActorID
            Dim isLicensedForEntityBusiness = licensedForEntityBusinesses.IndexOf(actorId) <> -1
            Dim doExport = False

            If isEcoExportEnabled Then
                doExport = isLicensedForEntityBusiness
            Else
                doExport = Not isLicensedForEntityBusiness
            End If

            If (business.Active) Then
                ' A business is exported only when it is active and passes the licence rule.
                If (doExport = True) Then
                    ExportLoggerInfo("-----------------------------------")
                    ExportLoggerInfo("Exporting files for " & business.Item("CompanyName"))
                    _opusGlobal.ActiveBusiness.BLID = business.Item("BusinessLicenseID")
                    _opusGlobal.ActiveBusiness.ActorID = business.Item("ActorID")
                    _numberOfExportedSieFiles = 0
                    Call OverførPB_Click(Me, System.EventArgs.Empty)
                    ExportLoggerInfo("Exported " & _numberOfExportedSieFiles & " files for " & business.Item("CompanyName"))
                    totalNumberOfFiles += _numberOfExportedSieFiles
                End If
            End If
        Next

        ' Reset businessLicenseID to original value:
        _opusGlobal.ActiveBusiness.BLID = oldCurrentCompanyId
        _opusGlobal.ActiveBusiness.ActorID = oldCurrentActorId

        ExportLoggerInfo(String.Format("Exported a total of {0} files", totalNumberOfFiles))
        ExportLoggerInfo("-----------------------------------")
        ExportLoggerInfo(String.Format("{0} export ended.", autoEcoExportString))
        ExportLoggerInfo("-----------------------------------")
        IsAutomaticEcoExport = False
    End Sub

    ''' <summary>
    ''' Selects the eco log file before the export starts: the Sie log for a Sie export in Sweden
    ''' and the Bellaren log for Bellaren. For any other combination, _ecoExportLogFile keeps its
    ''' previous value.
    ''' </summary>
    Public Sub RunAutomaticEcoReport(ByVal directExport As Boolean, autoEcoExportObj As OPUS.Main.AutoEcoExport)

        Dim country As OPUS.Main.OpusCountry = _opusGlobal.App.Country
        If (autoEcoExportObj = OPUS.Main.AutoEcoExport.SieExport AndAlso country = OPUS.Main.OpusCountry.Sweden) Then
            _ecoExportLogFile = "C:\OpusLogFiles\Sie.log"
        ElseIf (autoEcoExportObj = OPUS.Main.AutoEcoExport.Bellaren) Then
            _ecoExportLogFile = "C:\OpusLogFiles\Bellaren.log"
        End If

        AutomaticEcoReport(directExport, autoEcoExportObj)

    End Sub

End Class
