Partial Class frmSERequest
    Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponentPart5()
        Me._lblTooth_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_16, CType(16, Short))
        Me._lblTooth_16.Location = New System.Drawing.Point(72, 8)
        Me._lblTooth_16.Name = "_lblTooth_16"
        Me._lblTooth_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_16.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_16.TabIndex = 255
        Me._lblTooth_16.Text = "48"
        Me._lblTooth_16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_41, CType(41, Short))
        Me._lblTooth_41.Location = New System.Drawing.Point(3, 8)
        Me._lblTooth_41.Name = "_lblTooth_41"
        Me._lblTooth_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_41.Size = New System.Drawing.Size(70, 17)
        Me._lblTooth_41.TabIndex = 259
        Me._lblTooth_41.Text = "Tand"
        Me.txtAnamnes.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAnamnes, True)
        Me.txtAnamnes.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnamnes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtAnamnes, OPUS.UI.General.FieldType.RegularText)
        Me.txtAnamnes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnamnes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnamnes.Location = New System.Drawing.Point(14, 399)
        Me.txtAnamnes.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtAnamnes, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAnamnes, 0)
        Me.txtAnamnes.Multiline = True
        Me.txtAnamnes.Name = "txtAnamnes"
        Me.txtAnamnes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnamnes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAnamnes.Size = New System.Drawing.Size(577, 57)
        Me.txtAnamnes.TabIndex = 161
        Me._fraToothScheme_0.BackColor = System.Drawing.Color.Transparent
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_0)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_1)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_2)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_3)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_4)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_5)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_6)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_7)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_8)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_9)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_10)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_11)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_12)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_13)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_14)
        Me._fraToothScheme_0.Controls.Add(Me._txtApikal_15)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_15)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_14)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_13)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_12)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_11)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_10)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_9)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_8)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_15)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_14)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_13)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_12)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_11)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_10)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_9)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_8)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_15)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_14)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_13)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_12)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_11)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_10)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_9)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_8)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_7)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_6)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_5)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_4)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_3)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_2)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_1)
        Me._fraToothScheme_0.Controls.Add(Me._txtPerio_0)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_7)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_6)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_5)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_4)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_3)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_2)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_1)
        Me._fraToothScheme_0.Controls.Add(Me._txtCaries_0)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_7)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_6)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_5)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_4)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_3)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_2)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_1)
        Me._fraToothScheme_0.Controls.Add(Me._txtPrev_0)
        Me._fraToothScheme_0.Controls.Add(Me._lblApikal_0)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_15)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_14)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_13)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_12)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_11)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_10)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_9)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_8)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_7)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_6)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_5)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_4)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_3)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_2)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_1)
        Me._fraToothScheme_0.Controls.Add(Me._lblTooth_0)
        Me._fraToothScheme_0.Controls.Add(Me._lblPeriodontics_0)
        Me._fraToothScheme_0.Controls.Add(Me._lblCaries_0)
        Me._fraToothScheme_0.Controls.Add(Me._lblPrev_0)
        Me._fraToothScheme_0.Controls.Add(Me.lblToothCaption)
        Me._fraToothScheme_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraToothScheme_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraToothScheme_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraToothScheme.SetIndex(Me._fraToothScheme_0, CType(0, Short))
        Me._fraToothScheme_0.Location = New System.Drawing.Point(8, 10)
        Me._fraToothScheme_0.Name = "_fraToothScheme_0"
        Me._fraToothScheme_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraToothScheme_0.Size = New System.Drawing.Size(593, 169)
        Me._fraToothScheme_0.TabIndex = 203
        Me._txtApikal_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_0, True)
        Me._txtApikal_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_0, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_0, CType(0, Short))
        Me._txtApikal_0.Location = New System.Drawing.Point(72, 128)
        Me._txtApikal_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_0, 0)
        Me._txtApikal_0.Multiline = True
        Me._txtApikal_0.Name = "_txtApikal_0"
        Me._txtApikal_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_0.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_0.TabIndex = 81
        Me._txtApikal_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_1, True)
        Me._txtApikal_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_1, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_1, CType(1, Short))
        Me._txtApikal_1.Location = New System.Drawing.Point(104, 128)
        Me._txtApikal_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_1, 0)
        Me._txtApikal_1.Multiline = True
        Me._txtApikal_1.Name = "_txtApikal_1"
        Me._txtApikal_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_1.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_1.TabIndex = 82
        Me._txtApikal_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_2, True)
        Me._txtApikal_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_2, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_2, CType(2, Short))
        Me._txtApikal_2.Location = New System.Drawing.Point(136, 128)
        Me._txtApikal_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_2, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_2, 0)
        Me._txtApikal_2.Multiline = True
        Me._txtApikal_2.Name = "_txtApikal_2"
        Me._txtApikal_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_2.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_2.TabIndex = 83
        Me._txtApikal_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_3, True)
        Me._txtApikal_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_3, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_3, CType(3, Short))
        Me._txtApikal_3.Location = New System.Drawing.Point(168, 128)
        Me._txtApikal_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_3, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_3, 0)
        Me._txtApikal_3.Multiline = True
        Me._txtApikal_3.Name = "_txtApikal_3"
        Me._txtApikal_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_3.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_3.TabIndex = 84
        Me._txtApikal_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_4, True)
        Me._txtApikal_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_4, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_4, CType(4, Short))
        Me._txtApikal_4.Location = New System.Drawing.Point(200, 128)
        Me._txtApikal_4.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_4, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_4, 0)
        Me._txtApikal_4.Multiline = True
        Me._txtApikal_4.Name = "_txtApikal_4"
        Me._txtApikal_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_4.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_4.TabIndex = 85
        Me._txtApikal_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_5, True)
        Me._txtApikal_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_5, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_5, CType(5, Short))
        Me._txtApikal_5.Location = New System.Drawing.Point(232, 128)
        Me._txtApikal_5.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_5, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_5, 0)
        Me._txtApikal_5.Multiline = True
        Me._txtApikal_5.Name = "_txtApikal_5"
        Me._txtApikal_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_5.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_5.TabIndex = 86
        Me._txtApikal_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_6, True)
        Me._txtApikal_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_6, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_6, CType(6, Short))
        Me._txtApikal_6.Location = New System.Drawing.Point(264, 128)
        Me._txtApikal_6.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_6, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_6, 0)
        Me._txtApikal_6.Multiline = True
        Me._txtApikal_6.Name = "_txtApikal_6"
        Me._txtApikal_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_6.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_6.TabIndex = 87
        Me._txtApikal_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_7, True)
        Me._txtApikal_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_7, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_7, CType(7, Short))
        Me._txtApikal_7.Location = New System.Drawing.Point(296, 128)
        Me._txtApikal_7.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_7, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_7, 0)
        Me._txtApikal_7.Multiline = True
        Me._txtApikal_7.Name = "_txtApikal_7"
        Me._txtApikal_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_7.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_7.TabIndex = 88
        Me._txtApikal_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_8, True)
        Me._txtApikal_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_8, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_8, CType(8, Short))
        Me._txtApikal_8.Location = New System.Drawing.Point(328, 128)
        Me._txtApikal_8.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_8, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_8, 0)
        Me._txtApikal_8.Multiline = True
        Me._txtApikal_8.Name = "_txtApikal_8"
        Me._txtApikal_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_8.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_8.TabIndex = 89
        Me._txtApikal_9.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_9, True)
        Me._txtApikal_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_9, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_9, CType(9, Short))
        Me._txtApikal_9.Location = New System.Drawing.Point(360, 128)
        Me._txtApikal_9.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_9, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_9, 0)
        Me._txtApikal_9.Multiline = True
        Me._txtApikal_9.Name = "_txtApikal_9"
        Me._txtApikal_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_9.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_9.TabIndex = 90
        Me._txtApikal_10.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_10, True)
        Me._txtApikal_10.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_10, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_10, CType(10, Short))
        Me._txtApikal_10.Location = New System.Drawing.Point(392, 128)
        Me._txtApikal_10.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_10, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_10, 0)
        Me._txtApikal_10.Multiline = True
        Me._txtApikal_10.Name = "_txtApikal_10"
        Me._txtApikal_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_10.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_10.TabIndex = 91
        Me._txtApikal_11.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_11, True)
        Me._txtApikal_11.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_11, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_11, CType(11, Short))
        Me._txtApikal_11.Location = New System.Drawing.Point(424, 128)
        Me._txtApikal_11.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_11, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_11, 0)
        Me._txtApikal_11.Multiline = True
        Me._txtApikal_11.Name = "_txtApikal_11"
        Me._txtApikal_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_11.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_11.TabIndex = 92
        Me._txtApikal_12.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_12, True)
        Me._txtApikal_12.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_12, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_12, CType(12, Short))
        Me._txtApikal_12.Location = New System.Drawing.Point(456, 128)
        Me._txtApikal_12.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_12, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_12, 0)
        Me._txtApikal_12.Multiline = True
        Me._txtApikal_12.Name = "_txtApikal_12"
        Me._txtApikal_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_12.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_12.TabIndex = 93
        Me._txtApikal_13.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_13, True)
        Me._txtApikal_13.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_13, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_13, CType(13, Short))
        Me._txtApikal_13.Location = New System.Drawing.Point(488, 128)
        Me._txtApikal_13.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_13, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_13, 0)
        Me._txtApikal_13.Multiline = True
        Me._txtApikal_13.Name = "_txtApikal_13"
        Me._txtApikal_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_13.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_13.TabIndex = 94
        Me._txtApikal_14.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_14, True)
        Me._txtApikal_14.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_14, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_14, CType(14, Short))
        Me._txtApikal_14.Location = New System.Drawing.Point(520, 128)
        Me._txtApikal_14.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_14, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_14, 0)
        Me._txtApikal_14.Multiline = True
        Me._txtApikal_14.Name = "_txtApikal_14"
        Me._txtApikal_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_14.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_14.TabIndex = 95
        Me._txtApikal_15.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtApikal_15, True)
        Me._txtApikal_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtApikal_15, OPUS.UI.General.FieldType.RegularText)
        Me._txtApikal_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(Me._txtApikal_15, CType(15, Short))
        Me._txtApikal_15.Location = New System.Drawing.Point(552, 128)
        Me._txtApikal_15.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtApikal_15, 0)
        Me.ErrorProvider.SetMinSize(Me._txtApikal_15, 0)
        Me._txtApikal_15.Multiline = True
        Me._txtApikal_15.Name = "_txtApikal_15"
        Me._txtApikal_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_15.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_15.TabIndex = 96
        Me._txtPerio_15.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_15, True)
        Me._txtPerio_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_15, OPUS.UI.General.FieldType.RegularText)
        Me._txtPerio_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_15, CType(15, Short))
        Me._txtPerio_15.Location = New System.Drawing.Point(552, 96)
        Me._txtPerio_15.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_15, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_15, 0)
        Me._txtPerio_15.Multiline = True
        Me._txtPerio_15.Name = "_txtPerio_15"
        Me._txtPerio_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_15.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_15.TabIndex = 80
        Me._txtPerio_14.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_14, True)
        Me._txtPerio_14.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_14, OPUS.UI.General.FieldType.RegularText)
        Me._txtPerio_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_14, CType(14, Short))
        Me._txtPerio_14.Location = New System.Drawing.Point(520, 96)
        Me._txtPerio_14.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_14, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_14, 0)
        Me._txtPerio_14.Multiline = True
        Me._txtPerio_14.Name = "_txtPerio_14"
        Me._txtPerio_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_14.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_14.TabIndex = 79
        Me._txtPerio_13.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_13, True)
        Me._txtPerio_13.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_13, OPUS.UI.General.FieldType.RegularText)
        Me._txtPerio_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_13, CType(13, Short))
        Me._txtPerio_13.Location = New System.Drawing.Point(488, 96)
        Me._txtPerio_13.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_13, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_13, 0)
        Me._txtPerio_13.Multiline = True
        Me._txtPerio_13.Name = "_txtPerio_13"
        Me._txtPerio_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_13.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_13.TabIndex = 78
        Me._txtPerio_12.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_12, True)
        Me._txtPerio_12.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_12, OPUS.UI.General.FieldType.RegularText)
        Me._txtPerio_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_12, CType(12, Short))
        Me._txtPerio_12.Location = New System.Drawing.Point(456, 96)
        Me._txtPerio_12.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_12, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_12, 0)
        Me._txtPerio_12.Multiline = True
        Me._txtPerio_12.Name = "_txtPerio_12"
        Me._txtPerio_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_12.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_12.TabIndex = 77
        Me._txtPerio_11.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_11, True)
        Me._txtPerio_11.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_11, OPUS.UI.General.FieldType.RegularText)
        Me._txtPerio_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_11, CType(11, Short))
        Me._txtPerio_11.Location = New System.Drawing.Point(424, 96)
        Me._txtPerio_11.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_11, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_11, 0)
        Me._txtPerio_11.Multiline = True
        Me._txtPerio_11.Name = "_txtPerio_11"
        Me._txtPerio_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_11.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_11.TabIndex = 76
        Me._txtPerio_10.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_10, True)
        Me._txtPerio_10.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_10, OPUS.UI.General.FieldType.RegularText)
        Me._txtPerio_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_10, CType(10, Short))
        Me._txtPerio_10.Location = New System.Drawing.Point(392, 96)
        Me._txtPerio_10.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_10, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_10, 0)
        Me._txtPerio_10.Multiline = True
        Me._txtPerio_10.Name = "_txtPerio_10"
        Me._txtPerio_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_10.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_10.TabIndex = 75
        Me._txtPerio_9.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_9, True)
        Me._txtPerio_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_9, OPUS.UI.General.FieldType.RegularText)
        Me._txtPerio_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_9, CType(9, Short))
        Me._txtPerio_9.Location = New System.Drawing.Point(360, 96)
        Me._txtPerio_9.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_9, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_9, 0)
        Me._txtPerio_9.Multiline = True
        Me._txtPerio_9.Name = "_txtPerio_9"
        Me._txtPerio_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_9.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_9.TabIndex = 74
        Me._txtPerio_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPerio_8, True)
        Me._txtPerio_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtPerio_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPerio_8, OPUS.UI.General.FieldType.RegularText)
        Me._txtPerio_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPerio_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerio.SetIndex(Me._txtPerio_8, CType(8, Short))
        Me._txtPerio_8.Location = New System.Drawing.Point(328, 96)
        Me._txtPerio_8.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPerio_8, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPerio_8, 0)
        Me._txtPerio_8.Multiline = True
        Me._txtPerio_8.Name = "_txtPerio_8"
        Me._txtPerio_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPerio_8.Size = New System.Drawing.Size(33, 34)
        Me._txtPerio_8.TabIndex = 73
        Me._txtCaries_15.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_15, True)
        Me._txtCaries_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtCaries_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtCaries_15, OPUS.UI.General.FieldType.RegularText)
        Me._txtCaries_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtCaries_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaries.SetIndex(Me._txtCaries_15, CType(15, Short))
        Me._txtCaries_15.Location = New System.Drawing.Point(552, 64)
        Me._txtCaries_15.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtCaries_15, 0)
        Me.ErrorProvider.SetMinSize(Me._txtCaries_15, 0)
        Me._txtCaries_15.Multiline = True
        Me._txtCaries_15.Name = "_txtCaries_15"
        Me._txtCaries_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCaries_15.Size = New System.Drawing.Size(33, 34)
        Me._txtCaries_15.TabIndex = 64
        Me._txtCaries_14.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtCaries_14, True)
        Me._txtCaries_14.BackColor = System.Drawing.SystemColors.Window
    End Sub

End Class
