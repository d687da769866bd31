<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAnnouncementSettings
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents Picture1 As System.Windows.Forms.Panel
    Public WithEvents _chkUpdateType_6 As System.Windows.Forms.CheckBox
    Public WithEvents _chkUpdateType_5 As System.Windows.Forms.CheckBox
    Public WithEvents _chkUpdateType_4 As System.Windows.Forms.CheckBox
    Public WithEvents _chkUpdateType_3 As System.Windows.Forms.CheckBox
    Public WithEvents _chkUpdateType_2 As System.Windows.Forms.CheckBox
    Public WithEvents _chkUpdateType_1 As System.Windows.Forms.CheckBox
    Public WithEvents _chkUpdateType_0 As System.Windows.Forms.CheckBox
    Public WithEvents frOptions As System.Windows.Forms.GroupBox
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents optClinicCode As System.Windows.Forms.RadioButton
    Public WithEvents optKeyCode As System.Windows.Forms.RadioButton
    Public WithEvents optLKF As System.Windows.Forms.RadioButton
    Public WithEvents frAreaType As System.Windows.Forms.GroupBox
    Public WithEvents lstAreas As System.Windows.Forms.ListBox
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents txtArea As System.Windows.Forms.TextBox
    Public WithEvents frAreas As System.Windows.Forms.GroupBox
    Public WithEvents lblAnnID As System.Windows.Forms.Label
	Public WithEvents chkUpdateType As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAnnouncementSettings))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Picture1 = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.frOptions = New System.Windows.Forms.GroupBox()
        Me._chkUpdateType_6 = New System.Windows.Forms.CheckBox()
        Me._chkUpdateType_5 = New System.Windows.Forms.CheckBox()
        Me._chkUpdateType_4 = New System.Windows.Forms.CheckBox()
        Me._chkUpdateType_3 = New System.Windows.Forms.CheckBox()
        Me._chkUpdateType_2 = New System.Windows.Forms.CheckBox()
        Me._chkUpdateType_1 = New System.Windows.Forms.CheckBox()
        Me._chkUpdateType_0 = New System.Windows.Forms.CheckBox()
        Me.frAreas = New System.Windows.Forms.GroupBox()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.frAreaType = New System.Windows.Forms.GroupBox()
        Me.optClinicCode = New System.Windows.Forms.RadioButton()
        Me.optKeyCode = New System.Windows.Forms.RadioButton()
        Me.optLKF = New System.Windows.Forms.RadioButton()
        Me.lstAreas = New System.Windows.Forms.ListBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.lblAnnID = New System.Windows.Forms.Label()
        Me.chkUpdateType = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.Picture1.SuspendLayout()
        Me.frOptions.SuspendLayout()
        Me.frAreas.SuspendLayout()
        Me.frAreaType.SuspendLayout()
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        CType(Me.chkUpdateType, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'frmAnnouncementSettings
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Form1"
        Me.ClientSize = New System.Drawing.Size(595, 393)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmAnnouncementSettings"
        '
        'Picture1
        '
        Me.Picture1.Size = New System.Drawing.Size(585, 36)
        Me.Picture1.Location = New System.Drawing.Point(3, 345)
        Me.Picture1.TabIndex = 8
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.None
        Me.Picture1.BackColor = System.Drawing.Color.Transparent
        Me.Picture1.CausesValidation = True
        Me.Picture1.Enabled = True
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.TabStop = True
        Me.Picture1.Visible = True
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Name = "Picture1"
        '
        'cmdSave
        '
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSave.Text = "Command2"
        Me.cmdSave.Size = New System.Drawing.Size(70, 25)
        Me.cmdSave.Location = New System.Drawing.Point(324, 3)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.BackColor = System.Drawing.Color.Transparent
        Me.cmdSave.CausesValidation = True
        Me.cmdSave.Enabled = True
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.TabStop = True
        Me.cmdSave.Name = "cmdSave"
        '
        'cmdClose
        '
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdClose.Text = "Command1"
        Me.cmdClose.Size = New System.Drawing.Size(73, 25)
        Me.cmdClose.Location = New System.Drawing.Point(481, 4)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.CausesValidation = True
        Me.cmdClose.Enabled = True
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.TabStop = True
        Me.cmdClose.Name = "cmdClose"
        '
        'frOptions
        '
        Me.frOptions.Text = "Frame2"
        Me.frOptions.Size = New System.Drawing.Size(250, 303)
        Me.frOptions.Location = New System.Drawing.Point(317, 33)
        Me.frOptions.TabIndex = 1
        Me.frOptions.BackColor = System.Drawing.Color.Transparent
        Me.frOptions.Enabled = True
        Me.frOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frOptions.Visible = True
        Me.frOptions.Name = "frOptions"
        '
        '_chkUpdateType_6
        '
        Me._chkUpdateType_6.Text = "Check1"
        Me._chkUpdateType_6.Size = New System.Drawing.Size(129, 17)
        Me._chkUpdateType_6.Location = New System.Drawing.Point(16, 182)
        Me._chkUpdateType_6.TabIndex = 20
        Me._chkUpdateType_6.Visible = False
        Me._chkUpdateType_6.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkUpdateType_6.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkUpdateType_6.BackColor = System.Drawing.Color.Transparent
        Me._chkUpdateType_6.CausesValidation = True
        Me._chkUpdateType_6.Enabled = True
        Me._chkUpdateType_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkUpdateType_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkUpdateType_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkUpdateType_6.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkUpdateType_6.TabStop = True
        Me._chkUpdateType_6.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkUpdateType_6.Name = "_chkUpdateType_6"
        '
        '_chkUpdateType_5
        '
        Me._chkUpdateType_5.Text = "Check1"
        Me._chkUpdateType_5.Size = New System.Drawing.Size(129, 17)
        Me._chkUpdateType_5.Location = New System.Drawing.Point(16, 159)
        Me._chkUpdateType_5.TabIndex = 7
        Me._chkUpdateType_5.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkUpdateType_5.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkUpdateType_5.BackColor = System.Drawing.Color.Transparent
        Me._chkUpdateType_5.CausesValidation = True
        Me._chkUpdateType_5.Enabled = True
        Me._chkUpdateType_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkUpdateType_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkUpdateType_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkUpdateType_5.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkUpdateType_5.TabStop = True
        Me._chkUpdateType_5.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkUpdateType_5.Visible = True
        Me._chkUpdateType_5.Name = "_chkUpdateType_5"
        '
        '_chkUpdateType_4
        '
        Me._chkUpdateType_4.Text = "Check1"
        Me._chkUpdateType_4.Size = New System.Drawing.Size(129, 17)
        Me._chkUpdateType_4.Location = New System.Drawing.Point(16, 135)
        Me._chkUpdateType_4.TabIndex = 6
        Me._chkUpdateType_4.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkUpdateType_4.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkUpdateType_4.BackColor = System.Drawing.Color.Transparent
        Me._chkUpdateType_4.CausesValidation = True
        Me._chkUpdateType_4.Enabled = True
        Me._chkUpdateType_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkUpdateType_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkUpdateType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkUpdateType_4.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkUpdateType_4.TabStop = True
        Me._chkUpdateType_4.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkUpdateType_4.Visible = True
        Me._chkUpdateType_4.Name = "_chkUpdateType_4"
        '
        '_chkUpdateType_3
        '
        Me._chkUpdateType_3.Text = "Check1"
        Me._chkUpdateType_3.Size = New System.Drawing.Size(129, 17)
        Me._chkUpdateType_3.Location = New System.Drawing.Point(16, 111)
        Me._chkUpdateType_3.TabIndex = 5
        Me._chkUpdateType_3.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkUpdateType_3.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkUpdateType_3.BackColor = System.Drawing.Color.Transparent
        Me._chkUpdateType_3.CausesValidation = True
        Me._chkUpdateType_3.Enabled = True
        Me._chkUpdateType_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkUpdateType_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkUpdateType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkUpdateType_3.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkUpdateType_3.TabStop = True
        Me._chkUpdateType_3.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkUpdateType_3.Visible = True
        Me._chkUpdateType_3.Name = "_chkUpdateType_3"
        '
        '_chkUpdateType_2
        '
        Me._chkUpdateType_2.Text = "Check1"
        Me._chkUpdateType_2.Size = New System.Drawing.Size(129, 17)
        Me._chkUpdateType_2.Location = New System.Drawing.Point(16, 88)
        Me._chkUpdateType_2.TabIndex = 4
        Me._chkUpdateType_2.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkUpdateType_2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkUpdateType_2.BackColor = System.Drawing.Color.Transparent
        Me._chkUpdateType_2.CausesValidation = True
        Me._chkUpdateType_2.Enabled = True
        Me._chkUpdateType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkUpdateType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkUpdateType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkUpdateType_2.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkUpdateType_2.TabStop = True
        Me._chkUpdateType_2.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkUpdateType_2.Visible = True
        Me._chkUpdateType_2.Name = "_chkUpdateType_2"
        '
        '_chkUpdateType_1
        '
        Me._chkUpdateType_1.Text = "Check1"
        Me._chkUpdateType_1.Size = New System.Drawing.Size(129, 17)
        Me._chkUpdateType_1.Location = New System.Drawing.Point(16, 64)
        Me._chkUpdateType_1.TabIndex = 3
        Me._chkUpdateType_1.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkUpdateType_1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkUpdateType_1.BackColor = System.Drawing.Color.Transparent
        Me._chkUpdateType_1.CausesValidation = True
        Me._chkUpdateType_1.Enabled = True
        Me._chkUpdateType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkUpdateType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkUpdateType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkUpdateType_1.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkUpdateType_1.TabStop = True
        Me._chkUpdateType_1.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkUpdateType_1.Visible = True
        Me._chkUpdateType_1.Name = "_chkUpdateType_1"
        '
        '_chkUpdateType_0
        '
        Me._chkUpdateType_0.Text = "Check1"
        Me._chkUpdateType_0.Size = New System.Drawing.Size(129, 17)
        Me._chkUpdateType_0.Location = New System.Drawing.Point(16, 40)
        Me._chkUpdateType_0.TabIndex = 2
        Me._chkUpdateType_0.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkUpdateType_0.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkUpdateType_0.BackColor = System.Drawing.Color.Transparent
        Me._chkUpdateType_0.CausesValidation = True
        Me._chkUpdateType_0.Enabled = True
        Me._chkUpdateType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkUpdateType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkUpdateType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkUpdateType_0.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkUpdateType_0.TabStop = True
        Me._chkUpdateType_0.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkUpdateType_0.Visible = True
        Me._chkUpdateType_0.Name = "_chkUpdateType_0"
        '
        'frAreas
        '
        Me.frAreas.Text = "Frame1"
        Me.frAreas.Size = New System.Drawing.Size(272, 305)
        Me.frAreas.Location = New System.Drawing.Point(25, 33)
        Me.frAreas.TabIndex = 0
        Me.frAreas.BackColor = System.Drawing.Color.Transparent
        Me.frAreas.Enabled = True
        Me.frAreas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frAreas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frAreas.Visible = True
        Me.frAreas.Name = "frAreas"
        '
        'cmdDelete
        '
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDelete.Text = "Command3"
        Me.cmdDelete.Size = New System.Drawing.Size(67, 22)
        Me.cmdDelete.Location = New System.Drawing.Point(153, 90)
        Me.cmdDelete.TabIndex = 18
        Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
        Me.cmdDelete.CausesValidation = True
        Me.cmdDelete.Enabled = True
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.TabStop = True
        Me.cmdDelete.Name = "cmdDelete"
        '
        'frAreaType
        '
        Me.frAreaType.Text = "Frame3"
        Me.frAreaType.Size = New System.Drawing.Size(242, 43)
        Me.frAreaType.Location = New System.Drawing.Point(15, 243)
        Me.frAreaType.TabIndex = 14
        Me.frAreaType.BackColor = System.Drawing.Color.Transparent
        Me.frAreaType.Enabled = True
        Me.frAreaType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frAreaType.Visible = True
        Me.frAreaType.Name = "frAreaType"
        '
        'optClinicCode
        '
        Me.optClinicCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optClinicCode.Text = "Option3"
        Me.optClinicCode.Size = New System.Drawing.Size(82, 16)
        Me.optClinicCode.Location = New System.Drawing.Point(153, 18)
        Me.optClinicCode.TabIndex = 17
        Me.optClinicCode.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optClinicCode.BackColor = System.Drawing.Color.Transparent
        Me.optClinicCode.CausesValidation = True
        Me.optClinicCode.Enabled = True
        Me.optClinicCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optClinicCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.optClinicCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optClinicCode.Appearance = System.Windows.Forms.Appearance.Normal
        Me.optClinicCode.TabStop = True
        Me.optClinicCode.Checked = False
        Me.optClinicCode.Visible = True
        Me.optClinicCode.Name = "optClinicCode"
        '
        'optKeyCode
        '
        Me.optKeyCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optKeyCode.Text = "Option2"
        Me.optKeyCode.Size = New System.Drawing.Size(73, 16)
        Me.optKeyCode.Location = New System.Drawing.Point(72, 18)
        Me.optKeyCode.TabIndex = 16
        Me.optKeyCode.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optKeyCode.BackColor = System.Drawing.Color.Transparent
        Me.optKeyCode.CausesValidation = True
        Me.optKeyCode.Enabled = True
        Me.optKeyCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKeyCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKeyCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKeyCode.Appearance = System.Windows.Forms.Appearance.Normal
        Me.optKeyCode.TabStop = True
        Me.optKeyCode.Checked = False
        Me.optKeyCode.Visible = True
        Me.optKeyCode.Name = "optKeyCode"
        '
        'optLKF
        '
        Me.optLKF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optLKF.Text = "Option1"
        Me.optLKF.Size = New System.Drawing.Size(58, 13)
        Me.optLKF.Location = New System.Drawing.Point(9, 18)
        Me.optLKF.TabIndex = 15
        Me.optLKF.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optLKF.BackColor = System.Drawing.Color.Transparent
        Me.optLKF.CausesValidation = True
        Me.optLKF.Enabled = True
        Me.optLKF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLKF.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLKF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLKF.Appearance = System.Windows.Forms.Appearance.Normal
        Me.optLKF.TabStop = True
        Me.optLKF.Checked = False
        Me.optLKF.Visible = True
        Me.optLKF.Name = "optLKF"
        '
        'lstAreas
        '
        Me.lstAreas.Size = New System.Drawing.Size(118, 137)
        Me.lstAreas.Location = New System.Drawing.Point(18, 90)
        Me.lstAreas.TabIndex = 13
        Me.lstAreas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lstAreas.BackColor = System.Drawing.SystemColors.Window
        Me.lstAreas.CausesValidation = True
        Me.lstAreas.Enabled = True
        Me.lstAreas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstAreas.IntegralHeight = True
        Me.lstAreas.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstAreas.SelectionMode = System.Windows.Forms.SelectionMode.One
        Me.lstAreas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstAreas.Sorted = False
        Me.lstAreas.TabStop = True
        Me.lstAreas.Visible = True
        Me.lstAreas.MultiColumn = False
        Me.lstAreas.Name = "lstAreas"
        '
        'cmdAdd
        '
        Me.cmdAdd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAdd.Text = "Command3"
        Me.AcceptButton = Me.cmdAdd
        Me.cmdAdd.Size = New System.Drawing.Size(67, 22)
        Me.cmdAdd.Location = New System.Drawing.Point(153, 42)
        Me.cmdAdd.TabIndex = 12
        Me.cmdAdd.BackColor = System.Drawing.Color.Transparent
        Me.cmdAdd.CausesValidation = True
        Me.cmdAdd.Enabled = True
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.TabStop = True
        Me.cmdAdd.Name = "cmdAdd"
        '
        'txtArea
        '
        Me.txtArea.AutoSize = False
        Me.txtArea.Size = New System.Drawing.Size(115, 22)
        Me.txtArea.Location = New System.Drawing.Point(21, 40)
        Me.txtArea.TabIndex = 11
        Me.txtArea.AcceptsReturn = True
        Me.txtArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtArea.BackColor = System.Drawing.SystemColors.Window
        Me.txtArea.CausesValidation = True
        Me.txtArea.Enabled = True
        Me.txtArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArea.HideSelection = True
        Me.txtArea.ReadOnly = False
        Me.txtArea.MaxLength = 0
        Me.txtArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArea.Multiline = False
        Me.txtArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArea.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtArea.TabStop = True
        Me.txtArea.Visible = True
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtArea.Name = "txtArea"
        '
        'lblAnnID
        '
        Me.lblAnnID.BackColor = System.Drawing.Color.White
        Me.lblAnnID.Size = New System.Drawing.Size(94, 22)
        Me.lblAnnID.Location = New System.Drawing.Point(309, 3)
        Me.lblAnnID.TabIndex = 19
        Me.lblAnnID.Visible = False
        Me.lblAnnID.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblAnnID.Enabled = True
        Me.lblAnnID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnnID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnnID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnnID.UseMnemonic = True
        Me.lblAnnID.AutoSize = False
        Me.lblAnnID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAnnID.Name = "lblAnnID"
        Me.Controls.Add(Picture1)
        Me.Controls.Add(frOptions)
        Me.Controls.Add(frAreas)
        Me.Controls.Add(lblAnnID)
        Me.Picture1.Controls.Add(cmdSave)
        Me.Picture1.Controls.Add(cmdClose)
        Me.frOptions.Controls.Add(_chkUpdateType_6)
        Me.frOptions.Controls.Add(_chkUpdateType_5)
        Me.frOptions.Controls.Add(_chkUpdateType_4)
        Me.frOptions.Controls.Add(_chkUpdateType_3)
        Me.frOptions.Controls.Add(_chkUpdateType_2)
        Me.frOptions.Controls.Add(_chkUpdateType_1)
        Me.frOptions.Controls.Add(_chkUpdateType_0)
        Me.frAreas.Controls.Add(cmdDelete)
        Me.frAreas.Controls.Add(frAreaType)
        Me.frAreas.Controls.Add(lstAreas)
        Me.frAreas.Controls.Add(cmdAdd)
        Me.frAreas.Controls.Add(txtArea)
        Me.frAreaType.Controls.Add(optClinicCode)
        Me.frAreaType.Controls.Add(optKeyCode)
        Me.frAreaType.Controls.Add(optLKF)
        Me.chkUpdateType.SetIndex(_chkUpdateType_6, CType(6, Short))
        Me.chkUpdateType.SetIndex(_chkUpdateType_5, CType(5, Short))
        Me.chkUpdateType.SetIndex(_chkUpdateType_4, CType(4, Short))
        Me.chkUpdateType.SetIndex(_chkUpdateType_3, CType(3, Short))
        Me.chkUpdateType.SetIndex(_chkUpdateType_2, CType(2, Short))
        Me.chkUpdateType.SetIndex(_chkUpdateType_1, CType(1, Short))
        Me.chkUpdateType.SetIndex(_chkUpdateType_0, CType(0, Short))
        CType(Me.chkUpdateType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Picture1.ResumeLayout(False)
        Me.frOptions.ResumeLayout(False)
        Me.frAreas.ResumeLayout(False)
        Me.frAreaType.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
