Partial Friend Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Me._Frame_4.Location = New System.Drawing.Point(104, 224)
        Me._Frame_4.Name = "_Frame_4"
        Me._Frame_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame_4.Size = New System.Drawing.Size(153, 233)
        Me._Frame_4.TabIndex = 156
        Me._Frame_4.TabStop = False
        Me._Sensibilitet_29.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_29, True)
        Me._Sensibilitet_29.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_29, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sensibilitet_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_29, CType(29, Short))
        Me._Sensibilitet_29.Location = New System.Drawing.Point(128, 160)
        Me._Sensibilitet_29.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_29, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_29, 0)
        Me._Sensibilitet_29.Name = "_Sensibilitet_29"
        Me._Sensibilitet_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_29.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_29.TabIndex = 193
        Me._Sensibilitet_28.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_28, True)
        Me._Sensibilitet_28.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_28, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sensibilitet_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_28, CType(28, Short))
        Me._Sensibilitet_28.Location = New System.Drawing.Point(104, 160)
        Me._Sensibilitet_28.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_28, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_28, 0)
        Me._Sensibilitet_28.Name = "_Sensibilitet_28"
        Me._Sensibilitet_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_28.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_28.TabIndex = 187
        Me._Sensibilitet_27.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_27, True)
        Me._Sensibilitet_27.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_27, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sensibilitet_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_27, CType(27, Short))
        Me._Sensibilitet_27.Location = New System.Drawing.Point(80, 160)
        Me._Sensibilitet_27.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_27, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_27, 0)
        Me._Sensibilitet_27.Name = "_Sensibilitet_27"
        Me._Sensibilitet_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_27.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_27.TabIndex = 181
        Me._Sensibilitet_26.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_26, True)
        Me._Sensibilitet_26.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_26, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sensibilitet_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_26, CType(26, Short))
        Me._Sensibilitet_26.Location = New System.Drawing.Point(56, 160)
        Me._Sensibilitet_26.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_26, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_26, 0)
        Me._Sensibilitet_26.Name = "_Sensibilitet_26"
        Me._Sensibilitet_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_26.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_26.TabIndex = 175
        Me._Sensibilitet_25.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_25, True)
        Me._Sensibilitet_25.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_25, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sensibilitet_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_25, CType(25, Short))
        Me._Sensibilitet_25.Location = New System.Drawing.Point(32, 160)
        Me._Sensibilitet_25.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_25, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_25, 0)
        Me._Sensibilitet_25.Name = "_Sensibilitet_25"
        Me._Sensibilitet_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_25.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_25.TabIndex = 169
        Me._Sensibilitet_24.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_24, True)
        Me._Sensibilitet_24.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_24, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sensibilitet_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_24, CType(24, Short))
        Me._Sensibilitet_24.Location = New System.Drawing.Point(8, 160)
        Me._Sensibilitet_24.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_24, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_24, 0)
        Me._Sensibilitet_24.Name = "_Sensibilitet_24"
        Me._Sensibilitet_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_24.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_24.TabIndex = 163
        Me._Farge_29.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_29, True)
        Me._Farge_29.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_29, OPUS.UI.General.FieldType.NUMERIC)
        Me._Farge_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_29, CType(29, Short))
        Me._Farge_29.Location = New System.Drawing.Point(128, 136)
        Me._Farge_29.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_29, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_29, 0)
        Me._Farge_29.Name = "_Farge_29"
        Me._Farge_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_29.Size = New System.Drawing.Size(24, 20)
        Me._Farge_29.TabIndex = 192
        Me._Farge_28.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_28, True)
        Me._Farge_28.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_28, OPUS.UI.General.FieldType.NUMERIC)
        Me._Farge_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_28, CType(28, Short))
        Me._Farge_28.Location = New System.Drawing.Point(104, 136)
        Me._Farge_28.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_28, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_28, 0)
        Me._Farge_28.Name = "_Farge_28"
        Me._Farge_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_28.Size = New System.Drawing.Size(24, 20)
        Me._Farge_28.TabIndex = 186
        Me._Farge_27.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_27, True)
        Me._Farge_27.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_27, OPUS.UI.General.FieldType.NUMERIC)
        Me._Farge_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_27, CType(27, Short))
        Me._Farge_27.Location = New System.Drawing.Point(80, 136)
        Me._Farge_27.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_27, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_27, 0)
        Me._Farge_27.Name = "_Farge_27"
        Me._Farge_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_27.Size = New System.Drawing.Size(24, 20)
        Me._Farge_27.TabIndex = 180
        Me._Farge_26.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_26, True)
        Me._Farge_26.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_26, OPUS.UI.General.FieldType.NUMERIC)
        Me._Farge_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_26, CType(26, Short))
        Me._Farge_26.Location = New System.Drawing.Point(56, 136)
        Me._Farge_26.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_26, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_26, 0)
        Me._Farge_26.Name = "_Farge_26"
        Me._Farge_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_26.Size = New System.Drawing.Size(24, 20)
        Me._Farge_26.TabIndex = 174
        Me._Farge_25.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_25, True)
        Me._Farge_25.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_25, OPUS.UI.General.FieldType.NUMERIC)
        Me._Farge_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_25, CType(25, Short))
        Me._Farge_25.Location = New System.Drawing.Point(32, 136)
        Me._Farge_25.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_25, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_25, 0)
        Me._Farge_25.Name = "_Farge_25"
        Me._Farge_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_25.Size = New System.Drawing.Size(24, 20)
        Me._Farge_25.TabIndex = 168
        Me._Farge_24.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_24, True)
        Me._Farge_24.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_24, OPUS.UI.General.FieldType.NUMERIC)
        Me._Farge_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_24, CType(24, Short))
        Me._Farge_24.Location = New System.Drawing.Point(8, 136)
        Me._Farge_24.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_24, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_24, 0)
        Me._Farge_24.Name = "_Farge_24"
        Me._Farge_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_24.Size = New System.Drawing.Size(24, 20)
        Me._Farge_24.TabIndex = 162
        Me._Perkusjon_29.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_29, True)
        Me._Perkusjon_29.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_29, OPUS.UI.General.FieldType.NUMERIC)
        Me._Perkusjon_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_29, CType(29, Short))
        Me._Perkusjon_29.Location = New System.Drawing.Point(128, 112)
        Me._Perkusjon_29.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_29, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_29, 0)
        Me._Perkusjon_29.Name = "_Perkusjon_29"
        Me._Perkusjon_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_29.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_29.TabIndex = 191
        Me._Perkusjon_28.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_28, True)
        Me._Perkusjon_28.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_28, OPUS.UI.General.FieldType.NUMERIC)
        Me._Perkusjon_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_28, CType(28, Short))
        Me._Perkusjon_28.Location = New System.Drawing.Point(104, 112)
        Me._Perkusjon_28.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_28, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_28, 0)
        Me._Perkusjon_28.Name = "_Perkusjon_28"
        Me._Perkusjon_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_28.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_28.TabIndex = 185
        Me._Perkusjon_27.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_27, True)
        Me._Perkusjon_27.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_27, OPUS.UI.General.FieldType.NUMERIC)
        Me._Perkusjon_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_27, CType(27, Short))
        Me._Perkusjon_27.Location = New System.Drawing.Point(80, 112)
        Me._Perkusjon_27.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_27, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_27, 0)
        Me._Perkusjon_27.Name = "_Perkusjon_27"
        Me._Perkusjon_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_27.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_27.TabIndex = 179
        Me._Perkusjon_26.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_26, True)
        Me._Perkusjon_26.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_26, OPUS.UI.General.FieldType.NUMERIC)
        Me._Perkusjon_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_26, CType(26, Short))
        Me._Perkusjon_26.Location = New System.Drawing.Point(56, 112)
        Me._Perkusjon_26.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_26, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_26, 0)
        Me._Perkusjon_26.Name = "_Perkusjon_26"
        Me._Perkusjon_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_26.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_26.TabIndex = 173
        Me._Perkusjon_25.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_25, True)
        Me._Perkusjon_25.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_25, OPUS.UI.General.FieldType.NUMERIC)
        Me._Perkusjon_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_25, CType(25, Short))
        Me._Perkusjon_25.Location = New System.Drawing.Point(32, 112)
        Me._Perkusjon_25.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_25, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_25, 0)
        Me._Perkusjon_25.Name = "_Perkusjon_25"
        Me._Perkusjon_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_25.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_25.TabIndex = 167
        Me._Perkusjon_24.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_24, True)
        Me._Perkusjon_24.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_24, OPUS.UI.General.FieldType.NUMERIC)
        Me._Perkusjon_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_24, CType(24, Short))
        Me._Perkusjon_24.Location = New System.Drawing.Point(8, 112)
        Me._Perkusjon_24.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_24, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_24, 0)
        Me._Perkusjon_24.Name = "_Perkusjon_24"
        Me._Perkusjon_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_24.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_24.TabIndex = 161
        Me._Sublukasjon_29.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_29, True)
        Me._Sublukasjon_29.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_29, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sublukasjon_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_29, CType(29, Short))
        Me._Sublukasjon_29.Location = New System.Drawing.Point(128, 88)
        Me._Sublukasjon_29.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_29, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_29, 0)
        Me._Sublukasjon_29.Name = "_Sublukasjon_29"
        Me._Sublukasjon_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_29.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_29.TabIndex = 190
        Me._Sublukasjon_28.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_28, True)
        Me._Sublukasjon_28.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_28, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sublukasjon_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_28, CType(28, Short))
        Me._Sublukasjon_28.Location = New System.Drawing.Point(104, 88)
        Me._Sublukasjon_28.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_28, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_28, 0)
        Me._Sublukasjon_28.Name = "_Sublukasjon_28"
        Me._Sublukasjon_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_28.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_28.TabIndex = 184
        Me._Sublukasjon_27.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_27, True)
        Me._Sublukasjon_27.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_27, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sublukasjon_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_27, CType(27, Short))
        Me._Sublukasjon_27.Location = New System.Drawing.Point(80, 88)
        Me._Sublukasjon_27.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_27, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_27, 0)
        Me._Sublukasjon_27.Name = "_Sublukasjon_27"
        Me._Sublukasjon_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_27.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_27.TabIndex = 178
        Me._Sublukasjon_26.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_26, True)
        Me._Sublukasjon_26.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_26, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sublukasjon_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_26, CType(26, Short))
        Me._Sublukasjon_26.Location = New System.Drawing.Point(56, 88)
        Me._Sublukasjon_26.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_26, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_26, 0)
        Me._Sublukasjon_26.Name = "_Sublukasjon_26"
        Me._Sublukasjon_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_26.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_26.TabIndex = 172
        Me._Sublukasjon_25.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_25, True)
        Me._Sublukasjon_25.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_25, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sublukasjon_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_25, CType(25, Short))
        Me._Sublukasjon_25.Location = New System.Drawing.Point(32, 88)
        Me._Sublukasjon_25.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_25, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_25, 0)
        Me._Sublukasjon_25.Name = "_Sublukasjon_25"
        Me._Sublukasjon_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_25.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_25.TabIndex = 166
        Me._Sublukasjon_24.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_24, True)
        Me._Sublukasjon_24.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_24, OPUS.UI.General.FieldType.NUMERIC)
        Me._Sublukasjon_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_24, CType(24, Short))
        Me._Sublukasjon_24.Location = New System.Drawing.Point(8, 88)
        Me._Sublukasjon_24.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_24, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_24, 0)
        Me._Sublukasjon_24.Name = "_Sublukasjon_24"
        Me._Sublukasjon_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_24.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_24.TabIndex = 160
        Me._Lukasjon_29.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_29, True)
        Me._Lukasjon_29.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_29, OPUS.UI.General.FieldType.NUMERIC)
        Me._Lukasjon_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_29, CType(29, Short))
        Me._Lukasjon_29.Location = New System.Drawing.Point(128, 64)
        Me._Lukasjon_29.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_29, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_29, 0)
        Me._Lukasjon_29.Name = "_Lukasjon_29"
        Me._Lukasjon_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_29.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_29.TabIndex = 189
        Me._Lukasjon_28.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_28, True)
        Me._Lukasjon_28.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_28, OPUS.UI.General.FieldType.NUMERIC)
        Me._Lukasjon_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_28, CType(28, Short))
        Me._Lukasjon_28.Location = New System.Drawing.Point(104, 64)
        Me._Lukasjon_28.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_28, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_28, 0)
        Me._Lukasjon_28.Name = "_Lukasjon_28"
        Me._Lukasjon_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_28.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_28.TabIndex = 183
        Me._Lukasjon_27.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_27, True)
        Me._Lukasjon_27.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_27, OPUS.UI.General.FieldType.NUMERIC)
        Me._Lukasjon_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_27, CType(27, Short))
        Me._Lukasjon_27.Location = New System.Drawing.Point(80, 64)
        Me._Lukasjon_27.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_27, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_27, 0)
        Me._Lukasjon_27.Name = "_Lukasjon_27"
        Me._Lukasjon_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_27.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_27.TabIndex = 177
        Me._Lukasjon_26.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_26, True)
        Me._Lukasjon_26.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_26, OPUS.UI.General.FieldType.NUMERIC)
        Me._Lukasjon_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_26, CType(26, Short))
        Me._Lukasjon_26.Location = New System.Drawing.Point(56, 64)
        Me._Lukasjon_26.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_26, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_26, 0)
        Me._Lukasjon_26.Name = "_Lukasjon_26"
        Me._Lukasjon_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_26.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_26.TabIndex = 171
        Me._Lukasjon_25.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_25, True)
        Me._Lukasjon_25.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_25, OPUS.UI.General.FieldType.NUMERIC)
        Me._Lukasjon_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_25, CType(25, Short))
        Me._Lukasjon_25.Location = New System.Drawing.Point(32, 64)
        Me._Lukasjon_25.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_25, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_25, 0)
        Me._Lukasjon_25.Name = "_Lukasjon_25"
        Me._Lukasjon_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_25.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_25.TabIndex = 165
        Me._Lukasjon_24.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_24, True)
        Me._Lukasjon_24.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_24, OPUS.UI.General.FieldType.NUMERIC)
        Me._Lukasjon_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_24, CType(24, Short))
        Me._Lukasjon_24.Location = New System.Drawing.Point(8, 64)
        Me._Lukasjon_24.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_24, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_24, 0)
        Me._Lukasjon_24.Name = "_Lukasjon_24"
        Me._Lukasjon_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_24.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_24.TabIndex = 159
        Me._Tann_29.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_29, True)
        Me._Tann_29.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_29, OPUS.UI.General.FieldType.NUMERIC)
        Me._Tann_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_29, CType(29, Short))
        Me._Tann_29.Location = New System.Drawing.Point(128, 40)
        Me._Tann_29.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_29, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_29, 0)
        Me._Tann_29.Name = "_Tann_29"
        Me._Tann_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_29.Size = New System.Drawing.Size(24, 20)
        Me._Tann_29.TabIndex = 188
        Me._Tann_28.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_28, True)
        Me._Tann_28.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_28, OPUS.UI.General.FieldType.NUMERIC)
        Me._Tann_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_28, CType(28, Short))
        Me._Tann_28.Location = New System.Drawing.Point(104, 40)
        Me._Tann_28.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_28, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_28, 0)
        Me._Tann_28.Name = "_Tann_28"
        Me._Tann_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_28.Size = New System.Drawing.Size(24, 20)
        Me._Tann_28.TabIndex = 182
        Me._Tann_27.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_27, True)
        Me._Tann_27.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_27, OPUS.UI.General.FieldType.NUMERIC)
        Me._Tann_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_27, CType(27, Short))
        Me._Tann_27.Location = New System.Drawing.Point(80, 40)
        Me._Tann_27.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_27, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_27, 0)
        Me._Tann_27.Name = "_Tann_27"
        Me._Tann_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_27.Size = New System.Drawing.Size(24, 20)
        Me._Tann_27.TabIndex = 176
        Me._Tann_26.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_26, True)
        Me._Tann_26.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_26, OPUS.UI.General.FieldType.NUMERIC)
        Me._Tann_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_26, CType(26, Short))
        Me._Tann_26.Location = New System.Drawing.Point(56, 40)
        Me._Tann_26.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_26, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_26, 0)
        Me._Tann_26.Name = "_Tann_26"
        Me._Tann_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_26.Size = New System.Drawing.Size(24, 20)
        Me._Tann_26.TabIndex = 170
        Me._Tann_25.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_25, True)
        Me._Tann_25.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_25, OPUS.UI.General.FieldType.NUMERIC)
        Me._Tann_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_25, CType(25, Short))
        Me._Tann_25.Location = New System.Drawing.Point(32, 40)
        Me._Tann_25.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._Tann_25, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_25, 0)
        Me._Tann_25.Name = "_Tann_25"
        Me._Tann_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_25.Size = New System.Drawing.Size(24, 20)
        Me._Tann_25.TabIndex = 164
        Me._Tann_24.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_24, True)
        Me._Tann_24.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_24, OPUS.UI.General.FieldType.NUMERIC)
	End Sub
#End Region 
End Class
