Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart8()
		Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_11, True)
		Me._txtProfil_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtProfil_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtProfil_11, OPUS.UI.General.FieldType.Number)
		Me._txtProfil_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProfil_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProfil.SetIndex(Me._txtProfil_11, CShort(11))
		Me._txtProfil_11.Location = New System.Drawing.Point(304, 112)
		Me._txtProfil_11.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtProfil_11, 0)
		Me.ErrorProvider.SetMinSize(Me._txtProfil_11, 0)
		Me._txtProfil_11.Name = "_txtProfil_11"
		Me._txtProfil_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProfil_11.Size = New System.Drawing.Size(49, 20)
		Me._txtProfil_11.TabIndex = 218
		Me._txtProfil_18.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_18, True)
		Me._txtProfil_18.BackColor = System.Drawing.SystemColors.Window
		Me._txtProfil_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtProfil_18, OPUS.UI.General.FieldType.Number)
		Me._txtProfil_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProfil_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProfil.SetIndex(Me._txtProfil_18, CShort(18))
		Me._txtProfil_18.Location = New System.Drawing.Point(480, 112)
		Me._txtProfil_18.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtProfil_18, 0)
		Me.ErrorProvider.SetMinSize(Me._txtProfil_18, 0)
		Me._txtProfil_18.Name = "_txtProfil_18"
		Me._txtProfil_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProfil_18.Size = New System.Drawing.Size(49, 20)
		Me._txtProfil_18.TabIndex = 232
		Me._txtProfil_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_5, True)
		Me._txtProfil_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtProfil_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtProfil_5, OPUS.UI.General.FieldType.Number)
		Me._txtProfil_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProfil_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProfil.SetIndex(Me._txtProfil_5, CShort(5))
		Me._txtProfil_5.Location = New System.Drawing.Point(128, 136)
		Me._txtProfil_5.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtProfil_5, 0)
		Me.ErrorProvider.SetMinSize(Me._txtProfil_5, 0)
		Me._txtProfil_5.Name = "_txtProfil_5"
		Me._txtProfil_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProfil_5.Size = New System.Drawing.Size(49, 20)
		Me._txtProfil_5.TabIndex = 206
		Me._txtProfil_12.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_12, True)
		Me._txtProfil_12.BackColor = System.Drawing.SystemColors.Window
		Me._txtProfil_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtProfil_12, OPUS.UI.General.FieldType.Number)
		Me._txtProfil_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProfil_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProfil.SetIndex(Me._txtProfil_12, CShort(12))
		Me._txtProfil_12.Location = New System.Drawing.Point(304, 136)
		Me._txtProfil_12.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtProfil_12, 0)
		Me.ErrorProvider.SetMinSize(Me._txtProfil_12, 0)
		Me._txtProfil_12.Name = "_txtProfil_12"
		Me._txtProfil_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProfil_12.Size = New System.Drawing.Size(49, 20)
		Me._txtProfil_12.TabIndex = 220
		Me._txtProfil_19.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_19, True)
		Me._txtProfil_19.BackColor = System.Drawing.SystemColors.Window
		Me._txtProfil_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtProfil_19, OPUS.UI.General.FieldType.Number)
		Me._txtProfil_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProfil_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProfil.SetIndex(Me._txtProfil_19, CShort(19))
		Me._txtProfil_19.Location = New System.Drawing.Point(480, 136)
		Me._txtProfil_19.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtProfil_19, 0)
		Me.ErrorProvider.SetMinSize(Me._txtProfil_19, 0)
		Me._txtProfil_19.Name = "_txtProfil_19"
		Me._txtProfil_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProfil_19.Size = New System.Drawing.Size(49, 20)
		Me._txtProfil_19.TabIndex = 234
		Me._txtProfil_6.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_6, True)
		Me._txtProfil_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtProfil_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtProfil_6, OPUS.UI.General.FieldType.Number)
		Me._txtProfil_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProfil_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProfil.SetIndex(Me._txtProfil_6, CShort(6))
		Me._txtProfil_6.Location = New System.Drawing.Point(128, 160)
		Me._txtProfil_6.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtProfil_6, 0)
		Me.ErrorProvider.SetMinSize(Me._txtProfil_6, 0)
		Me._txtProfil_6.Name = "_txtProfil_6"
		Me._txtProfil_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProfil_6.Size = New System.Drawing.Size(49, 20)
		Me._txtProfil_6.TabIndex = 208
		Me._txtProfil_13.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_13, True)
		Me._txtProfil_13.BackColor = System.Drawing.SystemColors.Window
		Me._txtProfil_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtProfil_13, OPUS.UI.General.FieldType.Number)
		Me._txtProfil_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProfil_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProfil.SetIndex(Me._txtProfil_13, CShort(13))
		Me._txtProfil_13.Location = New System.Drawing.Point(304, 160)
		Me._txtProfil_13.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtProfil_13, 0)
		Me.ErrorProvider.SetMinSize(Me._txtProfil_13, 0)
		Me._txtProfil_13.Name = "_txtProfil_13"
		Me._txtProfil_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProfil_13.Size = New System.Drawing.Size(49, 20)
		Me._txtProfil_13.TabIndex = 222
		Me._txtProfil_20.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_20, True)
		Me._txtProfil_20.BackColor = System.Drawing.SystemColors.Window
		Me._txtProfil_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtProfil_20, OPUS.UI.General.FieldType.Number)
		Me._txtProfil_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProfil_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProfil.SetIndex(Me._txtProfil_20, CShort(20))
		Me._txtProfil_20.Location = New System.Drawing.Point(128, 184)
		Me._txtProfil_20.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtProfil_20, 0)
		Me.ErrorProvider.SetMinSize(Me._txtProfil_20, 0)
		Me._txtProfil_20.Multiline = True
		Me._txtProfil_20.Name = "_txtProfil_20"
		Me._txtProfil_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProfil_20.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtProfil_20.Size = New System.Drawing.Size(401, 57)
		Me._txtProfil_20.TabIndex = 236
		Me._pLabel_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_0, True)
		Me._pLabel_0.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_0, OPUS.UI.General.FieldType.Number)
		Me._pLabel_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_0, CShort(0))
		Me._pLabel_0.Location = New System.Drawing.Point(8, 16)
		Me._pLabel_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_0, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_0, 0)
		Me._pLabel_0.Name = "_pLabel_0"
		Me._pLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_0.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_0.TabIndex = 195
		Me._pLabel_0.Text = "Text1"
		Me._pLabel_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_1, True)
		Me._pLabel_1.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_1, OPUS.UI.General.FieldType.Number)
		Me._pLabel_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_1, CShort(1))
		Me._pLabel_1.Location = New System.Drawing.Point(8, 40)
		Me._pLabel_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_1, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_1, 0)
		Me._pLabel_1.Name = "_pLabel_1"
		Me._pLabel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_1.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_1.TabIndex = 197
		Me._pLabel_1.Text = "Text1"
		Me._pLabel_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_2, True)
		Me._pLabel_2.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_2, OPUS.UI.General.FieldType.Number)
		Me._pLabel_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_2, CShort(2))
		Me._pLabel_2.Location = New System.Drawing.Point(8, 64)
		Me._pLabel_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_2, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_2, 0)
		Me._pLabel_2.Name = "_pLabel_2"
		Me._pLabel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_2.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_2.TabIndex = 199
		Me._pLabel_2.Text = "Text1"
		Me._pLabel_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_3, True)
		Me._pLabel_3.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_3, OPUS.UI.General.FieldType.Number)
		Me._pLabel_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_3, CShort(3))
		Me._pLabel_3.Location = New System.Drawing.Point(8, 88)
		Me._pLabel_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_3, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_3, 0)
		Me._pLabel_3.Name = "_pLabel_3"
		Me._pLabel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_3.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_3.TabIndex = 201
		Me._pLabel_3.Text = "Text1"
		Me._pLabel_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_4, True)
		Me._pLabel_4.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_4, OPUS.UI.General.FieldType.Number)
		Me._pLabel_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_4, CShort(4))
		Me._pLabel_4.Location = New System.Drawing.Point(8, 112)
		Me._pLabel_4.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_4, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_4, 0)
		Me._pLabel_4.Name = "_pLabel_4"
		Me._pLabel_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_4.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_4.TabIndex = 203
		Me._pLabel_4.Text = "Text1"
		Me._pLabel_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_5, True)
		Me._pLabel_5.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_5, OPUS.UI.General.FieldType.Number)
		Me._pLabel_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_5, CShort(5))
		Me._pLabel_5.Location = New System.Drawing.Point(8, 136)
		Me._pLabel_5.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_5, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_5, 0)
		Me._pLabel_5.Name = "_pLabel_5"
		Me._pLabel_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_5.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_5.TabIndex = 205
		Me._pLabel_5.Text = "Text1"
		Me._pLabel_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_6.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_6, True)
		Me._pLabel_6.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_6, OPUS.UI.General.FieldType.Number)
		Me._pLabel_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_6, CShort(6))
		Me._pLabel_6.Location = New System.Drawing.Point(8, 160)
		Me._pLabel_6.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_6, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_6, 0)
		Me._pLabel_6.Name = "_pLabel_6"
		Me._pLabel_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_6.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_6.TabIndex = 207
		Me._pLabel_6.Text = "Text1"
		Me._pLabel_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_7.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_7, True)
		Me._pLabel_7.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_7, OPUS.UI.General.FieldType.Number)
		Me._pLabel_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_7, CShort(7))
		Me._pLabel_7.Location = New System.Drawing.Point(184, 16)
		Me._pLabel_7.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_7, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_7, 0)
		Me._pLabel_7.Name = "_pLabel_7"
		Me._pLabel_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_7.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_7.TabIndex = 209
		Me._pLabel_7.Text = "Text1"
		Me._pLabel_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_8.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_8, True)
		Me._pLabel_8.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_8, OPUS.UI.General.FieldType.Number)
		Me._pLabel_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_8, CShort(8))
		Me._pLabel_8.Location = New System.Drawing.Point(184, 40)
		Me._pLabel_8.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_8, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_8, 0)
		Me._pLabel_8.Name = "_pLabel_8"
		Me._pLabel_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_8.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_8.TabIndex = 211
		Me._pLabel_8.Text = "Text1"
		Me._pLabel_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_9.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_9, True)
		Me._pLabel_9.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_9, OPUS.UI.General.FieldType.Number)
		Me._pLabel_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_9, CShort(9))
		Me._pLabel_9.Location = New System.Drawing.Point(184, 64)
		Me._pLabel_9.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_9, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_9, 0)
		Me._pLabel_9.Name = "_pLabel_9"
		Me._pLabel_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_9.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_9.TabIndex = 213
		Me._pLabel_9.Text = "Text1"
		Me._pLabel_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_10.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_10, True)
		Me._pLabel_10.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_10, OPUS.UI.General.FieldType.Number)
		Me._pLabel_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_10, CShort(10))
		Me._pLabel_10.Location = New System.Drawing.Point(184, 88)
		Me._pLabel_10.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_10, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_10, 0)
		Me._pLabel_10.Name = "_pLabel_10"
		Me._pLabel_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_10.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_10.TabIndex = 215
		Me._pLabel_10.Text = "Text1"
		Me._pLabel_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_11.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_11, True)
		Me._pLabel_11.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_11, OPUS.UI.General.FieldType.Number)
		Me._pLabel_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_11, CShort(11))
		Me._pLabel_11.Location = New System.Drawing.Point(184, 112)
		Me._pLabel_11.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_11, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_11, 0)
		Me._pLabel_11.Name = "_pLabel_11"
		Me._pLabel_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_11.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_11.TabIndex = 217
		Me._pLabel_11.Text = "Text1"
		Me._pLabel_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_12.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_12, True)
		Me._pLabel_12.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_12, OPUS.UI.General.FieldType.Number)
		Me._pLabel_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_12, CShort(12))
		Me._pLabel_12.Location = New System.Drawing.Point(184, 136)
		Me._pLabel_12.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_12, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_12, 0)
		Me._pLabel_12.Name = "_pLabel_12"
		Me._pLabel_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_12.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_12.TabIndex = 219
		Me._pLabel_12.Text = "Text1"
		Me._pLabel_12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_13.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_13, True)
		Me._pLabel_13.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_13, OPUS.UI.General.FieldType.Number)
		Me._pLabel_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_13, CShort(13))
		Me._pLabel_13.Location = New System.Drawing.Point(184, 160)
		Me._pLabel_13.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_13, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_13, 0)
		Me._pLabel_13.Name = "_pLabel_13"
		Me._pLabel_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_13.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_13.TabIndex = 221
		Me._pLabel_13.Text = "Text1"
		Me._pLabel_13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_14.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_14, True)
		Me._pLabel_14.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_14, OPUS.UI.General.FieldType.Number)
		Me._pLabel_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_14, CShort(14))
		Me._pLabel_14.Location = New System.Drawing.Point(360, 16)
		Me._pLabel_14.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_14, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_14, 0)
		Me._pLabel_14.Name = "_pLabel_14"
		Me._pLabel_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_14.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_14.TabIndex = 223
		Me._pLabel_14.Text = "Text1"
		Me._pLabel_14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_15.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_15, True)
		Me._pLabel_15.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_15, OPUS.UI.General.FieldType.Number)
		Me._pLabel_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_15, CShort(15))
		Me._pLabel_15.Location = New System.Drawing.Point(360, 40)
		Me._pLabel_15.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_15, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_15, 0)
		Me._pLabel_15.Name = "_pLabel_15"
		Me._pLabel_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_15.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_15.TabIndex = 225
		Me._pLabel_15.Text = "Text1"
		Me._pLabel_15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_16.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_16, True)
		Me._pLabel_16.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_16, OPUS.UI.General.FieldType.Number)
		Me._pLabel_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_16, CShort(16))
		Me._pLabel_16.Location = New System.Drawing.Point(360, 64)
		Me._pLabel_16.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_16, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_16, 0)
		Me._pLabel_16.Name = "_pLabel_16"
		Me._pLabel_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_16.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_16.TabIndex = 227
		Me._pLabel_16.Text = "Text1"
		Me._pLabel_16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_17.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_17, True)
		Me._pLabel_17.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_17, OPUS.UI.General.FieldType.Number)
		Me._pLabel_17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_17, CShort(17))
		Me._pLabel_17.Location = New System.Drawing.Point(360, 88)
		Me._pLabel_17.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_17, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_17, 0)
		Me._pLabel_17.Name = "_pLabel_17"
		Me._pLabel_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_17.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_17.TabIndex = 229
		Me._pLabel_17.Text = "Text1"
		Me._pLabel_17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_18.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_18, True)
		Me._pLabel_18.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_18, OPUS.UI.General.FieldType.Number)
		Me._pLabel_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_18, CShort(18))
		Me._pLabel_18.Location = New System.Drawing.Point(360, 112)
		Me._pLabel_18.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_18, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_18, 0)
		Me._pLabel_18.Name = "_pLabel_18"
		Me._pLabel_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_18.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_18.TabIndex = 231
		Me._pLabel_18.Text = "Text1"
		Me._pLabel_18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._pLabel_19.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._pLabel_19, True)
		Me._pLabel_19.BackColor = System.Drawing.SystemColors.Window
		Me._pLabel_19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pLabel_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._pLabel_19, OPUS.UI.General.FieldType.Number)
		Me._pLabel_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pLabel_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pLabel.SetIndex(Me._pLabel_19, CShort(19))
		Me._pLabel_19.Location = New System.Drawing.Point(360, 136)
		Me._pLabel_19.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._pLabel_19, 0)
		Me.ErrorProvider.SetMinSize(Me._pLabel_19, 0)
		Me._pLabel_19.Name = "_pLabel_19"
		Me._pLabel_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pLabel_19.Size = New System.Drawing.Size(113, 20)
		Me._pLabel_19.TabIndex = 233
		Me._pLabel_19.Text = "Text1"
		Me._pLabel_19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.cmdProfil_Endre.BackColor = System.Drawing.Color.Transparent
		Me.cmdProfil_Endre.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProfil_Endre.DockingControl = Nothing
		Me.cmdProfil_Endre.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdProfil_Endre.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProfil_Endre.Location = New System.Drawing.Point(8, 256)
		Me.cmdProfil_Endre.Name = "cmdProfil_Endre"
		Me.cmdProfil_Endre.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProfil_Endre.Size = New System.Drawing.Size(100, 23)
		Me.cmdProfil_Endre.TabIndex = 237
		Me.cmdProfil_Endre.Text = "Endre profiltekster"
		Me.cmdProfil_Endre.UseVisualStyleBackColor = False
		Me.cmdProfil_Lagre.BackColor = System.Drawing.Color.Transparent
		Me.cmdProfil_Lagre.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProfil_Lagre.DockingControl = Nothing
		Me.cmdProfil_Lagre.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdProfil_Lagre.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProfil_Lagre.Location = New System.Drawing.Point(114, 256)
		Me.cmdProfil_Lagre.Name = "cmdProfil_Lagre"
		Me.cmdProfil_Lagre.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProfil_Lagre.Size = New System.Drawing.Size(100, 23)
		Me.cmdProfil_Lagre.TabIndex = 238
		Me.cmdProfil_Lagre.Text = "Lagre"
		Me.cmdProfil_Lagre.UseVisualStyleBackColor = False
		Me.cmdProfil_Lagre.Visible = False
		Me.cmdProfil_SettStandard.BackColor = System.Drawing.Color.Transparent
		Me.cmdProfil_SettStandard.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProfil_SettStandard.DockingControl = Nothing
		Me.cmdProfil_SettStandard.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdProfil_SettStandard.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProfil_SettStandard.Location = New System.Drawing.Point(220, 256)
		Me.cmdProfil_SettStandard.Name = "cmdProfil_SettStandard"
		Me.cmdProfil_SettStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProfil_SettStandard.Size = New System.Drawing.Size(100, 23)
		Me.cmdProfil_SettStandard.TabIndex = 239
		Me.cmdProfil_SettStandard.Text = "Sett Standard"
		Me.cmdProfil_SettStandard.UseVisualStyleBackColor = False
		Me.cmdProfil_SettStandard.Visible = False
		Me.Label61.BorderColor = System.Drawing.Color.Black
		Me.Label61.BorderWidth = 1
		Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label61.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label61.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label61.Location = New System.Drawing.Point(8, 184)
		Me.Label61.Name = "Label61"
		Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label61.Size = New System.Drawing.Size(113, 19)
		Me.Label61.TabIndex = 235
		Me.Label61.Text = "Oppsummering"
		Me.Label61.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.cmdDFP.BackColor = System.Drawing.Color.Transparent
		Me.cmdDFP.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDFP.DockingControl = Nothing
		Me.cmdDFP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDFP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDFP.Location = New System.Drawing.Point(552, 250)
		Me.cmdDFP.Name = "cmdDFP"
		Me.cmdDFP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDFP.Size = New System.Drawing.Size(137, 23)
		Me.cmdDFP.TabIndex = 243
		Me.cmdDFP.Text = "Hent &Analyse"
		Me.cmdDFP.UseVisualStyleBackColor = False
		Me.cmdProfil_Tekster.BackColor = System.Drawing.Color.Transparent
		Me.cmdProfil_Tekster.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProfil_Tekster.DockingControl = Nothing
		Me.cmdProfil_Tekster.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdProfil_Tekster.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProfil_Tekster.Location = New System.Drawing.Point(552, 221)
		Me.cmdProfil_Tekster.Name = "cmdProfil_Tekster"
		Me.cmdProfil_Tekster.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProfil_Tekster.Size = New System.Drawing.Size(137, 23)
		Me.cmdProfil_Tekster.TabIndex = 242
		Me.cmdProfil_Tekster.Text = "Hent &Tekster"
		Me.cmdProfil_Tekster.UseVisualStyleBackColor = False
		Me.Label41.BorderColor = System.Drawing.Color.Black
		Me.Label41.BorderWidth = 1
		Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
#End Region 
End Class
