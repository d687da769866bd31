Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The program's resources (My\Resources.resx): strings and the images of its windows.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("OPUS.UI.DBTool.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property cmdBackup_Text() As String
            Get
                Return ResourceManager.GetString("cmdBackup_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdBrowse_Text() As String
            Get
                Return ResourceManager.GetString("cmdBrowse_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdCancel_Text() As String
            Get
                Return ResourceManager.GetString("cmdCancel_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdCheckAll_Text() As String
            Get
                Return ResourceManager.GetString("cmdCheckAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdClose_Text() As String
            Get
                Return ResourceManager.GetString("cmdClose_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdDelete_Text() As String
            Get
                Return ResourceManager.GetString("cmdDelete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdEdit_Text() As String
            Get
                Return ResourceManager.GetString("cmdEdit_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdExit_Text() As String
            Get
                Return ResourceManager.GetString("cmdExit_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdGetServers_Text() As String
            Get
                Return ResourceManager.GetString("cmdGetServers_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdLoadBackup_Text() As String
            Get
                Return ResourceManager.GetString("cmdLoadBackup_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdNew_Text() As String
            Get
                Return ResourceManager.GetString("cmdNew_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdOK_Text() As String
            Get
                Return ResourceManager.GetString("cmdOK_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdReset_Text() As String
            Get
                Return ResourceManager.GetString("cmdReset_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdRestore_Text() As String
            Get
                Return ResourceManager.GetString("cmdRestore_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdUncheckAll_Text() As String
            Get
                Return ResourceManager.GetString("cmdUncheckAll_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DBtool61() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("DBtool61", resourceCulture), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmConfigureBackup_Text() As String
            Get
                Return ResourceManager.GetString("frmConfigureBackup_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property grpLoginType_Text() As String
            Get
                Return ResourceManager.GetString("grpLoginType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property grpManualBackupType_Text() As String
            Get
                Return ResourceManager.GetString("grpManualBackupType_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property grpUserInformation_Text() As String
            Get
                Return ResourceManager.GetString("grpUserInformation_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblBackupDevice_Text() As String
            Get
                Return ResourceManager.GetString("lblBackupDevice_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblBackupInformation_Text() As String
            Get
                Return ResourceManager.GetString("lblBackupInformation_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblBackupSets_Text() As String
            Get
                Return ResourceManager.GetString("lblBackupSets_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblDataBackupSets_Text() As String
            Get
                Return ResourceManager.GetString("lblDataBackupSets_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblDatabase_Text() As String
            Get
                Return ResourceManager.GetString("lblDatabase_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblDatabases_Text() As String
            Get
                Return ResourceManager.GetString("lblDatabases_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblDestinationDatabaseName_Text() As String
            Get
                Return ResourceManager.GetString("lblDestinationDatabaseName_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblRestoreDestination_Text() As String
            Get
                Return ResourceManager.GetString("lblRestoreDestination_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblRestoreSource_Text() As String
            Get
                Return ResourceManager.GetString("lblRestoreSource_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property menuFile_Text() As String
            Get
                Return ResourceManager.GetString("menuFile_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property menuWindow_Text() As String
            Get
                Return ResourceManager.GetString("menuWindow_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mnuDeleteDatabase_Text() As String
            Get
                Return ResourceManager.GetString("mnuDeleteDatabase_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mnuDetachAttach_Text() As String
            Get
                Return ResourceManager.GetString("mnuDetachAttach_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mnuExit_Text() As String
            Get
                Return ResourceManager.GetString("mnuExit_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mnuLogOut_Text() As String
            Get
                Return ResourceManager.GetString("mnuLogOut_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mnuNewKassaDagbokDatabase_Text() As String
            Get
                Return ResourceManager.GetString("mnuNewKassaDagbokDatabase_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mnuNewRallavikDentalDatabase_Text() As String
            Get
                Return ResourceManager.GetString("mnuNewRallavikDentalDatabase_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mnuNewRallavikLabDatabase_Text() As String
            Get
                Return ResourceManager.GetString("mnuNewRallavikLabDatabase_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property New_() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("New_", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property optRestoreExistingDatabase_Text() As String
            Get
                Return ResourceManager.GetString("optRestoreExistingDatabase_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property optRestoreNewDatabase_Text() As String
            Get
                Return ResourceManager.GetString("optRestoreNewDatabase_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ProductName() As String
            Get
                Return ResourceManager.GetString("ProductName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resAlreadyExistsQuestion() As String
            Get
                Return ResourceManager.GetString("resAlreadyExistsQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resBackupDatabase() As String
            Get
                Return ResourceManager.GetString("resBackupDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resBackupFailed() As String
            Get
                Return ResourceManager.GetString("resBackupFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resBackupSucceeded() As String
            Get
                Return ResourceManager.GetString("resBackupSucceeded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resCreateTaskFailed() As String
            Get
                Return ResourceManager.GetString("resCreateTaskFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDatabaseConnectionFailed() As String
            Get
                Return ResourceManager.GetString("resDatabaseConnectionFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDatabaseFolder() As String
            Get
                Return ResourceManager.GetString("resDatabaseFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDatabaseServer() As String
            Get
                Return ResourceManager.GetString("resDatabaseServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDatabaseServerDoesNotExist() As String
            Get
                Return ResourceManager.GetString("resDatabaseServerDoesNotExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDate() As String
            Get
                Return ResourceManager.GetString("resDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDefaultSettings() As String
            Get
                Return ResourceManager.GetString("resDefaultSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDeleteDatabaseFailed() As String
            Get
                Return ResourceManager.GetString("resDeleteDatabaseFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDeleteDatabaseSucceeded() As String
            Get
                Return ResourceManager.GetString("resDeleteDatabaseSucceeded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDeleteTaskFailed() As String
            Get
                Return ResourceManager.GetString("resDeleteTaskFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDeleteTaskQuestion() As String
            Get
                Return ResourceManager.GetString("resDeleteTaskQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDeleteTaskSucceeded() As String
            Get
                Return ResourceManager.GetString("resDeleteTaskSucceeded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resEditTaskFailed() As String
            Get
                Return ResourceManager.GetString("resEditTaskFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resEndTime() As String
            Get
                Return ResourceManager.GetString("resEndTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resExecuteDatabaseQuery() As String
            Get
                Return ResourceManager.GetString("resExecuteDatabaseQuery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resFileName() As String
            Get
                Return ResourceManager.GetString("resFileName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resFilePath() As String
            Get
                Return ResourceManager.GetString("resFilePath", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resFriday() As String
            Get
                Return ResourceManager.GetString("resFriday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resFullDatabase() As String
            Get
                Return ResourceManager.GetString("resFullDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resGetDatabasesFailed() As String
            Get
                Return ResourceManager.GetString("resGetDatabasesFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resLastBackup() As String
            Get
                Return ResourceManager.GetString("resLastBackup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resLastScheduledBackup() As String
            Get
                Return ResourceManager.GetString("resLastScheduledBackup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resLastSuccesfulScheduledBackup() As String
            Get
                Return ResourceManager.GetString("resLastSuccesfulScheduledBackup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resLog() As String
            Get
                Return ResourceManager.GetString("resLog", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resLogin() As String
            Get
                Return ResourceManager.GetString("resLogin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resLoginFailed() As String
            Get
                Return ResourceManager.GetString("resLoginFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resMinute() As String
            Get
                Return ResourceManager.GetString("resMinute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resMonday() As String
            Get
                Return ResourceManager.GetString("resMonday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resNever() As String
            Get
                Return ResourceManager.GetString("resNever", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resNextScheduledBackup() As String
            Get
                Return ResourceManager.GetString("resNextScheduledBackup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resNone_() As String
            Get
                Return ResourceManager.GetString("resNone_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resNoSelectedDatabase() As String
            Get
                Return ResourceManager.GetString("resNoSelectedDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resOpenPathFailed() As String
            Get
                Return ResourceManager.GetString("resOpenPathFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resPosition() As String
            Get
                Return ResourceManager.GetString("resPosition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resRepeatEvery() As String
            Get
                Return ResourceManager.GetString("resRepeatEvery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resResetEvlevanUser() As String
            Get
                Return ResourceManager.GetString("resResetEvlevanUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resResetEvlevanUserFailed() As String
            Get
                Return ResourceManager.GetString("resResetEvlevanUserFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resResetEvlevanUserSucceeded() As String
            Get
                Return ResourceManager.GetString("resResetEvlevanUserSucceeded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resResetOpusUser() As String
            Get
                Return ResourceManager.GetString("resResetOpusUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resResetOpusUserFailed() As String
            Get
                Return ResourceManager.GetString("resResetOpusUserFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resResetOpusUserSucceeded() As String
            Get
                Return ResourceManager.GetString("resResetOpusUserSucceeded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resResetRallavikUser() As String
            Get
                Return ResourceManager.GetString("resResetRallavikUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resRestore() As String
            Get
                Return ResourceManager.GetString("resRestore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resRestoreDatabase() As String
            Get
                Return ResourceManager.GetString("resRestoreDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resRestoreFailed() As String
            Get
                Return ResourceManager.GetString("resRestoreFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resRestoreSucceeded() As String
            Get
                Return ResourceManager.GetString("resRestoreSucceeded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resSaturday() As String
            Get
                Return ResourceManager.GetString("resSaturday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resSchedule() As String
            Get
                Return ResourceManager.GetString("resSchedule", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resScheduled() As String
            Get
                Return ResourceManager.GetString("resScheduled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resServer() As String
            Get
                Return ResourceManager.GetString("resServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resSizeKb() As String
            Get
                Return ResourceManager.GetString("resSizeKb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resSmart() As String
            Get
                Return ResourceManager.GetString("resSmart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resSmoFunctionNotAvailable() As String
            Get
                Return ResourceManager.GetString("resSmoFunctionNotAvailable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resSmoFunctionOnlyAvailableFor2008() As String
            Get
                Return ResourceManager.GetString("resSmoFunctionOnlyAvailableFor2008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resStartDate() As String
            Get
                Return ResourceManager.GetString("resStartDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resStartTime() As String
            Get
                Return ResourceManager.GetString("resStartTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resStatus() As String
            Get
                Return ResourceManager.GetString("resStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resSunday() As String
            Get
                Return ResourceManager.GetString("resSunday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resTaskName() As String
            Get
                Return ResourceManager.GetString("resTaskName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resThursday() As String
            Get
                Return ResourceManager.GetString("resThursday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resTuesday() As String
            Get
                Return ResourceManager.GetString("resTuesday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resType() As String
            Get
                Return ResourceManager.GetString("resType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resUntouchableDatabase() As String
            Get
                Return ResourceManager.GetString("resUntouchableDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resUser() As String
            Get
                Return ResourceManager.GetString("resUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resUsername() As String
            Get
                Return ResourceManager.GetString("resUsername", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resWednesday() As String
            Get
                Return ResourceManager.GetString("resWednesday", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str190() As String
            Get
                Return ResourceManager.GetString("str190", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str191() As String
            Get
                Return ResourceManager.GetString("str191", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str193() As String
            Get
                Return ResourceManager.GetString("str193", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str197() As String
            Get
                Return ResourceManager.GetString("str197", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str207() As String
            Get
                Return ResourceManager.GetString("str207", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str208() As String
            Get
                Return ResourceManager.GetString("str208", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str210() As String
            Get
                Return ResourceManager.GetString("str210", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str236() As String
            Get
                Return ResourceManager.GetString("str236", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str237() As String
            Get
                Return ResourceManager.GetString("str237", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str238() As String
            Get
                Return ResourceManager.GetString("str238", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str239() As String
            Get
                Return ResourceManager.GetString("str239", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str272() As String
            Get
                Return ResourceManager.GetString("str272", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str275() As String
            Get
                Return ResourceManager.GetString("str275", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str276() As String
            Get
                Return ResourceManager.GetString("str276", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str287() As String
            Get
                Return ResourceManager.GetString("str287", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str288() As String
            Get
                Return ResourceManager.GetString("str288", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str304() As String
            Get
                Return ResourceManager.GetString("str304", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str311() As String
            Get
                Return ResourceManager.GetString("str311", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str312() As String
            Get
                Return ResourceManager.GetString("str312", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str313() As String
            Get
                Return ResourceManager.GetString("str313", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str319() As String
            Get
                Return ResourceManager.GetString("str319", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str320() As String
            Get
                Return ResourceManager.GetString("str320", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str322() As String
            Get
                Return ResourceManager.GetString("str322", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str323() As String
            Get
                Return ResourceManager.GetString("str323", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str324() As String
            Get
                Return ResourceManager.GetString("str324", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str325() As String
            Get
                Return ResourceManager.GetString("str325", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str326() As String
            Get
                Return ResourceManager.GetString("str326", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str327() As String
            Get
                Return ResourceManager.GetString("str327", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str328() As String
            Get
                Return ResourceManager.GetString("str328", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str333() As String
            Get
                Return ResourceManager.GetString("str333", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str334() As String
            Get
                Return ResourceManager.GetString("str334", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str335() As String
            Get
                Return ResourceManager.GetString("str335", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str342() As String
            Get
                Return ResourceManager.GetString("str342", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str346() As String
            Get
                Return ResourceManager.GetString("str346", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdAttach_Text() As String
            Get
                Return ResourceManager.GetString("cmdAttach_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmdDetach_Text() As String
            Get
                Return ResourceManager.GetString("cmdDetach_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resAlreadyExistsWarning() As String
            Get
                Return ResourceManager.GetString("resAlreadyExistsWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resAttachDatabaseFailed() As String
            Get
                Return ResourceManager.GetString("resAttachDatabaseFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resAttachDatabaseSucceeded() As String
            Get
                Return ResourceManager.GetString("resAttachDatabaseSucceeded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDetachDatabaseFailed() As String
            Get
                Return ResourceManager.GetString("resDetachDatabaseFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDetachDatabaseSucceeded() As String
            Get
                Return ResourceManager.GetString("resDetachDatabaseSucceeded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resDetachQuestion() As String
            Get
                Return ResourceManager.GetString("resDetachQuestion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property resInvalidDatabaseName() As String
            Get
                Return ResourceManager.GetString("resInvalidDatabaseName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str267() As String
            Get
                Return ResourceManager.GetString("str267", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
