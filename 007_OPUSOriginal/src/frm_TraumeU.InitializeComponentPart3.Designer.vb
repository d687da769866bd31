Partial Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
		Me.ErrorProvider.SetMaxSize(_Farge_38, 0)
		Me.ErrorProvider.SetMinSize(_Farge_38, 0)
		Me._Farge_38.Name = "_Farge_38"
		Me._Farge_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_38.Size = New System.Drawing.Size(24, 20)
		Me._Farge_38.TabIndex = 252
		Me._Farge_37.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Farge_37, True)
		Me._Farge_37.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_37.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Farge_37, OPUS.UI.General.FieldType.Integer)
		Me._Farge_37.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_37.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(_Farge_37, CType(37, Short))
		Me._Farge_37.Location = New System.Drawing.Point(32, 136)
		Me._Farge_37.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Farge_37, 0)
		Me.ErrorProvider.SetMinSize(_Farge_37, 0)
		Me._Farge_37.Name = "_Farge_37"
		Me._Farge_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_37.Size = New System.Drawing.Size(24, 20)
		Me._Farge_37.TabIndex = 246
		Me._Farge_36.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Farge_36, True)
		Me._Farge_36.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_36.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Farge_36, OPUS.UI.General.FieldType.Integer)
		Me._Farge_36.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_36.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(_Farge_36, CType(36, Short))
		Me._Farge_36.Location = New System.Drawing.Point(8, 136)
		Me._Farge_36.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Farge_36, 0)
		Me.ErrorProvider.SetMinSize(_Farge_36, 0)
		Me._Farge_36.Name = "_Farge_36"
		Me._Farge_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_36.Size = New System.Drawing.Size(24, 20)
		Me._Farge_36.TabIndex = 240
		Me._Perkusjon_41.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Perkusjon_41, True)
		Me._Perkusjon_41.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_41.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Perkusjon_41, OPUS.UI.General.FieldType.Integer)
		Me._Perkusjon_41.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_41.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(_Perkusjon_41, CType(41, Short))
		Me._Perkusjon_41.Location = New System.Drawing.Point(128, 112)
		Me._Perkusjon_41.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Perkusjon_41, 0)
		Me.ErrorProvider.SetMinSize(_Perkusjon_41, 0)
		Me._Perkusjon_41.Name = "_Perkusjon_41"
		Me._Perkusjon_41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_41.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_41.TabIndex = 269
		Me._Perkusjon_40.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Perkusjon_40, True)
		Me._Perkusjon_40.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_40.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Perkusjon_40, OPUS.UI.General.FieldType.Integer)
		Me._Perkusjon_40.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_40.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(_Perkusjon_40, CType(40, Short))
		Me._Perkusjon_40.Location = New System.Drawing.Point(104, 112)
		Me._Perkusjon_40.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Perkusjon_40, 0)
		Me.ErrorProvider.SetMinSize(_Perkusjon_40, 0)
		Me._Perkusjon_40.Name = "_Perkusjon_40"
		Me._Perkusjon_40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_40.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_40.TabIndex = 263
		Me._Perkusjon_39.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Perkusjon_39, True)
		Me._Perkusjon_39.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_39.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Perkusjon_39, OPUS.UI.General.FieldType.Integer)
		Me._Perkusjon_39.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_39.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(_Perkusjon_39, CType(39, Short))
		Me._Perkusjon_39.Location = New System.Drawing.Point(80, 112)
		Me._Perkusjon_39.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Perkusjon_39, 0)
		Me.ErrorProvider.SetMinSize(_Perkusjon_39, 0)
		Me._Perkusjon_39.Name = "_Perkusjon_39"
		Me._Perkusjon_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_39.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_39.TabIndex = 257
		Me._Perkusjon_38.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Perkusjon_38, True)
		Me._Perkusjon_38.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_38.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Perkusjon_38, OPUS.UI.General.FieldType.Integer)
		Me._Perkusjon_38.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_38.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(_Perkusjon_38, CType(38, Short))
		Me._Perkusjon_38.Location = New System.Drawing.Point(56, 112)
		Me._Perkusjon_38.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Perkusjon_38, 0)
		Me.ErrorProvider.SetMinSize(_Perkusjon_38, 0)
		Me._Perkusjon_38.Name = "_Perkusjon_38"
		Me._Perkusjon_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_38.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_38.TabIndex = 251
		Me._Perkusjon_37.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Perkusjon_37, True)
		Me._Perkusjon_37.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_37.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Perkusjon_37, OPUS.UI.General.FieldType.Integer)
		Me._Perkusjon_37.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_37.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(_Perkusjon_37, CType(37, Short))
		Me._Perkusjon_37.Location = New System.Drawing.Point(32, 112)
		Me._Perkusjon_37.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Perkusjon_37, 0)
		Me.ErrorProvider.SetMinSize(_Perkusjon_37, 0)
		Me._Perkusjon_37.Name = "_Perkusjon_37"
		Me._Perkusjon_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_37.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_37.TabIndex = 245
		Me._Perkusjon_36.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Perkusjon_36, True)
		Me._Perkusjon_36.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_36.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Perkusjon_36, OPUS.UI.General.FieldType.Integer)
		Me._Perkusjon_36.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_36.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(_Perkusjon_36, CType(36, Short))
		Me._Perkusjon_36.Location = New System.Drawing.Point(8, 112)
		Me._Perkusjon_36.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Perkusjon_36, 0)
		Me.ErrorProvider.SetMinSize(_Perkusjon_36, 0)
		Me._Perkusjon_36.Name = "_Perkusjon_36"
		Me._Perkusjon_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_36.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_36.TabIndex = 239
		Me._Sublukasjon_41.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sublukasjon_41, True)
		Me._Sublukasjon_41.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_41.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sublukasjon_41, OPUS.UI.General.FieldType.Integer)
		Me._Sublukasjon_41.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_41.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(_Sublukasjon_41, CType(41, Short))
		Me._Sublukasjon_41.Location = New System.Drawing.Point(128, 88)
		Me._Sublukasjon_41.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Sublukasjon_41, 0)
		Me.ErrorProvider.SetMinSize(_Sublukasjon_41, 0)
		Me._Sublukasjon_41.Name = "_Sublukasjon_41"
		Me._Sublukasjon_41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_41.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_41.TabIndex = 268
		Me._Sublukasjon_40.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sublukasjon_40, True)
		Me._Sublukasjon_40.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_40.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sublukasjon_40, OPUS.UI.General.FieldType.Integer)
		Me._Sublukasjon_40.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_40.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(_Sublukasjon_40, CType(40, Short))
		Me._Sublukasjon_40.Location = New System.Drawing.Point(104, 88)
		Me._Sublukasjon_40.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Sublukasjon_40, 0)
		Me.ErrorProvider.SetMinSize(_Sublukasjon_40, 0)
		Me._Sublukasjon_40.Name = "_Sublukasjon_40"
		Me._Sublukasjon_40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_40.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_40.TabIndex = 262
		Me._Sublukasjon_39.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sublukasjon_39, True)
		Me._Sublukasjon_39.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_39.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sublukasjon_39, OPUS.UI.General.FieldType.Integer)
		Me._Sublukasjon_39.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_39.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(_Sublukasjon_39, CType(39, Short))
		Me._Sublukasjon_39.Location = New System.Drawing.Point(80, 88)
		Me._Sublukasjon_39.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Sublukasjon_39, 0)
		Me.ErrorProvider.SetMinSize(_Sublukasjon_39, 0)
		Me._Sublukasjon_39.Name = "_Sublukasjon_39"
		Me._Sublukasjon_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_39.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_39.TabIndex = 256
		Me._Sublukasjon_38.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sublukasjon_38, True)
		Me._Sublukasjon_38.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_38.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sublukasjon_38, OPUS.UI.General.FieldType.Integer)
		Me._Sublukasjon_38.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_38.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(_Sublukasjon_38, CType(38, Short))
		Me._Sublukasjon_38.Location = New System.Drawing.Point(56, 88)
		Me._Sublukasjon_38.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Sublukasjon_38, 0)
		Me.ErrorProvider.SetMinSize(_Sublukasjon_38, 0)
		Me._Sublukasjon_38.Name = "_Sublukasjon_38"
		Me._Sublukasjon_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_38.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_38.TabIndex = 250
		Me._Sublukasjon_37.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sublukasjon_37, True)
		Me._Sublukasjon_37.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_37.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sublukasjon_37, OPUS.UI.General.FieldType.Integer)
		Me._Sublukasjon_37.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_37.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(_Sublukasjon_37, CType(37, Short))
		Me._Sublukasjon_37.Location = New System.Drawing.Point(32, 88)
		Me._Sublukasjon_37.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Sublukasjon_37, 0)
		Me.ErrorProvider.SetMinSize(_Sublukasjon_37, 0)
		Me._Sublukasjon_37.Name = "_Sublukasjon_37"
		Me._Sublukasjon_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_37.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_37.TabIndex = 244
		Me._Sublukasjon_36.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sublukasjon_36, True)
		Me._Sublukasjon_36.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_36.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sublukasjon_36, OPUS.UI.General.FieldType.Integer)
		Me._Sublukasjon_36.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_36.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(_Sublukasjon_36, CType(36, Short))
		Me._Sublukasjon_36.Location = New System.Drawing.Point(8, 88)
		Me._Sublukasjon_36.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Sublukasjon_36, 0)
		Me.ErrorProvider.SetMinSize(_Sublukasjon_36, 0)
		Me._Sublukasjon_36.Name = "_Sublukasjon_36"
		Me._Sublukasjon_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_36.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_36.TabIndex = 238
		Me._Lukasjon_41.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Lukasjon_41, True)
		Me._Lukasjon_41.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_41.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Lukasjon_41, OPUS.UI.General.FieldType.Integer)
		Me._Lukasjon_41.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_41.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(_Lukasjon_41, CType(41, Short))
		Me._Lukasjon_41.Location = New System.Drawing.Point(128, 64)
		Me._Lukasjon_41.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Lukasjon_41, 0)
		Me.ErrorProvider.SetMinSize(_Lukasjon_41, 0)
		Me._Lukasjon_41.Name = "_Lukasjon_41"
		Me._Lukasjon_41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_41.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_41.TabIndex = 267
		Me._Lukasjon_40.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Lukasjon_40, True)
		Me._Lukasjon_40.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_40.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Lukasjon_40, OPUS.UI.General.FieldType.Integer)
		Me._Lukasjon_40.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_40.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(_Lukasjon_40, CType(40, Short))
		Me._Lukasjon_40.Location = New System.Drawing.Point(104, 64)
		Me._Lukasjon_40.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Lukasjon_40, 0)
		Me.ErrorProvider.SetMinSize(_Lukasjon_40, 0)
		Me._Lukasjon_40.Name = "_Lukasjon_40"
		Me._Lukasjon_40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_40.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_40.TabIndex = 261
		Me._Lukasjon_39.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Lukasjon_39, True)
		Me._Lukasjon_39.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_39.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Lukasjon_39, OPUS.UI.General.FieldType.Integer)
		Me._Lukasjon_39.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_39.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(_Lukasjon_39, CType(39, Short))
		Me._Lukasjon_39.Location = New System.Drawing.Point(80, 64)
		Me._Lukasjon_39.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Lukasjon_39, 0)
		Me.ErrorProvider.SetMinSize(_Lukasjon_39, 0)
		Me._Lukasjon_39.Name = "_Lukasjon_39"
		Me._Lukasjon_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_39.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_39.TabIndex = 255
		Me._Lukasjon_38.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Lukasjon_38, True)
		Me._Lukasjon_38.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_38.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Lukasjon_38, OPUS.UI.General.FieldType.Integer)
		Me._Lukasjon_38.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_38.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(_Lukasjon_38, CType(38, Short))
		Me._Lukasjon_38.Location = New System.Drawing.Point(56, 64)
		Me._Lukasjon_38.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Lukasjon_38, 0)
		Me.ErrorProvider.SetMinSize(_Lukasjon_38, 0)
		Me._Lukasjon_38.Name = "_Lukasjon_38"
		Me._Lukasjon_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_38.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_38.TabIndex = 249
		Me._Lukasjon_37.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Lukasjon_37, True)
		Me._Lukasjon_37.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_37.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Lukasjon_37, OPUS.UI.General.FieldType.Integer)
		Me._Lukasjon_37.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_37.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(_Lukasjon_37, CType(37, Short))
		Me._Lukasjon_37.Location = New System.Drawing.Point(32, 64)
		Me._Lukasjon_37.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Lukasjon_37, 0)
		Me.ErrorProvider.SetMinSize(_Lukasjon_37, 0)
		Me._Lukasjon_37.Name = "_Lukasjon_37"
		Me._Lukasjon_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_37.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_37.TabIndex = 243
		Me._Lukasjon_36.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Lukasjon_36, True)
		Me._Lukasjon_36.BackColor = System.Drawing.SystemColors.Window
		Me._Lukasjon_36.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Lukasjon_36, OPUS.UI.General.FieldType.Integer)
		Me._Lukasjon_36.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Lukasjon_36.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Lukasjon.SetIndex(_Lukasjon_36, CType(36, Short))
		Me._Lukasjon_36.Location = New System.Drawing.Point(8, 64)
		Me._Lukasjon_36.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Lukasjon_36, 0)
		Me.ErrorProvider.SetMinSize(_Lukasjon_36, 0)
		Me._Lukasjon_36.Name = "_Lukasjon_36"
		Me._Lukasjon_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Lukasjon_36.Size = New System.Drawing.Size(24, 20)
		Me._Lukasjon_36.TabIndex = 237
		Me._Tann_41.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Tann_41, True)
		Me._Tann_41.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_41.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Tann_41, OPUS.UI.General.FieldType.Integer)
		Me._Tann_41.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_41.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(_Tann_41, CType(41, Short))
		Me._Tann_41.Location = New System.Drawing.Point(128, 40)
		Me._Tann_41.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Tann_41, 0)
		Me.ErrorProvider.SetMinSize(_Tann_41, 0)
		Me._Tann_41.Name = "_Tann_41"
		Me._Tann_41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_41.Size = New System.Drawing.Size(24, 20)
		Me._Tann_41.TabIndex = 266
		Me._Tann_40.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Tann_40, True)
		Me._Tann_40.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_40.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Tann_40, OPUS.UI.General.FieldType.Integer)
		Me._Tann_40.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_40.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(_Tann_40, CType(40, Short))
		Me._Tann_40.Location = New System.Drawing.Point(104, 40)
		Me._Tann_40.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Tann_40, 0)
		Me.ErrorProvider.SetMinSize(_Tann_40, 0)
		Me._Tann_40.Name = "_Tann_40"
		Me._Tann_40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_40.Size = New System.Drawing.Size(24, 20)
		Me._Tann_40.TabIndex = 260
		Me._Tann_39.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Tann_39, True)
		Me._Tann_39.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_39.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Tann_39, OPUS.UI.General.FieldType.Integer)
		Me._Tann_39.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_39.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(_Tann_39, CType(39, Short))
		Me._Tann_39.Location = New System.Drawing.Point(80, 40)
		Me._Tann_39.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Tann_39, 0)
		Me.ErrorProvider.SetMinSize(_Tann_39, 0)
		Me._Tann_39.Name = "_Tann_39"
		Me._Tann_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_39.Size = New System.Drawing.Size(24, 20)
		Me._Tann_39.TabIndex = 254
		Me._Tann_38.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Tann_38, True)
		Me._Tann_38.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_38.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Tann_38, OPUS.UI.General.FieldType.Integer)
		Me._Tann_38.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_38.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(_Tann_38, CType(38, Short))
		Me._Tann_38.Location = New System.Drawing.Point(56, 40)
		Me._Tann_38.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Tann_38, 0)
		Me.ErrorProvider.SetMinSize(_Tann_38, 0)
		Me._Tann_38.Name = "_Tann_38"
		Me._Tann_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_38.Size = New System.Drawing.Size(24, 20)
		Me._Tann_38.TabIndex = 248
		Me._Tann_37.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Tann_37, True)
		Me._Tann_37.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_37.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Tann_37, OPUS.UI.General.FieldType.Integer)
		Me._Tann_37.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_37.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(_Tann_37, CType(37, Short))
		Me._Tann_37.Location = New System.Drawing.Point(32, 40)
		Me._Tann_37.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Tann_37, 0)
		Me.ErrorProvider.SetMinSize(_Tann_37, 0)
		Me._Tann_37.Name = "_Tann_37"
		Me._Tann_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_37.Size = New System.Drawing.Size(24, 20)
		Me._Tann_37.TabIndex = 242
		Me._Tann_36.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Tann_36, True)
		Me._Tann_36.BackColor = System.Drawing.SystemColors.Window
		Me._Tann_36.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Tann_36, OPUS.UI.General.FieldType.Integer)
		Me._Tann_36.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Tann_36.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Tann.SetIndex(_Tann_36, CType(36, Short))
		Me._Tann_36.Location = New System.Drawing.Point(8, 40)
		Me._Tann_36.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Tann_36, 0)
		Me.ErrorProvider.SetMinSize(_Tann_36, 0)
		Me._Tann_36.Name = "_Tann_36"
		Me._Tann_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Tann_36.Size = New System.Drawing.Size(24, 20)
		Me._Tann_36.TabIndex = 236
		Me.cboDato6.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboDato6.Checked = False
		Me.cboDato6.Location = New System.Drawing.Point(8, 16)
		Me.cboDato6.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.cboDato6.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
		Me.cboDato6.Name = "cboDato6"
		Me.cboDato6.ShowCheckBox = True
		Me.cboDato6.Size = New System.Drawing.Size(100, 20)
		Me.cboDato6.TabIndex = 235
		Me._txtRontgen_6.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtRontgen_6, True)
		Me._txtRontgen_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.ErrorProvider.SetFieldType(_txtRontgen_6, OPUS.UI.General.FieldType.Integer)
		Me._txtRontgen_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(_txtRontgen_6, CType(6, Short))
		Me._txtRontgen_6.Location = New System.Drawing.Point(416, 408)
		Me._txtRontgen_6.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtRontgen_6, 0)
		Me.ErrorProvider.SetMinSize(_txtRontgen_6, 0)
		Me._txtRontgen_6.Multiline = True
		Me._txtRontgen_6.Name = "_txtRontgen_6"
		Me._txtRontgen_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtRontgen_6.Size = New System.Drawing.Size(144, 41)
		Me._txtRontgen_6.TabIndex = 272
		Me._Frame_5.Controls.Add(_Sensibilitet_35)
		Me._Frame_5.Controls.Add(_Sensibilitet_34)
		Me._Frame_5.Controls.Add(_Sensibilitet_33)
		Me._Frame_5.Controls.Add(_Sensibilitet_32)
		Me._Frame_5.Controls.Add(_Sensibilitet_31)
		Me._Frame_5.Controls.Add(_Sensibilitet_30)
		Me._Frame_5.Controls.Add(_Farge_35)
		Me._Frame_5.Controls.Add(_Farge_34)
		Me._Frame_5.Controls.Add(_Farge_33)
		Me._Frame_5.Controls.Add(_Farge_32)
		Me._Frame_5.Controls.Add(_Farge_31)
		Me._Frame_5.Controls.Add(_Farge_30)
		Me._Frame_5.Controls.Add(_Perkusjon_35)
		Me._Frame_5.Controls.Add(_Perkusjon_34)
		Me._Frame_5.Controls.Add(_Perkusjon_33)
		Me._Frame_5.Controls.Add(_Perkusjon_32)
		Me._Frame_5.Controls.Add(_Perkusjon_31)
		Me._Frame_5.Controls.Add(_Perkusjon_30)
		Me._Frame_5.Controls.Add(_Sublukasjon_35)
		Me._Frame_5.Controls.Add(_Sublukasjon_34)
		Me._Frame_5.Controls.Add(_Sublukasjon_33)
		Me._Frame_5.Controls.Add(_Sublukasjon_32)
		Me._Frame_5.Controls.Add(_Sublukasjon_31)
		Me._Frame_5.Controls.Add(_Sublukasjon_30)
		Me._Frame_5.Controls.Add(_Lukasjon_35)
		Me._Frame_5.Controls.Add(_Lukasjon_34)
		Me._Frame_5.Controls.Add(_Lukasjon_33)
		Me._Frame_5.Controls.Add(_Lukasjon_32)
		Me._Frame_5.Controls.Add(_Lukasjon_31)
		Me._Frame_5.Controls.Add(_Lukasjon_30)
		Me._Frame_5.Controls.Add(_Tann_35)
		Me._Frame_5.Controls.Add(_Tann_34)
		Me._Frame_5.Controls.Add(_Tann_33)
		Me._Frame_5.Controls.Add(_Tann_32)
		Me._Frame_5.Controls.Add(_Tann_31)
		Me._Frame_5.Controls.Add(_Tann_30)
		Me._Frame_5.Controls.Add(cboDato5)
		Me._Frame_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame.SetIndex(_Frame_5, CType(5, Short))
		Me._Frame_5.Location = New System.Drawing.Point(256, 224)
		Me._Frame_5.Name = "_Frame_5"
		Me._Frame_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame_5.Size = New System.Drawing.Size(153, 233)
		Me._Frame_5.TabIndex = 195
		Me._Frame_5.TabStop = False
		Me._Sensibilitet_35.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sensibilitet_35, True)
		Me._Sensibilitet_35.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_35.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sensibilitet_35, OPUS.UI.General.FieldType.Integer)
		Me._Sensibilitet_35.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_35.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(_Sensibilitet_35, CType(35, Short))
		Me._Sensibilitet_35.Location = New System.Drawing.Point(128, 160)
		Me._Sensibilitet_35.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Sensibilitet_35, 0)
		Me.ErrorProvider.SetMinSize(_Sensibilitet_35, 0)
		Me._Sensibilitet_35.Name = "_Sensibilitet_35"
		Me._Sensibilitet_35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_35.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_35.TabIndex = 232
		Me._Sensibilitet_34.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sensibilitet_34, True)
		Me._Sensibilitet_34.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_34.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sensibilitet_34, OPUS.UI.General.FieldType.Integer)
		Me._Sensibilitet_34.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_34.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(_Sensibilitet_34, CType(34, Short))
		Me._Sensibilitet_34.Location = New System.Drawing.Point(104, 160)
		Me._Sensibilitet_34.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Sensibilitet_34, 0)
		Me.ErrorProvider.SetMinSize(_Sensibilitet_34, 0)
		Me._Sensibilitet_34.Name = "_Sensibilitet_34"
		Me._Sensibilitet_34.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_34.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_34.TabIndex = 226
		Me._Sensibilitet_33.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sensibilitet_33, True)
		Me._Sensibilitet_33.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_33.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sensibilitet_33, OPUS.UI.General.FieldType.Integer)
		Me._Sensibilitet_33.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_33.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(_Sensibilitet_33, CType(33, Short))
		Me._Sensibilitet_33.Location = New System.Drawing.Point(80, 160)
		Me._Sensibilitet_33.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Sensibilitet_33, 0)
		Me.ErrorProvider.SetMinSize(_Sensibilitet_33, 0)
		Me._Sensibilitet_33.Name = "_Sensibilitet_33"
		Me._Sensibilitet_33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_33.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_33.TabIndex = 220
		Me._Sensibilitet_32.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sensibilitet_32, True)
		Me._Sensibilitet_32.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_32.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sensibilitet_32, OPUS.UI.General.FieldType.Integer)
		Me._Sensibilitet_32.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_32.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(_Sensibilitet_32, CType(32, Short))
		Me._Sensibilitet_32.Location = New System.Drawing.Point(56, 160)
		Me._Sensibilitet_32.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(_Sensibilitet_32, 0)
		Me.ErrorProvider.SetMinSize(_Sensibilitet_32, 0)
		Me._Sensibilitet_32.Name = "_Sensibilitet_32"
		Me._Sensibilitet_32.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_32.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_32.TabIndex = 214
		Me._Sensibilitet_31.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Sensibilitet_31, True)
		Me._Sensibilitet_31.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_31.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Sensibilitet_31, OPUS.UI.General.FieldType.Integer)
		Me._Sensibilitet_31.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_31.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(_Sensibilitet_31, CType(31, Short))
	End Sub
#End Region
End Class
