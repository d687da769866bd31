Partial Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNOTrygdRegning))
        Me.Frame3.Controls.Add(Me._optType_14)
        Me.Frame3.Controls.Add(Me._optType_1)
        Me.Frame3.Controls.Add(Me.Line13)
        Me.Frame3.Controls.Add(Me._chkFrikort_10)
        Me.Frame3.Controls.Add(Me._optType_13)
        Me.Frame3.Controls.Add(Me.lstDekningsgrad)
        Me.Frame3.Controls.Add(Me._optType_2)
        Me.Frame3.Controls.Add(Me._optType_3)
        Me.Frame3.Controls.Add(Me._optType_4)
        Me.Frame3.Controls.Add(Me._optType_5)
        Me.Frame3.Controls.Add(Me._optType_6)
        Me.Frame3.Controls.Add(Me._optType_8)
        Me.Frame3.Controls.Add(Me._optType_7)
        Me.Frame3.Controls.Add(Me._chkFrikort_1)
        Me.Frame3.Controls.Add(Me._optType_9)
        Me.Frame3.Controls.Add(Me._optType_11)
        Me.Frame3.Controls.Add(Me._optType_12)
        Me.Frame3.Controls.Add(Me._chkFrikort_11)
        Me.Frame3.Controls.Add(Me._chkFrikort_12)
        Me.Frame3.Controls.Add(Me._optType_10)
        Me.Frame3.Controls.Add(Me._chkFrikort_9)
        Me.Frame3.Controls.Add(Me.lblDekningsgrad)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(3, 24)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(316, 293)
        Me.Frame3.TabIndex = 52
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Type"
        '
        '_optType_15
        '
        Me._optType_15.BackColor = System.Drawing.Color.Transparent
        Me._optType_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_15.Enabled = False
        Me._optType_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_15, CType(15, Short))
        Me._optType_15.Location = New System.Drawing.Point(5, 158)
        Me._optType_15.Name = "_optType_15"
        Me._optType_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_15.Size = New System.Drawing.Size(158, 17)
        Me._optType_15.TabIndex = 90
        Me._optType_15.TabStop = True
        Me._optType_15.Text = "Kreft i munnhulen"
        Me._optType_15.UseVisualStyleBackColor = False
        '
        '_optType_14
        '
        Me._optType_14.BackColor = System.Drawing.Color.Transparent
        Me._optType_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_14.Enabled = False
        Me._optType_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_14, CType(14, Short))
        Me._optType_14.Location = New System.Drawing.Point(5, 142)
        Me._optType_14.Name = "_optType_14"
        Me._optType_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_14.Size = New System.Drawing.Size(175, 17)
        Me._optType_14.TabIndex = 89
        Me._optType_14.TabStop = True
        Me._optType_14.Text = "Infeksjonsforebyggende beh."
        Me._optType_14.UseVisualStyleBackColor = False
        '
        '_optType_1
        '
        Me._optType_1.BackColor = System.Drawing.Color.Transparent
        Me._optType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_1.Enabled = False
        Me._optType_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_1, CType(1, Short))
        Me._optType_1.Location = New System.Drawing.Point(5, 14)
        Me._optType_1.Name = "_optType_1"
        Me._optType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_1.Size = New System.Drawing.Size(105, 17)
        Me._optType_1.TabIndex = 78
        Me._optType_1.TabStop = True
        Me._optType_1.Text = "Egenandelstak 2"
        Me._optType_1.UseVisualStyleBackColor = False
        '
        'Line13
        '
        Me.Line13.BorderColor = System.Drawing.Color.Black
        Me.Line13.BorderWidth = 1
        Me.Line13.Location = New System.Drawing.Point(123, 199)
        Me.Line13.Name = "Line13"
        Me.Line13.Size = New System.Drawing.Size(8, 1)
        Me.Line13.TabIndex = 108
        Me.Line13.Visible = False
        '
        '_chkFrikort_10
        '
        Me._chkFrikort_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort_10.DockingControl = Nothing
        Me._chkFrikort_10.Enabled = False
        Me._chkFrikort_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFrikort.SetIndex(Me._chkFrikort_10, CType(10, Short))
        Me._chkFrikort_10.Location = New System.Drawing.Point(150, 79)
        Me._chkFrikort_10.Name = "_chkFrikort_10"
        Me._chkFrikort_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort_10.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort_10.TabIndex = 85
        Me._chkFrikort_10.Text = "Frikort"
        Me._chkFrikort_10.UseVisualStyleBackColor = False
        Me._chkFrikort_10.Visible = False
        '
        '_optType_13
        '
        Me._optType_13.BackColor = System.Drawing.Color.Transparent
        Me._optType_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_13.Enabled = False
        Me._optType_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_13, CType(13, Short))
        Me._optType_13.Location = New System.Drawing.Point(5, 110)
        Me._optType_13.Name = "_optType_13"
        Me._optType_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_13.Size = New System.Drawing.Size(124, 17)
        Me._optType_13.TabIndex = 87
        Me._optType_13.TabStop = True
        Me._optType_13.Text = "Ubet. stønad § 5-6"
        Me._optType_13.UseVisualStyleBackColor = False
        '
        'lstDekningsgrad
        '
        Me.lstDekningsgrad.BackColor = System.Drawing.SystemColors.Window
        Me.lstDekningsgrad.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDekningsgrad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDekningsgrad.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDekningsgrad.ItemHeight = 16
        Me.lstDekningsgrad.Location = New System.Drawing.Point(131, 206)
        Me.lstDekningsgrad.Name = "lstDekningsgrad"
        Me.lstDekningsgrad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDekningsgrad.Size = New System.Drawing.Size(68, 36)
        Me.lstDekningsgrad.TabIndex = 93
        '
        '_optType_2
        '
        Me._optType_2.BackColor = System.Drawing.Color.Transparent
        Me._optType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_2.Enabled = False
        Me._optType_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_2, CType(2, Short))
        Me._optType_2.Location = New System.Drawing.Point(5, 94)
        Me._optType_2.Name = "_optType_2"
        Me._optType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_2.Size = New System.Drawing.Size(113, 17)
        Me._optType_2.TabIndex = 86
        Me._optType_2.TabStop = True
        Me._optType_2.Text = "Stønad § 5-6"
        Me._optType_2.UseVisualStyleBackColor = False
        '
        '_optType_3
        '
        Me._optType_3.BackColor = System.Drawing.Color.Transparent
        Me._optType_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_3.Enabled = False
        Me._optType_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_3, CType(3, Short))
        Me._optType_3.Location = New System.Drawing.Point(5, 126)
        Me._optType_3.Name = "_optType_3"
        Me._optType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_3.Size = New System.Drawing.Size(158, 17)
        Me._optType_3.TabIndex = 88
        Me._optType_3.TabStop = True
        Me._optType_3.Text = "Sjelden medisinsk tilstand"
        Me._optType_3.UseVisualStyleBackColor = False
        '
        '_optType_4
        '
        Me._optType_4.BackColor = System.Drawing.Color.Transparent
        Me._optType_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_4.Enabled = False
        Me._optType_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_4, CType(4, Short))
        Me._optType_4.Location = New System.Drawing.Point(5, 206)
        Me._optType_4.Name = "_optType_4"
        Me._optType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_4.Size = New System.Drawing.Size(145, 17)
        Me._optType_4.TabIndex = 94
        Me._optType_4.TabStop = True
        Me._optType_4.Text = "Yrkesskade"
        Me._optType_4.UseVisualStyleBackColor = False
        '
        '_optType_5
        '
        Me._optType_5.BackColor = System.Drawing.Color.Transparent
        Me._optType_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_5.Enabled = False
        Me._optType_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_5, CType(5, Short))
        Me._optType_5.Location = New System.Drawing.Point(5, 222)
        Me._optType_5.Name = "_optType_5"
        Me._optType_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_5.Size = New System.Drawing.Size(145, 17)
        Me._optType_5.TabIndex = 94
        Me._optType_5.TabStop = True
        Me._optType_5.Text = "Krigspensjonering"
        Me._optType_5.UseVisualStyleBackColor = False
        '
        '_optType_6
        '
        Me._optType_6.BackColor = System.Drawing.Color.Transparent
        Me._optType_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_6.Enabled = False
        Me._optType_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_6, CType(6, Short))
        Me._optType_6.Location = New System.Drawing.Point(5, 174)
        Me._optType_6.Name = "_optType_6"
        Me._optType_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_6.Size = New System.Drawing.Size(145, 17)
        Me._optType_6.TabIndex = 91
        Me._optType_6.TabStop = True
        Me._optType_6.Text = "Kir. implantatbehandling"
        Me._optType_6.UseVisualStyleBackColor = False
        '
        '_optType_8
        '
        Me._optType_8.BackColor = System.Drawing.Color.Transparent
        Me._optType_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_8.Enabled = False
        Me._optType_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_8, CType(8, Short))
        Me._optType_8.Location = New System.Drawing.Point(5, 238)
        Me._optType_8.Name = "_optType_8"
        Me._optType_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_8.Size = New System.Drawing.Size(145, 17)
        Me._optType_8.TabIndex = 95
        Me._optType_8.TabStop = True
        Me._optType_8.Text = "Bidrag §5-22"
        Me._optType_8.UseVisualStyleBackColor = False
        '
        '_optType_7
        '
        Me._optType_7.BackColor = System.Drawing.Color.Transparent
        Me._optType_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_7.Enabled = False
        Me._optType_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_7, CType(7, Short))
        Me._optType_7.Location = New System.Drawing.Point(5, 190)
        Me._optType_7.Name = "_optType_7"
        Me._optType_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_7.Size = New System.Drawing.Size(118, 17)
        Me._optType_7.TabIndex = 92
        Me._optType_7.TabStop = True
        Me._optType_7.Text = "Kjeveortopedi §5-6"
        Me._optType_7.UseVisualStyleBackColor = False
        '
        '_chkFrikort_1
        '
        Me._chkFrikort_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort_1.DockingControl = Nothing
        Me._chkFrikort_1.Enabled = False
        Me._chkFrikort_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFrikort.SetIndex(Me._chkFrikort_1, CType(1, Short))
        Me._chkFrikort_1.Location = New System.Drawing.Point(150, 15)
        Me._chkFrikort_1.Name = "_chkFrikort_1"
        Me._chkFrikort_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort_1.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort_1.TabIndex = 79
        Me._chkFrikort_1.Text = "Frikort"
        Me._chkFrikort_1.UseVisualStyleBackColor = False
        Me._chkFrikort_1.Visible = False
        '
        '_optType_9
        '
        Me._optType_9.BackColor = System.Drawing.Color.Transparent
        Me._optType_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_9.Enabled = False
        Me._optType_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_9, CType(9, Short))
        Me._optType_9.Location = New System.Drawing.Point(5, 62)
        Me._optType_9.Name = "_optType_9"
        Me._optType_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_9.Size = New System.Drawing.Size(145, 17)
        Me._optType_9.TabIndex = 96
        Me._optType_9.TabStop = True
        Me._optType_9.Text = "Periorehab."
        Me._optType_9.UseVisualStyleBackColor = False
        '
        '_optType_11
        '
        Me._optType_11.BackColor = System.Drawing.Color.Transparent
        Me._optType_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_11.Enabled = False
        Me._optType_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_11, CType(11, Short))
        Me._optType_11.Location = New System.Drawing.Point(5, 30)
        Me._optType_11.Name = "_optType_11"
        Me._optType_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_11.Size = New System.Drawing.Size(145, 17)
        Me._optType_11.TabIndex = 80
        Me._optType_11.TabStop = True
        Me._optType_11.Text = "Egenandelstak 2 - perio"
        Me._optType_11.UseVisualStyleBackColor = False
        '
        '_optType_12
        '
        Me._optType_12.BackColor = System.Drawing.Color.Transparent
        Me._optType_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_12.Enabled = False
        Me._optType_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_12, CType(12, Short))
        Me._optType_12.Location = New System.Drawing.Point(5, 46)
        Me._optType_12.Name = "_optType_12"
        Me._optType_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_12.Size = New System.Drawing.Size(145, 17)
        Me._optType_12.TabIndex = 82
        Me._optType_12.TabStop = True
        Me._optType_12.Text = "Egenandelstak 2 - kirurgi"
        Me._optType_12.UseVisualStyleBackColor = False
        '
        '_chkFrikort_11
        '
        Me._chkFrikort_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort_11.DockingControl = Nothing
        Me._chkFrikort_11.Enabled = False
        Me._chkFrikort_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFrikort.SetIndex(Me._chkFrikort_11, CType(11, Short))
        Me._chkFrikort_11.Location = New System.Drawing.Point(150, 31)
        Me._chkFrikort_11.Name = "_chkFrikort_11"
        Me._chkFrikort_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort_11.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort_11.TabIndex = 81
        Me._chkFrikort_11.Text = "Frikort"
        Me._chkFrikort_11.UseVisualStyleBackColor = False
        Me._chkFrikort_11.Visible = False
        '
        '_chkFrikort_12
        '
        Me._chkFrikort_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort_12.DockingControl = Nothing
        Me._chkFrikort_12.Enabled = False
        Me._chkFrikort_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFrikort.SetIndex(Me._chkFrikort_12, CType(12, Short))
        Me._chkFrikort_12.Location = New System.Drawing.Point(150, 47)
        Me._chkFrikort_12.Name = "_chkFrikort_12"
        Me._chkFrikort_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort_12.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort_12.TabIndex = 95
        Me._chkFrikort_12.Text = "Frikort"
        Me._chkFrikort_12.UseVisualStyleBackColor = False
        Me._chkFrikort_12.Visible = False
        '
        '_optType_10
        '
        Me._optType_10.BackColor = System.Drawing.Color.Transparent
        Me._optType_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_10.Enabled = False
        Me._optType_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_10, CType(10, Short))
        Me._optType_10.Location = New System.Drawing.Point(5, 78)
        Me._optType_10.Name = "_optType_10"
        Me._optType_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_10.Size = New System.Drawing.Size(158, 17)
        Me._optType_10.TabIndex = 84
        Me._optType_10.TabStop = True
        Me._optType_10.Text = "Periorehab. inkl. implantat"
        Me._optType_10.UseVisualStyleBackColor = False
        '
        '_chkFrikort_9
        '
        Me._chkFrikort_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort_9.DockingControl = Nothing
        Me._chkFrikort_9.Enabled = False
        Me._chkFrikort_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFrikort.SetIndex(Me._chkFrikort_9, CType(9, Short))
        Me._chkFrikort_9.Location = New System.Drawing.Point(150, 63)
        Me._chkFrikort_9.Name = "_chkFrikort_9"
        Me._chkFrikort_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort_9.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort_9.TabIndex = 83
        Me._chkFrikort_9.Text = "Frikort"
        Me._chkFrikort_9.UseVisualStyleBackColor = False
        Me._chkFrikort_9.Visible = False
        '
        'lblDekningsgrad
        '
        Me.lblDekningsgrad.AutoSize = True
        Me.lblDekningsgrad.BorderColor = System.Drawing.Color.Black
        Me.lblDekningsgrad.BorderWidth = 1
        Me.lblDekningsgrad.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDekningsgrad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDekningsgrad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDekningsgrad.Location = New System.Drawing.Point(135, 192)
        Me.lblDekningsgrad.Name = "lblDekningsgrad"
        Me.lblDekningsgrad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDekningsgrad.Size = New System.Drawing.Size(60, 16)
        Me.lblDekningsgrad.TabIndex = 97
        Me.lblDekningsgrad.Text = "Dekning"
        Me.lblDekningsgrad.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDekningsgrad.Visible = False
        '
        'Frame5
        '
        Me.Frame5.Controls.Add(Me.txtRules)
        Me.Frame5.Controls.Add(Me.TDBGrid)
        Me.Frame5.Controls.Add(Me.txtSum2)
        Me.Frame5.Controls.Add(Me.lstDato)
        Me.Frame5.Controls.Add(Me.txtSum3)
        Me.Frame5.Controls.Add(Me.txtSum4)
        Me.Frame5.Controls.Add(Me.lblLinjer)
        Me.Frame5.Controls.Add(Me.lblSum2)
        Me.Frame5.Controls.Add(Me.lblSum3)
        Me.Frame5.Controls.Add(Me.lblSum4)
        Me.Frame5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(3, 358)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(892, 280)
        Me.Frame5.TabIndex = 49
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Regning"
        '
        'txtRules
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtRules, True)
        Me.txtRules.BackColor = System.Drawing.Color.Red
        Me.ErrorProvider.SetFieldType(Me.txtRules, OPUS.UI.General.FieldType.MobileNr)
        Me.txtRules.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRules.Location = New System.Drawing.Point(9, 219)
        Me.ErrorProvider.SetMaxSize(Me.txtRules, 0)
        Me.ErrorProvider.SetMinSize(Me.txtRules, 0)
        Me.txtRules.Multiline = True
        Me.txtRules.Name = "txtRules"
        Me.txtRules.ReadOnly = True
        Me.txtRules.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRules.Size = New System.Drawing.Size(771, 29)
        Me.txtRules.TabIndex = 177
        Me.txtRules.Visible = False
        '
        'TDBGrid
        '
        Me.TDBGrid.CaptionHeight = 19
        Me.TDBGrid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(8, 16)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.RowHeight = 17
        Me.TDBGrid.Size = New System.Drawing.Size(771, 232)
        Me.TDBGrid.TabIndex = 86
        Me.TDBGrid.Text = "TDBGrid"
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'txtSum2
        '
        Me.txtSum2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSum2, True)
        Me.txtSum2.BackColor = System.Drawing.SystemColors.Window
        Me.txtSum2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSum2, OPUS.UI.General.FieldType.MobileNr)
        Me.txtSum2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSum2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSum2.Location = New System.Drawing.Point(406, 254)
        Me.txtSum2.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtSum2, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSum2, 0)
        Me.txtSum2.Name = "txtSum2"
        Me.txtSum2.ReadOnly = True
        Me.txtSum2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSum2.Size = New System.Drawing.Size(52, 23)
        Me.txtSum2.TabIndex = 43
        Me.txtSum2.TabStop = False
        Me.txtSum2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lstDato
        '
        Me.lstDato.FormattingEnabled = True
        Me.lstDato.ItemHeight = 16
        Me.lstDato.Location = New System.Drawing.Point(785, 16)
        Me.lstDato.Name = "lstDato"
        Me.lstDato.Size = New System.Drawing.Size(101, 228)
        Me.lstDato.TabIndex = 73
        Me.lstDato.Visible = False
        '
        'txtSum3
        '
        Me.txtSum3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSum3, True)
        Me.txtSum3.BackColor = System.Drawing.SystemColors.Window
        Me.txtSum3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSum3, OPUS.UI.General.FieldType.MobileNr)
        Me.txtSum3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSum3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSum3.Location = New System.Drawing.Point(548, 254)
        Me.txtSum3.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtSum3, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSum3, 0)
        Me.txtSum3.Name = "txtSum3"
        Me.txtSum3.ReadOnly = True
        Me.txtSum3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSum3.Size = New System.Drawing.Size(52, 23)
        Me.txtSum3.TabIndex = 44
        Me.txtSum3.TabStop = False
        Me.txtSum3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSum4
        '
        Me.txtSum4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSum4, True)
        Me.txtSum4.BackColor = System.Drawing.SystemColors.Window
        Me.txtSum4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSum4, OPUS.UI.General.FieldType.MobileNr)
        Me.txtSum4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSum4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSum4.Location = New System.Drawing.Point(705, 254)
        Me.txtSum4.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtSum4, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSum4, 0)
        Me.txtSum4.Name = "txtSum4"
        Me.txtSum4.ReadOnly = True
        Me.txtSum4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSum4.Size = New System.Drawing.Size(52, 23)
        Me.txtSum4.TabIndex = 45
        Me.txtSum4.TabStop = False
        Me.txtSum4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLinjer
        '
        Me.lblLinjer.AutoSize = True
        Me.lblLinjer.BorderColor = System.Drawing.Color.Black
        Me.lblLinjer.BorderWidth = 1
        Me.lblLinjer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinjer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinjer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLinjer.Location = New System.Drawing.Point(17, 258)
        Me.lblLinjer.Name = "lblLinjer"
        Me.lblLinjer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinjer.Size = New System.Drawing.Size(77, 16)
        Me.lblLinjer.TabIndex = 85
        Me.lblLinjer.Text = "Antall linjer"
        '
        'lblSum2
        '
        Me.lblSum2.BorderColor = System.Drawing.Color.Black
        Me.lblSum2.BorderWidth = 1
        Me.lblSum2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSum2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSum2.Location = New System.Drawing.Point(315, 257)
        Me.lblSum2.Name = "lblSum2"
        Me.lblSum2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSum2.Size = New System.Drawing.Size(90, 14)
        Me.lblSum2.TabIndex = 72
        Me.lblSum2.Text = "Sum refusjon"
        Me.lblSum2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSum3
        '
        Me.lblSum3.BorderColor = System.Drawing.Color.Black
        Me.lblSum3.BorderWidth = 1
        Me.lblSum3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSum3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSum3.Location = New System.Drawing.Point(448, 258)
        Me.lblSum3.Name = "lblSum3"
        Me.lblSum3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSum3.Size = New System.Drawing.Size(99, 14)
        Me.lblSum3.TabIndex = 71
        Me.lblSum3.Text = "Sum egenandel"
        Me.lblSum3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSum4
        '
        Me.lblSum4.BorderColor = System.Drawing.Color.Black
        Me.lblSum4.BorderWidth = 1
        Me.lblSum4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSum4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSum4.Location = New System.Drawing.Point(601, 258)
        Me.lblSum4.Name = "lblSum4"
        Me.lblSum4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSum4.Size = New System.Drawing.Size(102, 14)
        Me.lblSum4.TabIndex = 70
        Me.lblSum4.Text = "Sum dekning"
        Me.lblSum4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frame6
        '
        Me.Frame6.Controls.Add(Me.chkTimeMedEnSekretær)
        Me.Frame6.Controls.Add(Me.chkTimeMedEkstraSekretær)
        Me.Frame6.Controls.Add(Me.Line7)
        Me.Frame6.Controls.Add(Me.Line6)
        Me.Frame6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(325, 136)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(311, 175)
        Me.Frame6.TabIndex = 58
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "Timehonorar"
        '
        'chkTimeMedEnSekretær
        '
        Me.chkTimeMedEnSekretær.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTimeMedEnSekretær.DockingControl = Nothing
        Me.chkTimeMedEnSekretær.Enabled = False
        Me.chkTimeMedEnSekretær.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTimeMedEnSekretær.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTimeMedEnSekretær.Location = New System.Drawing.Point(8, 16)
        Me.chkTimeMedEnSekretær.Name = "chkTimeMedEnSekretær"
        Me.chkTimeMedEnSekretær.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTimeMedEnSekretær.Size = New System.Drawing.Size(153, 17)
        Me.chkTimeMedEnSekretær.TabIndex = 34
        Me.chkTimeMedEnSekretær.Text = "Med tannhelsesekretær"
        Me.chkTimeMedEnSekretær.UseVisualStyleBackColor = False
        '
        'chkTimeMedEkstraSekretær
        '
        Me.chkTimeMedEkstraSekretær.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTimeMedEkstraSekretær.DockingControl = Nothing
        Me.chkTimeMedEkstraSekretær.Enabled = False
        Me.chkTimeMedEkstraSekretær.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTimeMedEkstraSekretær.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTimeMedEkstraSekretær.Location = New System.Drawing.Point(28, 35)
        Me.chkTimeMedEkstraSekretær.Name = "chkTimeMedEkstraSekretær"
        Me.chkTimeMedEkstraSekretær.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTimeMedEkstraSekretær.Size = New System.Drawing.Size(153, 17)
        Me.chkTimeMedEkstraSekretær.TabIndex = 35
        Me.chkTimeMedEkstraSekretær.Text = "Ekstra tannhelsesekretær"
        Me.chkTimeMedEkstraSekretær.UseVisualStyleBackColor = False
        '
        'Line7
        '
        Me.Line7.BorderColor = System.Drawing.Color.Black
        Me.Line7.BorderWidth = 1
        Me.Line7.Location = New System.Drawing.Point(15, 44)
        Me.Line7.Name = "Line7"
        Me.Line7.Size = New System.Drawing.Size(8, 1)
        Me.Line7.TabIndex = 36
        '
        'Line6
        '
        Me.Line6.BorderColor = System.Drawing.Color.Black
        Me.Line6.BorderWidth = 1
        Me.Line6.Location = New System.Drawing.Point(15, 36)
        Me.Line6.Name = "Line6"
        Me.Line6.Size = New System.Drawing.Size(1, 8)
        Me.Line6.TabIndex = 37
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cboBehForm)
        Me.Frame2.Controls.Add(Me.txtSykdomslistepunkt)
        Me.Frame2.Controls.Add(Me.lblSykdomslistepunkt)
        Me.Frame2.Controls.Add(Me.lblBehForm)
        Me.Frame2.Controls.Add(Me.chkSluttOppgjor)
        Me.Frame2.Controls.Add(Me.txtBeløpTidligereFakturert)
        Me.Frame2.Controls.Add(Me.chkDeloppgjør)
        Me.Frame2.Controls.Add(Me.txtDeloppgjørNummer)
        Me.Frame2.Controls.Add(Me.cboDatoForrigeDeloppgjør)
        Me.Frame2.Controls.Add(Me.Line9)
        Me.Frame2.Controls.Add(Me.Line8)
        Me.Frame2.Controls.Add(Me.Line2)
        Me.Frame2.Controls.Add(Me.Line1)
        Me.Frame2.Controls.Add(Me.lblOppgjørNr)
        Me.Frame2.Controls.Add(Me.lblFakturaForrigeDeloppgjør)
        Me.Frame2.Controls.Add(Me.lblTidligereFakturert)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(642, 137)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(253, 174)
        Me.Frame2.TabIndex = 54
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Oppgjør"
        '
        'cboBehForm
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboBehForm, True)
        Me.cboBehForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBehForm.DropDownWidth = 400
        Me.ErrorProvider.SetFieldType(Me.cboBehForm, OPUS.UI.General.FieldType.MobileNr)
        Me.cboBehForm.FormattingEnabled = True
        Me.cboBehForm.IntegralHeight = False
        Me.cboBehForm.Location = New System.Drawing.Point(8, 99)
        Me.ErrorProvider.SetMaxSize(Me.cboBehForm, 0)
        Me.ErrorProvider.SetMinSize(Me.cboBehForm, 0)
        Me.cboBehForm.Name = "cboBehForm"
        Me.cboBehForm.Size = New System.Drawing.Size(234, 24)
        Me.cboBehForm.TabIndex = 65
        Me.cboBehForm.Visible = False
        '
        'txtSykdomslistepunkt
        '
        Me.txtSykdomslistepunkt.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSykdomslistepunkt, True)
        Me.txtSykdomslistepunkt.BackColor = System.Drawing.SystemColors.Window
        Me.txtSykdomslistepunkt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSykdomslistepunkt, OPUS.UI.General.FieldType.MobileNr)
        Me.txtSykdomslistepunkt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSykdomslistepunkt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSykdomslistepunkt.Location = New System.Drawing.Point(11, 147)
        Me.txtSykdomslistepunkt.MaxLength = 5
        Me.ErrorProvider.SetMaxSize(Me.txtSykdomslistepunkt, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSykdomslistepunkt, 0)
        Me.txtSykdomslistepunkt.Name = "txtSykdomslistepunkt"
        Me.txtSykdomslistepunkt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSykdomslistepunkt.Size = New System.Drawing.Size(53, 23)
        Me.txtSykdomslistepunkt.TabIndex = 96
        Me.txtSykdomslistepunkt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSykdomslistepunkt.Visible = False
        '
        'lblSykdomslistepunkt
        '
        Me.lblSykdomslistepunkt.AutoSize = True
        Me.lblSykdomslistepunkt.BorderColor = System.Drawing.Color.Black
        Me.lblSykdomslistepunkt.BorderWidth = 1
        Me.lblSykdomslistepunkt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSykdomslistepunkt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSykdomslistepunkt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSykdomslistepunkt.Location = New System.Drawing.Point(8, 130)
        Me.lblSykdomslistepunkt.Name = "lblSykdomslistepunkt"
        Me.lblSykdomslistepunkt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSykdomslistepunkt.Size = New System.Drawing.Size(143, 16)
        Me.lblSykdomslistepunkt.TabIndex = 66
        Me.lblSykdomslistepunkt.Text = "Punkt i sykdomslisten"
        Me.lblSykdomslistepunkt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblSykdomslistepunkt.Visible = False
        '
        'lblBehForm
        '
        Me.lblBehForm.AutoSize = True
        Me.lblBehForm.BorderColor = System.Drawing.Color.Black
        Me.lblBehForm.BorderWidth = 1
        Me.lblBehForm.Cursor = System.Windows.Forms.Cursors.Default

    End Sub


End Class
