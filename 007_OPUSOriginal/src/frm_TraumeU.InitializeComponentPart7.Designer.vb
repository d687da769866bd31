Partial Class frm_TraumeU
    Inherits OPUS.UI.General.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
		'
		'_Tann_23
		'
		Me._Tann_23.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_23, True)
		Me._Tann_23.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_23.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_23, OPUS.UI.General.FieldType.IntegerType)
		Me._Tann_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_23, CType(23, Short))
		Me._Tann_23.Location = New System.Drawing.Point(128, 40)
		Me._Tann_23.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_23, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_23, 0)
		Me._Tann_23.Name = "_Tann_23"
		Me._Tann_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_23.Size = New System.Drawing.Size(24, 20)
		Me._Tann_23.TabIndex = 149
		'
		'_Tann_22
		'
		Me._Tann_22.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_22, True)
		Me._Tann_22.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_22, OPUS.UI.General.FieldType.IntegerType)
		Me._Tann_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_22, CType(22, Short))
		Me._Tann_22.Location = New System.Drawing.Point(104, 40)
		Me._Tann_22.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_22, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_22, 0)
		Me._Tann_22.Name = "_Tann_22"
		Me._Tann_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_22.Size = New System.Drawing.Size(24, 20)
		Me._Tann_22.TabIndex = 143
		'
		'_Tann_21
		'
		Me._Tann_21.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_21, True)
		Me._Tann_21.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_21, OPUS.UI.General.FieldType.IntegerType)
		Me._Tann_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_21, CType(21, Short))
		Me._Tann_21.Location = New System.Drawing.Point(80, 40)
		Me._Tann_21.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_21, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_21, 0)
		Me._Tann_21.Name = "_Tann_21"
		Me._Tann_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_21.Size = New System.Drawing.Size(24, 20)
		Me._Tann_21.TabIndex = 137
		'
		'_Tann_20
		'
		Me._Tann_20.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_20, True)
		Me._Tann_20.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_20, OPUS.UI.General.FieldType.IntegerType)
		Me._Tann_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_20, CType(20, Short))
		Me._Tann_20.Location = New System.Drawing.Point(56, 40)
		Me._Tann_20.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_20, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_20, 0)
		Me._Tann_20.Name = "_Tann_20"
		Me._Tann_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_20.Size = New System.Drawing.Size(24, 20)
		Me._Tann_20.TabIndex = 131
		'
		'_Tann_19
		'
		Me._Tann_19.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_19, True)
		Me._Tann_19.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_19, OPUS.UI.General.FieldType.IntegerType)
		Me._Tann_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_19, CType(19, Short))
		Me._Tann_19.Location = New System.Drawing.Point(32, 40)
		Me._Tann_19.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_19, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_19, 0)
		Me._Tann_19.Name = "_Tann_19"
		Me._Tann_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_19.Size = New System.Drawing.Size(24, 20)
		Me._Tann_19.TabIndex = 125
		'
		'_Tann_18
		'
		Me._Tann_18.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Tann_18, True)
		Me._Tann_18.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Tann_18, OPUS.UI.General.FieldType.IntegerType)
		Me._Tann_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(Me._Tann_18, CType(18, Short))
		Me._Tann_18.Location = New System.Drawing.Point(6, 40)
		Me._Tann_18.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Tann_18, 0)
		Me.ErrorProvider.SetMinSize(Me._Tann_18, 0)
		Me._Tann_18.Name = "_Tann_18"
		Me._Tann_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_18.Size = New System.Drawing.Size(24, 20)
		Me._Tann_18.TabIndex = 119
		'
		'cboDato3
		'
		Me.cboDato3.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboDato3.Checked = False
		Me.cboDato3.Location = New System.Drawing.Point(8, 16)
		Me.cboDato3.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.cboDato3.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
		Me.cboDato3.Name = "cboDato3"
		Me.cboDato3.ShowCheckBox = True
		Me.cboDato3.Size = New System.Drawing.Size(100, 20)
		Me.cboDato3.TabIndex = 118
		'
		'_txtRontgen_3
		'
		Me._txtRontgen_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_3, True)
		Me._txtRontgen_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.ErrorProvider.SetFieldType(Me._txtRontgen_3, OPUS.UI.General.FieldType.IntegerType)
		Me._txtRontgen_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(Me._txtRontgen_3, CType(3, Short))
		Me._txtRontgen_3.Location = New System.Drawing.Point(568, 180)
		Me._txtRontgen_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtRontgen_3, 0)
		Me.ErrorProvider.SetMinSize(Me._txtRontgen_3, 0)
		Me._txtRontgen_3.Multiline = True
		Me._txtRontgen_3.Name = "_txtRontgen_3"
		Me._txtRontgen_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtRontgen_3.Size = New System.Drawing.Size(145, 41)
		Me._txtRontgen_3.TabIndex = 155
		'
		'_Frame_2
		'
		Me._Frame_2.Controls.Add(Me._Sensibilitet_17)
		Me._Frame_2.Controls.Add(Me._Sensibilitet_16)
		Me._Frame_2.Controls.Add(Me._Sensibilitet_15)
		Me._Frame_2.Controls.Add(Me._Sensibilitet_14)
		Me._Frame_2.Controls.Add(Me._Sensibilitet_13)
		Me._Frame_2.Controls.Add(Me._Sensibilitet_12)
		Me._Frame_2.Controls.Add(Me._Farge_17)
		Me._Frame_2.Controls.Add(Me._Farge_16)
		Me._Frame_2.Controls.Add(Me._Farge_15)
		Me._Frame_2.Controls.Add(Me._Farge_14)
		Me._Frame_2.Controls.Add(Me._Farge_13)
		Me._Frame_2.Controls.Add(Me._Farge_12)
		Me._Frame_2.Controls.Add(Me._Perkusjon_17)
		Me._Frame_2.Controls.Add(Me._Perkusjon_16)
		Me._Frame_2.Controls.Add(Me._Perkusjon_15)
		Me._Frame_2.Controls.Add(Me._Perkusjon_14)
		Me._Frame_2.Controls.Add(Me._Perkusjon_13)
		Me._Frame_2.Controls.Add(Me._Perkusjon_12)
		Me._Frame_2.Controls.Add(Me._Sublukasjon_17)
		Me._Frame_2.Controls.Add(Me._Sublukasjon_16)
		Me._Frame_2.Controls.Add(Me._Sublukasjon_15)
		Me._Frame_2.Controls.Add(Me._Sublukasjon_14)
		Me._Frame_2.Controls.Add(Me._Sublukasjon_13)
		Me._Frame_2.Controls.Add(Me._Sublukasjon_12)
		Me._Frame_2.Controls.Add(Me._Lukasjon_17)
		Me._Frame_2.Controls.Add(Me._Lukasjon_16)
		Me._Frame_2.Controls.Add(Me._Lukasjon_15)
		Me._Frame_2.Controls.Add(Me._Lukasjon_14)
		Me._Frame_2.Controls.Add(Me._Lukasjon_13)
		Me._Frame_2.Controls.Add(Me._Lukasjon_12)
		Me._Frame_2.Controls.Add(Me._Tann_17)
		Me._Frame_2.Controls.Add(Me._Tann_16)
		Me._Frame_2.Controls.Add(Me._Tann_15)
		Me._Frame_2.Controls.Add(Me._Tann_14)
		Me._Frame_2.Controls.Add(Me._Tann_13)
		Me._Frame_2.Controls.Add(Me._Tann_12)
		Me._Frame_2.Controls.Add(Me.cboDato2)
		Me._Frame_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame.SetIndex(Me._Frame_2, CType(2, Short))
		Me._Frame_2.Location = New System.Drawing.Point(408, -4)
		Me._Frame_2.Name = "_Frame_2"
		Me._Frame_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame_2.Size = New System.Drawing.Size(153, 233)
		Me._Frame_2.TabIndex = 78
		Me._Frame_2.TabStop = False
		'
		'_Sensibilitet_17
		'
		Me._Sensibilitet_17.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_17, True)
		Me._Sensibilitet_17.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_17, OPUS.UI.General.FieldType.IntegerType)
		Me._Sensibilitet_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_17, CType(17, Short))
		Me._Sensibilitet_17.Location = New System.Drawing.Point(128, 160)
		Me._Sensibilitet_17.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_17, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_17, 0)
		Me._Sensibilitet_17.Name = "_Sensibilitet_17"
		Me._Sensibilitet_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_17.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_17.TabIndex = 115
		'
		'_Sensibilitet_16
		'
		Me._Sensibilitet_16.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_16, True)
		Me._Sensibilitet_16.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_16, OPUS.UI.General.FieldType.IntegerType)
		Me._Sensibilitet_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_16, CType(16, Short))
		Me._Sensibilitet_16.Location = New System.Drawing.Point(104, 160)
		Me._Sensibilitet_16.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_16, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_16, 0)
		Me._Sensibilitet_16.Name = "_Sensibilitet_16"
		Me._Sensibilitet_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_16.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_16.TabIndex = 109
		'
		'_Sensibilitet_15
		'
		Me._Sensibilitet_15.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_15, True)
		Me._Sensibilitet_15.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_15, OPUS.UI.General.FieldType.IntegerType)
		Me._Sensibilitet_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_15, CType(15, Short))
		Me._Sensibilitet_15.Location = New System.Drawing.Point(80, 160)
		Me._Sensibilitet_15.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_15, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_15, 0)
		Me._Sensibilitet_15.Name = "_Sensibilitet_15"
		Me._Sensibilitet_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_15.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_15.TabIndex = 103
		'
		'_Sensibilitet_14
		'
		Me._Sensibilitet_14.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_14, True)
		Me._Sensibilitet_14.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_14, OPUS.UI.General.FieldType.IntegerType)
		Me._Sensibilitet_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_14, CType(14, Short))
		Me._Sensibilitet_14.Location = New System.Drawing.Point(56, 160)
		Me._Sensibilitet_14.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_14, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_14, 0)
		Me._Sensibilitet_14.Name = "_Sensibilitet_14"
		Me._Sensibilitet_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_14.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_14.TabIndex = 97
		'
		'_Sensibilitet_13
		'
		Me._Sensibilitet_13.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_13, True)
		Me._Sensibilitet_13.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_13, OPUS.UI.General.FieldType.IntegerType)
		Me._Sensibilitet_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_13, CType(13, Short))
		Me._Sensibilitet_13.Location = New System.Drawing.Point(32, 160)
		Me._Sensibilitet_13.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_13, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_13, 0)
		Me._Sensibilitet_13.Name = "_Sensibilitet_13"
		Me._Sensibilitet_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_13.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_13.TabIndex = 91
		'
		'_Sensibilitet_12
		'
		Me._Sensibilitet_12.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_12, True)
		Me._Sensibilitet_12.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_12, OPUS.UI.General.FieldType.IntegerType)
		Me._Sensibilitet_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_12, CType(12, Short))
		Me._Sensibilitet_12.Location = New System.Drawing.Point(8, 160)
		Me._Sensibilitet_12.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_12, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_12, 0)
		Me._Sensibilitet_12.Name = "_Sensibilitet_12"
		Me._Sensibilitet_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_12.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_12.TabIndex = 85
		'
		'_Farge_17
		'
		Me._Farge_17.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_17, True)
		Me._Farge_17.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_17, OPUS.UI.General.FieldType.IntegerType)
		Me._Farge_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_17, CType(17, Short))
		Me._Farge_17.Location = New System.Drawing.Point(128, 136)
		Me._Farge_17.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_17, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_17, 0)
		Me._Farge_17.Name = "_Farge_17"
		Me._Farge_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_17.Size = New System.Drawing.Size(24, 20)
		Me._Farge_17.TabIndex = 114
		'
		'_Farge_16
		'
		Me._Farge_16.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_16, True)
		Me._Farge_16.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_16, OPUS.UI.General.FieldType.IntegerType)
		Me._Farge_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_16, CType(16, Short))
		Me._Farge_16.Location = New System.Drawing.Point(104, 136)
		Me._Farge_16.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_16, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_16, 0)
		Me._Farge_16.Name = "_Farge_16"
		Me._Farge_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_16.Size = New System.Drawing.Size(24, 20)
		Me._Farge_16.TabIndex = 108
		'
		'_Farge_15
		'
		Me._Farge_15.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_15, True)
		Me._Farge_15.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_15, OPUS.UI.General.FieldType.IntegerType)
		Me._Farge_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_15, CType(15, Short))
		Me._Farge_15.Location = New System.Drawing.Point(80, 136)
		Me._Farge_15.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_15, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_15, 0)
		Me._Farge_15.Name = "_Farge_15"
		Me._Farge_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_15.Size = New System.Drawing.Size(24, 20)
		Me._Farge_15.TabIndex = 102
		'
		'_Farge_14
		'
		Me._Farge_14.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_14, True)
		Me._Farge_14.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_14, OPUS.UI.General.FieldType.IntegerType)
		Me._Farge_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_14, CType(14, Short))
		Me._Farge_14.Location = New System.Drawing.Point(56, 136)
		Me._Farge_14.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_14, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_14, 0)
		Me._Farge_14.Name = "_Farge_14"
		Me._Farge_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_14.Size = New System.Drawing.Size(24, 20)
		Me._Farge_14.TabIndex = 96
		'
		'_Farge_13
		'
		Me._Farge_13.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_13, True)
		Me._Farge_13.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_13, OPUS.UI.General.FieldType.IntegerType)
		Me._Farge_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_13, CType(13, Short))
		Me._Farge_13.Location = New System.Drawing.Point(32, 136)
		Me._Farge_13.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_13, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_13, 0)
		Me._Farge_13.Name = "_Farge_13"
		Me._Farge_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_13.Size = New System.Drawing.Size(24, 20)
		Me._Farge_13.TabIndex = 90
		'
		'_Farge_12
		'
		Me._Farge_12.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_12, True)
		Me._Farge_12.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_12, OPUS.UI.General.FieldType.IntegerType)
		Me._Farge_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_12, CType(12, Short))
		Me._Farge_12.Location = New System.Drawing.Point(8, 136)
		Me._Farge_12.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_12, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_12, 0)
		Me._Farge_12.Name = "_Farge_12"
		Me._Farge_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_12.Size = New System.Drawing.Size(24, 20)
		Me._Farge_12.TabIndex = 84
		'
		'_Perkusjon_17
		'
		Me._Perkusjon_17.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_17, True)
		Me._Perkusjon_17.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_17, OPUS.UI.General.FieldType.IntegerType)
		Me._Perkusjon_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_17, CType(17, Short))
		Me._Perkusjon_17.Location = New System.Drawing.Point(128, 112)
		Me._Perkusjon_17.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_17, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_17, 0)
		Me._Perkusjon_17.Name = "_Perkusjon_17"
		Me._Perkusjon_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_17.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_17.TabIndex = 113
		'
		'_Perkusjon_16
		'
		Me._Perkusjon_16.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_16, True)
		Me._Perkusjon_16.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_16, OPUS.UI.General.FieldType.IntegerType)
		Me._Perkusjon_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_16, CType(16, Short))
		Me._Perkusjon_16.Location = New System.Drawing.Point(104, 112)
		Me._Perkusjon_16.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_16, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_16, 0)
		Me._Perkusjon_16.Name = "_Perkusjon_16"
		Me._Perkusjon_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_16.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_16.TabIndex = 107
		'
		'_Perkusjon_15
		'
		Me._Perkusjon_15.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_15, True)
		Me._Perkusjon_15.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_15, OPUS.UI.General.FieldType.IntegerType)
		Me._Perkusjon_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_15, CType(15, Short))
		Me._Perkusjon_15.Location = New System.Drawing.Point(80, 112)
		Me._Perkusjon_15.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_15, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_15, 0)
		Me._Perkusjon_15.Name = "_Perkusjon_15"
		Me._Perkusjon_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_15.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_15.TabIndex = 101
		'
		'_Perkusjon_14
		'
		Me._Perkusjon_14.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_14, True)
		Me._Perkusjon_14.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_14, OPUS.UI.General.FieldType.IntegerType)
		Me._Perkusjon_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_14, CType(14, Short))
		Me._Perkusjon_14.Location = New System.Drawing.Point(56, 112)
		Me._Perkusjon_14.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_14, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_14, 0)
		Me._Perkusjon_14.Name = "_Perkusjon_14"
		Me._Perkusjon_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_14.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_14.TabIndex = 95
		'
		'_Perkusjon_13
		'
		Me._Perkusjon_13.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_13, True)
		Me._Perkusjon_13.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_13, OPUS.UI.General.FieldType.IntegerType)
		Me._Perkusjon_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_13, CType(13, Short))
		Me._Perkusjon_13.Location = New System.Drawing.Point(32, 112)
		Me._Perkusjon_13.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_13, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_13, 0)
		Me._Perkusjon_13.Name = "_Perkusjon_13"
		Me._Perkusjon_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_13.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_13.TabIndex = 89
		'
		'_Perkusjon_12
		'
		Me._Perkusjon_12.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_12, True)
		Me._Perkusjon_12.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_12, OPUS.UI.General.FieldType.IntegerType)
		Me._Perkusjon_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_12, CType(12, Short))
		Me._Perkusjon_12.Location = New System.Drawing.Point(8, 112)
		Me._Perkusjon_12.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_12, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_12, 0)
		Me._Perkusjon_12.Name = "_Perkusjon_12"
		Me._Perkusjon_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_12.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_12.TabIndex = 83
		'
		'_Sublukasjon_17
		'
		Me._Sublukasjon_17.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_17, True)
		Me._Sublukasjon_17.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_17, OPUS.UI.General.FieldType.IntegerType)
		Me._Sublukasjon_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_17, CType(17, Short))
		Me._Sublukasjon_17.Location = New System.Drawing.Point(128, 88)
		Me._Sublukasjon_17.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_17, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_17, 0)
		Me._Sublukasjon_17.Name = "_Sublukasjon_17"
		Me._Sublukasjon_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_17.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_17.TabIndex = 112
		'
		'_Sublukasjon_16
		'
		Me._Sublukasjon_16.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_16, True)
		Me._Sublukasjon_16.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_16, OPUS.UI.General.FieldType.IntegerType)
		Me._Sublukasjon_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_16, CType(16, Short))
		Me._Sublukasjon_16.Location = New System.Drawing.Point(104, 88)
		Me._Sublukasjon_16.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_16, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_16, 0)
		Me._Sublukasjon_16.Name = "_Sublukasjon_16"
		Me._Sublukasjon_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_16.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_16.TabIndex = 106
		'
		'_Sublukasjon_15
		'
		Me._Sublukasjon_15.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_15, True)
		Me._Sublukasjon_15.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_15, OPUS.UI.General.FieldType.IntegerType)
		Me._Sublukasjon_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_15, CType(15, Short))
		Me._Sublukasjon_15.Location = New System.Drawing.Point(80, 88)
		Me._Sublukasjon_15.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_15, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_15, 0)
		Me._Sublukasjon_15.Name = "_Sublukasjon_15"
		Me._Sublukasjon_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_15.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_15.TabIndex = 100
		'
		'_Sublukasjon_14
		'
		Me._Sublukasjon_14.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_14, True)
		Me._Sublukasjon_14.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_14, OPUS.UI.General.FieldType.IntegerType)
		Me._Sublukasjon_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_14, CType(14, Short))
		Me._Sublukasjon_14.Location = New System.Drawing.Point(56, 88)
		Me._Sublukasjon_14.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_14, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_14, 0)
		Me._Sublukasjon_14.Name = "_Sublukasjon_14"
		Me._Sublukasjon_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_14.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_14.TabIndex = 94
		'
		'_Sublukasjon_13
		'
		Me._Sublukasjon_13.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_13, True)
		Me._Sublukasjon_13.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_13, OPUS.UI.General.FieldType.IntegerType)
		Me._Sublukasjon_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_13, CType(13, Short))
		Me._Sublukasjon_13.Location = New System.Drawing.Point(32, 88)
		Me._Sublukasjon_13.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_13, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_13, 0)
		Me._Sublukasjon_13.Name = "_Sublukasjon_13"
		Me._Sublukasjon_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_13.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_13.TabIndex = 88
		'
		'_Sublukasjon_12
		'
		Me._Sublukasjon_12.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_12, True)
		Me._Sublukasjon_12.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_12, OPUS.UI.General.FieldType.IntegerType)
		Me._Sublukasjon_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_12, CType(12, Short))
		Me._Sublukasjon_12.Location = New System.Drawing.Point(8, 88)
		Me._Sublukasjon_12.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_12, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_12, 0)
		Me._Sublukasjon_12.Name = "_Sublukasjon_12"
		Me._Sublukasjon_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_12.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_12.TabIndex = 82
		'
		'_Lukasjon_17
		'
		Me._Lukasjon_17.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_17, True)
		Me._Lukasjon_17.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Lukasjon_17, OPUS.UI.General.FieldType.IntegerType)
		Me._Lukasjon_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(Me._Lukasjon_17, CType(17, Short))
		Me._Lukasjon_17.Location = New System.Drawing.Point(128, 64)
		Me._Lukasjon_17.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Lukasjon_17, 0)
		Me.ErrorProvider.SetMinSize(Me._Lukasjon_17, 0)
		Me._Lukasjon_17.Name = "_Lukasjon_17"
		Me._Lukasjon_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_17.Size = New System.Drawing.Size(24, 20)

    End Sub

End Class
