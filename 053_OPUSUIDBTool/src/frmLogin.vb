' Login dialog that collects a SQL Server instance, a login type and credentials, and stores them
' in the shared g_connection object. On load it restores the saved login-type choice, copies the
' server and user name into g_connection.LoginInfo, fills the server list and moves focus. OK
' writes the form's values into g_connection through SetOpusGlobal, then test-connects to the
' master database and returns DialogResult.OK only if that connection succeeds. Otherwise it shows
' an error and keeps the dialog open. Closing the form in any way saves the login-type choice to
' the user settings.
#Region "Directives"
Imports OPUS.Common
Imports OPUS.UI.General
Imports OPUS.DataAccess
Imports OPUS.DataAccess.DatabaseTool
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Smo.Wmi
Imports Microsoft.SqlServer.Management.Smo
Imports System.Security.Principal
Imports OPUS.Data.DBTool
Imports System.IO
#End Region

Public Class frmLogin

    Inherits OPUS.UI.General.frmBase

#Region "Private Variables"

    ''' <summary>
    ''' Set from the constructor's standAlone argument; the one-argument constructor leaves it
    ''' False.
    ''' </summary>
    Private _standAlone As Boolean = False
    ''' <summary>
    ''' Raised while the server list is rebuilt; GetServers saves the value it had on entry and
    ''' restores it in Finally, so an outer caller's state is kept.
    ''' </summary>
    Private _updatingData As Boolean = False

#End Region 'Private Variables

#Region "Private Properties"

    ''' <summary>
    ''' Created from the constructor's login info and later handed to the change-password dialog, so
    ''' both forms share one instance.
    ''' </summary>
    Private WithEvents _bOpusDatabaseTool As BOpusDatabaseTool = Nothing

#End Region 'Private Properties

