Partial Class frmSERequest
    Inherits OPUS.UI.General.frmBase
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSERequest))
        Me._txtPrev_4.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtPrev_4, 0)
        Me.ErrorProvider.SetMinSize(_txtPrev_4, 0)
        Me._txtPrev_4.Multiline = True
        Me._txtPrev_4.Name = "_txtPrev_4"
        Me._txtPrev_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_4.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_4.TabIndex = 37
        Me._txtPrev_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_3, True)
        Me._txtPrev_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_3, OPUS.UI.General.FieldType.Textbox)
        Me._txtPrev_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_3, CType(3, Short))
        Me._txtPrev_3.Location = New System.Drawing.Point(168, 25)
        Me._txtPrev_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtPrev_3, 0)
        Me.ErrorProvider.SetMinSize(_txtPrev_3, 0)
        Me._txtPrev_3.Multiline = True
        Me._txtPrev_3.Name = "_txtPrev_3"
        Me._txtPrev_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_3.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_3.TabIndex = 36
        Me._txtPrev_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_2, True)
        Me._txtPrev_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_2, OPUS.UI.General.FieldType.Textbox)
        Me._txtPrev_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_2, CType(2, Short))
        Me._txtPrev_2.Location = New System.Drawing.Point(136, 25)
        Me._txtPrev_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtPrev_2, 0)
        Me.ErrorProvider.SetMinSize(_txtPrev_2, 0)
        Me._txtPrev_2.Multiline = True
        Me._txtPrev_2.Name = "_txtPrev_2"
        Me._txtPrev_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_2.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_2.TabIndex = 35
        Me._txtPrev_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_1, True)
        Me._txtPrev_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_1, OPUS.UI.General.FieldType.Textbox)
        Me._txtPrev_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_1, CType(1, Short))
        Me._txtPrev_1.Location = New System.Drawing.Point(104, 25)
        Me._txtPrev_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtPrev_1, 0)
        Me.ErrorProvider.SetMinSize(_txtPrev_1, 0)
        Me._txtPrev_1.Multiline = True
        Me._txtPrev_1.Name = "_txtPrev_1"
        Me._txtPrev_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_1.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_1.TabIndex = 34
        Me._txtPrev_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPrev_0, True)
        Me._txtPrev_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtPrev_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPrev_0, OPUS.UI.General.FieldType.Textbox)
        Me._txtPrev_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPrev_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrev.SetIndex(Me._txtPrev_0, CType(0, Short))
        Me._txtPrev_0.Location = New System.Drawing.Point(72, 25)
        Me._txtPrev_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtPrev_0, 0)
        Me.ErrorProvider.SetMinSize(_txtPrev_0, 0)
        Me._txtPrev_0.Multiline = True
        Me._txtPrev_0.Name = "_txtPrev_0"
        Me._txtPrev_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPrev_0.Size = New System.Drawing.Size(33, 40)
        Me._txtPrev_0.TabIndex = 33
        Me._lblApikal_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblApikal_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblApikal_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblApikal_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblApikal.SetIndex(Me._lblApikal_0, CType(0, Short))
        Me._lblApikal_0.Location = New System.Drawing.Point(3, 128)
        Me._lblApikal_0.Name = "_lblApikal_0"
        Me._lblApikal_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblApikal_0.Size = New System.Drawing.Size(70, 33)
        Me._lblApikal_0.TabIndex = 311
        Me._lblApikal_0.Text = "Apikala förändringar"
        Me._lblTooth_15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_15, CType(15, Short))
        Me._lblTooth_15.Location = New System.Drawing.Point(552, 8)
        Me._lblTooth_15.Name = "_lblTooth_15"
        Me._lblTooth_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_15.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_15.TabIndex = 238
        Me._lblTooth_15.Text = "28"
        Me._lblTooth_15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_14, CType(14, Short))
        Me._lblTooth_14.Location = New System.Drawing.Point(520, 8)
        Me._lblTooth_14.Name = "_lblTooth_14"
        Me._lblTooth_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_14.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_14.TabIndex = 237
        Me._lblTooth_14.Text = "27"
        Me._lblTooth_14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_13, CType(13, Short))
        Me._lblTooth_13.Location = New System.Drawing.Point(488, 8)
        Me._lblTooth_13.Name = "_lblTooth_13"
        Me._lblTooth_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_13.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_13.TabIndex = 236
        Me._lblTooth_13.Text = "26"
        Me._lblTooth_13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_12, CType(12, Short))
        Me._lblTooth_12.Location = New System.Drawing.Point(456, 8)
        Me._lblTooth_12.Name = "_lblTooth_12"
        Me._lblTooth_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_12.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_12.TabIndex = 235
        Me._lblTooth_12.Text = "25"
        Me._lblTooth_12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_11, CType(11, Short))
        Me._lblTooth_11.Location = New System.Drawing.Point(424, 8)
        Me._lblTooth_11.Name = "_lblTooth_11"
        Me._lblTooth_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_11.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_11.TabIndex = 234
        Me._lblTooth_11.Text = "24"
        Me._lblTooth_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_10, CType(10, Short))
        Me._lblTooth_10.Location = New System.Drawing.Point(392, 8)
        Me._lblTooth_10.Name = "_lblTooth_10"
        Me._lblTooth_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_10.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_10.TabIndex = 233
        Me._lblTooth_10.Text = "23"
        Me._lblTooth_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_9, CType(9, Short))
        Me._lblTooth_9.Location = New System.Drawing.Point(360, 8)
        Me._lblTooth_9.Name = "_lblTooth_9"
        Me._lblTooth_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_9.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_9.TabIndex = 232
        Me._lblTooth_9.Text = "22"
        Me._lblTooth_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_8, CType(8, Short))
        Me._lblTooth_8.Location = New System.Drawing.Point(328, 8)
        Me._lblTooth_8.Name = "_lblTooth_8"
        Me._lblTooth_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_8.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_8.TabIndex = 231
        Me._lblTooth_8.Text = "21"
        Me._lblTooth_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_7, CType(7, Short))
        Me._lblTooth_7.Location = New System.Drawing.Point(296, 8)
        Me._lblTooth_7.Name = "_lblTooth_7"
        Me._lblTooth_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_7.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_7.TabIndex = 215
        Me._lblTooth_7.Text = "11"
        Me._lblTooth_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_6, CType(6, Short))
        Me._lblTooth_6.Location = New System.Drawing.Point(264, 8)
        Me._lblTooth_6.Name = "_lblTooth_6"
        Me._lblTooth_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_6.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_6.TabIndex = 214
        Me._lblTooth_6.Text = "12"
        Me._lblTooth_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_5, CType(5, Short))
        Me._lblTooth_5.Location = New System.Drawing.Point(232, 8)
        Me._lblTooth_5.Name = "_lblTooth_5"
        Me._lblTooth_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_5.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_5.TabIndex = 213
        Me._lblTooth_5.Text = "13"
        Me._lblTooth_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_4, CType(4, Short))
        Me._lblTooth_4.Location = New System.Drawing.Point(200, 8)
        Me._lblTooth_4.Name = "_lblTooth_4"
        Me._lblTooth_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_4.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_4.TabIndex = 212
        Me._lblTooth_4.Text = "14"
        Me._lblTooth_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_3, CType(3, Short))
        Me._lblTooth_3.Location = New System.Drawing.Point(168, 8)
        Me._lblTooth_3.Name = "_lblTooth_3"
        Me._lblTooth_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_3.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_3.TabIndex = 211
        Me._lblTooth_3.Text = "15"
        Me._lblTooth_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_2, CType(2, Short))
        Me._lblTooth_2.Location = New System.Drawing.Point(136, 8)
        Me._lblTooth_2.Name = "_lblTooth_2"
        Me._lblTooth_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_2.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_2.TabIndex = 210
        Me._lblTooth_2.Text = "16"
        Me._lblTooth_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_1, CType(1, Short))
        Me._lblTooth_1.Location = New System.Drawing.Point(104, 8)
        Me._lblTooth_1.Name = "_lblTooth_1"
        Me._lblTooth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_1.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_1.TabIndex = 209
        Me._lblTooth_1.Text = "17"
        Me._lblTooth_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_0, CType(0, Short))
        Me._lblTooth_0.Location = New System.Drawing.Point(72, 8)
        Me._lblTooth_0.Name = "_lblTooth_0"
        Me._lblTooth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_0.Size = New System.Drawing.Size(32, 17)
        Me._lblTooth_0.TabIndex = 208
        Me._lblTooth_0.Text = "18"
        Me._lblTooth_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblPeriodontics_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPeriodontics_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPeriodontics_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPeriodontics_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPeriodontics.SetIndex(Me._lblPeriodontics_0, CType(0, Short))
        Me._lblPeriodontics_0.Location = New System.Drawing.Point(3, 96)
        Me._lblPeriodontics_0.Name = "_lblPeriodontics_0"
        Me._lblPeriodontics_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPeriodontics_0.Size = New System.Drawing.Size(70, 33)
        Me._lblPeriodontics_0.TabIndex = 207
        Me._lblPeriodontics_0.Text = "Parodontal diagnos"
        Me._lblCaries_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblCaries_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCaries_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblCaries_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCaries.SetIndex(Me._lblCaries_0, CType(0, Short))
        Me._lblCaries_0.Location = New System.Drawing.Point(3, 64)
        Me._lblCaries_0.Name = "_lblCaries_0"
        Me._lblCaries_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCaries_0.Size = New System.Drawing.Size(70, 33)
        Me._lblCaries_0.TabIndex = 206
        Me._lblCaries_0.Text = "Karies"
        Me._lblPrev_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPrev_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrev_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPrev_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrev.SetIndex(Me._lblPrev_0, CType(0, Short))
        Me._lblPrev_0.Location = New System.Drawing.Point(3, 24)
        Me._lblPrev_0.Name = "_lblPrev_0"
        Me._lblPrev_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrev_0.Size = New System.Drawing.Size(70, 40)
        Me._lblPrev_0.TabIndex = 205
        Me._lblPrev_0.Text = "Föregående tandvård"
        Me.lblToothCaption.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblToothCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblToothCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToothCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToothCaption.Location = New System.Drawing.Point(3, 8)
        Me.lblToothCaption.Name = "lblToothCaption"
        Me.lblToothCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblToothCaption.Size = New System.Drawing.Size(70, 17)
        Me.lblToothCaption.TabIndex = 204
        Me.lblToothCaption.Text = "Tand"
        Me.lblAnames.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnames.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnames.Location = New System.Drawing.Point(14, 359)
        Me.lblAnames.Name = "lblAnames"
        Me.lblAnames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnames.Size = New System.Drawing.Size(577, 41)
        Me.lblAnames.TabIndex = 202
        Me.lblAnames.Text = resources.GetString("lblAnames.Text")
        Me.frmTimeEstimation.Controls.Add(Me.txt81)
        Me.frmTimeEstimation.Controls.Add(Me.txtDentalTechnic)
        Me.frmTimeEstimation.Controls.Add(Me.lbl81)
        Me.frmTimeEstimation.Controls.Add(Me.Label1)
        Me.frmTimeEstimation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmTimeEstimation.Location = New System.Drawing.Point(8, 237)
        Me.frmTimeEstimation.Name = "frmTimeEstimation"
        Me.frmTimeEstimation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmTimeEstimation.Size = New System.Drawing.Size(297, 137)
        Me.frmTimeEstimation.TabIndex = 306
        Me.frmTimeEstimation.TabStop = False
        Me.frmTimeEstimation.Text = "Beräknad tidsåtgång vid åtgärd 81"
        Me.txt81.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txt81, True)
        Me.txt81.BackColor = System.Drawing.SystemColors.Window
        Me.txt81.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txt81, OPUS.UI.General.FieldType.Textbox)
        Me.txt81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt81.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt81.Location = New System.Drawing.Point(8, 48)
        Me.txt81.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txt81, 0)
        Me.ErrorProvider.SetMinSize(Me.txt81, 0)
        Me.txt81.Multiline = True
        Me.txt81.Name = "txt81"
        Me.txt81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt81.Size = New System.Drawing.Size(259, 19)
        Me.txt81.TabIndex = 308
        Me.txtDentalTechnic.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDentalTechnic, True)
        Me.txtDentalTechnic.BackColor = System.Drawing.SystemColors.Window
        Me.txtDentalTechnic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDentalTechnic, OPUS.UI.General.FieldType.Textbox)
        Me.txtDentalTechnic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDentalTechnic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDentalTechnic.Location = New System.Drawing.Point(8, 96)
        Me.txtDentalTechnic.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDentalTechnic, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDentalTechnic, 0)
        Me.txtDentalTechnic.Multiline = True
        Me.txtDentalTechnic.Name = "txtDentalTechnic"
        Me.txtDentalTechnic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDentalTechnic.Size = New System.Drawing.Size(259, 19)
        Me.txtDentalTechnic.TabIndex = 307
        Me.lbl81.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl81.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl81.Location = New System.Drawing.Point(8, 32)
        Me.lbl81.Name = "lbl81"
        Me.lbl81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl81.Size = New System.Drawing.Size(257, 17)
        Me.lbl81.TabIndex = 310
        Me.lbl81.Text = "Tandläkarens tidsåtgång"
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(257, 17)
        Me.Label1.TabIndex = 309
        Me.Label1.Text = "Tandteknikerns tidsåtgång"
        Me.List1.AllowDrop = True
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        Me.List1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.Location = New System.Drawing.Point(336, 265)
        Me.List1.Name = "List1"
        Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List1.Size = New System.Drawing.Size(57, 56)
        Me.List1.TabIndex = 299
        Me._fraTreat1_1.BackColor = System.Drawing.Color.Transparent
        Me._fraTreat1_1.Controls.Add(Me.txtTreatLJ)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_31)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_30)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_29)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_28)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_27)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_26)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_25)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_24)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_23)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_22)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_21)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_20)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_19)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_18)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_17)
        Me._fraTreat1_1.Controls.Add(Me._txtPlan_16)
        Me._fraTreat1_1.Controls.Add(Me.lblTreatLJ)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_31)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_30)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_29)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_28)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_27)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_26)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_25)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_24)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_23)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_22)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_21)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_20)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_19)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_18)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_17)
        Me._fraTreat1_1.Controls.Add(Me._lblToothPlan_16)
        Me._fraTreat1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraTreat1_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraTreat1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTreat1.SetIndex(Me._fraTreat1_1, CType(1, Short))
        Me._fraTreat1_1.Location = New System.Drawing.Point(8, 152)
        Me._fraTreat1_1.Name = "_fraTreat1_1"
        Me._fraTreat1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTreat1_1.Size = New System.Drawing.Size(591, 81)
        Me._fraTreat1_1.TabIndex = 268
        Me.txtTreatLJ.AcceptsReturn = True
        Me.txtTreatLJ.AllowDrop = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtTreatLJ, True)
        Me.txtTreatLJ.BackColor = System.Drawing.SystemColors.Window
        Me.txtTreatLJ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtTreatLJ, OPUS.UI.General.FieldType.Textbox)
        Me.txtTreatLJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTreatLJ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTreatLJ.Location = New System.Drawing.Point(513, 24)
        Me.txtTreatLJ.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtTreatLJ, 0)
        Me.ErrorProvider.SetMinSize(Me.txtTreatLJ, 0)
        Me.txtTreatLJ.Multiline = True
        Me.txtTreatLJ.Name = "txtTreatLJ"
        Me.txtTreatLJ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTreatLJ.Size = New System.Drawing.Size(77, 49)
        Me.txtTreatLJ.TabIndex = 195
        Me._txtPlan_31.AcceptsReturn = True
        Me._txtPlan_31.AllowDrop = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_31, True)
        Me._txtPlan_31.BackColor = System.Drawing.SystemColors.Window
        Me._txtPlan_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPlan_31, OPUS.UI.General.FieldType.Textbox)
        Me._txtPlan_31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPlan_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlan.SetIndex(Me._txtPlan_31, CType(31, Short))
        Me._txtPlan_31.Location = New System.Drawing.Point(481, 24)
        Me._txtPlan_31.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPlan_31, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPlan_31, 0)
        Me._txtPlan_31.Multiline = True
        Me._txtPlan_31.Name = "_txtPlan_31"
        Me._txtPlan_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPlan_31.Size = New System.Drawing.Size(32, 49)
        Me._txtPlan_31.TabIndex = 194
        Me._txtPlan_30.AcceptsReturn = True
        Me._txtPlan_30.AllowDrop = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_30, True)
        Me._txtPlan_30.BackColor = System.Drawing.SystemColors.Window
        Me._txtPlan_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPlan_30, OPUS.UI.General.FieldType.Textbox)
        Me._txtPlan_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPlan_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlan.SetIndex(Me._txtPlan_30, CType(30, Short))
        Me._txtPlan_30.Location = New System.Drawing.Point(449, 24)
        Me._txtPlan_30.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPlan_30, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPlan_30, 0)
        Me._txtPlan_30.Multiline = True
        Me._txtPlan_30.Name = "_txtPlan_30"
        Me._txtPlan_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPlan_30.Size = New System.Drawing.Size(32, 49)
        Me._txtPlan_30.TabIndex = 193
        Me._txtPlan_29.AcceptsReturn = True
        Me._txtPlan_29.AllowDrop = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_29, True)
        Me._txtPlan_29.BackColor = System.Drawing.SystemColors.Window
        Me._txtPlan_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPlan_29, OPUS.UI.General.FieldType.Textbox)
        Me._txtPlan_29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPlan_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlan.SetIndex(Me._txtPlan_29, CType(29, Short))
        Me._txtPlan_29.Location = New System.Drawing.Point(417, 24)
        Me._txtPlan_29.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPlan_29, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPlan_29, 0)
        Me._txtPlan_29.Multiline = True
        Me._txtPlan_29.Name = "_txtPlan_29"
        Me._txtPlan_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPlan_29.Size = New System.Drawing.Size(32, 49)
        Me._txtPlan_29.TabIndex = 192
        Me._txtPlan_28.AcceptsReturn = True
        Me._txtPlan_28.AllowDrop = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_28, True)
        Me._txtPlan_28.BackColor = System.Drawing.SystemColors.Window
        Me._txtPlan_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPlan_28, OPUS.UI.General.FieldType.Textbox)
        Me._txtPlan_28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPlan_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlan.SetIndex(Me._txtPlan_28, CType(28, Short))
        Me._txtPlan_28.Location = New System.Drawing.Point(385, 24)
        Me._txtPlan_28.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPlan_28, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPlan_28, 0)
        Me._txtPlan_28.Multiline = True
        Me._txtPlan_28.Name = "_txtPlan_28"
        Me._txtPlan_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPlan_28.Size = New System.Drawing.Size(32, 49)
        Me._txtPlan_28.TabIndex = 191
        Me._txtPlan_27.AcceptsReturn = True
        Me._txtPlan_27.AllowDrop = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_27, True)
        Me._txtPlan_27.BackColor = System.Drawing.SystemColors.Window
        Me._txtPlan_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPlan_27, OPUS.UI.General.FieldType.Textbox)
        Me._txtPlan_27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPlan_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlan.SetIndex(Me._txtPlan_27, CType(27, Short))
        Me._txtPlan_27.Location = New System.Drawing.Point(353, 24)
        Me._txtPlan_27.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPlan_27, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPlan_27, 0)
        Me._txtPlan_27.Multiline = True
        Me._txtPlan_27.Name = "_txtPlan_27"
        Me._txtPlan_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPlan_27.Size = New System.Drawing.Size(32, 49)
        Me._txtPlan_27.TabIndex = 190
        Me._txtPlan_26.AcceptsReturn = True
        Me._txtPlan_26.AllowDrop = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_26, True)
        Me._txtPlan_26.BackColor = System.Drawing.SystemColors.Window
        Me._txtPlan_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtPlan_26, OPUS.UI.General.FieldType.Textbox)
        Me._txtPlan_26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtPlan_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlan.SetIndex(Me._txtPlan_26, CType(26, Short))
        Me._txtPlan_26.Location = New System.Drawing.Point(321, 24)
        Me._txtPlan_26.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtPlan_26, 0)
        Me.ErrorProvider.SetMinSize(Me._txtPlan_26, 0)
        Me._txtPlan_26.Multiline = True
    End Sub
End Class
