Partial Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart9()
        Me._Sublukasjon_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_9, OPUS.UI.General.FieldType.Numeric)
        Me._Sublukasjon_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_9, CType(9, Short))
        Me._Sublukasjon_9.Location = New System.Drawing.Point(80, 88)
        Me._Sublukasjon_9.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_9, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_9, 0)
        Me._Sublukasjon_9.Name = "_Sublukasjon_9"
        Me._Sublukasjon_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_9.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_9.TabIndex = 61
        Me._Sublukasjon_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_8, True)
        Me._Sublukasjon_8.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_8, OPUS.UI.General.FieldType.Numeric)
        Me._Sublukasjon_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_8, CType(8, Short))
        Me._Sublukasjon_8.Location = New System.Drawing.Point(56, 88)
        Me._Sublukasjon_8.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_8, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_8, 0)
        Me._Sublukasjon_8.Name = "_Sublukasjon_8"
        Me._Sublukasjon_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_8.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_8.TabIndex = 55
        Me._Sublukasjon_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_7, True)
        Me._Sublukasjon_7.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_7, OPUS.UI.General.FieldType.Numeric)
        Me._Sublukasjon_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_7, CType(7, Short))
        Me._Sublukasjon_7.Location = New System.Drawing.Point(32, 88)
        Me._Sublukasjon_7.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_7, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_7, 0)
        Me._Sublukasjon_7.Name = "_Sublukasjon_7"
        Me._Sublukasjon_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_7.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_7.TabIndex = 49
        Me._Sublukasjon_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_6, True)
        Me._Sublukasjon_6.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_6, OPUS.UI.General.FieldType.Numeric)
        Me._Sublukasjon_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_6, CType(6, Short))
        Me._Sublukasjon_6.Location = New System.Drawing.Point(8, 88)
        Me._Sublukasjon_6.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_6, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_6, 0)
        Me._Sublukasjon_6.Name = "_Sublukasjon_6"
        Me._Sublukasjon_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_6.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_6.TabIndex = 43
        Me._Lukasjon_11.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_11, True)
        Me._Lukasjon_11.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_11, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_11, CType(11, Short))
        Me._Lukasjon_11.Location = New System.Drawing.Point(128, 64)
        Me._Lukasjon_11.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_11, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_11, 0)
        Me._Lukasjon_11.Name = "_Lukasjon_11"
        Me._Lukasjon_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_11.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_11.TabIndex = 72
        Me._Lukasjon_10.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_10, True)
        Me._Lukasjon_10.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_10, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_10, CType(10, Short))
        Me._Lukasjon_10.Location = New System.Drawing.Point(104, 64)
        Me._Lukasjon_10.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_10, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_10, 0)
        Me._Lukasjon_10.Name = "_Lukasjon_10"
        Me._Lukasjon_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_10.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_10.TabIndex = 66
        Me._Lukasjon_9.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_9, True)
        Me._Lukasjon_9.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_9, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_9, CType(9, Short))
        Me._Lukasjon_9.Location = New System.Drawing.Point(80, 64)
        Me._Lukasjon_9.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_9, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_9, 0)
        Me._Lukasjon_9.Name = "_Lukasjon_9"
        Me._Lukasjon_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_9.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_9.TabIndex = 60
        Me._Lukasjon_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_8, True)
        Me._Lukasjon_8.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_8, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_8, CType(8, Short))
        Me._Lukasjon_8.Location = New System.Drawing.Point(56, 64)
        Me._Lukasjon_8.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_8, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_8, 0)
        Me._Lukasjon_8.Name = "_Lukasjon_8"
        Me._Lukasjon_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_8.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_8.TabIndex = 54
        Me._Lukasjon_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_7, True)
        Me._Lukasjon_7.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_7, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_7, CType(7, Short))
        Me._Lukasjon_7.Location = New System.Drawing.Point(32, 64)
        Me._Lukasjon_7.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_7, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_7, 0)
        Me._Lukasjon_7.Name = "_Lukasjon_7"
        Me._Lukasjon_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_7.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_7.TabIndex = 48
        Me._Lukasjon_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_6, True)
        Me._Lukasjon_6.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_6, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_6, CType(6, Short))
        Me._Lukasjon_6.Location = New System.Drawing.Point(8, 64)
        Me._Lukasjon_6.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_6, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_6, 0)
        Me._Lukasjon_6.Name = "_Lukasjon_6"
        Me._Lukasjon_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_6.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_6.TabIndex = 42
        Me._Tann_11.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_11, True)
        Me._Tann_11.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_11, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_11, CType(11, Short))
        Me._Tann_11.Location = New System.Drawing.Point(128, 40)
        Me._Tann_11.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_11, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_11, 0)
        Me._Tann_11.Name = "_Tann_11"
        Me._Tann_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_11.Size = New System.Drawing.Size(24, 20)
        Me._Tann_11.TabIndex = 71
        Me._Tann_10.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_10, True)
        Me._Tann_10.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_10, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_10, CType(10, Short))
        Me._Tann_10.Location = New System.Drawing.Point(104, 40)
        Me._Tann_10.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_10, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_10, 0)
        Me._Tann_10.Name = "_Tann_10"
        Me._Tann_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_10.Size = New System.Drawing.Size(24, 20)
        Me._Tann_10.TabIndex = 65
        Me._Tann_9.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_9, True)
        Me._Tann_9.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_9, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_9, CType(9, Short))
        Me._Tann_9.Location = New System.Drawing.Point(80, 40)
        Me._Tann_9.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_9, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_9, 0)
        Me._Tann_9.Name = "_Tann_9"
        Me._Tann_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_9.Size = New System.Drawing.Size(24, 20)
        Me._Tann_9.TabIndex = 59
        Me._Tann_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_8, True)
        Me._Tann_8.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_8, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_8, CType(8, Short))
        Me._Tann_8.Location = New System.Drawing.Point(56, 40)
        Me._Tann_8.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_8, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_8, 0)
        Me._Tann_8.Name = "_Tann_8"
        Me._Tann_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_8.Size = New System.Drawing.Size(24, 20)
        Me._Tann_8.TabIndex = 53
        Me._Tann_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_7, True)
        Me._Tann_7.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_7, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_7, CType(7, Short))
        Me._Tann_7.Location = New System.Drawing.Point(32, 40)
        Me._Tann_7.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_7, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_7, 0)
        Me._Tann_7.Name = "_Tann_7"
        Me._Tann_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_7.Size = New System.Drawing.Size(24, 20)
        Me._Tann_7.TabIndex = 47
        Me._Tann_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_6, True)
        Me._Tann_6.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_6, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_6, CType(6, Short))
        Me._Tann_6.Location = New System.Drawing.Point(8, 40)
        Me._Tann_6.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_6, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_6, 0)
        Me._Tann_6.Name = "_Tann_6"
        Me._Tann_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_6.Size = New System.Drawing.Size(24, 20)
        Me._Tann_6.TabIndex = 41
        Me.cboDato1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato1.Checked = False
        Me.cboDato1.Location = New System.Drawing.Point(8, 16)
        Me.cboDato1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato1.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.cboDato1.Name = "cboDato1"
        Me.cboDato1.ShowCheckBox = True
        Me.cboDato1.Size = New System.Drawing.Size(100, 20)
        Me.cboDato1.TabIndex = 40
        Me._txtRontgen_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_1, True)
        Me._txtRontgen_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtRontgen_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me._txtRontgen_1, OPUS.UI.General.FieldType.Numeric)
        Me._txtRontgen_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtRontgen_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRontgen.SetIndex(Me._txtRontgen_1, CType(1, Short))
        Me._txtRontgen_1.Location = New System.Drawing.Point(264, 180)
        Me._txtRontgen_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtRontgen_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtRontgen_1, 0)
        Me._txtRontgen_1.Multiline = True
        Me._txtRontgen_1.Name = "_txtRontgen_1"
        Me._txtRontgen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRontgen_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._txtRontgen_1.Size = New System.Drawing.Size(145, 41)
        Me._txtRontgen_1.TabIndex = 77
        Me._Frame_0.Controls.Add(Me._Tann_0)
        Me._Frame_0.Controls.Add(Me._Tann_1)
        Me._Frame_0.Controls.Add(Me._Tann_2)
        Me._Frame_0.Controls.Add(Me._Tann_3)
        Me._Frame_0.Controls.Add(Me._Tann_4)
        Me._Frame_0.Controls.Add(Me._Tann_5)
        Me._Frame_0.Controls.Add(Me._Lukasjon_0)
        Me._Frame_0.Controls.Add(Me._Lukasjon_1)
        Me._Frame_0.Controls.Add(Me._Lukasjon_2)
        Me._Frame_0.Controls.Add(Me._Lukasjon_3)
        Me._Frame_0.Controls.Add(Me._Lukasjon_4)
        Me._Frame_0.Controls.Add(Me._Lukasjon_5)
        Me._Frame_0.Controls.Add(Me._Sublukasjon_0)
        Me._Frame_0.Controls.Add(Me._Sublukasjon_1)
        Me._Frame_0.Controls.Add(Me._Sublukasjon_2)
        Me._Frame_0.Controls.Add(Me._Sublukasjon_3)
        Me._Frame_0.Controls.Add(Me._Sublukasjon_4)
        Me._Frame_0.Controls.Add(Me._Sublukasjon_5)
        Me._Frame_0.Controls.Add(Me._Perkusjon_0)
        Me._Frame_0.Controls.Add(Me._Perkusjon_1)
        Me._Frame_0.Controls.Add(Me._Perkusjon_2)
        Me._Frame_0.Controls.Add(Me._Perkusjon_3)
        Me._Frame_0.Controls.Add(Me._Perkusjon_4)
        Me._Frame_0.Controls.Add(Me._Perkusjon_5)
        Me._Frame_0.Controls.Add(Me._Farge_0)
        Me._Frame_0.Controls.Add(Me._Farge_1)
        Me._Frame_0.Controls.Add(Me._Farge_2)
        Me._Frame_0.Controls.Add(Me._Farge_3)
        Me._Frame_0.Controls.Add(Me._Farge_4)
        Me._Frame_0.Controls.Add(Me._Farge_5)
        Me._Frame_0.Controls.Add(Me._Sensibilitet_0)
        Me._Frame_0.Controls.Add(Me._Sensibilitet_1)
        Me._Frame_0.Controls.Add(Me._Sensibilitet_2)
        Me._Frame_0.Controls.Add(Me._Sensibilitet_3)
        Me._Frame_0.Controls.Add(Me._Sensibilitet_4)
        Me._Frame_0.Controls.Add(Me._Sensibilitet_5)
        Me._Frame_0.Controls.Add(Me.cboDato0)
        Me._Frame_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame.SetIndex(Me._Frame_0, CType(0, Short))
        Me._Frame_0.Location = New System.Drawing.Point(104, -4)
        Me._Frame_0.Name = "_Frame_0"
        Me._Frame_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame_0.Size = New System.Drawing.Size(153, 233)
        Me._Frame_0.TabIndex = 0
        Me._Frame_0.TabStop = False
        Me._Tann_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_0, True)
        Me._Tann_0.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_0, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_0, CType(0, Short))
        Me._Tann_0.Location = New System.Drawing.Point(8, 40)
        Me._Tann_0.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_0, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_0, 0)
        Me._Tann_0.Name = "_Tann_0"
        Me._Tann_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_0.Size = New System.Drawing.Size(24, 20)
        Me._Tann_0.TabIndex = 2
        Me._Tann_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_1, True)
        Me._Tann_1.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_1, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_1, CType(1, Short))
        Me._Tann_1.Location = New System.Drawing.Point(32, 40)
        Me._Tann_1.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_1, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_1, 0)
        Me._Tann_1.Name = "_Tann_1"
        Me._Tann_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_1.Size = New System.Drawing.Size(24, 20)
        Me._Tann_1.TabIndex = 8
        Me._Tann_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_2, True)
        Me._Tann_2.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_2, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_2, CType(2, Short))
        Me._Tann_2.Location = New System.Drawing.Point(56, 40)
        Me._Tann_2.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_2, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_2, 0)
        Me._Tann_2.Name = "_Tann_2"
        Me._Tann_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_2.Size = New System.Drawing.Size(24, 20)
        Me._Tann_2.TabIndex = 14
        Me._Tann_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_3, True)
        Me._Tann_3.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_3, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_3, CType(3, Short))
        Me._Tann_3.Location = New System.Drawing.Point(80, 40)
        Me._Tann_3.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_3, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_3, 0)
        Me._Tann_3.Name = "_Tann_3"
        Me._Tann_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_3.Size = New System.Drawing.Size(24, 20)
        Me._Tann_3.TabIndex = 20
        Me._Tann_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_4, True)
        Me._Tann_4.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_4, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_4, CType(4, Short))
        Me._Tann_4.Location = New System.Drawing.Point(104, 40)
        Me._Tann_4.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_4, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_4, 0)
        Me._Tann_4.Name = "_Tann_4"
        Me._Tann_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_4.Size = New System.Drawing.Size(24, 20)
        Me._Tann_4.TabIndex = 26
        Me._Tann_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_5, True)
        Me._Tann_5.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_5, OPUS.UI.General.FieldType.Numeric)
        Me._Tann_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_5, CType(5, Short))
        Me._Tann_5.Location = New System.Drawing.Point(128, 40)
        Me._Tann_5.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_5, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_5, 0)
        Me._Tann_5.Name = "_Tann_5"
        Me._Tann_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_5.Size = New System.Drawing.Size(24, 20)
        Me._Tann_5.TabIndex = 32
        Me._Lukasjon_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_0, True)
        Me._Lukasjon_0.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_0, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_0, CType(0, Short))
        Me._Lukasjon_0.Location = New System.Drawing.Point(8, 64)
        Me._Lukasjon_0.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_0, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_0, 0)
        Me._Lukasjon_0.Name = "_Lukasjon_0"
        Me._Lukasjon_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_0.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_0.TabIndex = 3
        Me._Lukasjon_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_1, True)
        Me._Lukasjon_1.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_1, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_1, CType(1, Short))
        Me._Lukasjon_1.Location = New System.Drawing.Point(32, 64)
        Me._Lukasjon_1.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_1, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_1, 0)
        Me._Lukasjon_1.Name = "_Lukasjon_1"
        Me._Lukasjon_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_1.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_1.TabIndex = 9
        Me._Lukasjon_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_2, True)
        Me._Lukasjon_2.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_2, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_2, CType(2, Short))
        Me._Lukasjon_2.Location = New System.Drawing.Point(56, 64)
        Me._Lukasjon_2.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_2, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_2, 0)
        Me._Lukasjon_2.Name = "_Lukasjon_2"
        Me._Lukasjon_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_2.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_2.TabIndex = 15
        Me._Lukasjon_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_3, True)
        Me._Lukasjon_3.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_3, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_3, CType(3, Short))
        Me._Lukasjon_3.Location = New System.Drawing.Point(80, 64)
        Me._Lukasjon_3.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_3, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_3, 0)
        Me._Lukasjon_3.Name = "_Lukasjon_3"
        Me._Lukasjon_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_3.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_3.TabIndex = 21
        Me._Lukasjon_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_4, True)
        Me._Lukasjon_4.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_4, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_4, CType(4, Short))
        Me._Lukasjon_4.Location = New System.Drawing.Point(104, 64)
        Me._Lukasjon_4.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_4, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_4, 0)
        Me._Lukasjon_4.Name = "_Lukasjon_4"
        Me._Lukasjon_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_4.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_4.TabIndex = 27
        Me._Lukasjon_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_5, True)
        Me._Lukasjon_5.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_5, OPUS.UI.General.FieldType.Numeric)
        Me._Lukasjon_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_5, CType(5, Short))
        Me._Lukasjon_5.Location = New System.Drawing.Point(128, 64)
        Me._Lukasjon_5.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_5, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_5, 0)
        Me._Lukasjon_5.Name = "_Lukasjon_5"
        Me._Lukasjon_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_5.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_5.TabIndex = 33
        Me._Sublukasjon_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_0, True)
        Me._Sublukasjon_0.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_0, OPUS.UI.General.FieldType.Numeric)
        Me._Sublukasjon_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_0, CType(0, Short))
        Me._Sublukasjon_0.Location = New System.Drawing.Point(8, 88)
        Me._Sublukasjon_0.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_0, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_0, 0)
        Me._Sublukasjon_0.Name = "_Sublukasjon_0"
        Me._Sublukasjon_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_0.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_0.TabIndex = 4
        Me._Sublukasjon_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_1, True)
        Me._Sublukasjon_1.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_1, OPUS.UI.General.FieldType.Numeric)
        Me._Sublukasjon_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_1, CType(1, Short))
        Me._Sublukasjon_1.Location = New System.Drawing.Point(32, 88)
        Me._Sublukasjon_1.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_1, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_1, 0)
        Me._Sublukasjon_1.Name = "_Sublukasjon_1"
        Me._Sublukasjon_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_1.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_1.TabIndex = 10
        Me._Sublukasjon_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_2, True)
        Me._Sublukasjon_2.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_2, OPUS.UI.General.FieldType.Numeric)
        Me._Sublukasjon_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_2, CType(2, Short))
        Me._Sublukasjon_2.Location = New System.Drawing.Point(56, 88)
        Me._Sublukasjon_2.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_2, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_2, 0)
        Me._Sublukasjon_2.Name = "_Sublukasjon_2"
        Me._Sublukasjon_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_2.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_2.TabIndex = 16
        Me._Sublukasjon_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_3, True)
        Me._Sublukasjon_3.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_3, OPUS.UI.General.FieldType.Numeric)
        Me._Sublukasjon_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_3, CType(3, Short))
        Me._Sublukasjon_3.Location = New System.Drawing.Point(80, 88)
        Me._Sublukasjon_3.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_3, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_3, 0)
        Me._Sublukasjon_3.Name = "_Sublukasjon_3"
    End Sub
#End Region 
End Class