#Region "Constructor"

    ''' <summary>
    ''' Throws so the form cannot be built without login info.
    ''' </summary>
    Private Sub New()
        Throw New NotSupportedException()
    End Sub

    Public Sub New(ByVal loginInfo As OPUS.General.LoginInfo)
        Me.New(loginInfo, False)
    End Sub

    Public Sub New(ByVal loginInfo As OPUS.General.LoginInfo, ByVal standAlone As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Translate runs after InitializeComponent because it writes captions into the controls
        ' that call creates.
        Me.Translate()
        _standAlone = standAlone
        _bOpusDatabaseTool = New BOpusDatabaseTool(loginInfo)

    End Sub

#End Region

#Region "Class Methods"

#Region "Loading"

    ''' <summary>
    ''' Order matters: LoadSettings sets the radio buttons, and a change in Checked can run the
    ''' CheckedChanged handlers that fill the user name, so the trimmed texts are copied into
    ''' LoginInfo only after that and before the server list is reloaded.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Initialize variables
            Me.Clear()
            Me.LoadSettings()
            g_connection.LoginInfo.ServerInstanceName = cboServers.Text.Trim
            g_connection.LoginInfo.DbUserName = txtUsername.Text.Trim

            Me.GetServers()
            Me.SetControls()
        Catch ex As Exception
            ' Failures are only traced, so the form still opens with whatever state was reached.
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

    Private Sub frmLogin_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Runs on Cancel as well as OK, so the login-type choice is saved either way; the password
        ' box is then emptied.
        SaveSettings()
        txtPassword.Text = ""

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LoadSettings()
        ' CallUpgrade is true once after a settings version change; Upgrade carries the previous
        ' values forward, and clearing and saving the flag makes this happen only once.
        If My.MySettings.Default.CallUpgrade Then
            My.MySettings.Default.Upgrade()
            My.MySettings.Default.CallUpgrade = False
            My.MySettings.Default.Save()
        End If

        cboServers.Text = cboServers.Text.Trim
        txtUsername.Text = txtUsername.Text.Trim

        ' If neither stored flag is true, as with fresh settings, SQL login is chosen so that
        ' exactly one option starts checked.
        If My.MySettings.Default.frmLogin_optSqlLogin_Checked _
                        Or My.MySettings.Default.frmLogin_optWindowsLogin_Checked Then
            optSqlLogin.Checked = My.MySettings.Default.frmLogin_optSqlLogin_Checked
            optWindowsLogin.Checked = My.MySettings.Default.frmLogin_optWindowsLogin_Checked
        Else
            optSqlLogin.Checked = True
            optWindowsLogin.Checked = False
        End If

    End Sub

    Private Sub SaveSettings()

        ' Saves the information into the configuration file
        If optSqlLogin.Checked Or optWindowsLogin.Checked Then
            My.MySettings.Default.frmLogin_optSqlLogin_Checked = optSqlLogin.Checked
            My.MySettings.Default.frmLogin_optWindowsLogin_Checked = optWindowsLogin.Checked
        Else
            My.MySettings.Default.frmLogin_optSqlLogin_Checked = True
            My.MySettings.Default.frmLogin_optWindowsLogin_Checked = False
        End If


        My.MySettings.Default.Save()

    End Sub

#End Region 'Loading


#Region "Populate Form"

    Private Sub cmdGetServers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetServers.Click
        GetServers()
    End Sub

    Private Sub GetServers()

        ' Cursor and flag are restored in Finally, so an exception cannot leave the wait cursor
        ' showing.
        Dim holdCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        Dim currentUpdatingDataState As Boolean = _updatingData
        _updatingData = True

        Try

            Dim primaryKeyValue As String
            Dim cci As Integer

            primaryKeyValue = cboServers.Text.Trim

            'Load Data Sources
            _updatingData = True
            LoadSqlServers(Me.cboServers)
            _updatingData = False
            If cboServers.Items.Count <> 0 Then
                ' Default pick is the item whose ID is 0, or -1 when no item has that ID.
                cci = IndexOfId(cboServers, 0)

                ' A previously entered name beats the ID 0 default; for example, with "SRV1\SQL"
                ' typed and found at position 3, cci becomes 3.
                If primaryKeyValue <> "" Then
                    Dim index As Integer
                    ' FindStringExact matches the first item whose whole text equals the value,
                    ' ignoring case, so the previously typed name is reselected after the list
                    ' is rebuilt.
                    index = cboServers.FindStringExact(primaryKeyValue)
                    If index <> -1 Then
                        cci = index
                    End If
                End If
                If cci <> -1 Then
                    'This is to force a change selectedIndex change event.
                    cboServers.SelectedIndex = -1
                    cboServers.SelectedIndex = cci
                Else
                    'This is to force a change selectedIndex change event.
                    cboServers.SelectedIndex = -1
                    ' When neither the ID 0 item nor the typed name is found, the first server in
                    ' the list is selected.
                    cboServers.SelectedIndex = 0
                End If
            Else
                ' With an empty list, nothing is selected and the box stays blank.
                cboServers.SelectedIndex = -1
            End If
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            HandleError(ex)
        Finally
            Me.Cursor = holdCursor
            _updatingData = currentUpdatingDataState
        End Try

    End Sub

    ''' <summary>
    ''' Shared, so any combo box can be filled this way; the data source is detached first because
    ''' WinForms does not allow Items to be modified while DataSource is set.
    ''' </summary>
    Public Shared Sub LoadSqlServers(ByVal comboBox As System.Windows.Forms.ComboBox)

        Try

            comboBox.DataSource = Nothing
            comboBox.Items.Clear()
            comboBox.Text = ""

            Dim servers As List(Of SmoFunctions.ServerItem) = SmoFunctions.GetServers()
            ' A Nothing or empty result leaves the box unbound and empty rather than raising an
            ' error.
            If Not servers Is Nothing AndAlso servers.Count <> 0 Then
                comboBox.DataSource = servers
                comboBox.DisplayMember = "DisplayedName"
                comboBox.ValueMember = "ID"
            End If

        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            ' Rethrown after tracing, so the caller decides how to report it; GetServers passes it
            ' to HandleError.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Linear scan that returns the position of the first item with the given ID, or -1. Every item
    ''' must be a ServerItem, since each one is cast during the loop.
    ''' </summary>
    Private Shared Function IndexOfId(ByVal cbo As ComboBox, ByVal id As Integer) As Integer
        Dim index As Integer = -1
        Dim counter As Integer = 0
        For Each server As SmoFunctions.ServerItem In cbo.Items
            If server.ID = id Then
                index = counter
                Exit For
            End If
            counter = counter + 1
        Next
        Return index
    End Function

#End Region 'Populate Form


#Region "Controls Events"

    Private Sub optSQL_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSqlLogin.CheckedChanged
        If optSqlLogin.Checked Then
            ' Choosing SQL login always resets the user to "sa" and clears the password, then
            ' enables the credential fields.
            txtUsername.Text = "sa"
            txtPassword.Text = ""
            SetSqlLoginControls()
        End If
    End Sub

    Private Sub optWindows_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWindowsLogin.CheckedChanged
        If optWindowsLogin.Checked Then
            ' Shows the current Windows account name; the asterisks only fill the disabled box,
            ' and SetOpusGlobal sends no user name or password for Windows login.
            txtUsername.Text = WindowsIdentity.GetCurrent().Name
            txtPassword.Text = "******"
            SetWindowsLoginControls()
        End If
    End Sub

#End Region ' Controls Events

#Region "Cmd Ok Click"

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Me.Ok()
    End Sub

    ''' <summary>
    ''' Flow: copy the form into g_connection, try a connection, and close with OK on success; every
    ''' failure path shows a message and keeps the dialog open.
    ''' </summary>
    Private Sub Ok()

        Try
            'Try SQL Server
            SetOpusGlobal()

            Dim result As Connection.ConnectionResult = Connection.ConnectionResult.None

            Me.Cursor = Cursors.WaitCursor
            'Connect to master database. If do a connect to a user database, then it may not be created yet and it would fail.
            g_connection.DatabaseName = "master"
            result = g_connection.Connect
            Me.Cursor = Cursors.Default
            ' The connection only proves the login works, so it is closed before the dialog
            ' returns.
            If result = Connection.ConnectionResult.Succeeded Then
                If g_connection.MainSQLConnection.State = ConnectionState.Open Then
                    g_connection.MainSQLConnection.Close()
                End If

                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                UserMessage.ShowError(Me, String.Format(My.Resources.resLoginFailed, g_connection.ServerInstanceName))
                Me.Refresh()
            End If
        Catch ex As SqlClient.SqlException
            Me.Cursor = Cursors.Default
            Trace.WriteLine(String.Format("Exception: {0} ({1})", ex.Message, ex.Number))

            Dim serverName As String = g_connection.ServerInstanceName
            ' SQL Server error 18456 is a failed login, so it gets the same message as an
            ' unsuccessful Connect result.
            If ex.Number = 18456 Then
                Dim message As String = String.Format(My.Resources.resLoginFailed, serverName)
                Trace.WriteLine(String.Format("Exception: {0}", message))
                UserMessage.ShowError(Me, message)
                Me.Refresh()
            Else
                Dim message As String = ""
                If ex.Number = 53 Then
                    ' Number 53 gets the server-does-not-exist text; the resource strings contain
                    ' literal "\n" sequences that are turned into real line breaks here.
                    message = String.Format(My.Resources.resDatabaseServerDoesNotExist, serverName).Replace("\n", vbCrLf)
                Else
                    message = String.Format(My.Resources.resDatabaseConnectionFailed, serverName, ex.Message, ex.Number).Replace("\n", vbCrLf)
                End If
                UserMessage.ShowError(Me, message)
                Me.Refresh()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Dim serverName As String = g_connection.ServerInstanceName
            ' Any other exception shows the login-failed text with the exception message on a new
            ' line.
            Dim message As String = String.Format(My.Resources.resLoginFailed, serverName)
            message = message & String.Format("{0}{1}", vbCrLf, ex.Message)
            Trace.WriteLine(String.Format("Exception: {0}", message))
            UserMessage.ShowError(Me, message)
            Me.Refresh()
        Finally
            ' Runs on every path, so no open connection is left behind; focus then goes to the
            ' first empty field, in the same order SetControls uses.
            If g_connection.MainSQLConnection.State <> ConnectionState.Closed Then
                g_connection.MainSQLConnection.Close()
            End If
            If cboServers.Text.Trim = "" Then
                cboServers.Select()
            ElseIf txtUsername.Text.Trim = "" Then
                txtUsername.Select()
            ElseIf txtPassword.Text.Trim = "" Then
                txtPassword.Select()
            Else
                cmdOk.Select()
            End If
        End Try

    End Sub

    Private Sub SetOpusGlobal()

        ' Server name and user name are trimmed but the password is taken exactly as typed.
        g_connection.LoginInfo.ServerInstanceName = cboServers.Text.Trim

        If Not optWindowsLogin.Checked Then
            g_connection.LoginInfo.IntegratedSecurity = False
            g_connection.LoginInfo.DbUserName = txtUsername.Text.Trim
            g_connection.LoginInfo.DbPassword = txtPassword.Text
        Else
            'Windows login
            g_connection.LoginInfo.IntegratedSecurity = True
            g_connection.LoginInfo.DbUserName = ""
            g_connection.LoginInfo.DbPassword = ""
        End If

        ' Country is fixed to US here, and the build value is derived from it.
        App.Country = OPUS.Main.OpusCountry.US
        App.Build = OPUS.General.Functions.GetBuild(App.Country)

        Dim lefttext As String = OPUS.General.Functions.GetLeftText(g_connection.ServerInstanceName, "\")
        Dim computerName As String = OPUS.General.Functions.GetComputerName

        ' The server counts as local when the left text of its name (split on "\") is empty, ".",
        ' or matches this computer's name, ignoring case.
        If lefttext = "" Or lefttext = "." Or lefttext.ToLower = computerName.ToLower Then
            g_localhost = True
        Else
            g_localhost = False
        End If

    End Sub

#End Region 'Cmd Ok Click

#Region "Support Routines"
    ''' <summary>
    ''' Only reruns the focus selection.
    ''' </summary>
    Private Sub cmdCancelPassword_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SetControls()
    End Sub

    Private Sub Clear()
        txtPassword.Text = ""
    End Sub

    Private Sub SetSqlLoginControls()
        SetLoginControls(True)
    End Sub

    Private Sub SetWindowsLoginControls()
        SetLoginControls(False)
    End Sub

    ''' <summary>
    ''' One switch for both login types: the user name, password and change-password button are
    ''' editable only for SQL login.
    ''' </summary>
    Private Sub SetLoginControls(ByVal sqlLogin As Boolean)

        txtUsername.Enabled = sqlLogin
        txtPassword.Enabled = sqlLogin
        cmdChangePassword.Enabled = sqlLogin

    End Sub

    Private Sub cmdChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangePassword.Click
        ChangePassword()
    End Sub

    Private Sub ChangePassword()
        ' The dialog receives the shared login info and database tool object; it is disposed right
        ' after ShowDialog returns.
        Dim frmChangePassword As New frmChangePassword(g_connection.LoginInfo, _bOpusDatabaseTool)
        Dim result As DialogResult
        result = frmChangePassword.ShowDialog(Me)
        frmChangePassword.Dispose()
        ' After a successful change the old password is cleared and focused, so the user types the
        ' new one before pressing OK.
        If result = DialogResult.OK Then
            txtPassword.Text = ""
            txtPassword.Select()
        End If
    End Sub

