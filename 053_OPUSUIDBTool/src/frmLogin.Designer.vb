Partial Class frmLogin
#Region "Windows Form Designer generated code "

        Private WithEvents cmdOk As OPUS.UI.General.OpusButton
        Private WithEvents cmdCancel As OPUS.UI.General.OpusButton
        Private WithEvents txtPassword As OPUS.UI.General.OpusTextBox
        Private WithEvents txtUsername As OPUS.UI.General.OpusTextBox
        Private WithEvents lblPassword As OPUS.UI.General.OpusLabel
        Private WithEvents lblUsername As OPUS.UI.General.OpusLabel
        Private WithEvents grpUserInformation As OPUS.UI.General.OpusGroupBox
        Private WithEvents lblServer As OPUS.UI.General.OpusLabel
        Private WithEvents cmdChangePassword As OPUS.UI.General.OpusButton
        Private WithEvents grpLoginType As OPUS.UI.General.OpusGroupBox
        Private WithEvents optSqlLogin As OPUS.UI.General.OpusRadioButton
        Private WithEvents optWindowsLogin As OPUS.UI.General.OpusRadioButton
        Private WithEvents cboServers As OPUS.UI.General.OpusComboBox
        Private WithEvents cmdGetServers As OPUS.UI.General.OpusButton

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
                _bOpusDatabaseTool = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.cmdOk = New OPUS.UI.General.OpusButton
        Me.cmdCancel = New OPUS.UI.General.OpusButton
        Me.grpUserInformation = New OPUS.UI.General.OpusGroupBox
        Me.txtPassword = New OPUS.UI.General.OpusTextBox
        Me.txtUsername = New OPUS.UI.General.OpusTextBox
        Me.lblPassword = New OPUS.UI.General.OpusLabel
        Me.lblUsername = New OPUS.UI.General.OpusLabel
        Me.cmdChangePassword = New OPUS.UI.General.OpusButton
        Me.lblServer = New OPUS.UI.General.OpusLabel
        Me.grpLoginType = New OPUS.UI.General.OpusGroupBox
        Me.optWindowsLogin = New OPUS.UI.General.OpusRadioButton
        Me.optSqlLogin = New OPUS.UI.General.OpusRadioButton
        Me.cmdGetServers = New OPUS.UI.General.OpusButton
        Me.cboServers = New OPUS.UI.General.OpusComboBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUserInformation.SuspendLayout()
        Me.grpLoginType.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdOk.BackColor = System.Drawing.Color.Transparent
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.DockingControl = Nothing
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(234, 241)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 6
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(313, 241)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'grpUserInformation
        '
        Me.grpUserInformation.Controls.Add(Me.txtPassword)
        Me.grpUserInformation.Controls.Add(Me.txtUsername)
        Me.grpUserInformation.Controls.Add(Me.lblPassword)
        Me.grpUserInformation.Controls.Add(Me.lblUsername)
        Me.grpUserInformation.Location = New System.Drawing.Point(8, 140)
        Me.grpUserInformation.Name = "grpUserInformation"
        Me.grpUserInformation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpUserInformation.Size = New System.Drawing.Size(380, 86)
        Me.grpUserInformation.TabIndex = 4
        Me.grpUserInformation.TabStop = False
        Me.grpUserInformation.Text = "User information"
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtPassword, True)
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtPassword, OPUS.UI.General.FieldType.GeneralTextFields)
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(144, 50)
        Me.txtPassword.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtPassword, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPassword, 0)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(190, 20)
        Me.txtPassword.TabIndex = 3
        '
        'txtUsername
        '
        Me.txtUsername.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtUsername, True)
        Me.txtUsername.BackColor = System.Drawing.SystemColors.Window
        Me.txtUsername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUsername.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.OPUS.UI.DBTool.My.MySettings.Default, "frmLogin_txtUsername_Text", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ErrorProvider.SetFieldType(Me.txtUsername, OPUS.UI.General.FieldType.GeneralTextFields)
        Me.txtUsername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUsername.Location = New System.Drawing.Point(144, 20)
        Me.txtUsername.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtUsername, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUsername, 0)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUsername.Size = New System.Drawing.Size(190, 20)
        Me.txtUsername.TabIndex = 1
        Me.txtUsername.Text = Global.OPUS.UI.DBTool.My.MySettings.Default.frmLogin_txtUsername_Text
        '
        'lblPassword
        '
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Location = New System.Drawing.Point(8, 50)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(134, 17)
        Me.lblPassword.TabIndex = 2
        Me.lblPassword.Text = "Password:"
        '
        'lblUsername
        '
        Me.lblUsername.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsername.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsername.Location = New System.Drawing.Point(8, 20)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsername.Size = New System.Drawing.Size(134, 17)
        Me.lblUsername.TabIndex = 0
        Me.lblUsername.Text = "Username:"
        '
        'cmdChangePassword
        '
        Me.cmdChangePassword.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.cmdChangePassword.BackColor = System.Drawing.Color.Transparent
        Me.cmdChangePassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangePassword.DockingControl = Nothing
        Me.cmdChangePassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChangePassword.Location = New System.Drawing.Point(8, 241)
        Me.cmdChangePassword.Name = "cmdChangePassword"
        Me.cmdChangePassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangePassword.Size = New System.Drawing.Size(115, 23)
        Me.cmdChangePassword.TabIndex = 5
        Me.cmdChangePassword.Text = "Change password..."
        Me.cmdChangePassword.UseVisualStyleBackColor = False
        '
        'lblServer
        '
        Me.lblServer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblServer.Location = New System.Drawing.Point(8, 8)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblServer.Size = New System.Drawing.Size(100, 17)
        Me.lblServer.TabIndex = 0
        Me.lblServer.Text = "Server:"
        '
        'grpLoginType
        '
        Me.grpLoginType.CausesValidation = False
        Me.grpLoginType.Controls.Add(Me.optWindowsLogin)
        Me.grpLoginType.Controls.Add(Me.optSqlLogin)
        Me.grpLoginType.Location = New System.Drawing.Point(8, 39)
        Me.grpLoginType.Name = "grpLoginType"
        Me.grpLoginType.Size = New System.Drawing.Size(380, 84)
        Me.grpLoginType.TabIndex = 3
        Me.grpLoginType.TabStop = False
        Me.grpLoginType.Text = "Login type"
        '
        'optWindowsLogin
        '
        Me.optWindowsLogin.BackColor = System.Drawing.Color.Transparent
        Me.optWindowsLogin.Location = New System.Drawing.Point(10, 53)
        Me.optWindowsLogin.Name = "optWindowsLogin"
        Me.optWindowsLogin.Size = New System.Drawing.Size(197, 19)
        Me.optWindowsLogin.TabIndex = 1
        Me.optWindowsLogin.Text = "Windows account login"
        Me.optWindowsLogin.UseVisualStyleBackColor = True
        '
        'optSqlLogin
        '
        Me.optSqlLogin.BackColor = System.Drawing.Color.Transparent
        Me.optSqlLogin.Location = New System.Drawing.Point(10, 25)
        Me.optSqlLogin.Name = "optSqlLogin"
        Me.optSqlLogin.Size = New System.Drawing.Size(197, 19)
        Me.optSqlLogin.TabIndex = 0
        Me.optSqlLogin.TabStop = True
        Me.optSqlLogin.Text = "SQL Server login"
        Me.optSqlLogin.UseVisualStyleBackColor = True
        '
        'cmdGetServers
        '
        Me.cmdGetServers.BackColor = System.Drawing.Color.Transparent
        Me.cmdGetServers.DockingControl = Nothing
        Me.cmdGetServers.Location = New System.Drawing.Point(348, 8)
        Me.cmdGetServers.Name = "cmdGetServers"
        Me.cmdGetServers.Size = New System.Drawing.Size(24, 21)
        Me.cmdGetServers.TabIndex = 2
        Me.cmdGetServers.Text = "..."
        Me.cmdGetServers.UseVisualStyleBackColor = False
        '
        'cboServers
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboServers, True)
        Me.cboServers.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.OPUS.UI.DBTool.My.MySettings.Default, "frmLogin_cboServers_Text", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ErrorProvider.SetFieldType(Me.cboServers, OPUS.UI.General.FieldType.GeneralTextFields)
        Me.cboServers.FormattingEnabled = True
        Me.cboServers.IntegralHeight = False
        Me.cboServers.Location = New System.Drawing.Point(152, 8)
        Me.ErrorProvider.SetMaxSize(Me.cboServers, 0)
        Me.ErrorProvider.SetMinSize(Me.cboServers, 0)
        Me.cboServers.Name = "cboServers"
        Me.cboServers.Size = New System.Drawing.Size(190, 21)
        Me.cboServers.Sorted = True
        Me.cboServers.TabIndex = 1
        Me.cboServers.Text = Global.OPUS.UI.DBTool.My.MySettings.Default.frmLogin_cboServers_Text
        '
        'frmLogin
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(397, 276)
        Me.Controls.Add(Me.cmdGetServers)
        Me.Controls.Add(Me.grpLoginType)
        Me.Controls.Add(Me.cboServers)
        Me.Controls.Add(Me.cmdChangePassword)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.grpUserInformation)
        Me.Controls.Add(Me.lblServer)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(313, 270)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Opus Database Tool Login"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUserInformation.ResumeLayout(False)
        Me.grpUserInformation.PerformLayout()
        Me.grpLoginType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
