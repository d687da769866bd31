Partial Class frmSERequest
	Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponentPart6()
        Me._txtCaries_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_14, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_14, CType(14, Short))
        Me._txtCaries_14.Location = New System.Drawing.Point(520, 64)
        Me._txtCaries_14.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_14, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_14, 0)
        Me._txtCaries_14.Multiline = True
        Me._txtCaries_14.Name = "_txtCaries_14"
        Me._txtCaries_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_14.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_14.TabIndex = 63
        Me._txtCaries_13.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_13, True)
        Me._txtCaries_13.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_13, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_13, CType(13, Short))
        Me._txtCaries_13.Location = New System.Drawing.Point(488, 64)
        Me._txtCaries_13.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_13, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_13, 0)
        Me._txtCaries_13.Multiline = True
        Me._txtCaries_13.Name = "_txtCaries_13"
        Me._txtCaries_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_13.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_13.TabIndex = 62
        Me._txtCaries_12.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_12, True)
        Me._txtCaries_12.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_12, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_12, CType(12, Short))
        Me._txtCaries_12.Location = New System.Drawing.Point(456, 64)
        Me._txtCaries_12.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_12, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_12, 0)
        Me._txtCaries_12.Multiline = True
        Me._txtCaries_12.Name = "_txtCaries_12"
        Me._txtCaries_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_12.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_12.TabIndex = 61
        Me._txtCaries_11.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_11, True)
        Me._txtCaries_11.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_11, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_11, CType(11, Short))
        Me._txtCaries_11.Location = New System.Drawing.Point(424, 64)
        Me._txtCaries_11.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_11, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_11, 0)
        Me._txtCaries_11.Multiline = True
        Me._txtCaries_11.Name = "_txtCaries_11"
        Me._txtCaries_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_11.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_11.TabIndex = 60
        Me._txtCaries_10.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_10, True)
        Me._txtCaries_10.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_10, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_10, CType(10, Short))
        Me._txtCaries_10.Location = New System.Drawing.Point(392, 64)
        Me._txtCaries_10.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_10, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_10, 0)
        Me._txtCaries_10.Multiline = True
        Me._txtCaries_10.Name = "_txtCaries_10"
        Me._txtCaries_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_10.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_10.TabIndex = 59
        Me._txtCaries_9.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_9, True)
        Me._txtCaries_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_9, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_9, CType(9, Short))
        Me._txtCaries_9.Location = New System.Drawing.Point(360, 64)
        Me._txtCaries_9.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_9, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_9, 0)
        Me._txtCaries_9.Multiline = True
        Me._txtCaries_9.Name = "_txtCaries_9"
        Me._txtCaries_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_9.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_9.TabIndex = 58
        Me._txtCaries_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_8, True)
        Me._txtCaries_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_8, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_8, CType(8, Short))
        Me._txtCaries_8.Location = New System.Drawing.Point(328, 64)
        Me._txtCaries_8.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_8, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_8, 0)
        Me._txtCaries_8.Multiline = True
        Me._txtCaries_8.Name = "_txtCaries_8"
        Me._txtCaries_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_8.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_8.TabIndex = 57
        Me._txtPrev_15.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_15, True)
        Me._txtPrev_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_15, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_15, CType(15, Short))
        Me._txtPrev_15.Location = New System.Drawing.Point(552, 25)
        Me._txtPrev_15.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_15, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_15, 0)
        Me._txtPrev_15.Multiline = True
        Me._txtPrev_15.Name = "_txtPrev_15"
        Me._txtPrev_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_15.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_15.TabIndex = 48
        Me._txtPrev_14.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_14, True)
        Me._txtPrev_14.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_14, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_14, CType(14, Short))
        Me._txtPrev_14.Location = New System.Drawing.Point(520, 25)
        Me._txtPrev_14.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_14, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_14, 0)
        Me._txtPrev_14.Multiline = True
        Me._txtPrev_14.Name = "_txtPrev_14"
        Me._txtPrev_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_14.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_14.TabIndex = 47
        Me._txtPrev_13.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_13, True)
        Me._txtPrev_13.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_13, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_13, CType(13, Short))
        Me._txtPrev_13.Location = New System.Drawing.Point(488, 25)
        Me._txtPrev_13.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_13, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_13, 0)
        Me._txtPrev_13.Multiline = True
        Me._txtPrev_13.Name = "_txtPrev_13"
        Me._txtPrev_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_13.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_13.TabIndex = 46
        Me._txtPrev_12.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_12, True)
        Me._txtPrev_12.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_12, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_12, CType(12, Short))
        Me._txtPrev_12.Location = New System.Drawing.Point(456, 25)
        Me._txtPrev_12.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_12, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_12, 0)
        Me._txtPrev_12.Multiline = True
        Me._txtPrev_12.Name = "_txtPrev_12"
        Me._txtPrev_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_12.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_12.TabIndex = 45
        Me._txtPrev_11.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_11, True)
        Me._txtPrev_11.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_11, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_11, CType(11, Short))
        Me._txtPrev_11.Location = New System.Drawing.Point(424, 25)
        Me._txtPrev_11.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_11, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_11, 0)
        Me._txtPrev_11.Multiline = True
        Me._txtPrev_11.Name = "_txtPrev_11"
        Me._txtPrev_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_11.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_11.TabIndex = 44
        Me._txtPrev_10.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_10, True)
        Me._txtPrev_10.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_10, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_10, CType(10, Short))
        Me._txtPrev_10.Location = New System.Drawing.Point(392, 25)
        Me._txtPrev_10.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_10, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_10, 0)
        Me._txtPrev_10.Multiline = True
        Me._txtPrev_10.Name = "_txtPrev_10"
        Me._txtPrev_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_10.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_10.TabIndex = 43
        Me._txtPrev_9.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_9, True)
        Me._txtPrev_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_9, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_9, CType(9, Short))
        Me._txtPrev_9.Location = New System.Drawing.Point(360, 25)
        Me._txtPrev_9.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_9, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_9, 0)
        Me._txtPrev_9.Multiline = True
        Me._txtPrev_9.Name = "_txtPrev_9"
        Me._txtPrev_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_9.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_9.TabIndex = 42
        Me._txtPrev_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_8, True)
        Me._txtPrev_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_8, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_8, CType(8, Short))
        Me._txtPrev_8.Location = New System.Drawing.Point(328, 25)
        Me._txtPrev_8.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_8, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_8, 0)
        Me._txtPrev_8.Multiline = True
        Me._txtPrev_8.Name = "_txtPrev_8"
        Me._txtPrev_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_8.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_8.TabIndex = 41
        Me._txtPerio_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_7, True)
        Me._txtPerio_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_7, OPUS.UI.General.FieldType.Caries)
        Me._txtPerio_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_7, CType(7, Short))
        Me._txtPerio_7.Location = New System.Drawing.Point(296, 96)
        Me._txtPerio_7.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_7, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_7, 0)
        Me._txtPerio_7.Multiline = True
        Me._txtPerio_7.Name = "_txtPerio_7"
        Me._txtPerio_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_7.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_7.TabIndex = 72
        Me._txtPerio_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_6, True)
        Me._txtPerio_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_6, OPUS.UI.General.FieldType.Caries)
        Me._txtPerio_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_6, CType(6, Short))
        Me._txtPerio_6.Location = New System.Drawing.Point(264, 96)
        Me._txtPerio_6.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_6, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_6, 0)
        Me._txtPerio_6.Multiline = True
        Me._txtPerio_6.Name = "_txtPerio_6"
        Me._txtPerio_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_6.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_6.TabIndex = 71
        Me._txtPerio_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_5, True)
        Me._txtPerio_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_5, OPUS.UI.General.FieldType.Caries)
        Me._txtPerio_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_5, CType(5, Short))
        Me._txtPerio_5.Location = New System.Drawing.Point(232, 96)
        Me._txtPerio_5.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_5, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_5, 0)
        Me._txtPerio_5.Multiline = True
        Me._txtPerio_5.Name = "_txtPerio_5"
        Me._txtPerio_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_5.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_5.TabIndex = 70
        Me._txtPerio_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_4, True)
        Me._txtPerio_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_4, OPUS.UI.General.FieldType.Caries)
        Me._txtPerio_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_4, CType(4, Short))
        Me._txtPerio_4.Location = New System.Drawing.Point(200, 96)
        Me._txtPerio_4.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_4, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_4, 0)
        Me._txtPerio_4.Multiline = True
        Me._txtPerio_4.Name = "_txtPerio_4"
        Me._txtPerio_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_4.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_4.TabIndex = 69
        Me._txtPerio_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_3, True)
        Me._txtPerio_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_3, OPUS.UI.General.FieldType.Caries)
        Me._txtPerio_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_3, CType(3, Short))
        Me._txtPerio_3.Location = New System.Drawing.Point(168, 96)
        Me._txtPerio_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_3, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_3, 0)
        Me._txtPerio_3.Multiline = True
        Me._txtPerio_3.Name = "_txtPerio_3"
        Me._txtPerio_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_3.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_3.TabIndex = 68
        Me._txtPerio_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_2, True)
        Me._txtPerio_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_2, OPUS.UI.General.FieldType.Caries)
        Me._txtPerio_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_2, CType(2, Short))
        Me._txtPerio_2.Location = New System.Drawing.Point(136, 96)
        Me._txtPerio_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_2, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_2, 0)
        Me._txtPerio_2.Multiline = True
        Me._txtPerio_2.Name = "_txtPerio_2"
        Me._txtPerio_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_2.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_2.TabIndex = 67
        Me._txtPerio_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_1, True)
        Me._txtPerio_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_1, OPUS.UI.General.FieldType.Caries)
        Me._txtPerio_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_1, CType(1, Short))
        Me._txtPerio_1.Location = New System.Drawing.Point(104, 96)
        Me._txtPerio_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_1, 0)
        Me._txtPerio_1.Multiline = True
        Me._txtPerio_1.Name = "_txtPerio_1"
        Me._txtPerio_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_1.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_1.TabIndex = 66
        Me._txtPerio_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_0, True)
        Me._txtPerio_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_0, OPUS.UI.General.FieldType.Caries)
        Me._txtPerio_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_0, CType(0, Short))
        Me._txtPerio_0.Location = New System.Drawing.Point(72, 96)
        Me._txtPerio_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_0, 0)
        Me._txtPerio_0.Multiline = True
        Me._txtPerio_0.Name = "_txtPerio_0"
        Me._txtPerio_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_0.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_0.TabIndex = 65
        Me._txtCaries_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_7, True)
        Me._txtCaries_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_7, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_7, CType(7, Short))
        Me._txtCaries_7.Location = New System.Drawing.Point(296, 64)
        Me._txtCaries_7.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_7, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_7, 0)
        Me._txtCaries_7.Multiline = True
        Me._txtCaries_7.Name = "_txtCaries_7"
        Me._txtCaries_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_7.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_7.TabIndex = 56
        Me._txtCaries_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_6, True)
        Me._txtCaries_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_6, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_6, CType(6, Short))
        Me._txtCaries_6.Location = New System.Drawing.Point(264, 64)
        Me._txtCaries_6.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_6, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_6, 0)
        Me._txtCaries_6.Multiline = True
        Me._txtCaries_6.Name = "_txtCaries_6"
        Me._txtCaries_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_6.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_6.TabIndex = 55
        Me._txtCaries_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_5, True)
        Me._txtCaries_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_5, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_5, CType(5, Short))
        Me._txtCaries_5.Location = New System.Drawing.Point(232, 64)
        Me._txtCaries_5.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_5, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_5, 0)
        Me._txtCaries_5.Multiline = True
        Me._txtCaries_5.Name = "_txtCaries_5"
        Me._txtCaries_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_5.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_5.TabIndex = 54
        Me._txtCaries_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_4, True)
        Me._txtCaries_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_4, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_4, CType(4, Short))
        Me._txtCaries_4.Location = New System.Drawing.Point(200, 64)
        Me._txtCaries_4.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_4, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_4, 0)
        Me._txtCaries_4.Multiline = True
        Me._txtCaries_4.Name = "_txtCaries_4"
        Me._txtCaries_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_4.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_4.TabIndex = 53
        Me._txtCaries_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_3, True)
        Me._txtCaries_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_3, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_3, CType(3, Short))
        Me._txtCaries_3.Location = New System.Drawing.Point(168, 64)
        Me._txtCaries_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_3, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_3, 0)
        Me._txtCaries_3.Multiline = True
        Me._txtCaries_3.Name = "_txtCaries_3"
        Me._txtCaries_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_3.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_3.TabIndex = 52
        Me._txtCaries_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_2, True)
        Me._txtCaries_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_2, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_2, CType(2, Short))
        Me._txtCaries_2.Location = New System.Drawing.Point(136, 64)
        Me._txtCaries_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_2, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_2, 0)
        Me._txtCaries_2.Multiline = True
        Me._txtCaries_2.Name = "_txtCaries_2"
        Me._txtCaries_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_2.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_2.TabIndex = 51
        Me._txtCaries_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_1, True)
        Me._txtCaries_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_1, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_1, CType(1, Short))
        Me._txtCaries_1.Location = New System.Drawing.Point(104, 64)
        Me._txtCaries_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_1, 0)
        Me._txtCaries_1.Multiline = True
        Me._txtCaries_1.Name = "_txtCaries_1"
        Me._txtCaries_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_1.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_1.TabIndex = 50
        Me._txtCaries_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_0, True)
        Me._txtCaries_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_0, OPUS.UI.General.FieldType.Caries)
        Me._txtCaries_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_0, CType(0, Short))
        Me._txtCaries_0.Location = New System.Drawing.Point(72, 64)
        Me._txtCaries_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_0, 0)
        Me._txtCaries_0.Multiline = True
        Me._txtCaries_0.Name = "_txtCaries_0"
        Me._txtCaries_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_0.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_0.TabIndex = 49
        Me._txtPrev_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_7, True)
        Me._txtPrev_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_7, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_7, CType(7, Short))
        Me._txtPrev_7.Location = New System.Drawing.Point(296, 25)
        Me._txtPrev_7.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_7, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_7, 0)
        Me._txtPrev_7.Multiline = True
        Me._txtPrev_7.Name = "_txtPrev_7"
        Me._txtPrev_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_7.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_7.TabIndex = 40
        Me._txtPrev_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_6, True)
        Me._txtPrev_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_6, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_6, CType(6, Short))
        Me._txtPrev_6.Location = New System.Drawing.Point(264, 25)
        Me._txtPrev_6.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_6, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_6, 0)
        Me._txtPrev_6.Multiline = True
        Me._txtPrev_6.Name = "_txtPrev_6"
        Me._txtPrev_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_6.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_6.TabIndex = 39
        Me._txtPrev_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_5, True)
        Me._txtPrev_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_5, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_5, CType(5, Short))
        Me._txtPrev_5.Location = New System.Drawing.Point(232, 25)
        Me._txtPrev_5.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPrev_5, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPrev_5, 0)
        Me._txtPrev_5.Multiline = True
        Me._txtPrev_5.Name = "_txtPrev_5"
        Me._txtPrev_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_5.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_5.TabIndex = 38
        Me._txtPrev_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_4, True)
        Me._txtPrev_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_4, OPUS.UI.General.FieldType.Caries)
        Me._txtPrev_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_4, CType(4, Short))
        Me._txtPrev_4.Location = New System.Drawing.Point(200, 25)
    End Sub
End Class