#End Region 'Support Routines

#Region "Default Controls"

    ''' <summary>
    ''' Focus goes to the first blank field among server, user name and password; if none is blank,
    ''' it goes to the OK button.
    ''' </summary>
    Private Sub SetControls()
        If cboServers.Text.Trim = "" Then
            cboServers.Select()
        ElseIf txtUsername.Text.Trim = "" Then
            txtUsername.Select()
        ElseIf txtPassword.Text.Trim = "" Then
            txtPassword.Select()
        Else
            cmdOk.Select()
        End If
    End Sub

#End Region 'Default Controls

#End Region 'Class Methods

#Region "Translations"

    ''' <summary>
    ''' Called from the constructor. The title combines the product name, version and a resource
    ''' string, and each caption comes from resources.
    ''' </summary>
    Public Overrides Sub Translate()
        Try

            ' Sets the form title
            Me.Text = String.Format("{0} {1} {2}", Application.ProductName, Application.ProductVersion, My.Resources.resLogin)

            'Set the labels
            lblServer.Text = My.Resources.resDatabaseServer & ":"

            'Set the buttons
            cmdGetServers.Text = OPUS.General.Functions.GetLeftText(My.Resources.cmdGetServers_Text)
            ' One resource string holds both the button caption and its tooltip; GetLeftText and
            ' GetRightText split it.
            toolTip.SetToolTip(cmdGetServers, OPUS.General.Functions.GetRightText(My.Resources.cmdGetServers_Text))

            'Set group boxes
            grpLoginType.Text = My.Resources.grpLoginType_Text
            optSqlLogin.Text = My.Resources.str190
            optWindowsLogin.Text = My.Resources.str191
            grpUserInformation.Text = My.Resources.grpUserInformation_Text

            'Set the Labels
            lblUsername.Text = My.Resources.resUsername & ":"
            lblPassword.Text = My.Resources.str193 & ":"

            'Set the Buttons
            cmdOk.Text = My.Resources.cmdOK_Text
            cmdCancel.Text = My.Resources.cmdExit_Text
            cmdChangePassword.Text = My.Resources.str197 & "..."

        Catch ex As Exception
            ' A failure is only traced; captions not yet reached keep their designer text.
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

#End Region 'Translations

End Class
