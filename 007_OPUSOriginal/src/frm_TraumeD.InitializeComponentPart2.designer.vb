Partial Class frm_TraumeD
	Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponentPart2()
        Me._Sublukasjon_5.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Sublukasjon_5, OPUS.UI.General.FieldType.Chars)
        Me._Sublukasjon_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_5, CType(5, Short))
        Me._Sublukasjon_5.Location = New System.Drawing.Point(216, 96)
        Me._Sublukasjon_5.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Sublukasjon_5, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Sublukasjon_5, 0)
        Me._Sublukasjon_5.Name = "_Sublukasjon_5"
        Me._Sublukasjon_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_5.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_5.TabIndex = 48
        Me._Sublukasjon_4.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_4, True)
        Me._Sublukasjon_4.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_4.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Sublukasjon_4, OPUS.UI.General.FieldType.Chars)
        Me._Sublukasjon_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_4, CType(4, Short))
        Me._Sublukasjon_4.Location = New System.Drawing.Point(192, 96)
        Me._Sublukasjon_4.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Sublukasjon_4, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Sublukasjon_4, 0)
        Me._Sublukasjon_4.Name = "_Sublukasjon_4"
        Me._Sublukasjon_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_4.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_4.TabIndex = 42
        Me._Sublukasjon_3.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_3, True)
        Me._Sublukasjon_3.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_3.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Sublukasjon_3, OPUS.UI.General.FieldType.Chars)
        Me._Sublukasjon_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_3, CType(3, Short))
        Me._Sublukasjon_3.Location = New System.Drawing.Point(168, 96)
        Me._Sublukasjon_3.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Sublukasjon_3, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Sublukasjon_3, 0)
        Me._Sublukasjon_3.Name = "_Sublukasjon_3"
        Me._Sublukasjon_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_3.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_3.TabIndex = 36
        Me._Sublukasjon_2.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_2, True)
        Me._Sublukasjon_2.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_2.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Sublukasjon_2, OPUS.UI.General.FieldType.Chars)
        Me._Sublukasjon_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_2, CType(2, Short))
        Me._Sublukasjon_2.Location = New System.Drawing.Point(144, 96)
        Me._Sublukasjon_2.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Sublukasjon_2, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Sublukasjon_2, 0)
        Me._Sublukasjon_2.Name = "_Sublukasjon_2"
        Me._Sublukasjon_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_2.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_2.TabIndex = 30
        Me._Sublukasjon_1.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_1, True)
        Me._Sublukasjon_1.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_1.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Sublukasjon_1, OPUS.UI.General.FieldType.Chars)
        Me._Sublukasjon_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_1, CType(1, Short))
        Me._Sublukasjon_1.Location = New System.Drawing.Point(120, 96)
        Me._Sublukasjon_1.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Sublukasjon_1, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Sublukasjon_1, 0)
        Me._Sublukasjon_1.Name = "_Sublukasjon_1"
        Me._Sublukasjon_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_1.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_1.TabIndex = 24
        Me._Sublukasjon_0.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Sublukasjon_0, True)
        Me._Sublukasjon_0.BackColor = System.Drawing.SystemColors.Window
        Me._Sublukasjon_0.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Sublukasjon_0, OPUS.UI.General.FieldType.Chars)
        Me._Sublukasjon_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sublukasjon_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sublukasjon.SetIndex(Me._Sublukasjon_0, CType(0, Short))
        Me._Sublukasjon_0.Location = New System.Drawing.Point(96, 96)
        Me._Sublukasjon_0.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Sublukasjon_0, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Sublukasjon_0, 0)
        Me._Sublukasjon_0.Name = "_Sublukasjon_0"
        Me._Sublukasjon_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sublukasjon_0.Size = New System.Drawing.Size(24, 20)
        Me._Sublukasjon_0.TabIndex = 18
        Me._Lukasjon_5.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Lukasjon_5, True)
        Me._Lukasjon_5.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_5.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Lukasjon_5, OPUS.UI.General.FieldType.Chars)
        Me._Lukasjon_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_5, CType(5, Short))
        Me._Lukasjon_5.Location = New System.Drawing.Point(216, 72)
        Me._Lukasjon_5.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Lukasjon_5, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Lukasjon_5, 0)
        Me._Lukasjon_5.Name = "_Lukasjon_5"
        Me._Lukasjon_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_5.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_5.TabIndex = 47
        Me._Lukasjon_4.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Lukasjon_4, True)
        Me._Lukasjon_4.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_4.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Lukasjon_4, OPUS.UI.General.FieldType.Chars)
        Me._Lukasjon_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_4, CType(4, Short))
        Me._Lukasjon_4.Location = New System.Drawing.Point(192, 72)
        Me._Lukasjon_4.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Lukasjon_4, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Lukasjon_4, 0)
        Me._Lukasjon_4.Name = "_Lukasjon_4"
        Me._Lukasjon_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_4.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_4.TabIndex = 41
        Me._Lukasjon_3.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Lukasjon_3, True)
        Me._Lukasjon_3.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_3.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Lukasjon_3, OPUS.UI.General.FieldType.Chars)
        Me._Lukasjon_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_3, CType(3, Short))
        Me._Lukasjon_3.Location = New System.Drawing.Point(168, 72)
        Me._Lukasjon_3.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Lukasjon_3, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Lukasjon_3, 0)
        Me._Lukasjon_3.Name = "_Lukasjon_3"
        Me._Lukasjon_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_3.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_3.TabIndex = 35
        Me._Lukasjon_2.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Lukasjon_2, True)
        Me._Lukasjon_2.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_2.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Lukasjon_2, OPUS.UI.General.FieldType.Chars)
        Me._Lukasjon_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_2, CType(2, Short))
        Me._Lukasjon_2.Location = New System.Drawing.Point(144, 72)
        Me._Lukasjon_2.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Lukasjon_2, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Lukasjon_2, 0)
        Me._Lukasjon_2.Name = "_Lukasjon_2"
        Me._Lukasjon_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_2.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_2.TabIndex = 29
        Me._Lukasjon_1.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Lukasjon_1, True)
        Me._Lukasjon_1.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_1.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Lukasjon_1, OPUS.UI.General.FieldType.Chars)
        Me._Lukasjon_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_1, CType(1, Short))
        Me._Lukasjon_1.Location = New System.Drawing.Point(120, 72)
        Me._Lukasjon_1.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Lukasjon_1, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Lukasjon_1, 0)
        Me._Lukasjon_1.Name = "_Lukasjon_1"
        Me._Lukasjon_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_1.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_1.TabIndex = 23
        Me._Lukasjon_0.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Lukasjon_0, True)
        Me._Lukasjon_0.BackColor = System.Drawing.SystemColors.Window
        Me._Lukasjon_0.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Lukasjon_0, OPUS.UI.General.FieldType.Chars)
        Me._Lukasjon_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lukasjon_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lukasjon.SetIndex(Me._Lukasjon_0, CType(0, Short))
        Me._Lukasjon_0.Location = New System.Drawing.Point(96, 72)
        Me._Lukasjon_0.MaxLength = 2
        MyBase.ErrorProvider.SetMaxSize(Me._Lukasjon_0, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Lukasjon_0, 0)
        Me._Lukasjon_0.Name = "_Lukasjon_0"
        Me._Lukasjon_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Lukasjon_0.Size = New System.Drawing.Size(24, 20)
        Me._Lukasjon_0.TabIndex = 17
        Me._Tann_5.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Tann_5, True)
        Me._Tann_5.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_5.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Tann_5, OPUS.UI.General.FieldType.Chars)
        Me._Tann_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_5, CType(5, Short))
        Me._Tann_5.Location = New System.Drawing.Point(216, 48)
        Me._Tann_5.MaxLength = 3
        MyBase.ErrorProvider.SetMaxSize(Me._Tann_5, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Tann_5, 0)
        Me._Tann_5.Name = "_Tann_5"
        Me._Tann_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_5.Size = New System.Drawing.Size(24, 20)
        Me._Tann_5.TabIndex = 46
        Me._Tann_4.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Tann_4, True)
        Me._Tann_4.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_4.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Tann_4, OPUS.UI.General.FieldType.Chars)
        Me._Tann_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_4, CType(4, Short))
        Me._Tann_4.Location = New System.Drawing.Point(192, 48)
        Me._Tann_4.MaxLength = 3
        MyBase.ErrorProvider.SetMaxSize(Me._Tann_4, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Tann_4, 0)
        Me._Tann_4.Name = "_Tann_4"
        Me._Tann_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_4.Size = New System.Drawing.Size(24, 20)
        Me._Tann_4.TabIndex = 40
        Me._Tann_3.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Tann_3, True)
        Me._Tann_3.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_3.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Tann_3, OPUS.UI.General.FieldType.Chars)
        Me._Tann_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_3, CType(3, Short))
        Me._Tann_3.Location = New System.Drawing.Point(168, 48)
        Me._Tann_3.MaxLength = 3
        MyBase.ErrorProvider.SetMaxSize(Me._Tann_3, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Tann_3, 0)
        Me._Tann_3.Name = "_Tann_3"
        Me._Tann_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_3.Size = New System.Drawing.Size(24, 20)
        Me._Tann_3.TabIndex = 34
        Me._Tann_2.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Tann_2, True)
        Me._Tann_2.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_2.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Tann_2, OPUS.UI.General.FieldType.Chars)
        Me._Tann_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_2, CType(2, Short))
        Me._Tann_2.Location = New System.Drawing.Point(144, 48)
        Me._Tann_2.MaxLength = 3
        MyBase.ErrorProvider.SetMaxSize(Me._Tann_2, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Tann_2, 0)
        Me._Tann_2.Name = "_Tann_2"
        Me._Tann_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_2.Size = New System.Drawing.Size(24, 20)
        Me._Tann_2.TabIndex = 28
        Me._Tann_1.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Tann_1, True)
        Me._Tann_1.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_1.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Tann_1, OPUS.UI.General.FieldType.Chars)
        Me._Tann_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_1, CType(1, Short))
        Me._Tann_1.Location = New System.Drawing.Point(120, 48)
        Me._Tann_1.MaxLength = 3
        MyBase.ErrorProvider.SetMaxSize(Me._Tann_1, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Tann_1, 0)
        Me._Tann_1.Name = "_Tann_1"
        Me._Tann_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_1.Size = New System.Drawing.Size(24, 20)
        Me._Tann_1.TabIndex = 22
        Me._Tann_0.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me._Tann_0, True)
        Me._Tann_0.BackColor = System.Drawing.SystemColors.Window
        Me._Tann_0.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me._Tann_0, OPUS.UI.General.FieldType.Chars)
        Me._Tann_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Tann_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tann.SetIndex(Me._Tann_0, CType(0, Short))
        Me._Tann_0.Location = New System.Drawing.Point(96, 48)
        Me._Tann_0.MaxLength = 3
        MyBase.ErrorProvider.SetMaxSize(Me._Tann_0, 0)
        MyBase.ErrorProvider.SetMinSize(Me._Tann_0, 0)
        Me._Tann_0.Name = "_Tann_0"
        Me._Tann_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Tann_0.Size = New System.Drawing.Size(24, 20)
        Me._Tann_0.TabIndex = 16
        Me.UDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.UDato.Location = New System.Drawing.Point(8, 24)
        Me.UDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.UDato.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.UDato.Name = "UDato"
        Me.UDato.Size = New System.Drawing.Size(88, 20)
        Me.UDato.TabIndex = 15
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(5, 168)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(95, 17)
        Me.Label21.TabIndex = 43
        Me.Label21.Text = "Sensibilitet"
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(161, 17)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Undersøkelsesdato"
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(5, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(95, 17)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "Tenner"
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(5, 72)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(95, 17)
        Me.Label17.TabIndex = 39
        Me.Label17.Text = "Stillingsforandring"
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(5, 96)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(95, 17)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "Mobilitet"
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(5, 120)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(95, 17)
        Me.Label19.TabIndex = 41
        Me.Label19.Text = "Perkusjonsømhet"
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(5, 144)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(95, 17)
        Me.Label20.TabIndex = 42
        Me.Label20.Text = "Farge"
        Me.Frame9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame9.Location = New System.Drawing.Point(480, 192)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame9.Size = New System.Drawing.Size(241, 65)
        Me.Frame9.TabIndex = 80
        Me.Frame9.TabStop = False
        Me.Frame9.Text = "Røntgenfunn"
        Me.RontgenFunn.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me.RontgenFunn, True)
        Me.RontgenFunn.BackColor = System.Drawing.SystemColors.Window
        Me.RontgenFunn.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me.RontgenFunn, OPUS.UI.General.FieldType.Chars)
        Me.RontgenFunn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RontgenFunn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RontgenFunn.Location = New System.Drawing.Point(488, 208)
        Me.RontgenFunn.MaxLength = 0
        MyBase.ErrorProvider.SetMaxSize(Me.RontgenFunn, 0)
        MyBase.ErrorProvider.SetMinSize(Me.RontgenFunn, 0)
        Me.RontgenFunn.Multiline = True
        Me.RontgenFunn.Name = "RontgenFunn"
        Me.RontgenFunn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RontgenFunn.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RontgenFunn.Size = New System.Drawing.Size(225, 41)
        Me.RontgenFunn.TabIndex = 52
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.Location = New System.Drawing.Point(280, 0)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(193, 65)
        Me.Frame3.TabIndex = 23
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Allmentilstand"
        Me.Allmen.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me.Allmen, True)
        Me.Allmen.BackColor = System.Drawing.SystemColors.Window
        Me.Allmen.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me.Allmen, OPUS.UI.General.FieldType.Chars)
        Me.Allmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Allmen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Allmen.Location = New System.Drawing.Point(288, 17)
        Me.Allmen.MaxLength = 0
        MyBase.ErrorProvider.SetMaxSize(Me.Allmen, 0)
        MyBase.ErrorProvider.SetMinSize(Me.Allmen, 0)
        Me.Allmen.Multiline = True
        Me.Allmen.Name = "Allmen"
        Me.Allmen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Allmen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Allmen.Size = New System.Drawing.Size(177, 41)
        Me.Allmen.TabIndex = 10
        Me.Frame1.Controls.Add(Me.TDato)
        Me.Frame1.Controls.Add(Me.TTenner)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(265, 65)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Tidligere skade"
        Me.TDato.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me.TDato, True)
        Me.TDato.BackColor = System.Drawing.SystemColors.Window
        Me.TDato.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me.TDato, OPUS.UI.General.FieldType.Chars)
        Me.TDato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TDato.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TDato.Location = New System.Drawing.Point(96, 16)
        Me.TDato.MaxLength = 14
        MyBase.ErrorProvider.SetMaxSize(Me.TDato, 0)
        MyBase.ErrorProvider.SetMinSize(Me.TDato, 0)
        Me.TDato.Name = "TDato"
        Me.TDato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TDato.Size = New System.Drawing.Size(107, 20)
        Me.TDato.TabIndex = 0
        Me.TTenner.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me.TTenner, True)
        Me.TTenner.BackColor = System.Drawing.SystemColors.Window
        Me.TTenner.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me.TTenner, OPUS.UI.General.FieldType.Chars)
        Me.TTenner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TTenner.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TTenner.Location = New System.Drawing.Point(96, 40)
        Me.TTenner.MaxLength = 50
        MyBase.ErrorProvider.SetMaxSize(Me.TTenner, 0)
        MyBase.ErrorProvider.SetMinSize(Me.TTenner, 0)
        Me.TTenner.Name = "TTenner"
        Me.TTenner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TTenner.Size = New System.Drawing.Size(161, 20)
        Me.TTenner.TabIndex = 1
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(14, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Hvilke tenner"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(2, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(93, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Dato (måned/år)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Frame2.Controls.Add(Me.NKlokke)
        Me.Frame2.Controls.Add(Me.NDato)
        Me.Frame2.Controls.Add(Me.Label9)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 64)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(265, 121)
        Me.Frame2.TabIndex = 5
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Nåværende skade"
        Me.NHendelse.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me.NHendelse, True)
        Me.NHendelse.BackColor = System.Drawing.SystemColors.Window
        Me.NHendelse.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me.NHendelse, OPUS.UI.General.FieldType.Chars)
        Me.NHendelse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NHendelse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NHendelse.Location = New System.Drawing.Point(16, 160)
        Me.NHendelse.MaxLength = 0
        MyBase.ErrorProvider.SetMaxSize(Me.NHendelse, 0)
        MyBase.ErrorProvider.SetMinSize(Me.NHendelse, 0)
        Me.NHendelse.Multiline = True
        Me.NHendelse.Name = "NHendelse"
        Me.NHendelse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NHendelse.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NHendelse.Size = New System.Drawing.Size(249, 19)
        Me.NHendelse.TabIndex = 5
        Me.NSkadested.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me.NSkadested, True)
        Me.NSkadested.BackColor = System.Drawing.SystemColors.Window
        Me.NSkadested.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me.NSkadested, OPUS.UI.General.FieldType.Chars)
        Me.NSkadested.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NSkadested.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NSkadested.Location = New System.Drawing.Point(16, 120)
        Me.NSkadested.MaxLength = 0
        MyBase.ErrorProvider.SetMaxSize(Me.NSkadested, 0)
        MyBase.ErrorProvider.SetMinSize(Me.NSkadested, 0)
        Me.NSkadested.Multiline = True
        Me.NSkadested.Name = "NSkadested"
        Me.NSkadested.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NSkadested.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NSkadested.Size = New System.Drawing.Size(249, 19)
        Me.NSkadested.TabIndex = 4
        Me.NKlokke.Location = New System.Drawing.Point(204, 16)
        Me.NKlokke.Name = "NKlokke"
        Me.NKlokke.Size = New System.Drawing.Size(41, 20)
        Me.NKlokke.TabIndex = 3
        Me.NDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.NDato.Location = New System.Drawing.Point(56, 16)
        Me.NDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.NDato.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.NDato.Name = "NDato"
        Me.NDato.Size = New System.Drawing.Size(88, 20)
        Me.NDato.TabIndex = 2
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(241, 17)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Hendelsesforløp"
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(241, 17)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Skadested"
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(154, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(49, 17)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Klokke"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(6, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(49, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Dato"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Frame11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame11.Location = New System.Drawing.Point(480, 256)
        Me.Frame11.Name = "Frame11"
        Me.Frame11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame11.Size = New System.Drawing.Size(241, 81)
        Me.Frame11.TabIndex = 82
        Me.Frame11.TabStop = False
        Me.Frame11.Text = "Merknader"
        Me.Merknader.AcceptsReturn = True
        MyBase.ErrorProvider.SetAllowEmpty(Me.Merknader, True)
        Me.Merknader.BackColor = System.Drawing.SystemColors.Window
        Me.Merknader.Cursor = System.Windows.Forms.Cursors.IBeam
        MyBase.ErrorProvider.SetFieldType(Me.Merknader, OPUS.UI.General.FieldType.Chars)
        Me.Merknader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Merknader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Merknader.Location = New System.Drawing.Point(488, 271)
        Me.Merknader.MaxLength = 0
        MyBase.ErrorProvider.SetMaxSize(Me.Merknader, 0)
        MyBase.ErrorProvider.SetMinSize(Me.Merknader, 0)
        Me.Merknader.Multiline = True
        Me.Merknader.Name = "Merknader"
        Me.Merknader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Merknader.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Merknader.Size = New System.Drawing.Size(225, 57)
        Me.Merknader.TabIndex = 53
        Me.Frame5.Controls.Add(Me.FDato)
        Me.Frame5.Controls.Add(Me.Label11)
        Me.Frame5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
