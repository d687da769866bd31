Partial Class frm_Tekniker
    Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Tekniker))
        Me._Impl_25.TabIndex = 116
        Me._Impl_25.TabStop = False
        Me._Impl_26.BackColor = System.Drawing.Color.Transparent
        Me._Impl_26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_26.Image = CType(resources.GetObject("_Impl_26.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_26, CType(26, Short))
        Me._Impl_26.Location = New System.Drawing.Point(424, 280)
        Me._Impl_26.Name = "_Impl_26"
        Me._Impl_26.Size = New System.Drawing.Size(32, 32)
        Me._Impl_26.TabIndex = 117
        Me._Impl_26.TabStop = False
        Me._Impl_27.BackColor = System.Drawing.Color.Transparent
        Me._Impl_27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_27.Image = CType(resources.GetObject("_Impl_27.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_27, CType(27, Short))
        Me._Impl_27.Location = New System.Drawing.Point(456, 280)
        Me._Impl_27.Name = "_Impl_27"
        Me._Impl_27.Size = New System.Drawing.Size(32, 32)
        Me._Impl_27.TabIndex = 118
        Me._Impl_27.TabStop = False
        Me._Impl_28.BackColor = System.Drawing.Color.Transparent
        Me._Impl_28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_28.Image = CType(resources.GetObject("_Impl_28.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_28, CType(28, Short))
        Me._Impl_28.Location = New System.Drawing.Point(488, 280)
        Me._Impl_28.Name = "_Impl_28"
        Me._Impl_28.Size = New System.Drawing.Size(32, 32)
        Me._Impl_28.TabIndex = 119
        Me._Impl_28.TabStop = False
        Me._Impl_18.BackColor = System.Drawing.Color.Transparent
        Me._Impl_18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_18.Image = CType(resources.GetObject("_Impl_18.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_18, CType(18, Short))
        Me._Impl_18.Location = New System.Drawing.Point(0, 280)
        Me._Impl_18.Name = "_Impl_18"
        Me._Impl_18.Size = New System.Drawing.Size(32, 32)
        Me._Impl_18.TabIndex = 120
        Me._Impl_18.TabStop = False
        Me._Impl_17.BackColor = System.Drawing.Color.Transparent
        Me._Impl_17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_17.Image = CType(resources.GetObject("_Impl_17.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_17, CType(17, Short))
        Me._Impl_17.Location = New System.Drawing.Point(32, 280)
        Me._Impl_17.Name = "_Impl_17"
        Me._Impl_17.Size = New System.Drawing.Size(32, 32)
        Me._Impl_17.TabIndex = 121
        Me._Impl_17.TabStop = False
        Me._Impl_16.BackColor = System.Drawing.Color.Transparent
        Me._Impl_16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_16.Image = CType(resources.GetObject("_Impl_16.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_16, CType(16, Short))
        Me._Impl_16.Location = New System.Drawing.Point(64, 280)
        Me._Impl_16.Name = "_Impl_16"
        Me._Impl_16.Size = New System.Drawing.Size(32, 32)
        Me._Impl_16.TabIndex = 122
        Me._Impl_16.TabStop = False
        Me._Impl_15.BackColor = System.Drawing.Color.Transparent
        Me._Impl_15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_15.Image = CType(resources.GetObject("_Impl_15.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_15, CType(15, Short))
        Me._Impl_15.Location = New System.Drawing.Point(96, 280)
        Me._Impl_15.Name = "_Impl_15"
        Me._Impl_15.Size = New System.Drawing.Size(32, 32)
        Me._Impl_15.TabIndex = 123
        Me._Impl_15.TabStop = False
        Me._Impl_14.BackColor = System.Drawing.Color.Transparent
        Me._Impl_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_14.Image = CType(resources.GetObject("_Impl_14.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_14, CType(14, Short))
        Me._Impl_14.Location = New System.Drawing.Point(128, 280)
        Me._Impl_14.Name = "_Impl_14"
        Me._Impl_14.Size = New System.Drawing.Size(32, 32)
        Me._Impl_14.TabIndex = 124
        Me._Impl_14.TabStop = False
        Me._Impl_13.BackColor = System.Drawing.Color.Transparent
        Me._Impl_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_13.Image = CType(resources.GetObject("_Impl_13.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_13, CType(13, Short))
        Me._Impl_13.Location = New System.Drawing.Point(160, 280)
        Me._Impl_13.Name = "_Impl_13"
        Me._Impl_13.Size = New System.Drawing.Size(32, 32)
        Me._Impl_13.TabIndex = 125
        Me._Impl_13.TabStop = False
        Me._Impl_12.BackColor = System.Drawing.Color.Transparent
        Me._Impl_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_12.Image = CType(resources.GetObject("_Impl_12.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_12, CType(12, Short))
        Me._Impl_12.Location = New System.Drawing.Point(192, 280)
        Me._Impl_12.Name = "_Impl_12"
        Me._Impl_12.Size = New System.Drawing.Size(32, 32)
        Me._Impl_12.TabIndex = 126
        Me._Impl_12.TabStop = False
        Me._Impl_11.BackColor = System.Drawing.Color.Transparent
        Me._Impl_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Impl_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Impl_11.Image = CType(resources.GetObject("_Impl_11.Image"), System.Drawing.Image)
        Me.Impl.SetIndex(Me._Impl_11, CType(11, Short))
        Me._Impl_11.Location = New System.Drawing.Point(224, 280)
        Me._Impl_11.Name = "_Impl_11"
        Me._Impl_11.Size = New System.Drawing.Size(32, 32)
        Me._Impl_11.TabIndex = 127
        Me._Impl_11.TabStop = False
        Me.cmdFinn.BackColor = System.Drawing.Color.Transparent
        Me.cmdFinn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFinn.DockingControl = Nothing
        Me.cmdFinn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFinn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFinn.Location = New System.Drawing.Point(528, 443)
        Me.cmdFinn.Name = "cmdFinn"
        Me.cmdFinn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFinn.Size = New System.Drawing.Size(24, 22)
        Me.cmdFinn.TabIndex = 31
        Me.cmdFinn.Text = "..."
        Me.cmdFinn.UseVisualStyleBackColor = False
        Me.txtTil.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtTil, True)
        Me.txtTil.BackColor = System.Drawing.SystemColors.Window
        Me.txtTil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtTil, OPUS.UI.General.FieldType.FTcur)
        Me.txtTil.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTil.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTil.Location = New System.Drawing.Point(80, 444)
        Me.txtTil.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtTil, 0)
        Me.ErrorProvider.SetMinSize(Me.txtTil, 0)
        Me.txtTil.Name = "txtTil"
        Me.txtTil.ReadOnly = True
        Me.txtTil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTil.Size = New System.Drawing.Size(449, 20)
        Me.txtTil.TabIndex = 31
        Me.cmdEksport.BackColor = System.Drawing.Color.Transparent
        Me.cmdEksport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEksport.DockingControl = Nothing
        Me.cmdEksport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEksport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEksport.Location = New System.Drawing.Point(89, 475)
        Me.cmdEksport.Name = "cmdEksport"
        Me.cmdEksport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEksport.Size = New System.Drawing.Size(75, 32)
        Me.cmdEksport.TabIndex = 58
        Me.cmdEksport.Text = "Eksporter"
        Me.cmdEksport.UseVisualStyleBackColor = False
        Me.cmdNew.BackColor = System.Drawing.Color.Transparent
        Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNew.DockingControl = Nothing
        Me.cmdNew.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNew.Image = My.Resources.Resources._New
        Me.cmdNew.Location = New System.Drawing.Point(516, 475)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNew.Size = New System.Drawing.Size(75, 32)
        Me.cmdNew.TabIndex = 62
        Me.cmdNew.UseVisualStyleBackColor = False
        Me.cmdNew.Visible = False
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        Me.cmdSend.BackColor = System.Drawing.Color.Transparent
        Me.cmdSend.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSend.DockingControl = Nothing
        Me.cmdSend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSend.Location = New System.Drawing.Point(170, 475)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSend.Size = New System.Drawing.Size(75, 32)
        Me.cmdSend.TabIndex = 59
        Me.cmdSend.Text = "Sen&d"
        Me.cmdSend.UseVisualStyleBackColor = False
        Me.cmdSend.Visible = False
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = My.Resources.Resources.Print
        Me.cmdPrint.Location = New System.Drawing.Point(8, 475)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(32, 32)
        Me.cmdPrint.TabIndex = 57
        Me.cmdPrint.UseVisualStyleBackColor = False
        Me.cmdSave.BackColor = System.Drawing.Color.Transparent
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.DockingControl = Nothing
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Image = My.Resources.Resources.Save
        Me.cmdSave.Location = New System.Drawing.Point(597, 475)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(32, 32)
        Me.cmdSave.TabIndex = 63
        Me.cmdSave.UseVisualStyleBackColor = False
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(672, 475)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 32)
        Me.cmdClose.TabIndex = 64
        Me.cmdClose.Text = "&Avbryt"
        Me.cmdClose.UseVisualStyleBackColor = False
        Me.frmImplantat.Controls.Add(Me.chkIKonus)
        Me.frmImplantat.Controls.Add(Me.chkISement)
        Me.frmImplantat.Controls.Add(Me.chkIAvtagbar)
        Me.frmImplantat.Controls.Add(Me.chkIBro)
        Me.frmImplantat.Controls.Add(Me.chkISingle)
        Me.frmImplantat.Controls.Add(Me.chkIGull)
        Me.frmImplantat.Controls.Add(Me.chkITitan)
        Me.frmImplantat.Controls.Add(Me.chkITemp)
        Me.frmImplantat.Controls.Add(Me.chkIEnTanns)
        Me.frmImplantat.Controls.Add(Me.chkIAcryl)
        Me.frmImplantat.Controls.Add(Me.chkIPors)
        Me.frmImplantat.Controls.Add(Me.chkIDist)
        Me.frmImplantat.Controls.Add(Me.chkIFix)
        Me.frmImplantat.Controls.Add(Me.chkIImpl)
        Me.frmImplantat.Controls.Add(Me.chkIStent)
        Me.frmImplantat.Controls.Add(Me.chkIMod)
        Me.frmImplantat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmImplantat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmImplantat.Location = New System.Drawing.Point(568, 32)
        Me.frmImplantat.Name = "frmImplantat"
        Me.frmImplantat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmImplantat.Size = New System.Drawing.Size(185, 305)
        Me.frmImplantat.TabIndex = 117
        Me.frmImplantat.TabStop = False
        Me.chkIKonus.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIKonus.DockingControl = Nothing
        Me.chkIKonus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIKonus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIKonus.Location = New System.Drawing.Point(8, 256)
        Me.chkIKonus.Name = "chkIKonus"
        Me.chkIKonus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIKonus.Size = New System.Drawing.Size(169, 17)
        Me.chkIKonus.TabIndex = 47
        Me.chkIKonus.Text = "Konus"
        Me.chkIKonus.UseVisualStyleBackColor = False
        Me.chkISement.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkISement.DockingControl = Nothing
        Me.chkISement.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkISement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkISement.Location = New System.Drawing.Point(8, 240)
        Me.chkISement.Name = "chkISement"
        Me.chkISement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkISement.Size = New System.Drawing.Size(169, 17)
        Me.chkISement.TabIndex = 46
        Me.chkISement.Text = "Sement bar"
        Me.chkISement.UseVisualStyleBackColor = False
        Me.chkIAvtagbar.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIAvtagbar.DockingControl = Nothing
        Me.chkIAvtagbar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIAvtagbar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIAvtagbar.Location = New System.Drawing.Point(8, 224)
        Me.chkIAvtagbar.Name = "chkIAvtagbar"
        Me.chkIAvtagbar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIAvtagbar.Size = New System.Drawing.Size(169, 17)
        Me.chkIAvtagbar.TabIndex = 45
        Me.chkIAvtagbar.Text = "Avtagbar"
        Me.chkIAvtagbar.UseVisualStyleBackColor = False
        Me.chkIBro.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIBro.DockingControl = Nothing
        Me.chkIBro.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIBro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIBro.Location = New System.Drawing.Point(8, 208)
        Me.chkIBro.Name = "chkIBro"
        Me.chkIBro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIBro.Size = New System.Drawing.Size(169, 17)
        Me.chkIBro.TabIndex = 44
        Me.chkIBro.Text = "Bro"
        Me.chkIBro.UseVisualStyleBackColor = False
        Me.chkISingle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkISingle.DockingControl = Nothing
        Me.chkISingle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkISingle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkISingle.Location = New System.Drawing.Point(8, 192)
        Me.chkISingle.Name = "chkISingle"
        Me.chkISingle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkISingle.Size = New System.Drawing.Size(169, 17)
        Me.chkISingle.TabIndex = 43
        Me.chkISingle.Text = "Single"
        Me.chkISingle.UseVisualStyleBackColor = False
        Me.chkIGull.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIGull.DockingControl = Nothing
        Me.chkIGull.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIGull.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIGull.Location = New System.Drawing.Point(8, 176)
        Me.chkIGull.Name = "chkIGull"
        Me.chkIGull.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIGull.Size = New System.Drawing.Size(169, 17)
        Me.chkIGull.TabIndex = 42
        Me.chkIGull.Text = "Gull"
        Me.chkIGull.UseVisualStyleBackColor = False
        Me.chkITitan.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkITitan.DockingControl = Nothing
        Me.chkITitan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkITitan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkITitan.Location = New System.Drawing.Point(8, 160)
        Me.chkITitan.Name = "chkITitan"
        Me.chkITitan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkITitan.Size = New System.Drawing.Size(169, 17)
        Me.chkITitan.TabIndex = 41
        Me.chkITitan.Text = "Titan"
        Me.chkITitan.UseVisualStyleBackColor = False
        Me.chkITemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkITemp.DockingControl = Nothing
        Me.chkITemp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkITemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkITemp.Location = New System.Drawing.Point(8, 144)
        Me.chkITemp.Name = "chkITemp"
        Me.chkITemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkITemp.Size = New System.Drawing.Size(169, 17)
        Me.chkITemp.TabIndex = 40
        Me.chkITemp.Text = "Temp"
        Me.chkITemp.UseVisualStyleBackColor = False
        Me.chkIEnTanns.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIEnTanns.DockingControl = Nothing
        Me.chkIEnTanns.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIEnTanns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIEnTanns.Location = New System.Drawing.Point(8, 128)
        Me.chkIEnTanns.Name = "chkIEnTanns"
        Me.chkIEnTanns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIEnTanns.Size = New System.Drawing.Size(169, 17)
        Me.chkIEnTanns.TabIndex = 39
        Me.chkIEnTanns.Text = "En tanns"
        Me.chkIEnTanns.UseVisualStyleBackColor = False
        Me.chkIAcryl.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIAcryl.DockingControl = Nothing
        Me.chkIAcryl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIAcryl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIAcryl.Location = New System.Drawing.Point(8, 112)
        Me.chkIAcryl.Name = "chkIAcryl"
        Me.chkIAcryl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIAcryl.Size = New System.Drawing.Size(169, 17)
        Me.chkIAcryl.TabIndex = 38
        Me.chkIAcryl.Text = "Acryl"
        Me.chkIAcryl.UseVisualStyleBackColor = False
        Me.chkIPors.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIPors.DockingControl = Nothing
        Me.chkIPors.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIPors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIPors.Location = New System.Drawing.Point(8, 96)
        Me.chkIPors.Name = "chkIPors"
        Me.chkIPors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIPors.Size = New System.Drawing.Size(169, 17)
        Me.chkIPors.TabIndex = 37
        Me.chkIPors.Text = "Pors."
        Me.chkIPors.UseVisualStyleBackColor = False
        Me.chkIDist.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIDist.DockingControl = Nothing
        Me.chkIDist.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIDist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIDist.Location = New System.Drawing.Point(8, 80)
        Me.chkIDist.Name = "chkIDist"
        Me.chkIDist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIDist.Size = New System.Drawing.Size(169, 17)
        Me.chkIDist.TabIndex = 36
        Me.chkIDist.Text = "Dist. nivå"
        Me.chkIDist.UseVisualStyleBackColor = False
        Me.chkIFix.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIFix.DockingControl = Nothing
        Me.chkIFix.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIFix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIFix.Location = New System.Drawing.Point(8, 64)
        Me.chkIFix.Name = "chkIFix"
        Me.chkIFix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIFix.Size = New System.Drawing.Size(169, 17)
        Me.chkIFix.TabIndex = 35
        Me.chkIFix.Text = "Fix. nivå"
        Me.chkIFix.UseVisualStyleBackColor = False
        Me.chkIImpl.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIImpl.DockingControl = Nothing
        Me.chkIImpl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIImpl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIImpl.Location = New System.Drawing.Point(8, 48)
        Me.chkIImpl.Name = "chkIImpl"
        Me.chkIImpl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIImpl.Size = New System.Drawing.Size(169, 17)
        Me.chkIImpl.TabIndex = 34
        Me.chkIImpl.Text = "Impl."
        Me.chkIImpl.UseVisualStyleBackColor = False
        Me.chkIStent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIStent.DockingControl = Nothing
        Me.chkIStent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIStent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIStent.Location = New System.Drawing.Point(8, 32)
        Me.chkIStent.Name = "chkIStent"
        Me.chkIStent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIStent.Size = New System.Drawing.Size(169, 17)
        Me.chkIStent.TabIndex = 33
        Me.chkIStent.Text = "Stent"
        Me.chkIStent.UseVisualStyleBackColor = False
        Me.chkIMod.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIMod.DockingControl = Nothing
        Me.chkIMod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIMod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIMod.Location = New System.Drawing.Point(8, 16)
        Me.chkIMod.Name = "chkIMod"
        Me.chkIMod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIMod.Size = New System.Drawing.Size(169, 17)
        Me.chkIMod.TabIndex = 32
        Me.chkIMod.Text = "Mod"
        Me.chkIMod.UseVisualStyleBackColor = False
        Me.frmPGCe.Controls.Add(Me.txtMetallkantB)
        Me.frmPGCe.Controls.Add(Me.txtMetallkantL)
        Me.frmPGCe.Controls.Add(Me.chkOcclusaltFarge)
        Me.frmPGCe.Controls.Add(Me.chkOcclusaltKjerne)
        Me.frmPGCe.Controls.Add(Me.chkSkulderporselen)
        Me.frmPGCe.Controls.Add(Me.chkPorselenNed)
        Me.frmPGCe.Controls.Add(Me.chkMetallkantL)
        Me.frmPGCe.Controls.Add(Me.chkMetallkantB)
        Me.frmPGCe.Controls.Add(Me.Label18)
        Me.frmPGCe.Controls.Add(Me.Label19)
        Me.frmPGCe.Controls.Add(Me.chkPorselenB)
        Me.frmPGCe.Controls.Add(Me.chkAndre)
        Me.frmPGCe.Controls.Add(Me.chkFasetter)
        Me.frmPGCe.Controls.Add(Me.chkProcera)
        Me.frmPGCe.Controls.Add(Me.chkInnlegg)
        Me.frmPGCe.Controls.Add(Me.chkHelceram)
        Me.frmPGCe.Controls.Add(Me.chkMorrison)
        Me.frmPGCe.Controls.Add(Me.chkBro)
        Me.frmPGCe.Controls.Add(Me.chkPGKrone)
        Me.frmPGCe.Controls.Add(Me.chkZirkoniumKrone)
        Me.frmPGCe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmPGCe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmPGCe.Location = New System.Drawing.Point(568, 32)
        Me.frmPGCe.Name = "frmPGCe"
        Me.frmPGCe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmPGCe.Size = New System.Drawing.Size(185, 315)
        Me.frmPGCe.TabIndex = 37
        Me.frmPGCe.TabStop = False
        Me.txtMetallkantB.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtMetallkantB, True)
        Me.txtMetallkantB.BackColor = System.Drawing.SystemColors.Window
        Me.txtMetallkantB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtMetallkantB, OPUS.UI.General.FieldType.FTcur)
        Me.txtMetallkantB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMetallkantB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMetallkantB.Location = New System.Drawing.Point(80, 192)
        Me.txtMetallkantB.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtMetallkantB, 0)
        Me.ErrorProvider.SetMinSize(Me.txtMetallkantB, 0)
        Me.txtMetallkantB.Name = "txtMetallkantB"
        Me.txtMetallkantB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMetallkantB.Size = New System.Drawing.Size(33, 20)
        Me.txtMetallkantB.TabIndex = 48
        Me.txtMetallkantL.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtMetallkantL, True)
        Me.txtMetallkantL.BackColor = System.Drawing.SystemColors.Window
        Me.txtMetallkantL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtMetallkantL, OPUS.UI.General.FieldType.FTcur)
        Me.txtMetallkantL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMetallkantL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMetallkantL.Location = New System.Drawing.Point(80, 216)
        Me.txtMetallkantL.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtMetallkantL, 0)
        Me.ErrorProvider.SetMinSize(Me.txtMetallkantL, 0)
        Me.txtMetallkantL.Name = "txtMetallkantL"
        Me.txtMetallkantL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMetallkantL.Size = New System.Drawing.Size(33, 20)
        Me.txtMetallkantL.TabIndex = 51
        Me.chkOcclusaltFarge.DockingControl = Nothing
        Me.chkOcclusaltFarge.Location = New System.Drawing.Point(8, 296)
        Me.chkOcclusaltFarge.Name = "chkOcclusaltFarge"
        Me.chkOcclusaltFarge.Size = New System.Drawing.Size(169, 17)
        Me.chkOcclusaltFarge.TabIndex = 56
        Me.chkOcclusaltKjerne.DockingControl = Nothing
        Me.chkOcclusaltKjerne.Location = New System.Drawing.Point(8, 264)
        Me.chkOcclusaltKjerne.Name = "chkOcclusaltKjerne"
        Me.chkOcclusaltKjerne.Size = New System.Drawing.Size(169, 33)
        Me.chkOcclusaltKjerne.TabIndex = 55
        Me.chkSkulderporselen.DockingControl = Nothing
        Me.chkSkulderporselen.Location = New System.Drawing.Point(8, 248)
        Me.chkSkulderporselen.Name = "chkSkulderporselen"
        Me.chkSkulderporselen.Size = New System.Drawing.Size(169, 17)
        Me.chkSkulderporselen.TabIndex = 54
        Me.chkPorselenNed.DockingControl = Nothing
        Me.chkPorselenNed.Location = New System.Drawing.Point(8, 232)
        Me.chkPorselenNed.Name = "chkPorselenNed"
        Me.chkPorselenNed.Size = New System.Drawing.Size(169, 17)
        Me.chkPorselenNed.TabIndex = 53
        Me.chkMetallkantL.DockingControl = Nothing
        Me.chkMetallkantL.Location = New System.Drawing.Point(8, 216)
        Me.chkMetallkantL.Name = "chkMetallkantL"
        Me.chkMetallkantL.Size = New System.Drawing.Size(73, 17)
        Me.chkMetallkantL.TabIndex = 50
        Me.chkMetallkantB.DockingControl = Nothing
        Me.chkMetallkantB.Location = New System.Drawing.Point(8, 192)
        Me.chkMetallkantB.Name = "chkMetallkantB"
        Me.chkMetallkantB.Size = New System.Drawing.Size(73, 17)
        Me.chkMetallkantB.TabIndex = 47
        Me.Label18.BorderColor = System.Drawing.Color.Black
        Me.Label18.BorderWidth = 1
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(113, 192)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(72, 17)
        Me.Label18.TabIndex = 49
        Me.Label18.Text = "mm buccalt"
        Me.Label19.BorderColor = System.Drawing.Color.Black
        Me.Label19.BorderWidth = 1
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(114, 216)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(71, 17)
        Me.Label19.TabIndex = 52
        Me.Label19.Text = "mm lingualt"
        Me.chkPorselenB.DockingControl = Nothing
        Me.chkPorselenB.Location = New System.Drawing.Point(8, 168)
        Me.chkPorselenB.Name = "chkPorselenB"
        Me.chkPorselenB.Size = New System.Drawing.Size(169, 17)
        Me.chkPorselenB.TabIndex = 46
        Me.chkAndre.DockingControl = Nothing
        Me.chkAndre.Location = New System.Drawing.Point(8, 144)
        Me.chkAndre.Name = "chkAndre"
        Me.chkAndre.Size = New System.Drawing.Size(169, 17)
        Me.chkAndre.TabIndex = 45
        Me.chkFasetter.DockingControl = Nothing
        Me.chkFasetter.Location = New System.Drawing.Point(8, 128)
        Me.chkFasetter.Name = "chkFasetter"
        Me.chkFasetter.Size = New System.Drawing.Size(169, 17)
        Me.chkFasetter.TabIndex = 44
        Me.chkProcera.DockingControl = Nothing
        Me.chkProcera.Location = New System.Drawing.Point(8, 112)
        Me.chkProcera.Name = "chkProcera"
        Me.chkProcera.Size = New System.Drawing.Size(169, 17)
        Me.chkProcera.TabIndex = 43
        Me.chkInnlegg.DockingControl = Nothing
        Me.chkInnlegg.Location = New System.Drawing.Point(8, 96)
        Me.chkInnlegg.Name = "chkInnlegg"
        Me.chkInnlegg.Size = New System.Drawing.Size(169, 17)
        Me.chkInnlegg.TabIndex = 42
        Me.chkHelceram.DockingControl = Nothing
        Me.chkHelceram.Location = New System.Drawing.Point(8, 80)
        Me.chkHelceram.Name = "chkHelceram"
        Me.chkHelceram.Size = New System.Drawing.Size(169, 17)
        Me.chkHelceram.TabIndex = 41
        Me.chkMorrison.DockingControl = Nothing
        Me.chkMorrison.Location = New System.Drawing.Point(8, 64)
        Me.chkMorrison.Name = "chkMorrison"
        Me.chkMorrison.Size = New System.Drawing.Size(169, 17)
        Me.chkMorrison.TabIndex = 40
        Me.chkBro.DockingControl = Nothing
        Me.chkBro.Location = New System.Drawing.Point(8, 48)
        Me.chkBro.Name = "chkBro"
        Me.chkBro.Size = New System.Drawing.Size(169, 17)
        Me.chkBro.TabIndex = 39
        Me.chkPGKrone.DockingControl = Nothing
        Me.chkPGKrone.Location = New System.Drawing.Point(8, 16)
        Me.chkPGKrone.Name = "chkPGKrone"
        Me.chkPGKrone.Size = New System.Drawing.Size(169, 17)
        Me.chkPGKrone.TabIndex = 38
        Me.chkZirkoniumKrone.DockingControl = Nothing
        Me.chkZirkoniumKrone.Location = New System.Drawing.Point(8, 32)
        Me.chkZirkoniumKrone.Name = "chkZirkoniumKrone"
        Me.chkZirkoniumKrone.Size = New System.Drawing.Size(169, 17)
        Me.chkZirkoniumKrone.TabIndex = 37
        Me.frmProtese.Controls.Add(Me.chkPMyk)
        Me.frmProtese.Controls.Add(Me.chkPStent)
        Me.frmProtese.Controls.Add(Me.chkPRep)
        Me.frmProtese.Controls.Add(Me.chkPRebas)
        Me.frmProtese.Controls.Add(Me.chkPKlammerF)
        Me.frmProtese.Controls.Add(Me.chkPKlammerG)
        Me.frmProtese.Controls.Add(Me.chkPSpoon)
        Me.frmProtese.Controls.Add(Me.chkPTemp)
        Me.frmProtese.Controls.Add(Me.chkPWiron)
        Me.frmProtese.Controls.Add(Me.chkPImmed)
        Me.frmProtese.Controls.Add(Me.chkPPOPu)
        Me.frmProtese.Controls.Add(Me.chkPHOHu)
        Me.frmProtese.Controls.Add(Me.chkPNyProve)
        Me.frmProtese.Controls.Add(Me.chkPOppst)
        Me.frmProtese.Controls.Add(Me.chkPBitt)
        Me.frmProtese.Controls.Add(Me.chkPIndSkje)
        Me.frmProtese.Controls.Add(Me.chkPMod)
        Me.frmProtese.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmProtese.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmProtese.Location = New System.Drawing.Point(568, 32)
        Me.frmProtese.Name = "frmProtese"
        Me.frmProtese.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmProtese.Size = New System.Drawing.Size(185, 305)
        Me.frmProtese.TabIndex = 118
        Me.frmProtese.TabStop = False
        Me.chkPMyk.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPMyk.DockingControl = Nothing
        Me.chkPMyk.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPMyk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPMyk.Location = New System.Drawing.Point(8, 272)
        Me.chkPMyk.Name = "chkPMyk"
        Me.chkPMyk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPMyk.Size = New System.Drawing.Size(169, 17)
        Me.chkPMyk.TabIndex = 135
        Me.chkPMyk.Text = "Myk skinne"
        Me.chkPMyk.UseVisualStyleBackColor = False
        Me.chkPStent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPStent.DockingControl = Nothing
        Me.chkPStent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPStent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPStent.Location = New System.Drawing.Point(8, 256)
        Me.chkPStent.Name = "chkPStent"
        Me.chkPStent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPStent.Size = New System.Drawing.Size(169, 17)
        Me.chkPStent.TabIndex = 134
        Me.chkPStent.Text = "Stent"
        Me.chkPStent.UseVisualStyleBackColor = False
        Me.chkPRep.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPRep.DockingControl = Nothing
        Me.chkPRep.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
