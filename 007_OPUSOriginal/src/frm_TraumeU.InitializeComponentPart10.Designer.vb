Partial Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart10()
		Me._Sublukasjon_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_3.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_3.TabIndex = 22
		Me._Sublukasjon_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_4, True)
		Me._Sublukasjon_4.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_4, OPUS.UI.General.FieldType.NoType)
		Me._Sublukasjon_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_4, CType(4, Short))
		Me._Sublukasjon_4.Location = New System.Drawing.Point(104, 88)
		Me._Sublukasjon_4.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_4, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_4, 0)
		Me._Sublukasjon_4.Name = "_Sublukasjon_4"
		Me._Sublukasjon_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_4.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_4.TabIndex = 28
		Me._Sublukasjon_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_5, True)
		Me._Sublukasjon_5.BackColor = System.Drawing.SystemColors.Window
		Me._Sublukasjon_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sublukasjon_5, OPUS.UI.General.FieldType.NoType)
		Me._Sublukasjon_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sublukasjon_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sublukasjon.SetIndex(Me._Sublukasjon_5, CType(5, Short))
		Me._Sublukasjon_5.Location = New System.Drawing.Point(128, 88)
		Me._Sublukasjon_5.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sublukasjon_5, 0)
		Me.ErrorProvider.SetMinSize(Me._Sublukasjon_5, 0)
		Me._Sublukasjon_5.Name = "_Sublukasjon_5"
		Me._Sublukasjon_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sublukasjon_5.Size = New System.Drawing.Size(24, 20)
		Me._Sublukasjon_5.TabIndex = 34
		Me._Perkusjon_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_0, True)
		Me._Perkusjon_0.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_0, OPUS.UI.General.FieldType.NoType)
		Me._Perkusjon_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_0, CType(0, Short))
		Me._Perkusjon_0.Location = New System.Drawing.Point(8, 112)
		Me._Perkusjon_0.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_0, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_0, 0)
		Me._Perkusjon_0.Name = "_Perkusjon_0"
		Me._Perkusjon_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_0.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_0.TabIndex = 5
		Me._Perkusjon_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_1, True)
		Me._Perkusjon_1.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_1, OPUS.UI.General.FieldType.NoType)
		Me._Perkusjon_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_1, CType(1, Short))
		Me._Perkusjon_1.Location = New System.Drawing.Point(32, 112)
		Me._Perkusjon_1.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_1, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_1, 0)
		Me._Perkusjon_1.Name = "_Perkusjon_1"
		Me._Perkusjon_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_1.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_1.TabIndex = 11
		Me._Perkusjon_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_2, True)
		Me._Perkusjon_2.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_2, OPUS.UI.General.FieldType.NoType)
		Me._Perkusjon_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_2, CType(2, Short))
		Me._Perkusjon_2.Location = New System.Drawing.Point(56, 112)
		Me._Perkusjon_2.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_2, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_2, 0)
		Me._Perkusjon_2.Name = "_Perkusjon_2"
		Me._Perkusjon_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_2.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_2.TabIndex = 17
		Me._Perkusjon_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_3, True)
		Me._Perkusjon_3.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_3, OPUS.UI.General.FieldType.NoType)
		Me._Perkusjon_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_3, CType(3, Short))
		Me._Perkusjon_3.Location = New System.Drawing.Point(80, 112)
		Me._Perkusjon_3.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_3, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_3, 0)
		Me._Perkusjon_3.Name = "_Perkusjon_3"
		Me._Perkusjon_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_3.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_3.TabIndex = 23
		Me._Perkusjon_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_4, True)
		Me._Perkusjon_4.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_4, OPUS.UI.General.FieldType.NoType)
		Me._Perkusjon_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_4, CType(4, Short))
		Me._Perkusjon_4.Location = New System.Drawing.Point(104, 112)
		Me._Perkusjon_4.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_4, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_4, 0)
		Me._Perkusjon_4.Name = "_Perkusjon_4"
		Me._Perkusjon_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_4.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_4.TabIndex = 29
		Me._Perkusjon_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_5, True)
		Me._Perkusjon_5.BackColor = System.Drawing.SystemColors.Window
		Me._Perkusjon_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Perkusjon_5, OPUS.UI.General.FieldType.NoType)
		Me._Perkusjon_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Perkusjon_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Perkusjon.SetIndex(Me._Perkusjon_5, CType(5, Short))
		Me._Perkusjon_5.Location = New System.Drawing.Point(128, 112)
		Me._Perkusjon_5.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Perkusjon_5, 0)
		Me.ErrorProvider.SetMinSize(Me._Perkusjon_5, 0)
		Me._Perkusjon_5.Name = "_Perkusjon_5"
		Me._Perkusjon_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Perkusjon_5.Size = New System.Drawing.Size(24, 20)
		Me._Perkusjon_5.TabIndex = 35
		Me._Farge_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_0, True)
		Me._Farge_0.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_0, OPUS.UI.General.FieldType.NoType)
		Me._Farge_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_0, CType(0, Short))
		Me._Farge_0.Location = New System.Drawing.Point(8, 136)
		Me._Farge_0.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_0, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_0, 0)
		Me._Farge_0.Name = "_Farge_0"
		Me._Farge_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_0.Size = New System.Drawing.Size(24, 20)
		Me._Farge_0.TabIndex = 6
		Me._Farge_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_1, True)
		Me._Farge_1.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_1, OPUS.UI.General.FieldType.NoType)
		Me._Farge_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_1, CType(1, Short))
		Me._Farge_1.Location = New System.Drawing.Point(32, 136)
		Me._Farge_1.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_1, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_1, 0)
		Me._Farge_1.Name = "_Farge_1"
		Me._Farge_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_1.Size = New System.Drawing.Size(24, 20)
		Me._Farge_1.TabIndex = 12
		Me._Farge_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_2, True)
		Me._Farge_2.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_2, OPUS.UI.General.FieldType.NoType)
		Me._Farge_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_2, CType(2, Short))
		Me._Farge_2.Location = New System.Drawing.Point(56, 136)
		Me._Farge_2.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_2, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_2, 0)
		Me._Farge_2.Name = "_Farge_2"
		Me._Farge_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_2.Size = New System.Drawing.Size(24, 20)
		Me._Farge_2.TabIndex = 18
		Me._Farge_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_3, True)
		Me._Farge_3.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_3, OPUS.UI.General.FieldType.NoType)
		Me._Farge_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_3, CType(3, Short))
		Me._Farge_3.Location = New System.Drawing.Point(80, 136)
		Me._Farge_3.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_3, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_3, 0)
		Me._Farge_3.Name = "_Farge_3"
		Me._Farge_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_3.Size = New System.Drawing.Size(24, 20)
		Me._Farge_3.TabIndex = 24
		Me._Farge_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_4, True)
		Me._Farge_4.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_4, OPUS.UI.General.FieldType.NoType)
		Me._Farge_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_4, CType(4, Short))
		Me._Farge_4.Location = New System.Drawing.Point(104, 136)
		Me._Farge_4.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_4, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_4, 0)
		Me._Farge_4.Name = "_Farge_4"
		Me._Farge_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_4.Size = New System.Drawing.Size(24, 20)
		Me._Farge_4.TabIndex = 30
		Me._Farge_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Farge_5, True)
		Me._Farge_5.BackColor = System.Drawing.SystemColors.Window
		Me._Farge_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Farge_5, OPUS.UI.General.FieldType.NoType)
		Me._Farge_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Farge_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Farge.SetIndex(Me._Farge_5, CType(5, Short))
		Me._Farge_5.Location = New System.Drawing.Point(128, 136)
		Me._Farge_5.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Farge_5, 0)
		Me.ErrorProvider.SetMinSize(Me._Farge_5, 0)
		Me._Farge_5.Name = "_Farge_5"
		Me._Farge_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Farge_5.Size = New System.Drawing.Size(24, 20)
		Me._Farge_5.TabIndex = 36
		Me._Sensibilitet_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_0, True)
		Me._Sensibilitet_0.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_0, OPUS.UI.General.FieldType.NoType)
		Me._Sensibilitet_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_0, CType(0, Short))
		Me._Sensibilitet_0.Location = New System.Drawing.Point(8, 160)
		Me._Sensibilitet_0.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_0, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_0, 0)
		Me._Sensibilitet_0.Name = "_Sensibilitet_0"
		Me._Sensibilitet_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_0.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_0.TabIndex = 7
		Me._Sensibilitet_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_1, True)
		Me._Sensibilitet_1.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_1, OPUS.UI.General.FieldType.NoType)
		Me._Sensibilitet_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_1, CType(1, Short))
		Me._Sensibilitet_1.Location = New System.Drawing.Point(32, 160)
		Me._Sensibilitet_1.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_1, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_1, 0)
		Me._Sensibilitet_1.Name = "_Sensibilitet_1"
		Me._Sensibilitet_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_1.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_1.TabIndex = 13
		Me._Sensibilitet_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_2, True)
		Me._Sensibilitet_2.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_2, OPUS.UI.General.FieldType.NoType)
		Me._Sensibilitet_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_2, CType(2, Short))
		Me._Sensibilitet_2.Location = New System.Drawing.Point(56, 160)
		Me._Sensibilitet_2.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_2, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_2, 0)
		Me._Sensibilitet_2.Name = "_Sensibilitet_2"
		Me._Sensibilitet_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_2.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_2.TabIndex = 19
		Me._Sensibilitet_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_3, True)
		Me._Sensibilitet_3.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_3, OPUS.UI.General.FieldType.NoType)
		Me._Sensibilitet_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_3, CType(3, Short))
		Me._Sensibilitet_3.Location = New System.Drawing.Point(80, 160)
		Me._Sensibilitet_3.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_3, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_3, 0)
		Me._Sensibilitet_3.Name = "_Sensibilitet_3"
		Me._Sensibilitet_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_3.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_3.TabIndex = 25
		Me._Sensibilitet_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_4, True)
		Me._Sensibilitet_4.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_4, OPUS.UI.General.FieldType.NoType)
		Me._Sensibilitet_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_4, CType(4, Short))
		Me._Sensibilitet_4.Location = New System.Drawing.Point(104, 160)
		Me._Sensibilitet_4.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_4, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_4, 0)
		Me._Sensibilitet_4.Name = "_Sensibilitet_4"
		Me._Sensibilitet_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_4.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_4.TabIndex = 31
		Me._Sensibilitet_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_5, True)
		Me._Sensibilitet_5.BackColor = System.Drawing.SystemColors.Window
		Me._Sensibilitet_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Sensibilitet_5, OPUS.UI.General.FieldType.NoType)
		Me._Sensibilitet_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Sensibilitet_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Sensibilitet.SetIndex(Me._Sensibilitet_5, CType(5, Short))
		Me._Sensibilitet_5.Location = New System.Drawing.Point(128, 160)
		Me._Sensibilitet_5.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_5, 0)
		Me.ErrorProvider.SetMinSize(Me._Sensibilitet_5, 0)
		Me._Sensibilitet_5.Name = "_Sensibilitet_5"
		Me._Sensibilitet_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Sensibilitet_5.Size = New System.Drawing.Size(24, 20)
		Me._Sensibilitet_5.TabIndex = 37
		Me.cboDato0.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboDato0.Checked = False
		Me.cboDato0.Location = New System.Drawing.Point(8, 16)
		Me.cboDato0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.cboDato0.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
		Me.cboDato0.Name = "cboDato0"
		Me.cboDato0.ShowCheckBox = True
		Me.cboDato0.Size = New System.Drawing.Size(100, 20)
		Me.cboDato0.TabIndex = 1
		Me._txtRontgen_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_0, True)
		Me._txtRontgen_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.ErrorProvider.SetFieldType(Me._txtRontgen_0, OPUS.UI.General.FieldType.NoType)
		Me._txtRontgen_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(Me._txtRontgen_0, CType(0, Short))
		Me._txtRontgen_0.Location = New System.Drawing.Point(111, 180)
		Me._txtRontgen_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtRontgen_0, 0)
		Me.ErrorProvider.SetMinSize(Me._txtRontgen_0, 0)
		Me._txtRontgen_0.Multiline = True
		Me._txtRontgen_0.Name = "_txtRontgen_0"
		Me._txtRontgen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtRontgen_0.Size = New System.Drawing.Size(145, 41)
		Me._txtRontgen_0.TabIndex = 38
		Me.Frame1.Controls.Add(Me.chkYrkesSkade)
		Me.Frame1.Controls.Add(Me.txtFSelskap)
		Me.Frame1.Controls.Add(Me.cboDato8)
		Me.Frame1.Controls.Add(Me.cboDato9)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(5, 456)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(464, 65)
		Me.Frame1.TabIndex = 335
		Me.Frame1.TabStop = False
		Me.chkYrkesSkade.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkYrkesSkade.DockingControl = Nothing
		Me.chkYrkesSkade.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkYrkesSkade.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkYrkesSkade.Location = New System.Drawing.Point(8, 14)
		Me.chkYrkesSkade.Name = "chkYrkesSkade"
		Me.chkYrkesSkade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkYrkesSkade.Size = New System.Drawing.Size(134, 17)
		Me.chkYrkesSkade.TabIndex = 312
		Me.chkYrkesSkade.Text = "Yrkesskadedekning"
		Me.chkYrkesSkade.UseVisualStyleBackColor = False
		Me.txtFSelskap.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtFSelskap, True)
		Me.txtFSelskap.BackColor = System.Drawing.SystemColors.Window
		Me.txtFSelskap.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtFSelskap, OPUS.UI.General.FieldType.NoType)
		Me.txtFSelskap.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFSelskap.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFSelskap.Location = New System.Drawing.Point(104, 37)
		Me.txtFSelskap.MaxLength = 50
		Me.ErrorProvider.SetMaxSize(Me.txtFSelskap, 0)
		Me.ErrorProvider.SetMinSize(Me.txtFSelskap, 0)
		Me.txtFSelskap.Name = "txtFSelskap"
		Me.txtFSelskap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFSelskap.Size = New System.Drawing.Size(142, 20)
		Me.txtFSelskap.TabIndex = 314
		Me.cboDato8.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboDato8.Location = New System.Drawing.Point(370, 13)
		Me.cboDato8.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.cboDato8.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me.cboDato8.Name = "cboDato8"
		Me.cboDato8.Size = New System.Drawing.Size(88, 20)
		Me.cboDato8.TabIndex = 313
		Me.cboDato9.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboDato9.Location = New System.Drawing.Point(370, 37)
		Me.cboDato9.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.cboDato9.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me.cboDato9.Name = "cboDato9"
		Me.cboDato9.Size = New System.Drawing.Size(88, 20)
		Me.cboDato9.TabIndex = 315
		Me.Label3.BorderColor = System.Drawing.Color.Black
		Me.Label3.BorderWidth = 1
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(240, 40)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(129, 17)
		Me.Label3.TabIndex = 340
		Me.Label3.Text = "Tannlegeerklæring utfylt"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label1.BorderColor = System.Drawing.Color.Black
		Me.Label1.BorderWidth = 1
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(131, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(237, 17)
		Me.Label1.TabIndex = 337
		Me.Label1.Text = "Tannlegeerklæring utfylt"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label2.BorderColor = System.Drawing.Color.Black
		Me.Label2.BorderWidth = 1
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(6, 40)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(97, 17)
		Me.Label2.TabIndex = 336
		Me.Label2.Text = "Forsikringsselskap"
		Me.lblSideNr.BorderColor = System.Drawing.Color.Black
		Me.lblSideNr.BorderWidth = 1
		Me.lblSideNr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSideNr.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSideNr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSideNr.Location = New System.Drawing.Point(611, 464)
		Me.lblSideNr.Name = "lblSideNr"
		Me.lblSideNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSideNr.Size = New System.Drawing.Size(97, 23)
		Me.lblSideNr.TabIndex = 339
		Me.lblSideNr.Text = "Side 1 av 2"
		Me.lblSideNr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._lblRontgen_1.BorderColor = System.Drawing.Color.Black
		Me._lblRontgen_1.BorderWidth = 1
		Me._lblRontgen_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRontgen_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblRontgen_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRontgen.SetIndex(Me._lblRontgen_1, CType(1, Short))
		Me._lblRontgen_1.Location = New System.Drawing.Point(5, 411)
		Me._lblRontgen_1.Name = "_lblRontgen_1"
		Me._lblRontgen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRontgen_1.Size = New System.Drawing.Size(102, 19)
		Me._lblRontgen_1.TabIndex = 334
		Me._lblRontgen_1.Text = "Røntgenfunn"
		Me._lblUndersok_1.BorderColor = System.Drawing.Color.Black
		Me._lblUndersok_1.BorderWidth = 1
		Me._lblUndersok_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUndersok_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUndersok_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUndersok.SetIndex(Me._lblUndersok_1, CType(1, Short))
		Me._lblUndersok_1.Location = New System.Drawing.Point(5, 243)
		Me._lblUndersok_1.Name = "_lblUndersok_1"
		Me._lblUndersok_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUndersok_1.Size = New System.Drawing.Size(102, 17)
		Me._lblUndersok_1.TabIndex = 333
		Me._lblUndersok_1.Text = "Undersøkelsesdato"
		Me._lblFarge_1.BorderColor = System.Drawing.Color.Black
		Me._lblFarge_1.BorderWidth = 1
		Me._lblFarge_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFarge_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFarge_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFarge.SetIndex(Me._lblFarge_1, CType(1, Short))
		Me._lblFarge_1.Location = New System.Drawing.Point(5, 363)
		Me._lblFarge_1.Name = "_lblFarge_1"
		Me._lblFarge_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFarge_1.Size = New System.Drawing.Size(102, 19)
		Me._lblFarge_1.TabIndex = 332
		Me._lblFarge_1.Text = "Farge"
		Me._lblPerkusjon_1.BorderColor = System.Drawing.Color.Black
		Me._lblPerkusjon_1.BorderWidth = 1
		Me._lblPerkusjon_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPerkusjon_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblPerkusjon_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPerkusjon.SetIndex(Me._lblPerkusjon_1, CType(1, Short))
		Me._lblPerkusjon_1.Location = New System.Drawing.Point(5, 339)
		Me._lblPerkusjon_1.Name = "_lblPerkusjon_1"
		Me._lblPerkusjon_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPerkusjon_1.Size = New System.Drawing.Size(102, 19)
		Me._lblPerkusjon_1.TabIndex = 331
		Me._lblPerkusjon_1.Text = "Perkusjonsømhet"
		Me._lblSublukasjon_1.BorderColor = System.Drawing.Color.Black
		Me._lblSublukasjon_1.BorderWidth = 1
		Me._lblSublukasjon_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSublukasjon_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblSublukasjon_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSublukasjon.SetIndex(Me._lblSublukasjon_1, CType(1, Short))
		Me._lblSublukasjon_1.Location = New System.Drawing.Point(5, 315)
		Me._lblSublukasjon_1.Name = "_lblSublukasjon_1"
		Me._lblSublukasjon_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSublukasjon_1.Size = New System.Drawing.Size(102, 19)
		Me._lblSublukasjon_1.TabIndex = 330
		Me._lblSublukasjon_1.Text = "Mobilitet"
		Me._lblLukasjon_1.BorderColor = System.Drawing.Color.Black
		Me._lblLukasjon_1.BorderWidth = 1
		Me._lblLukasjon_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLukasjon_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblLukasjon_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLukasjon.SetIndex(Me._lblLukasjon_1, CType(1, Short))
		Me._lblLukasjon_1.Location = New System.Drawing.Point(5, 291)
		Me._lblLukasjon_1.Name = "_lblLukasjon_1"
		Me._lblLukasjon_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLukasjon_1.Size = New System.Drawing.Size(102, 19)
		Me._lblLukasjon_1.TabIndex = 329
		Me._lblLukasjon_1.Text = "Stillingsforandring"
		Me._lblTann_1.BorderColor = System.Drawing.Color.Black
		Me._lblTann_1.BorderWidth = 1
		Me._lblTann_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTann_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTann_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTann.SetIndex(Me._lblTann_1, CType(1, Short))
		Me._lblTann_1.Location = New System.Drawing.Point(5, 267)
		Me._lblTann_1.Name = "_lblTann_1"
		Me._lblTann_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTann_1.Size = New System.Drawing.Size(102, 19)
		Me._lblTann_1.TabIndex = 328
		Me._lblTann_1.Text = "Tenner"
		Me._lblSensibilitet_1.BorderColor = System.Drawing.Color.Black
		Me._lblSensibilitet_1.BorderWidth = 1
		Me._lblSensibilitet_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSensibilitet_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblSensibilitet_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensibilitet.SetIndex(Me._lblSensibilitet_1, CType(1, Short))
		Me._lblSensibilitet_1.Location = New System.Drawing.Point(5, 387)
		Me._lblSensibilitet_1.Name = "_lblSensibilitet_1"
		Me._lblSensibilitet_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSensibilitet_1.Size = New System.Drawing.Size(102, 19)
		Me._lblSensibilitet_1.TabIndex = 327
		Me._lblSensibilitet_1.Text = "Sensibilitet"
		Me._lblRontgen_0.BorderColor = System.Drawing.Color.Black
		Me._lblRontgen_0.BorderWidth = 1
		Me._lblRontgen_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRontgen_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblRontgen_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRontgen.SetIndex(Me._lblRontgen_0, CType(0, Short))
		Me._lblRontgen_0.Location = New System.Drawing.Point(2, 179)
		Me._lblRontgen_0.Name = "_lblRontgen_0"
		Me._lblRontgen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRontgen_0.Size = New System.Drawing.Size(105, 19)
		Me._lblRontgen_0.TabIndex = 326
		Me._lblRontgen_0.Text = "Røntgenfunn"
		Me._lblUndersok_0.BorderColor = System.Drawing.Color.Black
		Me._lblUndersok_0.BorderWidth = 1
		Me._lblUndersok_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUndersok_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblUndersok_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUndersok.SetIndex(Me._lblUndersok_0, CType(0, Short))
		Me._lblUndersok_0.Location = New System.Drawing.Point(2, 15)
		Me._lblUndersok_0.Name = "_lblUndersok_0"
	End Sub
#End Region 
End Class
