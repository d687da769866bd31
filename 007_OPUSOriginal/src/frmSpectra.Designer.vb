Partial Class frmSpectra
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSpectra))
		Me.MsgTimer = New System.Windows.Forms.Timer(Me.components)
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.txtCtrlNr = New OPUS.UI.General.OpusTextBox
      Me.List = New OPUS.UI.General.OpusListBox
      Me._Frame1_2 = New OPUS.UI.General.OpusGroupBox
      Me.lstAnswer = New OPUS.UI.General.OpusListBox
      Me._Frame1_1 = New OPUS.UI.General.OpusGroupBox
      Me.lstHeader = New OPUS.UI.General.OpusListBox
      Me._Frame1_0 = New OPUS.UI.General.OpusGroupBox
      Me.lstDetail = New OPUS.UI.General.OpusListBox
      Me.cmdCancel = New OPUS.UI.General.OpusButton
      Me.cmdSend = New OPUS.UI.General.OpusButton
      Me.lblCtrlNr = New OPUS.UI.General.OpusLabel
      Me.lblInfo = New OPUS.UI.General.OpusLabel
      Me.Frame1 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
      CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
      Me._Frame1_2.SuspendLayout()
      Me._Frame1_1.SuspendLayout()
      Me._Frame1_0.SuspendLayout()
      CType(Me.Frame1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'MsgTimer
      '
      '
      'txtCtrlNr
      '
      Me.txtCtrlNr.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtCtrlNr, True)
      Me.txtCtrlNr.BackColor = System.Drawing.SystemColors.Window
      Me.txtCtrlNr.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtCtrlNr, OPUS.UI.General.FieldType.NVarChar)
      Me.txtCtrlNr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtCtrlNr.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtCtrlNr.Location = New System.Drawing.Point(124, 264)
      Me.txtCtrlNr.MaxLength = 6
      Me.ErrorProvider.SetMaxSize(Me.txtCtrlNr, 0)
      Me.ErrorProvider.SetMinSize(Me.txtCtrlNr, 0)
      Me.txtCtrlNr.Name = "txtCtrlNr"
      Me.txtCtrlNr.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtCtrlNr.Size = New System.Drawing.Size(73, 29)
      Me.txtCtrlNr.TabIndex = 0
      Me.txtCtrlNr.Visible = False
      '
      'List
      '
      Me.List.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
      Me.List.Cursor = System.Windows.Forms.Cursors.Default
      Me.List.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.List.ForeColor = System.Drawing.Color.Green
      Me.List.ItemHeight = 14
      Me.List.Location = New System.Drawing.Point(616, 8)
      Me.List.Name = "List"
      Me.List.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.List.Size = New System.Drawing.Size(275, 438)
      Me.List.TabIndex = 9
      '
      '_Frame1_2
      '
      Me._Frame1_2.Controls.Add(Me.lstAnswer)
      Me._Frame1_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._Frame1_2.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Frame1.SetIndex(Me._Frame1_2, CType(2, Short))
      Me._Frame1_2.Location = New System.Drawing.Point(8, 44)
      Me._Frame1_2.Name = "_Frame1_2"
      Me._Frame1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._Frame1_2.Size = New System.Drawing.Size(293, 209)
      Me._Frame1_2.TabIndex = 6
      Me._Frame1_2.TabStop = False
      Me._Frame1_2.Text = "Status"
      '
      'lstAnswer
      '
      Me.lstAnswer.BackColor = System.Drawing.SystemColors.Control
      Me.lstAnswer.Cursor = System.Windows.Forms.Cursors.Default
      Me.lstAnswer.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lstAnswer.ForeColor = System.Drawing.Color.Black
      Me.lstAnswer.ItemHeight = 14
      Me.lstAnswer.Location = New System.Drawing.Point(8, 16)
      Me.lstAnswer.Name = "lstAnswer"
      Me.lstAnswer.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lstAnswer.Size = New System.Drawing.Size(275, 186)
      Me.lstAnswer.TabIndex = 7
      '
      '_Frame1_1
      '
      Me._Frame1_1.Controls.Add(Me.lstHeader)
      Me._Frame1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._Frame1_1.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Frame1.SetIndex(Me._Frame1_1, CType(1, Short))
      Me._Frame1_1.Location = New System.Drawing.Point(312, 8)
      Me._Frame1_1.Name = "_Frame1_1"
      Me._Frame1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._Frame1_1.Size = New System.Drawing.Size(293, 153)
      Me._Frame1_1.TabIndex = 5
      Me._Frame1_1.TabStop = False
      Me._Frame1_1.Text = "Firmainformasjon"
      '
      'lstHeader
      '
      Me.lstHeader.BackColor = System.Drawing.SystemColors.Window
      Me.lstHeader.Cursor = System.Windows.Forms.Cursors.Default
      Me.lstHeader.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lstHeader.ForeColor = System.Drawing.Color.Black
      Me.lstHeader.ItemHeight = 14
      Me.lstHeader.Location = New System.Drawing.Point(8, 16)
      Me.lstHeader.Name = "lstHeader"
      Me.lstHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lstHeader.Size = New System.Drawing.Size(275, 130)
      Me.lstHeader.TabIndex = 8
      '
      '_Frame1_0
      '
      Me._Frame1_0.Controls.Add(Me.lstDetail)
      Me._Frame1_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._Frame1_0.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Frame1.SetIndex(Me._Frame1_0, CType(0, Short))
      Me._Frame1_0.Location = New System.Drawing.Point(312, 168)
      Me._Frame1_0.Name = "_Frame1_0"
      Me._Frame1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._Frame1_0.Size = New System.Drawing.Size(293, 273)
      Me._Frame1_0.TabIndex = 3
      Me._Frame1_0.TabStop = False
      Me._Frame1_0.Text = "Betalingsinformasjon"
      '
      'lstDetail
      '
      Me.lstDetail.BackColor = System.Drawing.SystemColors.Window
      Me.lstDetail.Cursor = System.Windows.Forms.Cursors.Default
      Me.lstDetail.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lstDetail.ForeColor = System.Drawing.Color.Black
      Me.lstDetail.ItemHeight = 14
      Me.lstDetail.Location = New System.Drawing.Point(8, 20)
      Me.lstDetail.Name = "lstDetail"
      Me.lstDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lstDetail.Size = New System.Drawing.Size(275, 242)
      Me.lstDetail.TabIndex = 4
      '
      'cmdCancel
      '
      Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
      Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.cmdCancel.DockingControl = Nothing
      Me.PermissionProvider.SetEntity(Me.cmdCancel, OPUS.Main.Entity.Faktura)
      Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdCancel.Location = New System.Drawing.Point(216, 300)
      Me.cmdCancel.Name = "cmdCancel"
      Me.PermissionProvider.SetPermission(Me.cmdCancel, OPUS.Main.Permission.Endre)
      Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
      Me.cmdCancel.TabIndex = 2
      Me.cmdCancel.Text = "&Avbryt"
      Me.cmdCancel.UseVisualStyleBackColor = False
      '
      'cmdSend
      '
      Me.cmdSend.BackColor = System.Drawing.Color.Transparent
      Me.cmdSend.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdSend.DockingControl = Nothing
      Me.PermissionProvider.SetEntity(Me.cmdSend, OPUS.Main.Entity.Faktura)
      Me.cmdSend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdSend.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdSend.Location = New System.Drawing.Point(216, 264)
      Me.cmdSend.Name = "cmdSend"
      Me.PermissionProvider.SetPermission(Me.cmdSend, OPUS.Main.Permission.Endre)
      Me.cmdSend.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdSend.Size = New System.Drawing.Size(75, 23)
      Me.cmdSend.TabIndex = 1
      Me.cmdSend.Text = "&OK"
      Me.cmdSend.UseVisualStyleBackColor = False
      Me.cmdSend.Visible = False
      '
      'lblCtrlNr
      '
      Me.lblCtrlNr.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblCtrlNr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblCtrlNr.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblCtrlNr.Location = New System.Drawing.Point(40, 268)
      Me.lblCtrlNr.Name = "lblCtrlNr"
      Me.lblCtrlNr.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblCtrlNr.Size = New System.Drawing.Size(81, 17)
      Me.lblCtrlNr.TabIndex = 11
      Me.lblCtrlNr.Text = "Kontrollnr:"
      Me.lblCtrlNr.TextAlign = System.Drawing.ContentAlignment.TopRight
      Me.lblCtrlNr.Visible = False
      '
      'lblInfo
      '
      Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblInfo.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblInfo.ForeColor = System.Drawing.Color.White
      Me.lblInfo.Location = New System.Drawing.Point(8, 8)
      Me.lblInfo.Name = "lblInfo"
      Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblInfo.Size = New System.Drawing.Size(293, 29)
      Me.lblInfo.TabIndex = 10
      '
      'frmSpectra
      '
      Me.AcceptButton = Me.cmdSend
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
      Me.BackColor = System.Drawing.SystemColors.Control
      Me.CancelButton = Me.cmdCancel
      Me.ClientSize = New System.Drawing.Size(309, 338)
      Me.Controls.Add(Me.txtCtrlNr)
      Me.Controls.Add(Me.List)
      Me.Controls.Add(Me._Frame1_2)
      Me.Controls.Add(Me._Frame1_1)
      Me.Controls.Add(Me._Frame1_0)
      Me.Controls.Add(Me.cmdCancel)
      Me.Controls.Add(Me.cmdSend)
      Me.Controls.Add(Me.lblCtrlNr)
      Me.Controls.Add(Me.lblInfo)
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Location = New System.Drawing.Point(4, 23)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmSpectra"
      Me.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "Spectra"
      CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
      Me._Frame1_2.ResumeLayout(False)
      Me._Frame1_1.ResumeLayout(False)
      Me._Frame1_0.ResumeLayout(False)
      CType(Me.Frame1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

	End Sub
	Public WithEvents MsgTimer As System.Windows.Forms.Timer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtCtrlNr As OPUS.UI.General.OpusTextBox
	Public WithEvents List As OPUS.UI.General.OpusListBox
	Public WithEvents lstAnswer As OPUS.UI.General.OpusListBox
	Public WithEvents _Frame1_2 As OPUS.UI.General.OpusGroupBox
	Public WithEvents lstHeader As OPUS.UI.General.OpusListBox
	Public WithEvents _Frame1_1 As OPUS.UI.General.OpusGroupBox
	Public WithEvents lstDetail As OPUS.UI.General.OpusListBox
	Public WithEvents _Frame1_0 As OPUS.UI.General.OpusGroupBox
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
	Public WithEvents cmdSend As OPUS.UI.General.OpusButton
	Public WithEvents lblCtrlNr As OPUS.UI.General.OpusLabel
	Public WithEvents lblInfo As OPUS.UI.General.OpusLabel
	Public WithEvents Frame1 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
#End Region 
End Class
