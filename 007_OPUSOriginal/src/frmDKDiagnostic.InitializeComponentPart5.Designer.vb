Partial Class frmDKDiagnostic
    Inherits OPUS.UI.General.frmBase

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDKDiagnostic))
        Me._ToothP_34.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_34.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_34.TabIndex = 140
        Me._ToothP_34.TabStop = False
        Me._ToothP_34.Tag = "34"
        Me._ToothP_35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._ToothP_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_35.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_35.Image = CType(resources.GetObject("_ToothP_35.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_35, CType(35, Short))
        Me._ToothP_35.Location = New System.Drawing.Point(431, 3)
        Me._ToothP_35.Name = "_ToothP_35"
        Me._ToothP_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_35.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_35.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_35.TabIndex = 139
        Me._ToothP_35.TabStop = False
        Me._ToothP_35.Tag = "35"
        Me.Line2.Location = New System.Drawing.Point(289, 0)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1, 48)
        Me.Line2.TabIndex = 155
        Me.Line3.Location = New System.Drawing.Point(467, 0)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(1, 48)
        Me.Line3.TabIndex = 156
        Me.Line6.Location = New System.Drawing.Point(111, 0)
        Me.Line6.Name = "Line6"
        Me.Line6.Size = New System.Drawing.Size(1, 48)
        Me.Line6.TabIndex = 157
        Me.picUpperJaw.BackColor = System.Drawing.SystemColors.Window
        Me.picUpperJaw.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picUpperJaw.Controls.Add(Me._ToothP_18)
        Me.picUpperJaw.Controls.Add(Me._ToothP_14)
        Me.picUpperJaw.Controls.Add(Me._ToothP_12)
        Me.picUpperJaw.Controls.Add(Me._ToothP_13)
        Me.picUpperJaw.Controls.Add(Me._ToothP_23)
        Me.picUpperJaw.Controls.Add(Me._ToothP_22)
        Me.picUpperJaw.Controls.Add(Me._ToothP_21)
        Me.picUpperJaw.Controls.Add(Me._ToothP_11)
        Me.picUpperJaw.Controls.Add(Me._ToothP_17)
        Me.picUpperJaw.Controls.Add(Me._ToothP_16)
        Me.picUpperJaw.Controls.Add(Me._ToothP_28)
        Me.picUpperJaw.Controls.Add(Me._ToothP_27)
        Me.picUpperJaw.Controls.Add(Me._ToothP_26)
        Me.picUpperJaw.Controls.Add(Me._ToothP_15)
        Me.picUpperJaw.Controls.Add(Me._ToothP_25)
        Me.picUpperJaw.Controls.Add(Me._ToothP_24)
        Me.picUpperJaw.Controls.Add(Me.Line5)
        Me.picUpperJaw.Controls.Add(Me.Line1)
        Me.picUpperJaw.Controls.Add(Me.Line4)
        Me.picUpperJaw.Cursor = System.Windows.Forms.Cursors.Default
        Me.picUpperJaw.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picUpperJaw.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picUpperJaw.Location = New System.Drawing.Point(0, 0)
        Me.picUpperJaw.Name = "picUpperJaw"
        Me.picUpperJaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picUpperJaw.Size = New System.Drawing.Size(580, 48)
        Me.picUpperJaw.TabIndex = 101
        Me.picUpperJaw.TabStop = True
        Me._ToothP_18.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_18.Image = CType(resources.GetObject("_ToothP_18.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_18, CType(18, Short))
        Me._ToothP_18.Location = New System.Drawing.Point(0, 0)
        Me._ToothP_18.Name = "_ToothP_18"
        Me._ToothP_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_18.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_18.TabIndex = 138
        Me._ToothP_18.TabStop = False
        Me._ToothP_18.Tag = "18"
        Me._ToothP_14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._ToothP_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_14.Image = CType(resources.GetObject("_ToothP_14.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_14, CType(14, Short))
        Me._ToothP_14.Location = New System.Drawing.Point(148, 0)
        Me._ToothP_14.Name = "_ToothP_14"
        Me._ToothP_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_14.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_14.TabIndex = 137
        Me._ToothP_14.TabStop = False
        Me._ToothP_14.Tag = "14"
        Me._ToothP_12.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_12.Image = CType(resources.GetObject("_ToothP_12.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_12, CType(12, Short))
        Me._ToothP_12.Location = New System.Drawing.Point(220, 0)
        Me._ToothP_12.Name = "_ToothP_12"
        Me._ToothP_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_12.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_12.TabIndex = 136
        Me._ToothP_12.TabStop = False
        Me._ToothP_12.Tag = "12"
        Me._ToothP_13.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_13.Image = CType(resources.GetObject("_ToothP_13.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_13, CType(13, Short))
        Me._ToothP_13.Location = New System.Drawing.Point(185, 0)
        Me._ToothP_13.Name = "_ToothP_13"
        Me._ToothP_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_13.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_13.TabIndex = 135
        Me._ToothP_13.TabStop = False
        Me._ToothP_13.Tag = "13"
        Me._ToothP_23.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_23.Image = CType(resources.GetObject("_ToothP_23.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_23, CType(23, Short))
        Me._ToothP_23.Location = New System.Drawing.Point(360, 0)
        Me._ToothP_23.Name = "_ToothP_23"
        Me._ToothP_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_23.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_23.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_23.TabIndex = 134
        Me._ToothP_23.TabStop = False
        Me._ToothP_23.Tag = "23"
        Me._ToothP_22.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_22.Image = CType(resources.GetObject("_ToothP_22.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_22, CType(22, Short))
        Me._ToothP_22.Location = New System.Drawing.Point(325, 0)
        Me._ToothP_22.Name = "_ToothP_22"
        Me._ToothP_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_22.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_22.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_22.TabIndex = 133
        Me._ToothP_22.TabStop = False
        Me._ToothP_22.Tag = "22"
        Me._ToothP_21.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_21.Image = CType(resources.GetObject("_ToothP_21.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_21, CType(21, Short))
        Me._ToothP_21.Location = New System.Drawing.Point(290, 0)
        Me._ToothP_21.Name = "_ToothP_21"
        Me._ToothP_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_21.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_21.TabIndex = 132
        Me._ToothP_21.TabStop = False
        Me._ToothP_21.Tag = "21"
        Me._ToothP_11.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_11.Image = CType(resources.GetObject("_ToothP_11.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_11, CType(11, Short))
        Me._ToothP_11.Location = New System.Drawing.Point(255, 0)
        Me._ToothP_11.Name = "_ToothP_11"
        Me._ToothP_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_11.Size = New System.Drawing.Size(34, 46)
        Me._ToothP_11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_11.TabIndex = 131
        Me._ToothP_11.TabStop = False
        Me._ToothP_11.Tag = "11"
        Me._ToothP_17.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_17.Image = CType(resources.GetObject("_ToothP_17.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_17, CType(17, Short))
        Me._ToothP_17.Location = New System.Drawing.Point(37, 0)
        Me._ToothP_17.Name = "_ToothP_17"
        Me._ToothP_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_17.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_17.TabIndex = 130
        Me._ToothP_17.TabStop = False
        Me._ToothP_17.Tag = "17"
        Me._ToothP_16.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_16.Image = CType(resources.GetObject("_ToothP_16.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_16, CType(16, Short))
        Me._ToothP_16.Location = New System.Drawing.Point(74, 0)
        Me._ToothP_16.Name = "_ToothP_16"
        Me._ToothP_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_16.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_16.TabIndex = 129
        Me._ToothP_16.TabStop = False
        Me._ToothP_16.Tag = "16"
        Me._ToothP_28.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_28.Image = CType(resources.GetObject("_ToothP_28.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_28, CType(28, Short))
        Me._ToothP_28.Location = New System.Drawing.Point(542, 0)
        Me._ToothP_28.Name = "_ToothP_28"
        Me._ToothP_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_28.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_28.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_28.TabIndex = 128
        Me._ToothP_28.TabStop = False
        Me._ToothP_28.Tag = "28"
        Me._ToothP_27.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_27.Image = CType(resources.GetObject("_ToothP_27.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_27, CType(27, Short))
        Me._ToothP_27.Location = New System.Drawing.Point(505, 0)
        Me._ToothP_27.Name = "_ToothP_27"
        Me._ToothP_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_27.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_27.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_27.TabIndex = 127
        Me._ToothP_27.TabStop = False
        Me._ToothP_27.Tag = "27"
        Me._ToothP_26.BackColor = System.Drawing.SystemColors.Window
        Me._ToothP_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_26.Image = CType(resources.GetObject("_ToothP_26.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_26, CType(26, Short))
        Me._ToothP_26.Location = New System.Drawing.Point(468, 0)
        Me._ToothP_26.Name = "_ToothP_26"
        Me._ToothP_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_26.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_26.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_26.TabIndex = 126
        Me._ToothP_26.TabStop = False
        Me._ToothP_26.Tag = "26"
        Me._ToothP_15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._ToothP_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_15.Image = CType(resources.GetObject("_ToothP_15.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_15, CType(15, Short))
        Me._ToothP_15.Location = New System.Drawing.Point(112, 0)
        Me._ToothP_15.Name = "_ToothP_15"
        Me._ToothP_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_15.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_15.TabIndex = 125
        Me._ToothP_15.TabStop = False
        Me._ToothP_15.Tag = "15"
        Me._ToothP_25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._ToothP_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_25.Image = CType(resources.GetObject("_ToothP_25.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_25, CType(25, Short))
        Me._ToothP_25.Location = New System.Drawing.Point(431, 0)
        Me._ToothP_25.Name = "_ToothP_25"
        Me._ToothP_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_25.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_25.TabIndex = 124
        Me._ToothP_25.TabStop = False
        Me._ToothP_25.Tag = "25"
        Me._ToothP_24.BackColor = System.Drawing.Color.White
        Me._ToothP_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._ToothP_24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._ToothP_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me._ToothP_24.Image = CType(resources.GetObject("_ToothP_24.Image"), System.Drawing.Image)
        Me.ToothP.SetIndex(Me._ToothP_24, CType(24, Short))
        Me._ToothP_24.Location = New System.Drawing.Point(394, 0)
        Me._ToothP_24.Name = "_ToothP_24"
        Me._ToothP_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._ToothP_24.Size = New System.Drawing.Size(36, 43)
        Me._ToothP_24.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._ToothP_24.TabIndex = 123
        Me._ToothP_24.TabStop = False
        Me._ToothP_24.Tag = "24"
        Me.Line5.Location = New System.Drawing.Point(110, 0)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(1, 48)
        Me.Line5.TabIndex = 139
        Me.Line1.Location = New System.Drawing.Point(289, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1, 48)
        Me.Line1.TabIndex = 140
        Me.Line4.Location = New System.Drawing.Point(467, 0)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(1, 48)
        Me.Line4.TabIndex = 141
        Me._TnL_17.AutoSize = True
        Me._TnL_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_17, CType(17, Short))
        Me._TnL_17.Location = New System.Drawing.Point(52, 54)
        Me._TnL_17.Name = "_TnL_17"
        Me._TnL_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_17.Size = New System.Drawing.Size(13, 14)
        Me._TnL_17.TabIndex = 120
        Me._TnL_17.Text = "7"
        Me._TnL_17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_16.AutoSize = True
        Me._TnL_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_16, CType(16, Short))
        Me._TnL_16.Location = New System.Drawing.Point(89, 54)
        Me._TnL_16.Name = "_TnL_16"
        Me._TnL_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_16.Size = New System.Drawing.Size(13, 14)
        Me._TnL_16.TabIndex = 119
        Me._TnL_16.Text = "6"
        Me._TnL_16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_15.AutoSize = True
        Me._TnL_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_15, CType(15, Short))
        Me._TnL_15.Location = New System.Drawing.Point(126, 54)
        Me._TnL_15.Name = "_TnL_15"
        Me._TnL_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_15.Size = New System.Drawing.Size(13, 14)
        Me._TnL_15.TabIndex = 118
        Me._TnL_15.Text = "5"
        Me._TnL_15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_14.AutoSize = True
        Me._TnL_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_14, CType(14, Short))
        Me._TnL_14.Location = New System.Drawing.Point(163, 54)
        Me._TnL_14.Name = "_TnL_14"
        Me._TnL_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_14.Size = New System.Drawing.Size(13, 14)
        Me._TnL_14.TabIndex = 117
        Me._TnL_14.Text = "4"
        Me._TnL_14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_13.AutoSize = True
        Me._TnL_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_13, CType(13, Short))
        Me._TnL_13.Location = New System.Drawing.Point(199, 54)
        Me._TnL_13.Name = "_TnL_13"
        Me._TnL_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_13.Size = New System.Drawing.Size(13, 14)
        Me._TnL_13.TabIndex = 116
        Me._TnL_13.Text = "3"
        Me._TnL_13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_12.AutoSize = True
        Me._TnL_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_12, CType(12, Short))
        Me._TnL_12.Location = New System.Drawing.Point(234, 54)
        Me._TnL_12.Name = "_TnL_12"
        Me._TnL_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_12.Size = New System.Drawing.Size(13, 14)
        Me._TnL_12.TabIndex = 115
        Me._TnL_12.Text = "2"
        Me._TnL_12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_11.AutoSize = True
        Me._TnL_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_11, CType(11, Short))
        Me._TnL_11.Location = New System.Drawing.Point(269, 54)
        Me._TnL_11.Name = "_TnL_11"
        Me._TnL_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_11.Size = New System.Drawing.Size(13, 14)
        Me._TnL_11.TabIndex = 114
        Me._TnL_11.Text = "1"
        Me._TnL_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_21.AutoSize = True
        Me._TnL_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_21, CType(21, Short))
        Me._TnL_21.Location = New System.Drawing.Point(304, 54)
        Me._TnL_21.Name = "_TnL_21"
        Me._TnL_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_21.Size = New System.Drawing.Size(13, 14)
        Me._TnL_21.TabIndex = 113
        Me._TnL_21.Text = "1"
        Me._TnL_21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_22.AutoSize = True
        Me._TnL_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_22, CType(22, Short))
        Me._TnL_22.Location = New System.Drawing.Point(340, 54)
        Me._TnL_22.Name = "_TnL_22"
        Me._TnL_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_22.Size = New System.Drawing.Size(13, 14)
        Me._TnL_22.TabIndex = 112
        Me._TnL_22.Text = "2"
        Me._TnL_22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_23.AutoSize = True
        Me._TnL_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_23, CType(23, Short))
        Me._TnL_23.Location = New System.Drawing.Point(374, 54)
        Me._TnL_23.Name = "_TnL_23"
        Me._TnL_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_23.Size = New System.Drawing.Size(13, 14)
        Me._TnL_23.TabIndex = 111
        Me._TnL_23.Text = "3"
        Me._TnL_23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_24.AutoSize = True
        Me._TnL_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_24, CType(24, Short))
        Me._TnL_24.Location = New System.Drawing.Point(409, 54)
        Me._TnL_24.Name = "_TnL_24"
        Me._TnL_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_24.Size = New System.Drawing.Size(13, 14)
        Me._TnL_24.TabIndex = 110
        Me._TnL_24.Text = "4"
        Me._TnL_24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_25.AutoSize = True
        Me._TnL_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_25, CType(25, Short))
        Me._TnL_25.Location = New System.Drawing.Point(447, 54)
        Me._TnL_25.Name = "_TnL_25"
        Me._TnL_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_25.Size = New System.Drawing.Size(13, 14)
        Me._TnL_25.TabIndex = 109
        Me._TnL_25.Text = "5"
        Me._TnL_25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_26.AutoSize = True
        Me._TnL_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_26, CType(26, Short))
        Me._TnL_26.Location = New System.Drawing.Point(484, 54)
        Me._TnL_26.Name = "_TnL_26"
        Me._TnL_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_26.Size = New System.Drawing.Size(13, 14)
        Me._TnL_26.TabIndex = 108
        Me._TnL_26.Text = "6"
        Me._TnL_26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_27.AutoSize = True
        Me._TnL_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_27, CType(27, Short))
        Me._TnL_27.Location = New System.Drawing.Point(520, 54)
        Me._TnL_27.Name = "_TnL_27"
        Me._TnL_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_27.Size = New System.Drawing.Size(13, 14)
        Me._TnL_27.TabIndex = 107
        Me._TnL_27.Text = "7"
        Me._TnL_27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_28.AutoSize = True
        Me._TnL_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_28, CType(28, Short))
        Me._TnL_28.Location = New System.Drawing.Point(557, 54)
        Me._TnL_28.Name = "_TnL_28"
        Me._TnL_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_28.Size = New System.Drawing.Size(13, 14)
        Me._TnL_28.TabIndex = 106
        Me._TnL_28.Text = "8"
        Me._TnL_28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_18.AutoSize = True
        Me._TnL_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._TnL_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TnL.SetIndex(Me._TnL_18, CType(18, Short))
        Me._TnL_18.Location = New System.Drawing.Point(15, 54)
        Me._TnL_18.Name = "_TnL_18"
        Me._TnL_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_18.Size = New System.Drawing.Size(13, 14)
        Me._TnL_18.TabIndex = 105
        Me._TnL_18.Text = "8"
        Me._TnL_18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblUJaw.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUJaw.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUJaw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUJaw.Location = New System.Drawing.Point(287, 42)
        Me.lblUJaw.Name = "lblUJaw"
        Me.lblUJaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUJaw.Size = New System.Drawing.Size(10, 17)
        Me.lblUJaw.TabIndex = 104
        Me.lblUJaw.Text = "+"
        Me.lblLJaw.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLJaw.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLJaw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLJaw.Location = New System.Drawing.Point(290, 59)
        Me.lblLJaw.Name = "lblLJaw"
        Me.lblLJaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLJaw.Size = New System.Drawing.Size(5, 10)
        Me.lblLJaw.TabIndex = 103
        Me.lblLJaw.Text = "-"
        Me.lblLJaw.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_31, CType(31, Short))
        Me._lblTooth_31.Location = New System.Drawing.Point(564, 376)
        Me._lblTooth_31.Name = "_lblTooth_31"
        Me._lblTooth_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_31.Size = New System.Drawing.Size(17, 19)
        Me._lblTooth_31.TabIndex = 220
        Me._lblTooth_31.Text = "1"
        Me._lblTooth_31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_30, CType(30, Short))
        Me._lblTooth_30.Location = New System.Drawing.Point(564, 360)
        Me._lblTooth_30.Name = "_lblTooth_30"
        Me._lblTooth_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_30.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_30.TabIndex = 219
        Me._lblTooth_30.Text = "2"
        Me._lblTooth_30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_29, CType(29, Short))
        Me._lblTooth_29.Location = New System.Drawing.Point(564, 344)
        Me._lblTooth_29.Name = "_lblTooth_29"
        Me._lblTooth_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_29.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_29.TabIndex = 218
        Me._lblTooth_29.Text = "3"
        Me._lblTooth_29.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_28, CType(28, Short))
        Me._lblTooth_28.Location = New System.Drawing.Point(564, 328)
        Me._lblTooth_28.Name = "_lblTooth_28"
        Me._lblTooth_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_28.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_28.TabIndex = 217
        Me._lblTooth_28.Text = "4"
        Me._lblTooth_28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_27, CType(27, Short))
        Me._lblTooth_27.Location = New System.Drawing.Point(564, 312)
        Me._lblTooth_27.Name = "_lblTooth_27"
        Me._lblTooth_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_27.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_27.TabIndex = 216
        Me._lblTooth_27.Text = "5"
        Me._lblTooth_27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_26, CType(26, Short))
        Me._lblTooth_26.Location = New System.Drawing.Point(564, 296)
        Me._lblTooth_26.Name = "_lblTooth_26"
        Me._lblTooth_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_26.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_26.TabIndex = 215
        Me._lblTooth_26.Text = "6"
        Me._lblTooth_26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_25, CType(25, Short))
        Me._lblTooth_25.Location = New System.Drawing.Point(564, 280)
        Me._lblTooth_25.Name = "_lblTooth_25"
        Me._lblTooth_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_25.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_25.TabIndex = 214
        Me._lblTooth_25.Text = "7"
        Me._lblTooth_25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_24.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

End Class
