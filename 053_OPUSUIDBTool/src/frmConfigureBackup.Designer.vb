Partial Class frmConfigureBackup
#Region "Windows Form Designer generated code "

    ''' <summary>
    ''' Releases the unmanaged resources used by the Form and optionally releases the managed resources.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If (Not components Is Nothing) Then
                components.Dispose()
            End If
            _bOpusDatabaseTool = Nothing
        End If

        MyBase.Dispose(disposing)

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'This call is required by the Windows Form Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigureBackup))
        Me.cmdBrowse = New OPUS.UI.General.OpusButton()
        Me.txtWorkingFolder = New System.Windows.Forms.TextBox()
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.cmdDefault = New OPUS.UI.General.OpusButton()
        Me.grpSchedule = New System.Windows.Forms.GroupBox()
        Me.chkUseEndTime = New System.Windows.Forms.CheckBox()
        Me.cboEveryRepeat = New OPUS.UI.General.OpusComboBox()
        Me.dtpStartTime = New OPUS.UI.General.OpusOnlyTimePicker()
        Me.dtpEndTime = New OPUS.UI.General.OpusOnlyTimePicker()
        Me.lblEveryRepeat = New System.Windows.Forms.Label()
        Me.lblEndTime = New System.Windows.Forms.Label()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.lblMinute = New System.Windows.Forms.Label()
        Me.chkSunday = New System.Windows.Forms.CheckBox()
        Me.chkSaturday = New System.Windows.Forms.CheckBox()
        Me.chkFriday = New System.Windows.Forms.CheckBox()
        Me.chkThursday = New System.Windows.Forms.CheckBox()
        Me.chkWednesday = New System.Windows.Forms.CheckBox()
        Me.chkTuesday = New System.Windows.Forms.CheckBox()
        Me.chkMonday = New System.Windows.Forms.CheckBox()
        Me.dtpStartDate = New OPUS.UI.General.OpusDateTimePicker()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.txtFileName2 = New System.Windows.Forms.Label()
        Me.txtFileName1 = New System.Windows.Forms.Label()
        Me.txtTaskName = New System.Windows.Forms.Label()
        Me.lblFileName1 = New System.Windows.Forms.Label()
        Me.lblTaskName = New System.Windows.Forms.Label()
        Me.folderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblFilePath = New System.Windows.Forms.Label()
        Me.txtFileName3 = New System.Windows.Forms.Label()
        Me.lblFileName2 = New System.Windows.Forms.Label()
        Me.lblFileName3 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSchedule.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.Color.Transparent
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.DockingControl = Nothing
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(400, 89)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(32, 23)
        Me.cmdBrowse.TabIndex = 10
        Me.cmdBrowse.Text = "..."
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'txtWorkingFolder
        '
        Me.txtWorkingFolder.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtWorkingFolder, True)
        Me.txtWorkingFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtWorkingFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtWorkingFolder, OPUS.UI.General.FieldType.TextField)
        Me.txtWorkingFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWorkingFolder.Location = New System.Drawing.Point(112, 90)
        Me.txtWorkingFolder.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtWorkingFolder, 0)
        Me.ErrorProvider.SetMinSize(Me.txtWorkingFolder, 0)
        Me.txtWorkingFolder.Name = "txtWorkingFolder"
        Me.txtWorkingFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWorkingFolder.Size = New System.Drawing.Size(280, 20)
        Me.txtWorkingFolder.TabIndex = 9
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(322, 333)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(85, 23)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(413, 333)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(85, 23)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdDefault
        '
        Me.cmdDefault.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdDefault.BackColor = System.Drawing.Color.Transparent
        Me.cmdDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDefault.DockingControl = Nothing
        Me.cmdDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefault.Location = New System.Drawing.Point(191, 333)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDefault.Size = New System.Drawing.Size(125, 23)
        Me.cmdDefault.TabIndex = 8
        Me.cmdDefault.Text = "&Default Settings"
        Me.cmdDefault.UseVisualStyleBackColor = False
        '
        'grpSchedule
        '
        Me.grpSchedule.BackColor = System.Drawing.Color.Transparent
        Me.grpSchedule.Controls.Add(Me.chkUseEndTime)
        Me.grpSchedule.Controls.Add(Me.cboEveryRepeat)
        Me.grpSchedule.Controls.Add(Me.dtpStartTime)
        Me.grpSchedule.Controls.Add(Me.dtpEndTime)
        Me.grpSchedule.Controls.Add(Me.lblEveryRepeat)
        Me.grpSchedule.Controls.Add(Me.lblEndTime)
        Me.grpSchedule.Controls.Add(Me.lblStartTime)
        Me.grpSchedule.Controls.Add(Me.lblMinute)
        Me.grpSchedule.Controls.Add(Me.chkSunday)
        Me.grpSchedule.Controls.Add(Me.chkSaturday)
        Me.grpSchedule.Controls.Add(Me.chkFriday)
        Me.grpSchedule.Controls.Add(Me.chkThursday)
        Me.grpSchedule.Controls.Add(Me.chkWednesday)
        Me.grpSchedule.Controls.Add(Me.chkTuesday)
        Me.grpSchedule.Controls.Add(Me.chkMonday)
        Me.grpSchedule.Controls.Add(Me.dtpStartDate)
        Me.grpSchedule.Controls.Add(Me.lblStartDate)
        Me.grpSchedule.Location = New System.Drawing.Point(8, 120)
        Me.grpSchedule.Name = "grpSchedule"
        Me.grpSchedule.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpSchedule.Size = New System.Drawing.Size(425, 192)
        Me.grpSchedule.TabIndex = 11
        Me.grpSchedule.TabStop = False
        Me.grpSchedule.Text = "Schedule"
        '
        'chkUseEndTime
        '
        Me.chkUseEndTime.BackColor = System.Drawing.Color.Transparent
        Me.chkUseEndTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseEndTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseEndTime.Location = New System.Drawing.Point(183, 139)
        Me.chkUseEndTime.Name = "chkUseEndTime"
        Me.chkUseEndTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseEndTime.Size = New System.Drawing.Size(140, 17)
        Me.chkUseEndTime.TabIndex = 17
        Me.chkUseEndTime.Tag = "2"
        Me.chkUseEndTime.Text = "Use end time"
        Me.chkUseEndTime.UseVisualStyleBackColor = False
        '
        'cboEveryRepeat
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboEveryRepeat, True)
        Me.cboEveryRepeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboEveryRepeat, OPUS.UI.General.FieldType.TextField)
        Me.cboEveryRepeat.FormattingEnabled = True
        Me.cboEveryRepeat.IntegralHeight = False
        Me.cboEveryRepeat.Location = New System.Drawing.Point(107, 76)
        Me.ErrorProvider.SetMaxSize(Me.cboEveryRepeat, 0)
        Me.ErrorProvider.SetMinSize(Me.cboEveryRepeat, 0)
        Me.cboEveryRepeat.Name = "cboEveryRepeat"
        Me.cboEveryRepeat.Size = New System.Drawing.Size(60, 21)
        Me.cboEveryRepeat.TabIndex = 10
        '
        'dtpStartTime
        '
        Me.dtpStartTime.CustomFormat = "HH:mm"
        Me.dtpStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartTime.Location = New System.Drawing.Point(107, 106)
        Me.dtpStartTime.Name = "dtpStartTime"
        Me.dtpStartTime.ShowUpDown = True
        Me.dtpStartTime.Size = New System.Drawing.Size(60, 20)
        Me.dtpStartTime.TabIndex = 14
        '
        'dtpEndTime
        '
        Me.dtpEndTime.CustomFormat = "HH:mm"
        Me.dtpEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndTime.Location = New System.Drawing.Point(107, 136)
        Me.dtpEndTime.Name = "dtpEndTime"
        Me.dtpEndTime.ShowUpDown = True
        Me.dtpEndTime.Size = New System.Drawing.Size(59, 20)
        Me.dtpEndTime.TabIndex = 16
        '
        'lblEveryRepeat
        '
        Me.lblEveryRepeat.BackColor = System.Drawing.Color.Transparent
        Me.lblEveryRepeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEveryRepeat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEveryRepeat.Location = New System.Drawing.Point(9, 80)
        Me.lblEveryRepeat.Name = "lblEveryRepeat"
        Me.lblEveryRepeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEveryRepeat.Size = New System.Drawing.Size(80, 19)
        Me.lblEveryRepeat.TabIndex = 9
        Me.lblEveryRepeat.Text = "Repeat every:"
        '
        'lblEndTime
        '
        Me.lblEndTime.BackColor = System.Drawing.Color.Transparent
        Me.lblEndTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndTime.Location = New System.Drawing.Point(9, 140)
        Me.lblEndTime.Name = "lblEndTime"
        Me.lblEndTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndTime.Size = New System.Drawing.Size(65, 17)
        Me.lblEndTime.TabIndex = 15
        Me.lblEndTime.Text = "End time:"
        '
        'lblStartTime
        '
        Me.lblStartTime.BackColor = System.Drawing.Color.Transparent
        Me.lblStartTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStartTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartTime.Location = New System.Drawing.Point(9, 110)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStartTime.Size = New System.Drawing.Size(80, 17)
        Me.lblStartTime.TabIndex = 13
        Me.lblStartTime.Text = "Start time:"
        '
        'lblMinute
        '
        Me.lblMinute.BackColor = System.Drawing.Color.Transparent
        Me.lblMinute.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinute.Location = New System.Drawing.Point(180, 80)
        Me.lblMinute.Name = "lblMinute"
        Me.lblMinute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinute.Size = New System.Drawing.Size(50, 19)
        Me.lblMinute.TabIndex = 11
        Me.lblMinute.Text = "minute"
        '
        'chkSunday
        '
        Me.chkSunday.BackColor = System.Drawing.Color.Transparent
        Me.chkSunday.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSunday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSunday.Location = New System.Drawing.Point(354, 50)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSunday.Size = New System.Drawing.Size(57, 17)
        Me.chkSunday.TabIndex = 8
        Me.chkSunday.Tag = "1"
        Me.chkSunday.Text = "Sun"
        Me.chkSunday.UseVisualStyleBackColor = False
        '
        'chkSaturday
        '
        Me.chkSaturday.BackColor = System.Drawing.Color.Transparent
        Me.chkSaturday.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSaturday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaturday.Location = New System.Drawing.Point(297, 50)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSaturday.Size = New System.Drawing.Size(57, 17)
        Me.chkSaturday.TabIndex = 7
        Me.chkSaturday.Tag = "64"
        Me.chkSaturday.Text = "Sat"
        Me.chkSaturday.UseVisualStyleBackColor = False
        '
        'chkFriday
        '
        Me.chkFriday.BackColor = System.Drawing.Color.Transparent
        Me.chkFriday.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFriday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFriday.Location = New System.Drawing.Point(240, 50)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFriday.Size = New System.Drawing.Size(57, 17)
        Me.chkFriday.TabIndex = 6
        Me.chkFriday.Tag = "32"
        Me.chkFriday.Text = "Fri"
        Me.chkFriday.UseVisualStyleBackColor = False
        '
        'chkThursday
        '
        Me.chkThursday.BackColor = System.Drawing.Color.Transparent
        Me.chkThursday.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkThursday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkThursday.Location = New System.Drawing.Point(183, 50)
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkThursday.Size = New System.Drawing.Size(57, 17)
        Me.chkThursday.TabIndex = 5
        Me.chkThursday.Tag = "16"
        Me.chkThursday.Text = "Thur"
        Me.chkThursday.UseVisualStyleBackColor = False
        '
        'chkWednesday
        '
        Me.chkWednesday.BackColor = System.Drawing.Color.Transparent
        Me.chkWednesday.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWednesday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWednesday.Location = New System.Drawing.Point(126, 50)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWednesday.Size = New System.Drawing.Size(57, 17)
        Me.chkWednesday.TabIndex = 4
        Me.chkWednesday.Tag = "8"
        Me.chkWednesday.Text = "Wed"
        Me.chkWednesday.UseVisualStyleBackColor = False
        '
        'chkTuesday
        '
        Me.chkTuesday.BackColor = System.Drawing.Color.Transparent
        Me.chkTuesday.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTuesday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTuesday.Location = New System.Drawing.Point(69, 50)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTuesday.Size = New System.Drawing.Size(57, 17)
        Me.chkTuesday.TabIndex = 3
        Me.chkTuesday.Tag = "4"
        Me.chkTuesday.Text = "Tue"
        Me.chkTuesday.UseVisualStyleBackColor = False
        '
        'chkMonday
        '
        Me.chkMonday.BackColor = System.Drawing.Color.Transparent
        Me.chkMonday.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMonday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMonday.Location = New System.Drawing.Point(12, 50)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMonday.Size = New System.Drawing.Size(57, 17)
        Me.chkMonday.TabIndex = 2
        Me.chkMonday.Tag = "2"
        Me.chkMonday.Text = "Mon"
        Me.chkMonday.UseVisualStyleBackColor = False
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CalendarDimensions = New System.Drawing.Size(4, 3)
        Me.dtpStartDate.CustomFormat = ""
        Me.dtpStartDate.Location = New System.Drawing.Point(106, 16)
        Me.dtpStartDate.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.dtpStartDate.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.ShowUpDown = True
        Me.dtpStartDate.Size = New System.Drawing.Size(90, 20)
        Me.dtpStartDate.TabIndex = 1
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblStartDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartDate.Location = New System.Drawing.Point(8, 20)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStartDate.Size = New System.Drawing.Size(81, 17)
        Me.lblStartDate.TabIndex = 0
        Me.lblStartDate.Text = "Start date:"
        '
        'txtFileName2
        '
        Me.txtFileName2.BackColor = System.Drawing.Color.Transparent
        Me.txtFileName2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFileName2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFileName2.Location = New System.Drawing.Point(112, 50)
        Me.txtFileName2.Name = "txtFileName2"
        Me.txtFileName2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName2.Size = New System.Drawing.Size(280, 17)
        Me.txtFileName2.TabIndex = 5
        Me.txtFileName2.Text = "<File name 2 week>"
        '
        'txtFileName1
        '
        Me.txtFileName1.BackColor = System.Drawing.Color.Transparent
        Me.txtFileName1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFileName1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFileName1.Location = New System.Drawing.Point(112, 30)
        Me.txtFileName1.Name = "txtFileName1"
        Me.txtFileName1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName1.Size = New System.Drawing.Size(280, 17)
        Me.txtFileName1.TabIndex = 3
        Me.txtFileName1.Text = "<File name 1 week>"
        '
        'txtTaskName
        '
        Me.txtTaskName.BackColor = System.Drawing.Color.Transparent
        Me.txtTaskName.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtTaskName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTaskName.Location = New System.Drawing.Point(112, 8)
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTaskName.Size = New System.Drawing.Size(280, 17)
        Me.txtTaskName.TabIndex = 1
        Me.txtTaskName.Text = "<Task name>"
        '
        'lblFileName1
        '
        Me.lblFileName1.BackColor = System.Drawing.Color.Transparent
        Me.lblFileName1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileName1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFileName1.Location = New System.Drawing.Point(8, 28)
        Me.lblFileName1.Name = "lblFileName1"
        Me.lblFileName1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileName1.Size = New System.Drawing.Size(97, 19)
        Me.lblFileName1.TabIndex = 2
        Me.lblFileName1.Text = "File name1:"
        '
        'lblTaskName
        '
        Me.lblTaskName.BackColor = System.Drawing.Color.Transparent
        Me.lblTaskName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTaskName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTaskName.Location = New System.Drawing.Point(8, 8)
        Me.lblTaskName.Name = "lblTaskName"
        Me.lblTaskName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTaskName.Size = New System.Drawing.Size(97, 19)
        Me.lblTaskName.TabIndex = 0
        Me.lblTaskName.Text = "Task name:"
        '
        'lblFilePath
        '
        Me.lblFilePath.BackColor = System.Drawing.Color.Transparent
        Me.lblFilePath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilePath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilePath.Location = New System.Drawing.Point(8, 91)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilePath.Size = New System.Drawing.Size(97, 19)
        Me.lblFilePath.TabIndex = 8
        Me.lblFilePath.Text = "File path:"
        '
        'txtFileName3
        '
        Me.txtFileName3.BackColor = System.Drawing.Color.Transparent
        Me.txtFileName3.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFileName3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFileName3.Location = New System.Drawing.Point(112, 70)
        Me.txtFileName3.Name = "txtFileName3"
        Me.txtFileName3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName3.Size = New System.Drawing.Size(280, 17)
        Me.txtFileName3.TabIndex = 7
        Me.txtFileName3.Text = "<File name 3 week>"
        '
        'lblFileName2
        '
        Me.lblFileName2.BackColor = System.Drawing.Color.Transparent
        Me.lblFileName2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileName2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFileName2.Location = New System.Drawing.Point(8, 48)
        Me.lblFileName2.Name = "lblFileName2"
        Me.lblFileName2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileName2.Size = New System.Drawing.Size(97, 19)
        Me.lblFileName2.TabIndex = 4
        Me.lblFileName2.Text = "File name2:"
        '
        'lblFileName3
        '
        Me.lblFileName3.BackColor = System.Drawing.Color.Transparent
        Me.lblFileName3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileName3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFileName3.Location = New System.Drawing.Point(8, 68)
        Me.lblFileName3.Name = "lblFileName3"
        Me.lblFileName3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileName3.Size = New System.Drawing.Size(97, 19)
        Me.lblFileName3.TabIndex = 6
        Me.lblFileName3.Text = "File name3:"
        '
        'frmConfigureBackup
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(510, 368)
        Me.Controls.Add(Me.lblFileName3)
        Me.Controls.Add(Me.lblFileName2)
        Me.Controls.Add(Me.txtFileName3)
        Me.Controls.Add(Me.lblFilePath)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.txtWorkingFolder)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdDefault)
        Me.Controls.Add(Me.grpSchedule)
        Me.Controls.Add(Me.txtFileName2)
        Me.Controls.Add(Me.txtFileName1)
        Me.Controls.Add(Me.txtTaskName)
        Me.Controls.Add(Me.lblFileName1)
        Me.Controls.Add(Me.lblTaskName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(241, 195)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(516, 400)
        Me.Name = "frmConfigureBackup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure backup"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSchedule.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdBrowse As OPUS.UI.General.OpusButton
    Private WithEvents txtWorkingFolder As System.Windows.Forms.TextBox
    Private WithEvents cmdOK As OPUS.UI.General.OpusButton
    Private WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Private WithEvents cmdDefault As OPUS.UI.General.OpusButton
    Private WithEvents chkSunday As System.Windows.Forms.CheckBox
    Private WithEvents chkSaturday As System.Windows.Forms.CheckBox
    Private WithEvents chkFriday As System.Windows.Forms.CheckBox
    Private WithEvents chkThursday As System.Windows.Forms.CheckBox
    Private WithEvents chkWednesday As System.Windows.Forms.CheckBox
    Private WithEvents chkTuesday As System.Windows.Forms.CheckBox
    Private WithEvents chkMonday As System.Windows.Forms.CheckBox
    Private WithEvents dtpStartDate As OPUS.UI.General.OpusDateTimePicker
    Private WithEvents lblStartDate As System.Windows.Forms.Label
    Private WithEvents grpSchedule As System.Windows.Forms.GroupBox
    Private WithEvents txtFileName2 As System.Windows.Forms.Label
    Private WithEvents txtFileName1 As System.Windows.Forms.Label
    Private WithEvents txtTaskName As System.Windows.Forms.Label
    Private WithEvents lblFileName1 As System.Windows.Forms.Label
    Private WithEvents lblTaskName As System.Windows.Forms.Label
    Private WithEvents folderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Private WithEvents cboEveryRepeat As OPUS.UI.General.OpusComboBox
    Private WithEvents dtpStartTime As OPUS.UI.General.OpusOnlyTimePicker
    Private WithEvents dtpEndTime As OPUS.UI.General.OpusOnlyTimePicker
    Private WithEvents lblEveryRepeat As System.Windows.Forms.Label
    Private WithEvents lblEndTime As System.Windows.Forms.Label
    Private WithEvents lblStartTime As System.Windows.Forms.Label
    Private WithEvents lblMinute As System.Windows.Forms.Label
    Private WithEvents lblFilePath As System.Windows.Forms.Label
    Private WithEvents txtFileName3 As System.Windows.Forms.Label
    Private WithEvents lblFileName2 As System.Windows.Forms.Label
    Private WithEvents lblFileName3 As System.Windows.Forms.Label
    Private WithEvents chkUseEndTime As System.Windows.Forms.CheckBox
#End Region
End Class
