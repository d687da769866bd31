Partial Public Class VisualTeeth
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me._TnL_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_22.UseMnemonic = True
        Me._TnL_22.Visible = True
        Me._TnL_22.AutoSize = True
        Me._TnL_22.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TnL_22.Name = "_TnL_22"
        Me._TnL_23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_23.BackColor = System.Drawing.SystemColors.Window
        Me._TnL_23.Text = "23"
        Me._TnL_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TnL_23.Size = New System.Drawing.Size(13, 13)
        Me._TnL_23.Location = New System.Drawing.Point(460, 8)
        Me._TnL_23.TabIndex = 205
        Me._TnL_23.Enabled = True
        Me._TnL_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_23.UseMnemonic = True
        Me._TnL_23.Visible = True
        Me._TnL_23.AutoSize = True
        Me._TnL_23.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TnL_23.Name = "_TnL_23"
        Me._TnL_24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_24.BackColor = System.Drawing.SystemColors.Window
        Me._TnL_24.Text = "24"
        Me._TnL_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TnL_24.Size = New System.Drawing.Size(13, 13)
        Me._TnL_24.Location = New System.Drawing.Point(495, 8)
        Me._TnL_24.TabIndex = 204
        Me._TnL_24.Enabled = True
        Me._TnL_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_24.UseMnemonic = True
        Me._TnL_24.Visible = True
        Me._TnL_24.AutoSize = True
        Me._TnL_24.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TnL_24.Name = "_TnL_24"
        Me._TnL_25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_25.BackColor = System.Drawing.SystemColors.Window
        Me._TnL_25.Text = "25"
        Me._TnL_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TnL_25.Size = New System.Drawing.Size(13, 13)
        Me._TnL_25.Location = New System.Drawing.Point(530, 8)
        Me._TnL_25.TabIndex = 203
        Me._TnL_25.Enabled = True
        Me._TnL_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_25.UseMnemonic = True
        Me._TnL_25.Visible = True
        Me._TnL_25.AutoSize = True
        Me._TnL_25.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TnL_25.Name = "_TnL_25"
        Me._TnL_26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_26.BackColor = System.Drawing.SystemColors.Window
        Me._TnL_26.Text = "26"
        Me._TnL_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TnL_26.Size = New System.Drawing.Size(13, 13)
        Me._TnL_26.Location = New System.Drawing.Point(565, 8)
        Me._TnL_26.TabIndex = 202
        Me._TnL_26.Enabled = True
        Me._TnL_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_26.UseMnemonic = True
        Me._TnL_26.Visible = True
        Me._TnL_26.AutoSize = True
        Me._TnL_26.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TnL_26.Name = "_TnL_26"
        Me._TnL_27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_27.BackColor = System.Drawing.SystemColors.Window
        Me._TnL_27.Text = "27"
        Me._TnL_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TnL_27.Size = New System.Drawing.Size(13, 13)
        Me._TnL_27.Location = New System.Drawing.Point(600, 8)
        Me._TnL_27.TabIndex = 201
        Me._TnL_27.Enabled = True
        Me._TnL_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_27.UseMnemonic = True
        Me._TnL_27.Visible = True
        Me._TnL_27.AutoSize = True
        Me._TnL_27.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TnL_27.Name = "_TnL_27"
        Me._TnL_28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_28.BackColor = System.Drawing.SystemColors.Window
        Me._TnL_28.Text = "28"
        Me._TnL_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TnL_28.Size = New System.Drawing.Size(13, 13)
        Me._TnL_28.Location = New System.Drawing.Point(635, 8)
        Me._TnL_28.TabIndex = 200
        Me._TnL_28.Enabled = True
        Me._TnL_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_28.UseMnemonic = True
        Me._TnL_28.Visible = True
        Me._TnL_28.AutoSize = True
        Me._TnL_28.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TnL_28.Name = "_TnL_28"
        Me._TnL_18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_18.BackColor = System.Drawing.SystemColors.Window
        Me._TnL_18.Text = "18"
        Me._TnL_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TnL_18.Size = New System.Drawing.Size(13, 13)
        Me._TnL_18.Location = New System.Drawing.Point(110, 8)
        Me._TnL_18.TabIndex = 199
        Me._TnL_18.Enabled = True
        Me._TnL_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_18.UseMnemonic = True
        Me._TnL_18.Visible = True
        Me._TnL_18.AutoSize = True
        Me._TnL_18.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TnL_18.Name = "_TnL_18"
        Me._lblApprox_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblApprox_0.BackColor = System.Drawing.SystemColors.Window
        Me._lblApprox_0.Text = "A"
        Me._lblApprox_0.Size = New System.Drawing.Size(23, 13)
        Me._lblApprox_0.Location = New System.Drawing.Point(28, 68)
        Me._lblApprox_0.TabIndex = 198
        Me._lblApprox_0.Enabled = True
        Me._lblApprox_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblApprox_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblApprox_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblApprox_0.UseMnemonic = True
        Me._lblApprox_0.Visible = True
        Me._lblApprox_0.AutoSize = False
        Me._lblApprox_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._lblApprox_0.Name = "_lblApprox_0"
        Me._lblGlattfl_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblGlattfl_0.BackColor = System.Drawing.SystemColors.Window
        Me._lblGlattfl_0.Text = "G"
        Me._lblGlattfl_0.Size = New System.Drawing.Size(23, 13)
        Me._lblGlattfl_0.Location = New System.Drawing.Point(28, 84)
        Me._lblGlattfl_0.TabIndex = 197
        Me._lblGlattfl_0.Enabled = True
        Me._lblGlattfl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblGlattfl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGlattfl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGlattfl_0.UseMnemonic = True
        Me._lblGlattfl_0.Visible = True
        Me._lblGlattfl_0.AutoSize = False
        Me._lblGlattfl_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._lblGlattfl_0.Name = "_lblGlattfl_0"
        Me.lblPLI.BackColor = System.Drawing.SystemColors.Window
        Me.lblPLI.Text = "PLI"
        Me.lblPLI.Size = New System.Drawing.Size(41, 13)
        Me.lblPLI.Location = New System.Drawing.Point(2, 56)
        Me.lblPLI.TabIndex = 196
        Me.lblPLI.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblPLI.Enabled = True
        Me.lblPLI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPLI.UseMnemonic = True
        Me.lblPLI.Visible = True
        Me.lblPLI.AutoSize = False
        Me.lblPLI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPLI.Name = "lblPLI"
        Me._lblApprox_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblApprox_1.BackColor = System.Drawing.SystemColors.Window
        Me._lblApprox_1.Text = "A"
        Me._lblApprox_1.Size = New System.Drawing.Size(23, 13)
        Me._lblApprox_1.Location = New System.Drawing.Point(28, 102)
        Me._lblApprox_1.TabIndex = 195
        Me._lblApprox_1.Enabled = True
        Me._lblApprox_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblApprox_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblApprox_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblApprox_1.UseMnemonic = True
        Me._lblApprox_1.Visible = True
        Me._lblApprox_1.AutoSize = False
        Me._lblApprox_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._lblApprox_1.Name = "_lblApprox_1"
        Me._lblGlattfl_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblGlattfl_1.BackColor = System.Drawing.SystemColors.Window
        Me._lblGlattfl_1.Text = "G"
        Me._lblGlattfl_1.Size = New System.Drawing.Size(23, 13)
        Me._lblGlattfl_1.Location = New System.Drawing.Point(28, 118)
        Me._lblGlattfl_1.TabIndex = 194
        Me._lblGlattfl_1.Enabled = True
        Me._lblGlattfl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblGlattfl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGlattfl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGlattfl_1.UseMnemonic = True
        Me._lblGlattfl_1.Visible = True
        Me._lblGlattfl_1.AutoSize = False
        Me._lblGlattfl_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._lblGlattfl_1.Name = "_lblGlattfl_1"
        Me.lblGI.BackColor = System.Drawing.SystemColors.Window
        Me.lblGI.Text = "GI"
        Me.lblGI.Size = New System.Drawing.Size(17, 13)
        Me.lblGI.Location = New System.Drawing.Point(2, 95)
        Me.lblGI.TabIndex = 193
        Me.lblGI.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblGI.Enabled = True
        Me.lblGI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGI.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGI.UseMnemonic = True
        Me.lblGI.Visible = True
        Me.lblGI.AutoSize = False
        Me.lblGI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblGI.Name = "lblGI"
        Me._lblMob_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblMob_0.BackColor = System.Drawing.SystemColors.Window
        Me._lblMob_0.Text = "Mob"
        Me._lblMob_0.Size = New System.Drawing.Size(33, 13)
        Me._lblMob_0.Location = New System.Drawing.Point(76, 42)
        Me._lblMob_0.TabIndex = 192
        Me._lblMob_0.Enabled = True
        Me._lblMob_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblMob_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMob_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMob_0.UseMnemonic = True
        Me._lblMob_0.Visible = True
        Me._lblMob_0.AutoSize = False
        Me._lblMob_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._lblMob_0.Name = "_lblMob_0"
        Me._lblMob_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblMob_1.BackColor = System.Drawing.SystemColors.Window
        Me._lblMob_1.Text = "Mob"
        Me._lblMob_1.Size = New System.Drawing.Size(33, 13)
        Me._lblMob_1.Location = New System.Drawing.Point(76, 142)
        Me._lblMob_1.TabIndex = 191
        Me._lblMob_1.Enabled = True
        Me._lblMob_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblMob_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMob_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMob_1.UseMnemonic = True
        Me._lblMob_1.Visible = True
        Me._lblMob_1.AutoSize = False
        Me._lblMob_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._lblMob_1.Name = "_lblMob_1"
        Me._lblInv_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblInv_0.BackColor = System.Drawing.SystemColors.Window
        Me._lblInv_0.Text = "Inv"
        Me._lblInv_0.Size = New System.Drawing.Size(33, 13)
        Me._lblInv_0.Location = New System.Drawing.Point(76, 28)
        Me._lblInv_0.TabIndex = 190
        Me._lblInv_0.Enabled = True
        Me._lblInv_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblInv_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblInv_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblInv_0.UseMnemonic = True
        Me._lblInv_0.Visible = True
        Me._lblInv_0.AutoSize = False
        Me._lblInv_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._lblInv_0.Name = "_lblInv_0"
        Me._lblInv_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblInv_1.BackColor = System.Drawing.SystemColors.Window
        Me._lblInv_1.Text = "Inv"
        Me._lblInv_1.Size = New System.Drawing.Size(33, 13)
        Me._lblInv_1.Location = New System.Drawing.Point(76, 156)
        Me._lblInv_1.TabIndex = 189
        Me._lblInv_1.Enabled = True
        Me._lblInv_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblInv_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblInv_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblInv_1.UseMnemonic = True
        Me._lblInv_1.Visible = True
        Me._lblInv_1.AutoSize = False
        Me._lblInv_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._lblInv_1.Name = "_lblInv_1"
        Me._TnL_16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._TnL_16.BackColor = System.Drawing.SystemColors.Window
        Me._TnL_16.Text = "16"
        Me._TnL_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TnL_16.Size = New System.Drawing.Size(13, 13)
        Me._TnL_16.Location = New System.Drawing.Point(180, 8)
        Me._TnL_16.TabIndex = 213
        Me._TnL_16.Enabled = True
        Me._TnL_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._TnL_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TnL_16.UseMnemonic = True
        Me._TnL_16.Visible = True
        Me._TnL_16.AutoSize = True
        Me._TnL_16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._TnL_16.Name = "_TnL_16"
        Me.Controls.Add(Me.picVisualTeeth)
        Me.picVisualTeeth.Controls.Add(Me._tPLI_1)
        Me.picVisualTeeth.Controls.Add(Me._tInv_18)
        Me.picVisualTeeth.Controls.Add(Me._tMob_18)
        Me.picVisualTeeth.Controls.Add(Me._tGI_1)
        Me.picVisualTeeth.Controls.Add(Me._tK1_18)
        Me.picVisualTeeth.Controls.Add(Me._tPLI_2)
        Me.picVisualTeeth.Controls.Add(Me._tPLI_3)
        Me.picVisualTeeth.Controls.Add(Me._tPLI_4)
        Me.picVisualTeeth.Controls.Add(Me._tPLI_5)
        Me.picVisualTeeth.Controls.Add(Me._tPLI_6)
        Me.picVisualTeeth.Controls.Add(Me._tPLI_7)
        Me.picVisualTeeth.Controls.Add(Me._tPLI_8)
        Me.picVisualTeeth.Controls.Add(Me._tGI_2)
        Me.picVisualTeeth.Controls.Add(Me._tGI_3)
        Me.picVisualTeeth.Controls.Add(Me._tGI_4)
        Me.picVisualTeeth.Controls.Add(Me._tGI_5)
        Me.picVisualTeeth.Controls.Add(Me._tGI_6)
        Me.picVisualTeeth.Controls.Add(Me._tGI_7)
        Me.picVisualTeeth.Controls.Add(Me._tGI_8)
        Me.picVisualTeeth.Controls.Add(Me._tK2_18)
        Me.picVisualTeeth.Controls.Add(Me._tK4_18)
        Me.picVisualTeeth.Controls.Add(Me._tK3_18)
        Me.picVisualTeeth.Controls.Add(Me._tMob_17)
        Me.picVisualTeeth.Controls.Add(Me._tInv_17)
        Me.picVisualTeeth.Controls.Add(Me._tMob_16)
        Me.picVisualTeeth.Controls.Add(Me._tInv_16)
        Me.picVisualTeeth.Controls.Add(Me._tMob_26)
        Me.picVisualTeeth.Controls.Add(Me._tInv_26)
        Me.picVisualTeeth.Controls.Add(Me._tMob_27)
        Me.picVisualTeeth.Controls.Add(Me._tInv_27)
        Me.picVisualTeeth.Controls.Add(Me._tMob_28)
        Me.picVisualTeeth.Controls.Add(Me._tInv_28)
        Me.picVisualTeeth.Controls.Add(Me._tInv_48)
        Me.picVisualTeeth.Controls.Add(Me._tMob_48)
        Me.picVisualTeeth.Controls.Add(Me._tInv_47)
        Me.picVisualTeeth.Controls.Add(Me._tMob_47)
        Me.picVisualTeeth.Controls.Add(Me._tInv_46)
        Me.picVisualTeeth.Controls.Add(Me._tMob_46)
        Me.picVisualTeeth.Controls.Add(Me._tInv_36)
        Me.picVisualTeeth.Controls.Add(Me._tMob_36)
        Me.picVisualTeeth.Controls.Add(Me._tInv_37)
        Me.picVisualTeeth.Controls.Add(Me._tMob_37)
        Me.picVisualTeeth.Controls.Add(Me._tInv_38)
        Me.picVisualTeeth.Controls.Add(Me._tMob_38)
        Me.picVisualTeeth.Controls.Add(Me._tK1_17)
        Me.picVisualTeeth.Controls.Add(Me._tK2_17)
        Me.picVisualTeeth.Controls.Add(Me._tK4_17)
        Me.picVisualTeeth.Controls.Add(Me._tK3_17)
        Me.picVisualTeeth.Controls.Add(Me._tK1_16)
        Me.picVisualTeeth.Controls.Add(Me._tK2_16)
        Me.picVisualTeeth.Controls.Add(Me._tK4_16)
        Me.picVisualTeeth.Controls.Add(Me._tK3_16)
        Me.picVisualTeeth.Controls.Add(Me._tK1_15)
        Me.picVisualTeeth.Controls.Add(Me._tK2_15)
        Me.picVisualTeeth.Controls.Add(Me._tK4_15)
        Me.picVisualTeeth.Controls.Add(Me._tK3_15)
        Me.picVisualTeeth.Controls.Add(Me._tK1_14)
        Me.picVisualTeeth.Controls.Add(Me._tK2_14)
        Me.picVisualTeeth.Controls.Add(Me._tK4_14)
        Me.picVisualTeeth.Controls.Add(Me._tK3_14)
        Me.picVisualTeeth.Controls.Add(Me._tK1_13)
        Me.picVisualTeeth.Controls.Add(Me._tK2_13)
        Me.picVisualTeeth.Controls.Add(Me._tK4_13)
        Me.picVisualTeeth.Controls.Add(Me._tK3_13)
        Me.picVisualTeeth.Controls.Add(Me._tK1_12)
        Me.picVisualTeeth.Controls.Add(Me._tK2_12)
        Me.picVisualTeeth.Controls.Add(Me._tK4_12)
        Me.picVisualTeeth.Controls.Add(Me._tK3_12)
        Me.picVisualTeeth.Controls.Add(Me._tK1_11)
        Me.picVisualTeeth.Controls.Add(Me._tK2_11)
        Me.picVisualTeeth.Controls.Add(Me._tK4_11)
        Me.picVisualTeeth.Controls.Add(Me._tK3_11)
        Me.picVisualTeeth.Controls.Add(Me._tK1_21)
        Me.picVisualTeeth.Controls.Add(Me._tK2_21)
        Me.picVisualTeeth.Controls.Add(Me._tK4_21)
        Me.picVisualTeeth.Controls.Add(Me._tK3_21)
        Me.picVisualTeeth.Controls.Add(Me._tK1_22)
        Me.picVisualTeeth.Controls.Add(Me._tK2_22)
        Me.picVisualTeeth.Controls.Add(Me._tK4_22)
        Me.picVisualTeeth.Controls.Add(Me._tK3_22)
        Me.picVisualTeeth.Controls.Add(Me._tK1_23)
        Me.picVisualTeeth.Controls.Add(Me._tK2_23)
        Me.picVisualTeeth.Controls.Add(Me._tK4_23)
        Me.picVisualTeeth.Controls.Add(Me._tK3_23)
        Me.picVisualTeeth.Controls.Add(Me._tK1_24)
        Me.picVisualTeeth.Controls.Add(Me._tK2_24)
        Me.picVisualTeeth.Controls.Add(Me._tK4_24)
        Me.picVisualTeeth.Controls.Add(Me._tK3_24)
        Me.picVisualTeeth.Controls.Add(Me._tK1_25)
        Me.picVisualTeeth.Controls.Add(Me._tK2_25)
        Me.picVisualTeeth.Controls.Add(Me._tK4_25)
        Me.picVisualTeeth.Controls.Add(Me._tK3_25)
        Me.picVisualTeeth.Controls.Add(Me._tK1_26)
        Me.picVisualTeeth.Controls.Add(Me._tK2_26)
        Me.picVisualTeeth.Controls.Add(Me._tK4_26)
        Me.picVisualTeeth.Controls.Add(Me._tK3_26)
        Me.picVisualTeeth.Controls.Add(Me._tK1_27)
        Me.picVisualTeeth.Controls.Add(Me._tK2_27)
        Me.picVisualTeeth.Controls.Add(Me._tK4_27)
        Me.picVisualTeeth.Controls.Add(Me._tK3_27)
        Me.picVisualTeeth.Controls.Add(Me._tK1_28)
        Me.picVisualTeeth.Controls.Add(Me._tK2_28)
        Me.picVisualTeeth.Controls.Add(Me._tK4_28)
        Me.picVisualTeeth.Controls.Add(Me._tK3_28)
        Me.picVisualTeeth.Controls.Add(Me._tK1_48)
        Me.picVisualTeeth.Controls.Add(Me._tK2_48)
        Me.picVisualTeeth.Controls.Add(Me._tK4_48)
        Me.picVisualTeeth.Controls.Add(Me._tK3_48)
        Me.picVisualTeeth.Controls.Add(Me._tK1_47)
        Me.picVisualTeeth.Controls.Add(Me._tK2_47)
        Me.picVisualTeeth.Controls.Add(Me._tK4_47)
        Me.picVisualTeeth.Controls.Add(Me._tK3_47)
        Me.picVisualTeeth.Controls.Add(Me._tK1_46)
        Me.picVisualTeeth.Controls.Add(Me._tK2_46)
        Me.picVisualTeeth.Controls.Add(Me._tK4_46)
        Me.picVisualTeeth.Controls.Add(Me._tK3_46)
        Me.picVisualTeeth.Controls.Add(Me._tK1_45)
        Me.picVisualTeeth.Controls.Add(Me._tK2_45)
        Me.picVisualTeeth.Controls.Add(Me._tK4_45)
        Me.picVisualTeeth.Controls.Add(Me._tK3_45)
        Me.picVisualTeeth.Controls.Add(Me._tK1_44)
        Me.picVisualTeeth.Controls.Add(Me._tK2_44)
        Me.picVisualTeeth.Controls.Add(Me._tK4_44)
        Me.picVisualTeeth.Controls.Add(Me._tK3_44)
        Me.picVisualTeeth.Controls.Add(Me._tK1_43)
        Me.picVisualTeeth.Controls.Add(Me._tK2_43)
        Me.picVisualTeeth.Controls.Add(Me._tK4_43)
        Me.picVisualTeeth.Controls.Add(Me._tK3_43)
        Me.picVisualTeeth.Controls.Add(Me._tK1_42)
        Me.picVisualTeeth.Controls.Add(Me._tK2_42)
        Me.picVisualTeeth.Controls.Add(Me._tK4_42)
        Me.picVisualTeeth.Controls.Add(Me._tK3_42)
        Me.picVisualTeeth.Controls.Add(Me._tK1_41)
        Me.picVisualTeeth.Controls.Add(Me._tK2_41)
        Me.picVisualTeeth.Controls.Add(Me._tK4_41)
        Me.picVisualTeeth.Controls.Add(Me._tK3_41)
        Me.picVisualTeeth.Controls.Add(Me._tK1_31)
        Me.picVisualTeeth.Controls.Add(Me._tK2_31)
        Me.picVisualTeeth.Controls.Add(Me._tK4_31)
        Me.picVisualTeeth.Controls.Add(Me._tK3_31)
        Me.picVisualTeeth.Controls.Add(Me._tK1_32)
        Me.picVisualTeeth.Controls.Add(Me._tK2_32)
        Me.picVisualTeeth.Controls.Add(Me._tK4_32)
        Me.picVisualTeeth.Controls.Add(Me._tK3_32)
        Me.picVisualTeeth.Controls.Add(Me._tK1_33)
        Me.picVisualTeeth.Controls.Add(Me._tK2_33)
        Me.picVisualTeeth.Controls.Add(Me._tK4_33)
        Me.picVisualTeeth.Controls.Add(Me._tK3_33)
        Me.picVisualTeeth.Controls.Add(Me._tK1_34)
        Me.picVisualTeeth.Controls.Add(Me._tK2_34)
        Me.picVisualTeeth.Controls.Add(Me._tK4_34)
        Me.picVisualTeeth.Controls.Add(Me._tK3_34)
        Me.picVisualTeeth.Controls.Add(Me._tK1_35)
        Me.picVisualTeeth.Controls.Add(Me._tK2_35)
        Me.picVisualTeeth.Controls.Add(Me._tK4_35)
        Me.picVisualTeeth.Controls.Add(Me._tK3_35)
        Me.picVisualTeeth.Controls.Add(Me._tK1_36)
        Me.picVisualTeeth.Controls.Add(Me._tK2_36)
        Me.picVisualTeeth.Controls.Add(Me._tK4_36)
        Me.picVisualTeeth.Controls.Add(Me._tK3_36)
        Me.picVisualTeeth.Controls.Add(Me._tK1_37)
        Me.picVisualTeeth.Controls.Add(Me._tK2_37)
        Me.picVisualTeeth.Controls.Add(Me._tK4_37)
        Me.picVisualTeeth.Controls.Add(Me._tK3_37)
        Me.picVisualTeeth.Controls.Add(Me._tK1_38)
        Me.picVisualTeeth.Controls.Add(Me._tK2_38)
        Me.picVisualTeeth.Controls.Add(Me._tK4_38)
        Me.picVisualTeeth.Controls.Add(Me._tK3_38)
        Me.picVisualTeeth.Controls.Add(Me._tMob_15)
        Me.picVisualTeeth.Controls.Add(Me._tMob_14)
        Me.picVisualTeeth.Controls.Add(Me._tMob_13)
        Me.picVisualTeeth.Controls.Add(Me._tMob_12)
        Me.picVisualTeeth.Controls.Add(Me._tMob_11)
        Me.picVisualTeeth.Controls.Add(Me._tMob_21)
        Me.picVisualTeeth.Controls.Add(Me._tMob_22)
        Me.picVisualTeeth.Controls.Add(Me._tMob_23)
        Me.picVisualTeeth.Controls.Add(Me._tMob_24)
        Me.picVisualTeeth.Controls.Add(Me._tMob_25)
        Me.picVisualTeeth.Controls.Add(Me._tMob_45)
        Me.picVisualTeeth.Controls.Add(Me._tMob_44)
        Me.picVisualTeeth.Controls.Add(Me._tMob_43)
        Me.picVisualTeeth.Controls.Add(Me._tMob_42)
        Me.picVisualTeeth.Controls.Add(Me._tMob_41)
        Me.picVisualTeeth.Controls.Add(Me._tMob_31)
        Me.picVisualTeeth.Controls.Add(Me._tMob_32)
        Me.picVisualTeeth.Controls.Add(Me._tMob_33)
        Me.picVisualTeeth.Controls.Add(Me._tMob_34)
        Me.picVisualTeeth.Controls.Add(Me._tMob_35)
        Me.picVisualTeeth.Controls.Add(Me._TnL_15)
        Me.picVisualTeeth.Controls.Add(Me._TnL_38)
        Me.picVisualTeeth.Controls.Add(Me._TnL_37)
        Me.picVisualTeeth.Controls.Add(Me._TnL_36)
        Me.picVisualTeeth.Controls.Add(Me._TnL_35)
        Me.picVisualTeeth.Controls.Add(Me._TnL_34)
        Me.picVisualTeeth.Controls.Add(Me._TnL_33)
        Me.picVisualTeeth.Controls.Add(Me._TnL_32)
        Me.picVisualTeeth.Controls.Add(Me._TnL_31)
        Me.picVisualTeeth.Controls.Add(Me._TnL_41)
        Me.picVisualTeeth.Controls.Add(Me._TnL_42)
        Me.picVisualTeeth.Controls.Add(Me._TnL_43)
        Me.picVisualTeeth.Controls.Add(Me._TnL_44)
        Me.picVisualTeeth.Controls.Add(Me._TnL_45)
        Me.picVisualTeeth.Controls.Add(Me._TnL_46)
        Me.picVisualTeeth.Controls.Add(Me._TnL_47)
        Me.picVisualTeeth.Controls.Add(Me._TnL_48)
        Me.picVisualTeeth.Controls.Add(Me._TnL_17)
        Me.picVisualTeeth.Controls.Add(Me._TnL_14)
        Me.picVisualTeeth.Controls.Add(Me._TnL_13)
        Me.picVisualTeeth.Controls.Add(Me._TnL_12)
        Me.picVisualTeeth.Controls.Add(Me._TnL_11)
        Me.picVisualTeeth.Controls.Add(Me._TnL_21)
        Me.picVisualTeeth.Controls.Add(Me._TnL_22)
        Me.picVisualTeeth.Controls.Add(Me._TnL_23)
        Me.picVisualTeeth.Controls.Add(Me._TnL_24)
        Me.picVisualTeeth.Controls.Add(Me._TnL_25)
        Me.picVisualTeeth.Controls.Add(Me._TnL_26)
        Me.picVisualTeeth.Controls.Add(Me._TnL_27)
        Me.picVisualTeeth.Controls.Add(Me._TnL_28)
        Me.picVisualTeeth.Controls.Add(Me._TnL_18)
        Me.picVisualTeeth.Controls.Add(Me._lblApprox_0)
        Me.picVisualTeeth.Controls.Add(Me._lblGlattfl_0)
        Me.picVisualTeeth.Controls.Add(Me.lblPLI)
        Me.picVisualTeeth.Controls.Add(Me._lblApprox_1)
        Me.picVisualTeeth.Controls.Add(Me._lblGlattfl_1)
        Me.picVisualTeeth.Controls.Add(Me.lblGI)
        Me.picVisualTeeth.Controls.Add(Me._lblMob_0)
        Me.picVisualTeeth.Controls.Add(Me._lblMob_1)
        Me.picVisualTeeth.Controls.Add(Me._lblInv_0)
        Me.picVisualTeeth.Controls.Add(Me._lblInv_1)
        Me.picVisualTeeth.Controls.Add(Me._TnL_16)
        Me.TnL.SetIndex(Me._TnL_15, CType(15, Short))
        Me.TnL.SetIndex(Me._TnL_38, CType(38, Short))
        Me.TnL.SetIndex(Me._TnL_37, CType(37, Short))
        Me.TnL.SetIndex(Me._TnL_36, CType(36, Short))
        Me.TnL.SetIndex(Me._TnL_35, CType(35, Short))
        Me.TnL.SetIndex(Me._TnL_34, CType(34, Short))
        Me.TnL.SetIndex(Me._TnL_33, CType(33, Short))
        Me.TnL.SetIndex(Me._TnL_32, CType(32, Short))
        Me.TnL.SetIndex(Me._TnL_31, CType(31, Short))
        Me.TnL.SetIndex(Me._TnL_41, CType(41, Short))
        Me.TnL.SetIndex(Me._TnL_42, CType(42, Short))
        Me.TnL.SetIndex(Me._TnL_43, CType(43, Short))
        Me.TnL.SetIndex(Me._TnL_44, CType(44, Short))
        Me.TnL.SetIndex(Me._TnL_45, CType(45, Short))
        Me.TnL.SetIndex(Me._TnL_46, CType(46, Short))
        Me.TnL.SetIndex(Me._TnL_47, CType(47, Short))
        Me.TnL.SetIndex(Me._TnL_48, CType(48, Short))
        Me.TnL.SetIndex(Me._TnL_17, CType(17, Short))
        Me.TnL.SetIndex(Me._TnL_14, CType(14, Short))
        Me.TnL.SetIndex(Me._TnL_13, CType(13, Short))
        Me.TnL.SetIndex(Me._TnL_12, CType(12, Short))
        Me.TnL.SetIndex(Me._TnL_11, CType(11, Short))
        Me.TnL.SetIndex(Me._TnL_21, CType(21, Short))
        Me.TnL.SetIndex(Me._TnL_22, CType(22, Short))
        Me.TnL.SetIndex(Me._TnL_23, CType(23, Short))
        Me.TnL.SetIndex(Me._TnL_24, CType(24, Short))
        Me.TnL.SetIndex(Me._TnL_25, CType(25, Short))
        Me.TnL.SetIndex(Me._TnL_26, CType(26, Short))
        Me.TnL.SetIndex(Me._TnL_27, CType(27, Short))
        Me.TnL.SetIndex(Me._TnL_28, CType(28, Short))
        Me.TnL.SetIndex(Me._TnL_18, CType(18, Short))
        Me.TnL.SetIndex(Me._TnL_16, CType(16, Short))
        Me.lblApprox.SetIndex(Me._lblApprox_0, CType(0, Short))
        Me.lblApprox.SetIndex(Me._lblApprox_1, CType(1, Short))
        Me.lblGlattfl.SetIndex(Me._lblGlattfl_0, CType(0, Short))
        Me.lblGlattfl.SetIndex(Me._lblGlattfl_1, CType(1, Short))
        Me.lblInv.SetIndex(Me._lblInv_0, CType(0, Short))
        Me.lblInv.SetIndex(Me._lblInv_1, CType(1, Short))
        Me.lblMob.SetIndex(Me._lblMob_0, CType(0, Short))
        Me.lblMob.SetIndex(Me._lblMob_1, CType(1, Short))
        Me.tGI.SetIndex(Me._tGI_1, CType(1, Short))
        Me.tGI.SetIndex(Me._tGI_2, CType(2, Short))
        Me.tGI.SetIndex(Me._tGI_3, CType(3, Short))
        Me.tGI.SetIndex(Me._tGI_4, CType(4, Short))
        Me.tGI.SetIndex(Me._tGI_5, CType(5, Short))
        Me.tGI.SetIndex(Me._tGI_6, CType(6, Short))
        Me.tGI.SetIndex(Me._tGI_7, CType(7, Short))
        Me.tGI.SetIndex(Me._tGI_8, CType(8, Short))
        Me.tInv.SetIndex(Me._tInv_18, CType(18, Short))
        Me.tInv.SetIndex(Me._tInv_17, CType(17, Short))
        Me.tInv.SetIndex(Me._tInv_16, CType(16, Short))
        Me.tInv.SetIndex(Me._tInv_26, CType(26, Short))
        Me.tInv.SetIndex(Me._tInv_27, CType(27, Short))
        Me.tInv.SetIndex(Me._tInv_28, CType(28, Short))
        Me.tInv.SetIndex(Me._tInv_48, CType(48, Short))
        Me.tInv.SetIndex(Me._tInv_47, CType(47, Short))
        Me.tInv.SetIndex(Me._tInv_46, CType(46, Short))
        Me.tInv.SetIndex(Me._tInv_36, CType(36, Short))
        Me.tInv.SetIndex(Me._tInv_37, CType(37, Short))
        Me.tInv.SetIndex(Me._tInv_38, CType(38, Short))
        Me.tK1.SetIndex(Me._tK1_18, CType(18, Short))
        Me.tK1.SetIndex(Me._tK1_17, CType(17, Short))
        Me.tK1.SetIndex(Me._tK1_16, CType(16, Short))
        Me.tK1.SetIndex(Me._tK1_15, CType(15, Short))
        Me.tK1.SetIndex(Me._tK1_14, CType(14, Short))
        Me.tK1.SetIndex(Me._tK1_13, CType(13, Short))
        Me.tK1.SetIndex(Me._tK1_12, CType(12, Short))
        Me.tK1.SetIndex(Me._tK1_11, CType(11, Short))
        Me.tK1.SetIndex(Me._tK1_21, CType(21, Short))
        Me.tK1.SetIndex(Me._tK1_22, CType(22, Short))
        Me.tK1.SetIndex(Me._tK1_23, CType(23, Short))
        Me.tK1.SetIndex(Me._tK1_24, CType(24, Short))
        Me.tK1.SetIndex(Me._tK1_25, CType(25, Short))
        Me.tK1.SetIndex(Me._tK1_26, CType(26, Short))
        Me.tK1.SetIndex(Me._tK1_27, CType(27, Short))
        Me.tK1.SetIndex(Me._tK1_28, CType(28, Short))
        Me.tK1.SetIndex(Me._tK1_48, CType(48, Short))
        Me.tK1.SetIndex(Me._tK1_47, CType(47, Short))
        Me.tK1.SetIndex(Me._tK1_46, CType(46, Short))
        Me.tK1.SetIndex(Me._tK1_45, CType(45, Short))
        Me.tK1.SetIndex(Me._tK1_44, CType(44, Short))
        Me.tK1.SetIndex(Me._tK1_43, CType(43, Short))
        Me.tK1.SetIndex(Me._tK1_42, CType(42, Short))
        Me.tK1.SetIndex(Me._tK1_41, CType(41, Short))
        Me.tK1.SetIndex(Me._tK1_31, CType(31, Short))
        Me.tK1.SetIndex(Me._tK1_32, CType(32, Short))
        Me.tK1.SetIndex(Me._tK1_33, CType(33, Short))
        Me.tK1.SetIndex(Me._tK1_34, CType(34, Short))
        Me.tK1.SetIndex(Me._tK1_35, CType(35, Short))
        Me.tK1.SetIndex(Me._tK1_36, CType(36, Short))
        Me.tK1.SetIndex(Me._tK1_37, CType(37, Short))
        Me.tK1.SetIndex(Me._tK1_38, CType(38, Short))
        Me.tK2.SetIndex(Me._tK2_18, CType(18, Short))
        Me.tK2.SetIndex(Me._tK2_17, CType(17, Short))
        Me.tK2.SetIndex(Me._tK2_16, CType(16, Short))
        Me.tK2.SetIndex(Me._tK2_15, CType(15, Short))
        Me.tK2.SetIndex(Me._tK2_14, CType(14, Short))
        Me.tK2.SetIndex(Me._tK2_13, CType(13, Short))
        Me.tK2.SetIndex(Me._tK2_12, CType(12, Short))
        Me.tK2.SetIndex(Me._tK2_11, CType(11, Short))
        Me.tK2.SetIndex(Me._tK2_21, CType(21, Short))
        Me.tK2.SetIndex(Me._tK2_22, CType(22, Short))
        Me.tK2.SetIndex(Me._tK2_23, CType(23, Short))
        Me.tK2.SetIndex(Me._tK2_24, CType(24, Short))
        Me.tK2.SetIndex(Me._tK2_25, CType(25, Short))
        Me.tK2.SetIndex(Me._tK2_26, CType(26, Short))
        Me.tK2.SetIndex(Me._tK2_27, CType(27, Short))
        Me.tK2.SetIndex(Me._tK2_28, CType(28, Short))
        Me.tK2.SetIndex(Me._tK2_48, CType(48, Short))
        Me.tK2.SetIndex(Me._tK2_47, CType(47, Short))
        Me.tK2.SetIndex(Me._tK2_46, CType(46, Short))
        Me.tK2.SetIndex(Me._tK2_45, CType(45, Short))
        Me.tK2.SetIndex(Me._tK2_44, CType(44, Short))
        Me.tK2.SetIndex(Me._tK2_43, CType(43, Short))
        Me.tK2.SetIndex(Me._tK2_42, CType(42, Short))
        Me.tK2.SetIndex(Me._tK2_41, CType(41, Short))
        Me.tK2.SetIndex(Me._tK2_31, CType(31, Short))
        Me.tK2.SetIndex(Me._tK2_32, CType(32, Short))
        Me.tK2.SetIndex(Me._tK2_33, CType(33, Short))
        Me.tK2.SetIndex(Me._tK2_34, CType(34, Short))
        Me.tK2.SetIndex(Me._tK2_35, CType(35, Short))
        Me.tK2.SetIndex(Me._tK2_36, CType(36, Short))
        Me.tK2.SetIndex(Me._tK2_37, CType(37, Short))
        Me.tK2.SetIndex(Me._tK2_38, CType(38, Short))
        Me.tK3.SetIndex(Me._tK3_18, CType(18, Short))
        Me.tK3.SetIndex(Me._tK3_17, CType(17, Short))
        Me.tK3.SetIndex(Me._tK3_16, CType(16, Short))
        Me.tK3.SetIndex(Me._tK3_15, CType(15, Short))
        Me.tK3.SetIndex(Me._tK3_14, CType(14, Short))
        Me.tK3.SetIndex(Me._tK3_13, CType(13, Short))
        Me.tK3.SetIndex(Me._tK3_12, CType(12, Short))
        Me.tK3.SetIndex(Me._tK3_11, CType(11, Short))
        Me.tK3.SetIndex(Me._tK3_21, CType(21, Short))
        Me.tK3.SetIndex(Me._tK3_22, CType(22, Short))
        Me.tK3.SetIndex(Me._tK3_23, CType(23, Short))
        Me.tK3.SetIndex(Me._tK3_24, CType(24, Short))
        Me.tK3.SetIndex(Me._tK3_25, CType(25, Short))
        Me.tK3.SetIndex(Me._tK3_26, CType(26, Short))
        Me.tK3.SetIndex(Me._tK3_27, CType(27, Short))
        Me.tK3.SetIndex(Me._tK3_28, CType(28, Short))
        Me.tK3.SetIndex(Me._tK3_48, CType(48, Short))
        Me.tK3.SetIndex(Me._tK3_47, CType(47, Short))
        Me.tK3.SetIndex(Me._tK3_46, CType(46, Short))
        Me.tK3.SetIndex(Me._tK3_45, CType(45, Short))
        Me.tK3.SetIndex(Me._tK3_44, CType(44, Short))
        Me.tK3.SetIndex(Me._tK3_43, CType(43, Short))
        Me.tK3.SetIndex(Me._tK3_42, CType(42, Short))
        Me.tK3.SetIndex(Me._tK3_41, CType(41, Short))
        Me.tK3.SetIndex(Me._tK3_31, CType(31, Short))
        Me.tK3.SetIndex(Me._tK3_32, CType(32, Short))
        Me.tK3.SetIndex(Me._tK3_33, CType(33, Short))
        Me.tK3.SetIndex(Me._tK3_34, CType(34, Short))
        Me.tK3.SetIndex(Me._tK3_35, CType(35, Short))
        Me.tK3.SetIndex(Me._tK3_36, CType(36, Short))
        Me.tK3.SetIndex(Me._tK3_37, CType(37, Short))
        Me.tK3.SetIndex(Me._tK3_38, CType(38, Short))
        Me.tK4.SetIndex(Me._tK4_18, CType(18, Short))
        Me.tK4.SetIndex(Me._tK4_17, CType(17, Short))
        Me.tK4.SetIndex(Me._tK4_16, CType(16, Short))
        Me.tK4.SetIndex(Me._tK4_15, CType(15, Short))
        Me.tK4.SetIndex(Me._tK4_14, CType(14, Short))
        Me.tK4.SetIndex(Me._tK4_13, CType(13, Short))
        Me.tK4.SetIndex(Me._tK4_12, CType(12, Short))
        Me.tK4.SetIndex(Me._tK4_11, CType(11, Short))
        Me.tK4.SetIndex(Me._tK4_21, CType(21, Short))
        Me.tK4.SetIndex(Me._tK4_22, CType(22, Short))
        Me.tK4.SetIndex(Me._tK4_23, CType(23, Short))
        Me.tK4.SetIndex(Me._tK4_24, CType(24, Short))
        Me.tK4.SetIndex(Me._tK4_25, CType(25, Short))
        Me.tK4.SetIndex(Me._tK4_26, CType(26, Short))
        Me.tK4.SetIndex(Me._tK4_27, CType(27, Short))
        Me.tK4.SetIndex(Me._tK4_28, CType(28, Short))
        Me.tK4.SetIndex(Me._tK4_48, CType(48, Short))
        Me.tK4.SetIndex(Me._tK4_47, CType(47, Short))
        Me.tK4.SetIndex(Me._tK4_46, CType(46, Short))
        Me.tK4.SetIndex(Me._tK4_45, CType(45, Short))
        Me.tK4.SetIndex(Me._tK4_44, CType(44, Short))
        Me.tK4.SetIndex(Me._tK4_43, CType(43, Short))
        Me.tK4.SetIndex(Me._tK4_42, CType(42, Short))
        Me.tK4.SetIndex(Me._tK4_41, CType(41, Short))
        Me.tK4.SetIndex(Me._tK4_31, CType(31, Short))
        Me.tK4.SetIndex(Me._tK4_32, CType(32, Short))
        Me.tK4.SetIndex(Me._tK4_33, CType(33, Short))
        Me.tK4.SetIndex(Me._tK4_34, CType(34, Short))
        Me.tK4.SetIndex(Me._tK4_35, CType(35, Short))
        Me.tK4.SetIndex(Me._tK4_36, CType(36, Short))
        Me.tK4.SetIndex(Me._tK4_37, CType(37, Short))
        Me.tK4.SetIndex(Me._tK4_38, CType(38, Short))
        Me.tMob.SetIndex(Me._tMob_18, CType(18, Short))
        Me.tMob.SetIndex(Me._tMob_17, CType(17, Short))
        Me.tMob.SetIndex(Me._tMob_16, CType(16, Short))
        Me.tMob.SetIndex(Me._tMob_26, CType(26, Short))
        Me.tMob.SetIndex(Me._tMob_27, CType(27, Short))
        Me.tMob.SetIndex(Me._tMob_28, CType(28, Short))
        Me.tMob.SetIndex(Me._tMob_48, CType(48, Short))
        Me.tMob.SetIndex(Me._tMob_47, CType(47, Short))
        Me.tMob.SetIndex(Me._tMob_46, CType(46, Short))
        Me.tMob.SetIndex(Me._tMob_36, CType(36, Short))
        Me.tMob.SetIndex(Me._tMob_37, CType(37, Short))
        Me.tMob.SetIndex(Me._tMob_38, CType(38, Short))
        Me.tMob.SetIndex(Me._tMob_15, CType(15, Short))
        Me.tMob.SetIndex(Me._tMob_14, CType(14, Short))
        Me.tMob.SetIndex(Me._tMob_13, CType(13, Short))
        Me.tMob.SetIndex(Me._tMob_12, CType(12, Short))
        Me.tMob.SetIndex(Me._tMob_11, CType(11, Short))
        Me.tMob.SetIndex(Me._tMob_21, CType(21, Short))
        Me.tMob.SetIndex(Me._tMob_22, CType(22, Short))
        Me.tMob.SetIndex(Me._tMob_23, CType(23, Short))
        Me.tMob.SetIndex(Me._tMob_24, CType(24, Short))
        Me.tMob.SetIndex(Me._tMob_25, CType(25, Short))
        Me.tMob.SetIndex(Me._tMob_45, CType(45, Short))
        Me.tMob.SetIndex(Me._tMob_44, CType(44, Short))
        Me.tMob.SetIndex(Me._tMob_43, CType(43, Short))
        Me.tMob.SetIndex(Me._tMob_42, CType(42, Short))
        Me.tMob.SetIndex(Me._tMob_41, CType(41, Short))
        Me.tMob.SetIndex(Me._tMob_31, CType(31, Short))
        Me.tMob.SetIndex(Me._tMob_32, CType(32, Short))
        Me.tMob.SetIndex(Me._tMob_33, CType(33, Short))
        Me.tMob.SetIndex(Me._tMob_34, CType(34, Short))
        Me.tMob.SetIndex(Me._tMob_35, CType(35, Short))
        Me.tPLI.SetIndex(Me._tPLI_1, CType(1, Short))
        Me.tPLI.SetIndex(Me._tPLI_2, CType(2, Short))
        Me.tPLI.SetIndex(Me._tPLI_3, CType(3, Short))
        Me.tPLI.SetIndex(Me._tPLI_4, CType(4, Short))
        Me.tPLI.SetIndex(Me._tPLI_5, CType(5, Short))
        Me.tPLI.SetIndex(Me._tPLI_6, CType(6, Short))
        Me.tPLI.SetIndex(Me._tPLI_7, CType(7, Short))
        Me.tPLI.SetIndex(Me._tPLI_8, CType(8, Short))
        CType(Me.tPLI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tMob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tK4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tK3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tK2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tK1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tInv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tGI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGlattfl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblApprox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TnL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picVisualTeeth.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
