' Main MDI window of the database tool: it translates its captions, decides on load which menu
' items to show from registry values and installed Windows services, and opens a child or modal
' form for each task. Every form it opens gets the LoginInfo held by _bRallavikDatabaseTool, which
' the constructor creates. Logging in again copies the global connection's LoginInfo into that
' object, so forms opened afterwards and the footer labels see the new server and user. Backup
' first checks the SMO assembly and the server's major version, and restore first checks that the
' server host is this machine. Boosting changes a server setting, restarts the service and reads
' the setting back to tick the matching menu item.
Imports OPUS.UI.DBTool
Imports OPUS.General
Imports OPUS.UI.General
Imports OPUS.DataAccess

Namespace Global.OPUS.UI.DBTool
Public Class frmMain
        Inherits frmBase

    ''' <summary>
    ''' Replaced by CheckSmos on each backup request, and used there only to read the server
    ''' version.
    ''' </summary>
    Private services As OPUS.DataAccess.DBManager = Nothing

    ''' <summary>
    ''' Source of the LoginInfo passed to every form this window opens; Login updates it in place
    ''' with Set instead of replacing the object, so it keeps the same identity for the whole life
    ''' of the window.
    ''' </summary>
    Private WithEvents _bRallavikDatabaseTool As BOpusDatabaseTool = Nothing

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Translate runs after InitializeComponent so the resource texts replace the designer
        ' texts. It also runs before the tool object exists, so it cannot use
        ' _bRallavikDatabaseTool.
        Translate()

        ' Must exist before the Load handler runs, because SetDbFooter, SetUserFooter and every
        ' menu handler read LoginInfo through this object.
        _bRallavikDatabaseTool = New BOpusDatabaseTool(DatabaseTool.LoginInfo)

    End Sub

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' An exception in any check below is only traced, and it skips every later step in this
        ' block, including the footers, for this load.
        Try
            ' Check if user has access to menu for creating an Rallavik database
            ShowMenuNewDatabase()

            ' Check if user has access to menu for creating an Rallavik Lab database
            ShowMenuNewRALLAVIKLabDatabase()

            ' Check if user has access to RallavikService
            ShowRALLAVIKService()

            ' These four items are set unconditionally here; no registry or service check decides
            ' them.
            mnuQuery.Visible = True
            mnuDeleteRallavikUser.Visible = False

            mnuImpExp.Visible = False
            mnuBoost.Visible = False

            ' Set footer with active server
            SetDbFooter()
            SetUserFooter()

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Sets the footer with active server instance
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDbFooter()
        ' Set footer with active server.
        Try
            ' An exception, for example from a missing LoginInfo, is swallowed and leaves the
            ' label with its earlier text.
            lblActiveDB.Text = String.Format("{0}: {1}", My.Resources.resServer, _bRallavikDatabaseTool.LoginInfo.ServerInstanceName)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the footer with active user account
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetUserFooter()
        Try
            ' Same pattern as SetDbFooter: a failure keeps the old label text.
            lblActiveUser.Text = String.Format("{0}: {1}", My.Resources.resUser, _bRallavikDatabaseTool.LoginInfo.DbUserName)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        Me.Refresh()
        ' Show About Form
        ShowAbout()
    End Sub

    Private Sub ShowAbout()
        Dim aboutForm As DBTools.frmAbout = Nothing

        ' The About dialog is modal, so Dispose runs only after the user closes it, and Refresh
        ' then repaints the main window behind it.
        aboutForm = New DBTools.frmAbout(_bRallavikDatabaseTool.LoginInfo, DatabaseTool.App)
        aboutForm.ShowDialog(Me)
        aboutForm.Dispose()
        Me.Refresh()

    End Sub

    Private Sub mnuBoostHigh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBoostHigh.Click
        Me.Refresh()

        ' true for High
        BoostSQLServer(True)
    End Sub

    Private Sub mnuBoostNormal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBoostNormal.Click
        Me.Refresh()

        ' false for Normal
        BoostSQLServer(False)
    End Sub

    Private Sub mnuDeleteDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteDatabase.Click
        Me.Refresh()
        ' Child windows open non-modally inside this MDI parent; WindowState is set after Show so
        ' the new child is reset to a normal-size window once it is shown.
        Dim frm As New frmDelete(_bRallavikDatabaseTool.LoginInfo)
        frm.MdiParent = Me
        frm.Show()
        frm.WindowState = FormWindowState.Normal
        frm.Refresh()
    End Sub

    ' Open new window
    Private Sub mnuDeleteRallavikUser_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteRallavikUser.Click
        Me.Refresh()

        ' Show "Reset User" window for user "Rallavik"
        Dim frm As New frmReset(_bRallavikDatabaseTool.LoginInfo, frmReset.EnumResetType.OpusUser)

        frm.MdiParent = Me
        frm.Show()
        frm.WindowState = FormWindowState.Normal
        frm.Refresh()
    End Sub

    Private Sub mnuDeleteEvlevanUser_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteEvlevanUser.Click
        Me.Refresh()

        ' Show "Reset User" window for user "Evlevan"
        Dim frm As New frmReset(_bRallavikDatabaseTool.LoginInfo, frmReset.EnumResetType.EvlevanUser)

        frm.MdiParent = Me
        frm.Show()
        frm.WindowState = FormWindowState.Normal
        frm.Refresh()
    End Sub

    Private Sub mnuDetachAttachDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDetachAttachDatabase.Click
        Me.Refresh()
        Dim frm As New frmDetachAttach(_bRallavikDatabaseTool.LoginInfo)

        frm.MdiParent = Me
        frm.Show()
        frm.WindowState = FormWindowState.Normal
        frm.Refresh()
    End Sub

    Private Sub mnuImpExp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImpExp.Click
    End Sub

    Private Function SameDBVer(ByRef lngDBVerFrom As Integer, ByRef lngDBVerTo As Integer) As Boolean
        Dim blnResult As Boolean = False

        Try
        Catch ex As System.Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try

        Return blnResult
    End Function

    Private Sub mnuQuery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuQuery.Click
        Me.Refresh()
        ' The query window, like the About form, also receives DatabaseTool.App besides the login.
        Dim frm As New DBTools.frmDBTools(_bRallavikDatabaseTool.LoginInfo, DatabaseTool.App)
        frm.MdiParent = Me
        frm.Show()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Returns the chosen file name, or an empty string when the dialog is cancelled or an error is
    ''' raised; errors go to DatabaseTool.ShowError through the On Error handler below.
    ''' </summary>
    Private Function GetPath() As String
        GetPath = ""

        On Error GoTo ErrorHandler

        'Add Standard Access format (*.mdb)
        openFileDialog.FileName = ""
        openFileDialog.Filter = "Access databases (*.mdb)|*.mdb|Rallavik database (Rallavik.mdb)|Rallavik.mdb"
        openFileDialog.FilterIndex = 0
        ' Both existence checks are off, so the dialog can return the name of a file that does not
        ' exist yet.
        openFileDialog.CheckPathExists = False
        openFileDialog.CheckFileExists = False
        openFileDialog.ShowReadOnly = False

        Dim result As DialogResult = openFileDialog.ShowDialog(Me)
        If result = DialogResult.OK Then
            Return openFileDialog.FileName
        End If


        ' Reached only when the dialog was not confirmed; leaving here keeps the empty result and
        ' skips the error handler.
        Exit Function

ErrorHandler:
        GetPath = ""
        DatabaseTool.ShowError(Err(), "frmMain: GetPath")
    End Function

    Private Sub ShowMenuNewDatabase()
        ' Set unconditionally; whether it can be used is decided later in Login through Enabled.
        mnuCreateRallavikDentalDatabase.Visible = True
    End Sub

    Private Sub ShowMenuDeleteEvlevanUser()
        ' Shows the item only when the App Paths key has a non-empty Path value; it never hides
        ' the item.
        Dim strRegistry As String = OPUS.General.OpusRegistry.ReadLocalMachine("Software\Microsoft\Windows\CurrentVersion\App Paths\EvlevanLT.exe", "Path")
        If strRegistry <> "" Then
            mnuDeleteEvlevanUser.Visible = True
        End If
    End Sub

    Private Sub ShowMenuNewKassadagbokDatabase()
        Dim strRegistry As String

        ' Same rule as ShowMenuDeleteEvlevanUser: an empty or missing Path leaves the item as the
        ' designer set it.
        strRegistry = OPUS.General.OpusRegistry.ReadLocalMachine("Software\Microsoft\Windows\CurrentVersion\App Paths\Kassadagbok.exe", "Path")

        ' Show Kassadagbok option if path Is found
        If strRegistry <> "" Then
            mnuCreateKassaDagbokDatabase.Visible = True
        End If

    End Sub

    Private Sub ShowMenuNewRALLAVIKLabDatabase()
        Dim strRegistry As String = ""

        ' Hidden first so the item stays hidden when both registry lookups below come back empty.
        mnuCreateRallavikLabDatabase.Visible = False

        ' Open using ODBC source
        strRegistry = OPUS.General.OpusRegistry.ReadCurrentUser("Software\VB and VBA Program Settings\Rallavik Lab\ODBC", "Database")

        ' Show Rallavik Lab option if path Is found
        If strRegistry <> "" Then
            mnuCreateRallavikLabDatabase.Visible = True
        Else
            ' Fallback to the machine-wide App Paths entry, read only when the per-user ODBC
            ' setting has no Database value.
            strRegistry = OPUS.General.OpusRegistry.ReadLocalMachine("Software\Microsoft\Windows\CurrentVersion\App Paths\Rallavik Lab.exe", "Path")
            ' Show Rallavik Lab option if path Is found
            If strRegistry <> "" Then
                mnuCreateRallavikLabDatabase.Visible = True
            End If
        End If

    End Sub

    Private Sub LogoutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLogout.Click
        Refresh()
        ' Logging out re-runs the login dialog on this same window; cancelling it closes the
        ' application window.
        Login()
    End Sub

    Private Sub ExitDatabaseToolToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExit.Click
        Refresh()

        Close()
    End Sub

    Private Sub Login()
        ' The dialog edits the global connection's LoginInfo, not the one held by
        ' _bRallavikDatabaseTool; the copy between them happens only on OK.
        Dim frm As frmLogin = New frmLogin(DatabaseTool.g_connection.LoginInfo, False)

        Dim result As DialogResult = frm.ShowDialog(Me)
        ' Show the parent form immediately. This is done to avoid that the modal form is also invisible
        Me.Refresh()

        ' Disposed as soon as the result is read, since nothing after this needs the dialog.
        frm.Dispose()
        frm = Nothing

        If result = DialogResult.OK Then
            ' Copied before the IsLoggedIn test, so the footers show the new server and user even
            ' when the connection reports it is not logged in.
            _bRallavikDatabaseTool.LoginInfo.Set(DatabaseTool.g_connection.LoginInfo)
            ' Menus are only ever enabled here, never disabled, so an OK that leaves the
            ' connection logged out keeps them as they were.
            If DatabaseTool.g_connection.IsLoggedIn Then
                ' Creating a Rallavik Dental database stays enabled only when
                ' DatabaseTool.g_localhost is set.
                If DatabaseTool.g_localhost Then
                    mnuCreateRallavikDentalDatabase.Enabled = True
                Else
                    mnuCreateRallavikDentalDatabase.Enabled = False
                End If

                menuFile.Enabled = True
                menuDatabase.Enabled = True
                menuAccess.Enabled = True
                menuMaintenance.Enabled = True
                menuHelp.Enabled = True

            Else

            End If

            ' Set footer with active server
            SetDbFooter()
            SetUserFooter()
        Else
            ' Any result other than OK closes the main window.
            Close()
        End If


    End Sub


    Private Sub mnuCreateRallavikDentalDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCreateRallavikDentalDatabase.Click
        Me.Refresh()

        CreateDatabase(OPUS.UI.DBManager.frmDatabaseManager.DataBaseType.Opus60)
    End Sub

    Private Sub mnuCreateKassaDagbokDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCreateKassaDagbokDatabase.Click
        Me.Refresh()

        CreateDatabase(OPUS.UI.DBManager.frmDatabaseManager.DataBaseType.Kassadagbok)
    End Sub

    Private Sub mnuCreateRallavikLabDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCreateRallavikLabDatabase.Click
        Me.Refresh()

        ' Show create database form
        CreateDatabase(OPUS.UI.DBManager.frmDatabaseManager.DataBaseType.OpusLab)
    End Sub

    ''' <summary>
    ''' Opens the database manager modally for the given type, starting in the default data path,
    ''' and returns True only when it closes with OK; an exception is traced and gives False.
    ''' </summary>
    Private Function CreateDatabase(ByVal dbType As OPUS.UI.DBManager.frmDatabaseManager.DataBaseType) As Boolean
        Dim blnCreateDatabase As Boolean = False

        Try
            ' Show create database form
            Dim frmDatabaseManager As OPUS.UI.DBManager.frmDatabaseManager = Nothing

            ' Show create database form
            frmDatabaseManager = New OPUS.UI.DBManager.frmDatabaseManager(_bRallavikDatabaseTool.LoginInfo, DatabaseTool.App, dbType)

            ' Specify default folder
            frmDatabaseManager.DefaultFolder = DatabaseTool.GetDefaultDataPath

            frmDatabaseManager.Icon = My.Resources.DBtool61

            Dim result As DialogResult = System.Windows.Forms.DialogResult.None

            result = frmDatabaseManager.ShowDialog
            ' Disposed right after ShowDialog returns, because only the dialog result is needed
            ' afterwards.
            frmDatabaseManager.Dispose()

            Me.Refresh()

            If result = DialogResult.OK Then
                ' Database created
                blnCreateDatabase = True
            Else
                blnCreateDatabase = False
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try

        Return blnCreateDatabase

    End Function

    Private Sub mnuBackupDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBackupDatabase.Click
        ' The backup window opens only if CheckSmos accepts both the SMO assembly and the server
        ' version; when it refuses, CheckSmos has already shown the warning.
        If CheckSmos(DatabaseTool.LoginInfo) Then

            Me.Refresh()

            ' Show database backup form
            Dim frm As New frmBackup(_bRallavikDatabaseTool.LoginInfo)

            frm.MdiParent = Me
            frm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Restore opens only when the host part of the server instance name is this machine's name or a
    ''' local alias, compared without regard to case. For example "PC1\SQLEXPRESS" passes on machine "PC1".
    ''' </summary>
    Private Sub mnuRestoreDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRestoreDatabase.Click
        Me.Refresh()

        ' Show database restore form
        Dim strHost As String = _bRallavikDatabaseTool.LoginInfo.ServerInstanceName.Split("\"c, ","c)(0).Trim.ToUpper
        ' Splitting on both backslash and comma drops an instance name or a port, so "pc1,1433"
        ' and "PC1\SQLEXPRESS" both reduce to "PC1".
        If strHost = Environment.MachineName.ToUpper OrElse strHost = "." OrElse strHost = "(LOCAL)" OrElse strHost = "LOCALHOST" Then

            Dim frm As New frmRestore(_bRallavikDatabaseTool.LoginInfo)

            frm.MdiParent = Me
            frm.Show()
        Else
            ' For a remote host only the message is shown, and no restore window opens.
            MessageBox.Show(My.Resources.str346)
        End If
    End Sub

    ''' <summary>
    ''' Works on its own BOpusDatabaseTool rather than the shared one, and calls EraseConnection on
    ''' each of its three exit paths so only this temporary connection is closed.
    ''' </summary>
    Private Sub BoostSQLServer(Optional ByVal bHigh As Boolean = False)
        Dim rallavikTool As BOpusDatabaseTool = Nothing
        Dim strCurrent As String = ""
        Dim serviceStat As Integer = 0
        Dim strResult As String = ""

        ' Show wait cursor
        Cursor.Current = Cursors.WaitCursor

        ' Set boost on SQL Server
        rallavikTool = New BOpusDatabaseTool(_bRallavikDatabaseTool.LoginInfo)

        ' Initialize server (set database to master)
        rallavikTool.InitializeConnection(_bRallavikDatabaseTool.LoginInfo.DatabaseName, _bRallavikDatabaseTool.LoginInfo.DbUserName, _bRallavikDatabaseTool.LoginInfo.DbPassword, _bRallavikDatabaseTool.LoginInfo.ServerInstanceName, _bRallavikDatabaseTool.LoginInfo.IntegratedSecurity)

        ' Boost server
        rallavikTool.BoostSQLServer(strCurrent, bHigh)

        ' Set curso back to standard
        Cursor.Current = Cursors.Default

        ' The tool's BoostSQLServer call has already run before this prompt; cancelling here skips
        ' only the user check, the service restart and the read-back.
        Dim strMessage As String = My.Resources.str322 & vbNewLine & _
                                   My.Resources.str323 & vbNewLine & _
                                   My.Resources.str324

        ' Inform user and ask if to continue
        Dim response As Windows.Forms.DialogResult = General.UserMessage.ShowWarningQuestionOKCancel(Me, strMessage)
        Me.Refresh()
        If response = DialogResult.OK Then

            ' Close all users 
            rallavikTool.CheckUsers(strResult, "")
            ' A non-empty list of connected users stops the restart: the list is shown, the
            ' connection is released and the sub ends without restarting.
            If strResult <> "" Then
                ' Users found - Display and inform
                Dim strUserText As String = My.Resources.str326 & vbNewLine & My.Resources.str335 & vbNewLine & strResult & vbNewLine & My.Resources.str272
                General.UserMessage.ShowWarning(Me, strUserText)
                Me.Refresh()
                rallavikTool.EraseConnection()
                Exit Sub
            End If

            ' Show wait cursor
            Cursor.Current = Cursors.WaitCursor

            ' Restart SQL service and check for error
            serviceStat = DatabaseTool.RestartService

            ' Read and display current setting
            strCurrent = ""
            ' Read after the restart so the ticked menu item reflects what the server reports, not
            ' what was requested.
            rallavikTool.GetCurrentBoostSQLServer(strCurrent)
            rallavikTool.EraseConnection()
            rallavikTool = Nothing
            ' Show text
            Select Case strCurrent
                ' "1" means high and "0" normal; any other value leaves both ticks unchanged and
                ' is shown as it was read in the message below.
                Case "1"
                    strCurrent = My.Resources.str333
                    ' Set menu as checked
                    mnuBoostHigh.Checked = True
                    mnuBoostNormal.Checked = False

                Case "0"
                    strCurrent = My.Resources.str334
                    ' Set menu as checked
                    mnuBoostNormal.Checked = True
                    mnuBoostHigh.Checked = False

                Case Else
                    ' Error
            End Select


            ' Show default cursor
            Cursor.Current = Cursors.Default

            ' A RestartService result of 1 counts as success; any other value shows the error
            ' text, still followed by the setting read back.
            If serviceStat = 1 Then
                ' Inform user of succes
                General.UserMessage.ShowInformation(Me, My.Resources.str325 & ": " & strCurrent)
                Me.Refresh()
            Else
                ' Inform user of error, but continue
                General.UserMessage.ShowError(Me, My.Resources.str326 & vbNewLine & My.Resources.str327 & vbNewLine & My.Resources.str328 & ": " & strCurrent)
                Me.Refresh()
            End If


        Else
            rallavikTool.EraseConnection()
        End If
    End Sub

    ''' <summary>
    ''' Sets every caption from resources; the title joins the product name with the application's
    ''' version, and the Exit and About texts include the product name.
    ''' </summary>
    Public Overrides Sub Translate()
        Try
            Dim strTitle As String

            strTitle = String.Format("{0} {1}", My.Resources.ProductName, Application.ProductVersion)
            Me.Text = strTitle

            menuFile.Text = My.Resources.menuFile_Text
            mnuLogout.Text = My.Resources.mnuLogOut_Text
            mnuExit.Text = String.Format("{0} {1}", My.Resources.mnuExit_Text, My.Resources.ProductName)

            menuDatabase.Text = My.Resources.lblDatabase_Text
            mnuCreateRallavikDentalDatabase.Text = My.Resources.mnuNewRallavikDentalDatabase_Text

            menuAccess.Text = My.Resources.str207
            mnuImpExp.Text = My.Resources.str208
            mnuQuery.Text = My.Resources.resExecuteDatabaseQuery
            menuMaintenance.Text = My.Resources.str210
            mnuBackupDatabase.Text = My.Resources.resBackupDatabase
            mnuRestoreDatabase.Text = My.Resources.resRestoreDatabase
            mnuDeleteDatabase.Text = My.Resources.mnuDeleteDatabase_Text
            mnuDetachAttachDatabase.Text = My.Resources.mnuDetachAttach_Text
            mnuBoost.Text = My.Resources.str311
            mnuBoostHigh.Text = My.Resources.str312
            mnuBoostNormal.Text = My.Resources.str313

            mnuDeleteRallavikUser.Text = My.Resources.resResetRallavikUser
            mnuDeleteEvlevanUser.Text = My.Resources.resResetEvlevanUser

            mnuCreateRallavikLabDatabase.Text = My.Resources.mnuNewRallavikLabDatabase_Text

            mnuCreateKassaDagbokDatabase.Text = My.Resources.mnuNewKassaDagbokDatabase_Text

            menuWindow.Text = My.Resources.menuWindow_Text
            menuHelp.Text = My.Resources.str319
            ' str320 is used as a format string, so its {0} placeholder receives the product name.
            mnuAbout.Text = String.Format(My.Resources.str320, My.Resources.ProductName)

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

    ' Open new window
    Private Sub RALLAVIKServiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RALLAVIKServiceToolStripMenuItem.Click
        Me.Refresh()

        Dim frm As DBTools.frmRALLAVIKService = Nothing

        frm = New DBTools.frmRALLAVIKService

        frm.MdiParent = Me
        frm.Show()
        Me.Refresh()
    End Sub

    Private Sub ShowRALLAVIKService()
        ' Initialize RALLAVIKService menu to false
        RALLAVIKServiceToolStripMenuItem.Visible = False

        Dim s() As System.ServiceProcess.ServiceController = System.ServiceProcess.ServiceController.GetServices
        Dim ser As System.ServiceProcess.ServiceController
        Dim strException As String
        Dim strVersion As String
        Dim lngVersion As Long

        ' Check if RALLAVIKService is allowed to be visible
        For Each ser In s
            ' Only the first service whose name matches is examined, because the loop exits after
            ' it.
            If ser.ServiceName.ToUpper = "OPUSSERVICE" Then
                ' Check version
                strException = OPUS.General.OpusRegistry.ReadLocalMachine("SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\App Paths\\RallavikService.exe", "")
                ' The empty value name reads the key's default value, the executable's full path;
                ' an exception here reaches the Load handler, which traces it and skips the
                ' footers.
                strVersion = FileVersionInfo.GetVersionInfo(strException).FileVersion
                lngVersion = Convert.ToInt64(strVersion.Replace(".", ""))

                If lngVersion <= 6060 Then
                    RALLAVIKServiceToolStripMenuItem.Visible = True
                End If
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Requires both an SMO assembly accepted by CheckSmoAssemblyVersion(10, 0) and a server whose
    ''' major version is exactly 10; each failure shows its own warning and returns False.
    ''' </summary>
    Private Function CheckSmos(ByVal loginInfo As LoginInfo) As Boolean
        'This piece of codes checks Microsoft.SqlServer.Smo.dll assembly version before proceeding to other forms.
        services = New OPUS.DataAccess.DBManager(loginInfo)

        ' The part of the version string before the first dot is taken as the major version, e.g.
        ' "10.50.1600" gives 10.
        Dim sqlVersion As Integer = Convert.ToInt32(services.GetSQLServerVersion.Split("."c)(0))
        ' The server version has already been read here even if the assembly check then fails, and
        ' an exception from reading it reaches the backup click handler.
        Dim smoAssembly As SmoAssemblyService = New SmoAssemblyService

        'check SMO assembly version
        If smoAssembly.CheckSmoAssemblyVersion(10, 0) = False Then
            OPUS.UI.General.UserMessage.ShowWarning(My.Resources.resSmoFunctionNotAvailable)
            Return False
        Else
            'check if the sql server is Sql 2008
            If sqlVersion <> 10 Then 'Sql 2008
                ' A version such as "11.0.2100" gives 11 and is refused here.
                OPUS.UI.General.UserMessage.ShowWarning(My.Resources.resSmoFunctionOnlyAvailableFor2008)
                Return False
            Else
                Return True
            End If
        End If

    End Function
End Class
End Namespace
