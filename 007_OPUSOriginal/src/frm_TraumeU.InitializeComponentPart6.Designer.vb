Partial Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart6()
		Me._Tann_24.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_24.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_24, CType(24, Short))
		Me._Tann_24.Location = New System.Drawing.Point(8, 40)
		Me._Tann_24.MaxLength = 3
		Me.ErrorProvider.SetMaxSize(Me._Tann_24, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_24, 0)
		Me._Tann_24.Name = "_Tann_24"
		Me._Tann_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_24.Size = New System.Drawing.Size(24, 20)
		Me._Tann_24.TabIndex = 158
		Me.cboDato4.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboDato4.Checked = False
		Me.cboDato4.Location = New System.Drawing.Point(8, 16)
		Me.cboDato4.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.cboDato4.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
		Me.cboDato4.Name = "cboDato4"
		Me.cboDato4.ShowCheckBox = True
		Me.cboDato4.Size = New System.Drawing.Size(100, 20)
		Me.cboDato4.TabIndex = 157
		Me._txtRontgen_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_4, True)
		Me._txtRontgen_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.ErrorProvider.SetFieldType(Me._txtRontgen_4, OPUS.UI.General.FieldType.StringNotNull)
		Me._txtRontgen_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(Me._txtRontgen_4, CType(4, Short))
		Me._txtRontgen_4.Location = New System.Drawing.Point(111, 408)
		Me._txtRontgen_4.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtRontgen_4, 0)
		Me.ErrorProvider.SetMinSize(Me._txtRontgen_4, 0)
		Me._txtRontgen_4.Multiline = True
		Me._txtRontgen_4.Name = "_txtRontgen_4"
		Me._txtRontgen_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtRontgen_4.Size = New System.Drawing.Size(145, 41)
		Me._txtRontgen_4.TabIndex = 194
		Me._Frame_3.Controls.Add(Me._Sensibilitet_23)
		Me._Frame_3.Controls.Add(Me._Sensibilitet_22)
		Me._Frame_3.Controls.Add(Me._Sensibilitet_21)
		Me._Frame_3.Controls.Add(Me._Sensibilitet_20)
		Me._Frame_3.Controls.Add(Me._Sensibilitet_19)
		Me._Frame_3.Controls.Add(Me._Sensibilitet_18)
		Me._Frame_3.Controls.Add(Me._Farge_23)
		Me._Frame_3.Controls.Add(Me._Farge_22)
		Me._Frame_3.Controls.Add(Me._Farge_21)
		Me._Frame_3.Controls.Add(Me._Farge_20)
		Me._Frame_3.Controls.Add(Me._Farge_19)
		Me._Frame_3.Controls.Add(Me._Farge_18)
		Me._Frame_3.Controls.Add(Me._Perkusjon_23)
		Me._Frame_3.Controls.Add(Me._Perkusjon_22)
		Me._Frame_3.Controls.Add(Me._Perkusjon_21)
		Me._Frame_3.Controls.Add(Me._Perkusjon_20)
		Me._Frame_3.Controls.Add(Me._Perkusjon_19)
		Me._Frame_3.Controls.Add(Me._Perkusjon_18)
		Me._Frame_3.Controls.Add(Me._Sublukasjon_23)
		Me._Frame_3.Controls.Add(Me._Sublukasjon_22)
		Me._Frame_3.Controls.Add(Me._Sublukasjon_21)
		Me._Frame_3.Controls.Add(Me._Sublukasjon_20)
		Me._Frame_3.Controls.Add(Me._Sublukasjon_19)
		Me._Frame_3.Controls.Add(Me._Sublukasjon_18)
		Me._Frame_3.Controls.Add(Me._Lukasjon_23)
		Me._Frame_3.Controls.Add(Me._Lukasjon_22)
		Me._Frame_3.Controls.Add(Me._Lukasjon_21)
		Me._Frame_3.Controls.Add(Me._Lukasjon_20)
		Me._Frame_3.Controls.Add(Me._Lukasjon_19)
		Me._Frame_3.Controls.Add(Me._Lukasjon_18)
		Me._Frame_3.Controls.Add(Me._Tann_23)
		Me._Frame_3.Controls.Add(Me._Tann_22)
		Me._Frame_3.Controls.Add(Me._Tann_21)
		Me._Frame_3.Controls.Add(Me._Tann_20)
		Me._Frame_3.Controls.Add(Me._Tann_19)
		Me._Frame_3.Controls.Add(Me._Tann_18)
		Me._Frame_3.Controls.Add(Me.cboDato3)
		Me._Frame_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame.SetIndex(Me._Frame_3, CType(3, Short))
		Me._Frame_3.Location = New System.Drawing.Point(560, -4)
		Me._Frame_3.Name = "_Frame_3"
		Me._Frame_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame_3.Size = New System.Drawing.Size(153, 233)
		Me._Frame_3.TabIndex = 117
		Me._Frame_3.TabStop = False
		Me._Sensibilitet_23.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_23, True)
		Me._Sensibilitet_23.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_23.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_23, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sensibilitet_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_23, CType(23, Short))
		Me._Sensibilitet_23.Location = New System.Drawing.Point(128, 160)
		Me._Sensibilitet_23.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_23, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_23, 0)
		Me._Sensibilitet_23.Name = "_Sensibilitet_23"
		Me._Sensibilitet_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_23.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_23.TabIndex = 154
		Me._Sensibilitet_22.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_22, True)
		Me._Sensibilitet_22.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_22, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sensibilitet_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_22, CType(22, Short))
		Me._Sensibilitet_22.Location = New System.Drawing.Point(104, 160)
		Me._Sensibilitet_22.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_22, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_22, 0)
		Me._Sensibilitet_22.Name = "_Sensibilitet_22"
		Me._Sensibilitet_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_22.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_22.TabIndex = 148
		Me._Sensibilitet_21.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_21, True)
		Me._Sensibilitet_21.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_21, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sensibilitet_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_21, CType(21, Short))
		Me._Sensibilitet_21.Location = New System.Drawing.Point(80, 160)
		Me._Sensibilitet_21.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_21, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_21, 0)
		Me._Sensibilitet_21.Name = "_Sensibilitet_21"
		Me._Sensibilitet_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_21.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_21.TabIndex = 142
		Me._Sensibilitet_20.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_20, True)
		Me._Sensibilitet_20.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_20, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sensibilitet_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_20, CType(20, Short))
		Me._Sensibilitet_20.Location = New System.Drawing.Point(56, 160)
		Me._Sensibilitet_20.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_20, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_20, 0)
		Me._Sensibilitet_20.Name = "_Sensibilitet_20"
		Me._Sensibilitet_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_20.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_20.TabIndex = 136
		Me._Sensibilitet_19.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_19, True)
		Me._Sensibilitet_19.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_19, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sensibilitet_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_19, CType(19, Short))
		Me._Sensibilitet_19.Location = New System.Drawing.Point(32, 160)
		Me._Sensibilitet_19.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_19, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_19, 0)
		Me._Sensibilitet_19.Name = "_Sensibilitet_19"
		Me._Sensibilitet_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_19.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_19.TabIndex = 130
		Me._Sensibilitet_18.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_18, True)
		Me._Sensibilitet_18.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_18, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sensibilitet_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_18, CType(18, Short))
		Me._Sensibilitet_18.Location = New System.Drawing.Point(8, 160)
		Me._Sensibilitet_18.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_18, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_18, 0)
		Me._Sensibilitet_18.Name = "_Sensibilitet_18"
		Me._Sensibilitet_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_18.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_18.TabIndex = 124
		Me._Farge_23.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_23, True)
		Me._Farge_23.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_23.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_23, OPUS.UI.General.FieldType.StringNotNull)
		Me._Farge_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_23, CType(23, Short))
		Me._Farge_23.Location = New System.Drawing.Point(128, 136)
		Me._Farge_23.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_23, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_23, 0)
		Me._Farge_23.Name = "_Farge_23"
		Me._Farge_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_23.Size = New System.Drawing.Size(24, 20)
		Me._Farge_23.TabIndex = 153
		Me._Farge_22.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_22, True)
		Me._Farge_22.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_22, OPUS.UI.General.FieldType.StringNotNull)
		Me._Farge_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_22, CType(22, Short))
		Me._Farge_22.Location = New System.Drawing.Point(104, 136)
		Me._Farge_22.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_22, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_22, 0)
		Me._Farge_22.Name = "_Farge_22"
		Me._Farge_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_22.Size = New System.Drawing.Size(24, 20)
		Me._Farge_22.TabIndex = 147
		Me._Farge_21.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_21, True)
		Me._Farge_21.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_21, OPUS.UI.General.FieldType.StringNotNull)
		Me._Farge_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_21, CType(21, Short))
		Me._Farge_21.Location = New System.Drawing.Point(80, 136)
		Me._Farge_21.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_21, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_21, 0)
		Me._Farge_21.Name = "_Farge_21"
		Me._Farge_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_21.Size = New System.Drawing.Size(24, 20)
		Me._Farge_21.TabIndex = 141
		Me._Farge_20.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_20, True)
		Me._Farge_20.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_20, OPUS.UI.General.FieldType.StringNotNull)
		Me._Farge_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_20, CType(20, Short))
		Me._Farge_20.Location = New System.Drawing.Point(56, 136)
		Me._Farge_20.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_20, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_20, 0)
		Me._Farge_20.Name = "_Farge_20"
		Me._Farge_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_20.Size = New System.Drawing.Size(24, 20)
		Me._Farge_20.TabIndex = 135
		Me._Farge_19.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_19, True)
		Me._Farge_19.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_19, OPUS.UI.General.FieldType.StringNotNull)
		Me._Farge_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_19, CType(19, Short))
		Me._Farge_19.Location = New System.Drawing.Point(32, 136)
		Me._Farge_19.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_19, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_19, 0)
		Me._Farge_19.Name = "_Farge_19"
		Me._Farge_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_19.Size = New System.Drawing.Size(24, 20)
		Me._Farge_19.TabIndex = 129
		Me._Farge_18.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_18, True)
		Me._Farge_18.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_18, OPUS.UI.General.FieldType.StringNotNull)
		Me._Farge_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_18, CType(18, Short))
		Me._Farge_18.Location = New System.Drawing.Point(8, 136)
		Me._Farge_18.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_18, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_18, 0)
		Me._Farge_18.Name = "_Farge_18"
		Me._Farge_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_18.Size = New System.Drawing.Size(24, 20)
		Me._Farge_18.TabIndex = 123
		Me._Perkusjon_23.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_23, True)
		Me._Perkusjon_23.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_23.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_23, OPUS.UI.General.FieldType.StringNotNull)
		Me._Perkusjon_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_23, CType(23, Short))
		Me._Perkusjon_23.Location = New System.Drawing.Point(128, 112)
		Me._Perkusjon_23.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_23, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_23, 0)
		Me._Perkusjon_23.Name = "_Perkusjon_23"
		Me._Perkusjon_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_23.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_23.TabIndex = 152
		Me._Perkusjon_22.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_22, True)
		Me._Perkusjon_22.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_22, OPUS.UI.General.FieldType.StringNotNull)
		Me._Perkusjon_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_22, CType(22, Short))
		Me._Perkusjon_22.Location = New System.Drawing.Point(104, 112)
		Me._Perkusjon_22.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_22, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_22, 0)
		Me._Perkusjon_22.Name = "_Perkusjon_22"
		Me._Perkusjon_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_22.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_22.TabIndex = 146
		Me._Perkusjon_21.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_21, True)
		Me._Perkusjon_21.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_21, OPUS.UI.General.FieldType.StringNotNull)
		Me._Perkusjon_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_21, CType(21, Short))
		Me._Perkusjon_21.Location = New System.Drawing.Point(80, 112)
		Me._Perkusjon_21.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_21, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_21, 0)
		Me._Perkusjon_21.Name = "_Perkusjon_21"
		Me._Perkusjon_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_21.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_21.TabIndex = 140
		Me._Perkusjon_20.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_20, True)
		Me._Perkusjon_20.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_20, OPUS.UI.General.FieldType.StringNotNull)
		Me._Perkusjon_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_20, CType(20, Short))
		Me._Perkusjon_20.Location = New System.Drawing.Point(56, 112)
		Me._Perkusjon_20.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_20, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_20, 0)
		Me._Perkusjon_20.Name = "_Perkusjon_20"
		Me._Perkusjon_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_20.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_20.TabIndex = 134
		Me._Perkusjon_19.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_19, True)
		Me._Perkusjon_19.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_19, OPUS.UI.General.FieldType.StringNotNull)
		Me._Perkusjon_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_19, CType(19, Short))
		Me._Perkusjon_19.Location = New System.Drawing.Point(32, 112)
		Me._Perkusjon_19.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_19, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_19, 0)
		Me._Perkusjon_19.Name = "_Perkusjon_19"
		Me._Perkusjon_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_19.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_19.TabIndex = 128
		Me._Perkusjon_18.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_18, True)
		Me._Perkusjon_18.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_18, OPUS.UI.General.FieldType.StringNotNull)
		Me._Perkusjon_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_18, CType(18, Short))
		Me._Perkusjon_18.Location = New System.Drawing.Point(8, 112)
		Me._Perkusjon_18.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_18, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_18, 0)
		Me._Perkusjon_18.Name = "_Perkusjon_18"
		Me._Perkusjon_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_18.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_18.TabIndex = 122
		Me._Sublukasjon_23.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_23, True)
		Me._Sublukasjon_23.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_23.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_23, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sublukasjon_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_23, CType(23, Short))
		Me._Sublukasjon_23.Location = New System.Drawing.Point(128, 88)
		Me._Sublukasjon_23.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_23, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_23, 0)
		Me._Sublukasjon_23.Name = "_Sublukasjon_23"
		Me._Sublukasjon_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_23.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_23.TabIndex = 151
		Me._Sublukasjon_22.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_22, True)
		Me._Sublukasjon_22.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_22, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sublukasjon_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_22, CType(22, Short))
		Me._Sublukasjon_22.Location = New System.Drawing.Point(104, 88)
		Me._Sublukasjon_22.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_22, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_22, 0)
		Me._Sublukasjon_22.Name = "_Sublukasjon_22"
		Me._Sublukasjon_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_22.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_22.TabIndex = 145
		Me._Sublukasjon_21.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_21, True)
		Me._Sublukasjon_21.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_21, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sublukasjon_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_21, CType(21, Short))
		Me._Sublukasjon_21.Location = New System.Drawing.Point(80, 88)
		Me._Sublukasjon_21.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_21, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_21, 0)
		Me._Sublukasjon_21.Name = "_Sublukasjon_21"
		Me._Sublukasjon_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_21.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_21.TabIndex = 139
		Me._Sublukasjon_20.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_20, True)
		Me._Sublukasjon_20.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_20, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sublukasjon_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_20, CType(20, Short))
		Me._Sublukasjon_20.Location = New System.Drawing.Point(56, 88)
		Me._Sublukasjon_20.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_20, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_20, 0)
		Me._Sublukasjon_20.Name = "_Sublukasjon_20"
		Me._Sublukasjon_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_20.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_20.TabIndex = 133
		Me._Sublukasjon_19.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_19, True)
		Me._Sublukasjon_19.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_19, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sublukasjon_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_19, CType(19, Short))
		Me._Sublukasjon_19.Location = New System.Drawing.Point(32, 88)
		Me._Sublukasjon_19.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_19, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_19, 0)
		Me._Sublukasjon_19.Name = "_Sublukasjon_19"
		Me._Sublukasjon_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_19.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_19.TabIndex = 127
		Me._Sublukasjon_18.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_18, True)
		Me._Sublukasjon_18.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_18, OPUS.UI.General.FieldType.StringNotNull)
		Me._Sublukasjon_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_18, CType(18, Short))
		Me._Sublukasjon_18.Location = New System.Drawing.Point(8, 88)
		Me._Sublukasjon_18.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_18, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_18, 0)
		Me._Sublukasjon_18.Name = "_Sublukasjon_18"
		Me._Sublukasjon_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_18.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_18.TabIndex = 121
		Me._Lukasjon_23.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_23, True)
		Me._Lukasjon_23.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_23.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_23, OPUS.UI.General.FieldType.StringNotNull)
		Me._Lukasjon_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_23, CType(23, Short))
		Me._Lukasjon_23.Location = New System.Drawing.Point(128, 64)
		Me._Lukasjon_23.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_23, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_23, 0)
		Me._Lukasjon_23.Name = "_Lukasjon_23"
		Me._Lukasjon_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_23.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_23.TabIndex = 150
		Me._Lukasjon_22.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_22, True)
		Me._Lukasjon_22.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_22, OPUS.UI.General.FieldType.StringNotNull)
		Me._Lukasjon_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_22, CType(22, Short))
		Me._Lukasjon_22.Location = New System.Drawing.Point(104, 64)
		Me._Lukasjon_22.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_22, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_22, 0)
		Me._Lukasjon_22.Name = "_Lukasjon_22"
		Me._Lukasjon_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_22.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_22.TabIndex = 144
		Me._Lukasjon_21.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_21, True)
		Me._Lukasjon_21.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_21, OPUS.UI.General.FieldType.StringNotNull)
		Me._Lukasjon_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_21, CType(21, Short))
		Me._Lukasjon_21.Location = New System.Drawing.Point(80, 64)
		Me._Lukasjon_21.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_21, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_21, 0)
		Me._Lukasjon_21.Name = "_Lukasjon_21"
		Me._Lukasjon_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_21.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_21.TabIndex = 138
		Me._Lukasjon_20.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_20, True)
		Me._Lukasjon_20.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_20, OPUS.UI.General.FieldType.StringNotNull)
		Me._Lukasjon_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_20, CType(20, Short))
		Me._Lukasjon_20.Location = New System.Drawing.Point(56, 64)
		Me._Lukasjon_20.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_20, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_20, 0)
		Me._Lukasjon_20.Name = "_Lukasjon_20"
		Me._Lukasjon_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_20.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_20.TabIndex = 132
		Me._Lukasjon_19.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_19, True)
		Me._Lukasjon_19.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_19, OPUS.UI.General.FieldType.StringNotNull)
		Me._Lukasjon_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_19, CType(19, Short))
		Me._Lukasjon_19.Location = New System.Drawing.Point(32, 64)
		Me._Lukasjon_19.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_19, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_19, 0)
		Me._Lukasjon_19.Name = "_Lukasjon_19"
		Me._Lukasjon_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_19.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_19.TabIndex = 126
		Me._Lukasjon_18.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_18, True)
		Me._Lukasjon_18.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_18, OPUS.UI.General.FieldType.StringNotNull)
		Me._Lukasjon_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_18, CType(18, Short))
		Me._Lukasjon_18.Location = New System.Drawing.Point(8, 64)
		Me._Lukasjon_18.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_18, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_18, 0)
		Me._Lukasjon_18.Name = "_Lukasjon_18"
		Me._Lukasjon_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_18.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_18.TabIndex = 120
	End Sub
End Class
