<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAnnouncementDetail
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
    Public WithEvents cmdComments As System.Windows.Forms.Button
    Public WithEvents cmdRevert As System.Windows.Forms.Button
    Public WithEvents cmdReject As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdUpdate As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents Picture1 As System.Windows.Forms.Panel
    Public WithEvents chkRightDeceased As System.Windows.Forms.CheckBox
    Public WithEvents lblRightPersonalNo As System.Windows.Forms.Label
    Public WithEvents lblRightName As System.Windows.Forms.Label
    Public WithEvents lblRightAddress As System.Windows.Forms.Label
    Public WithEvents lblRightPostalCode As System.Windows.Forms.Label
    Public WithEvents lblRightCity As System.Windows.Forms.Label
    Public WithEvents frRight As System.Windows.Forms.GroupBox
    Public WithEvents chkLeftDeceased As System.Windows.Forms.CheckBox
    Public WithEvents lblLeftPersonalNo As System.Windows.Forms.Label
    Public WithEvents lblLeftName As System.Windows.Forms.Label
    Public WithEvents lblLeftAddress As System.Windows.Forms.Label
    Public WithEvents lblLeftPostalCode As System.Windows.Forms.Label
    Public WithEvents lblLeftCity As System.Windows.Forms.Label
    Public WithEvents frLeft As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblCity As System.Windows.Forms.Label
    Public WithEvents lblAddress As System.Windows.Forms.Label
    Public WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents lblSSN As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Public WithEvents txtAnnNote As System.Windows.Forms.TextBox
    Public WithEvents lblAction As System.Windows.Forms.Label
    Public WithEvents lblComment As System.Windows.Forms.Label
    Public WithEvents lblAnnReason As System.Windows.Forms.Label
    Public WithEvents lblReason As System.Windows.Forms.Label
    Public WithEvents lblProcessResult As System.Windows.Forms.Label
    Public WithEvents frameActions As System.Windows.Forms.Panel
    Public WithEvents lblAnnouncementID As System.Windows.Forms.Label
    Public WithEvents lblOpusPatientNo As System.Windows.Forms.Label
    Public WithEvents lblPatientNo As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAnnouncementDetail))
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Picture1 = New System.Windows.Forms.Panel
		Me.cmdComments = New System.Windows.Forms.Button
		Me.cmdRevert = New System.Windows.Forms.Button
		Me.cmdReject = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdUpdate = New System.Windows.Forms.Button
		Me.cmdSave = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.Panel
		Me.frRight = New System.Windows.Forms.GroupBox
		Me.chkRightDeceased = New System.Windows.Forms.CheckBox
		Me.lblRightPersonalNo = New System.Windows.Forms.Label
		Me.lblRightName = New System.Windows.Forms.Label
		Me.lblRightAddress = New System.Windows.Forms.Label
		Me.lblRightPostalCode = New System.Windows.Forms.Label
		Me.lblRightCity = New System.Windows.Forms.Label
		Me.frLeft = New System.Windows.Forms.GroupBox
		Me.chkLeftDeceased = New System.Windows.Forms.CheckBox
		Me.lblLeftPersonalNo = New System.Windows.Forms.Label
		Me.lblLeftName = New System.Windows.Forms.Label
		Me.lblLeftAddress = New System.Windows.Forms.Label
		Me.lblLeftPostalCode = New System.Windows.Forms.Label
		Me.lblLeftCity = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblCity = New System.Windows.Forms.Label
		Me.lblAddress = New System.Windows.Forms.Label
		Me.lblName = New System.Windows.Forms.Label
		Me.lblSSN = New System.Windows.Forms.Label
		Me.frameActions = New System.Windows.Forms.Panel
		Me.txtAnnNote = New System.Windows.Forms.TextBox
		Me.lblAction = New System.Windows.Forms.Label
		Me.lblComment = New System.Windows.Forms.Label
		Me.lblAnnReason = New System.Windows.Forms.Label
		Me.lblReason = New System.Windows.Forms.Label
		Me.lblProcessResult = New System.Windows.Forms.Label
		Me.lblAnnouncementID = New System.Windows.Forms.Label
		Me.lblOpusPatientNo = New System.Windows.Forms.Label
		Me.lblPatientNo = New System.Windows.Forms.Label
		Me.Picture1.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.frRight.SuspendLayout()
		Me.frLeft.SuspendLayout()
		Me.frameActions.SuspendLayout()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.Text = "Form1"
		Me.ClientSize = New System.Drawing.Size(618, 325)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmAnnouncementDetail"
		Me.Picture1.Size = New System.Drawing.Size(594, 32)
		Me.Picture1.Location = New System.Drawing.Point(8, 283)
		Me.Picture1.TabIndex = 12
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
		Me.cmdComments.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdComments.Text = "&Välj"
		Me.cmdComments.Size = New System.Drawing.Size(169, 22)
		Me.cmdComments.Location = New System.Drawing.Point(336, 2)
		Me.cmdComments.TabIndex = 17
		Me.cmdComments.BackColor = System.Drawing.Color.Transparent
		Me.cmdComments.CausesValidation = True
		Me.cmdComments.Enabled = True
		Me.cmdComments.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdComments.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdComments.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdComments.TabStop = True
		Me.cmdComments.Name = "cmdComments"
		Me.cmdRevert.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdRevert.Text = "&Välj"
		Me.cmdRevert.Size = New System.Drawing.Size(65, 22)
		Me.cmdRevert.Location = New System.Drawing.Point(160, 2)
		Me.cmdRevert.TabIndex = 16
		Me.cmdRevert.BackColor = System.Drawing.Color.Transparent
		Me.cmdRevert.CausesValidation = True
		Me.cmdRevert.Enabled = True
		Me.cmdRevert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRevert.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRevert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRevert.TabStop = True
		Me.cmdRevert.Name = "cmdRevert"
		Me.cmdReject.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdReject.Text = "&Välj"
		Me.cmdReject.Size = New System.Drawing.Size(65, 22)
		Me.cmdReject.Location = New System.Drawing.Point(88, 2)
		Me.cmdReject.TabIndex = 15
		Me.cmdReject.BackColor = System.Drawing.Color.Transparent
		Me.cmdReject.CausesValidation = True
		Me.cmdReject.Enabled = True
		Me.cmdReject.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReject.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReject.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReject.TabStop = True
		Me.cmdReject.Name = "cmdReject"
		Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdClose.Text = "&Stäng"
		Me.cmdClose.Size = New System.Drawing.Size(65, 22)
		Me.cmdClose.Location = New System.Drawing.Point(519, 2)
		Me.cmdClose.TabIndex = 14
		Me.cmdClose.BackColor = System.Drawing.Color.Transparent
		Me.cmdClose.CausesValidation = True
		Me.cmdClose.Enabled = True
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.TabStop = True
		Me.cmdClose.Name = "cmdClose"
		Me.cmdUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdUpdate.Text = "&Välj"
		Me.cmdUpdate.Size = New System.Drawing.Size(65, 22)
		Me.cmdUpdate.Location = New System.Drawing.Point(16, 2)
		Me.cmdUpdate.TabIndex = 13
		Me.cmdUpdate.BackColor = System.Drawing.Color.Transparent
		Me.cmdUpdate.CausesValidation = True
		Me.cmdUpdate.Enabled = True
		Me.cmdUpdate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUpdate.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUpdate.TabStop = True
		Me.cmdUpdate.Name = "cmdUpdate"
		Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdSave.Text = "&Spara"
		Me.cmdSave.Size = New System.Drawing.Size(169, 19)
		Me.cmdSave.Location = New System.Drawing.Point(336, 3)
		Me.cmdSave.TabIndex = 32
		Me.cmdSave.BackColor = System.Drawing.Color.Transparent
		Me.cmdSave.CausesValidation = True
		Me.cmdSave.Enabled = True
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.TabStop = True
		Me.cmdSave.Name = "cmdSave"
		Me.Frame1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Frame1.Size = New System.Drawing.Size(605, 147)
		Me.Frame1.Location = New System.Drawing.Point(8, 36)
		Me.Frame1.TabIndex = 1
		Me.Frame1.BackColor = System.Drawing.Color.Transparent
		Me.Frame1.Enabled = True
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Visible = True
		Me.Frame1.Name = "Frame1"
		Me.frRight.Text = "Frame2"
		Me.frRight.Size = New System.Drawing.Size(249, 139)
		Me.frRight.Location = New System.Drawing.Point(349, 9)
		Me.frRight.TabIndex = 7
		Me.frRight.BackColor = System.Drawing.Color.Transparent
		Me.frRight.Enabled = True
		Me.frRight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frRight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frRight.Visible = True
		Me.frRight.Name = "frRight"
		Me.chkRightDeceased.Text = ""
		Me.chkRightDeceased.Enabled = False
		Me.chkRightDeceased.Size = New System.Drawing.Size(16, 16)
		Me.chkRightDeceased.Location = New System.Drawing.Point(9, 120)
		Me.chkRightDeceased.TabIndex = 36
		Me.chkRightDeceased.BackColor = System.Drawing.Color.Transparent
		Me.chkRightDeceased.CausesValidation = True
		Me.chkRightDeceased.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRightDeceased.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRightDeceased.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRightDeceased.TabStop = True
		Me.chkRightDeceased.Checked = False
		Me.chkRightDeceased.Visible = True
		Me.chkRightDeceased.Name = "chkRightDeceased"
		Me.lblRightPersonalNo.BackColor = System.Drawing.Color.White
		Me.lblRightPersonalNo.Size = New System.Drawing.Size(112, 19)
		Me.lblRightPersonalNo.Location = New System.Drawing.Point(9, 24)
		Me.lblRightPersonalNo.TabIndex = 24
		Me.lblRightPersonalNo.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblRightPersonalNo.Enabled = True
		Me.lblRightPersonalNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRightPersonalNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRightPersonalNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRightPersonalNo.UseMnemonic = True
		Me.lblRightPersonalNo.Visible = True
		Me.lblRightPersonalNo.AutoSize = False
		Me.lblRightPersonalNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblRightPersonalNo.Name = "lblRightPersonalNo"
		Me.lblRightName.BackColor = System.Drawing.Color.White
		Me.lblRightName.Size = New System.Drawing.Size(232, 19)
		Me.lblRightName.Location = New System.Drawing.Point(9, 48)
		Me.lblRightName.TabIndex = 25
		Me.lblRightName.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblRightName.Enabled = True
		Me.lblRightName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRightName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRightName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRightName.UseMnemonic = True
		Me.lblRightName.Visible = True
		Me.lblRightName.AutoSize = False
		Me.lblRightName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblRightName.Name = "lblRightName"
		Me.lblRightAddress.BackColor = System.Drawing.Color.White
		Me.lblRightAddress.Size = New System.Drawing.Size(232, 19)
		Me.lblRightAddress.Location = New System.Drawing.Point(9, 72)
		Me.lblRightAddress.TabIndex = 26
		Me.lblRightAddress.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblRightAddress.Enabled = True
		Me.lblRightAddress.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRightAddress.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRightAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRightAddress.UseMnemonic = True
		Me.lblRightAddress.Visible = True
		Me.lblRightAddress.AutoSize = False
		Me.lblRightAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblRightAddress.Name = "lblRightAddress"
		Me.lblRightPostalCode.BackColor = System.Drawing.Color.White
		Me.lblRightPostalCode.Size = New System.Drawing.Size(67, 19)
		Me.lblRightPostalCode.Location = New System.Drawing.Point(9, 96)
		Me.lblRightPostalCode.TabIndex = 27
		Me.lblRightPostalCode.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblRightPostalCode.Enabled = True
		Me.lblRightPostalCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRightPostalCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRightPostalCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRightPostalCode.UseMnemonic = True
		Me.lblRightPostalCode.Visible = True
		Me.lblRightPostalCode.AutoSize = False
		Me.lblRightPostalCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblRightPostalCode.Name = "lblRightPostalCode"
		Me.lblRightCity.BackColor = System.Drawing.Color.White
		Me.lblRightCity.Size = New System.Drawing.Size(160, 19)
		Me.lblRightCity.Location = New System.Drawing.Point(81, 96)
		Me.lblRightCity.TabIndex = 28
		Me.lblRightCity.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblRightCity.Enabled = True
		Me.lblRightCity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRightCity.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRightCity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRightCity.UseMnemonic = True
		Me.lblRightCity.Visible = True
		Me.lblRightCity.AutoSize = False
		Me.lblRightCity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblRightCity.Name = "lblRightCity"
		Me.frLeft.Text = "Frame2"
		Me.frLeft.Size = New System.Drawing.Size(249, 139)
		Me.frLeft.Location = New System.Drawing.Point(90, 8)
		Me.frLeft.TabIndex = 6
		Me.frLeft.BackColor = System.Drawing.Color.Transparent
		Me.frLeft.Enabled = True
		Me.frLeft.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frLeft.Visible = True
		Me.frLeft.Name = "frLeft"
		Me.chkLeftDeceased.Text = ""
		Me.chkLeftDeceased.Enabled = False
		Me.chkLeftDeceased.Size = New System.Drawing.Size(16, 16)
		Me.chkLeftDeceased.Location = New System.Drawing.Point(9, 120)
		Me.chkLeftDeceased.TabIndex = 35
		Me.chkLeftDeceased.BackColor = System.Drawing.Color.Transparent
		Me.chkLeftDeceased.CausesValidation = True
		Me.chkLeftDeceased.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLeftDeceased.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLeftDeceased.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLeftDeceased.TabStop = True
		Me.chkLeftDeceased.Checked = False
		Me.chkLeftDeceased.Visible = True
		Me.chkLeftDeceased.Name = "chkLeftDeceased"
		Me.lblLeftPersonalNo.BackColor = System.Drawing.Color.White
		Me.lblLeftPersonalNo.Size = New System.Drawing.Size(112, 19)
		Me.lblLeftPersonalNo.Location = New System.Drawing.Point(9, 24)
		Me.lblLeftPersonalNo.TabIndex = 19
		Me.lblLeftPersonalNo.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblLeftPersonalNo.Enabled = True
		Me.lblLeftPersonalNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLeftPersonalNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLeftPersonalNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLeftPersonalNo.UseMnemonic = True
		Me.lblLeftPersonalNo.Visible = True
		Me.lblLeftPersonalNo.AutoSize = False
		Me.lblLeftPersonalNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLeftPersonalNo.Name = "lblLeftPersonalNo"
		Me.lblLeftName.BackColor = System.Drawing.Color.White
		Me.lblLeftName.Size = New System.Drawing.Size(232, 19)
		Me.lblLeftName.Location = New System.Drawing.Point(9, 48)
		Me.lblLeftName.TabIndex = 20
		Me.lblLeftName.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblLeftName.Enabled = True
		Me.lblLeftName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLeftName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLeftName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLeftName.UseMnemonic = True
		Me.lblLeftName.Visible = True
		Me.lblLeftName.AutoSize = False
		Me.lblLeftName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLeftName.Name = "lblLeftName"
		Me.lblLeftAddress.BackColor = System.Drawing.Color.White
		Me.lblLeftAddress.Size = New System.Drawing.Size(232, 19)
		Me.lblLeftAddress.Location = New System.Drawing.Point(9, 72)
		Me.lblLeftAddress.TabIndex = 21
		Me.lblLeftAddress.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblLeftAddress.Enabled = True
		Me.lblLeftAddress.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLeftAddress.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLeftAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLeftAddress.UseMnemonic = True
		Me.lblLeftAddress.Visible = True
		Me.lblLeftAddress.AutoSize = False
		Me.lblLeftAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLeftAddress.Name = "lblLeftAddress"
		Me.lblLeftPostalCode.BackColor = System.Drawing.Color.White
		Me.lblLeftPostalCode.Size = New System.Drawing.Size(67, 19)
		Me.lblLeftPostalCode.Location = New System.Drawing.Point(9, 96)
		Me.lblLeftPostalCode.TabIndex = 22
		Me.lblLeftPostalCode.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblLeftPostalCode.Enabled = True
		Me.lblLeftPostalCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLeftPostalCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLeftPostalCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLeftPostalCode.UseMnemonic = True
		Me.lblLeftPostalCode.Visible = True
		Me.lblLeftPostalCode.AutoSize = False
		Me.lblLeftPostalCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLeftPostalCode.Name = "lblLeftPostalCode"
		Me.lblLeftCity.BackColor = System.Drawing.Color.White
		Me.lblLeftCity.Size = New System.Drawing.Size(160, 19)
		Me.lblLeftCity.Location = New System.Drawing.Point(81, 96)
		Me.lblLeftCity.TabIndex = 23
		Me.lblLeftCity.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblLeftCity.Enabled = True
		Me.lblLeftCity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLeftCity.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLeftCity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLeftCity.UseMnemonic = True
		Me.lblLeftCity.Visible = True
		Me.lblLeftCity.AutoSize = False
		Me.lblLeftCity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLeftCity.Name = "lblLeftCity"
		Me.Label1.Text = "Avliden"
		Me.Label1.Size = New System.Drawing.Size(52, 22)
		Me.Label1.Location = New System.Drawing.Point(9, 129)
		Me.Label1.TabIndex = 34
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Enabled = True
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.lblCity.Text = "Label2"
		Me.lblCity.Size = New System.Drawing.Size(49, 17)
		Me.lblCity.Location = New System.Drawing.Point(8, 104)
		Me.lblCity.TabIndex = 5
		Me.lblCity.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblCity.BackColor = System.Drawing.Color.Transparent
		Me.lblCity.Enabled = True
		Me.lblCity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCity.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCity.UseMnemonic = True
		Me.lblCity.Visible = True
		Me.lblCity.AutoSize = False
		Me.lblCity.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblCity.Name = "lblCity"
		Me.lblAddress.Text = "Label2"
		Me.lblAddress.Size = New System.Drawing.Size(49, 17)
		Me.lblAddress.Location = New System.Drawing.Point(8, 80)
		Me.lblAddress.TabIndex = 4
		Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAddress.BackColor = System.Drawing.Color.Transparent
		Me.lblAddress.Enabled = True
		Me.lblAddress.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAddress.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAddress.UseMnemonic = True
		Me.lblAddress.Visible = True
		Me.lblAddress.AutoSize = False
		Me.lblAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblAddress.Name = "lblAddress"
		Me.lblName.Text = "Label2"
		Me.lblName.Size = New System.Drawing.Size(49, 17)
		Me.lblName.Location = New System.Drawing.Point(8, 56)
		Me.lblName.TabIndex = 3
		Me.lblName.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblName.BackColor = System.Drawing.Color.Transparent
		Me.lblName.Enabled = True
		Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblName.UseMnemonic = True
		Me.lblName.Visible = True
		Me.lblName.AutoSize = False
		Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblName.Name = "lblName"
		Me.lblSSN.Text = "Label2"
		Me.lblSSN.Size = New System.Drawing.Size(55, 17)
		Me.lblSSN.Location = New System.Drawing.Point(8, 32)
		Me.lblSSN.TabIndex = 2
		Me.lblSSN.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblSSN.BackColor = System.Drawing.Color.Transparent
		Me.lblSSN.Enabled = True
		Me.lblSSN.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSSN.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSSN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSSN.UseMnemonic = True
		Me.lblSSN.Visible = True
		Me.lblSSN.AutoSize = False
		Me.lblSSN.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblSSN.Name = "lblSSN"
		Me.frameActions.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.frameActions.Text = "Frame4"
		Me.frameActions.Size = New System.Drawing.Size(603, 102)
		Me.frameActions.Location = New System.Drawing.Point(8, 183)
		Me.frameActions.TabIndex = 8
		Me.frameActions.BackColor = System.Drawing.Color.Transparent
		Me.frameActions.Enabled = True
		Me.frameActions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameActions.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameActions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameActions.Visible = True
		Me.frameActions.Name = "frameActions"
		Me.txtAnnNote.AutoSize = False
		Me.txtAnnNote.BackColor = System.Drawing.SystemColors.InactiveBorder
		Me.txtAnnNote.Enabled = False
		Me.txtAnnNote.Size = New System.Drawing.Size(496, 19)
		Me.txtAnnNote.Location = New System.Drawing.Point(100, 75)
		Me.txtAnnNote.TabIndex = 33
		Me.txtAnnNote.AcceptsReturn = True
		Me.txtAnnNote.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtAnnNote.CausesValidation = True
		Me.txtAnnNote.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnnNote.HideSelection = True
		Me.txtAnnNote.ReadOnly = False
		Me.txtAnnNote.MaxLength = 0
		Me.txtAnnNote.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnnNote.Multiline = False
		Me.txtAnnNote.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnnNote.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtAnnNote.TabStop = True
		Me.txtAnnNote.Visible = True
		Me.txtAnnNote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtAnnNote.Name = "txtAnnNote"
		Me.lblAction.Text = "Label2"
		Me.lblAction.Size = New System.Drawing.Size(49, 17)
		Me.lblAction.Location = New System.Drawing.Point(8, 50)
		Me.lblAction.TabIndex = 11
		Me.lblAction.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAction.BackColor = System.Drawing.Color.Transparent
		Me.lblAction.Enabled = True
		Me.lblAction.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAction.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAction.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAction.UseMnemonic = True
		Me.lblAction.Visible = True
		Me.lblAction.AutoSize = False
		Me.lblAction.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblAction.Name = "lblAction"
		Me.lblComment.Text = "Kommentar"
		Me.lblComment.Size = New System.Drawing.Size(85, 17)
		Me.lblComment.Location = New System.Drawing.Point(8, 74)
		Me.lblComment.TabIndex = 10
		Me.lblComment.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblComment.BackColor = System.Drawing.Color.Transparent
		Me.lblComment.Enabled = True
		Me.lblComment.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblComment.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblComment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblComment.UseMnemonic = True
		Me.lblComment.Visible = True
		Me.lblComment.AutoSize = False
		Me.lblComment.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblComment.Name = "lblComment"
		Me.lblAnnReason.Text = "Aviseringsorsak"
		Me.lblAnnReason.Size = New System.Drawing.Size(90, 17)
		Me.lblAnnReason.Location = New System.Drawing.Point(9, 14)
		Me.lblAnnReason.TabIndex = 9
		Me.lblAnnReason.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAnnReason.BackColor = System.Drawing.Color.Transparent
		Me.lblAnnReason.Enabled = True
		Me.lblAnnReason.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnnReason.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnnReason.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnnReason.UseMnemonic = True
		Me.lblAnnReason.Visible = True
		Me.lblAnnReason.AutoSize = False
		Me.lblAnnReason.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblAnnReason.Name = "lblAnnReason"
		Me.lblReason.BackColor = System.Drawing.Color.White
		Me.lblReason.Size = New System.Drawing.Size(232, 19)
		Me.lblReason.Location = New System.Drawing.Point(100, 12)
		Me.lblReason.TabIndex = 29
		Me.lblReason.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblReason.Enabled = True
		Me.lblReason.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblReason.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblReason.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblReason.UseMnemonic = True
		Me.lblReason.Visible = True
		Me.lblReason.AutoSize = False
		Me.lblReason.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblReason.Name = "lblReason"
		Me.lblProcessResult.BackColor = System.Drawing.Color.White
		Me.lblProcessResult.Size = New System.Drawing.Size(232, 19)
		Me.lblProcessResult.Location = New System.Drawing.Point(100, 51)
		Me.lblProcessResult.TabIndex = 30
		Me.lblProcessResult.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblProcessResult.Enabled = True
		Me.lblProcessResult.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProcessResult.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProcessResult.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProcessResult.UseMnemonic = True
		Me.lblProcessResult.Visible = True
		Me.lblProcessResult.AutoSize = False
		Me.lblProcessResult.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblProcessResult.Name = "lblProcessResult"
		Me.lblAnnouncementID.BackColor = System.Drawing.Color.White
		Me.lblAnnouncementID.Size = New System.Drawing.Size(160, 28)
		Me.lblAnnouncementID.Location = New System.Drawing.Point(348, 6)
		Me.lblAnnouncementID.TabIndex = 31
		Me.lblAnnouncementID.Visible = False
		Me.lblAnnouncementID.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAnnouncementID.Enabled = True
		Me.lblAnnouncementID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnnouncementID.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnnouncementID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnnouncementID.UseMnemonic = True
		Me.lblAnnouncementID.AutoSize = False
		Me.lblAnnouncementID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAnnouncementID.Name = "lblAnnouncementID"
		Me.lblOpusPatientNo.Size = New System.Drawing.Size(49, 19)
		Me.lblOpusPatientNo.Location = New System.Drawing.Point(96, 16)
		Me.lblOpusPatientNo.TabIndex = 18
		Me.lblOpusPatientNo.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblOpusPatientNo.BackColor = System.Drawing.Color.Transparent
		Me.lblOpusPatientNo.Enabled = True
		Me.lblOpusPatientNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOpusPatientNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOpusPatientNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOpusPatientNo.UseMnemonic = True
		Me.lblOpusPatientNo.Visible = True
		Me.lblOpusPatientNo.AutoSize = False
		Me.lblOpusPatientNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblOpusPatientNo.Name = "lblOpusPatientNo"
		Me.lblPatientNo.Text = "Patientnr"
		Me.lblPatientNo.Size = New System.Drawing.Size(55, 17)
		Me.lblPatientNo.Location = New System.Drawing.Point(19, 16)
		Me.lblPatientNo.TabIndex = 0
		Me.lblPatientNo.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblPatientNo.BackColor = System.Drawing.Color.Transparent
		Me.lblPatientNo.Enabled = True
		Me.lblPatientNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPatientNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPatientNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPatientNo.UseMnemonic = True
		Me.lblPatientNo.Visible = True
		Me.lblPatientNo.AutoSize = False
		Me.lblPatientNo.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblPatientNo.Name = "lblPatientNo"
		Me.Controls.Add(Picture1)
		Me.Controls.Add(Frame1)
		Me.Controls.Add(frameActions)
		Me.Controls.Add(lblAnnouncementID)
		Me.Controls.Add(lblOpusPatientNo)
		Me.Controls.Add(lblPatientNo)
		Me.Picture1.Controls.Add(cmdComments)
		Me.Picture1.Controls.Add(cmdRevert)
		Me.Picture1.Controls.Add(cmdReject)
		Me.Picture1.Controls.Add(cmdClose)
		Me.Picture1.Controls.Add(cmdUpdate)
		Me.Picture1.Controls.Add(cmdSave)
		Me.Frame1.Controls.Add(frRight)
		Me.Frame1.Controls.Add(frLeft)
		Me.Frame1.Controls.Add(Label1)
		Me.Frame1.Controls.Add(lblCity)
		Me.Frame1.Controls.Add(lblAddress)
		Me.Frame1.Controls.Add(lblName)
		Me.Frame1.Controls.Add(lblSSN)
		Me.frRight.Controls.Add(chkRightDeceased)
		Me.frRight.Controls.Add(lblRightPersonalNo)
		Me.frRight.Controls.Add(lblRightName)
		Me.frRight.Controls.Add(lblRightAddress)
		Me.frRight.Controls.Add(lblRightPostalCode)
		Me.frRight.Controls.Add(lblRightCity)
		Me.frLeft.Controls.Add(chkLeftDeceased)
		Me.frLeft.Controls.Add(lblLeftPersonalNo)
		Me.frLeft.Controls.Add(lblLeftName)
		Me.frLeft.Controls.Add(lblLeftAddress)
		Me.frLeft.Controls.Add(lblLeftPostalCode)
		Me.frLeft.Controls.Add(lblLeftCity)
		Me.frameActions.Controls.Add(txtAnnNote)
		Me.frameActions.Controls.Add(lblAction)
		Me.frameActions.Controls.Add(lblComment)
		Me.frameActions.Controls.Add(lblAnnReason)
		Me.frameActions.Controls.Add(lblReason)
		Me.frameActions.Controls.Add(lblProcessResult)
		Me.Picture1.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.frRight.ResumeLayout(False)
		Me.frLeft.ResumeLayout(False)
		Me.frameActions.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
