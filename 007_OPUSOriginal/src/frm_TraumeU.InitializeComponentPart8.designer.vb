Partial Friend Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart8()
		Me._Lukasjon_17.TabIndex = 111
		Me._Lukasjon_16.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_16, True)
		Me._Lukasjon_16.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_16, OPUS.UI.General.FieldType._Number)
		Me._Lukasjon_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_16, CType(16, Short))
		Me._Lukasjon_16.Location = New System.Drawing.Point(104, 64)
		Me._Lukasjon_16.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_16, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_16, 0)
		Me._Lukasjon_16.Name = "_Lukasjon_16"
		Me._Lukasjon_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_16.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_16.TabIndex = 105
		Me._Lukasjon_15.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_15, True)
		Me._Lukasjon_15.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_15, OPUS.UI.General.FieldType._Number)
		Me._Lukasjon_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_15, CType(15, Short))
		Me._Lukasjon_15.Location = New System.Drawing.Point(80, 64)
		Me._Lukasjon_15.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_15, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_15, 0)
		Me._Lukasjon_15.Name = "_Lukasjon_15"
		Me._Lukasjon_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_15.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_15.TabIndex = 99
		Me._Lukasjon_14.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_14, True)
		Me._Lukasjon_14.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_14, OPUS.UI.General.FieldType._Number)
		Me._Lukasjon_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_14, CType(14, Short))
		Me._Lukasjon_14.Location = New System.Drawing.Point(56, 64)
		Me._Lukasjon_14.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_14, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_14, 0)
		Me._Lukasjon_14.Name = "_Lukasjon_14"
		Me._Lukasjon_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_14.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_14.TabIndex = 93
		Me._Lukasjon_13.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_13, True)
		Me._Lukasjon_13.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_13, OPUS.UI.General.FieldType._Number)
		Me._Lukasjon_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_13, CType(13, Short))
		Me._Lukasjon_13.Location = New System.Drawing.Point(32, 64)
		Me._Lukasjon_13.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_13, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_13, 0)
		Me._Lukasjon_13.Name = "_Lukasjon_13"
		Me._Lukasjon_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_13.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_13.TabIndex = 87
		Me._Lukasjon_12.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_12, True)
		Me._Lukasjon_12.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_12, OPUS.UI.General.FieldType._Number)
		Me._Lukasjon_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_12, CType(12, Short))
		Me._Lukasjon_12.Location = New System.Drawing.Point(8, 64)
		Me._Lukasjon_12.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_12, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_12, 0)
		Me._Lukasjon_12.Name = "_Lukasjon_12"
		Me._Lukasjon_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_12.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_12.TabIndex = 81
		Me._Tann_17.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_17, True)
		Me._Tann_17.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_17, OPUS.UI.General.FieldType._Number)
		Me._Tann_17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_17, CType(17, Short))
		Me._Tann_17.Location = New System.Drawing.Point(128, 40)
		Me._Tann_17.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_17, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_17, 0)
		Me._Tann_17.Name = "_Tann_17"
		Me._Tann_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_17.Size = New System.Drawing.Size(24, 20)
		Me._Tann_17.TabIndex = 110
		Me._Tann_16.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_16, True)
		Me._Tann_16.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_16, OPUS.UI.General.FieldType._Number)
		Me._Tann_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_16, CType(16, Short))
		Me._Tann_16.Location = New System.Drawing.Point(104, 40)
		Me._Tann_16.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_16, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_16, 0)
		Me._Tann_16.Name = "_Tann_16"
		Me._Tann_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_16.Size = New System.Drawing.Size(24, 20)
		Me._Tann_16.TabIndex = 104
		Me._Tann_15.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_15, True)
		Me._Tann_15.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_15, OPUS.UI.General.FieldType._Number)
		Me._Tann_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_15, CType(15, Short))
		Me._Tann_15.Location = New System.Drawing.Point(80, 40)
		Me._Tann_15.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_15, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_15, 0)
		Me._Tann_15.Name = "_Tann_15"
		Me._Tann_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_15.Size = New System.Drawing.Size(24, 20)
		Me._Tann_15.TabIndex = 98
		Me._Tann_14.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_14, True)
		Me._Tann_14.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_14, OPUS.UI.General.FieldType._Number)
		Me._Tann_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_14, CType(14, Short))
		Me._Tann_14.Location = New System.Drawing.Point(56, 40)
		Me._Tann_14.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_14, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_14, 0)
		Me._Tann_14.Name = "_Tann_14"
		Me._Tann_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_14.Size = New System.Drawing.Size(24, 20)
		Me._Tann_14.TabIndex = 92
		Me._Tann_13.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_13, True)
		Me._Tann_13.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_13, OPUS.UI.General.FieldType._Number)
		Me._Tann_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_13, CType(13, Short))
		Me._Tann_13.Location = New System.Drawing.Point(32, 40)
		Me._Tann_13.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_13, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_13, 0)
		Me._Tann_13.Name = "_Tann_13"
		Me._Tann_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_13.Size = New System.Drawing.Size(24, 20)
		Me._Tann_13.TabIndex = 86
		Me._Tann_12.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_12, True)
		Me._Tann_12.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_12, OPUS.UI.General.FieldType._Number)
		Me._Tann_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_12, CType(12, Short))
		Me._Tann_12.Location = New System.Drawing.Point(8, 40)
		Me._Tann_12.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_12, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_12, 0)
		Me._Tann_12.Name = "_Tann_12"
		Me._Tann_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_12.Size = New System.Drawing.Size(24, 20)
		Me._Tann_12.TabIndex = 80
		Me.cboDato2.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboDato2.Checked = False
		Me.cboDato2.Location = New System.Drawing.Point(8, 16)
		Me.cboDato2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.cboDato2.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
		Me.cboDato2.Name = "cboDato2"
		Me.cboDato2.ShowCheckBox = True
		Me.cboDato2.Size = New System.Drawing.Size(100, 20)
		Me.cboDato2.TabIndex = 79
		Me._txtRontgen_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_2, True)
		Me._txtRontgen_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.ErrorProvider.SetFieldType(Me._txtRontgen_2, OPUS.UI.General.FieldType._Number)
		Me._txtRontgen_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(Me._txtRontgen_2, CType(2, Short))
		Me._txtRontgen_2.Location = New System.Drawing.Point(416, 179)
		Me._txtRontgen_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtRontgen_2, 0)
		Me.ErrorProvider.SetMinSize(Me._txtRontgen_2, 0)
		Me._txtRontgen_2.Multiline = True
		Me._txtRontgen_2.Name = "_txtRontgen_2"
		Me._txtRontgen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtRontgen_2.Size = New System.Drawing.Size(145, 42)
		Me._txtRontgen_2.TabIndex = 116
		Me._Frame_1.Controls.Add(Me._Sensibilitet_11)
		Me._Frame_1.Controls.Add(Me._Sensibilitet_10)
		Me._Frame_1.Controls.Add(Me._Sensibilitet_9)
		Me._Frame_1.Controls.Add(Me._Sensibilitet_8)
		Me._Frame_1.Controls.Add(Me._Sensibilitet_7)
		Me._Frame_1.Controls.Add(Me._Sensibilitet_6)
		Me._Frame_1.Controls.Add(Me._Farge_11)
		Me._Frame_1.Controls.Add(Me._Farge_10)
		Me._Frame_1.Controls.Add(Me._Farge_9)
		Me._Frame_1.Controls.Add(Me._Farge_8)
		Me._Frame_1.Controls.Add(Me._Farge_7)
		Me._Frame_1.Controls.Add(Me._Farge_6)
		Me._Frame_1.Controls.Add(Me._Perkusjon_11)
		Me._Frame_1.Controls.Add(Me._Perkusjon_10)
		Me._Frame_1.Controls.Add(Me._Perkusjon_9)
		Me._Frame_1.Controls.Add(Me._Perkusjon_8)
		Me._Frame_1.Controls.Add(Me._Perkusjon_7)
		Me._Frame_1.Controls.Add(Me._Perkusjon_6)
		Me._Frame_1.Controls.Add(Me._Sublukasjon_11)
		Me._Frame_1.Controls.Add(Me._Sublukasjon_10)
		Me._Frame_1.Controls.Add(Me._Sublukasjon_9)
		Me._Frame_1.Controls.Add(Me._Sublukasjon_8)
		Me._Frame_1.Controls.Add(Me._Sublukasjon_7)
		Me._Frame_1.Controls.Add(Me._Sublukasjon_6)
		Me._Frame_1.Controls.Add(Me._Lukasjon_11)
		Me._Frame_1.Controls.Add(Me._Lukasjon_10)
		Me._Frame_1.Controls.Add(Me._Lukasjon_9)
		Me._Frame_1.Controls.Add(Me._Lukasjon_8)
		Me._Frame_1.Controls.Add(Me._Lukasjon_7)
		Me._Frame_1.Controls.Add(Me._Lukasjon_6)
		Me._Frame_1.Controls.Add(Me._Tann_11)
		Me._Frame_1.Controls.Add(Me._Tann_10)
		Me._Frame_1.Controls.Add(Me._Tann_9)
		Me._Frame_1.Controls.Add(Me._Tann_8)
		Me._Frame_1.Controls.Add(Me._Tann_7)
		Me._Frame_1.Controls.Add(Me._Tann_6)
		Me._Frame_1.Controls.Add(Me.cboDato1)
		Me._Frame_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame.SetIndex(Me._Frame_1, CType(1, Short))
		Me._Frame_1.Location = New System.Drawing.Point(256, -4)
		Me._Frame_1.Name = "_Frame_1"
		Me._Frame_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame_1.Size = New System.Drawing.Size(153, 233)
		Me._Frame_1.TabIndex = 39
		Me._Frame_1.TabStop = False
		Me._Sensibilitet_11.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_11, True)
		Me._Sensibilitet_11.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_11, OPUS.UI.General.FieldType._Number)
		Me._Sensibilitet_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_11, CType(11, Short))
		Me._Sensibilitet_11.Location = New System.Drawing.Point(128, 160)
		Me._Sensibilitet_11.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_11, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_11, 0)
		Me._Sensibilitet_11.Name = "_Sensibilitet_11"
		Me._Sensibilitet_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_11.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_11.TabIndex = 76
		Me._Sensibilitet_10.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_10, True)
		Me._Sensibilitet_10.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_10, OPUS.UI.General.FieldType._Number)
		Me._Sensibilitet_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_10, CType(10, Short))
		Me._Sensibilitet_10.Location = New System.Drawing.Point(104, 160)
		Me._Sensibilitet_10.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_10, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_10, 0)
		Me._Sensibilitet_10.Name = "_Sensibilitet_10"
		Me._Sensibilitet_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_10.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_10.TabIndex = 70
		Me._Sensibilitet_9.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_9, True)
		Me._Sensibilitet_9.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_9, OPUS.UI.General.FieldType._Number)
		Me._Sensibilitet_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_9, CType(9, Short))
		Me._Sensibilitet_9.Location = New System.Drawing.Point(80, 160)
		Me._Sensibilitet_9.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_9, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_9, 0)
		Me._Sensibilitet_9.Name = "_Sensibilitet_9"
		Me._Sensibilitet_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_9.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_9.TabIndex = 64
		Me._Sensibilitet_8.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_8, True)
		Me._Sensibilitet_8.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_8, OPUS.UI.General.FieldType._Number)
		Me._Sensibilitet_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_8, CType(8, Short))
		Me._Sensibilitet_8.Location = New System.Drawing.Point(56, 160)
		Me._Sensibilitet_8.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_8, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_8, 0)
		Me._Sensibilitet_8.Name = "_Sensibilitet_8"
		Me._Sensibilitet_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_8.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_8.TabIndex = 58
		Me._Sensibilitet_7.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_7, True)
		Me._Sensibilitet_7.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_7, OPUS.UI.General.FieldType._Number)
		Me._Sensibilitet_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_7, CType(7, Short))
		Me._Sensibilitet_7.Location = New System.Drawing.Point(32, 160)
		Me._Sensibilitet_7.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_7, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_7, 0)
		Me._Sensibilitet_7.Name = "_Sensibilitet_7"
		Me._Sensibilitet_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_7.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_7.TabIndex = 52
		Me._Sensibilitet_6.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_6, True)
		Me._Sensibilitet_6.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_6, OPUS.UI.General.FieldType._Number)
		Me._Sensibilitet_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_6, CType(6, Short))
		Me._Sensibilitet_6.Location = New System.Drawing.Point(8, 160)
		Me._Sensibilitet_6.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_6, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_6, 0)
		Me._Sensibilitet_6.Name = "_Sensibilitet_6"
		Me._Sensibilitet_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_6.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_6.TabIndex = 46
		Me._Farge_11.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_11, True)
		Me._Farge_11.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_11, OPUS.UI.General.FieldType._Number)
		Me._Farge_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_11, CType(11, Short))
		Me._Farge_11.Location = New System.Drawing.Point(128, 136)
		Me._Farge_11.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_11, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_11, 0)
		Me._Farge_11.Name = "_Farge_11"
		Me._Farge_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_11.Size = New System.Drawing.Size(24, 20)
		Me._Farge_11.TabIndex = 75
		Me._Farge_10.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_10, True)
		Me._Farge_10.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_10, OPUS.UI.General.FieldType._Number)
		Me._Farge_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_10, CType(10, Short))
		Me._Farge_10.Location = New System.Drawing.Point(104, 136)
		Me._Farge_10.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_10, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_10, 0)
		Me._Farge_10.Name = "_Farge_10"
		Me._Farge_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_10.Size = New System.Drawing.Size(24, 20)
		Me._Farge_10.TabIndex = 69
		Me._Farge_9.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_9, True)
		Me._Farge_9.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_9, OPUS.UI.General.FieldType._Number)
		Me._Farge_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_9, CType(9, Short))
		Me._Farge_9.Location = New System.Drawing.Point(80, 136)
		Me._Farge_9.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_9, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_9, 0)
		Me._Farge_9.Name = "_Farge_9"
		Me._Farge_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_9.Size = New System.Drawing.Size(24, 20)
		Me._Farge_9.TabIndex = 63
		Me._Farge_8.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_8, True)
		Me._Farge_8.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_8, OPUS.UI.General.FieldType._Number)
		Me._Farge_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_8, CType(8, Short))
		Me._Farge_8.Location = New System.Drawing.Point(56, 136)
		Me._Farge_8.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_8, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_8, 0)
		Me._Farge_8.Name = "_Farge_8"
		Me._Farge_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_8.Size = New System.Drawing.Size(24, 20)
		Me._Farge_8.TabIndex = 57
		Me._Farge_7.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_7, True)
		Me._Farge_7.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_7, OPUS.UI.General.FieldType._Number)
		Me._Farge_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_7, CType(7, Short))
		Me._Farge_7.Location = New System.Drawing.Point(32, 136)
		Me._Farge_7.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_7, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_7, 0)
		Me._Farge_7.Name = "_Farge_7"
		Me._Farge_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_7.Size = New System.Drawing.Size(24, 20)
		Me._Farge_7.TabIndex = 51
		Me._Farge_6.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_6, True)
		Me._Farge_6.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_6, OPUS.UI.General.FieldType._Number)
		Me._Farge_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_6, CType(6, Short))
		Me._Farge_6.Location = New System.Drawing.Point(8, 136)
		Me._Farge_6.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_6, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_6, 0)
		Me._Farge_6.Name = "_Farge_6"
		Me._Farge_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_6.Size = New System.Drawing.Size(24, 20)
		Me._Farge_6.TabIndex = 45
		Me._Perkusjon_11.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_11, True)
		Me._Perkusjon_11.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_11, OPUS.UI.General.FieldType._Number)
		Me._Perkusjon_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_11, CType(11, Short))
		Me._Perkusjon_11.Location = New System.Drawing.Point(128, 112)
		Me._Perkusjon_11.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_11, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_11, 0)
		Me._Perkusjon_11.Name = "_Perkusjon_11"
		Me._Perkusjon_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_11.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_11.TabIndex = 74
		Me._Perkusjon_10.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_10, True)
		Me._Perkusjon_10.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_10, OPUS.UI.General.FieldType._Number)
		Me._Perkusjon_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_10, CType(10, Short))
		Me._Perkusjon_10.Location = New System.Drawing.Point(104, 112)
		Me._Perkusjon_10.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_10, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_10, 0)
		Me._Perkusjon_10.Name = "_Perkusjon_10"
		Me._Perkusjon_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_10.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_10.TabIndex = 68
		Me._Perkusjon_9.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_9, True)
		Me._Perkusjon_9.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_9, OPUS.UI.General.FieldType._Number)
		Me._Perkusjon_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_9, CType(9, Short))
		Me._Perkusjon_9.Location = New System.Drawing.Point(80, 112)
		Me._Perkusjon_9.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_9, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_9, 0)
		Me._Perkusjon_9.Name = "_Perkusjon_9"
		Me._Perkusjon_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_9.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_9.TabIndex = 62
		Me._Perkusjon_8.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_8, True)
		Me._Perkusjon_8.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_8, OPUS.UI.General.FieldType._Number)
		Me._Perkusjon_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_8, CType(8, Short))
		Me._Perkusjon_8.Location = New System.Drawing.Point(56, 112)
		Me._Perkusjon_8.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_8, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_8, 0)
		Me._Perkusjon_8.Name = "_Perkusjon_8"
		Me._Perkusjon_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_8.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_8.TabIndex = 56
		Me._Perkusjon_7.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_7, True)
		Me._Perkusjon_7.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_7, OPUS.UI.General.FieldType._Number)
		Me._Perkusjon_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_7, CType(7, Short))
		Me._Perkusjon_7.Location = New System.Drawing.Point(32, 112)
		Me._Perkusjon_7.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_7, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_7, 0)
		Me._Perkusjon_7.Name = "_Perkusjon_7"
		Me._Perkusjon_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_7.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_7.TabIndex = 50
		Me._Perkusjon_6.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_6, True)
		Me._Perkusjon_6.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_6, OPUS.UI.General.FieldType._Number)
		Me._Perkusjon_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_6, CType(6, Short))
		Me._Perkusjon_6.Location = New System.Drawing.Point(8, 112)
		Me._Perkusjon_6.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_6, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_6, 0)
		Me._Perkusjon_6.Name = "_Perkusjon_6"
		Me._Perkusjon_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_6.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_6.TabIndex = 44
		Me._Sublukasjon_11.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_11, True)
		Me._Sublukasjon_11.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_11, OPUS.UI.General.FieldType._Number)
		Me._Sublukasjon_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_11, CType(11, Short))
		Me._Sublukasjon_11.Location = New System.Drawing.Point(128, 88)
		Me._Sublukasjon_11.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_11, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_11, 0)
		Me._Sublukasjon_11.Name = "_Sublukasjon_11"
		Me._Sublukasjon_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_11.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_11.TabIndex = 73
		Me._Sublukasjon_10.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_10, True)
		Me._Sublukasjon_10.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_10, OPUS.UI.General.FieldType._Number)
		Me._Sublukasjon_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_10, CType(10, Short))
		Me._Sublukasjon_10.Location = New System.Drawing.Point(104, 88)
		Me._Sublukasjon_10.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_10, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_10, 0)
		Me._Sublukasjon_10.Name = "_Sublukasjon_10"
		Me._Sublukasjon_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_10.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_10.TabIndex = 67
		Me._Sublukasjon_9.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_9, True)
		Me._Sublukasjon_9.BackColor = System.Drawing.SystemColors.Window
	End Sub
End Class
