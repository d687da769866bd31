Partial Friend Class frmSERequest
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Private Sub InitializeComponentPart4()
		_txtCaries_20.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtCaries_20, 0)
		Me.ErrorProvider.SetMinSize(_txtCaries_20, 0)
		_txtCaries_20.Multiline = True
		_txtCaries_20.Name = "_txtCaries_20"
		_txtCaries_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtCaries_20.Size = New System.Drawing.Size(33, 34)
		_txtCaries_20.TabIndex = 117
		_txtCaries_19.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtCaries_19, True)
		_txtCaries_19.BackColor = System.Drawing.SystemColors.Window
		_txtCaries_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtCaries_19, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtCaries_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtCaries_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCaries.SetIndex(_txtCaries_19, CType(19, Short))
		_txtCaries_19.Location = New System.Drawing.Point(168, 64)
		_txtCaries_19.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtCaries_19, 0)
		Me.ErrorProvider.SetMinSize(_txtCaries_19, 0)
		_txtCaries_19.Multiline = True
		_txtCaries_19.Name = "_txtCaries_19"
		_txtCaries_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtCaries_19.Size = New System.Drawing.Size(33, 34)
		_txtCaries_19.TabIndex = 116
		_txtCaries_18.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtCaries_18, True)
		_txtCaries_18.BackColor = System.Drawing.SystemColors.Window
		_txtCaries_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtCaries_18, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtCaries_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtCaries_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCaries.SetIndex(_txtCaries_18, CType(18, Short))
		_txtCaries_18.Location = New System.Drawing.Point(136, 64)
		_txtCaries_18.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtCaries_18, 0)
		Me.ErrorProvider.SetMinSize(_txtCaries_18, 0)
		_txtCaries_18.Multiline = True
		_txtCaries_18.Name = "_txtCaries_18"
		_txtCaries_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtCaries_18.Size = New System.Drawing.Size(33, 34)
		_txtCaries_18.TabIndex = 115
		_txtCaries_17.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtCaries_17, True)
		_txtCaries_17.BackColor = System.Drawing.SystemColors.Window
		_txtCaries_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtCaries_17, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtCaries_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtCaries_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCaries.SetIndex(_txtCaries_17, CType(17, Short))
		_txtCaries_17.Location = New System.Drawing.Point(104, 64)
		_txtCaries_17.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtCaries_17, 0)
		Me.ErrorProvider.SetMinSize(_txtCaries_17, 0)
		_txtCaries_17.Multiline = True
		_txtCaries_17.Name = "_txtCaries_17"
		_txtCaries_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtCaries_17.Size = New System.Drawing.Size(33, 34)
		_txtCaries_17.TabIndex = 114
		_txtCaries_16.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtCaries_16, True)
		_txtCaries_16.BackColor = System.Drawing.SystemColors.Window
		_txtCaries_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtCaries_16, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtCaries_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtCaries_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCaries.SetIndex(_txtCaries_16, CType(16, Short))
		_txtCaries_16.Location = New System.Drawing.Point(72, 64)
		_txtCaries_16.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtCaries_16, 0)
		Me.ErrorProvider.SetMinSize(_txtCaries_16, 0)
		_txtCaries_16.Multiline = True
		_txtCaries_16.Name = "_txtCaries_16"
		_txtCaries_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtCaries_16.Size = New System.Drawing.Size(33, 34)
		_txtCaries_16.TabIndex = 113
		_txtPrev_31.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_31, True)
		_txtPrev_31.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_31.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_31, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_31.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_31, CType(31, Short))
		_txtPrev_31.Location = New System.Drawing.Point(552, 25)
		_txtPrev_31.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_31, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_31, 0)
		_txtPrev_31.Multiline = True
		_txtPrev_31.Name = "_txtPrev_31"
		_txtPrev_31.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_31.Size = New System.Drawing.Size(33, 40)
		_txtPrev_31.TabIndex = 112
		_txtPrev_30.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_30, True)
		_txtPrev_30.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_30.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_30, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_30.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_30, CType(30, Short))
		_txtPrev_30.Location = New System.Drawing.Point(520, 25)
		_txtPrev_30.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_30, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_30, 0)
		_txtPrev_30.Multiline = True
		_txtPrev_30.Name = "_txtPrev_30"
		_txtPrev_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_30.Size = New System.Drawing.Size(33, 40)
		_txtPrev_30.TabIndex = 111
		_txtPrev_29.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_29, True)
		_txtPrev_29.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_29.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_29, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_29.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_29, CType(29, Short))
		_txtPrev_29.Location = New System.Drawing.Point(488, 25)
		_txtPrev_29.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_29, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_29, 0)
		_txtPrev_29.Multiline = True
		_txtPrev_29.Name = "_txtPrev_29"
		_txtPrev_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_29.Size = New System.Drawing.Size(33, 40)
		_txtPrev_29.TabIndex = 110
		_txtPrev_28.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_28, True)
		_txtPrev_28.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_28.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_28, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_28.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_28, CType(28, Short))
		_txtPrev_28.Location = New System.Drawing.Point(456, 25)
		_txtPrev_28.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_28, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_28, 0)
		_txtPrev_28.Multiline = True
		_txtPrev_28.Name = "_txtPrev_28"
		_txtPrev_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_28.Size = New System.Drawing.Size(33, 40)
		_txtPrev_28.TabIndex = 109
		_txtPrev_27.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_27, True)
		_txtPrev_27.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_27.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_27, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_27.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_27, CType(27, Short))
		_txtPrev_27.Location = New System.Drawing.Point(424, 25)
		_txtPrev_27.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_27, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_27, 0)
		_txtPrev_27.Multiline = True
		_txtPrev_27.Name = "_txtPrev_27"
		_txtPrev_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_27.Size = New System.Drawing.Size(33, 40)
		_txtPrev_27.TabIndex = 108
		_txtPrev_26.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_26, True)
		_txtPrev_26.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_26.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_26, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_26.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_26, CType(26, Short))
		_txtPrev_26.Location = New System.Drawing.Point(392, 25)
		_txtPrev_26.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_26, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_26, 0)
		_txtPrev_26.Multiline = True
		_txtPrev_26.Name = "_txtPrev_26"
		_txtPrev_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_26.Size = New System.Drawing.Size(33, 40)
		_txtPrev_26.TabIndex = 107
		_txtPrev_25.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_25, True)
		_txtPrev_25.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_25.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_25, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_25.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_25, CType(25, Short))
		_txtPrev_25.Location = New System.Drawing.Point(360, 25)
		_txtPrev_25.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_25, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_25, 0)
		_txtPrev_25.Multiline = True
		_txtPrev_25.Name = "_txtPrev_25"
		_txtPrev_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_25.Size = New System.Drawing.Size(33, 40)
		_txtPrev_25.TabIndex = 106
		_txtPrev_24.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_24, True)
		_txtPrev_24.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_24.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_24, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_24.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_24, CType(24, Short))
		_txtPrev_24.Location = New System.Drawing.Point(328, 25)
		_txtPrev_24.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_24, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_24, 0)
		_txtPrev_24.Multiline = True
		_txtPrev_24.Name = "_txtPrev_24"
		_txtPrev_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_24.Size = New System.Drawing.Size(33, 40)
		_txtPrev_24.TabIndex = 105
		_txtPrev_23.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_23, True)
		_txtPrev_23.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_23.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_23, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_23, CType(23, Short))
		_txtPrev_23.Location = New System.Drawing.Point(296, 25)
		_txtPrev_23.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_23, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_23, 0)
		_txtPrev_23.Multiline = True
		_txtPrev_23.Name = "_txtPrev_23"
		_txtPrev_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_23.Size = New System.Drawing.Size(33, 40)
		_txtPrev_23.TabIndex = 104
		_txtPrev_22.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_22, True)
		_txtPrev_22.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_22, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_22, CType(22, Short))
		_txtPrev_22.Location = New System.Drawing.Point(264, 25)
		_txtPrev_22.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_22, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_22, 0)
		_txtPrev_22.Multiline = True
		_txtPrev_22.Name = "_txtPrev_22"
		_txtPrev_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_22.Size = New System.Drawing.Size(33, 40)
		_txtPrev_22.TabIndex = 103
		_txtPrev_21.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_21, True)
		_txtPrev_21.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_21, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_21, CType(21, Short))
		_txtPrev_21.Location = New System.Drawing.Point(232, 25)
		_txtPrev_21.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_21, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_21, 0)
		_txtPrev_21.Multiline = True
		_txtPrev_21.Name = "_txtPrev_21"
		_txtPrev_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_21.Size = New System.Drawing.Size(33, 40)
		_txtPrev_21.TabIndex = 102
		_txtPrev_20.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_20, True)
		_txtPrev_20.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_20, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_20, CType(20, Short))
		_txtPrev_20.Location = New System.Drawing.Point(200, 25)
		_txtPrev_20.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_20, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_20, 0)
		_txtPrev_20.Multiline = True
		_txtPrev_20.Name = "_txtPrev_20"
		_txtPrev_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_20.Size = New System.Drawing.Size(33, 40)
		_txtPrev_20.TabIndex = 101
		_txtPrev_19.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_19, True)
		_txtPrev_19.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_19, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_19, CType(19, Short))
		_txtPrev_19.Location = New System.Drawing.Point(168, 25)
		_txtPrev_19.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_19, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_19, 0)
		_txtPrev_19.Multiline = True
		_txtPrev_19.Name = "_txtPrev_19"
		_txtPrev_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_19.Size = New System.Drawing.Size(33, 40)
		_txtPrev_19.TabIndex = 100
		_txtPrev_18.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_18, True)
		_txtPrev_18.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_18, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_18, CType(18, Short))
		_txtPrev_18.Location = New System.Drawing.Point(136, 25)
		_txtPrev_18.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_18, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_18, 0)
		_txtPrev_18.Multiline = True
		_txtPrev_18.Name = "_txtPrev_18"
		_txtPrev_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_18.Size = New System.Drawing.Size(33, 40)
		_txtPrev_18.TabIndex = 99
		_txtPrev_17.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_17, True)
		_txtPrev_17.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_17, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_17, CType(17, Short))
		_txtPrev_17.Location = New System.Drawing.Point(104, 25)
		_txtPrev_17.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_17, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_17, 0)
		_txtPrev_17.Multiline = True
		_txtPrev_17.Name = "_txtPrev_17"
		_txtPrev_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_17.Size = New System.Drawing.Size(33, 40)
		_txtPrev_17.TabIndex = 98
		_txtPrev_16.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_txtPrev_16, True)
		_txtPrev_16.BackColor = System.Drawing.SystemColors.Window
		_txtPrev_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_txtPrev_16, OPUS.UI.General.FieldType.STRING_TYPE)
		_txtPrev_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtPrev_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrev.SetIndex(_txtPrev_16, CType(16, Short))
		_txtPrev_16.Location = New System.Drawing.Point(72, 25)
		_txtPrev_16.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_txtPrev_16, 0)
		Me.ErrorProvider.SetMinSize(_txtPrev_16, 0)
		_txtPrev_16.Multiline = True
		_txtPrev_16.Name = "_txtPrev_16"
		_txtPrev_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtPrev_16.Size = New System.Drawing.Size(33, 40)
		_txtPrev_16.TabIndex = 97
		_lblApikal_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblApikal_1.Cursor = System.Windows.Forms.Cursors.Default
		_lblApikal_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblApikal_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblApikal.SetIndex(_lblApikal_1, CType(1, Short))
		_lblApikal_1.Location = New System.Drawing.Point(3, 128)
		_lblApikal_1.Name = "_lblApikal_1"
		_lblApikal_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblApikal_1.Size = New System.Drawing.Size(70, 33)
		_lblApikal_1.TabIndex = 312
		_lblApikal_1.Text = "Apikala förändringar"
		_lblPeriodontics_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblPeriodontics_1.Cursor = System.Windows.Forms.Cursors.Default
		_lblPeriodontics_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblPeriodontics_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPeriodontics.SetIndex(_lblPeriodontics_1, CType(1, Short))
		_lblPeriodontics_1.Location = New System.Drawing.Point(3, 96)
		_lblPeriodontics_1.Name = "_lblPeriodontics_1"
		_lblPeriodontics_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblPeriodontics_1.Size = New System.Drawing.Size(70, 33)
		_lblPeriodontics_1.TabIndex = 256
		_lblPeriodontics_1.Text = "Parodontal diagnos"
		_lblCaries_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblCaries_1.Cursor = System.Windows.Forms.Cursors.Default
		_lblCaries_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblCaries_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCaries.SetIndex(_lblCaries_1, CType(1, Short))
		_lblCaries_1.Location = New System.Drawing.Point(3, 64)
		_lblCaries_1.Name = "_lblCaries_1"
		_lblCaries_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblCaries_1.Size = New System.Drawing.Size(70, 33)
		_lblCaries_1.TabIndex = 257
		_lblCaries_1.Text = "Karies"
		_lblPrev_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblPrev_1.Cursor = System.Windows.Forms.Cursors.Default
		_lblPrev_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblPrev_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPrev.SetIndex(_lblPrev_1, CType(1, Short))
		_lblPrev_1.Location = New System.Drawing.Point(3, 24)
		_lblPrev_1.Name = "_lblPrev_1"
		_lblPrev_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblPrev_1.Size = New System.Drawing.Size(70, 40)
		_lblPrev_1.TabIndex = 258
		_lblPrev_1.Text = "Föregående tandvård"
		_lblTooth_31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_31.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_31.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_31, CType(31, Short))
		_lblTooth_31.Location = New System.Drawing.Point(552, 8)
		_lblTooth_31.Name = "_lblTooth_31"
		_lblTooth_31.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_31.Size = New System.Drawing.Size(32, 17)
		_lblTooth_31.TabIndex = 240
		_lblTooth_31.Text = "38"
		_lblTooth_31.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_30.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_30.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_30, CType(30, Short))
		_lblTooth_30.Location = New System.Drawing.Point(520, 8)
		_lblTooth_30.Name = "_lblTooth_30"
		_lblTooth_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_30.Size = New System.Drawing.Size(32, 17)
		_lblTooth_30.TabIndex = 241
		_lblTooth_30.Text = "37"
		_lblTooth_30.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_29.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_29, CType(29, Short))
		_lblTooth_29.Location = New System.Drawing.Point(488, 8)
		_lblTooth_29.Name = "_lblTooth_29"
		_lblTooth_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_29.Size = New System.Drawing.Size(32, 17)
		_lblTooth_29.TabIndex = 242
		_lblTooth_29.Text = "36"
		_lblTooth_29.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_28.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_28, CType(28, Short))
		_lblTooth_28.Location = New System.Drawing.Point(456, 8)
		_lblTooth_28.Name = "_lblTooth_28"
		_lblTooth_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_28.Size = New System.Drawing.Size(32, 17)
		_lblTooth_28.TabIndex = 243
		_lblTooth_28.Text = "35"
		_lblTooth_28.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_27.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_27, CType(27, Short))
		_lblTooth_27.Location = New System.Drawing.Point(424, 8)
		_lblTooth_27.Name = "_lblTooth_27"
		_lblTooth_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_27.Size = New System.Drawing.Size(32, 17)
		_lblTooth_27.TabIndex = 244
		_lblTooth_27.Text = "34"
		_lblTooth_27.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_26.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_26, CType(26, Short))
		_lblTooth_26.Location = New System.Drawing.Point(392, 8)
		_lblTooth_26.Name = "_lblTooth_26"
		_lblTooth_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_26.Size = New System.Drawing.Size(32, 17)
		_lblTooth_26.TabIndex = 245
		_lblTooth_26.Text = "33"
		_lblTooth_26.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_25.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_25, CType(25, Short))
		_lblTooth_25.Location = New System.Drawing.Point(360, 8)
		_lblTooth_25.Name = "_lblTooth_25"
		_lblTooth_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_25.Size = New System.Drawing.Size(32, 17)
		_lblTooth_25.TabIndex = 246
		_lblTooth_25.Text = "32"
		_lblTooth_25.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_24.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_24, CType(24, Short))
		_lblTooth_24.Location = New System.Drawing.Point(328, 8)
		_lblTooth_24.Name = "_lblTooth_24"
		_lblTooth_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_24.Size = New System.Drawing.Size(32, 17)
		_lblTooth_24.TabIndex = 247
		_lblTooth_24.Text = "31"
		_lblTooth_24.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_23.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_23, CType(23, Short))
		_lblTooth_23.Location = New System.Drawing.Point(296, 8)
		_lblTooth_23.Name = "_lblTooth_23"
		_lblTooth_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_23.Size = New System.Drawing.Size(32, 17)
		_lblTooth_23.TabIndex = 248
		_lblTooth_23.Text = "41"
		_lblTooth_23.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_22.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_22, CType(22, Short))
		_lblTooth_22.Location = New System.Drawing.Point(264, 8)
		_lblTooth_22.Name = "_lblTooth_22"
		_lblTooth_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_22.Size = New System.Drawing.Size(32, 17)
		_lblTooth_22.TabIndex = 249
		_lblTooth_22.Text = "42"
		_lblTooth_22.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_21.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_21, CType(21, Short))
		_lblTooth_21.Location = New System.Drawing.Point(232, 8)
		_lblTooth_21.Name = "_lblTooth_21"
		_lblTooth_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_21.Size = New System.Drawing.Size(32, 17)
		_lblTooth_21.TabIndex = 250
		_lblTooth_21.Text = "43"
		_lblTooth_21.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_20.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_20, CType(20, Short))
		_lblTooth_20.Location = New System.Drawing.Point(200, 8)
		_lblTooth_20.Name = "_lblTooth_20"
		_lblTooth_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_20.Size = New System.Drawing.Size(32, 17)
		_lblTooth_20.TabIndex = 251
		_lblTooth_20.Text = "44"
		_lblTooth_20.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_19.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_19, CType(19, Short))
		_lblTooth_19.Location = New System.Drawing.Point(168, 8)
		_lblTooth_19.Name = "_lblTooth_19"
		_lblTooth_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_19.Size = New System.Drawing.Size(32, 17)
		_lblTooth_19.TabIndex = 252
		_lblTooth_19.Text = "45"
		_lblTooth_19.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_18.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_18, CType(18, Short))
		_lblTooth_18.Location = New System.Drawing.Point(136, 8)
		_lblTooth_18.Name = "_lblTooth_18"
		_lblTooth_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_18.Size = New System.Drawing.Size(32, 17)
		_lblTooth_18.TabIndex = 253
		_lblTooth_18.Text = "46"
		_lblTooth_18.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_17.Cursor = System.Windows.Forms.Cursors.Default
		_lblTooth_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_lblTooth_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTooth.SetIndex(_lblTooth_17, CType(17, Short))
		_lblTooth_17.Location = New System.Drawing.Point(104, 8)
		_lblTooth_17.Name = "_lblTooth_17"
		_lblTooth_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		_lblTooth_17.Size = New System.Drawing.Size(32, 17)
		_lblTooth_17.TabIndex = 254
		_lblTooth_17.Text = "47"
		_lblTooth_17.TextAlign = System.Drawing.ContentAlignment.TopCenter
		_lblTooth_16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_lblTooth_16.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
#End Region 
End Class
