Partial Class frm_TraumeU
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Me._Perkusjon_45.Name = "_Perkusjon_45"
        Me._Perkusjon_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_45.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_45.TabIndex = 296
        Me._Perkusjon_44.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_44, True)
        Me._Perkusjon_44.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_44, OPUS.UI.General.FieldType.StringField)
        Me._Perkusjon_44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_44, CType(44, Short))
        Me._Perkusjon_44.Location = New System.Drawing.Point(56, 112)
        Me._Perkusjon_44.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_44, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_44, 0)
        Me._Perkusjon_44.Name = "_Perkusjon_44"
        Me._Perkusjon_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_44.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_44.TabIndex = 290
        Me._Perkusjon_43.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_43, True)
        Me._Perkusjon_43.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_43, OPUS.UI.General.FieldType.StringField)
        Me._Perkusjon_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_43, CType(43, Short))
        Me._Perkusjon_43.Location = New System.Drawing.Point(32, 112)
        Me._Perkusjon_43.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_43, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_43, 0)
        Me._Perkusjon_43.Name = "_Perkusjon_43"
        Me._Perkusjon_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_43.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_43.TabIndex = 284
        Me._Perkusjon_42.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_42, True)
        Me._Perkusjon_42.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_42, OPUS.UI.General.FieldType.StringField)
        Me._Perkusjon_42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_42, CType(42, Short))
        Me._Perkusjon_42.Location = New System.Drawing.Point(8, 112)
        Me._Perkusjon_42.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_42, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_42, 0)
        Me._Perkusjon_42.Name = "_Perkusjon_42"
        Me._Perkusjon_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_42.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_42.TabIndex = 278
        Me._Sublukasjon_47.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_47, True)
        Me._Sublukasjon_47.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_47, OPUS.UI.General.FieldType.StringField)
        Me._Sublukasjon_47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_47, CType(47, Short))
        Me._Sublukasjon_47.Location = New System.Drawing.Point(128, 88)
        Me._Sublukasjon_47.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_47, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_47, 0)
        Me._Sublukasjon_47.Name = "_Sublukasjon_47"
        Me._Sublukasjon_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_47.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_47.TabIndex = 307
        Me._Sublukasjon_46.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_46, True)
        Me._Sublukasjon_46.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_46, OPUS.UI.General.FieldType.StringField)
        Me._Sublukasjon_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_46, CType(46, Short))
        Me._Sublukasjon_46.Location = New System.Drawing.Point(104, 88)
        Me._Sublukasjon_46.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_46, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_46, 0)
        Me._Sublukasjon_46.Name = "_Sublukasjon_46"
        Me._Sublukasjon_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_46.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_46.TabIndex = 301
        Me._Sublukasjon_45.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_45, True)
        Me._Sublukasjon_45.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_45, OPUS.UI.General.FieldType.StringField)
        Me._Sublukasjon_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_45, CType(45, Short))
        Me._Sublukasjon_45.Location = New System.Drawing.Point(80, 88)
        Me._Sublukasjon_45.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_45, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_45, 0)
        Me._Sublukasjon_45.Name = "_Sublukasjon_45"
        Me._Sublukasjon_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_45.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_45.TabIndex = 295
        Me._Sublukasjon_44.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_44, True)
        Me._Sublukasjon_44.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_44, OPUS.UI.General.FieldType.StringField)
        Me._Sublukasjon_44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_44, CType(44, Short))
        Me._Sublukasjon_44.Location = New System.Drawing.Point(56, 88)
        Me._Sublukasjon_44.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_44, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_44, 0)
        Me._Sublukasjon_44.Name = "_Sublukasjon_44"
        Me._Sublukasjon_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_44.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_44.TabIndex = 289
        Me._Sublukasjon_43.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_43, True)
        Me._Sublukasjon_43.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_43, OPUS.UI.General.FieldType.StringField)
        Me._Sublukasjon_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_43, CType(43, Short))
        Me._Sublukasjon_43.Location = New System.Drawing.Point(32, 88)
        Me._Sublukasjon_43.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_43, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_43, 0)
        Me._Sublukasjon_43.Name = "_Sublukasjon_43"
        Me._Sublukasjon_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_43.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_43.TabIndex = 283
        Me._Sublukasjon_42.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_42, True)
        Me._Sublukasjon_42.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_42, OPUS.UI.General.FieldType.StringField)
        Me._Sublukasjon_42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_42, CType(42, Short))
        Me._Sublukasjon_42.Location = New System.Drawing.Point(8, 88)
        Me._Sublukasjon_42.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_42, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_42, 0)
        Me._Sublukasjon_42.Name = "_Sublukasjon_42"
        Me._Sublukasjon_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_42.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_42.TabIndex = 277
        Me._Lukasjon_47.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_47, True)
        Me._Lukasjon_47.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_47, OPUS.UI.General.FieldType.StringField)
        Me._Lukasjon_47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_47, CType(47, Short))
        Me._Lukasjon_47.Location = New System.Drawing.Point(128, 64)
        Me._Lukasjon_47.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_47, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_47, 0)
        Me._Lukasjon_47.Name = "_Lukasjon_47"
        Me._Lukasjon_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_47.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_47.TabIndex = 306
        Me._Lukasjon_46.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_46, True)
        Me._Lukasjon_46.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_46, OPUS.UI.General.FieldType.StringField)
        Me._Lukasjon_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_46, CType(46, Short))
        Me._Lukasjon_46.Location = New System.Drawing.Point(104, 64)
        Me._Lukasjon_46.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_46, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_46, 0)
        Me._Lukasjon_46.Name = "_Lukasjon_46"
        Me._Lukasjon_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_46.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_46.TabIndex = 300
        Me._Lukasjon_45.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_45, True)
        Me._Lukasjon_45.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_45, OPUS.UI.General.FieldType.StringField)
        Me._Lukasjon_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_45, CType(45, Short))
        Me._Lukasjon_45.Location = New System.Drawing.Point(80, 64)
        Me._Lukasjon_45.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_45, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_45, 0)
        Me._Lukasjon_45.Name = "_Lukasjon_45"
        Me._Lukasjon_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_45.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_45.TabIndex = 294
        Me._Lukasjon_44.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_44, True)
        Me._Lukasjon_44.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_44, OPUS.UI.General.FieldType.StringField)
        Me._Lukasjon_44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_44, CType(44, Short))
        Me._Lukasjon_44.Location = New System.Drawing.Point(56, 64)
        Me._Lukasjon_44.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_44, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_44, 0)
        Me._Lukasjon_44.Name = "_Lukasjon_44"
        Me._Lukasjon_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_44.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_44.TabIndex = 288
        Me._Lukasjon_43.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_43, True)
        Me._Lukasjon_43.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_43, OPUS.UI.General.FieldType.StringField)
        Me._Lukasjon_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_43, CType(43, Short))
        Me._Lukasjon_43.Location = New System.Drawing.Point(32, 64)
        Me._Lukasjon_43.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_43, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_43, 0)
        Me._Lukasjon_43.Name = "_Lukasjon_43"
        Me._Lukasjon_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_43.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_43.TabIndex = 282
        Me._Lukasjon_42.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_42, True)
        Me._Lukasjon_42.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_42, OPUS.UI.General.FieldType.StringField)
        Me._Lukasjon_42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_42, CType(42, Short))
        Me._Lukasjon_42.Location = New System.Drawing.Point(8, 64)
        Me._Lukasjon_42.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_42, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_42, 0)
        Me._Lukasjon_42.Name = "_Lukasjon_42"
        Me._Lukasjon_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_42.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_42.TabIndex = 276
        Me._Tann_47.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_47, True)
        Me._Tann_47.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_47, OPUS.UI.General.FieldType.StringField)
        Me._Tann_47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_47, CType(47, Short))
        Me._Tann_47.Location = New System.Drawing.Point(128, 40)
        Me._Tann_47.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_47, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_47, 0)
        Me._Tann_47.Name = "_Tann_47"
        Me._Tann_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_47.Size = New System.Drawing.Size(24, 20)
        Me._Tann_47.TabIndex = 305
        Me._Tann_46.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_46, True)
        Me._Tann_46.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_46, OPUS.UI.General.FieldType.StringField)
        Me._Tann_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_46, CType(46, Short))
        Me._Tann_46.Location = New System.Drawing.Point(104, 40)
        Me._Tann_46.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_46, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_46, 0)
        Me._Tann_46.Name = "_Tann_46"
        Me._Tann_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_46.Size = New System.Drawing.Size(24, 20)
        Me._Tann_46.TabIndex = 299
        Me._Tann_45.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_45, True)
        Me._Tann_45.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_45, OPUS.UI.General.FieldType.StringField)
        Me._Tann_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_45, CType(45, Short))
        Me._Tann_45.Location = New System.Drawing.Point(80, 40)
        Me._Tann_45.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_45, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_45, 0)
        Me._Tann_45.Name = "_Tann_45"
        Me._Tann_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_45.Size = New System.Drawing.Size(24, 20)
        Me._Tann_45.TabIndex = 293
        Me._Tann_44.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_44, True)
        Me._Tann_44.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_44, OPUS.UI.General.FieldType.StringField)
        Me._Tann_44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_44, CType(44, Short))
        Me._Tann_44.Location = New System.Drawing.Point(56, 40)
        Me._Tann_44.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_44, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_44, 0)
        Me._Tann_44.Name = "_Tann_44"
        Me._Tann_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_44.Size = New System.Drawing.Size(24, 20)
        Me._Tann_44.TabIndex = 287
        Me._Tann_43.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_43, True)
        Me._Tann_43.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_43, OPUS.UI.General.FieldType.StringField)
        Me._Tann_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_43, CType(43, Short))
        Me._Tann_43.Location = New System.Drawing.Point(32, 40)
        Me._Tann_43.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_43, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_43, 0)
        Me._Tann_43.Name = "_Tann_43"
        Me._Tann_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_43.Size = New System.Drawing.Size(24, 20)
        Me._Tann_43.TabIndex = 281
        Me._Tann_42.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_42, True)
        Me._Tann_42.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_42, OPUS.UI.General.FieldType.StringField)
        Me._Tann_42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_42, CType(42, Short))
        Me._Tann_42.Location = New System.Drawing.Point(8, 40)
        Me._Tann_42.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_42, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_42, 0)
        Me._Tann_42.Name = "_Tann_42"
        Me._Tann_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_42.Size = New System.Drawing.Size(24, 20)
        Me._Tann_42.TabIndex = 275
        Me.cboDato7.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato7.Checked = False
        Me.cboDato7.Location = New System.Drawing.Point(8, 16)
        Me.cboDato7.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato7.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.cboDato7.Name = "cboDato7"
        Me.cboDato7.ShowCheckBox = True
        Me.cboDato7.Size = New System.Drawing.Size(100, 20)
        Me.cboDato7.TabIndex = 274
        Me._txtRontgen_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_7, True)
        Me._txtRontgen_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtRontgen_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me._txtRontgen_7, OPUS.UI.General.FieldType.StringField)
        Me._txtRontgen_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtRontgen_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRontgen.SetIndex(Me._txtRontgen_7, CType(7, Short))
        Me._txtRontgen_7.Location = New System.Drawing.Point(568, 408)
        Me._txtRontgen_7.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtRontgen_7, 0)
        Me.ErrorProvider.SetMinSize(Me._txtRontgen_7, 0)
        Me._txtRontgen_7.Multiline = True
        Me._txtRontgen_7.Name = "_txtRontgen_7"
        Me._txtRontgen_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRontgen_7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._txtRontgen_7.Size = New System.Drawing.Size(144, 41)
        Me._txtRontgen_7.TabIndex = 311
        Me._Frame_6.Controls.Add(Me._Sensibilitet_41)
        Me._Frame_6.Controls.Add(Me._Sensibilitet_40)
        Me._Frame_6.Controls.Add(Me._Sensibilitet_39)
        Me._Frame_6.Controls.Add(Me._Sensibilitet_38)
        Me._Frame_6.Controls.Add(Me._Sensibilitet_37)
        Me._Frame_6.Controls.Add(Me._Sensibilitet_36)
        Me._Frame_6.Controls.Add(Me._Farge_41)
        Me._Frame_6.Controls.Add(Me._Farge_40)
        Me._Frame_6.Controls.Add(Me._Farge_39)
        Me._Frame_6.Controls.Add(Me._Farge_38)
        Me._Frame_6.Controls.Add(Me._Farge_37)
        Me._Frame_6.Controls.Add(Me._Farge_36)
        Me._Frame_6.Controls.Add(Me._Perkusjon_41)
        Me._Frame_6.Controls.Add(Me._Perkusjon_40)
        Me._Frame_6.Controls.Add(Me._Perkusjon_39)
        Me._Frame_6.Controls.Add(Me._Perkusjon_38)
        Me._Frame_6.Controls.Add(Me._Perkusjon_37)
        Me._Frame_6.Controls.Add(Me._Perkusjon_36)
        Me._Frame_6.Controls.Add(Me._Sublukasjon_41)
        Me._Frame_6.Controls.Add(Me._Sublukasjon_40)
        Me._Frame_6.Controls.Add(Me._Sublukasjon_39)
        Me._Frame_6.Controls.Add(Me._Sublukasjon_38)
        Me._Frame_6.Controls.Add(Me._Sublukasjon_37)
        Me._Frame_6.Controls.Add(Me._Sublukasjon_36)
        Me._Frame_6.Controls.Add(Me._Lukasjon_41)
        Me._Frame_6.Controls.Add(Me._Lukasjon_40)
        Me._Frame_6.Controls.Add(Me._Lukasjon_39)
        Me._Frame_6.Controls.Add(Me._Lukasjon_38)
        Me._Frame_6.Controls.Add(Me._Lukasjon_37)
        Me._Frame_6.Controls.Add(Me._Lukasjon_36)
        Me._Frame_6.Controls.Add(Me._Tann_41)
        Me._Frame_6.Controls.Add(Me._Tann_40)
        Me._Frame_6.Controls.Add(Me._Tann_39)
        Me._Frame_6.Controls.Add(Me._Tann_38)
        Me._Frame_6.Controls.Add(Me._Tann_37)
        Me._Frame_6.Controls.Add(Me._Tann_36)
        Me._Frame_6.Controls.Add(Me.cboDato6)
        Me._Frame_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame.SetIndex(Me._Frame_6, CType(6, Short))
        Me._Frame_6.Location = New System.Drawing.Point(408, 224)
        Me._Frame_6.Name = "_Frame_6"
        Me._Frame_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame_6.Size = New System.Drawing.Size(153, 233)
        Me._Frame_6.TabIndex = 234
        Me._Frame_6.TabStop = False
        Me._Sensibilitet_41.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_41, True)
        Me._Sensibilitet_41.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_41.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_41, OPUS.UI.General.FieldType.StringField)
        Me._Sensibilitet_41.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_41.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_41, CType(41, Short))
        Me._Sensibilitet_41.Location = New System.Drawing.Point(128, 160)
        Me._Sensibilitet_41.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_41, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_41, 0)
        Me._Sensibilitet_41.Name = "_Sensibilitet_41"
        Me._Sensibilitet_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_41.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_41.TabIndex = 271
        Me._Sensibilitet_40.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_40, True)
        Me._Sensibilitet_40.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_40.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_40, OPUS.UI.General.FieldType.StringField)
        Me._Sensibilitet_40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_40.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_40, CType(40, Short))
        Me._Sensibilitet_40.Location = New System.Drawing.Point(104, 160)
        Me._Sensibilitet_40.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_40, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_40, 0)
        Me._Sensibilitet_40.Name = "_Sensibilitet_40"
        Me._Sensibilitet_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_40.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_40.TabIndex = 265
        Me._Sensibilitet_39.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_39, True)
        Me._Sensibilitet_39.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_39.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_39, OPUS.UI.General.FieldType.StringField)
        Me._Sensibilitet_39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_39.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_39, CType(39, Short))
        Me._Sensibilitet_39.Location = New System.Drawing.Point(80, 160)
        Me._Sensibilitet_39.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_39, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_39, 0)
        Me._Sensibilitet_39.Name = "_Sensibilitet_39"
        Me._Sensibilitet_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_39.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_39.TabIndex = 259
        Me._Sensibilitet_38.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_38, True)
        Me._Sensibilitet_38.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_38.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_38, OPUS.UI.General.FieldType.StringField)
        Me._Sensibilitet_38.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_38, CType(38, Short))
        Me._Sensibilitet_38.Location = New System.Drawing.Point(56, 160)
        Me._Sensibilitet_38.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_38, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_38, 0)
        Me._Sensibilitet_38.Name = "_Sensibilitet_38"
        Me._Sensibilitet_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_38.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_38.TabIndex = 253
        Me._Sensibilitet_37.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_37, True)
        Me._Sensibilitet_37.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_37.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_37, OPUS.UI.General.FieldType.StringField)
        Me._Sensibilitet_37.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_37, CType(37, Short))
        Me._Sensibilitet_37.Location = New System.Drawing.Point(32, 160)
        Me._Sensibilitet_37.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_37, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_37, 0)
        Me._Sensibilitet_37.Name = "_Sensibilitet_37"
        Me._Sensibilitet_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_37.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_37.TabIndex = 247
        Me._Sensibilitet_36.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_36, True)
        Me._Sensibilitet_36.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_36.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_36, OPUS.UI.General.FieldType.StringField)
        Me._Sensibilitet_36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_36.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_36, CType(36, Short))
        Me._Sensibilitet_36.Location = New System.Drawing.Point(8, 160)
        Me._Sensibilitet_36.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_36, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_36, 0)
        Me._Sensibilitet_36.Name = "_Sensibilitet_36"
        Me._Sensibilitet_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_36.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_36.TabIndex = 241
        Me._Farge_41.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_41, True)
        Me._Farge_41.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_41.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_41, OPUS.UI.General.FieldType.StringField)
        Me._Farge_41.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_41.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_41, CType(41, Short))
        Me._Farge_41.Location = New System.Drawing.Point(128, 136)
        Me._Farge_41.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_41, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_41, 0)
        Me._Farge_41.Name = "_Farge_41"
        Me._Farge_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_41.Size = New System.Drawing.Size(24, 20)
        Me._Farge_41.TabIndex = 270
        Me._Farge_40.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_40, True)
        Me._Farge_40.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_40.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_40, OPUS.UI.General.FieldType.StringField)
        Me._Farge_40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_40.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_40, CType(40, Short))
        Me._Farge_40.Location = New System.Drawing.Point(104, 136)
        Me._Farge_40.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_40, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_40, 0)
        Me._Farge_40.Name = "_Farge_40"
        Me._Farge_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_40.Size = New System.Drawing.Size(24, 20)
        Me._Farge_40.TabIndex = 264
        Me._Farge_39.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_39, True)
        Me._Farge_39.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_39.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_39, OPUS.UI.General.FieldType.StringField)
        Me._Farge_39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_39.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_39, CType(39, Short))
        Me._Farge_39.Location = New System.Drawing.Point(80, 136)
        Me._Farge_39.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_39, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_39, 0)
        Me._Farge_39.Name = "_Farge_39"
        Me._Farge_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_39.Size = New System.Drawing.Size(24, 20)
        Me._Farge_39.TabIndex = 258
        Me._Farge_38.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_38, True)
        Me._Farge_38.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_38.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_38, OPUS.UI.General.FieldType.StringField)
        Me._Farge_38.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_38, CType(38, Short))
        Me._Farge_38.Location = New System.Drawing.Point(56, 136)
        Me._Farge_38.MaxLength = 2
	End Sub
#End Region
End Class
