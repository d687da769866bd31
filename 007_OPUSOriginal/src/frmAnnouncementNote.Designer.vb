<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnnouncementNote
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
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents Picture1 As System.Windows.Forms.Panel
	Public WithEvents txtAnnNote As System.Windows.Forms.TextBox
	Public WithEvents lblMode As System.Windows.Forms.Label
	Public WithEvents lblAnnouncementID As System.Windows.Forms.Label
	Public WithEvents lblComment As System.Windows.Forms.Label
	Public WithEvents lblSSN As System.Windows.Forms.Label
	Public WithEvents lblName As System.Windows.Forms.Label
	Public WithEvents lblAddress As System.Windows.Forms.Label
	Public WithEvents lblCity As System.Windows.Forms.Label
	Public WithEvents lblAnnCity As System.Windows.Forms.Label
	Public WithEvents lblAnnPostalCode As System.Windows.Forms.Label
	Public WithEvents lblAnnAddress As System.Windows.Forms.Label
	Public WithEvents lblAnnName As System.Windows.Forms.Label
	Public WithEvents lblAnnPersonalNo As System.Windows.Forms.Label
	Public WithEvents frRight As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAnnouncementNote))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Picture1 = New System.Windows.Forms.Panel
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.cmdSave = New System.Windows.Forms.Button
		Me.frRight = New System.Windows.Forms.GroupBox
		Me.txtAnnNote = New System.Windows.Forms.TextBox
		Me.lblMode = New System.Windows.Forms.Label
		Me.lblAnnouncementID = New System.Windows.Forms.Label
		Me.lblComment = New System.Windows.Forms.Label
		Me.lblSSN = New System.Windows.Forms.Label
		Me.lblName = New System.Windows.Forms.Label
		Me.lblAddress = New System.Windows.Forms.Label
		Me.lblCity = New System.Windows.Forms.Label
		Me.lblAnnCity = New System.Windows.Forms.Label
		Me.lblAnnPostalCode = New System.Windows.Forms.Label
		Me.lblAnnAddress = New System.Windows.Forms.Label
		Me.lblAnnName = New System.Windows.Forms.Label
		Me.lblAnnPersonalNo = New System.Windows.Forms.Label
		Me.Picture1.SuspendLayout()
		Me.frRight.SuspendLayout()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.Text = "Kommentar"
		Me.ClientSize = New System.Drawing.Size(391, 245)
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
		Me.Name = "frmAnnouncementNote"
		Me.Picture1.Size = New System.Drawing.Size(379, 31)
		Me.Picture1.Location = New System.Drawing.Point(3, 210)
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
		Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdDelete.Text = "&Radera"
		Me.cmdDelete.Size = New System.Drawing.Size(65, 22)
		Me.cmdDelete.Location = New System.Drawing.Point(87, 3)
		Me.cmdDelete.TabIndex = 14
		Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
		Me.cmdDelete.CausesValidation = True
		Me.cmdDelete.Enabled = True
		Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDelete.TabStop = True
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdSave.Text = "&Spara && Stäng"
		Me.cmdSave.Size = New System.Drawing.Size(90, 22)
		Me.cmdSave.Location = New System.Drawing.Point(278, 3)
		Me.cmdSave.TabIndex = 13
		Me.cmdSave.BackColor = System.Drawing.Color.Transparent
		Me.cmdSave.CausesValidation = True
		Me.cmdSave.Enabled = True
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.TabStop = True
		Me.cmdSave.Name = "cmdSave"
		Me.frRight.Text = "Avisering"
		Me.frRight.Size = New System.Drawing.Size(381, 202)
		Me.frRight.Location = New System.Drawing.Point(3, 6)
		Me.frRight.TabIndex = 0
		Me.frRight.BackColor = System.Drawing.Color.Transparent
		Me.frRight.Enabled = True
		Me.frRight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frRight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frRight.Visible = True
		Me.frRight.Name = "frRight"
		Me.txtAnnNote.AutoSize = False
		Me.txtAnnNote.Size = New System.Drawing.Size(232, 70)
		Me.txtAnnNote.Location = New System.Drawing.Point(90, 123)
		Me.txtAnnNote.Multiline = True
		Me.txtAnnNote.TabIndex = 10
		Me.txtAnnNote.AcceptsReturn = True
		Me.txtAnnNote.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtAnnNote.BackColor = System.Drawing.SystemColors.Window
		Me.txtAnnNote.CausesValidation = True
		Me.txtAnnNote.Enabled = True
		Me.txtAnnNote.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnnNote.HideSelection = True
		Me.txtAnnNote.ReadOnly = False
		Me.txtAnnNote.Maxlength = 0
		Me.txtAnnNote.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnnNote.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnnNote.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtAnnNote.TabStop = True
		Me.txtAnnNote.Visible = True
		Me.txtAnnNote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtAnnNote.Name = "txtAnnNote"
		Me.lblMode.Size = New System.Drawing.Size(46, 19)
		Me.lblMode.Location = New System.Drawing.Point(324, 30)
		Me.lblMode.TabIndex = 16
		Me.lblMode.Visible = False
		Me.lblMode.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblMode.BackColor = System.Drawing.Color.Transparent
		Me.lblMode.Enabled = True
		Me.lblMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMode.UseMnemonic = True
		Me.lblMode.AutoSize = False
		Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMode.Name = "lblMode"
		Me.lblAnnouncementID.Size = New System.Drawing.Size(112, 22)
		Me.lblAnnouncementID.Location = New System.Drawing.Point(240, 12)
		Me.lblAnnouncementID.TabIndex = 15
		Me.lblAnnouncementID.Visible = False
		Me.lblAnnouncementID.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAnnouncementID.BackColor = System.Drawing.Color.Transparent
		Me.lblAnnouncementID.Enabled = True
		Me.lblAnnouncementID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnnouncementID.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnnouncementID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnnouncementID.UseMnemonic = True
		Me.lblAnnouncementID.AutoSize = False
		Me.lblAnnouncementID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAnnouncementID.Name = "lblAnnouncementID"
		Me.lblComment.Text = "Kommentar"
		Me.lblComment.Size = New System.Drawing.Size(80, 17)
		Me.lblComment.Location = New System.Drawing.Point(9, 126)
		Me.lblComment.TabIndex = 11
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
		Me.lblSSN.Text = "Personnr"
		Me.lblSSN.Size = New System.Drawing.Size(60, 17)
		Me.lblSSN.Location = New System.Drawing.Point(9, 27)
		Me.lblSSN.TabIndex = 9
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
		Me.lblName.Text = "Namn"
		Me.lblName.Size = New System.Drawing.Size(49, 17)
		Me.lblName.Location = New System.Drawing.Point(9, 51)
		Me.lblName.TabIndex = 8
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
		Me.lblAddress.Text = "Adress"
		Me.lblAddress.Size = New System.Drawing.Size(49, 17)
		Me.lblAddress.Location = New System.Drawing.Point(9, 75)
		Me.lblAddress.TabIndex = 7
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
		Me.lblCity.Text = "Ort"
		Me.lblCity.Size = New System.Drawing.Size(49, 17)
		Me.lblCity.Location = New System.Drawing.Point(9, 99)
		Me.lblCity.TabIndex = 6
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
		Me.lblAnnCity.BackColor = System.Drawing.Color.White
		Me.lblAnnCity.Size = New System.Drawing.Size(160, 19)
		Me.lblAnnCity.Location = New System.Drawing.Point(162, 96)
		Me.lblAnnCity.TabIndex = 5
		Me.lblAnnCity.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAnnCity.Enabled = True
		Me.lblAnnCity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnnCity.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnnCity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnnCity.UseMnemonic = True
		Me.lblAnnCity.Visible = True
		Me.lblAnnCity.AutoSize = False
		Me.lblAnnCity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAnnCity.Name = "lblAnnCity"
		Me.lblAnnPostalCode.BackColor = System.Drawing.Color.White
		Me.lblAnnPostalCode.Size = New System.Drawing.Size(67, 19)
		Me.lblAnnPostalCode.Location = New System.Drawing.Point(90, 96)
		Me.lblAnnPostalCode.TabIndex = 4
		Me.lblAnnPostalCode.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAnnPostalCode.Enabled = True
		Me.lblAnnPostalCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnnPostalCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnnPostalCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnnPostalCode.UseMnemonic = True
		Me.lblAnnPostalCode.Visible = True
		Me.lblAnnPostalCode.AutoSize = False
		Me.lblAnnPostalCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAnnPostalCode.Name = "lblAnnPostalCode"
		Me.lblAnnAddress.BackColor = System.Drawing.Color.White
		Me.lblAnnAddress.Size = New System.Drawing.Size(232, 19)
		Me.lblAnnAddress.Location = New System.Drawing.Point(90, 72)
		Me.lblAnnAddress.TabIndex = 3
		Me.lblAnnAddress.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAnnAddress.Enabled = True
		Me.lblAnnAddress.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnnAddress.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnnAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnnAddress.UseMnemonic = True
		Me.lblAnnAddress.Visible = True
		Me.lblAnnAddress.AutoSize = False
		Me.lblAnnAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAnnAddress.Name = "lblAnnAddress"
		Me.lblAnnName.BackColor = System.Drawing.Color.White
		Me.lblAnnName.Size = New System.Drawing.Size(232, 19)
		Me.lblAnnName.Location = New System.Drawing.Point(90, 48)
		Me.lblAnnName.TabIndex = 2
		Me.lblAnnName.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAnnName.Enabled = True
		Me.lblAnnName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnnName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnnName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnnName.UseMnemonic = True
		Me.lblAnnName.Visible = True
		Me.lblAnnName.AutoSize = False
		Me.lblAnnName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAnnName.Name = "lblAnnName"
		Me.lblAnnPersonalNo.BackColor = System.Drawing.Color.White
		Me.lblAnnPersonalNo.Size = New System.Drawing.Size(112, 19)
		Me.lblAnnPersonalNo.Location = New System.Drawing.Point(90, 24)
		Me.lblAnnPersonalNo.TabIndex = 1
		Me.lblAnnPersonalNo.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblAnnPersonalNo.Enabled = True
		Me.lblAnnPersonalNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnnPersonalNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnnPersonalNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnnPersonalNo.UseMnemonic = True
		Me.lblAnnPersonalNo.Visible = True
		Me.lblAnnPersonalNo.AutoSize = False
		Me.lblAnnPersonalNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAnnPersonalNo.Name = "lblAnnPersonalNo"
		Me.Controls.Add(Picture1)
		Me.Controls.Add(frRight)
		Me.Picture1.Controls.Add(cmdDelete)
		Me.Picture1.Controls.Add(cmdSave)
		Me.frRight.Controls.Add(txtAnnNote)
		Me.frRight.Controls.Add(lblMode)
		Me.frRight.Controls.Add(lblAnnouncementID)
		Me.frRight.Controls.Add(lblComment)
		Me.frRight.Controls.Add(lblSSN)
		Me.frRight.Controls.Add(lblName)
		Me.frRight.Controls.Add(lblAddress)
		Me.frRight.Controls.Add(lblCity)
		Me.frRight.Controls.Add(lblAnnCity)
		Me.frRight.Controls.Add(lblAnnPostalCode)
		Me.frRight.Controls.Add(lblAnnAddress)
		Me.frRight.Controls.Add(lblAnnName)
		Me.frRight.Controls.Add(lblAnnPersonalNo)
		Me.Picture1.ResumeLayout(False)
		Me.frRight.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
