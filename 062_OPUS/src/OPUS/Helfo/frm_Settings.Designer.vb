Namespace OPUS.Helfo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Settings
    Inherits System.Windows.Forms.Form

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
        Me.optSystem0 = New OPUS.UI.General.OpusRadioButton()
        Me.SettingsTab = New OPUS.UI.General.OpusTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtPassord1 = New OPUS.UI.General.OpusTextBox()
        Me.OpusLabel1 = New OPUS.UI.General.OpusLabel()
        Me.txtBrukernavn1 = New OPUS.UI.General.OpusTextBox()
        Me.OpusLabel4 = New OPUS.UI.General.OpusLabel()
        Me.txtPort1 = New OPUS.UI.General.OpusTextBox()
        Me.OpusLabel5 = New OPUS.UI.General.OpusLabel()
        Me.txtServer1 = New OPUS.UI.General.OpusTextBox()
        Me.OpusLabel6 = New OPUS.UI.General.OpusLabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtServer2 = New OPUS.UI.General.OpusTextBox()
        Me.txtBrukernavn2 = New OPUS.UI.General.OpusTextBox()
        Me.txtPassord2 = New OPUS.UI.General.OpusTextBox()
        Me.lblServer = New OPUS.UI.General.OpusLabel()
        Me.OpusLabel2 = New OPUS.UI.General.OpusLabel()
        Me.OpusLabel3 = New OPUS.UI.General.OpusLabel()
        Me.optSystem2 = New OPUS.UI.General.OpusRadioButton()
        Me.optSystem1 = New OPUS.UI.General.OpusRadioButton()
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.SettingsTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'optSystem0
        '
        Me.optSystem0.AutoSize = True
        Me.optSystem0.Checked = True
        Me.optSystem0.Location = New System.Drawing.Point(12, 12)
        Me.optSystem0.Name = "optSystem0"
        Me.optSystem0.Size = New System.Drawing.Size(52, 17)
        Me.optSystem0.TabIndex = 21
        Me.optSystem0.TabStop = True
        Me.optSystem0.Text = "Ingen"
        Me.optSystem0.UseVisualStyleBackColor = True
        '
        'SettingsTab
        '
        Me.SettingsTab.Controls.Add(Me.TabPage1)
        Me.SettingsTab.Controls.Add(Me.TabPage2)
        Me.SettingsTab.Location = New System.Drawing.Point(12, 35)
        Me.SettingsTab.Name = "SettingsTab"
        Me.SettingsTab.SelectedIndex = 0
        Me.SettingsTab.Size = New System.Drawing.Size(545, 223)
        Me.SettingsTab.TabIndex = 20
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtPassord1)
        Me.TabPage1.Controls.Add(Me.OpusLabel1)
        Me.TabPage1.Controls.Add(Me.txtBrukernavn1)
        Me.TabPage1.Controls.Add(Me.OpusLabel4)
        Me.TabPage1.Controls.Add(Me.txtPort1)
        Me.TabPage1.Controls.Add(Me.OpusLabel5)
        Me.TabPage1.Controls.Add(Me.txtServer1)
        Me.TabPage1.Controls.Add(Me.OpusLabel6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(537, 197)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Galbemex"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtPassord1
        '
        Me.txtPassord1.Location = New System.Drawing.Point(14, 151)
        Me.txtPassord1.Name = "txtPassord1"
        Me.txtPassord1.Size = New System.Drawing.Size(257, 20)
        Me.txtPassord1.TabIndex = 15
        Me.txtPassord1.UseSystemPasswordChar = True
        '
        'OpusLabel1
        '
        Me.OpusLabel1.AutoSize = True
        Me.OpusLabel1.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel1.BorderWidth = 1
        Me.OpusLabel1.Location = New System.Drawing.Point(11, 135)
        Me.OpusLabel1.Name = "OpusLabel1"
        Me.OpusLabel1.Size = New System.Drawing.Size(45, 13)
        Me.OpusLabel1.TabIndex = 14
        Me.OpusLabel1.Text = "Passord"
        '
        'txtBrukernavn1
        '
        Me.txtBrukernavn1.Location = New System.Drawing.Point(14, 110)
        Me.txtBrukernavn1.Name = "txtBrukernavn1"
        Me.txtBrukernavn1.Size = New System.Drawing.Size(257, 20)
        Me.txtBrukernavn1.TabIndex = 13
        '
        'OpusLabel4
        '
        Me.OpusLabel4.AutoSize = True
        Me.OpusLabel4.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel4.BorderWidth = 1
        Me.OpusLabel4.Location = New System.Drawing.Point(11, 94)
        Me.OpusLabel4.Name = "OpusLabel4"
        Me.OpusLabel4.Size = New System.Drawing.Size(62, 13)
        Me.OpusLabel4.TabIndex = 12
        Me.OpusLabel4.Text = "Brukernavn"
        '
        'txtPort1
        '
        Me.txtPort1.Location = New System.Drawing.Point(14, 70)
        Me.txtPort1.Name = "txtPort1"
        Me.txtPort1.Size = New System.Drawing.Size(257, 20)
        Me.txtPort1.TabIndex = 11
        '
        'OpusLabel5
        '
        Me.OpusLabel5.AutoSize = True
        Me.OpusLabel5.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel5.BorderWidth = 1
        Me.OpusLabel5.Location = New System.Drawing.Point(11, 54)
        Me.OpusLabel5.Name = "OpusLabel5"
        Me.OpusLabel5.Size = New System.Drawing.Size(26, 13)
        Me.OpusLabel5.TabIndex = 10
        Me.OpusLabel5.Text = "Port"
        '
        'txtServer1
        '
        Me.txtServer1.Location = New System.Drawing.Point(14, 29)
        Me.txtServer1.Name = "txtServer1"
        Me.txtServer1.Size = New System.Drawing.Size(257, 20)
        Me.txtServer1.TabIndex = 9
        '
        'OpusLabel6
        '
        Me.OpusLabel6.AutoSize = True
        Me.OpusLabel6.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel6.BorderWidth = 1
        Me.OpusLabel6.Location = New System.Drawing.Point(11, 13)
        Me.OpusLabel6.Name = "OpusLabel6"
        Me.OpusLabel6.Size = New System.Drawing.Size(38, 13)
        Me.OpusLabel6.TabIndex = 8
        Me.OpusLabel6.Text = "Server"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtServer2)
        Me.TabPage2.Controls.Add(Me.txtBrukernavn2)
        Me.TabPage2.Controls.Add(Me.txtPassord2)
        Me.TabPage2.Controls.Add(Me.lblServer)
        Me.TabPage2.Controls.Add(Me.OpusLabel2)
        Me.TabPage2.Controls.Add(Me.OpusLabel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(537, 197)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Communicate"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtServer2
        '
        Me.txtServer2.Location = New System.Drawing.Point(14, 28)
        Me.txtServer2.Name = "txtServer2"
        Me.txtServer2.Size = New System.Drawing.Size(506, 20)
        Me.txtServer2.TabIndex = 11
        '
        'txtBrukernavn2
        '
        Me.txtBrukernavn2.Location = New System.Drawing.Point(14, 67)
        Me.txtBrukernavn2.Name = "txtBrukernavn2"
        Me.txtBrukernavn2.Size = New System.Drawing.Size(257, 20)
        Me.txtBrukernavn2.TabIndex = 13
        '
        'txtPassord2
        '
        Me.txtPassord2.Location = New System.Drawing.Point(14, 108)
        Me.txtPassord2.Name = "txtPassord2"
        Me.txtPassord2.Size = New System.Drawing.Size(257, 20)
        Me.txtPassord2.TabIndex = 15
        Me.txtPassord2.UseSystemPasswordChar = True
        '
        'lblServer
        '
        Me.lblServer.AutoSize = True
        Me.lblServer.BorderColor = System.Drawing.Color.Black
        Me.lblServer.BorderWidth = 1
        Me.lblServer.Location = New System.Drawing.Point(11, 12)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(38, 13)
        Me.lblServer.TabIndex = 10
        Me.lblServer.Text = "Server"
        '
        'OpusLabel2
        '
        Me.OpusLabel2.AutoSize = True
        Me.OpusLabel2.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel2.BorderWidth = 1
        Me.OpusLabel2.Location = New System.Drawing.Point(11, 51)
        Me.OpusLabel2.Name = "OpusLabel2"
        Me.OpusLabel2.Size = New System.Drawing.Size(62, 13)
        Me.OpusLabel2.TabIndex = 12
        Me.OpusLabel2.Text = "Brukernavn"
        '
        'OpusLabel3
        '
        Me.OpusLabel3.AutoSize = True
        Me.OpusLabel3.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel3.BorderWidth = 1
        Me.OpusLabel3.Location = New System.Drawing.Point(11, 92)
        Me.OpusLabel3.Name = "OpusLabel3"
        Me.OpusLabel3.Size = New System.Drawing.Size(45, 13)
        Me.OpusLabel3.TabIndex = 14
        Me.OpusLabel3.Text = "Passord"
        '
        'optSystem2
        '
        Me.optSystem2.AutoSize = True
        Me.optSystem2.Location = New System.Drawing.Point(130, 12)
        Me.optSystem2.Name = "optSystem2"
        Me.optSystem2.Size = New System.Drawing.Size(89, 17)
        Me.optSystem2.TabIndex = 19
        Me.optSystem2.Text = "Communicate"
        Me.optSystem2.UseVisualStyleBackColor = True
        '
        'optSystem1
        '
        Me.optSystem1.AutoSize = True
        Me.optSystem1.Location = New System.Drawing.Point(71, 12)
        Me.optSystem1.Name = "optSystem1"
        Me.optSystem1.Size = New System.Drawing.Size(53, 17)
        Me.optSystem1.TabIndex = 18
        Me.optSystem1.Text = "Galbemex"
        Me.optSystem1.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Location = New System.Drawing.Point(397, 264)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 17
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.Location = New System.Drawing.Point(478, 264)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "&Avbryt"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frm_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 295)
        Me.Controls.Add(Me.optSystem0)
        Me.Controls.Add(Me.SettingsTab)
        Me.Controls.Add(Me.optSystem2)
        Me.Controls.Add(Me.optSystem1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Innstillinger for innsending til HELFO"
        Me.SettingsTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As OPUS.UI.General.OpusButton
    Friend WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Friend WithEvents txtPassord2 As OPUS.UI.General.OpusTextBox
    Friend WithEvents OpusLabel3 As OPUS.UI.General.OpusLabel
    Friend WithEvents txtBrukernavn2 As OPUS.UI.General.OpusTextBox
    Friend WithEvents OpusLabel2 As OPUS.UI.General.OpusLabel
    Friend WithEvents txtServer2 As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblServer As OPUS.UI.General.OpusLabel
    Friend WithEvents optSystem1 As OPUS.UI.General.OpusRadioButton
    Friend WithEvents optSystem2 As OPUS.UI.General.OpusRadioButton
    Friend WithEvents SettingsTab As OPUS.UI.General.OpusTabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtPassord1 As OPUS.UI.General.OpusTextBox
    Friend WithEvents OpusLabel1 As OPUS.UI.General.OpusLabel
    Friend WithEvents txtBrukernavn1 As OPUS.UI.General.OpusTextBox
    Friend WithEvents OpusLabel4 As OPUS.UI.General.OpusLabel
    Friend WithEvents txtPort1 As OPUS.UI.General.OpusTextBox
    Friend WithEvents OpusLabel5 As OPUS.UI.General.OpusLabel
    Friend WithEvents txtServer1 As OPUS.UI.General.OpusTextBox
    Friend WithEvents OpusLabel6 As OPUS.UI.General.OpusLabel
    Friend WithEvents optSystem0 As OPUS.UI.General.OpusRadioButton
End Class
End Namespace
