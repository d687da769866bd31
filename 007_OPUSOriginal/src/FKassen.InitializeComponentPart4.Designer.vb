Partial Friend Class FKassen
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Private Sub InitializeComponentPart4()
		Me._Frame6_0.Controls.Add(_SSPanel4_0)
		Me._Frame6_0.Controls.Add(_SSPanel5_0)
		Me._Frame6_0.Controls.Add(_Line2_0)
		Me._Frame6_0.Controls.Add(_Line1_0)
		Me._Frame6_0.Controls.Add(_Label6_0)
		Me._Frame6_0.Controls.Add(_Label5_0)
		Me._Frame6_0.Controls.Add(_Label4_0)
		Me._Frame6_0.Controls.Add(_Label3_0)
		Me._Frame6_0.Controls.Add(_All_Sum_0)
		Me._Frame6_0.Controls.Add(_Label1_0)
		Me._Frame6_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame6_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame6_0.Location = New System.Drawing.Point(8, 168)
		Me._Frame6_0.Name = "_Frame6_0"
		Me._Frame6_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame6_0.Size = New System.Drawing.Size(609, 209)
		Me._Frame6_0.TabIndex = 63
		Me._Frame6_0.TabStop = False
		Me._Frame6_0.Text = "Allmänna uppgifter"
		Me._chkRem_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkRem_1.DockingControl = Nothing
		Me._chkRem_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkRem_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRem.SetIndex(_chkRem_1, CType(1, Short))
		Me._chkRem_1.Location = New System.Drawing.Point(552, 88)
		Me._chkRem_1.Name = "_chkRem_1"
		Me._chkRem_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkRem_1.Size = New System.Drawing.Size(50, 17)
		Me._chkRem_1.TabIndex = 129
		Me._chkRem_1.Text = "Från"
		Me._chkRem_1.UseVisualStyleBackColor = False
		Me._chkRem_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkRem_0.DockingControl = Nothing
		Me._chkRem_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkRem_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRem.SetIndex(_chkRem_0, CType(0, Short))
		Me._chkRem_0.Location = New System.Drawing.Point(512, 88)
		Me._chkRem_0.Name = "_chkRem_0"
		Me._chkRem_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkRem_0.Size = New System.Drawing.Size(41, 17)
		Me._chkRem_0.TabIndex = 128
		Me._chkRem_0.Text = "Till"
		Me._chkRem_0.UseVisualStyleBackColor = False
		Me._chkPar9_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkPar9_0.DockingControl = Nothing
		Me._chkPar9_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkPar9_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPar9.SetIndex(_chkPar9_0, CType(0, Short))
		Me._chkPar9_0.Location = New System.Drawing.Point(448, 176)
		Me._chkPar9_0.Name = "_chkPar9_0"
		Me._chkPar9_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkPar9_0.Size = New System.Drawing.Size(121, 17)
		Me._chkPar9_0.TabIndex = 115
		Me._chkPar9_0.Text = "§9 Patienter"
		Me._chkPar9_0.UseVisualStyleBackColor = False
		Me._chkForProv_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkForProv_0.DockingControl = Nothing
		Me._chkForProv_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkForProv_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkForProv.SetIndex(_chkForProv_0, CType(0, Short))
		Me._chkForProv_0.Location = New System.Drawing.Point(448, 144)
		Me._chkForProv_0.Name = "_chkForProv_0"
		Me._chkForProv_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkForProv_0.Size = New System.Drawing.Size(145, 17)
		Me._chkForProv_0.TabIndex = 77
		Me._chkForProv_0.Text = "Förhandsprövad vård"
		Me._chkForProv_0.UseVisualStyleBackColor = False
		Me._chkKonvPas_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkKonvPas_0.DockingControl = Nothing
		Me._chkKonvPas_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkKonvPas_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKonvPas.SetIndex(_chkKonvPas_0, CType(0, Short))
		Me._chkKonvPas_0.Location = New System.Drawing.Point(304, 176)
		Me._chkKonvPas_0.Name = "_chkKonvPas_0"
		Me._chkKonvPas_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkKonvPas_0.Size = New System.Drawing.Size(121, 17)
		Me._chkKonvPas_0.TabIndex = 76
		Me._chkKonvPas_0.Text = "Konventionspatient"
		Me._chkKonvPas_0.UseVisualStyleBackColor = False
		Me._chkEUESS_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkEUESS_0.DockingControl = Nothing
		Me._chkEUESS_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkEUESS_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEUESS.SetIndex(_chkEUESS_0, CType(0, Short))
		Me._chkEUESS_0.Location = New System.Drawing.Point(304, 144)
		Me._chkEUESS_0.Name = "_chkEUESS_0"
		Me._chkEUESS_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkEUESS_0.Size = New System.Drawing.Size(137, 17)
		Me._chkEUESS_0.TabIndex = 75
		Me._chkEUESS_0.Text = "EU/ESS patient"
		Me._chkEUESS_0.UseVisualStyleBackColor = False
		Me._pRem_text_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_pRem_text_0, True)
		Me._pRem_text_0.BackColor = System.Drawing.SystemColors.Window
		Me._pRem_text_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_pRem_text_0, OPUS.UI.General.FieldType.RTFText)
		Me._pRem_text_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pRem_text_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pRem_text.SetIndex(_pRem_text_0, CType(0, Short))
		Me._pRem_text_0.Location = New System.Drawing.Point(408, 112)
		Me._pRem_text_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_pRem_text_0, 0)
		Me.ErrorProvider.SetMinSize(_pRem_text_0, 0)
		Me._pRem_text_0.Name = "_pRem_text_0"
		Me._pRem_text_0.ReadOnly = True
		Me._pRem_text_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pRem_text_0.Size = New System.Drawing.Size(185, 20)
		Me._pRem_text_0.TabIndex = 30
		Me._Behl_Stopp_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Behl_Stopp_0, True)
		Me._Behl_Stopp_0.BackColor = System.Drawing.SystemColors.Window
		Me._Behl_Stopp_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Behl_Stopp_0, OPUS.UI.General.FieldType.RTFText)
		Me._Behl_Stopp_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Behl_Stopp_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Behl_Stopp.SetIndex(_Behl_Stopp_0, CType(0, Short))
		Me._Behl_Stopp_0.Location = New System.Drawing.Point(304, 112)
		Me._Behl_Stopp_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_Behl_Stopp_0, 0)
		Me.ErrorProvider.SetMinSize(_Behl_Stopp_0, 0)
		Me._Behl_Stopp_0.Name = "_Behl_Stopp_0"
		Me._Behl_Stopp_0.ReadOnly = True
		Me._Behl_Stopp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Behl_Stopp_0.Size = New System.Drawing.Size(65, 20)
		Me._Behl_Stopp_0.TabIndex = 29
		Me._Behl_Start_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_Behl_Start_0, True)
		Me._Behl_Start_0.BackColor = System.Drawing.SystemColors.Window
		Me._Behl_Start_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_Behl_Start_0, OPUS.UI.General.FieldType.RTFText)
		Me._Behl_Start_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Behl_Start_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Behl_Start.SetIndex(_Behl_Start_0, CType(0, Short))
		Me._Behl_Start_0.Location = New System.Drawing.Point(304, 48)
		Me._Behl_Start_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_Behl_Start_0, 0)
		Me.ErrorProvider.SetMinSize(_Behl_Start_0, 0)
		Me._Behl_Start_0.Name = "_Behl_Start_0"
		Me._Behl_Start_0.ReadOnly = True
		Me._Behl_Start_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Behl_Start_0.Size = New System.Drawing.Size(65, 20)
		Me._Behl_Start_0.TabIndex = 27
		Me._F_Provad_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_F_Provad_0, True)
		Me._F_Provad_0.BackColor = System.Drawing.SystemColors.Window
		Me._F_Provad_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_F_Provad_0, OPUS.UI.General.FieldType.RTFText)
		Me._F_Provad_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._F_Provad_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.F_Provad.SetIndex(_F_Provad_0, CType(0, Short))
		Me._F_Provad_0.Location = New System.Drawing.Point(408, 48)
		Me._F_Provad_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_F_Provad_0, 0)
		Me.ErrorProvider.SetMinSize(_F_Provad_0, 0)
		Me._F_Provad_0.Name = "_F_Provad_0"
		Me._F_Provad_0.ReadOnly = True
		Me._F_Provad_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._F_Provad_0.Size = New System.Drawing.Size(185, 20)
		Me._F_Provad_0.TabIndex = 28
		Me._All_belop_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_belop_5, True)
		Me._All_belop_5.BackColor = System.Drawing.SystemColors.Window
		Me._All_belop_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_belop_5, OPUS.UI.General.FieldType.RTFText)
		Me._All_belop_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_belop_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_belop.SetIndex(_All_belop_5, CType(5, Short))
		Me._All_belop_5.Location = New System.Drawing.Point(208, 128)
		Me._All_belop_5.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_belop_5, 0)
		Me.ErrorProvider.SetMinSize(_All_belop_5, 0)
		Me._All_belop_5.Name = "_All_belop_5"
		Me._All_belop_5.ReadOnly = True
		Me._All_belop_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_belop_5.Size = New System.Drawing.Size(81, 20)
		Me._All_belop_5.TabIndex = 26
		Me._All_belop_5.Text = "0"
		Me._All_belop_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._All_mnd_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_mnd_5, True)
		Me._All_mnd_5.BackColor = System.Drawing.SystemColors.Window
		Me._All_mnd_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_mnd_5, OPUS.UI.General.FieldType.RTFText)
		Me._All_mnd_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_mnd_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_mnd.SetIndex(_All_mnd_5, CType(5, Short))
		Me._All_mnd_5.Location = New System.Drawing.Point(152, 128)
		Me._All_mnd_5.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_mnd_5, 0)
		Me.ErrorProvider.SetMinSize(_All_mnd_5, 0)
		Me._All_mnd_5.Name = "_All_mnd_5"
		Me._All_mnd_5.ReadOnly = True
		Me._All_mnd_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_mnd_5.Size = New System.Drawing.Size(49, 20)
		Me._All_mnd_5.TabIndex = 25
		Me._All_belop_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_belop_4, True)
		Me._All_belop_4.BackColor = System.Drawing.SystemColors.Window
		Me._All_belop_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_belop_4, OPUS.UI.General.FieldType.RTFText)
		Me._All_belop_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_belop_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_belop.SetIndex(_All_belop_4, CType(4, Short))
		Me._All_belop_4.Location = New System.Drawing.Point(208, 104)
		Me._All_belop_4.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_belop_4, 0)
		Me.ErrorProvider.SetMinSize(_All_belop_4, 0)
		Me._All_belop_4.Name = "_All_belop_4"
		Me._All_belop_4.ReadOnly = True
		Me._All_belop_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_belop_4.Size = New System.Drawing.Size(81, 20)
		Me._All_belop_4.TabIndex = 22
		Me._All_belop_4.Text = "0"
		Me._All_belop_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._All_mnd_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_mnd_4, True)
		Me._All_mnd_4.BackColor = System.Drawing.SystemColors.Window
		Me._All_mnd_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_mnd_4, OPUS.UI.General.FieldType.RTFText)
		Me._All_mnd_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_mnd_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_mnd.SetIndex(_All_mnd_4, CType(4, Short))
		Me._All_mnd_4.Location = New System.Drawing.Point(152, 104)
		Me._All_mnd_4.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_mnd_4, 0)
		Me.ErrorProvider.SetMinSize(_All_mnd_4, 0)
		Me._All_mnd_4.Name = "_All_mnd_4"
		Me._All_mnd_4.ReadOnly = True
		Me._All_mnd_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_mnd_4.Size = New System.Drawing.Size(49, 20)
		Me._All_mnd_4.TabIndex = 21
		Me._All_belop_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_belop_3, True)
		Me._All_belop_3.BackColor = System.Drawing.SystemColors.Window
		Me._All_belop_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_belop_3, OPUS.UI.General.FieldType.RTFText)
		Me._All_belop_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_belop_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_belop.SetIndex(_All_belop_3, CType(3, Short))
		Me._All_belop_3.Location = New System.Drawing.Point(208, 80)
		Me._All_belop_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_belop_3, 0)
		Me.ErrorProvider.SetMinSize(_All_belop_3, 0)
		Me._All_belop_3.Name = "_All_belop_3"
		Me._All_belop_3.ReadOnly = True
		Me._All_belop_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_belop_3.Size = New System.Drawing.Size(81, 20)
		Me._All_belop_3.TabIndex = 18
		Me._All_belop_3.Text = "0"
		Me._All_belop_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._All_mnd_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_mnd_3, True)
		Me._All_mnd_3.BackColor = System.Drawing.SystemColors.Window
		Me._All_mnd_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_mnd_3, OPUS.UI.General.FieldType.RTFText)
		Me._All_mnd_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_mnd_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_mnd.SetIndex(_All_mnd_3, CType(3, Short))
		Me._All_mnd_3.Location = New System.Drawing.Point(152, 80)
		Me._All_mnd_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_mnd_3, 0)
		Me.ErrorProvider.SetMinSize(_All_mnd_3, 0)
		Me._All_mnd_3.Name = "_All_mnd_3"
		Me._All_mnd_3.ReadOnly = True
		Me._All_mnd_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_mnd_3.Size = New System.Drawing.Size(49, 20)
		Me._All_mnd_3.TabIndex = 17
		Me._All_belop_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_belop_2, True)
		Me._All_belop_2.BackColor = System.Drawing.SystemColors.Window
		Me._All_belop_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_belop_2, OPUS.UI.General.FieldType.RTFText)
		Me._All_belop_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_belop_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_belop.SetIndex(_All_belop_2, CType(2, Short))
		Me._All_belop_2.Location = New System.Drawing.Point(64, 128)
		Me._All_belop_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_belop_2, 0)
		Me.ErrorProvider.SetMinSize(_All_belop_2, 0)
		Me._All_belop_2.Name = "_All_belop_2"
		Me._All_belop_2.ReadOnly = True
		Me._All_belop_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_belop_2.Size = New System.Drawing.Size(81, 20)
		Me._All_belop_2.TabIndex = 24
		Me._All_belop_2.Text = "0"
		Me._All_belop_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._All_mnd_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_mnd_2, True)
		Me._All_mnd_2.BackColor = System.Drawing.SystemColors.Window
		Me._All_mnd_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_mnd_2, OPUS.UI.General.FieldType.RTFText)
		Me._All_mnd_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_mnd_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_mnd.SetIndex(_All_mnd_2, CType(2, Short))
		Me._All_mnd_2.Location = New System.Drawing.Point(8, 128)
		Me._All_mnd_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_mnd_2, 0)
		Me.ErrorProvider.SetMinSize(_All_mnd_2, 0)
		Me._All_mnd_2.Name = "_All_mnd_2"
		Me._All_mnd_2.ReadOnly = True
		Me._All_mnd_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_mnd_2.Size = New System.Drawing.Size(49, 20)
		Me._All_mnd_2.TabIndex = 23
		Me._All_belop_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_belop_1, True)
		Me._All_belop_1.BackColor = System.Drawing.SystemColors.Window
		Me._All_belop_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_belop_1, OPUS.UI.General.FieldType.RTFText)
		Me._All_belop_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_belop_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_belop.SetIndex(_All_belop_1, CType(1, Short))
		Me._All_belop_1.Location = New System.Drawing.Point(64, 104)
		Me._All_belop_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_belop_1, 0)
		Me.ErrorProvider.SetMinSize(_All_belop_1, 0)
		Me._All_belop_1.Name = "_All_belop_1"
		Me._All_belop_1.ReadOnly = True
		Me._All_belop_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_belop_1.Size = New System.Drawing.Size(81, 20)
		Me._All_belop_1.TabIndex = 20
		Me._All_belop_1.Text = "0"
		Me._All_belop_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._All_mnd_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_mnd_1, True)
		Me._All_mnd_1.BackColor = System.Drawing.SystemColors.Window
		Me._All_mnd_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_mnd_1, OPUS.UI.General.FieldType.RTFText)
		Me._All_mnd_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_mnd_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_mnd.SetIndex(_All_mnd_1, CType(1, Short))
		Me._All_mnd_1.Location = New System.Drawing.Point(8, 104)
		Me._All_mnd_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_mnd_1, 0)
		Me.ErrorProvider.SetMinSize(_All_mnd_1, 0)
		Me._All_mnd_1.Name = "_All_mnd_1"
		Me._All_mnd_1.ReadOnly = True
		Me._All_mnd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_mnd_1.Size = New System.Drawing.Size(49, 20)
		Me._All_mnd_1.TabIndex = 19
		Me._All_belop_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_belop_0, True)
		Me._All_belop_0.BackColor = System.Drawing.SystemColors.Window
		Me._All_belop_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_belop_0, OPUS.UI.General.FieldType.RTFText)
		Me._All_belop_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_belop_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_belop.SetIndex(_All_belop_0, CType(0, Short))
		Me._All_belop_0.Location = New System.Drawing.Point(64, 80)
		Me._All_belop_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_belop_0, 0)
		Me.ErrorProvider.SetMinSize(_All_belop_0, 0)
		Me._All_belop_0.Name = "_All_belop_0"
		Me._All_belop_0.ReadOnly = True
		Me._All_belop_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_belop_0.Size = New System.Drawing.Size(81, 20)
		Me._All_belop_0.TabIndex = 16
		Me._All_belop_0.Text = "0"
		Me._All_belop_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._All_mnd_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_All_mnd_0, True)
		Me._All_mnd_0.BackColor = System.Drawing.SystemColors.Window
		Me._All_mnd_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_All_mnd_0, OPUS.UI.General.FieldType.RTFText)
		Me._All_mnd_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._All_mnd_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.All_mnd.SetIndex(_All_mnd_0, CType(0, Short))
		Me._All_mnd_0.Location = New System.Drawing.Point(8, 80)
		Me._All_mnd_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_All_mnd_0, 0)
		Me.ErrorProvider.SetMinSize(_All_mnd_0, 0)
		Me._All_mnd_0.Name = "_All_mnd_0"
		Me._All_mnd_0.ReadOnly = True
		Me._All_mnd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._All_mnd_0.Size = New System.Drawing.Size(49, 20)
		Me._All_mnd_0.TabIndex = 15
		_SSPanel1_0.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(_SSPanel1_0, OPUS.Main.Entity.None)
		_SSPanel1_0.FlatStyle = System.Windows.Forms.FlatStyle.System
		_SSPanel1_0.Location = New System.Drawing.Point(8, 32)
		_SSPanel1_0.Name = "_SSPanel1_0"
		Me.PermissionProvider.SetPermission(_SSPanel1_0, OPUS.Main.Permission.Hide)
		_SSPanel1_0.Size = New System.Drawing.Size(55, 45)
		_SSPanel1_0.TabIndex = 65
		_SSPanel1_0.Text = "Samlings- räknings- månad"
		_SSPanel2_0.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(_SSPanel2_0, OPUS.Main.Entity.None)
		_SSPanel2_0.FlatStyle = System.Windows.Forms.FlatStyle.System
		_SSPanel2_0.Location = New System.Drawing.Point(64, 32)
		_SSPanel2_0.Name = "_SSPanel2_0"
		Me.PermissionProvider.SetPermission(_SSPanel2_0, OPUS.Main.Permission.Hide)
		_SSPanel2_0.Size = New System.Drawing.Size(81, 45)
		_SSPanel2_0.TabIndex = 66
		_SSPanel2_0.Text = "Ersättnings grundande arvode"
		_SSPanel3_0.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(_SSPanel3_0, OPUS.Main.Entity.None)
		_SSPanel3_0.FlatStyle = System.Windows.Forms.FlatStyle.System
		_SSPanel3_0.Location = New System.Drawing.Point(152, 32)
		_SSPanel3_0.Name = "_SSPanel3_0"
		Me.PermissionProvider.SetPermission(_SSPanel3_0, OPUS.Main.Permission.Hide)
		_SSPanel3_0.Size = New System.Drawing.Size(55, 45)
		_SSPanel3_0.TabIndex = 67
		_SSPanel3_0.Text = "Samlings- räknings- månad"
		_SSPanel4_0.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(_SSPanel4_0, OPUS.Main.Entity.None)
		_SSPanel4_0.FlatStyle = System.Windows.Forms.FlatStyle.System
		_SSPanel4_0.Location = New System.Drawing.Point(208, 32)
		_SSPanel4_0.Name = "_SSPanel4_0"
		Me.PermissionProvider.SetPermission(_SSPanel4_0, OPUS.Main.Permission.Hide)
		_SSPanel4_0.Size = New System.Drawing.Size(81, 45)
		_SSPanel4_0.TabIndex = 68
		_SSPanel4_0.Text = "Ersättnings grundande arvode"
		_SSPanel5_0.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(_SSPanel5_0, OPUS.Main.Entity.None)
		_SSPanel5_0.FlatStyle = System.Windows.Forms.FlatStyle.System
		_SSPanel5_0.Location = New System.Drawing.Point(8, 152)
		_SSPanel5_0.Name = "_SSPanel5_0"
		Me.PermissionProvider.SetPermission(_SSPanel5_0, OPUS.Main.Permission.Hide)
		_SSPanel5_0.Size = New System.Drawing.Size(193, 33)
		_SSPanel5_0.TabIndex = 69
		_SSPanel5_0.Text = "Summa ersättninggrundande arvode för tidigare delräkningar kr"
		Me.Line2.SetIndex(_Line2_0, CType(0, Short))
		_Line2_0.Location = New System.Drawing.Point(296, 136)
		_Line2_0.Name = "_Line2_0"
		_Line2_0.Size = New System.Drawing.Size(304, 1)
		_Line2_0.TabIndex = 130
		Me.Line1.SetIndex(_Line1_0, CType(0, Short))
		_Line1_0.Location = New System.Drawing.Point(296, 8)
		_Line1_0.Name = "_Line1_0"
		_Line1_0.Size = New System.Drawing.Size(1, 200)
		_Line1_0.TabIndex = 131
		_Label6_0.Cursor = System.Windows.Forms.Cursors.Default
		_Label6_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_Label6_0.ForeColor = System.Drawing.SystemColors.ControlText
		_Label6_0.Location = New System.Drawing.Point(408, 88)
		_Label6_0.Name = "_Label6_0"
		_Label6_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_Label6_0.Size = New System.Drawing.Size(105, 17)
		_Label6_0.TabIndex = 74
		_Label6_0.Text = "Patienten remitterad"
		_Label5_0.Cursor = System.Windows.Forms.Cursors.Default
		_Label5_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_Label5_0.ForeColor = System.Drawing.SystemColors.ControlText
		_Label5_0.Location = New System.Drawing.Point(304, 80)
		_Label5_0.Name = "_Label5_0"
		_Label5_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_Label5_0.Size = New System.Drawing.Size(95, 25)
		_Label5_0.TabIndex = 73
		_Label5_0.Text = "Behandl.perioden avslutad (datum)"
		_Label4_0.Cursor = System.Windows.Forms.Cursors.Default
		_Label4_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_Label4_0.ForeColor = System.Drawing.SystemColors.ControlText
		_Label4_0.Location = New System.Drawing.Point(408, 24)
		_Label4_0.Name = "_Label4_0"
		_Label4_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_Label4_0.Size = New System.Drawing.Size(195, 17)
		_Label4_0.TabIndex = 72
		_Label4_0.Text = "Förhandsprövad av annan tandläkare"
		_Label3_0.Cursor = System.Windows.Forms.Cursors.Default
		_Label3_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
		_Label3_0.Location = New System.Drawing.Point(304, 16)
		_Label3_0.Name = "_Label3_0"
		_Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_Label3_0.Size = New System.Drawing.Size(95, 25)
		_Label3_0.TabIndex = 71
		_Label3_0.Text = "Behandl.perioden påbörjad (datum)"
		_All_Sum_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		_All_Sum_0.Cursor = System.Windows.Forms.Cursors.Default
		_All_Sum_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_All_Sum_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.All_Sum.SetIndex(_All_Sum_0, CType(0, Short))
		_All_Sum_0.Location = New System.Drawing.Point(208, 152)
		_All_Sum_0.Name = "_All_Sum_0"
		_All_Sum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_All_Sum_0.Size = New System.Drawing.Size(81, 19)
		_All_Sum_0.TabIndex = 70
		_All_Sum_0.Text = "0"
		_All_Sum_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		_Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		_Label1_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		_Label1_0.Location = New System.Drawing.Point(8, 16)
		_Label1_0.Name = "_Label1_0"
		_Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_Label1_0.Size = New System.Drawing.Size(225, 17)
		_Label1_0.TabIndex = 64
		_Label1_0.Text = "Tidligare delräkning för behandlingsperiod"
		Me._Frame4_0.Controls.Add(_tSkattOrg_0)
		Me._Frame4_0.Controls.Add(_tchkSkattOrg_0)
		Me._Frame4_0.Controls.Add(_tchkSpesialist_0)
		Me._Frame4_0.Controls.Add(_tSted_0)
		Me._Frame4_0.Controls.Add(_tPost_0)
		Me._Frame4_0.Controls.Add(_tAdr2_0)
		Me._Frame4_0.Controls.Add(_tAdr1_0)
		Me._Frame4_0.Controls.Add(_tNavn_0)
		Me._Frame4_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame4_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame4_0.Location = New System.Drawing.Point(8, 8)
		Me._Frame4_0.Name = "_Frame4_0"
		Me._Frame4_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame4_0.Size = New System.Drawing.Size(297, 153)
		Me._Frame4_0.TabIndex = 61
		Me._Frame4_0.TabStop = False
		Me._Frame4_0.Text = "Tandläkare"
		Me._tSkattOrg_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_tSkattOrg_0, True)
		Me._tSkattOrg_0.BackColor = System.Drawing.SystemColors.Window
		Me._tSkattOrg_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_tSkattOrg_0, OPUS.UI.General.FieldType.RTFText)
		Me._tSkattOrg_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._tSkattOrg_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tSkattOrg.SetIndex(_tSkattOrg_0, CType(0, Short))
		Me._tSkattOrg_0.Location = New System.Drawing.Point(192, 120)
		Me._tSkattOrg_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_tSkattOrg_0, 0)
		Me.ErrorProvider.SetMinSize(_tSkattOrg_0, 0)
		Me._tSkattOrg_0.Name = "_tSkattOrg_0"
		Me._tSkattOrg_0.ReadOnly = True
		Me._tSkattOrg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._tSkattOrg_0.Size = New System.Drawing.Size(97, 20)
		Me._tSkattOrg_0.TabIndex = 7
		Me._tchkSkattOrg_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._tchkSkattOrg_0.DockingControl = Nothing
		Me._tchkSkattOrg_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._tchkSkattOrg_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tchkSkattOrg.SetIndex(_tchkSkattOrg_0, CType(0, Short))
		Me._tchkSkattOrg_0.Location = New System.Drawing.Point(112, 112)
		Me._tchkSkattOrg_0.Name = "_tchkSkattOrg_0"
		Me._tchkSkattOrg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._tchkSkattOrg_0.Size = New System.Drawing.Size(65, 33)
		Me._tchkSkattOrg_0.TabIndex = 6
		Me._tchkSkattOrg_0.Text = "F. skatt, org nr"
		Me._tchkSkattOrg_0.UseVisualStyleBackColor = False
		Me._tchkSpesialist_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._tchkSpesialist_0.DockingControl = Nothing
		Me._tchkSpesialist_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._tchkSpesialist_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tchkSpesialist.SetIndex(_tchkSpesialist_0, CType(0, Short))
		Me._tchkSpesialist_0.Location = New System.Drawing.Point(8, 112)
		Me._tchkSpesialist_0.Name = "_tchkSpesialist_0"
		Me._tchkSpesialist_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._tchkSpesialist_0.Size = New System.Drawing.Size(97, 33)
		Me._tchkSpesialist_0.TabIndex = 5
		Me._tchkSpesialist_0.Text = "Specialist med förhöjt arvode"
		Me._tchkSpesialist_0.UseVisualStyleBackColor = False
		Me._tSted_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_tSted_0, True)
		Me._tSted_0.BackColor = System.Drawing.SystemColors.Window
		Me._tSted_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_tSted_0, OPUS.UI.General.FieldType.RTFText)
		Me._tSted_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._tSted_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tSted.SetIndex(_tSted_0, CType(0, Short))
		Me._tSted_0.Location = New System.Drawing.Point(88, 88)
		Me._tSted_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_tSted_0, 0)
		Me.ErrorProvider.SetMinSize(_tSted_0, 0)
		Me._tSted_0.Name = "_tSted_0"
		Me._tSted_0.ReadOnly = True
		Me._tSted_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._tSted_0.Size = New System.Drawing.Size(201, 20)
		Me._tSted_0.TabIndex = 4
		Me._tPost_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_tPost_0, True)
		Me._tPost_0.BackColor = System.Drawing.SystemColors.Window
		Me._tPost_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_tPost_0, OPUS.UI.General.FieldType.RTFText)
		Me._tPost_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._tPost_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tPost.SetIndex(_tPost_0, CType(0, Short))
		Me._tPost_0.Location = New System.Drawing.Point(8, 88)
		Me._tPost_0.MaxLength = 6
		Me.ErrorProvider.SetMaxSize(_tPost_0, 0)
		Me.ErrorProvider.SetMinSize(_tPost_0, 0)
		Me._tPost_0.Name = "_tPost_0"
		Me._tPost_0.ReadOnly = True
		Me._tPost_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._tPost_0.Size = New System.Drawing.Size(73, 20)
		Me._tPost_0.TabIndex = 3
		Me._tAdr2_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(_tAdr2_0, True)
		Me._tAdr2_0.BackColor = System.Drawing.SystemColors.Window
		Me._tAdr2_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(_tAdr2_0, OPUS.UI.General.FieldType.RTFText)
		Me._tAdr2_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._tAdr2_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tAdr2.SetIndex(_tAdr2_0, CType(0, Short))
		Me._tAdr2_0.Location = New System.Drawing.Point(8, 64)
		Me._tAdr2_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(_tAdr2_0, 0)
	End Sub
#End Region 
End Class
