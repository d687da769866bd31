Imports System.ComponentModel
Imports OPUS.UI.General
Partial Class frmSERequest
	Inherits OPUS.UI.General.frmBase

#Region "ToothPlan"
#End Region
	
	Private Sub InitializeComponentPart9()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSERequest))
		'
		'_txtPlan_9
		'
		Me._txtPlan_9.Location = New System.Drawing.Point(289, 24)
		Me._txtPlan_9.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_9, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_9, 0)
		Me._txtPlan_9.Multiline = True
		Me._txtPlan_9.Name = "_txtPlan_9"
		Me._txtPlan_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_9.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_9.TabIndex = 171
		'
		'_txtPlan_8
		'
		Me._txtPlan_8.AcceptsReturn = True
		Me._txtPlan_8.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_8, True)
		Me._txtPlan_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_8, OPUS.UI.General.FieldType.STRING)
		Me._txtPlan_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_8, CType(8, Short))
		Me._txtPlan_8.Location = New System.Drawing.Point(257, 24)
		Me._txtPlan_8.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_8, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_8, 0)
		Me._txtPlan_8.Multiline = True
		Me._txtPlan_8.Name = "_txtPlan_8"
		Me._txtPlan_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_8.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_8.TabIndex = 170
		'
		'_txtPlan_7
		'
		Me._txtPlan_7.AcceptsReturn = True
		Me._txtPlan_7.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_7, True)
		Me._txtPlan_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_7, OPUS.UI.General.FieldType.STRING)
		Me._txtPlan_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_7, CType(7, Short))
		Me._txtPlan_7.Location = New System.Drawing.Point(225, 24)
		Me._txtPlan_7.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_7, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_7, 0)
		Me._txtPlan_7.Multiline = True
		Me._txtPlan_7.Name = "_txtPlan_7"
		Me._txtPlan_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_7.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_7.TabIndex = 169
		'
		'_txtPlan_6
		'
		Me._txtPlan_6.AcceptsReturn = True
		Me._txtPlan_6.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_6, True)
		Me._txtPlan_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_6, OPUS.UI.General.FieldType.STRING)
		Me._txtPlan_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_6, CType(6, Short))
		Me._txtPlan_6.Location = New System.Drawing.Point(193, 24)
		Me._txtPlan_6.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_6, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_6, 0)
		Me._txtPlan_6.Multiline = True
		Me._txtPlan_6.Name = "_txtPlan_6"
		Me._txtPlan_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_6.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_6.TabIndex = 168
		'
		'_txtPlan_5
		'
		Me._txtPlan_5.AcceptsReturn = True
		Me._txtPlan_5.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_5, True)
		Me._txtPlan_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_5, OPUS.UI.General.FieldType.STRING)
		Me._txtPlan_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_5, CType(5, Short))
		Me._txtPlan_5.Location = New System.Drawing.Point(161, 24)
		Me._txtPlan_5.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_5, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_5, 0)
		Me._txtPlan_5.Multiline = True
		Me._txtPlan_5.Name = "_txtPlan_5"
		Me._txtPlan_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_5.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_5.TabIndex = 167
		'
		'_txtPlan_4
		'
		Me._txtPlan_4.AcceptsReturn = True
		Me._txtPlan_4.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_4, True)
		Me._txtPlan_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_4, OPUS.UI.General.FieldType.STRING)
		Me._txtPlan_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_4, CType(4, Short))
		Me._txtPlan_4.Location = New System.Drawing.Point(129, 24)
		Me._txtPlan_4.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_4, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_4, 0)
		Me._txtPlan_4.Multiline = True
		Me._txtPlan_4.Name = "_txtPlan_4"
		Me._txtPlan_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_4.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_4.TabIndex = 166
		'
		'_txtPlan_3
		'
		Me._txtPlan_3.AcceptsReturn = True
		Me._txtPlan_3.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_3, True)
		Me._txtPlan_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_3, OPUS.UI.General.FieldType.STRING)
		Me._txtPlan_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_3, CType(3, Short))
		Me._txtPlan_3.Location = New System.Drawing.Point(97, 24)
		Me._txtPlan_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_3, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_3, 0)
		Me._txtPlan_3.Multiline = True
		Me._txtPlan_3.Name = "_txtPlan_3"
		Me._txtPlan_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_3.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_3.TabIndex = 165
		'
		'_txtPlan_2
		'
		Me._txtPlan_2.AcceptsReturn = True
		Me._txtPlan_2.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_2, True)
		Me._txtPlan_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_2, OPUS.UI.General.FieldType.STRING)
		Me._txtPlan_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_2, CType(2, Short))
		Me._txtPlan_2.Location = New System.Drawing.Point(65, 24)
		Me._txtPlan_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_2, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_2, 0)
		Me._txtPlan_2.Multiline = True
		Me._txtPlan_2.Name = "_txtPlan_2"
		Me._txtPlan_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_2.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_2.TabIndex = 164
		'
		'_txtPlan_1
		'
		Me._txtPlan_1.AcceptsReturn = True
		Me._txtPlan_1.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_1, True)
		Me._txtPlan_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_1, OPUS.UI.General.FieldType.STRING)
		Me._txtPlan_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_1, CType(1, Short))
		Me._txtPlan_1.Location = New System.Drawing.Point(33, 24)
		Me._txtPlan_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_1, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_1, 0)
		Me._txtPlan_1.Multiline = True
		Me._txtPlan_1.Name = "_txtPlan_1"
		Me._txtPlan_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_1.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_1.TabIndex = 163
		'
		'_txtPlan_0
		'
		Me._txtPlan_0.AcceptsReturn = True
		Me._txtPlan_0.AllowDrop = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtPlan_0, True)
		Me._txtPlan_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtPlan_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtPlan_0, OPUS.UI.General.FieldType.STRING)
		Me._txtPlan_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtPlan_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlan.SetIndex(Me._txtPlan_0, CType(0, Short))
		Me._txtPlan_0.Location = New System.Drawing.Point(1, 24)
		Me._txtPlan_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtPlan_0, 0)
		Me.ErrorProvider.SetMinSize(Me._txtPlan_0, 0)
		Me._txtPlan_0.Multiline = True
		Me._txtPlan_0.Name = "_txtPlan_0"
		Me._txtPlan_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPlan_0.Size = New System.Drawing.Size(32, 49)
		Me._txtPlan_0.TabIndex = 162
		'
		'lblTreatUJ
		'
		Me.lblTreatUJ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblTreatUJ.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTreatUJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTreatUJ.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTreatUJ.Location = New System.Drawing.Point(512, 8)
		Me.lblTreatUJ.Name = "lblTreatUJ"
		Me.lblTreatUJ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTreatUJ.Size = New System.Drawing.Size(77, 17)
		Me.lblTreatUJ.TabIndex = 286
		Me.lblTreatUJ.Text = "ÖK"
		Me.lblTreatUJ.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_15
		'
		Me._lblToothPlan_15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_15, CType(15, Short))
		Me._lblToothPlan_15.Location = New System.Drawing.Point(480, 8)
		Me._lblToothPlan_15.Name = "_lblToothPlan_15"
		Me._lblToothPlan_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_15.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_15.TabIndex = 267
		Me._lblToothPlan_15.Text = "28"
		Me._lblToothPlan_15.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_14
		'
		Me._lblToothPlan_14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_14, CType(14, Short))
		Me._lblToothPlan_14.Location = New System.Drawing.Point(448, 8)
		Me._lblToothPlan_14.Name = "_lblToothPlan_14"
		Me._lblToothPlan_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_14.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_14.TabIndex = 266
		Me._lblToothPlan_14.Text = "27"
		Me._lblToothPlan_14.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_13
		'
		Me._lblToothPlan_13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_13, CType(13, Short))
		Me._lblToothPlan_13.Location = New System.Drawing.Point(416, 8)
		Me._lblToothPlan_13.Name = "_lblToothPlan_13"
		Me._lblToothPlan_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_13.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_13.TabIndex = 265
		Me._lblToothPlan_13.Text = "26"
		Me._lblToothPlan_13.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_12
		'
		Me._lblToothPlan_12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_12, CType(12, Short))
		Me._lblToothPlan_12.Location = New System.Drawing.Point(384, 8)
		Me._lblToothPlan_12.Name = "_lblToothPlan_12"
		Me._lblToothPlan_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_12.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_12.TabIndex = 264
		Me._lblToothPlan_12.Text = "25"
		Me._lblToothPlan_12.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_11
		'
		Me._lblToothPlan_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_11, CType(11, Short))
		Me._lblToothPlan_11.Location = New System.Drawing.Point(352, 8)
		Me._lblToothPlan_11.Name = "_lblToothPlan_11"
		Me._lblToothPlan_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_11.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_11.TabIndex = 263
		Me._lblToothPlan_11.Text = "24"
		Me._lblToothPlan_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_10
		'
		Me._lblToothPlan_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_10, CType(10, Short))
		Me._lblToothPlan_10.Location = New System.Drawing.Point(320, 8)
		Me._lblToothPlan_10.Name = "_lblToothPlan_10"
		Me._lblToothPlan_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_10.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_10.TabIndex = 262
		Me._lblToothPlan_10.Text = "23"
		Me._lblToothPlan_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_9
		'
		Me._lblToothPlan_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_9, CType(9, Short))
		Me._lblToothPlan_9.Location = New System.Drawing.Point(288, 8)
		Me._lblToothPlan_9.Name = "_lblToothPlan_9"
		Me._lblToothPlan_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_9.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_9.TabIndex = 261
		Me._lblToothPlan_9.Text = "22"
		Me._lblToothPlan_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_8
		'
		Me._lblToothPlan_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_8, CType(8, Short))
		Me._lblToothPlan_8.Location = New System.Drawing.Point(256, 8)
		Me._lblToothPlan_8.Name = "_lblToothPlan_8"
		Me._lblToothPlan_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_8.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_8.TabIndex = 260
		Me._lblToothPlan_8.Text = "21"
		Me._lblToothPlan_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_7
		'
		Me._lblToothPlan_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_7, CType(7, Short))
		Me._lblToothPlan_7.Location = New System.Drawing.Point(224, 8)
		Me._lblToothPlan_7.Name = "_lblToothPlan_7"
		Me._lblToothPlan_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_7.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_7.TabIndex = 217
		Me._lblToothPlan_7.Text = "11"
		Me._lblToothPlan_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_6
		'
		Me._lblToothPlan_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_6, CType(6, Short))
		Me._lblToothPlan_6.Location = New System.Drawing.Point(192, 8)
		Me._lblToothPlan_6.Name = "_lblToothPlan_6"
		Me._lblToothPlan_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_6.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_6.TabIndex = 218
		Me._lblToothPlan_6.Text = "12"
		Me._lblToothPlan_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_5
		'
		Me._lblToothPlan_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_5, CType(5, Short))
		Me._lblToothPlan_5.Location = New System.Drawing.Point(160, 8)
		Me._lblToothPlan_5.Name = "_lblToothPlan_5"
		Me._lblToothPlan_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_5.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_5.TabIndex = 219
		Me._lblToothPlan_5.Text = "13"
		Me._lblToothPlan_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_4
		'
		Me._lblToothPlan_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_4, CType(4, Short))
		Me._lblToothPlan_4.Location = New System.Drawing.Point(128, 8)
		Me._lblToothPlan_4.Name = "_lblToothPlan_4"
		Me._lblToothPlan_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_4.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_4.TabIndex = 220
		Me._lblToothPlan_4.Text = "14"
		Me._lblToothPlan_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_3
		'
		Me._lblToothPlan_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_3, CType(3, Short))
		Me._lblToothPlan_3.Location = New System.Drawing.Point(96, 8)
		Me._lblToothPlan_3.Name = "_lblToothPlan_3"
		Me._lblToothPlan_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_3.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_3.TabIndex = 221
		Me._lblToothPlan_3.Text = "15"
		Me._lblToothPlan_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_2
		'
		Me._lblToothPlan_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_2, CType(2, Short))
		Me._lblToothPlan_2.Location = New System.Drawing.Point(64, 8)
		Me._lblToothPlan_2.Name = "_lblToothPlan_2"
		Me._lblToothPlan_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_2.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_2.TabIndex = 222
		Me._lblToothPlan_2.Text = "16"
		Me._lblToothPlan_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_1
		'
		Me._lblToothPlan_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_1, CType(1, Short))
		Me._lblToothPlan_1.Location = New System.Drawing.Point(32, 8)
		Me._lblToothPlan_1.Name = "_lblToothPlan_1"
		Me._lblToothPlan_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_1.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_1.TabIndex = 223
		Me._lblToothPlan_1.Text = "17"
		Me._lblToothPlan_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblToothPlan_0
		'
		Me._lblToothPlan_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblToothPlan_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblToothPlan_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblToothPlan_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothPlan.SetIndex(Me._lblToothPlan_0, CType(0, Short))
		Me._lblToothPlan_0.Location = New System.Drawing.Point(0, 8)
		Me._lblToothPlan_0.Name = "_lblToothPlan_0"
		Me._lblToothPlan_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblToothPlan_0.Size = New System.Drawing.Size(32, 17)
		Me._lblToothPlan_0.TabIndex = 224
		Me._lblToothPlan_0.Text = "18"
		Me._lblToothPlan_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label2
		'
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(336, 233)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(217, 41)
		Me.Label2.TabIndex = 301
		Me.Label2.Text = "Följande planerade behandlingsåtgärder gick ej att placera ut:"
		'
		'txtNotes
		'
		Me.txtNotes.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtNotes, True)
		Me.txtNotes.BackColor = System.Drawing.SystemColors.Window
		Me.txtNotes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtNotes, OPUS.UI.General.FieldType.STRING)
		Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNotes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNotes.Location = New System.Drawing.Point(16, 354)
		Me.txtNotes.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtNotes, 0)
		Me.ErrorProvider.SetMinSize(Me.txtNotes, 0)
		Me.txtNotes.Multiline = True
		Me.txtNotes.Name = "txtNotes"
		Me.txtNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtNotes.Size = New System.Drawing.Size(273, 95)
		Me.txtNotes.TabIndex = 291
		'
		'TDBGrid1
		'
		Me.TDBGrid1.CaptionHeight = 15
		Me.TDBGrid1.ExtendRightColumn = True
		Me.TDBGrid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TDBGrid1.GroupByCaption = "Drag a column header here to group by that column"
		Me.TDBGrid1.Images.Add(CType(resources.GetObject("TDBGrid1.Images"), System.Drawing.Image))
		Me.TDBGrid1.Location = New System.Drawing.Point(16, 10)
		Me.TDBGrid1.Name = "TDBGrid1"
		Me.TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.TDBGrid1.PreviewInfo.ZoomFactor = 75.0R
		Me.TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.TDBGrid1.RecordSelectors = False
		Me.TDBGrid1.Size = New System.Drawing.Size(577, 321)
		Me.TDBGrid1.TabIndex = 225
		Me.TDBGrid1.PropBag = resources.GetString("TDBGrid1.PropBag")
		'
		'lblNotes
		'
		Me.lblNotes.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNotes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNotes.Location = New System.Drawing.Point(17, 337)
		Me.lblNotes.Name = "lblNotes"
		Me.lblNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNotes.Size = New System.Drawing.Size(270, 13)
		Me.lblNotes.TabIndex = 290
		Me.lblNotes.Text = "Övriga upplysningar"
		'
		'_lblSum_5
		'
		Me._lblSum_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblSum_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSum_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblSum_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSum.SetIndex(Me._lblSum_5, CType(5, Short))
		Me._lblSum_5.Location = New System.Drawing.Point(510, 369)
		Me._lblSum_5.Name = "_lblSum_5"
		Me._lblSum_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSum_5.Size = New System.Drawing.Size(81, 17)
		Me._lblSum_5.TabIndex = 289
		Me._lblSum_5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblSum_4
		'
		Me._lblSum_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSum_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblSum_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSum.SetIndex(Me._lblSum_4, CType(4, Short))
		Me._lblSum_4.Location = New System.Drawing.Point(346, 369)
		Me._lblSum_4.Name = "_lblSum_4"
		Me._lblSum_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSum_4.Size = New System.Drawing.Size(161, 17)
		Me._lblSum_4.TabIndex = 230
		Me._lblSum_4.Text = "Total tandv. ersättning"
		Me._lblSum_4.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblSum_3
		'
		Me._lblSum_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblSum_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSum_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblSum_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSum.SetIndex(Me._lblSum_3, CType(3, Short))
		Me._lblSum_3.Location = New System.Drawing.Point(510, 353)
		Me._lblSum_3.Name = "_lblSum_3"
		Me._lblSum_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSum_3.Size = New System.Drawing.Size(81, 17)
		Me._lblSum_3.TabIndex = 229
		Me._lblSum_3.Text = "7700,00"
		Me._lblSum_3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblSum_2
		'
		Me._lblSum_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSum_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblSum_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSum.SetIndex(Me._lblSum_2, CType(2, Short))
		Me._lblSum_2.Location = New System.Drawing.Point(346, 353)
		Me._lblSum_2.Name = "_lblSum_2"
		Me._lblSum_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSum_2.Size = New System.Drawing.Size(161, 17)
		Me._lblSum_2.TabIndex = 228
		Me._lblSum_2.Text = "Avgår karens"
		Me._lblSum_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblSum_1
		'
		Me._lblSum_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblSum_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSum_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblSum_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSum.SetIndex(Me._lblSum_1, CType(1, Short))
		Me._lblSum_1.Location = New System.Drawing.Point(510, 337)
		Me._lblSum_1.Name = "_lblSum_1"
		Me._lblSum_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSum_1.Size = New System.Drawing.Size(81, 17)
		Me._lblSum_1.TabIndex = 227
		Me._lblSum_1.TextAlign = System.Drawing.ContentAlignment.TopRight
	End Sub
End Class
