<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuavoRoLogin
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtUsername = New OPUS.UI.General.OpusTextBox
        Me.txtPassword = New OPUS.UI.General.OpusTextBox
        Me.btnLogin = New OPUS.UI.General.OpusButton
        Me.lblUsername = New OPUS.UI.General.OpusLabel
        Me.lblPassword = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtUsername
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtUsername, True)
        Me.ErrorProvider.SetFieldType(Me.txtUsername, OPUS.UI.General.FieldType.Char)
        Me.txtUsername.Location = New System.Drawing.Point(15, 28)
        Me.ErrorProvider.SetMaxSize(Me.txtUsername, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUsername, 0)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(100, 20)
        Me.txtUsername.TabIndex = 0
        '
        'txtPassword
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtPassword, True)
        Me.ErrorProvider.SetFieldType(Me.txtPassword, OPUS.UI.General.FieldType.Char)
        Me.txtPassword.Location = New System.Drawing.Point(15, 67)
        Me.ErrorProvider.SetMaxSize(Me.txtPassword, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPassword, 0)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(100, 20)
        Me.txtPassword.TabIndex = 1
        '
        'btnLogin
        '
        Me.btnLogin.DockingControl = Nothing
        Me.btnLogin.Location = New System.Drawing.Point(12, 93)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(100, 23)
        Me.btnLogin.TabIndex = 2
        Me.btnLogin.Text = "Login"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Location = New System.Drawing.Point(12, 12)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(82, 13)
        Me.lblUsername.TabIndex = 3
        Me.lblUsername.Text = "Användarnamn:"
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(12, 51)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(54, 13)
        Me.lblPassword.TabIndex = 4
        Me.lblPassword.Text = "Lösenord:"
        '
        'frmQuavoRoLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(265, 126)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUsername)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUsername)
        Me.Name = "frmQuavoRoLogin"
        Me.Text = "Logga in till QuavoRo"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtUsername As OPUS.UI.General.OpusTextBox
    Friend WithEvents txtPassword As OPUS.UI.General.OpusTextBox
    Friend WithEvents btnLogin As OPUS.UI.General.OpusButton
    Friend WithEvents lblUsername As OPUS.UI.General.OpusLabel
    Friend WithEvents lblPassword As OPUS.UI.General.OpusLabel
End Class
