Partial Class frmDKDiagnostic
    Inherits OPUS.UI.General.frmBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDKDiagnostic))
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_19, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_19, 0)
        Me._txtTooth_19.Name = "_txtTooth_19"
        Me._txtTooth_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_19.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_19.TabIndex = 177
        Me._txtTooth_18.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_18, True)
        Me._txtTooth_18.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_18, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_18, CType(18, Short))
        Me._txtTooth_18.Location = New System.Drawing.Point(16, 296)
        Me._txtTooth_18.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_18, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_18, 0)
        Me._txtTooth_18.Name = "_txtTooth_18"
        Me._txtTooth_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_18.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_18.TabIndex = 176
        Me._txtTooth_17.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_17, True)
        Me._txtTooth_17.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_17, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_17, CType(17, Short))
        Me._txtTooth_17.Location = New System.Drawing.Point(16, 280)
        Me._txtTooth_17.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_17, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_17, 0)
        Me._txtTooth_17.Name = "_txtTooth_17"
        Me._txtTooth_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_17.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_17.TabIndex = 175
        Me._txtTooth_16.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_16, True)
        Me._txtTooth_16.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_16, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_16, CType(16, Short))
        Me._txtTooth_16.Location = New System.Drawing.Point(16, 264)
        Me._txtTooth_16.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_16, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_16, 0)
        Me._txtTooth_16.Name = "_txtTooth_16"
        Me._txtTooth_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_16.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_16.TabIndex = 174
        Me._txtTooth_15.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_15, True)
        Me._txtTooth_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_15, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_15, CType(15, Short))
        Me._txtTooth_15.Location = New System.Drawing.Point(292, 120)
        Me._txtTooth_15.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_15, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_15, 0)
        Me._txtTooth_15.Name = "_txtTooth_15"
        Me._txtTooth_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_15.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_15.TabIndex = 173
        Me._txtTooth_14.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_14, True)
        Me._txtTooth_14.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_14, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_14, CType(14, Short))
        Me._txtTooth_14.Location = New System.Drawing.Point(292, 104)
        Me._txtTooth_14.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_14, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_14, 0)
        Me._txtTooth_14.Name = "_txtTooth_14"
        Me._txtTooth_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_14.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_14.TabIndex = 172
        Me._txtTooth_13.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_13, True)
        Me._txtTooth_13.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_13, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_13, CType(13, Short))
        Me._txtTooth_13.Location = New System.Drawing.Point(292, 88)
        Me._txtTooth_13.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_13, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_13, 0)
        Me._txtTooth_13.Name = "_txtTooth_13"
        Me._txtTooth_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_13.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_13.TabIndex = 171
        Me._txtTooth_12.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_12, True)
        Me._txtTooth_12.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_12, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_12, CType(12, Short))
        Me._txtTooth_12.Location = New System.Drawing.Point(292, 72)
        Me._txtTooth_12.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_12, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_12, 0)
        Me._txtTooth_12.Name = "_txtTooth_12"
        Me._txtTooth_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_12.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_12.TabIndex = 170
        Me._txtTooth_11.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_11, True)
        Me._txtTooth_11.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_11, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_11, CType(11, Short))
        Me._txtTooth_11.Location = New System.Drawing.Point(292, 56)
        Me._txtTooth_11.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_11, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_11, 0)
        Me._txtTooth_11.Name = "_txtTooth_11"
        Me._txtTooth_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_11.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_11.TabIndex = 169
        Me._txtTooth_10.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_10, True)
        Me._txtTooth_10.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_10, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_10, CType(10, Short))
        Me._txtTooth_10.Location = New System.Drawing.Point(292, 40)
        Me._txtTooth_10.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_10, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_10, 0)
        Me._txtTooth_10.Name = "_txtTooth_10"
        Me._txtTooth_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_10.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_10.TabIndex = 168
        Me._txtTooth_9.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_9, True)
        Me._txtTooth_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_9, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_9, CType(9, Short))
        Me._txtTooth_9.Location = New System.Drawing.Point(292, 24)
        Me._txtTooth_9.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_9, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_9, 0)
        Me._txtTooth_9.Name = "_txtTooth_9"
        Me._txtTooth_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_9.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_9.TabIndex = 167
        Me._txtTooth_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_8, True)
        Me._txtTooth_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_8, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_8, CType(8, Short))
        Me._txtTooth_8.Location = New System.Drawing.Point(292, 8)
        Me._txtTooth_8.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_8, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_8, 0)
        Me._txtTooth_8.Name = "_txtTooth_8"
        Me._txtTooth_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_8.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_8.TabIndex = 166
        Me._txtTooth_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_7, True)
        Me._txtTooth_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_7, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_7, CType(7, Short))
        Me._txtTooth_7.Location = New System.Drawing.Point(16, 120)
        Me._txtTooth_7.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_7, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_7, 0)
        Me._txtTooth_7.Name = "_txtTooth_7"
        Me._txtTooth_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_7.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_7.TabIndex = 165
        Me._txtTooth_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_6, True)
        Me._txtTooth_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_6, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_6, CType(6, Short))
        Me._txtTooth_6.Location = New System.Drawing.Point(16, 104)
        Me._txtTooth_6.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_6, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_6, 0)
        Me._txtTooth_6.Name = "_txtTooth_6"
        Me._txtTooth_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_6.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_6.TabIndex = 164
        Me._txtTooth_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_5, True)
        Me._txtTooth_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_5, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_5, CType(5, Short))
        Me._txtTooth_5.Location = New System.Drawing.Point(16, 88)
        Me._txtTooth_5.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_5, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_5, 0)
        Me._txtTooth_5.Name = "_txtTooth_5"
        Me._txtTooth_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_5.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_5.TabIndex = 163
        Me._txtTooth_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_4, True)
        Me._txtTooth_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_4, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_4, CType(4, Short))
        Me._txtTooth_4.Location = New System.Drawing.Point(16, 72)
        Me._txtTooth_4.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_4, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_4, 0)
        Me._txtTooth_4.Name = "_txtTooth_4"
        Me._txtTooth_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_4.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_4.TabIndex = 162
        Me._txtTooth_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_3, True)
        Me._txtTooth_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_3, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_3, CType(3, Short))
        Me._txtTooth_3.Location = New System.Drawing.Point(16, 56)
        Me._txtTooth_3.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_3, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_3, 0)
        Me._txtTooth_3.Name = "_txtTooth_3"
        Me._txtTooth_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_3.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_3.TabIndex = 161
        Me._txtTooth_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_2, True)
        Me._txtTooth_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_2, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_2, CType(2, Short))
        Me._txtTooth_2.Location = New System.Drawing.Point(16, 40)
        Me._txtTooth_2.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_2, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_2, 0)
        Me._txtTooth_2.Name = "_txtTooth_2"
        Me._txtTooth_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_2.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_2.TabIndex = 160
        Me._txtTooth_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_1, True)
        Me._txtTooth_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_1, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_1, CType(1, Short))
        Me._txtTooth_1.Location = New System.Drawing.Point(16, 24)
        Me._txtTooth_1.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_1, 0)
        Me._txtTooth_1.Name = "_txtTooth_1"
        Me._txtTooth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_1.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_1.TabIndex = 159
        Me._txtTooth_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_0, True)
        Me._txtTooth_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtTooth_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_0, OPUS.UI.General.FieldType.Character)
        Me._txtTooth_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTooth_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTooth.SetIndex(Me._txtTooth_0, CType(0, Short))
        Me._txtTooth_0.Location = New System.Drawing.Point(16, 8)
        Me._txtTooth_0.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_0, 0)
        Me._txtTooth_0.Name = "_txtTooth_0"
        Me._txtTooth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTooth_0.Size = New System.Drawing.Size(274, 19)
        Me._txtTooth_0.TabIndex = 158
        Me.picTeethControl.BackColor = System.Drawing.Color.Transparent
        Me.picTeethControl.Controls.Add(Me.picLowerJaw)
        Me.picTeethControl.Controls.Add(Me.picUpperJaw)
        Me.picTeethControl.Controls.Add(Me._TnL_17)
        Me.picTeethControl.Controls.Add(Me._TnL_16)
        Me.picTeethControl.Controls.Add(Me._TnL_15)
        Me.picTeethControl.Controls.Add(Me._TnL_14)
        Me.picTeethControl.Controls.Add(Me._TnL_13)
        Me.picTeethControl.Controls.Add(Me._TnL_12)
        Me.picTeethControl.Controls.Add(Me._TnL_11)
        Me.picTeethControl.Controls.Add(Me._TnL_21)
        Me.picTeethControl.Controls.Add(Me._TnL_22)
        Me.picTeethControl.Controls.Add(Me._TnL_23)
        Me.picTeethControl.Controls.Add(Me._TnL_24)
        Me.picTeethControl.Controls.Add(Me._TnL_25)
        Me.picTeethControl.Controls.Add(Me._TnL_26)
        Me.picTeethControl.Controls.Add(Me._TnL_27)
        Me.picTeethControl.Controls.Add(Me._TnL_28)
        Me.picTeethControl.Controls.Add(Me._TnL_18)
        Me.picTeethControl.Controls.Add(Me.lblUJaw)
        Me.picTeethControl.Controls.Add(Me.lblLJaw)
        Me.picTeethControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTeethControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picTeethControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picTeethControl.Location = New System.Drawing.Point(0, 142)
        Me.picTeethControl.Name = "picTeethControl"
        Me.picTeethControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTeethControl.Size = New System.Drawing.Size(584, 120)
        Me.picTeethControl.TabIndex = 100
        Me.picTeethControl.TabStop = True
        Me.picLowerJaw.BackColor = System.Drawing.SystemColors.Window
        Me.picLowerJaw.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picLowerJaw.Controls.Add(Me._ToothP_48)
        Me.picLowerJaw.Controls.Add(Me._ToothP_44)
        Me.picLowerJaw.Controls.Add(Me._ToothP_42)
        Me.picLowerJaw.Controls.Add(Me._ToothP_43)
        Me.picLowerJaw.Controls.Add(Me._ToothP_33)
        Me.picLowerJaw.Controls.Add(Me._ToothP_32)
        Me.picLowerJaw.Controls.Add(Me._ToothP_31)
        Me.picLowerJaw.Controls.Add(Me._ToothP_41)
        Me.picLowerJaw.Controls.Add(Me._ToothP_47)
        Me.picLowerJaw.Controls.Add(Me._ToothP_46)
        Me.picLowerJaw.Controls.Add(Me._ToothP_38)
        Me.picLowerJaw.Controls.Add(Me._ToothP_37)
        Me.picLowerJaw.Controls.Add(Me._ToothP_36)
        Me.picLowerJaw.Controls.Add(Me._ToothP_45)
        Me.picLowerJaw.Controls.Add(Me._ToothP_34)
        Me.picLowerJaw.Controls.Add(Me._ToothP_35)
        Me.picLowerJaw.Controls.Add(Me.Line2)
        Me.picLowerJaw.Controls.Add(Me.Line3)
        Me.picLowerJaw.Controls.Add(Me.Line6)
        Me.picLowerJaw.Cursor = System.Windows.Forms.Cursors.Default
        Me.picLowerJaw.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picLowerJaw.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picLowerJaw.Location = New System.Drawing.Point(0, 72)
        Me.picLowerJaw.Name = "picLowerJaw"
        Me.picLowerJaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picLowerJaw.Size = New System.Drawing.Size(580, 48)
        Me.picLowerJaw.TabIndex = 102
        Me.picLowerJaw.TabStop = True
        Me._ToothP_48.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_48.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_48.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_48.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_48.Image = CType(resources.GetObject("_ToothP_48.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_48, CType(48, Short))
        Me._ToothP_48.Location = New System.Drawing.Point(0, 3)
        Me._ToothP_48.Name = "_ToothP_48"
        Me._ToothP_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_48.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_48.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_48.TabIndex = 154
        Me._ToothP_48.TabStop = False
        Me._ToothP_48.Tag = "48"
        Me._ToothP_44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._ToothP_44.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_44.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_44.Image = CType(resources.GetObject("_ToothP_44.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_44, CType(44, Short))
        Me._ToothP_44.Location = New System.Drawing.Point(148, 3)
        Me._ToothP_44.Name = "_ToothP_44"
        Me._ToothP_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_44.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_44.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_44.TabIndex = 153
        Me._ToothP_44.TabStop = False
        Me._ToothP_44.Tag = "44"
        Me._ToothP_42.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_42.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_42.Image = CType(resources.GetObject("_ToothP_42.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_42, CType(42, Short))
        Me._ToothP_42.Location = New System.Drawing.Point(220, 0)
        Me._ToothP_42.Name = "_ToothP_42"
        Me._ToothP_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_42.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_42.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_42.TabIndex = 152
        Me._ToothP_42.TabStop = False
        Me._ToothP_42.Tag = "42"
        Me._ToothP_43.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_43.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_43.Image = CType(resources.GetObject("_ToothP_43.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_43, CType(43, Short))
        Me._ToothP_43.Location = New System.Drawing.Point(185, 0)
        Me._ToothP_43.Name = "_ToothP_43"
        Me._ToothP_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_43.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_43.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_43.TabIndex = 151
        Me._ToothP_43.TabStop = False
        Me._ToothP_43.Tag = "43"
        Me._ToothP_33.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_33.Image = CType(resources.GetObject("_ToothP_33.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_33, CType(33, Short))
        Me._ToothP_33.Location = New System.Drawing.Point(359, 0)
        Me._ToothP_33.Name = "_ToothP_33"
        Me._ToothP_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_33.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_33.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_33.TabIndex = 150
        Me._ToothP_33.TabStop = False
        Me._ToothP_33.Tag = "33"
        Me._ToothP_32.BackColor = System.Drawing.Color.White
        Me._ToothP_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_32.Image = CType(resources.GetObject("_ToothP_32.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_32, CType(32, Short))
        Me._ToothP_32.Location = New System.Drawing.Point(325, 0)
        Me._ToothP_32.Name = "_ToothP_32"
        Me._ToothP_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_32.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_32.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_32.TabIndex = 149
        Me._ToothP_32.TabStop = False
        Me._ToothP_32.Tag = "32"
        Me._ToothP_31.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_31.Image = CType(resources.GetObject("_ToothP_31.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_31, CType(31, Short))
        Me._ToothP_31.Location = New System.Drawing.Point(290, 0)
        Me._ToothP_31.Name = "_ToothP_31"
        Me._ToothP_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_31.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_31.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_31.TabIndex = 148
        Me._ToothP_31.TabStop = False
        Me._ToothP_31.Tag = "31"
        Me._ToothP_41.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_41.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_41.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_41.Image = CType(resources.GetObject("_ToothP_41.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_41, CType(41, Short))
        Me._ToothP_41.Location = New System.Drawing.Point(255, 0)
        Me._ToothP_41.Name = "_ToothP_41"
        Me._ToothP_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_41.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_41.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_41.TabIndex = 147
        Me._ToothP_41.TabStop = False
        Me._ToothP_41.Tag = "41"
        Me._ToothP_47.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_47.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_47.Image = CType(resources.GetObject("_ToothP_47.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_47, CType(47, Short))
        Me._ToothP_47.Location = New System.Drawing.Point(37, 3)
        Me._ToothP_47.Name = "_ToothP_47"
        Me._ToothP_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_47.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_47.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_47.TabIndex = 146
        Me._ToothP_47.TabStop = False
        Me._ToothP_47.Tag = "47"
        Me._ToothP_46.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_46.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_46.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_46.Image = CType(resources.GetObject("_ToothP_46.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_46, CType(46, Short))
        Me._ToothP_46.Location = New System.Drawing.Point(74, 3)
        Me._ToothP_46.Name = "_ToothP_46"
        Me._ToothP_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_46.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_46.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_46.TabIndex = 145
        Me._ToothP_46.TabStop = False
        Me._ToothP_46.Tag = "46"
        Me._ToothP_38.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_38.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_38.Image = CType(resources.GetObject("_ToothP_38.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_38, CType(38, Short))
        Me._ToothP_38.Location = New System.Drawing.Point(542, 3)
        Me._ToothP_38.Name = "_ToothP_38"
        Me._ToothP_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_38.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_38.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_38.TabIndex = 144
        Me._ToothP_38.TabStop = False
        Me._ToothP_38.Tag = "38"
        Me._ToothP_37.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_37.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_37.Image = CType(resources.GetObject("_ToothP_37.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_37, CType(37, Short))
        Me._ToothP_37.Location = New System.Drawing.Point(505, 3)
        Me._ToothP_37.Name = "_ToothP_37"
        Me._ToothP_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_37.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_37.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_37.TabIndex = 143
        Me._ToothP_37.TabStop = False
        Me._ToothP_37.Tag = "37"
        Me._ToothP_36.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_36.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_36.Image = CType(resources.GetObject("_ToothP_36.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_36, CType(36, Short))
        Me._ToothP_36.Location = New System.Drawing.Point(468, 3)
        Me._ToothP_36.Name = "_ToothP_36"
        Me._ToothP_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_36.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_36.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_36.TabIndex = 142
        Me._ToothP_36.TabStop = False
        Me._ToothP_36.Tag = "36"
        Me._ToothP_45.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._ToothP_45.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_45.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_45.Image = CType(resources.GetObject("_ToothP_45.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_45, CType(45, Short))
        Me._ToothP_45.Location = New System.Drawing.Point(111, 3)
        Me._ToothP_45.Name = "_ToothP_45"
        Me._ToothP_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_45.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_45.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_45.TabIndex = 141
        Me._ToothP_45.TabStop = False
        Me._ToothP_45.Tag = "45"
        Me._ToothP_34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._ToothP_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_34.Image = CType(resources.GetObject("_ToothP_34.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_34, CType(34, Short))
        Me._ToothP_34.Location = New System.Drawing.Point(394, 3)
        Me._ToothP_34.Name = "_ToothP_34"
        Me._ToothP_34.RightToLeft = System.Windows.Forms.RightToLeft.No
    End Sub
End Class
