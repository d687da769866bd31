Partial Class FKassen
	Inherits OPUS.UI.General.frmBase
	
	
	Private Sub InitializeComponentPart5()
		Me.ErrorProvider.SetMinSize(Me._tAdr2_0, 0)
		Me._tAdr2_0.Name = "_tAdr2_0"
		Me._tAdr2_0.ReadOnly = True
		Me._tAdr2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._tAdr2_0.Size = New System.Drawing.Size(281, 20)
		Me._tAdr2_0.TabIndex = 2
		Me._tAdr1_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._tAdr1_0, True)
		Me._tAdr1_0.BackColor = System.Drawing.SystemColors.Window
		Me._tAdr1_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._tAdr1_0, OPUS.UI.General.FieldType.Alphanummeric)
		Me._tAdr1_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._tAdr1_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tAdr1.SetIndex(Me._tAdr1_0, CType(0, Short))
		Me._tAdr1_0.Location = New System.Drawing.Point(8, 40)
		Me._tAdr1_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._tAdr1_0, 0)
		Me.ErrorProvider.SetMinSize(Me._tAdr1_0, 0)
		Me._tAdr1_0.Name = "_tAdr1_0"
		Me._tAdr1_0.ReadOnly = True
		Me._tAdr1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._tAdr1_0.Size = New System.Drawing.Size(281, 20)
		Me._tAdr1_0.TabIndex = 1
		Me._tNavn_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._tNavn_0, True)
		Me._tNavn_0.BackColor = System.Drawing.SystemColors.Window
		Me._tNavn_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._tNavn_0, OPUS.UI.General.FieldType.Alphanummeric)
		Me._tNavn_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._tNavn_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tNavn.SetIndex(Me._tNavn_0, CType(0, Short))
		Me._tNavn_0.Location = New System.Drawing.Point(8, 16)
		Me._tNavn_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._tNavn_0, 0)
		Me.ErrorProvider.SetMinSize(Me._tNavn_0, 0)
		Me._tNavn_0.Name = "_tNavn_0"
		Me._tNavn_0.ReadOnly = True
		Me._tNavn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._tNavn_0.Size = New System.Drawing.Size(281, 20)
		Me._tNavn_0.TabIndex = 0
		Me.__SSTab1_0_TabPage1.Controls.Add(Me._Frame2_0)
		Me.__SSTab1_0_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me.__SSTab1_0_TabPage1.Name = "__SSTab1_0_TabPage1"
		Me.__SSTab1_0_TabPage1.Size = New System.Drawing.Size(683, 407)
		Me.__SSTab1_0_TabPage1.TabIndex = 1
		Me.__SSTab1_0_TabPage1.Text = "Debitering"
		Me._Frame2_0.Controls.Add(Me._Frame7_0)
		Me._Frame2_0.Controls.Add(Me._Frame9_0)
		Me._Frame2_0.Controls.Add(Me._Frame8_0)
		Me._Frame2_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame2_0.Location = New System.Drawing.Point(8, 5)
		Me._Frame2_0.Name = "_Frame2_0"
		Me._Frame2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame2_0.Size = New System.Drawing.Size(673, 385)
		Me._Frame2_0.TabIndex = 59
		Me._Frame2_0.TabStop = False
		Me._Frame7_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame7_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame7_0.Location = New System.Drawing.Point(8, 8)
		Me._Frame7_0.Name = "_Frame7_0"
		Me._Frame7_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame7_0.Size = New System.Drawing.Size(353, 369)
		Me._Frame7_0.TabIndex = 78
		Me._Frame7_0.TabStop = False
		Me._Frame7_0.Text = "Debitering"
		Me._Frame9_0.Controls.Add(Me._dAnt_Summa_3)
		Me._Frame9_0.Controls.Add(Me._dAntall_Belop_3)
		Me._Frame9_0.Controls.Add(Me._dAntall_3)
		Me._Frame9_0.Controls.Add(Me._dAnt_Total_2)
		Me._Frame9_0.Controls.Add(Me._dAnt_Total_1)
		Me._Frame9_0.Controls.Add(Me._dAnt_Total_0)
		Me._Frame9_0.Controls.Add(Me._dAnt_Summa_2)
		Me._Frame9_0.Controls.Add(Me._dAnt_Summa_1)
		Me._Frame9_0.Controls.Add(Me._dAnt_Summa_0)
		Me._Frame9_0.Controls.Add(Me._dAntall_Belop_2)
		Me._Frame9_0.Controls.Add(Me._dAntall_Belop_1)
		Me._Frame9_0.Controls.Add(Me._dAntall_Belop_0)
		Me._Frame9_0.Controls.Add(Me._dAntall_2)
		Me._Frame9_0.Controls.Add(Me._dAntall_1)
		Me._Frame9_0.Controls.Add(Me._dAntall_0)
		Me._Frame9_0.Controls.Add(Me._Label35_0)
		Me._Frame9_0.Controls.Add(Me._Label34_0)
		Me._Frame9_0.Controls.Add(Me._Label2_0)
		Me._Frame9_0.Controls.Add(Me._Label21_0)
		Me._Frame9_0.Controls.Add(Me.Label20)
		Me._Frame9_0.Controls.Add(Me._Label19_0)
		Me._Frame9_0.Controls.Add(Me._Label18_0)
		Me._Frame9_0.Controls.Add(Me._Label17_0)
		Me._Frame9_0.Controls.Add(Me._Label16_0)
		Me._Frame9_0.Controls.Add(Me._Label15_0)
		Me._Frame9_0.Controls.Add(Me._Label14_0)
		Me._Frame9_0.Controls.Add(Me._Label13_0)
		Me._Frame9_0.Controls.Add(Me._Label12_0)
		Me._Frame9_0.Controls.Add(Me._Label11_0)
		Me._Frame9_0.Controls.Add(Me._Label10_0)
		Me._Frame9_0.Controls.Add(Me._Label9_0)
		Me._Frame9_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame9_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame9_0.Location = New System.Drawing.Point(368, 8)
		Me._Frame9_0.Name = "_Frame9_0"
		Me._Frame9_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame9_0.Size = New System.Drawing.Size(297, 209)
		Me._Frame9_0.TabIndex = 83
		Me._Frame9_0.TabStop = False
		Me._dAnt_Summa_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAnt_Summa_3, True)
		Me._dAnt_Summa_3.BackColor = System.Drawing.SystemColors.Window
		Me._dAnt_Summa_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAnt_Summa_3, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAnt_Summa_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAnt_Summa_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAnt_Summa.SetIndex(Me._dAnt_Summa_3, CType(3, Short))
		Me._dAnt_Summa_3.Location = New System.Drawing.Point(232, 88)
		Me._dAnt_Summa_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAnt_Summa_3, 0)
		Me.ErrorProvider.SetMinSize(Me._dAnt_Summa_3, 0)
		Me._dAnt_Summa_3.Name = "_dAnt_Summa_3"
		Me._dAnt_Summa_3.ReadOnly = True
		Me._dAnt_Summa_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAnt_Summa_3.Size = New System.Drawing.Size(57, 20)
		Me._dAnt_Summa_3.TabIndex = 114
		Me._dAnt_Summa_3.Text = "0"
		Me._dAnt_Summa_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAntall_Belop_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAntall_Belop_3, True)
		Me._dAntall_Belop_3.BackColor = System.Drawing.SystemColors.Window
		Me._dAntall_Belop_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAntall_Belop_3, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAntall_Belop_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAntall_Belop_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAntall_Belop.SetIndex(Me._dAntall_Belop_3, CType(3, Short))
		Me._dAntall_Belop_3.Location = New System.Drawing.Point(128, 88)
		Me._dAntall_Belop_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAntall_Belop_3, 0)
		Me.ErrorProvider.SetMinSize(Me._dAntall_Belop_3, 0)
		Me._dAntall_Belop_3.Name = "_dAntall_Belop_3"
		Me._dAntall_Belop_3.ReadOnly = True
		Me._dAntall_Belop_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAntall_Belop_3.Size = New System.Drawing.Size(49, 20)
		Me._dAntall_Belop_3.TabIndex = 112
		Me._dAntall_Belop_3.Text = "0"
		Me._dAntall_Belop_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAntall_Belop_3.Visible = False
		Me._dAntall_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAntall_3, True)
		Me._dAntall_3.BackColor = System.Drawing.SystemColors.Window
		Me._dAntall_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAntall_3, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAntall_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAntall_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAntall.SetIndex(Me._dAntall_3, CType(3, Short))
		Me._dAntall_3.Location = New System.Drawing.Point(96, 88)
		Me._dAntall_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAntall_3, 0)
		Me.ErrorProvider.SetMinSize(Me._dAntall_3, 0)
		Me._dAntall_3.Name = "_dAntall_3"
		Me._dAntall_3.ReadOnly = True
		Me._dAntall_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAntall_3.Size = New System.Drawing.Size(25, 20)
		Me._dAntall_3.TabIndex = 111
		Me._dAntall_3.Text = "0"
		Me._dAntall_3.Visible = False
		Me._dAnt_Total_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAnt_Total_2, True)
		Me._dAnt_Total_2.BackColor = System.Drawing.SystemColors.Window
		Me._dAnt_Total_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAnt_Total_2, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAnt_Total_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAnt_Total_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAnt_Total.SetIndex(Me._dAnt_Total_2, CType(2, Short))
		Me._dAnt_Total_2.Location = New System.Drawing.Point(232, 176)
		Me._dAnt_Total_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAnt_Total_2, 0)
		Me.ErrorProvider.SetMinSize(Me._dAnt_Total_2, 0)
		Me._dAnt_Total_2.Name = "_dAnt_Total_2"
		Me._dAnt_Total_2.ReadOnly = True
		Me._dAnt_Total_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAnt_Total_2.Size = New System.Drawing.Size(57, 20)
		Me._dAnt_Total_2.TabIndex = 42
		Me._dAnt_Total_2.Text = "0"
		Me._dAnt_Total_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAnt_Total_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAnt_Total_1, True)
		Me._dAnt_Total_1.BackColor = System.Drawing.SystemColors.Window
		Me._dAnt_Total_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAnt_Total_1, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAnt_Total_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAnt_Total_1.ForeColor = System.Drawing.Color.Red
		Me.dAnt_Total.SetIndex(Me._dAnt_Total_1, CType(1, Short))
		Me._dAnt_Total_1.Location = New System.Drawing.Point(232, 144)
		Me._dAnt_Total_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAnt_Total_1, 0)
		Me.ErrorProvider.SetMinSize(Me._dAnt_Total_1, 0)
		Me._dAnt_Total_1.Name = "_dAnt_Total_1"
		Me._dAnt_Total_1.ReadOnly = True
		Me._dAnt_Total_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAnt_Total_1.Size = New System.Drawing.Size(57, 20)
		Me._dAnt_Total_1.TabIndex = 41
		Me._dAnt_Total_1.Text = "0"
		Me._dAnt_Total_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAnt_Total_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAnt_Total_0, True)
		Me._dAnt_Total_0.BackColor = System.Drawing.SystemColors.Window
		Me._dAnt_Total_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAnt_Total_0, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAnt_Total_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAnt_Total_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAnt_Total.SetIndex(Me._dAnt_Total_0, CType(0, Short))
		Me._dAnt_Total_0.Location = New System.Drawing.Point(232, 112)
		Me._dAnt_Total_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAnt_Total_0, 0)
		Me.ErrorProvider.SetMinSize(Me._dAnt_Total_0, 0)
		Me._dAnt_Total_0.Name = "_dAnt_Total_0"
		Me._dAnt_Total_0.ReadOnly = True
		Me._dAnt_Total_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAnt_Total_0.Size = New System.Drawing.Size(57, 20)
		Me._dAnt_Total_0.TabIndex = 40
		Me._dAnt_Total_0.Text = "0"
		Me._dAnt_Total_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAnt_Summa_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAnt_Summa_2, True)
		Me._dAnt_Summa_2.BackColor = System.Drawing.SystemColors.Window
		Me._dAnt_Summa_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAnt_Summa_2, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAnt_Summa_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAnt_Summa_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAnt_Summa.SetIndex(Me._dAnt_Summa_2, CType(2, Short))
		Me._dAnt_Summa_2.Location = New System.Drawing.Point(232, 64)
		Me._dAnt_Summa_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAnt_Summa_2, 0)
		Me.ErrorProvider.SetMinSize(Me._dAnt_Summa_2, 0)
		Me._dAnt_Summa_2.Name = "_dAnt_Summa_2"
		Me._dAnt_Summa_2.ReadOnly = True
		Me._dAnt_Summa_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAnt_Summa_2.Size = New System.Drawing.Size(57, 20)
		Me._dAnt_Summa_2.TabIndex = 39
		Me._dAnt_Summa_2.Text = "0"
		Me._dAnt_Summa_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAnt_Summa_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAnt_Summa_1, True)
		Me._dAnt_Summa_1.BackColor = System.Drawing.SystemColors.Window
		Me._dAnt_Summa_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAnt_Summa_1, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAnt_Summa_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAnt_Summa_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAnt_Summa.SetIndex(Me._dAnt_Summa_1, CType(1, Short))
		Me._dAnt_Summa_1.Location = New System.Drawing.Point(232, 40)
		Me._dAnt_Summa_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAnt_Summa_1, 0)
		Me.ErrorProvider.SetMinSize(Me._dAnt_Summa_1, 0)
		Me._dAnt_Summa_1.Name = "_dAnt_Summa_1"
		Me._dAnt_Summa_1.ReadOnly = True
		Me._dAnt_Summa_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAnt_Summa_1.Size = New System.Drawing.Size(57, 20)
		Me._dAnt_Summa_1.TabIndex = 36
		Me._dAnt_Summa_1.Text = "0"
		Me._dAnt_Summa_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAnt_Summa_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAnt_Summa_0, True)
		Me._dAnt_Summa_0.BackColor = System.Drawing.SystemColors.Window
		Me._dAnt_Summa_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAnt_Summa_0, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAnt_Summa_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAnt_Summa_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAnt_Summa.SetIndex(Me._dAnt_Summa_0, CType(0, Short))
		Me._dAnt_Summa_0.Location = New System.Drawing.Point(232, 16)
		Me._dAnt_Summa_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAnt_Summa_0, 0)
		Me.ErrorProvider.SetMinSize(Me._dAnt_Summa_0, 0)
		Me._dAnt_Summa_0.Name = "_dAnt_Summa_0"
		Me._dAnt_Summa_0.ReadOnly = True
		Me._dAnt_Summa_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAnt_Summa_0.Size = New System.Drawing.Size(57, 20)
		Me._dAnt_Summa_0.TabIndex = 33
		Me._dAnt_Summa_0.Text = "0"
		Me._dAnt_Summa_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAntall_Belop_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAntall_Belop_2, True)
		Me._dAntall_Belop_2.BackColor = System.Drawing.SystemColors.Window
		Me._dAntall_Belop_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAntall_Belop_2, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAntall_Belop_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAntall_Belop_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAntall_Belop.SetIndex(Me._dAntall_Belop_2, CType(2, Short))
		Me._dAntall_Belop_2.Location = New System.Drawing.Point(128, 64)
		Me._dAntall_Belop_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAntall_Belop_2, 0)
		Me.ErrorProvider.SetMinSize(Me._dAntall_Belop_2, 0)
		Me._dAntall_Belop_2.Name = "_dAntall_Belop_2"
		Me._dAntall_Belop_2.ReadOnly = True
		Me._dAntall_Belop_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAntall_Belop_2.Size = New System.Drawing.Size(49, 20)
		Me._dAntall_Belop_2.TabIndex = 38
		Me._dAntall_Belop_2.Text = "0"
		Me._dAntall_Belop_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAntall_Belop_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAntall_Belop_1, True)
		Me._dAntall_Belop_1.BackColor = System.Drawing.SystemColors.Window
		Me._dAntall_Belop_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAntall_Belop_1, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAntall_Belop_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAntall_Belop_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAntall_Belop.SetIndex(Me._dAntall_Belop_1, CType(1, Short))
		Me._dAntall_Belop_1.Location = New System.Drawing.Point(128, 40)
		Me._dAntall_Belop_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAntall_Belop_1, 0)
		Me.ErrorProvider.SetMinSize(Me._dAntall_Belop_1, 0)
		Me._dAntall_Belop_1.Name = "_dAntall_Belop_1"
		Me._dAntall_Belop_1.ReadOnly = True
		Me._dAntall_Belop_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAntall_Belop_1.Size = New System.Drawing.Size(49, 20)
		Me._dAntall_Belop_1.TabIndex = 35
		Me._dAntall_Belop_1.Text = "0"
		Me._dAntall_Belop_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAntall_Belop_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAntall_Belop_0, True)
		Me._dAntall_Belop_0.BackColor = System.Drawing.SystemColors.Window
		Me._dAntall_Belop_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAntall_Belop_0, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAntall_Belop_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAntall_Belop_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAntall_Belop.SetIndex(Me._dAntall_Belop_0, CType(0, Short))
		Me._dAntall_Belop_0.Location = New System.Drawing.Point(128, 16)
		Me._dAntall_Belop_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAntall_Belop_0, 0)
		Me.ErrorProvider.SetMinSize(Me._dAntall_Belop_0, 0)
		Me._dAntall_Belop_0.Name = "_dAntall_Belop_0"
		Me._dAntall_Belop_0.ReadOnly = True
		Me._dAntall_Belop_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAntall_Belop_0.Size = New System.Drawing.Size(49, 20)
		Me._dAntall_Belop_0.TabIndex = 32
		Me._dAntall_Belop_0.Text = "0"
		Me._dAntall_Belop_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._dAntall_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAntall_2, True)
		Me._dAntall_2.BackColor = System.Drawing.SystemColors.Window
		Me._dAntall_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAntall_2, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAntall_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAntall_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAntall.SetIndex(Me._dAntall_2, CType(2, Short))
		Me._dAntall_2.Location = New System.Drawing.Point(96, 64)
		Me._dAntall_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAntall_2, 0)
		Me.ErrorProvider.SetMinSize(Me._dAntall_2, 0)
		Me._dAntall_2.Name = "_dAntall_2"
		Me._dAntall_2.ReadOnly = True
		Me._dAntall_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAntall_2.Size = New System.Drawing.Size(25, 20)
		Me._dAntall_2.TabIndex = 37
		Me._dAntall_2.Text = "0"
		Me._dAntall_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAntall_1, True)
		Me._dAntall_1.BackColor = System.Drawing.SystemColors.Window
		Me._dAntall_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAntall_1, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAntall_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAntall_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAntall.SetIndex(Me._dAntall_1, CType(1, Short))
		Me._dAntall_1.Location = New System.Drawing.Point(96, 40)
		Me._dAntall_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAntall_1, 0)
		Me.ErrorProvider.SetMinSize(Me._dAntall_1, 0)
		Me._dAntall_1.Name = "_dAntall_1"
		Me._dAntall_1.ReadOnly = True
		Me._dAntall_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAntall_1.Size = New System.Drawing.Size(25, 20)
		Me._dAntall_1.TabIndex = 34
		Me._dAntall_1.Text = "0"
		Me._dAntall_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dAntall_0, True)
		Me._dAntall_0.BackColor = System.Drawing.SystemColors.Window
		Me._dAntall_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dAntall_0, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dAntall_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dAntall_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dAntall.SetIndex(Me._dAntall_0, CType(0, Short))
		Me._dAntall_0.Location = New System.Drawing.Point(96, 16)
		Me._dAntall_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dAntall_0, 0)
		Me.ErrorProvider.SetMinSize(Me._dAntall_0, 0)
		Me._dAntall_0.Name = "_dAntall_0"
		Me._dAntall_0.ReadOnly = True
		Me._dAntall_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dAntall_0.Size = New System.Drawing.Size(25, 20)
		Me._dAntall_0.TabIndex = 31
		Me._dAntall_0.Text = "0"
		Me._Label35_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label35_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label35_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label35_0.Location = New System.Drawing.Point(184, 88)
		Me._Label35_0.Name = "_Label35_0"
		Me._Label35_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label35_0.Size = New System.Drawing.Size(50, 17)
		Me._Label35_0.TabIndex = 113
		Me._Label35_0.Text = "Summa"
		Me._Label34_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label34_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label34_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label34_0.Location = New System.Drawing.Point(64, 88)
		Me._Label34_0.Name = "_Label34_0"
		Me._Label34_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label34_0.Size = New System.Drawing.Size(30, 19)
		Me._Label34_0.TabIndex = 110
		Me._Label34_0.Text = "Antal"
		Me._Label2_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label2_0.Location = New System.Drawing.Point(8, 88)
		Me._Label2_0.Name = "_Label2_0"
		Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_0.Size = New System.Drawing.Size(49, 17)
		Me._Label2_0.TabIndex = 109
		Me._Label2_0.Text = "444"
		Me._Label2_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._Label21_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label21_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label21_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label21_0.Location = New System.Drawing.Point(8, 176)
		Me._Label21_0.Name = "_Label21_0"
		Me._Label21_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label21_0.Size = New System.Drawing.Size(217, 25)
		Me._Label21_0.TabIndex = 96
		Me._Label21_0.Text = "Summa ersättningsgrundande arvode kr"
		Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label20.ForeColor = System.Drawing.Color.Red
		Me.Label20.Location = New System.Drawing.Point(224, 144)
		Me.Label20.Name = "Label20"
		Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label20.Size = New System.Drawing.Size(9, 17)
		Me.Label20.TabIndex = 95
		Me.Label20.Text = "-"
		Me._Label19_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label19_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label19_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label19_0.Location = New System.Drawing.Point(8, 128)
		Me._Label19_0.Name = "_Label19_0"
		Me._Label19_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label19_0.Size = New System.Drawing.Size(195, 33)
		Me._Label19_0.TabIndex = 94
		Me._Label19_0.Text = "Avgår total summa merkostnad/gjutmetall/ädelmetall kr (A)"
		Me._Label18_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label18_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label18_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label18_0.Location = New System.Drawing.Point(184, 112)
		Me._Label18_0.Name = "_Label18_0"
		Me._Label18_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label18_0.Size = New System.Drawing.Size(41, 17)
		Me._Label18_0.TabIndex = 93
		Me._Label18_0.Text = "Total"
		Me._Label17_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label17_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label17_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label17_0.Location = New System.Drawing.Point(184, 64)
		Me._Label17_0.Name = "_Label17_0"
		Me._Label17_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label17_0.Size = New System.Drawing.Size(50, 17)
		Me._Label17_0.TabIndex = 92
		Me._Label17_0.Text = "Summa"
		Me._Label16_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label16_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label16_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label16_0.Location = New System.Drawing.Point(184, 40)
		Me._Label16_0.Name = "_Label16_0"
		Me._Label16_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label16_0.Size = New System.Drawing.Size(50, 17)
		Me._Label16_0.TabIndex = 91
		Me._Label16_0.Text = "Summa"
		Me._Label15_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label15_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label15_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label15_0.Location = New System.Drawing.Point(184, 16)
		Me._Label15_0.Name = "_Label15_0"
		Me._Label15_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label15_0.Size = New System.Drawing.Size(50, 17)
		Me._Label15_0.TabIndex = 90
		Me._Label15_0.Text = "Summa"
		Me._Label14_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label14_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label14_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label14_0.Location = New System.Drawing.Point(64, 64)
		Me._Label14_0.Name = "_Label14_0"
		Me._Label14_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label14_0.Size = New System.Drawing.Size(30, 19)
		Me._Label14_0.TabIndex = 89
		Me._Label14_0.Text = "Antal"
		Me._Label13_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label13_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label13_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label13_0.Location = New System.Drawing.Point(64, 40)
		Me._Label13_0.Name = "_Label13_0"
		Me._Label13_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label13_0.Size = New System.Drawing.Size(30, 19)
		Me._Label13_0.TabIndex = 88
		Me._Label13_0.Text = "Antal"
		Me._Label12_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label12_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label12_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label12_0.Location = New System.Drawing.Point(64, 16)
		Me._Label12_0.Name = "_Label12_0"
		Me._Label12_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label12_0.Size = New System.Drawing.Size(30, 19)
		Me._Label12_0.TabIndex = 87
		Me._Label12_0.Text = "Antal"
		Me._Label11_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label11_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label11_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label11_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label11_0.Location = New System.Drawing.Point(8, 64)
		Me._Label11_0.Name = "_Label11_0"
		Me._Label11_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label11_0.Size = New System.Drawing.Size(49, 17)
		Me._Label11_0.TabIndex = 86
		Me._Label11_0.Text = "333"
		Me._Label11_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._Label10_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label10_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label10_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_0.Location = New System.Drawing.Point(8, 40)
		Me._Label10_0.Name = "_Label10_0"
		Me._Label10_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label10_0.Size = New System.Drawing.Size(49, 17)
		Me._Label10_0.TabIndex = 85
		Me._Label10_0.Text = "222"
		Me._Label10_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._Label9_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._Label9_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label9_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label9_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label9_0.Location = New System.Drawing.Point(8, 16)
		Me._Label9_0.Name = "_Label9_0"
		Me._Label9_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label9_0.Size = New System.Drawing.Size(49, 17)
		Me._Label9_0.TabIndex = 84
		Me._Label9_0.Text = "111"
		Me._Label9_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._Frame8_0.Controls.Add(Me._dOpplysninger_0)
		Me._Frame8_0.Controls.Add(Me._Text28_0)
		Me._Frame8_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame8_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame8_0.Location = New System.Drawing.Point(368, 224)
		Me._Frame8_0.Name = "_Frame8_0"
		Me._Frame8_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame8_0.Size = New System.Drawing.Size(297, 153)
		Me._Frame8_0.TabIndex = 79
		Me._Frame8_0.TabStop = False
		Me._Frame8_0.Text = "Övriga upplysningar"
		Me._dOpplysninger_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._dOpplysninger_0, True)
		Me._dOpplysninger_0.BackColor = System.Drawing.SystemColors.Window
		Me._dOpplysninger_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._dOpplysninger_0, OPUS.UI.General.FieldType.Alphanummeric)
		Me._dOpplysninger_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._dOpplysninger_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dOpplysninger.SetIndex(Me._dOpplysninger_0, CType(0, Short))
		Me._dOpplysninger_0.Location = New System.Drawing.Point(8, 16)
		Me._dOpplysninger_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._dOpplysninger_0, 0)
		Me.ErrorProvider.SetMinSize(Me._dOpplysninger_0, 0)
		Me._dOpplysninger_0.Multiline = True
		Me._dOpplysninger_0.Name = "_dOpplysninger_0"
		Me._dOpplysninger_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._dOpplysninger_0.Size = New System.Drawing.Size(281, 129)
		Me._dOpplysninger_0.TabIndex = 43
		Me._Text28_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._Text28_0, True)
		Me._Text28_0.BackColor = System.Drawing.SystemColors.Window
		Me._Text28_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._Text28_0, OPUS.UI.General.FieldType.Alphanummeric)
		Me._Text28_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Text28_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text28.SetIndex(Me._Text28_0, CType(0, Short))
		Me._Text28_0.Location = New System.Drawing.Point(8, 312)
		Me._Text28_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._Text28_0, 0)
		Me.ErrorProvider.SetMinSize(Me._Text28_0, 0)
		Me._Text28_0.Multiline = True
		Me._Text28_0.Name = "_Text28_0"
		Me._Text28_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Text28_0.Size = New System.Drawing.Size(281, 49)
	End Sub
End Class
