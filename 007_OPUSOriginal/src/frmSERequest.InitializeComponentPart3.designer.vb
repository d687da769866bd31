Partial Class frmSERequest
    Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponentPart3()
        Me._txtApikal_25.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_25, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_25, 0)
        Me._txtApikal_25.Multiline = True
        Me._txtApikal_25.Name = "_txtApikal_25"
        Me._txtApikal_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_25.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_25.TabIndex = 154
        Me._txtApikal_26.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_26, True)
        Me._txtApikal_26.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_26, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtApikal_26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_26, CType(26, Short))
        Me._txtApikal_26.Location = New System.Drawing.Point(392, 128)
        Me._txtApikal_26.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_26, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_26, 0)
        Me._txtApikal_26.Multiline = True
        Me._txtApikal_26.Name = "_txtApikal_26"
        Me._txtApikal_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_26.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_26.TabIndex = 155
        Me._txtApikal_27.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_27, True)
        Me._txtApikal_27.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_27, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtApikal_27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_27, CType(27, Short))
        Me._txtApikal_27.Location = New System.Drawing.Point(424, 128)
        Me._txtApikal_27.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_27, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_27, 0)
        Me._txtApikal_27.Multiline = True
        Me._txtApikal_27.Name = "_txtApikal_27"
        Me._txtApikal_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_27.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_27.TabIndex = 156
        Me._txtApikal_28.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_28, True)
        Me._txtApikal_28.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_28, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtApikal_28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_28, CType(28, Short))
        Me._txtApikal_28.Location = New System.Drawing.Point(456, 128)
        Me._txtApikal_28.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_28, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_28, 0)
        Me._txtApikal_28.Multiline = True
        Me._txtApikal_28.Name = "_txtApikal_28"
        Me._txtApikal_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_28.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_28.TabIndex = 157
        Me._txtApikal_29.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_29, True)
        Me._txtApikal_29.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_29, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtApikal_29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_29, CType(29, Short))
        Me._txtApikal_29.Location = New System.Drawing.Point(488, 128)
        Me._txtApikal_29.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_29, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_29, 0)
        Me._txtApikal_29.Multiline = True
        Me._txtApikal_29.Name = "_txtApikal_29"
        Me._txtApikal_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_29.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_29.TabIndex = 158
        Me._txtApikal_30.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_30, True)
        Me._txtApikal_30.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_30, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtApikal_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_30, CType(30, Short))
        Me._txtApikal_30.Location = New System.Drawing.Point(520, 128)
        Me._txtApikal_30.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_30, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_30, 0)
        Me._txtApikal_30.Multiline = True
        Me._txtApikal_30.Name = "_txtApikal_30"
        Me._txtApikal_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_30.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_30.TabIndex = 159
        Me._txtApikal_31.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_31, True)
        Me._txtApikal_31.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_31, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtApikal_31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_31, CType(31, Short))
        Me._txtApikal_31.Location = New System.Drawing.Point(552, 128)
        Me._txtApikal_31.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_31, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_31, 0)
        Me._txtApikal_31.Multiline = True
        Me._txtApikal_31.Name = "_txtApikal_31"
        Me._txtApikal_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_31.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_31.TabIndex = 160
        Me._txtPerio_31.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_31, True)
        Me._txtPerio_31.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_31, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_31, CType(31, Short))
        Me._txtPerio_31.Location = New System.Drawing.Point(552, 96)
        Me._txtPerio_31.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_31, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_31, 0)
        Me._txtPerio_31.Multiline = True
        Me._txtPerio_31.Name = "_txtPerio_31"
        Me._txtPerio_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_31.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_31.TabIndex = 144
        Me._txtPerio_30.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_30, True)
        Me._txtPerio_30.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_30, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_30, CType(30, Short))
        Me._txtPerio_30.Location = New System.Drawing.Point(520, 96)
        Me._txtPerio_30.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_30, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_30, 0)
        Me._txtPerio_30.Multiline = True
        Me._txtPerio_30.Name = "_txtPerio_30"
        Me._txtPerio_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_30.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_30.TabIndex = 143
        Me._txtPerio_29.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_29, True)
        Me._txtPerio_29.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_29, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_29, CType(29, Short))
        Me._txtPerio_29.Location = New System.Drawing.Point(488, 96)
        Me._txtPerio_29.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_29, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_29, 0)
        Me._txtPerio_29.Multiline = True
        Me._txtPerio_29.Name = "_txtPerio_29"
        Me._txtPerio_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_29.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_29.TabIndex = 142
        Me._txtPerio_28.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_28, True)
        Me._txtPerio_28.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_28, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_28, CType(28, Short))
        Me._txtPerio_28.Location = New System.Drawing.Point(456, 96)
        Me._txtPerio_28.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_28, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_28, 0)
        Me._txtPerio_28.Multiline = True
        Me._txtPerio_28.Name = "_txtPerio_28"
        Me._txtPerio_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_28.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_28.TabIndex = 141
        Me._txtPerio_27.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_27, True)
        Me._txtPerio_27.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_27, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_27, CType(27, Short))
        Me._txtPerio_27.Location = New System.Drawing.Point(424, 96)
        Me._txtPerio_27.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_27, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_27, 0)
        Me._txtPerio_27.Multiline = True
        Me._txtPerio_27.Name = "_txtPerio_27"
        Me._txtPerio_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_27.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_27.TabIndex = 140
        Me._txtPerio_26.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_26, True)
        Me._txtPerio_26.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_26, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_26, CType(26, Short))
        Me._txtPerio_26.Location = New System.Drawing.Point(392, 96)
        Me._txtPerio_26.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_26, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_26, 0)
        Me._txtPerio_26.Multiline = True
        Me._txtPerio_26.Name = "_txtPerio_26"
        Me._txtPerio_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_26.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_26.TabIndex = 139
        Me._txtPerio_25.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_25, True)
        Me._txtPerio_25.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_25, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_25, CType(25, Short))
        Me._txtPerio_25.Location = New System.Drawing.Point(360, 96)
        Me._txtPerio_25.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_25, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_25, 0)
        Me._txtPerio_25.Multiline = True
        Me._txtPerio_25.Name = "_txtPerio_25"
        Me._txtPerio_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_25.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_25.TabIndex = 138
        Me._txtPerio_24.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_24, True)
        Me._txtPerio_24.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_24, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_24, CType(24, Short))
        Me._txtPerio_24.Location = New System.Drawing.Point(328, 96)
        Me._txtPerio_24.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_24, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_24, 0)
        Me._txtPerio_24.Multiline = True
        Me._txtPerio_24.Name = "_txtPerio_24"
        Me._txtPerio_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_24.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_24.TabIndex = 137
        Me._txtPerio_23.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_23, True)
        Me._txtPerio_23.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_23, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_23, CType(23, Short))
        Me._txtPerio_23.Location = New System.Drawing.Point(296, 96)
        Me._txtPerio_23.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_23, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_23, 0)
        Me._txtPerio_23.Multiline = True
        Me._txtPerio_23.Name = "_txtPerio_23"
        Me._txtPerio_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_23.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_23.TabIndex = 136
        Me._txtPerio_22.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_22, True)
        Me._txtPerio_22.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_22, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_22, CType(22, Short))
        Me._txtPerio_22.Location = New System.Drawing.Point(264, 96)
        Me._txtPerio_22.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_22, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_22, 0)
        Me._txtPerio_22.Multiline = True
        Me._txtPerio_22.Name = "_txtPerio_22"
        Me._txtPerio_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_22.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_22.TabIndex = 135
        Me._txtPerio_21.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_21, True)
        Me._txtPerio_21.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_21, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_21, CType(21, Short))
        Me._txtPerio_21.Location = New System.Drawing.Point(232, 96)
        Me._txtPerio_21.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_21, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_21, 0)
        Me._txtPerio_21.Multiline = True
        Me._txtPerio_21.Name = "_txtPerio_21"
        Me._txtPerio_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_21.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_21.TabIndex = 134
        Me._txtPerio_20.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_20, True)
        Me._txtPerio_20.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_20, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_20, CType(20, Short))
        Me._txtPerio_20.Location = New System.Drawing.Point(200, 96)
        Me._txtPerio_20.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_20, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_20, 0)
        Me._txtPerio_20.Multiline = True
        Me._txtPerio_20.Name = "_txtPerio_20"
        Me._txtPerio_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_20.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_20.TabIndex = 133
        Me._txtPerio_19.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_19, True)
        Me._txtPerio_19.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_19, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_19, CType(19, Short))
        Me._txtPerio_19.Location = New System.Drawing.Point(168, 96)
        Me._txtPerio_19.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_19, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_19, 0)
        Me._txtPerio_19.Multiline = True
        Me._txtPerio_19.Name = "_txtPerio_19"
        Me._txtPerio_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_19.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_19.TabIndex = 132
        Me._txtPerio_18.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_18, True)
        Me._txtPerio_18.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_18, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_18, CType(18, Short))
        Me._txtPerio_18.Location = New System.Drawing.Point(136, 96)
        Me._txtPerio_18.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_18, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_18, 0)
        Me._txtPerio_18.Multiline = True
        Me._txtPerio_18.Name = "_txtPerio_18"
        Me._txtPerio_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_18.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_18.TabIndex = 131
        Me._txtPerio_17.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_17, True)
        Me._txtPerio_17.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_17, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_17, CType(17, Short))
        Me._txtPerio_17.Location = New System.Drawing.Point(104, 96)
        Me._txtPerio_17.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_17, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_17, 0)
        Me._txtPerio_17.Multiline = True
        Me._txtPerio_17.Name = "_txtPerio_17"
        Me._txtPerio_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_17.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_17.TabIndex = 130
        Me._txtPerio_16.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_16, True)
        Me._txtPerio_16.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_16, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtPerio_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_16, CType(16, Short))
        Me._txtPerio_16.Location = New System.Drawing.Point(72, 96)
        Me._txtPerio_16.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_16, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_16, 0)
        Me._txtPerio_16.Multiline = True
        Me._txtPerio_16.Name = "_txtPerio_16"
        Me._txtPerio_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_16.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_16.TabIndex = 129
        Me._txtCaries_31.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_31, True)
        Me._txtCaries_31.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_31, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_31, CType(31, Short))
        Me._txtCaries_31.Location = New System.Drawing.Point(552, 64)
        Me._txtCaries_31.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_31, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_31, 0)
        Me._txtCaries_31.Multiline = True
        Me._txtCaries_31.Name = "_txtCaries_31"
        Me._txtCaries_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_31.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_31.TabIndex = 128
        Me._txtCaries_30.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_30, True)
        Me._txtCaries_30.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_30, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_30, CType(30, Short))
        Me._txtCaries_30.Location = New System.Drawing.Point(520, 64)
        Me._txtCaries_30.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_30, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_30, 0)
        Me._txtCaries_30.Multiline = True
        Me._txtCaries_30.Name = "_txtCaries_30"
        Me._txtCaries_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_30.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_30.TabIndex = 127
        Me._txtCaries_29.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_29, True)
        Me._txtCaries_29.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_29, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_29, CType(29, Short))
        Me._txtCaries_29.Location = New System.Drawing.Point(488, 64)
        Me._txtCaries_29.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_29, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_29, 0)
        Me._txtCaries_29.Multiline = True
        Me._txtCaries_29.Name = "_txtCaries_29"
        Me._txtCaries_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_29.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_29.TabIndex = 126
        Me._txtCaries_28.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_28, True)
        Me._txtCaries_28.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_28, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_28, CType(28, Short))
        Me._txtCaries_28.Location = New System.Drawing.Point(456, 64)
        Me._txtCaries_28.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_28, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_28, 0)
        Me._txtCaries_28.Multiline = True
        Me._txtCaries_28.Name = "_txtCaries_28"
        Me._txtCaries_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_28.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_28.TabIndex = 125
        Me._txtCaries_27.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_27, True)
        Me._txtCaries_27.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_27, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_27, CType(27, Short))
        Me._txtCaries_27.Location = New System.Drawing.Point(424, 64)
        Me._txtCaries_27.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_27, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_27, 0)
        Me._txtCaries_27.Multiline = True
        Me._txtCaries_27.Name = "_txtCaries_27"
        Me._txtCaries_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_27.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_27.TabIndex = 124
        Me._txtCaries_26.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_26, True)
        Me._txtCaries_26.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_26, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_26, CType(26, Short))
        Me._txtCaries_26.Location = New System.Drawing.Point(392, 64)
        Me._txtCaries_26.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_26, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_26, 0)
        Me._txtCaries_26.Multiline = True
        Me._txtCaries_26.Name = "_txtCaries_26"
        Me._txtCaries_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_26.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_26.TabIndex = 123
        Me._txtCaries_25.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_25, True)
        Me._txtCaries_25.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_25, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_25, CType(25, Short))
        Me._txtCaries_25.Location = New System.Drawing.Point(360, 64)
        Me._txtCaries_25.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_25, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_25, 0)
        Me._txtCaries_25.Multiline = True
        Me._txtCaries_25.Name = "_txtCaries_25"
        Me._txtCaries_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_25.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_25.TabIndex = 122
        Me._txtCaries_24.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_24, True)
        Me._txtCaries_24.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_24, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_24, CType(24, Short))
        Me._txtCaries_24.Location = New System.Drawing.Point(328, 64)
        Me._txtCaries_24.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_24, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_24, 0)
        Me._txtCaries_24.Multiline = True
        Me._txtCaries_24.Name = "_txtCaries_24"
        Me._txtCaries_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_24.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_24.TabIndex = 121
        Me._txtCaries_23.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_23, True)
        Me._txtCaries_23.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_23, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_23, CType(23, Short))
        Me._txtCaries_23.Location = New System.Drawing.Point(296, 64)
        Me._txtCaries_23.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_23, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_23, 0)
        Me._txtCaries_23.Multiline = True
        Me._txtCaries_23.Name = "_txtCaries_23"
        Me._txtCaries_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_23.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_23.TabIndex = 120
        Me._txtCaries_22.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_22, True)
        Me._txtCaries_22.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_22, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_22, CType(22, Short))
        Me._txtCaries_22.Location = New System.Drawing.Point(264, 64)
        Me._txtCaries_22.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_22, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_22, 0)
        Me._txtCaries_22.Multiline = True
        Me._txtCaries_22.Name = "_txtCaries_22"
        Me._txtCaries_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_22.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_22.TabIndex = 119
        Me._txtCaries_21.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_21, True)
        Me._txtCaries_21.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_21, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_21, CType(21, Short))
        Me._txtCaries_21.Location = New System.Drawing.Point(232, 64)
        Me._txtCaries_21.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_21, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_21, 0)
        Me._txtCaries_21.Multiline = True
        Me._txtCaries_21.Name = "_txtCaries_21"
        Me._txtCaries_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_21.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_21.TabIndex = 118
        Me._txtCaries_20.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_20, True)
        Me._txtCaries_20.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_20, OPUS.UI.General.FieldType.Alfanumeric)
        Me._txtCaries_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_20, CType(20, Short))
        Me._txtCaries_20.Location = New System.Drawing.Point(200, 64)
    End Sub


End Class
