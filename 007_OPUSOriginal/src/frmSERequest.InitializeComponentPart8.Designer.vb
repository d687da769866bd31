Partial Class frmSERequest
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Private Sub InitializeComponentPart8()
		Me._txtPlan_26.Name = "_txtPlan_26"
		Me._txtPlan_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_26.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_26.TabIndex = 189
		Me._txtPlan_25.AcceptsReturn = True
		Me._txtPlan_25.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_25, True)
		Me._txtPlan_25.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_25.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_25, OPUS.UI.General.FieldType.String)
		Me._txtPlan_25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_25.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_25, CType(25, Short))
		Me._txtPlan_25.Location = New System.Drawing.Point(289, 24)
		Me._txtPlan_25.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_25, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_25, 0)
		Me._txtPlan_25.Multiline = True
		Me._txtPlan_25.Name = "_txtPlan_25"
		Me._txtPlan_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_25.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_25.TabIndex = 188
		Me._txtPlan_24.AcceptsReturn = True
		Me._txtPlan_24.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_24, True)
		Me._txtPlan_24.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_24.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_24, OPUS.UI.General.FieldType.String)
		Me._txtPlan_24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_24.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_24, CType(24, Short))
		Me._txtPlan_24.Location = New System.Drawing.Point(257, 24)
		Me._txtPlan_24.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_24, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_24, 0)
		Me._txtPlan_24.Multiline = True
		Me._txtPlan_24.Name = "_txtPlan_24"
		Me._txtPlan_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_24.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_24.TabIndex = 187
		Me._txtPlan_23.AcceptsReturn = True
		Me._txtPlan_23.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_23, True)
		Me._txtPlan_23.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_23.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_23, OPUS.UI.General.FieldType.String)
		Me._txtPlan_23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_23, CType(23, Short))
		Me._txtPlan_23.Location = New System.Drawing.Point(225, 24)
		Me._txtPlan_23.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_23, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_23, 0)
		Me._txtPlan_23.Multiline = True
		Me._txtPlan_23.Name = "_txtPlan_23"
		Me._txtPlan_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_23.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_23.TabIndex = 186
		Me._txtPlan_22.AcceptsReturn = True
		Me._txtPlan_22.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_22, True)
		Me._txtPlan_22.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_22, OPUS.UI.General.FieldType.String)
		Me._txtPlan_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_22, CType(22, Short))
		Me._txtPlan_22.Location = New System.Drawing.Point(193, 24)
		Me._txtPlan_22.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_22, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_22, 0)
		Me._txtPlan_22.Multiline = True
		Me._txtPlan_22.Name = "_txtPlan_22"
		Me._txtPlan_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_22.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_22.TabIndex = 185
		Me._txtPlan_21.AcceptsReturn = True
		Me._txtPlan_21.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_21, True)
		Me._txtPlan_21.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_21, OPUS.UI.General.FieldType.String)
		Me._txtPlan_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_21, CType(21, Short))
		Me._txtPlan_21.Location = New System.Drawing.Point(161, 24)
		Me._txtPlan_21.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_21, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_21, 0)
		Me._txtPlan_21.Multiline = True
		Me._txtPlan_21.Name = "_txtPlan_21"
		Me._txtPlan_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_21.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_21.TabIndex = 184
		Me._txtPlan_20.AcceptsReturn = True
		Me._txtPlan_20.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_20, True)
		Me._txtPlan_20.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_20, OPUS.UI.General.FieldType.String)
		Me._txtPlan_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_20, CType(20, Short))
		Me._txtPlan_20.Location = New System.Drawing.Point(129, 24)
		Me._txtPlan_20.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_20, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_20, 0)
		Me._txtPlan_20.Multiline = True
		Me._txtPlan_20.Name = "_txtPlan_20"
		Me._txtPlan_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_20.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_20.TabIndex = 183
		Me._txtPlan_19.AcceptsReturn = True
		Me._txtPlan_19.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_19, True)
		Me._txtPlan_19.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_19, OPUS.UI.General.FieldType.String)
		Me._txtPlan_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_19, CType(19, Short))
		Me._txtPlan_19.Location = New System.Drawing.Point(97, 24)
		Me._txtPlan_19.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_19, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_19, 0)
		Me._txtPlan_19.Multiline = True
		Me._txtPlan_19.Name = "_txtPlan_19"
		Me._txtPlan_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_19.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_19.TabIndex = 182
		Me._txtPlan_18.AcceptsReturn = True
		Me._txtPlan_18.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_18, True)
		Me._txtPlan_18.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_18, OPUS.UI.General.FieldType.String)
		Me._txtPlan_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_18, CType(18, Short))
		Me._txtPlan_18.Location = New System.Drawing.Point(65, 24)
		Me._txtPlan_18.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_18, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_18, 0)
		Me._txtPlan_18.Multiline = True
		Me._txtPlan_18.Name = "_txtPlan_18"
		Me._txtPlan_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_18.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_18.TabIndex = 181
		Me._txtPlan_17.AcceptsReturn = True
		Me._txtPlan_17.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_17, True)
		Me._txtPlan_17.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_17, OPUS.UI.General.FieldType.String)
		Me._txtPlan_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_17, CType(17, Short))
		Me._txtPlan_17.Location = New System.Drawing.Point(33, 24)
		Me._txtPlan_17.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_17, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_17, 0)
		Me._txtPlan_17.Multiline = True
		Me._txtPlan_17.Name = "_txtPlan_17"
		Me._txtPlan_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_17.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_17.TabIndex = 180
		Me._txtPlan_16.AcceptsReturn = True
		Me._txtPlan_16.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_16, True)
		Me._txtPlan_16.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_16, OPUS.UI.General.FieldType.String)
		Me._txtPlan_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_16, CType(16, Short))
		Me._txtPlan_16.Location = New System.Drawing.Point(1, 24)
		Me._txtPlan_16.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_16, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_16, 0)
		Me._txtPlan_16.Multiline = True
		Me._txtPlan_16.Name = "_txtPlan_16"
		Me._txtPlan_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_16.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_16.TabIndex = 179
		Me.lblTreatLJ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblTreatLJ.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTreatLJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTreatLJ.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTreatLJ.Location = New System.Drawing.Point(512, 8)
		Me.lblTreatLJ.Name = "lblTreatLJ"
		Me.lblTreatLJ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTreatLJ.Size = New System.Drawing.Size(77, 17)
		Me.lblTreatLJ.TabIndex = 285
		Me.lblTreatLJ.Text = "UK"
		Me.lblTreatLJ.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_31.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_31.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_31, CType(31, Short))
		Me._lblToothPlan_31.Location = New System.Drawing.Point(480, 8)
		Me._lblToothPlan_31.Name = "_lblToothPlan_31"
		Me._lblToothPlan_31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_31.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_31.TabIndex = 269
		Me._lblToothPlan_31.Text = "38"
		Me._lblToothPlan_31.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_30.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_30.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_30, CType(30, Short))
		Me._lblToothPlan_30.Location = New System.Drawing.Point(448, 8)
		Me._lblToothPlan_30.Name = "_lblToothPlan_30"
		Me._lblToothPlan_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_30.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_30.TabIndex = 270
		Me._lblToothPlan_30.Text = "37"
		Me._lblToothPlan_30.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_29.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_29, CType(29, Short))
		Me._lblToothPlan_29.Location = New System.Drawing.Point(416, 8)
		Me._lblToothPlan_29.Name = "_lblToothPlan_29"
		Me._lblToothPlan_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_29.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_29.TabIndex = 271
		Me._lblToothPlan_29.Text = "36"
		Me._lblToothPlan_29.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_28.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_28, CType(28, Short))
		Me._lblToothPlan_28.Location = New System.Drawing.Point(384, 8)
		Me._lblToothPlan_28.Name = "_lblToothPlan_28"
		Me._lblToothPlan_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_28.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_28.TabIndex = 272
		Me._lblToothPlan_28.Text = "35"
		Me._lblToothPlan_28.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_27.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_27, CType(27, Short))
		Me._lblToothPlan_27.Location = New System.Drawing.Point(352, 8)
		Me._lblToothPlan_27.Name = "_lblToothPlan_27"
		Me._lblToothPlan_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_27.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_27.TabIndex = 273
		Me._lblToothPlan_27.Text = "34"
		Me._lblToothPlan_27.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_26, CType(26, Short))
		Me._lblToothPlan_26.Location = New System.Drawing.Point(320, 8)
		Me._lblToothPlan_26.Name = "_lblToothPlan_26"
		Me._lblToothPlan_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_26.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_26.TabIndex = 274
		Me._lblToothPlan_26.Text = "33"
		Me._lblToothPlan_26.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_25, CType(25, Short))
		Me._lblToothPlan_25.Location = New System.Drawing.Point(288, 8)
		Me._lblToothPlan_25.Name = "_lblToothPlan_25"
		Me._lblToothPlan_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_25.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_25.TabIndex = 275
		Me._lblToothPlan_25.Text = "32"
		Me._lblToothPlan_25.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_24, CType(24, Short))
		Me._lblToothPlan_24.Location = New System.Drawing.Point(256, 8)
		Me._lblToothPlan_24.Name = "_lblToothPlan_24"
		Me._lblToothPlan_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_24.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_24.TabIndex = 276
		Me._lblToothPlan_24.Text = "31"
		Me._lblToothPlan_24.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_23, CType(23, Short))
		Me._lblToothPlan_23.Location = New System.Drawing.Point(224, 8)
		Me._lblToothPlan_23.Name = "_lblToothPlan_23"
		Me._lblToothPlan_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_23.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_23.TabIndex = 277
		Me._lblToothPlan_23.Text = "41"
		Me._lblToothPlan_23.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_22, CType(22, Short))
		Me._lblToothPlan_22.Location = New System.Drawing.Point(192, 8)
		Me._lblToothPlan_22.Name = "_lblToothPlan_22"
		Me._lblToothPlan_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_22.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_22.TabIndex = 278
		Me._lblToothPlan_22.Text = "42"
		Me._lblToothPlan_22.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_21, CType(21, Short))
		Me._lblToothPlan_21.Location = New System.Drawing.Point(160, 8)
		Me._lblToothPlan_21.Name = "_lblToothPlan_21"
		Me._lblToothPlan_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_21.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_21.TabIndex = 279
		Me._lblToothPlan_21.Text = "43"
		Me._lblToothPlan_21.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_20, CType(20, Short))
		Me._lblToothPlan_20.Location = New System.Drawing.Point(128, 8)
		Me._lblToothPlan_20.Name = "_lblToothPlan_20"
		Me._lblToothPlan_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_20.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_20.TabIndex = 280
		Me._lblToothPlan_20.Text = "44"
		Me._lblToothPlan_20.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_19, CType(19, Short))
		Me._lblToothPlan_19.Location = New System.Drawing.Point(96, 8)
		Me._lblToothPlan_19.Name = "_lblToothPlan_19"
		Me._lblToothPlan_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_19.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_19.TabIndex = 281
		Me._lblToothPlan_19.Text = "45"
		Me._lblToothPlan_19.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_18, CType(18, Short))
		Me._lblToothPlan_18.Location = New System.Drawing.Point(64, 8)
		Me._lblToothPlan_18.Name = "_lblToothPlan_18"
		Me._lblToothPlan_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_18.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_18.TabIndex = 282
		Me._lblToothPlan_18.Text = "46"
		Me._lblToothPlan_18.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_17, CType(17, Short))
		Me._lblToothPlan_17.Location = New System.Drawing.Point(32, 8)
		Me._lblToothPlan_17.Name = "_lblToothPlan_17"
		Me._lblToothPlan_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_17.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_17.TabIndex = 283
		Me._lblToothPlan_17.Text = "47"
		Me._lblToothPlan_17.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblToothPlan_16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_16, CType(16, Short))
		Me._lblToothPlan_16.Location = New System.Drawing.Point(0, 8)
		Me._lblToothPlan_16.Name = "_lblToothPlan_16"
		Me._lblToothPlan_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_16.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_16.TabIndex = 284
		Me._lblToothPlan_16.Text = "48"
		Me._lblToothPlan_16.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._fraTreat1_0.BackColor = System.Drawing.Color.Transparent
		Me._fraTreat1_0.Controls.Add(txtTreatUJ)
		Me._fraTreat1_0.Controls.Add(_txtPlan_15)
		Me._fraTreat1_0.Controls.Add(_txtPlan_14)
		Me._fraTreat1_0.Controls.Add(_txtPlan_13)
		Me._fraTreat1_0.Controls.Add(_txtPlan_12)
		Me._fraTreat1_0.Controls.Add(_txtPlan_11)
		Me._fraTreat1_0.Controls.Add(_txtPlan_10)
		Me._fraTreat1_0.Controls.Add(_txtPlan_9)
		Me._fraTreat1_0.Controls.Add(_txtPlan_8)
		Me._fraTreat1_0.Controls.Add(_txtPlan_7)
		Me._fraTreat1_0.Controls.Add(_txtPlan_6)
		Me._fraTreat1_0.Controls.Add(_txtPlan_5)
		Me._fraTreat1_0.Controls.Add(_txtPlan_4)
		Me._fraTreat1_0.Controls.Add(_txtPlan_3)
		Me._fraTreat1_0.Controls.Add(_txtPlan_2)
		Me._fraTreat1_0.Controls.Add(_txtPlan_1)
		Me._fraTreat1_0.Controls.Add(_txtPlan_0)
		Me._fraTreat1_0.Controls.Add(lblTreatUJ)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_15)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_14)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_13)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_12)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_11)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_10)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_9)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_8)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_7)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_6)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_5)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_4)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_3)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_2)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_1)
		Me._fraTreat1_0.Controls.Add(_lblToothPlan_0)
		Me._fraTreat1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._fraTreat1_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraTreat1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTreat1.SetIndex(Me._fraTreat1_0, CType(0, Short))
		Me._fraTreat1_0.Location = New System.Drawing.Point(8, 41)
		Me._fraTreat1_0.Name = "_fraTreat1_0"
		Me._fraTreat1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraTreat1_0.Size = New System.Drawing.Size(591, 81)
		Me._fraTreat1_0.TabIndex = 216
		Me.txtTreatUJ.AcceptsReturn = True
		Me.txtTreatUJ.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtTreatUJ, True)
		Me.txtTreatUJ.BackColor = System.Drawing.SystemColors.Window
		Me.txtTreatUJ.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtTreatUJ, OPUS.UI.General.FieldType.String)
		Me.txtTreatUJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTreatUJ.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTreatUJ.Location = New System.Drawing.Point(513, 24)
		Me.txtTreatUJ.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtTreatUJ, 0)
		Me.ErrorProvider.SetMinSize(Me.txtTreatUJ, 0)
		Me.txtTreatUJ.Multiline = True
		Me.txtTreatUJ.Name = "txtTreatUJ"
		Me.txtTreatUJ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTreatUJ.Size = New System.Drawing.Size(77, 49)
		Me.txtTreatUJ.TabIndex = 178
		Me._txtPlan_15.AcceptsReturn = True
		Me._txtPlan_15.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_15, True)
		Me._txtPlan_15.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_15, OPUS.UI.General.FieldType.String)
		Me._txtPlan_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_15, CType(15, Short))
		Me._txtPlan_15.Location = New System.Drawing.Point(481, 24)
		Me._txtPlan_15.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_15, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_15, 0)
		Me._txtPlan_15.Multiline = True
		Me._txtPlan_15.Name = "_txtPlan_15"
		Me._txtPlan_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_15.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_15.TabIndex = 177
		Me._txtPlan_14.AcceptsReturn = True
		Me._txtPlan_14.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_14, True)
		Me._txtPlan_14.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_14, OPUS.UI.General.FieldType.String)
		Me._txtPlan_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_14, CType(14, Short))
		Me._txtPlan_14.Location = New System.Drawing.Point(449, 24)
		Me._txtPlan_14.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_14, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_14, 0)
		Me._txtPlan_14.Multiline = True
		Me._txtPlan_14.Name = "_txtPlan_14"
		Me._txtPlan_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_14.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_14.TabIndex = 176
		Me._txtPlan_13.AcceptsReturn = True
		Me._txtPlan_13.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_13, True)
		Me._txtPlan_13.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_13, OPUS.UI.General.FieldType.String)
		Me._txtPlan_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_13, CType(13, Short))
		Me._txtPlan_13.Location = New System.Drawing.Point(417, 24)
		Me._txtPlan_13.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_13, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_13, 0)
		Me._txtPlan_13.Multiline = True
		Me._txtPlan_13.Name = "_txtPlan_13"
		Me._txtPlan_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_13.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_13.TabIndex = 175
		Me._txtPlan_12.AcceptsReturn = True
		Me._txtPlan_12.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_12, True)
		Me._txtPlan_12.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_12, OPUS.UI.General.FieldType.String)
		Me._txtPlan_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_12, CType(12, Short))
		Me._txtPlan_12.Location = New System.Drawing.Point(385, 24)
		Me._txtPlan_12.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_12, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_12, 0)
		Me._txtPlan_12.Multiline = True
		Me._txtPlan_12.Name = "_txtPlan_12"
		Me._txtPlan_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_12.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_12.TabIndex = 174
		Me._txtPlan_11.AcceptsReturn = True
		Me._txtPlan_11.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_11, True)
		Me._txtPlan_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_11, OPUS.UI.General.FieldType.String)
		Me._txtPlan_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_11, CType(11, Short))
		Me._txtPlan_11.Location = New System.Drawing.Point(353, 24)
		Me._txtPlan_11.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_11, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_11, 0)
		Me._txtPlan_11.Multiline = True
		Me._txtPlan_11.Name = "_txtPlan_11"
		Me._txtPlan_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_11.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_11.TabIndex = 173
		Me._txtPlan_10.AcceptsReturn = True
		Me._txtPlan_10.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_10, True)
		Me._txtPlan_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_10, OPUS.UI.General.FieldType.String)
		Me._txtPlan_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_10, CType(10, Short))
		Me._txtPlan_10.Location = New System.Drawing.Point(321, 24)
		Me._txtPlan_10.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_10, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_10, 0)
		Me._txtPlan_10.Multiline = True
		Me._txtPlan_10.Name = "_txtPlan_10"
		Me._txtPlan_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_10.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_10.TabIndex = 172
		Me._txtPlan_9.AcceptsReturn = True
		Me._txtPlan_9.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_9, True)
		Me._txtPlan_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_9, OPUS.UI.General.FieldType.String)
		Me._txtPlan_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_9, CType(9, Short))
	End Sub
#End Region 
End Class
