Partial Friend Class frm_TraumeU
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Me._Sensibilitet_31.Location = New System.Drawing.Point(32, 160)
        Me._Sensibilitet_31.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_31, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_31, 0)
        Me._Sensibilitet_31.Name = "_Sensibilitet_31"
        Me._Sensibilitet_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_31.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_31.TabIndex = 208
        Me._Sensibilitet_30.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_30, True)
        Me._Sensibilitet_30.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_30, OPUS.UI.General.FieldType.LongNumber)
        Me._Sensibilitet_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_30, CType(30, Short))
        Me._Sensibilitet_30.Location = New System.Drawing.Point(8, 160)
        Me._Sensibilitet_30.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_30, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_30, 0)
        Me._Sensibilitet_30.Name = "_Sensibilitet_30"
        Me._Sensibilitet_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_30.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_30.TabIndex = 202
        Me._Farge_35.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_35, True)
        Me._Farge_35.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_35.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_35, OPUS.UI.General.FieldType.LongNumber)
        Me._Farge_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_35, CType(35, Short))
        Me._Farge_35.Location = New System.Drawing.Point(128, 136)
        Me._Farge_35.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_35, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_35, 0)
        Me._Farge_35.Name = "_Farge_35"
        Me._Farge_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_35.Size = New System.Drawing.Size(24, 20)
        Me._Farge_35.TabIndex = 231
        Me._Farge_34.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_34, True)
        Me._Farge_34.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_34.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_34, OPUS.UI.General.FieldType.LongNumber)
        Me._Farge_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_34, CType(34, Short))
        Me._Farge_34.Location = New System.Drawing.Point(104, 136)
        Me._Farge_34.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_34, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_34, 0)
        Me._Farge_34.Name = "_Farge_34"
        Me._Farge_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_34.Size = New System.Drawing.Size(24, 20)
        Me._Farge_34.TabIndex = 225
        Me._Farge_33.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_33, True)
        Me._Farge_33.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_33, OPUS.UI.General.FieldType.LongNumber)
        Me._Farge_33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_33, CType(33, Short))
        Me._Farge_33.Location = New System.Drawing.Point(80, 136)
        Me._Farge_33.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_33, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_33, 0)
        Me._Farge_33.Name = "_Farge_33"
        Me._Farge_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_33.Size = New System.Drawing.Size(24, 20)
        Me._Farge_33.TabIndex = 219
        Me._Farge_32.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_32, True)
        Me._Farge_32.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_32, OPUS.UI.General.FieldType.LongNumber)
        Me._Farge_32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_32, CType(32, Short))
        Me._Farge_32.Location = New System.Drawing.Point(56, 136)
        Me._Farge_32.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_32, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_32, 0)
        Me._Farge_32.Name = "_Farge_32"
        Me._Farge_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_32.Size = New System.Drawing.Size(24, 20)
        Me._Farge_32.TabIndex = 213
        Me._Farge_31.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_31, True)
        Me._Farge_31.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_31, OPUS.UI.General.FieldType.LongNumber)
        Me._Farge_31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_31, CType(31, Short))
        Me._Farge_31.Location = New System.Drawing.Point(32, 136)
        Me._Farge_31.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_31, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_31, 0)
        Me._Farge_31.Name = "_Farge_31"
        Me._Farge_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_31.Size = New System.Drawing.Size(24, 20)
        Me._Farge_31.TabIndex = 207
        Me._Farge_30.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_30, True)
        Me._Farge_30.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_30, OPUS.UI.General.FieldType.LongNumber)
        Me._Farge_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_30, CType(30, Short))
        Me._Farge_30.Location = New System.Drawing.Point(8, 136)
        Me._Farge_30.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_30, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_30, 0)
        Me._Farge_30.Name = "_Farge_30"
        Me._Farge_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_30.Size = New System.Drawing.Size(24, 20)
        Me._Farge_30.TabIndex = 201
        Me._Perkusjon_35.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_35, True)
        Me._Perkusjon_35.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_35.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_35, OPUS.UI.General.FieldType.LongNumber)
        Me._Perkusjon_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_35, CType(35, Short))
        Me._Perkusjon_35.Location = New System.Drawing.Point(128, 112)
        Me._Perkusjon_35.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_35, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_35, 0)
        Me._Perkusjon_35.Name = "_Perkusjon_35"
        Me._Perkusjon_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_35.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_35.TabIndex = 230
        Me._Perkusjon_34.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_34, True)
        Me._Perkusjon_34.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_34.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_34, OPUS.UI.General.FieldType.LongNumber)
        Me._Perkusjon_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_34, CType(34, Short))
        Me._Perkusjon_34.Location = New System.Drawing.Point(104, 112)
        Me._Perkusjon_34.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_34, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_34, 0)
        Me._Perkusjon_34.Name = "_Perkusjon_34"
        Me._Perkusjon_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_34.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_34.TabIndex = 224
        Me._Perkusjon_33.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_33, True)
        Me._Perkusjon_33.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_33, OPUS.UI.General.FieldType.LongNumber)
        Me._Perkusjon_33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_33, CType(33, Short))
        Me._Perkusjon_33.Location = New System.Drawing.Point(80, 112)
        Me._Perkusjon_33.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_33, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_33, 0)
        Me._Perkusjon_33.Name = "_Perkusjon_33"
        Me._Perkusjon_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_33.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_33.TabIndex = 218
        Me._Perkusjon_32.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_32, True)
        Me._Perkusjon_32.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_32, OPUS.UI.General.FieldType.LongNumber)
        Me._Perkusjon_32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_32, CType(32, Short))
        Me._Perkusjon_32.Location = New System.Drawing.Point(56, 112)
        Me._Perkusjon_32.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_32, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_32, 0)
        Me._Perkusjon_32.Name = "_Perkusjon_32"
        Me._Perkusjon_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_32.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_32.TabIndex = 212
        Me._Perkusjon_31.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_31, True)
        Me._Perkusjon_31.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_31, OPUS.UI.General.FieldType.LongNumber)
        Me._Perkusjon_31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_31, CType(31, Short))
        Me._Perkusjon_31.Location = New System.Drawing.Point(32, 112)
        Me._Perkusjon_31.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_31, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_31, 0)
        Me._Perkusjon_31.Name = "_Perkusjon_31"
        Me._Perkusjon_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_31.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_31.TabIndex = 206
        Me._Perkusjon_30.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_30, True)
        Me._Perkusjon_30.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_30, OPUS.UI.General.FieldType.LongNumber)
        Me._Perkusjon_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_30, CType(30, Short))
        Me._Perkusjon_30.Location = New System.Drawing.Point(8, 112)
        Me._Perkusjon_30.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_30, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_30, 0)
        Me._Perkusjon_30.Name = "_Perkusjon_30"
        Me._Perkusjon_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_30.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_30.TabIndex = 200
        Me._Sublukasjon_35.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_35, True)
        Me._Sublukasjon_35.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_35.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_35, OPUS.UI.General.FieldType.LongNumber)
        Me._Sublukasjon_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_35, CType(35, Short))
        Me._Sublukasjon_35.Location = New System.Drawing.Point(128, 88)
        Me._Sublukasjon_35.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_35, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_35, 0)
        Me._Sublukasjon_35.Name = "_Sublukasjon_35"
        Me._Sublukasjon_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_35.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_35.TabIndex = 229
        Me._Sublukasjon_34.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_34, True)
        Me._Sublukasjon_34.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_34.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_34, OPUS.UI.General.FieldType.LongNumber)
        Me._Sublukasjon_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_34, CType(34, Short))
        Me._Sublukasjon_34.Location = New System.Drawing.Point(104, 88)
        Me._Sublukasjon_34.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_34, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_34, 0)
        Me._Sublukasjon_34.Name = "_Sublukasjon_34"
        Me._Sublukasjon_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_34.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_34.TabIndex = 223
        Me._Sublukasjon_33.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_33, True)
        Me._Sublukasjon_33.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_33, OPUS.UI.General.FieldType.LongNumber)
        Me._Sublukasjon_33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_33, CType(33, Short))
        Me._Sublukasjon_33.Location = New System.Drawing.Point(80, 88)
        Me._Sublukasjon_33.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_33, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_33, 0)
        Me._Sublukasjon_33.Name = "_Sublukasjon_33"
        Me._Sublukasjon_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_33.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_33.TabIndex = 217
        Me._Sublukasjon_32.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_32, True)
        Me._Sublukasjon_32.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_32, OPUS.UI.General.FieldType.LongNumber)
        Me._Sublukasjon_32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_32, CType(32, Short))
        Me._Sublukasjon_32.Location = New System.Drawing.Point(56, 88)
        Me._Sublukasjon_32.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_32, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_32, 0)
        Me._Sublukasjon_32.Name = "_Sublukasjon_32"
        Me._Sublukasjon_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_32.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_32.TabIndex = 211
        Me._Sublukasjon_31.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_31, True)
        Me._Sublukasjon_31.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_31, OPUS.UI.General.FieldType.LongNumber)
        Me._Sublukasjon_31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_31, CType(31, Short))
        Me._Sublukasjon_31.Location = New System.Drawing.Point(32, 88)
        Me._Sublukasjon_31.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_31, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_31, 0)
        Me._Sublukasjon_31.Name = "_Sublukasjon_31"
        Me._Sublukasjon_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_31.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_31.TabIndex = 205
        Me._Sublukasjon_30.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_30, True)
        Me._Sublukasjon_30.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sublukasjon_30, OPUS.UI.General.FieldType.LongNumber)
        Me._Sublukasjon_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_30, CType(30, Short))
        Me._Sublukasjon_30.Location = New System.Drawing.Point(8, 88)
        Me._Sublukasjon_30.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_30, 0)
        Me.ErrorProvider.SetMinSize(Me._Sublukasjon_30, 0)
        Me._Sublukasjon_30.Name = "_Sublukasjon_30"
        Me._Sublukasjon_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_30.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_30.TabIndex = 199
        Me._Lukasjon_35.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_35, True)
        Me._Lukasjon_35.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_35.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_35, OPUS.UI.General.FieldType.LongNumber)
        Me._Lukasjon_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_35, CType(35, Short))
        Me._Lukasjon_35.Location = New System.Drawing.Point(128, 64)
        Me._Lukasjon_35.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_35, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_35, 0)
        Me._Lukasjon_35.Name = "_Lukasjon_35"
        Me._Lukasjon_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_35.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_35.TabIndex = 228
        Me._Lukasjon_34.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_34, True)
        Me._Lukasjon_34.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_34.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_34, OPUS.UI.General.FieldType.LongNumber)
        Me._Lukasjon_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_34, CType(34, Short))
        Me._Lukasjon_34.Location = New System.Drawing.Point(104, 64)
        Me._Lukasjon_34.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_34, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_34, 0)
        Me._Lukasjon_34.Name = "_Lukasjon_34"
        Me._Lukasjon_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_34.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_34.TabIndex = 222
        Me._Lukasjon_33.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_33, True)
        Me._Lukasjon_33.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_33, OPUS.UI.General.FieldType.LongNumber)
        Me._Lukasjon_33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_33, CType(33, Short))
        Me._Lukasjon_33.Location = New System.Drawing.Point(80, 64)
        Me._Lukasjon_33.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_33, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_33, 0)
        Me._Lukasjon_33.Name = "_Lukasjon_33"
        Me._Lukasjon_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_33.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_33.TabIndex = 216
        Me._Lukasjon_32.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_32, True)
        Me._Lukasjon_32.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_32, OPUS.UI.General.FieldType.LongNumber)
        Me._Lukasjon_32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_32, CType(32, Short))
        Me._Lukasjon_32.Location = New System.Drawing.Point(56, 64)
        Me._Lukasjon_32.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_32, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_32, 0)
        Me._Lukasjon_32.Name = "_Lukasjon_32"
        Me._Lukasjon_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_32.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_32.TabIndex = 210
        Me._Lukasjon_31.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_31, True)
        Me._Lukasjon_31.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_31, OPUS.UI.General.FieldType.LongNumber)
        Me._Lukasjon_31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_31, CType(31, Short))
        Me._Lukasjon_31.Location = New System.Drawing.Point(32, 64)
        Me._Lukasjon_31.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_31, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_31, 0)
        Me._Lukasjon_31.Name = "_Lukasjon_31"
        Me._Lukasjon_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_31.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_31.TabIndex = 204
        Me._Lukasjon_30.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Lukasjon_30, True)
        Me._Lukasjon_30.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Lukasjon_30, OPUS.UI.General.FieldType.LongNumber)
        Me._Lukasjon_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_30, CType(30, Short))
        Me._Lukasjon_30.Location = New System.Drawing.Point(8, 64)
        Me._Lukasjon_30.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Lukasjon_30, 0)
        Me.ErrorProvider.SetMinSize(Me._Lukasjon_30, 0)
        Me._Lukasjon_30.Name = "_Lukasjon_30"
        Me._Lukasjon_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_30.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_30.TabIndex = 198
        Me._Tann_35.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_35, True)
        Me._Tann_35.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_35.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_35, OPUS.UI.General.FieldType.LongNumber)
        Me._Tann_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_35, CType(35, Short))
        Me._Tann_35.Location = New System.Drawing.Point(128, 40)
        Me._Tann_35.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_35, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_35, 0)
        Me._Tann_35.Name = "_Tann_35"
        Me._Tann_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_35.Size = New System.Drawing.Size(24, 20)
        Me._Tann_35.TabIndex = 227
        Me._Tann_34.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_34, True)
        Me._Tann_34.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_34.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_34, OPUS.UI.General.FieldType.LongNumber)
        Me._Tann_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_34, CType(34, Short))
        Me._Tann_34.Location = New System.Drawing.Point(104, 40)
        Me._Tann_34.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_34, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_34, 0)
        Me._Tann_34.Name = "_Tann_34"
        Me._Tann_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_34.Size = New System.Drawing.Size(24, 20)
        Me._Tann_34.TabIndex = 221
        Me._Tann_33.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_33, True)
        Me._Tann_33.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_33, OPUS.UI.General.FieldType.LongNumber)
        Me._Tann_33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_33, CType(33, Short))
        Me._Tann_33.Location = New System.Drawing.Point(80, 40)
        Me._Tann_33.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_33, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_33, 0)
        Me._Tann_33.Name = "_Tann_33"
        Me._Tann_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_33.Size = New System.Drawing.Size(24, 20)
        Me._Tann_33.TabIndex = 215
        Me._Tann_32.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_32, True)
        Me._Tann_32.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_32, OPUS.UI.General.FieldType.LongNumber)
        Me._Tann_32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_32, CType(32, Short))
        Me._Tann_32.Location = New System.Drawing.Point(56, 40)
        Me._Tann_32.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_32, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_32, 0)
        Me._Tann_32.Name = "_Tann_32"
        Me._Tann_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_32.Size = New System.Drawing.Size(24, 20)
        Me._Tann_32.TabIndex = 209
        Me._Tann_31.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_31, True)
        Me._Tann_31.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_31, OPUS.UI.General.FieldType.LongNumber)
        Me._Tann_31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_31, CType(31, Short))
        Me._Tann_31.Location = New System.Drawing.Point(32, 40)
        Me._Tann_31.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_31, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_31, 0)
        Me._Tann_31.Name = "_Tann_31"
        Me._Tann_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_31.Size = New System.Drawing.Size(24, 20)
        Me._Tann_31.TabIndex = 203
        Me._Tann_30.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Tann_30, True)
        Me._Tann_30.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Tann_30, OPUS.UI.General.FieldType.LongNumber)
        Me._Tann_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_30, CType(30, Short))
        Me._Tann_30.Location = New System.Drawing.Point(8, 40)
        Me._Tann_30.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Tann_30, 0)
        Me.ErrorProvider.SetMinSize(Me._Tann_30, 0)
        Me._Tann_30.Name = "_Tann_30"
        Me._Tann_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_30.Size = New System.Drawing.Size(24, 20)
        Me._Tann_30.TabIndex = 197
        Me.cboDato5.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato5.Checked = False
        Me.cboDato5.Location = New System.Drawing.Point(8, 16)
        Me.cboDato5.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato5.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.cboDato5.Name = "cboDato5"
        Me.cboDato5.ShowCheckBox = True
        Me.cboDato5.Size = New System.Drawing.Size(100, 20)
        Me.cboDato5.TabIndex = 196
        Me._txtRontgen_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_5, True)
        Me._txtRontgen_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtRontgen_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me._txtRontgen_5, OPUS.UI.General.FieldType.LongNumber)
        Me._txtRontgen_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtRontgen_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRontgen.SetIndex(Me._txtRontgen_5, CType(5, Short))
        Me._txtRontgen_5.Location = New System.Drawing.Point(264, 408)
        Me._txtRontgen_5.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtRontgen_5, 0)
        Me.ErrorProvider.SetMinSize(Me._txtRontgen_5, 0)
        Me._txtRontgen_5.Multiline = True
        Me._txtRontgen_5.Name = "_txtRontgen_5"
        Me._txtRontgen_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRontgen_5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._txtRontgen_5.Size = New System.Drawing.Size(144, 41)
        Me._txtRontgen_5.TabIndex = 233
        Me._Frame_4.Controls.Add(Me._Sensibilitet_29)
        Me._Frame_4.Controls.Add(Me._Sensibilitet_28)
        Me._Frame_4.Controls.Add(Me._Sensibilitet_27)
        Me._Frame_4.Controls.Add(Me._Sensibilitet_26)
        Me._Frame_4.Controls.Add(Me._Sensibilitet_25)
        Me._Frame_4.Controls.Add(Me._Sensibilitet_24)
        Me._Frame_4.Controls.Add(Me._Farge_29)
        Me._Frame_4.Controls.Add(Me._Farge_28)
        Me._Frame_4.Controls.Add(Me._Farge_27)
        Me._Frame_4.Controls.Add(Me._Farge_26)
        Me._Frame_4.Controls.Add(Me._Farge_25)
        Me._Frame_4.Controls.Add(Me._Farge_24)
        Me._Frame_4.Controls.Add(Me._Perkusjon_29)
        Me._Frame_4.Controls.Add(Me._Perkusjon_28)
        Me._Frame_4.Controls.Add(Me._Perkusjon_27)
        Me._Frame_4.Controls.Add(Me._Perkusjon_26)
        Me._Frame_4.Controls.Add(Me._Perkusjon_25)
        Me._Frame_4.Controls.Add(Me._Perkusjon_24)
        Me._Frame_4.Controls.Add(Me._Sublukasjon_29)
        Me._Frame_4.Controls.Add(Me._Sublukasjon_28)
        Me._Frame_4.Controls.Add(Me._Sublukasjon_27)
        Me._Frame_4.Controls.Add(Me._Sublukasjon_26)
        Me._Frame_4.Controls.Add(Me._Sublukasjon_25)
        Me._Frame_4.Controls.Add(Me._Sublukasjon_24)
        Me._Frame_4.Controls.Add(Me._Lukasjon_29)
        Me._Frame_4.Controls.Add(Me._Lukasjon_28)
        Me._Frame_4.Controls.Add(Me._Lukasjon_27)
        Me._Frame_4.Controls.Add(Me._Lukasjon_26)
        Me._Frame_4.Controls.Add(Me._Lukasjon_25)
        Me._Frame_4.Controls.Add(Me._Lukasjon_24)
        Me._Frame_4.Controls.Add(Me._Tann_29)
        Me._Frame_4.Controls.Add(Me._Tann_28)
        Me._Frame_4.Controls.Add(Me._Tann_27)
        Me._Frame_4.Controls.Add(Me._Tann_26)
        Me._Frame_4.Controls.Add(Me._Tann_25)
        Me._Frame_4.Controls.Add(Me._Tann_24)
        Me._Frame_4.Controls.Add(Me.cboDato4)
        Me._Frame_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame.SetIndex(Me._Frame_4, CType(4, Short))
    End Sub
#End Region
End Class
