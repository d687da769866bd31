Imports ADODB
Imports log4net
Imports OPUS.Global
Imports OPUS.UI.General

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase


    Private Sub CreateDummyEcoExportFile(ByRef lngFileEcoExportID As Long, ByVal pFileNumber As Integer, ByVal pfileName As String, ByVal pStartDate As Date, ByVal pEndDate As Date)
        Dim rsCreateFileEcoExport As New Recordset

        If Not IsReference(AdoConExp) Or AdoConExp Is Nothing Then
            AdoConExp = AdoCon
        End If

        ' FileEcoExportID = -1 opens an empty updatable set, used only to AddNew one row.
        rsCreateFileEcoExport.Open("SELECT TOP 1 FileEcoExportID, Company_ID, user_id, FileDate, FileNo, FileName FROM FileEcoExport WHERE FileEcoExportID = -1", AdoConExp, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        rsCreateFileEcoExport.AddNew()
        rsCreateFileEcoExport.Fields("Company_ID").Value = pubCID
        rsCreateFileEcoExport.Fields("user_id").Value = OpusGlobal.Instance.ActiveUser.UserID
        rsCreateFileEcoExport.Fields("FileDate").Value = Now()
        rsCreateFileEcoExport.Fields("FileNo").Value = pFileNumber
        rsCreateFileEcoExport.Fields("FileName").Value = pfileName
        rsCreateFileEcoExport.Update()
        ' The new FileEcoExportID can be read only after Update has stored the row.
        lngFileEcoExportID = rsCreateFileEcoExport.Fields("FileEcoExportID").Value
        rsCreateFileEcoExport.Close()

        ' Every not-yet-exported item for this company with RegDate inside the range is linked to
        ' the new file row.
        AdoConExp.Execute("UPDATE EcoExportItem SET Exported_ID = " & lngFileEcoExportID & " WHERE Exported_ID IS NULL AND " & _
                          "EcoExport_ID IN (SELECT EcoExportID FROM EcoExport WHERE Company_ID = " & pubCID & ") AND " & _
                          "Regdate >= '" & pStartDate & "' And RegDate <= '" & pEndDate & "'")
        _dummyEcoExportFileCreated = True

    End Sub

    Private Function IsJournalRegisteredFinancial(ByVal rs As Recordset) As Boolean

        If IsDBNull(rs.Fields("Kode").Value) Then
            Return False
        End If

        ' Only code 2500 with a CodeY above zero counts as a financed registration. A null Kode
        ' gives False.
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
        If _autoExportLogger Is Nothing Then
            StartExportLogger("C:\OpusLogFiles\Agresso.log")
        End If
    End Sub

    Private Sub StartExportLogger(ByVal loggerFile As String)
        Dim appender As New log4net.Appender.RollingFileAppender
        appender.Layout = New log4net.Layout.PatternLayout("%date [%thread] %-5level %logger (%file:%line) - %message%newline")
        appender.File = loggerFile
        appender.AppendToFile = True
        appender.MaximumFileSize = "1MB"
        ' Rolled files get the date appended, for example Sie.log_yyyy-MM-dd. This is what the
        ' "_*" pattern in DeleteOldExportLogs matches.
        appender.DatePattern = "_yyyy-MM-dd"
        appender.RollingStyle = log4net.Appender.RollingFileAppender.RollingMode.Date
        appender.ActivateOptions()

        ' setup Log4Net to log to our rolling file appender
        ' use an unique repository for the RootLogger
        Dim repoName As String = Me.GetType().FullName
        Dim repoNameRoot As String = repoName & "Repository"

        ' A repository with the same name cannot be created twice. The Nothing check in the Check
        ' methods keeps this to one call.
        log4net.Config.BasicConfigurator.Configure(log4net.LogManager.CreateRepository(repoNameRoot), appender)
        _autoExportLogger = log4net.LogManager.GetLogger(repoNameRoot, repoName)

        ' delete old log files
        DeleteOldExportLogs(loggerFile, 30)
    End Sub

    Private Sub DeleteOldExportLogs(ByVal loggerFile As String, ByVal daysToKeepLogFiles As Integer)
        Dim directoryName As String = System.IO.Path.GetDirectoryName(loggerFile)
        Dim fileName As String = System.IO.Path.GetFileName(loggerFile)

        Dim info As New System.IO.DirectoryInfo(directoryName)
        ' The live log file has no underscore suffix, so it is never deleted here.
        For Each fsInfo As System.IO.FileInfo In info.GetFiles(fileName + "_*")
            ' Days counts whole days only, so with 30 a file must be at least 31 full days old.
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
        If (_autoExportLogger Is Nothing) Then
            StartExportLogger(_ecoExportLogFile)
        End If
    End Sub

    Private Sub DisplayOrLogExportMessage(ByVal infoMessage As String, Optional showWarning As Boolean = False, Optional showError As Boolean = False)
        ' During automatic export, messages go to the log instead of a dialog. Warning takes
        ' precedence over error when both flags are set.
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

    Private Function GetPatientDetailsForUntransferedPayments(ByVal untransferedRows() As DataRow) As String
        Dim message As New Text.StringBuilder
        For Each untransferedRow As DataRow In untransferedRows
            ' N2 formats Hon with two decimals.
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
        ' Hon is negated, so a negative loss row gives a positive amount to cover.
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


        ' When ID is zero or missing, LnTap, LnTapLow and LnTapHigh come back unchanged.
        If pJournalID > 0 Then

            ' Only rows on the same invoice (FaktID) with the four rounding and discount codes are
            ' read.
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
            Do While Not rs1.EOF
                ' The loop takes rounding and discount rows until their sum covers pBeloep,
                ' clipping the last one. With pBeloep 100 and rows of 60 and 70, it takes 60, then
                ' 40, and sets pSumBeloep to 101 so the next pass exits. When Hon is zero or
                ' positive, pBeloep is zero or less and nothing is adjusted.
                If pSumBeloep >= pBeloep Then
                    Exit Do
                End If

                pKodeBeloep = DataKonv.IkkeNullTall(rs1.Fields("Hon").Value)
                If pKodeBeloep <> 0 Then
                    If pKodeBeloep + pSumBeloep < pBeloep Then
                        pSumBeloep += pKodeBeloep
                    Else
                        pKodeBeloep = pBeloep - pSumBeloep
                        ' Setting the sum one past pBeloep ends the loop even after the clipped
                        ' amount has been used.
                        pSumBeloep = pBeloep + 1
                    End If
                End If

                If pKodeBeloep <> 0 Then
                    ' Each amount is moved out of the low or high bucket and into LnTap, so LnTap
                    ' + LnTapLow + LnTapHigh keeps its total.
                    Select Case rs1.Fields("Kode").Value
                        Case JOURNAL_KODE_AVRUNDING_PLUSS_BET
                            LnTapLow = LnTapLow - pKodeBeloep
                            LnTap = LnTap + pKodeBeloep
                        Case JOURNAL_KODE_AVRUNDING_PLUSS_BET_EGENANDEL
                            LnTapHigh = LnTapHigh - pKodeBeloep
                            LnTap = LnTap + pKodeBeloep
                        Case JOURNAL_KODE_RABATT1, JOURNAL_KODE_RABATT_STUDENTER
                            pMva = DataKonv.IkkeNullTall(rs1.Fields("MvaSats").Value)
                            ' Discount rows with MvaSats 0 move nothing. A rate of 16 or below
                            ' goes to the low bucket and anything higher goes to the high bucket.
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



End Class
