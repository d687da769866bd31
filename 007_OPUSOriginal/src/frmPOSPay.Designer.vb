<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOSPay
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOSPay))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtAnswer = New System.Windows.Forms.TextBox
		Me.txtCtrlNr = New System.Windows.Forms.TextBox
		Me.List = New System.Windows.Forms.ListBox
		Me._Frame1_2 = New System.Windows.Forms.GroupBox
		Me.lstAnswer = New System.Windows.Forms.ListBox
		Me._Frame1_1 = New System.Windows.Forms.GroupBox
		Me.lstHeader = New System.Windows.Forms.ListBox
		Me._Frame1_0 = New System.Windows.Forms.GroupBox
		Me.lstDetail = New System.Windows.Forms.ListBox
		Me.MsgTimer = New System.Windows.Forms.Timer(Me.components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdSend = New System.Windows.Forms.Button
		Me.lblCtrlNr = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.Frame1 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me._Frame1_2.SuspendLayout()
		Me._Frame1_1.SuspendLayout()
		Me._Frame1_0.SuspendLayout()
		CType(Me.Frame1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtAnswer
		'
		Me.txtAnswer.AcceptsReturn = True
		Me.txtAnswer.BackColor = System.Drawing.SystemColors.Control
		Me.txtAnswer.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnswer.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAnswer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnswer.Location = New System.Drawing.Point(15, 60)
		Me.txtAnswer.MaxLength = 0
		Me.txtAnswer.Multiline = True
		Me.txtAnswer.Name = "txtAnswer"
		Me.txtAnswer.ReadOnly = True
		Me.txtAnswer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnswer.Size = New System.Drawing.Size(276, 186)
		Me.txtAnswer.TabIndex = 12
		'
		'txtCtrlNr
		'
		Me.txtCtrlNr.AcceptsReturn = True
		Me.txtCtrlNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtCtrlNr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCtrlNr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCtrlNr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCtrlNr.Location = New System.Drawing.Point(124, 260)
		Me.txtCtrlNr.MaxLength = 6
		Me.txtCtrlNr.Name = "txtCtrlNr"
		Me.txtCtrlNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCtrlNr.Size = New System.Drawing.Size(73, 29)
		Me.txtCtrlNr.TabIndex = 0
		Me.txtCtrlNr.Visible = False
		'
		'List
		'
		Me.List.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.List.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.List.Cursor = System.Windows.Forms.Cursors.Default
		Me.List.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.List.ForeColor = System.Drawing.Color.LightGreen
		Me.List.ItemHeight = 14
		Me.List.Location = New System.Drawing.Point(315, 8)
		Me.List.MinimumSize = New System.Drawing.Size(295, 326)
		Me.List.Name = "List"
		Me.List.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.List.Size = New System.Drawing.Size(295, 326)
		Me.List.TabIndex = 9
		'
		'_Frame1_2
		'
		Me._Frame1_2.BackColor = System.Drawing.Color.Transparent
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
		Me._Frame1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Frame1_1.Controls.Add(Me.lstHeader)
		Me._Frame1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.SetIndex(Me._Frame1_1, CType(1, Short))
		Me._Frame1_1.Location = New System.Drawing.Point(317, 8)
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
		Me._Frame1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Frame1_0.Controls.Add(Me.lstDetail)
		Me._Frame1_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.SetIndex(Me._Frame1_0, CType(0, Short))
		Me._Frame1_0.Location = New System.Drawing.Point(317, 168)
		Me._Frame1_0.Name = "_Frame1_0"
		Me._Frame1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame1_0.Size = New System.Drawing.Size(293, 148)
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
		Me.lstDetail.Size = New System.Drawing.Size(275, 116)
		Me.lstDetail.TabIndex = 4
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(216, 300)
		Me.cmdCancel.Name = "cmdCancel"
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
		Me.cmdSend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSend.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSend.Location = New System.Drawing.Point(216, 264)
		Me.cmdSend.Name = "cmdSend"
		Me.cmdSend.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSend.Size = New System.Drawing.Size(75, 23)
		Me.cmdSend.TabIndex = 1
		Me.cmdSend.Text = "&OK"
		Me.cmdSend.UseVisualStyleBackColor = False
		'
		'lblCtrlNr
		'
		Me.lblCtrlNr.BackColor = System.Drawing.Color.Transparent
		Me.lblCtrlNr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCtrlNr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCtrlNr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCtrlNr.Location = New System.Drawing.Point(40, 266)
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
		Me.lblInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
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
		'frmPOSPay
		'
		Me.AcceptButton = Me.cmdSend
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(310, 337)
		Me.ControlBox = False
		Me.Controls.Add(Me.txtAnswer)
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
		Me.Name = "frmPOSPay"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "POSPay"
		Me._Frame1_2.ResumeLayout(False)
		Me._Frame1_1.ResumeLayout(False)
		Me._Frame1_0.ResumeLayout(False)
		CType(Me.Frame1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtAnswer As System.Windows.Forms.TextBox
	Public WithEvents txtCtrlNr As System.Windows.Forms.TextBox
	Public WithEvents List As System.Windows.Forms.ListBox
	Public WithEvents lstAnswer As System.Windows.Forms.ListBox
	Public WithEvents _Frame1_2 As System.Windows.Forms.GroupBox
	Public WithEvents lstHeader As System.Windows.Forms.ListBox
	Public WithEvents _Frame1_1 As System.Windows.Forms.GroupBox
	Public WithEvents lstDetail As System.Windows.Forms.ListBox
	Public WithEvents _Frame1_0 As System.Windows.Forms.GroupBox
	Public WithEvents MsgTimer As System.Windows.Forms.Timer
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdSend As System.Windows.Forms.Button
	Public WithEvents lblCtrlNr As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents Frame1 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
#End Region 
End Class
