Partial Class frmBackup
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
            If Me.ShowIcon And Not Me.Icon Is Nothing Then
                Me.Icon.Dispose()
                Me.Icon = Nothing
            End If
            _bOpusDatabaseTool = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBackup))
        Me.cmdClose = New OPUS.UI.General.OpusButton()
        Me.cmdNew = New OPUS.UI.General.OpusButton()
        Me.cmdDelete = New OPUS.UI.General.OpusButton()
        Me.txtBackupInformation = New System.Windows.Forms.TextBox()
        Me.cmdEdit = New OPUS.UI.General.OpusButton()
        Me.cboDatabases = New System.Windows.Forms.ComboBox()
        Me.lblBackupInformation = New System.Windows.Forms.Label()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.saveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.cmdBackup = New OPUS.UI.General.OpusButton()
        Me.folderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.grpManualBackupType = New OPUS.UI.General.OpusGroupBox()
        Me.optFullDatabase = New OPUS.UI.General.OpusRadioButton()
        Me.optSmart = New OPUS.UI.General.OpusRadioButton()
        Me.optLog = New OPUS.UI.General.OpusRadioButton()
        Me.cmdSimulate_service = New System.Windows.Forms.Button()
        Me.lblBackupPercent = New OPUS.UI.General.OpusLabel()
        Me.pgbBackup = New System.Windows.Forms.ProgressBar()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpManualBackupType.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(463, 261)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdNew
        '
        Me.cmdNew.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdNew.BackColor = System.Drawing.Color.Transparent
        Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNew.DockingControl = Nothing
        Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNew.Image = My.Resources.New_
        Me.cmdNew.Location = New System.Drawing.Point(238, 261)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNew.Size = New System.Drawing.Size(32, 23)
        Me.cmdNew.TabIndex = 5
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.DockingControl = Nothing
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Image = My.Resources.Delete
        Me.cmdDelete.Location = New System.Drawing.Point(276, 261)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(32, 23)
        Me.cmdDelete.TabIndex = 6
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'txtBackupInformation
        '
        Me.txtBackupInformation.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtBackupInformation, True)
        Me.txtBackupInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBackupInformation.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.txtBackupInformation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtBackupInformation, OPUS.UI.General.FieldType.ValidateFieldType)
        Me.txtBackupInformation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBackupInformation.Location = New System.Drawing.Point(11, 70)
        Me.txtBackupInformation.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtBackupInformation, 0)
        Me.ErrorProvider.SetMinSize(Me.txtBackupInformation, 0)
        Me.txtBackupInformation.Multiline = True
        Me.txtBackupInformation.Name = "txtBackupInformation"
        Me.txtBackupInformation.ReadOnly = True
        Me.txtBackupInformation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBackupInformation.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBackupInformation.Size = New System.Drawing.Size(525, 120)
        Me.txtBackupInformation.TabIndex = 3
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdEdit.BackColor = System.Drawing.Color.Transparent
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit.DockingControl = Nothing
        Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit.Image = My.Resources.Edit
        Me.cmdEdit.Location = New System.Drawing.Point(314, 261)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit.Size = New System.Drawing.Size(32, 23)
        Me.cmdEdit.TabIndex = 7
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cboDatabases
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboDatabases, True)
        Me.cboDatabases.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDatabases.BackColor = System.Drawing.SystemColors.Window
        Me.cboDatabases.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDatabases.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboDatabases, OPUS.UI.General.FieldType.ValidateFieldType)
        Me.cboDatabases.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDatabases.Location = New System.Drawing.Point(134, 8)
        Me.ErrorProvider.SetMaxSize(Me.cboDatabases, 0)
        Me.ErrorProvider.SetMinSize(Me.cboDatabases, 0)
        Me.cboDatabases.Name = "cboDatabases"
        Me.cboDatabases.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDatabases.Size = New System.Drawing.Size(402, 21)
        Me.cboDatabases.TabIndex = 1
        '
        'lblBackupInformation
        '
        Me.lblBackupInformation.BackColor = System.Drawing.Color.Transparent
        Me.lblBackupInformation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackupInformation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackupInformation.Location = New System.Drawing.Point(8, 45)
        Me.lblBackupInformation.Name = "lblBackupInformation"
        Me.lblBackupInformation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackupInformation.Size = New System.Drawing.Size(530, 17)
        Me.lblBackupInformation.TabIndex = 2
        Me.lblBackupInformation.Text = "Backup information:"
        '
        'lblDatabase
        '
        Me.lblDatabase.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabase.Location = New System.Drawing.Point(8, 8)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabase.Size = New System.Drawing.Size(120, 17)
        Me.lblDatabase.TabIndex = 0
        Me.lblDatabase.Text = "Database:"
        '
        'cmdBackup
        '
        Me.cmdBackup.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdBackup.BackColor = System.Drawing.Color.Transparent
        Me.cmdBackup.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBackup.DockingControl = Nothing
        Me.cmdBackup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBackup.Location = New System.Drawing.Point(352, 261)
        Me.cmdBackup.Name = "cmdBackup"
        Me.cmdBackup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBackup.Size = New System.Drawing.Size(105, 23)
        Me.cmdBackup.TabIndex = 8
        Me.cmdBackup.Text = "&Säkerhetskopiera"
        Me.cmdBackup.UseVisualStyleBackColor = False
        '
        'grpManualBackupType
        '
        Me.grpManualBackupType.CausesValidation = False
        Me.grpManualBackupType.Controls.Add(Me.optFullDatabase)
        Me.grpManualBackupType.Controls.Add(Me.optSmart)
        Me.grpManualBackupType.Location = New System.Drawing.Point(12, 200)
        Me.grpManualBackupType.Name = "grpManualBackupType"
        Me.grpManualBackupType.Size = New System.Drawing.Size(170, 83)
        Me.grpManualBackupType.TabIndex = 4
        Me.grpManualBackupType.TabStop = False
        Me.grpManualBackupType.Text = "Manual backup type"
        '
        'optFullDatabase
        '
        Me.optFullDatabase.BackColor = System.Drawing.Color.Transparent
        Me.optFullDatabase.Location = New System.Drawing.Point(10, 53)
        Me.optFullDatabase.Name = "optFullDatabase"
        Me.optFullDatabase.Size = New System.Drawing.Size(149, 19)
        Me.optFullDatabase.TabIndex = 1
        Me.optFullDatabase.Text = "Full database"
        Me.optFullDatabase.UseVisualStyleBackColor = True
        '
        'optSmart
        '
        Me.optSmart.BackColor = System.Drawing.Color.Transparent
        Me.optSmart.Location = New System.Drawing.Point(10, 25)
        Me.optSmart.Name = "optSmart"
        Me.optSmart.Size = New System.Drawing.Size(149, 19)
        Me.optSmart.TabIndex = 0
        Me.optSmart.Text = "Smart"
        Me.optSmart.UseVisualStyleBackColor = True
        '
        'optLog
        '
        Me.optLog.BackColor = System.Drawing.Color.Transparent
        Me.optLog.Location = New System.Drawing.Point(278, 202)
        Me.optLog.Name = "optLog"
        Me.optLog.Size = New System.Drawing.Size(149, 19)
        Me.optLog.TabIndex = 2
        Me.optLog.Text = "Log"
        Me.optLog.UseVisualStyleBackColor = True
        Me.optLog.Visible = False
        '
        'cmdSimulate_service
        '
        Me.cmdSimulate_service.BackColor = System.Drawing.Color.Transparent
        Me.cmdSimulate_service.Location = New System.Drawing.Point(433, 200)
        Me.cmdSimulate_service.Name = "cmdSimulate_service"
        Me.cmdSimulate_service.Size = New System.Drawing.Size(105, 23)
        Me.cmdSimulate_service.TabIndex = 10
        Me.cmdSimulate_service.Text = "Simulera service"
        Me.cmdSimulate_service.UseVisualStyleBackColor = False
        Me.cmdSimulate_service.Visible = False
        '
        'lblBackupPercent
        '
        Me.lblBackupPercent.AutoSize = True
        Me.lblBackupPercent.Location = New System.Drawing.Point(238, 207)
        Me.lblBackupPercent.Name = "lblBackupPercent"
        Me.lblBackupPercent.Size = New System.Drawing.Size(0, 13)
        Me.lblBackupPercent.TabIndex = 11
        '
        'pgbBackup
        '
        Me.pgbBackup.Location = New System.Drawing.Point(238, 232)
        Me.pgbBackup.Name = "pgbBackup"
        Me.pgbBackup.Size = New System.Drawing.Size(189, 23)
        Me.pgbBackup.Step = 5
        Me.pgbBackup.TabIndex = 12
        '
        'frmBackup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(548, 303)
        Me.Controls.Add(Me.pgbBackup)
        Me.Controls.Add(Me.lblBackupPercent)
        Me.Controls.Add(Me.optLog)
        Me.Controls.Add(Me.cmdSimulate_service)
        Me.Controls.Add(Me.grpManualBackupType)
        Me.Controls.Add(Me.cmdBackup)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.txtBackupInformation)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cboDatabases)
        Me.Controls.Add(Me.lblBackupInformation)
        Me.Controls.Add(Me.lblDatabase)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(266, 221)
        Me.MinimumSize = New System.Drawing.Size(280, 330)
        Me.Name = "frmBackup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Backup database"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpManualBackupType.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 

    Private WithEvents cmdClose As OPUS.UI.General.OpusButton
    Private WithEvents cmdNew As OPUS.UI.General.OpusButton
    Private WithEvents cmdDelete As OPUS.UI.General.OpusButton
    Private WithEvents txtBackupInformation As System.Windows.Forms.TextBox
    Private WithEvents cmdEdit As OPUS.UI.General.OpusButton
    Private WithEvents cboDatabases As System.Windows.Forms.ComboBox
    Private WithEvents lblBackupInformation As System.Windows.Forms.Label
    Private WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents saveFileDialog As System.Windows.Forms.SaveFileDialog
    Private WithEvents cmdBackup As OPUS.UI.General.OpusButton
    Private WithEvents folderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Private WithEvents grpManualBackupType As OPUS.UI.General.OpusGroupBox
    Public WithEvents optFullDatabase As OPUS.UI.General.OpusRadioButton
    Public WithEvents optSmart As OPUS.UI.General.OpusRadioButton
    Public WithEvents optLog As OPUS.UI.General.OpusRadioButton
    Friend WithEvents cmdSimulate_service As System.Windows.Forms.Button
    Friend WithEvents lblBackupPercent As OPUS.UI.General.OpusLabel
    Friend WithEvents pgbBackup As System.Windows.Forms.ProgressBar
End Class
