Option Strict Off
Option Explicit On

Partial Class frmDKDiagnostic
    Inherits OPUS.UI.General.frmBase

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Me._lblTooth_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_24, CType(24, Short))
        Me._lblTooth_24.Location = New System.Drawing.Point(564, 264)
        Me._lblTooth_24.Name = "_lblTooth_24"
        Me._lblTooth_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_24.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_24.TabIndex = 213
        Me._lblTooth_24.Text = "8"
        Me._lblTooth_24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_23, CType(23, Short))
        Me._lblTooth_23.Location = New System.Drawing.Point(0, 376)
        Me._lblTooth_23.Name = "_lblTooth_23"
        Me._lblTooth_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_23.Size = New System.Drawing.Size(17, 19)
        Me._lblTooth_23.TabIndex = 211
        Me._lblTooth_23.Text = "1"
        Me._lblTooth_23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_22, CType(22, Short))
        Me._lblTooth_22.Location = New System.Drawing.Point(0, 360)
        Me._lblTooth_22.Name = "_lblTooth_22"
        Me._lblTooth_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_22.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_22.TabIndex = 210
        Me._lblTooth_22.Text = "2"
        Me._lblTooth_22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_21, CType(21, Short))
        Me._lblTooth_21.Location = New System.Drawing.Point(0, 344)
        Me._lblTooth_21.Name = "_lblTooth_21"
        Me._lblTooth_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_21.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_21.TabIndex = 209
        Me._lblTooth_21.Text = "3"
        Me._lblTooth_21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_20, CType(20, Short))
        Me._lblTooth_20.Location = New System.Drawing.Point(0, 328)
        Me._lblTooth_20.Name = "_lblTooth_20"
        Me._lblTooth_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_20.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_20.TabIndex = 208
        Me._lblTooth_20.Text = "4"
        Me._lblTooth_20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_19, CType(19, Short))
        Me._lblTooth_19.Location = New System.Drawing.Point(0, 312)
        Me._lblTooth_19.Name = "_lblTooth_19"
        Me._lblTooth_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_19.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_19.TabIndex = 207
        Me._lblTooth_19.Text = "5"
        Me._lblTooth_19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_18, CType(18, Short))
        Me._lblTooth_18.Location = New System.Drawing.Point(0, 296)
        Me._lblTooth_18.Name = "_lblTooth_18"
        Me._lblTooth_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_18.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_18.TabIndex = 206
        Me._lblTooth_18.Text = "6"
        Me._lblTooth_18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_17, CType(17, Short))
        Me._lblTooth_17.Location = New System.Drawing.Point(0, 280)
        Me._lblTooth_17.Name = "_lblTooth_17"
        Me._lblTooth_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_17.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_17.TabIndex = 205
        Me._lblTooth_17.Text = "7"
        Me._lblTooth_17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_16, CType(16, Short))
        Me._lblTooth_16.Location = New System.Drawing.Point(0, 264)
        Me._lblTooth_16.Name = "_lblTooth_16"
        Me._lblTooth_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_16.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_16.TabIndex = 212
        Me._lblTooth_16.Text = "8"
        Me._lblTooth_16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_15, CType(15, Short))
        Me._lblTooth_15.Location = New System.Drawing.Point(564, 120)
        Me._lblTooth_15.Name = "_lblTooth_15"
        Me._lblTooth_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_15.Size = New System.Drawing.Size(17, 19)
        Me._lblTooth_15.TabIndex = 204
        Me._lblTooth_15.Text = "8"
        Me._lblTooth_15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_14, CType(14, Short))
        Me._lblTooth_14.Location = New System.Drawing.Point(564, 104)
        Me._lblTooth_14.Name = "_lblTooth_14"
        Me._lblTooth_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_14.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_14.TabIndex = 203
        Me._lblTooth_14.Text = "7"
        Me._lblTooth_14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_13, CType(13, Short))
        Me._lblTooth_13.Location = New System.Drawing.Point(564, 88)
        Me._lblTooth_13.Name = "_lblTooth_13"
        Me._lblTooth_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_13.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_13.TabIndex = 202
        Me._lblTooth_13.Text = "6"
        Me._lblTooth_13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_12, CType(12, Short))
        Me._lblTooth_12.Location = New System.Drawing.Point(564, 72)
        Me._lblTooth_12.Name = "_lblTooth_12"
        Me._lblTooth_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_12.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_12.TabIndex = 201
        Me._lblTooth_12.Text = "5"
        Me._lblTooth_12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_11, CType(11, Short))
        Me._lblTooth_11.Location = New System.Drawing.Point(564, 56)
        Me._lblTooth_11.Name = "_lblTooth_11"
        Me._lblTooth_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_11.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_11.TabIndex = 200
        Me._lblTooth_11.Text = "4"
        Me._lblTooth_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_10, CType(10, Short))
        Me._lblTooth_10.Location = New System.Drawing.Point(564, 40)
        Me._lblTooth_10.Name = "_lblTooth_10"
        Me._lblTooth_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_10.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_10.TabIndex = 199
        Me._lblTooth_10.Text = "3"
        Me._lblTooth_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_9, CType(9, Short))
        Me._lblTooth_9.Location = New System.Drawing.Point(564, 24)
        Me._lblTooth_9.Name = "_lblTooth_9"
        Me._lblTooth_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_9.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_9.TabIndex = 198
        Me._lblTooth_9.Text = "2"
        Me._lblTooth_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_8, CType(8, Short))
        Me._lblTooth_8.Location = New System.Drawing.Point(564, 8)
        Me._lblTooth_8.Name = "_lblTooth_8"
        Me._lblTooth_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_8.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_8.TabIndex = 197
        Me._lblTooth_8.Text = "1"
        Me._lblTooth_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_7, CType(7, Short))
        Me._lblTooth_7.Location = New System.Drawing.Point(0, 120)
        Me._lblTooth_7.Name = "_lblTooth_7"
        Me._lblTooth_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_7.Size = New System.Drawing.Size(17, 19)
        Me._lblTooth_7.TabIndex = 196
        Me._lblTooth_7.Text = "8"
        Me._lblTooth_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_6, CType(6, Short))
        Me._lblTooth_6.Location = New System.Drawing.Point(0, 104)
        Me._lblTooth_6.Name = "_lblTooth_6"
        Me._lblTooth_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_6.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_6.TabIndex = 195
        Me._lblTooth_6.Text = "7"
        Me._lblTooth_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_5, CType(5, Short))
        Me._lblTooth_5.Location = New System.Drawing.Point(0, 88)
        Me._lblTooth_5.Name = "_lblTooth_5"
        Me._lblTooth_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_5.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_5.TabIndex = 194
        Me._lblTooth_5.Text = "6"
        Me._lblTooth_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_4, CType(4, Short))
        Me._lblTooth_4.Location = New System.Drawing.Point(0, 72)
        Me._lblTooth_4.Name = "_lblTooth_4"
        Me._lblTooth_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_4.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_4.TabIndex = 193
        Me._lblTooth_4.Text = "5"
        Me._lblTooth_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_3, CType(3, Short))
        Me._lblTooth_3.Location = New System.Drawing.Point(0, 56)
        Me._lblTooth_3.Name = "_lblTooth_3"
        Me._lblTooth_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_3.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_3.TabIndex = 192
        Me._lblTooth_3.Text = "4"
        Me._lblTooth_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_2, CType(2, Short))
        Me._lblTooth_2.Location = New System.Drawing.Point(0, 40)
        Me._lblTooth_2.Name = "_lblTooth_2"
        Me._lblTooth_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_2.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_2.TabIndex = 191
        Me._lblTooth_2.Text = "3"
        Me._lblTooth_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_1, CType(1, Short))
        Me._lblTooth_1.Location = New System.Drawing.Point(0, 24)
        Me._lblTooth_1.Name = "_lblTooth_1"
        Me._lblTooth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_1.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_1.TabIndex = 190
        Me._lblTooth_1.Text = "2"
        Me._lblTooth_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblTooth_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTooth_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTooth_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTooth_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.SetIndex(Me._lblTooth_0, CType(0, Short))
        Me._lblTooth_0.Location = New System.Drawing.Point(0, 8)
        Me._lblTooth_0.Name = "_lblTooth_0"
        Me._lblTooth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTooth_0.Size = New System.Drawing.Size(17, 17)
        Me._lblTooth_0.TabIndex = 157
        Me._lblTooth_0.Text = "1"
        Me._lblTooth_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._cmdSave_0.BackColor = System.Drawing.Color.Transparent
        Me._cmdSave_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSave_0.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me._cmdSave_0, OPUS.Main.Entity.None)
        Me._cmdSave_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSave_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.SetIndex(Me._cmdSave_0, CType(0, Short))
        Me._cmdSave_0.Location = New System.Drawing.Point(424, 447)
        Me._cmdSave_0.Name = "_cmdSave_0"
        Me.PermissionProvider.SetPermission(Me._cmdSave_0, OPUS.Main.Permission.None)
        Me._cmdSave_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSave_0.Size = New System.Drawing.Size(113, 23)
        Me._cmdSave_0.TabIndex = 122
        Me._cmdSave_0.Text = "&Gem og skriv ud"
        Me._cmdSave_0.UseVisualStyleBackColor = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(633, 476)
        Me.Controls.Add(Me.chkPrint)
        Me.Controls.Add(Me._cmdSave_1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me._cmdSave_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDKDiagnostic"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DIAGNOSTIK OG FOREBYGGENDE GRUNDYDELSE"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        _SSTab1_TabPage0.ResumeLayout(False)
        Me.fraAnamese.ResumeLayout(False)
        _SSTab1_TabPage1.ResumeLayout(False)
        Me.fraObjOdont1.ResumeLayout(False)
        _SSTab1_TabPage2.ResumeLayout(False)
        Me.fraObjOdont2.ResumeLayout(False)
        _SSTab1_TabPage3.ResumeLayout(False)
        Me.fraToothStatus.ResumeLayout(False)
        Me.picTeethControl.ResumeLayout(False)
        Me.picTeethControl.PerformLayout()
        Me.picLowerJaw.ResumeLayout(False)
        Me.picLowerJaw.PerformLayout()
        CType(Me._ToothP_48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_35, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picUpperJaw.ResumeLayout(False)
        Me.picUpperJaw.PerformLayout()
        CType(Me._ToothP_18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToothP_24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TnL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToothP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAttitude, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBidForhold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCommunic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGenCond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHygiene, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkKaries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMedUse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMuscle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOdont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkParod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPatolog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkProtes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTreat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTreatLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTooth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProtes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub

End Class
