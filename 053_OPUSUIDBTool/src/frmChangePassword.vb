Imports OPUS.General
Imports OPUS.UI.General

''' <summary>
''' Changes the SQL Server password of a login (sp_password through BOpusDatabaseTool), opened
''' from the login window. The server and user come from the login; the old password opens the
''' connection the change runs on.
''' </summary>
Public Class frmChangePassword

    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' The caller's login object, not a copy: cmdOk_Click writes the server, user and password into
    ''' it, so the caller sees those values after the dialog closes.
    ''' </summary>
    Private _loginInfo As LoginInfo = Nothing
    Private _bOpusDatabaseTool As BOpusDatabaseTool = Nothing

    Public Sub New(ByVal loginInfo As LoginInfo, ByVal bOpusDatabaseTool As BOpusDatabaseTool)

        InitializeComponent()
        Me.Translate()
        _loginInfo = loginInfo
        _bOpusDatabaseTool = bOpusDatabaseTool

    End Sub

    Private Sub frmChangePassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtServer.Text = _loginInfo.ServerInstanceName
        txtUsername.Text = _loginInfo.DbUserName
        txtOldPassword.Select()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click

        ' The comparison is exact and case-sensitive. On a mismatch nothing on the login is
        ' changed and the dialog stays open.
        If txtNewPassword.Text <> txtConfirmPassword.Text Then
            UserMessage.ShowWarning(Me, lblConfirmPassword.Text)
            txtConfirmPassword.Select()
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            ' The change runs on the program's connection, which takes the login's values.
            _loginInfo.ServerInstanceName = txtServer.Text.Trim
            ' The old password is used to connect, so SQL authentication is forced even if the
            ' login used Windows authentication before.
            _loginInfo.IntegratedSecurity = False
            _loginInfo.DbUserName = txtUsername.Text.Trim
            _loginInfo.DbPassword = txtOldPassword.Text

            _bOpusDatabaseTool.ChangePassword(txtUsername.Text.Trim, txtOldPassword.Text, txtNewPassword.Text)
            ' The password is cleared only after a successful change. If ChangePassword throws,
            ' the old password stays in _loginInfo.
            _loginInfo.DbPassword = ""
            Me.Cursor = Cursors.Default

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            ' The dialog stays open so the user can correct the input and try again. The message
            ' puts the window title text above the exception text.
            UserMessage.ShowError(Me, String.Format("{0}{1}{2}", My.Resources.str197, vbCrLf, ex.Message))
            Me.Refresh()
        End Try

    End Sub

    Public Overrides Sub Translate()
        ' An exception from any resource stops the remaining assignments, so the later controls
        ' keep their designer texts.
        Try
            Me.Text = My.Resources.str197
            lblServer.Text = My.Resources.resDatabaseServer & ":"
            lblUsername.Text = My.Resources.resUsername & ":"
            lblOldPassword.Text = My.Resources.str193 & ":"
            cmdOk.Text = My.Resources.cmdOK_Text
            cmdCancel.Text = My.Resources.cmdCancel_Text
        Catch ex As Exception
            Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
        End Try
    End Sub

End Class
