<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Avtrykk
	Inherits OPUS.UI.General.frmBase

    Private WithEvents frame_1 As OPUS.UI.General.OpusGroupBox
	Private WithEvents frame_0 As OPUS.UI.General.OpusGroupBox
	Private WithEvents OKPB As OPUS.UI.General.OpusButton
	Private WithEvents AvbrytPB As OPUS.UI.General.OpusButton
	Private WithEvents UChk_4 As OPUS.UI.General.OpusRadioButton
	Private WithEvents UChk_3 As OPUS.UI.General.OpusRadioButton
	Private WithEvents UChk_2 As OPUS.UI.General.OpusRadioButton
	Private WithEvents UChk_1 As OPUS.UI.General.OpusRadioButton
	Private WithEvents OChk_4 As OPUS.UI.General.OpusRadioButton
	Private WithEvents OChk_3 As OPUS.UI.General.OpusRadioButton
	Private WithEvents OChk_2 As OPUS.UI.General.OpusRadioButton
	Private WithEvents OChk_1 As OPUS.UI.General.OpusRadioButton

	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Avtrykk))
		Me.frame_1 = New OPUS.UI.General.OpusGroupBox()
		Me.UChk_4 = New OPUS.UI.General.OpusRadioButton()
		Me.UChk_3 = New OPUS.UI.General.OpusRadioButton()
		Me.UChk_2 = New OPUS.UI.General.OpusRadioButton()
		Me.UChk_1 = New OPUS.UI.General.OpusRadioButton()
		Me.frame_0 = New OPUS.UI.General.OpusGroupBox()
		Me.OChk_4 = New OPUS.UI.General.OpusRadioButton()
		Me.OChk_3 = New OPUS.UI.General.OpusRadioButton()
		Me.OChk_2 = New OPUS.UI.General.OpusRadioButton()
		Me.OChk_1 = New OPUS.UI.General.OpusRadioButton()
		Me.OKPB = New OPUS.UI.General.OpusButton()
		Me.AvbrytPB = New OPUS.UI.General.OpusButton()
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frame_1.SuspendLayout()
		Me.frame_0.SuspendLayout()
		Me.SuspendLayout()
		'
		'frame_1
		'
		Me.frame_1.Controls.Add(Me.UChk_4)
		Me.frame_1.Controls.Add(Me.UChk_3)
		Me.frame_1.Controls.Add(Me.UChk_2)
		Me.frame_1.Controls.Add(Me.UChk_1)
		Me.frame_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frame_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frame_1.Location = New System.Drawing.Point(4, 45)
		Me.frame_1.Name = "frame_1"
		Me.frame_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frame_1.Size = New System.Drawing.Size(283, 42)
		Me.frame_1.TabIndex = 11
		Me.frame_1.TabStop = False
		Me.frame_1.Text = "Underkjeve"
		'
		'UChk_4
		'
		Me.UChk_4.BackColor = System.Drawing.Color.Transparent
		Me.UChk_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.UChk_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.UChk_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UChk_4.Location = New System.Drawing.Point(211, 16)
		Me.UChk_4.Name = "UChk_4"
		Me.UChk_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.UChk_4.Size = New System.Drawing.Size(69, 17)
		Me.UChk_4.TabIndex = 7
		Me.UChk_4.TabStop = True
		Me.UChk_4.Text = "Small"
		Me.UChk_4.UseVisualStyleBackColor = False
		'
		'UChk_3
		'
		Me.UChk_3.BackColor = System.Drawing.Color.Transparent
		Me.UChk_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.UChk_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.UChk_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UChk_3.Location = New System.Drawing.Point(143, 16)
		Me.UChk_3.Name = "UChk_3"
		Me.UChk_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.UChk_3.Size = New System.Drawing.Size(69, 17)
		Me.UChk_3.TabIndex = 6
		Me.UChk_3.TabStop = True
		Me.UChk_3.Text = "Medium"
		Me.UChk_3.UseVisualStyleBackColor = False
		'
		'UChk_2
		'
		Me.UChk_2.BackColor = System.Drawing.Color.Transparent
		Me.UChk_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.UChk_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.UChk_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UChk_2.Location = New System.Drawing.Point(82, 16)
		Me.UChk_2.Name = "UChk_2"
		Me.UChk_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.UChk_2.Size = New System.Drawing.Size(69, 17)
		Me.UChk_2.TabIndex = 5
		Me.UChk_2.TabStop = True
		Me.UChk_2.Text = "Large"
		Me.UChk_2.UseVisualStyleBackColor = False
		'
		'UChk_1
		'
		Me.UChk_1.BackColor = System.Drawing.Color.Transparent
		Me.UChk_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.UChk_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.UChk_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UChk_1.Location = New System.Drawing.Point(13, 16)
		Me.UChk_1.Name = "UChk_1"
		Me.UChk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.UChk_1.Size = New System.Drawing.Size(69, 17)
		Me.UChk_1.TabIndex = 4
		Me.UChk_1.TabStop = True
		Me.UChk_1.Text = "X-Large"
		Me.UChk_1.UseVisualStyleBackColor = False
		'
		'frame_0
		'
		Me.frame_0.Controls.Add(Me.OChk_4)
		Me.frame_0.Controls.Add(Me.OChk_3)
		Me.frame_0.Controls.Add(Me.OChk_2)
		Me.frame_0.Controls.Add(Me.OChk_1)
		Me.frame_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frame_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frame_0.Location = New System.Drawing.Point(4, 2)
		Me.frame_0.Name = "frame_0"
		Me.frame_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frame_0.Size = New System.Drawing.Size(283, 42)
		Me.frame_0.TabIndex = 10
		Me.frame_0.TabStop = False
		Me.frame_0.Text = "Overkjeve"
		'
		'OChk_4
		'
		Me.OChk_4.BackColor = System.Drawing.Color.Transparent
		Me.OChk_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.OChk_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OChk_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OChk_4.Location = New System.Drawing.Point(211, 16)
		Me.OChk_4.Name = "OChk_4"
		Me.OChk_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OChk_4.Size = New System.Drawing.Size(69, 17)
		Me.OChk_4.TabIndex = 3
		Me.OChk_4.TabStop = True
		Me.OChk_4.Text = "Small"
		Me.OChk_4.UseVisualStyleBackColor = False
		'
		'OChk_3
		'
		Me.OChk_3.BackColor = System.Drawing.Color.Transparent
		Me.OChk_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.OChk_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OChk_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OChk_3.Location = New System.Drawing.Point(143, 16)
		Me.OChk_3.Name = "OChk_3"
		Me.OChk_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OChk_3.Size = New System.Drawing.Size(69, 17)
		Me.OChk_3.TabIndex = 2
		Me.OChk_3.TabStop = True
		Me.OChk_3.Text = "Medium"
		Me.OChk_3.UseVisualStyleBackColor = False
		'
		'OChk_2
		'
		Me.OChk_2.BackColor = System.Drawing.Color.Transparent
		Me.OChk_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.OChk_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OChk_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OChk_2.Location = New System.Drawing.Point(82, 16)
		Me.OChk_2.Name = "OChk_2"
		Me.OChk_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OChk_2.Size = New System.Drawing.Size(69, 17)
		Me.OChk_2.TabIndex = 1
		Me.OChk_2.TabStop = True
		Me.OChk_2.Text = "Large"
		Me.OChk_2.UseVisualStyleBackColor = False
		'
		'OChk_1
		'
		Me.OChk_1.BackColor = System.Drawing.Color.Transparent
		Me.OChk_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.OChk_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OChk_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OChk_1.Location = New System.Drawing.Point(12, 16)
		Me.OChk_1.Name = "OChk_1"
		Me.OChk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OChk_1.Size = New System.Drawing.Size(69, 17)
		Me.OChk_1.TabIndex = 0
		Me.OChk_1.TabStop = True
		Me.OChk_1.Text = "X-Large"
		Me.OChk_1.UseVisualStyleBackColor = False
		'
		'OKPB
		'
		Me.OKPB.BackColor = System.Drawing.Color.Transparent
		Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKPB.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(Me.OKPB, OPUS.Main.Entity.None)
		Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKPB.Location = New System.Drawing.Point(133, 95)
		Me.OKPB.Name = "OKPB"
		Me.PermissionProvider.SetPermission(Me.OKPB, OPUS.Main.Permission.None)
		Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKPB.Size = New System.Drawing.Size(75, 23)
		Me.OKPB.TabIndex = 8
		Me.OKPB.Text = "&OK"
		Me.OKPB.UseVisualStyleBackColor = False
		'
		'AvbrytPB
		'
		Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
		Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.AvbrytPB.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(Me.AvbrytPB, OPUS.Main.Entity.None)
		Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AvbrytPB.Location = New System.Drawing.Point(213, 95)
		Me.AvbrytPB.Name = "AvbrytPB"
		Me.PermissionProvider.SetPermission(Me.AvbrytPB, OPUS.Main.Permission.None)
		Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
		Me.AvbrytPB.TabIndex = 9
		Me.AvbrytPB.Text = "&Avbryt"
		Me.AvbrytPB.UseVisualStyleBackColor = False
		'
		'Avtrykk
		'
		Me.AcceptButton = Me.OKPB
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.AvbrytPB
		Me.ClientSize = New System.Drawing.Size(294, 124)
		Me.Controls.Add(Me.frame_1)
		Me.Controls.Add(Me.frame_0)
		Me.Controls.Add(Me.OKPB)
		Me.Controls.Add(Me.AvbrytPB)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Avtrykk"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Avtrykkskjeer"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frame_1.ResumeLayout(False)
		Me.frame_0.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
End Class
