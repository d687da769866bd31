Partial Friend Class frm_TraumeD
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Private Sub InitializeComponentPart4()
        Me._cboP_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_10, CType(10, Short))
        Me._cboP_10.IntegralHeight = False
        Me._cboP_10.Location = New System.Drawing.Point(136, 116)
        Me.ErrorProvider.SetMaxSize(Me._cboP_10, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_10, 0)
        Me._cboP_10.Name = "_cboP_10"
        Me._cboP_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_10.Size = New System.Drawing.Size(97, 21)
        Me._cboP_10.TabIndex = 87
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_9, True)
        Me._cboP_9.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_9, OPUS.UI.General.FieldType.IntField1)
        Me._cboP_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_9, CType(9, Short))
        Me._cboP_9.IntegralHeight = False
        Me._cboP_9.Location = New System.Drawing.Point(136, 95)
        Me.ErrorProvider.SetMaxSize(Me._cboP_9, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_9, 0)
        Me._cboP_9.Name = "_cboP_9"
        Me._cboP_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_9.Size = New System.Drawing.Size(97, 21)
        Me._cboP_9.TabIndex = 84
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_8, True)
        Me._cboP_8.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_8, OPUS.UI.General.FieldType.IntField1)
        Me._cboP_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_8, CType(8, Short))
        Me._cboP_8.IntegralHeight = False
        Me._cboP_8.Location = New System.Drawing.Point(136, 74)
        Me.ErrorProvider.SetMaxSize(Me._cboP_8, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_8, 0)
        Me._cboP_8.Name = "_cboP_8"
        Me._cboP_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_8.Size = New System.Drawing.Size(97, 21)
        Me._cboP_8.TabIndex = 81
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_7, True)
        Me._cboP_7.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_7, OPUS.UI.General.FieldType.IntField1)
        Me._cboP_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_7, CType(7, Short))
        Me._cboP_7.IntegralHeight = False
        Me._cboP_7.Location = New System.Drawing.Point(136, 53)
        Me.ErrorProvider.SetMaxSize(Me._cboP_7, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_7, 0)
        Me._cboP_7.Name = "_cboP_7"
        Me._cboP_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_7.Size = New System.Drawing.Size(97, 21)
        Me._cboP_7.TabIndex = 78
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_6, True)
        Me._cboP_6.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_6, OPUS.UI.General.FieldType.IntField1)
        Me._cboP_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_6, CType(6, Short))
        Me._cboP_6.IntegralHeight = False
        Me._cboP_6.Location = New System.Drawing.Point(136, 32)
        Me.ErrorProvider.SetMaxSize(Me._cboP_6, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_6, 0)
        Me._cboP_6.Name = "_cboP_6"
        Me._cboP_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_6.Size = New System.Drawing.Size(97, 21)
        Me._cboP_6.TabIndex = 75
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_5, True)
        Me._cboP_5.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_5, OPUS.UI.General.FieldType.IntField1)
        Me._cboP_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_5, CType(5, Short))
        Me._cboP_5.IntegralHeight = False
        Me._cboP_5.Location = New System.Drawing.Point(32, 137)
        Me.ErrorProvider.SetMaxSize(Me._cboP_5, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_5, 0)
        Me._cboP_5.Name = "_cboP_5"
        Me._cboP_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_5.Size = New System.Drawing.Size(97, 21)
        Me._cboP_5.TabIndex = 89
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_4, True)
        Me._cboP_4.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_4, OPUS.UI.General.FieldType.IntField1)
        Me._cboP_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_4, CType(4, Short))
        Me._cboP_4.IntegralHeight = False
        Me._cboP_4.Location = New System.Drawing.Point(32, 116)
        Me.ErrorProvider.SetMaxSize(Me._cboP_4, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_4, 0)
        Me._cboP_4.Name = "_cboP_4"
        Me._cboP_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_4.Size = New System.Drawing.Size(97, 21)
        Me._cboP_4.TabIndex = 86
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_3, True)
        Me._cboP_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_3, OPUS.UI.General.FieldType.IntField1)
        Me._cboP_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_3, CType(3, Short))
        Me._cboP_3.IntegralHeight = False
        Me._cboP_3.Location = New System.Drawing.Point(32, 95)
        Me.ErrorProvider.SetMaxSize(Me._cboP_3, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_3, 0)
        Me._cboP_3.Name = "_cboP_3"
        Me._cboP_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_3.Size = New System.Drawing.Size(97, 21)
        Me._cboP_3.TabIndex = 83
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_2, True)
        Me._cboP_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_2, OPUS.UI.General.FieldType.IntField1)
        Me._cboP_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_2, CType(2, Short))
        Me._cboP_2.IntegralHeight = False
        Me._cboP_2.Location = New System.Drawing.Point(32, 74)
        Me.ErrorProvider.SetMaxSize(Me._cboP_2, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_2, 0)
        Me._cboP_2.Name = "_cboP_2"
        Me._cboP_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_2.Size = New System.Drawing.Size(97, 21)
        Me._cboP_2.TabIndex = 80
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_1, True)
        Me._cboP_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_1, OPUS.UI.General.FieldType.IntField1)
        Me._cboP_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_1, CType(1, Short))
        Me._cboP_1.IntegralHeight = False
        Me._cboP_1.Location = New System.Drawing.Point(32, 53)
        Me.ErrorProvider.SetMaxSize(Me._cboP_1, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_1, 0)
        Me._cboP_1.Name = "_cboP_1"
        Me._cboP_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_1.Size = New System.Drawing.Size(97, 21)
        Me._cboP_1.TabIndex = 77
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_0, True)
        Me._cboP_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_0, OPUS.UI.General.FieldType.IntField1)
        Me._cboP_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_0, CType(0, Short))
        Me._cboP_0.IntegralHeight = False
        Me._cboP_0.Location = New System.Drawing.Point(32, 32)
        Me.ErrorProvider.SetMaxSize(Me._cboP_0, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_0, 0)
        Me._cboP_0.Name = "_cboP_0"
        Me._cboP_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_0.Size = New System.Drawing.Size(97, 21)
        Me._cboP_0.TabIndex = 74
        Me._pTann_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTann_0, True)
        Me._pTann_0.BackColor = System.Drawing.SystemColors.Window
        Me._pTann_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTann_0, OPUS.UI.General.FieldType.IntField1)
        Me._pTann_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTann_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTann.SetIndex(Me._pTann_0, CType(0, Short))
        Me._pTann_0.Location = New System.Drawing.Point(8, 32)
        Me._pTann_0.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._pTann_0, 0)
        Me.ErrorProvider.SetMinSize(Me._pTann_0, 0)
        Me._pTann_0.Name = "_pTann_0"
        Me._pTann_0.ReadOnly = True
        Me._pTann_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTann_0.Size = New System.Drawing.Size(20, 20)
        Me._pTann_0.TabIndex = 73
        Me._pTann_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTann_1, True)
        Me._pTann_1.BackColor = System.Drawing.SystemColors.Window
        Me._pTann_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTann_1, OPUS.UI.General.FieldType.IntField1)
        Me._pTann_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTann_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTann.SetIndex(Me._pTann_1, CType(1, Short))
        Me._pTann_1.Location = New System.Drawing.Point(8, 53)
        Me._pTann_1.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._pTann_1, 0)
        Me.ErrorProvider.SetMinSize(Me._pTann_1, 0)
        Me._pTann_1.Name = "_pTann_1"
        Me._pTann_1.ReadOnly = True
        Me._pTann_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTann_1.Size = New System.Drawing.Size(20, 20)
        Me._pTann_1.TabIndex = 76
        Me._pTann_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTann_2, True)
        Me._pTann_2.BackColor = System.Drawing.SystemColors.Window
        Me._pTann_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTann_2, OPUS.UI.General.FieldType.IntField1)
        Me._pTann_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTann_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTann.SetIndex(Me._pTann_2, CType(2, Short))
        Me._pTann_2.Location = New System.Drawing.Point(8, 74)
        Me._pTann_2.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._pTann_2, 0)
        Me.ErrorProvider.SetMinSize(Me._pTann_2, 0)
        Me._pTann_2.Name = "_pTann_2"
        Me._pTann_2.ReadOnly = True
        Me._pTann_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTann_2.Size = New System.Drawing.Size(20, 20)
        Me._pTann_2.TabIndex = 79
        Me._pTann_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTann_3, True)
        Me._pTann_3.BackColor = System.Drawing.SystemColors.Window
        Me._pTann_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTann_3, OPUS.UI.General.FieldType.IntField1)
        Me._pTann_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTann_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTann.SetIndex(Me._pTann_3, CType(3, Short))
        Me._pTann_3.Location = New System.Drawing.Point(8, 95)
        Me._pTann_3.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._pTann_3, 0)
        Me.ErrorProvider.SetMinSize(Me._pTann_3, 0)
        Me._pTann_3.Name = "_pTann_3"
        Me._pTann_3.ReadOnly = True
        Me._pTann_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTann_3.Size = New System.Drawing.Size(20, 20)
        Me._pTann_3.TabIndex = 82
        Me._pTann_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTann_4, True)
        Me._pTann_4.BackColor = System.Drawing.SystemColors.Window
        Me._pTann_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTann_4, OPUS.UI.General.FieldType.IntField1)
        Me._pTann_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTann_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTann.SetIndex(Me._pTann_4, CType(4, Short))
        Me._pTann_4.Location = New System.Drawing.Point(8, 116)
        Me._pTann_4.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._pTann_4, 0)
        Me.ErrorProvider.SetMinSize(Me._pTann_4, 0)
        Me._pTann_4.Name = "_pTann_4"
        Me._pTann_4.ReadOnly = True
        Me._pTann_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTann_4.Size = New System.Drawing.Size(20, 20)
        Me._pTann_4.TabIndex = 85
        Me._pTann_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pTann_5, True)
        Me._pTann_5.BackColor = System.Drawing.SystemColors.Window
        Me._pTann_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pTann_5, OPUS.UI.General.FieldType.IntField1)
        Me._pTann_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pTann_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pTann.SetIndex(Me._pTann_5, CType(5, Short))
        Me._pTann_5.Location = New System.Drawing.Point(8, 137)
        Me._pTann_5.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._pTann_5, 0)
        Me.ErrorProvider.SetMinSize(Me._pTann_5, 0)
        Me._pTann_5.Name = "_pTann_5"
        Me._pTann_5.ReadOnly = True
        Me._pTann_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pTann_5.Size = New System.Drawing.Size(20, 20)
        Me._pTann_5.TabIndex = 88
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(136, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(97, 17)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "Tann"
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(32, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(97, 17)
        Me.Label5.TabIndex = 93
        Me.Label5.Text = "Pulpa"
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(725, 539)
        Me.Controls.Add(Me.Merknader)
        Me.Controls.Add(Me.RontgenFunn)
        Me.Controls.Add(Me.Allmen)
        Me.Controls.Add(Me.Skader)
        Me.Controls.Add(Me.Oklusjon)
        Me.Controls.Add(Me.Spesielle)
        Me.Controls.Add(Me.BehKjOrt)
        Me.Controls.Add(Me.BehPlan)
        Me.Controls.Add(Me.ETekst2)
        Me.Controls.Add(Me.ETekst1)
        Me.Controls.Add(Me.FTekst)
        Me.Controls.Add(Me._dTekst_1)
        Me.Controls.Add(Me.NHendelse)
        Me.Controls.Add(Me._dTekst_2)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me._dTekst_3)
        Me.Controls.Add(Me.NSkadested)
        Me.Controls.Add(Me._dTekst_4)
        Me.Controls.Add(Me._pTekst_0)
        Me.Controls.Add(Me._dTekst_5)
        Me.Controls.Add(Me._pTekst_1)
        Me.Controls.Add(Me._dTekst_0)
        Me.Controls.Add(Me._pTekst_2)
        Me.Controls.Add(Me._pTekst_3)
        Me.Controls.Add(Me._pTekst_4)
        Me.Controls.Add(Me._pTekst_5)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Frame10)
        Me.Controls.Add(Me.Frame9)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame11)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.Frame7)
        Me.Controls.Add(Me.Frame12)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame6)
        Me.Controls.Add(Me.Frame8)
        Me.Controls.Add(Me.Frame14)
        Me.Controls.Add(Me.Frame13)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(15, 34)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_TraumeD"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Traume US"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame10.ResumeLayout(False)
		Me.Frame10.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame5.ResumeLayout(False)
		Me.Frame7.ResumeLayout(False)
		Me.Frame12.ResumeLayout(False)
		Me.Frame12.PerformLayout()
		Me.Frame6.ResumeLayout(False)
		Me.Frame13.ResumeLayout(False)
		Me.Frame13.PerformLayout()
		CType(Me.Farge, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Lukasjon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Perkusjon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Sensibilitet, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Sublukasjon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Tann, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cboP, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dTann, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dTekst, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pTann, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pTekst, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
