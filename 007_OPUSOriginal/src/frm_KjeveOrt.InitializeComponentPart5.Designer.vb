Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		'
		'Label19
		'
		Me.Label19.TabIndex = 81
		Me.Label19.Text = "Tidl. kj.ort. behandling"
		Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label18
		'
		Me.Label18.BorderColor = System.Drawing.Color.Black
		Me.Label18.BorderWidth = 1
		Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label18.Location = New System.Drawing.Point(8, 173)
		Me.Label18.Name = "Label18"
		Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label18.Size = New System.Drawing.Size(110, 14)
		Me.Label18.TabIndex = 78
		Me.Label18.Text = "Kjeveleddsproblemer"
		Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label17
		'
		Me.Label17.BorderColor = System.Drawing.Color.Black
		Me.Label17.BorderWidth = 1
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label17.Location = New System.Drawing.Point(8, 154)
		Me.Label17.Name = "Label17"
		Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label17.Size = New System.Drawing.Size(110, 15)
		Me.Label17.TabIndex = 76
		Me.Label17.Text = "Psykiske forhold"
		Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label14
		'
		Me.Label14.BorderColor = System.Drawing.Color.Black
		Me.Label14.BorderWidth = 1
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(8, 20)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(107, 15)
		Me.Label14.TabIndex = 73
		Me.Label14.Text = "Tidligere traumer"
		Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_chkKlinisk_Ovf_12
		'
		Me._chkKlinisk_Ovf_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkKlinisk_Ovf_12.DockingControl = Nothing
		Me._chkKlinisk_Ovf_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkKlinisk_Ovf_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_12, CType(12, Short))
		Me._chkKlinisk_Ovf_12.Location = New System.Drawing.Point(258, 16)
		Me._chkKlinisk_Ovf_12.Name = "_chkKlinisk_Ovf_12"
		Me._chkKlinisk_Ovf_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkKlinisk_Ovf_12.Size = New System.Drawing.Size(16, 19)
		Me._chkKlinisk_Ovf_12.TabIndex = 75
		Me._chkKlinisk_Ovf_12.UseVisualStyleBackColor = False
		'
		'_chkKlinisk_Ovf_13
		'
		Me._chkKlinisk_Ovf_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkKlinisk_Ovf_13.DockingControl = Nothing
		Me._chkKlinisk_Ovf_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkKlinisk_Ovf_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_13, CType(13, Short))
		Me._chkKlinisk_Ovf_13.Location = New System.Drawing.Point(258, 120)
		Me._chkKlinisk_Ovf_13.Name = "_chkKlinisk_Ovf_13"
		Me._chkKlinisk_Ovf_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkKlinisk_Ovf_13.Size = New System.Drawing.Size(16, 19)
		Me._chkKlinisk_Ovf_13.TabIndex = 295
		Me._chkKlinisk_Ovf_13.UseVisualStyleBackColor = False
		'
		'_chkKlinisk_Ovf_14
		'
		Me._chkKlinisk_Ovf_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkKlinisk_Ovf_14.DockingControl = Nothing
		Me._chkKlinisk_Ovf_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkKlinisk_Ovf_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_14, CType(14, Short))
		Me._chkKlinisk_Ovf_14.Location = New System.Drawing.Point(258, 168)
		Me._chkKlinisk_Ovf_14.Name = "_chkKlinisk_Ovf_14"
		Me._chkKlinisk_Ovf_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkKlinisk_Ovf_14.Size = New System.Drawing.Size(16, 19)
		Me._chkKlinisk_Ovf_14.TabIndex = 80
		Me._chkKlinisk_Ovf_14.UseVisualStyleBackColor = False
		'
		'OICbo
		'
		Me.ErrorProvider.SetAllowEmpty(Me.OICbo, True)
		Me.OICbo.BackColor = System.Drawing.SystemColors.Window
		Me.OICbo.Cursor = System.Windows.Forms.Cursors.Default
		Me.OICbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.OICbo, OPUS.UI.General.FieldType.TextBox)
		Me.OICbo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OICbo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.OICbo.IntegralHeight = False
		Me.OICbo.Location = New System.Drawing.Point(576, 398)
		Me.ErrorProvider.SetMaxSize(Me.OICbo, 0)
		Me.ErrorProvider.SetMinSize(Me.OICbo, 0)
		Me.OICbo.Name = "OICbo"
		Me.OICbo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OICbo.Size = New System.Drawing.Size(41, 22)
		Me.OICbo.TabIndex = 104
		Me.OICbo.Visible = False
		'
		'OILabel
		'
		Me.OILabel.BorderColor = System.Drawing.Color.Black
		Me.OILabel.BorderWidth = 1
		Me.OILabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.OILabel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OILabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OILabel.Location = New System.Drawing.Point(476, 400)
		Me.OILabel.Name = "OILabel"
		Me.OILabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OILabel.Size = New System.Drawing.Size(97, 17)
		Me.OILabel.TabIndex = 103
		Me.OILabel.Text = "Okklusjonsindeks"
		Me.OILabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.OILabel.Visible = False
		'
		'_ssTab_TabPage3
		'
		Me._ssTab_TabPage3.Controls.Add(Me.Label23)
		Me._ssTab_TabPage3.Controls.Add(Me.cmdModell_HentKlinisk)
		Me._ssTab_TabPage3.Controls.Add(Me.cmdModell_Tekster)
		Me._ssTab_TabPage3.Controls.Add(Me.Frame6)
		Me._ssTab_TabPage3.Controls.Add(Me._cboDato_3)
		Me._ssTab_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._ssTab_TabPage3.Name = "_ssTab_TabPage3"
		Me._ssTab_TabPage3.Size = New System.Drawing.Size(954, 441)
		Me._ssTab_TabPage3.TabIndex = 3
		Me._ssTab_TabPage3.Text = "Modellanalyse"
		Me._ssTab_TabPage3.UseVisualStyleBackColor = True
		'
		'Label23
		'
		Me.Label23.BorderColor = System.Drawing.Color.Black
		Me.Label23.BorderWidth = 1
		Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label23.Location = New System.Drawing.Point(557, 21)
		Me.Label23.Name = "Label23"
		Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label23.Size = New System.Drawing.Size(41, 17)
		Me.Label23.TabIndex = 159
		Me.Label23.Text = "Dato"
		Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'cmdModell_HentKlinisk
		'
		Me.cmdModell_HentKlinisk.BackColor = System.Drawing.Color.Transparent
		Me.cmdModell_HentKlinisk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdModell_HentKlinisk.DockingControl = Nothing
		Me.cmdModell_HentKlinisk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdModell_HentKlinisk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdModell_HentKlinisk.Location = New System.Drawing.Point(552, 216)
		Me.cmdModell_HentKlinisk.Name = "cmdModell_HentKlinisk"
		Me.cmdModell_HentKlinisk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdModell_HentKlinisk.Size = New System.Drawing.Size(137, 23)
		Me.cmdModell_HentKlinisk.TabIndex = 161
		Me.cmdModell_HentKlinisk.Text = "Hent &Kliniske data"
		Me.cmdModell_HentKlinisk.UseVisualStyleBackColor = False
		'
		'cmdModell_Tekster
		'
		Me.cmdModell_Tekster.BackColor = System.Drawing.Color.Transparent
		Me.cmdModell_Tekster.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdModell_Tekster.DockingControl = Nothing
		Me.cmdModell_Tekster.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdModell_Tekster.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdModell_Tekster.Location = New System.Drawing.Point(552, 245)
		Me.cmdModell_Tekster.Name = "cmdModell_Tekster"
		Me.cmdModell_Tekster.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdModell_Tekster.Size = New System.Drawing.Size(137, 23)
		Me.cmdModell_Tekster.TabIndex = 162
		Me.cmdModell_Tekster.Text = "Hent &Tekster"
		Me.cmdModell_Tekster.UseVisualStyleBackColor = False
		'
		'Frame6
		'
		Me.Frame6.Controls.Add(Me._txtModell_0)
		Me.Frame6.Controls.Add(Me._txtModell_1)
		Me.Frame6.Controls.Add(Me._txtModell_3)
		Me.Frame6.Controls.Add(Me._txtModell_2)
		Me.Frame6.Controls.Add(Me._txtModell_4)
		Me.Frame6.Controls.Add(Me._txtModell_5)
		Me.Frame6.Controls.Add(Me._chkModell_Tvang_0)
		Me.Frame6.Controls.Add(Me._txtModell_7)
		Me.Frame6.Controls.Add(Me._txtModell_8)
		Me.Frame6.Controls.Add(Me.cboModell_Angle)
		Me.Frame6.Controls.Add(Me._chkModell_Tvang_1)
		Me.Frame6.Controls.Add(Me._chkModell_Ovf_0)
		Me.Frame6.Controls.Add(Me._chkModell_Ovf_1)
		Me.Frame6.Controls.Add(Me._chkModell_Ovf_2)
		Me.Frame6.Controls.Add(Me._chkModell_Ovf_3)
		Me.Frame6.Controls.Add(Me._chkModell_Ovf_4)
		Me.Frame6.Controls.Add(Me._chkModell_Ovf_5)
		Me.Frame6.Controls.Add(Me._chkModell_Ovf_6)
		Me.Frame6.Controls.Add(Me._chkModell_Ovf_7)
		Me.Frame6.Controls.Add(Me._chkModell_Ovf_8)
		Me.Frame6.Controls.Add(Me._txtModell_6)
		Me.Frame6.Controls.Add(Me._cboModell_MidtLinje_0)
		Me.Frame6.Controls.Add(Me._cboModell_MidtLinje_1)
		Me.Frame6.Controls.Add(Me._cboModell_MidtLinje_2)
		Me.Frame6.Controls.Add(Me._cboModell_MidtLinje_3)
		Me.Frame6.Controls.Add(Me._cboModell_Plass_0)
		Me.Frame6.Controls.Add(Me._cboModell_Plass_1)
		Me.Frame6.Controls.Add(Me._cboModell_Plass_2)
		Me.Frame6.Controls.Add(Me._cboModell_Plass_3)
		Me.Frame6.Controls.Add(Me._cboModell_Plass_4)
		Me.Frame6.Controls.Add(Me._cboModell_Plass_5)
		Me.Frame6.Controls.Add(Me.cboModell_Tvang)
		Me.Frame6.Controls.Add(Me.txtModell_Tvang)
		Me.Frame6.Controls.Add(Me._cboModell_TannRel_0)
		Me.Frame6.Controls.Add(Me._cboModell_TannRel_1)
		Me.Frame6.Controls.Add(Me._cboModell_TannRel_2)
		Me.Frame6.Controls.Add(Me._cboModell_TannRel_3)
		Me.Frame6.Controls.Add(Me._chkModell_Ovf_9)
		Me.Frame6.Controls.Add(Me.Label65)
		Me.Frame6.Controls.Add(Me.Label64)
		Me.Frame6.Controls.Add(Me.Label63)
		Me.Frame6.Controls.Add(Me.Label62)
		Me.Frame6.Controls.Add(Me.Label15)
		Me.Frame6.Controls.Add(Me.Label24)
		Me.Frame6.Controls.Add(Me.Label25)
		Me.Frame6.Controls.Add(Me.Label26)
		Me.Frame6.Controls.Add(Me.Label27)
		Me.Frame6.Controls.Add(Me.Label28)
		Me.Frame6.Controls.Add(Me.Label29)
		Me.Frame6.Controls.Add(Me.Label30)
		Me.Frame6.Controls.Add(Me.Label31)
		Me.Frame6.Controls.Add(Me.Label51)
		Me.Frame6.Controls.Add(Me.Label52)
		Me.Frame6.Controls.Add(Me.Label53)
		Me.Frame6.Controls.Add(Me.Label54)
		Me.Frame6.Controls.Add(Me.Label55)
		Me.Frame6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame6.Location = New System.Drawing.Point(8, 3)
		Me.Frame6.Name = "Frame6"
		Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame6.Size = New System.Drawing.Size(537, 275)
		Me.Frame6.TabIndex = 107
		Me.Frame6.TabStop = False
		Me.Frame6.Text = "Modellanalyse"
		'
		'_txtModell_0
		'
		Me._txtModell_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtModell_0, True)
		Me._txtModell_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtModell_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtModell_0, OPUS.UI.General.FieldType.TextBox)
		Me._txtModell_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtModell_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModell.SetIndex(Me._txtModell_0, CType(0, Short))
		Me._txtModell_0.Location = New System.Drawing.Point(256, 14)
		Me._txtModell_0.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtModell_0, 0)
		Me.ErrorProvider.SetMinSize(Me._txtModell_0, 0)
		Me._txtModell_0.Name = "_txtModell_0"
		Me._txtModell_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtModell_0.Size = New System.Drawing.Size(249, 20)
		Me._txtModell_0.TabIndex = 110
		'
		'_txtModell_1
		'
		Me._txtModell_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtModell_1, True)
		Me._txtModell_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtModell_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtModell_1, OPUS.UI.General.FieldType.TextBox)
		Me._txtModell_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtModell_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModell.SetIndex(Me._txtModell_1, CType(1, Short))
		Me._txtModell_1.Location = New System.Drawing.Point(160, 59)
		Me._txtModell_1.MaxLength = 3
		Me.ErrorProvider.SetMaxSize(Me._txtModell_1, 0)
		Me.ErrorProvider.SetMinSize(Me._txtModell_1, 0)
		Me._txtModell_1.Name = "_txtModell_1"
		Me._txtModell_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtModell_1.Size = New System.Drawing.Size(33, 20)
		Me._txtModell_1.TabIndex = 123
		'
		'_txtModell_3
		'
		Me._txtModell_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtModell_3, True)
		Me._txtModell_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtModell_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtModell_3, OPUS.UI.General.FieldType.TextBox)
		Me._txtModell_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtModell_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModell.SetIndex(Me._txtModell_3, CType(3, Short))
		Me._txtModell_3.Location = New System.Drawing.Point(160, 78)
		Me._txtModell_3.MaxLength = 3
		Me.ErrorProvider.SetMaxSize(Me._txtModell_3, 0)
		Me.ErrorProvider.SetMinSize(Me._txtModell_3, 0)
		Me._txtModell_3.Name = "_txtModell_3"
		Me._txtModell_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtModell_3.Size = New System.Drawing.Size(33, 20)
		Me._txtModell_3.TabIndex = 127
		'
		'_txtModell_2
		'
		Me._txtModell_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtModell_2, True)
		Me._txtModell_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtModell_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtModell_2, OPUS.UI.General.FieldType.TextBox)
		Me._txtModell_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtModell_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModell.SetIndex(Me._txtModell_2, CType(2, Short))
		Me._txtModell_2.Location = New System.Drawing.Point(200, 59)
		Me._txtModell_2.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtModell_2, 0)
		Me.ErrorProvider.SetMinSize(Me._txtModell_2, 0)
		Me._txtModell_2.Name = "_txtModell_2"
		Me._txtModell_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtModell_2.Size = New System.Drawing.Size(305, 20)
		Me._txtModell_2.TabIndex = 124
		'
		'_txtModell_4
		'
		Me._txtModell_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtModell_4, True)
		Me._txtModell_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtModell_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtModell_4, OPUS.UI.General.FieldType.TextBox)
		Me._txtModell_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtModell_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModell.SetIndex(Me._txtModell_4, CType(4, Short))
		Me._txtModell_4.Location = New System.Drawing.Point(200, 78)
		Me._txtModell_4.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtModell_4, 0)
		Me.ErrorProvider.SetMinSize(Me._txtModell_4, 0)
		Me._txtModell_4.Name = "_txtModell_4"
		Me._txtModell_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtModell_4.Size = New System.Drawing.Size(305, 20)
		Me._txtModell_4.TabIndex = 128
		'
		'_txtModell_5
		'
		Me._txtModell_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtModell_5, True)
		Me._txtModell_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtModell_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtModell_5, OPUS.UI.General.FieldType.TextBox)
		Me._txtModell_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtModell_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModell.SetIndex(Me._txtModell_5, CType(5, Short))
		Me._txtModell_5.Location = New System.Drawing.Point(160, 97)
		Me._txtModell_5.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtModell_5, 0)
		Me.ErrorProvider.SetMinSize(Me._txtModell_5, 0)
		Me._txtModell_5.Name = "_txtModell_5"
		Me._txtModell_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtModell_5.Size = New System.Drawing.Size(345, 20)
		Me._txtModell_5.TabIndex = 131
		'
		'_chkModell_Tvang_0
		'
		Me._chkModell_Tvang_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Tvang_0.DockingControl = Nothing
		Me._chkModell_Tvang_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Tvang_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Tvang.SetIndex(Me._chkModell_Tvang_0, CType(0, Short))
		Me._chkModell_Tvang_0.Location = New System.Drawing.Point(8, 224)
		Me._chkModell_Tvang_0.Name = "_chkModell_Tvang_0"
		Me._chkModell_Tvang_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Tvang_0.Size = New System.Drawing.Size(145, 19)
		Me._chkModell_Tvang_0.TabIndex = 157
		Me._chkModell_Tvang_0.Text = "Tvangsføring H"
		Me._chkModell_Tvang_0.UseVisualStyleBackColor = False
		Me._chkModell_Tvang_0.Visible = False
		'
		'_txtModell_7
		'
		Me._txtModell_7.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtModell_7, True)
		Me._txtModell_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtModell_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtModell_7, OPUS.UI.General.FieldType.TextBox)
		Me._txtModell_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtModell_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModell.SetIndex(Me._txtModell_7, CType(7, Short))
		Me._txtModell_7.Location = New System.Drawing.Point(304, 185)
		Me._txtModell_7.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtModell_7, 0)
		Me.ErrorProvider.SetMinSize(Me._txtModell_7, 0)
		Me._txtModell_7.Name = "_txtModell_7"
		Me._txtModell_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtModell_7.Size = New System.Drawing.Size(201, 20)
		Me._txtModell_7.TabIndex = 152
		'
		'_txtModell_8
		'
		Me._txtModell_8.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtModell_8, True)
		Me._txtModell_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtModell_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtModell_8, OPUS.UI.General.FieldType.TextBox)
		Me._txtModell_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtModell_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModell.SetIndex(Me._txtModell_8, CType(8, Short))
		Me._txtModell_8.Location = New System.Drawing.Point(160, 208)
		Me._txtModell_8.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtModell_8, 0)
		Me.ErrorProvider.SetMinSize(Me._txtModell_8, 0)
		Me._txtModell_8.Multiline = True
		Me._txtModell_8.Name = "_txtModell_8"
		Me._txtModell_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtModell_8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtModell_8.Size = New System.Drawing.Size(345, 57)
		Me._txtModell_8.TabIndex = 155
		'
		'cboModell_Angle
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboModell_Angle, True)
		Me.cboModell_Angle.BackColor = System.Drawing.SystemColors.Window
		Me.cboModell_Angle.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboModell_Angle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboModell_Angle, OPUS.UI.General.FieldType.TextBox)
		Me.cboModell_Angle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboModell_Angle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_Angle.IntegralHeight = False
		Me.cboModell_Angle.Location = New System.Drawing.Point(160, 13)
		Me.ErrorProvider.SetMaxSize(Me.cboModell_Angle, 0)
		Me.ErrorProvider.SetMinSize(Me.cboModell_Angle, 0)
		Me.cboModell_Angle.Name = "cboModell_Angle"
		Me.cboModell_Angle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboModell_Angle.Size = New System.Drawing.Size(89, 22)
		Me.cboModell_Angle.TabIndex = 109
		'
		'_chkModell_Tvang_1
		'
		Me._chkModell_Tvang_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Tvang_1.DockingControl = Nothing
		Me._chkModell_Tvang_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Tvang_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Tvang.SetIndex(Me._chkModell_Tvang_1, CType(1, Short))
		Me._chkModell_Tvang_1.Location = New System.Drawing.Point(8, 248)
		Me._chkModell_Tvang_1.Name = "_chkModell_Tvang_1"
		Me._chkModell_Tvang_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Tvang_1.Size = New System.Drawing.Size(145, 19)
		Me._chkModell_Tvang_1.TabIndex = 158
		Me._chkModell_Tvang_1.Text = "Tvangsføring V"
		Me._chkModell_Tvang_1.UseVisualStyleBackColor = False
		Me._chkModell_Tvang_1.Visible = False
		'
		'_chkModell_Ovf_0
		'
		Me._chkModell_Ovf_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Ovf_0.DockingControl = Nothing
		Me._chkModell_Ovf_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Ovf_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Ovf.SetIndex(Me._chkModell_Ovf_0, CType(0, Short))
		Me._chkModell_Ovf_0.Location = New System.Drawing.Point(512, 14)
		Me._chkModell_Ovf_0.Name = "_chkModell_Ovf_0"
		Me._chkModell_Ovf_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Ovf_0.Size = New System.Drawing.Size(16, 19)
		Me._chkModell_Ovf_0.TabIndex = 111
		Me._chkModell_Ovf_0.UseVisualStyleBackColor = False
		'
		'_chkModell_Ovf_1
		'
		Me._chkModell_Ovf_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Ovf_1.DockingControl = Nothing
		Me._chkModell_Ovf_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Ovf_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Ovf.SetIndex(Me._chkModell_Ovf_1, CType(1, Short))
		Me._chkModell_Ovf_1.Location = New System.Drawing.Point(512, 59)
		Me._chkModell_Ovf_1.Name = "_chkModell_Ovf_1"
		Me._chkModell_Ovf_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Ovf_1.Size = New System.Drawing.Size(16, 19)
		Me._chkModell_Ovf_1.TabIndex = 125
		Me._chkModell_Ovf_1.UseVisualStyleBackColor = False
		'
		'_chkModell_Ovf_2
		'
		Me._chkModell_Ovf_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Ovf_2.DockingControl = Nothing
		Me._chkModell_Ovf_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Ovf_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Ovf.SetIndex(Me._chkModell_Ovf_2, CType(2, Short))
		Me._chkModell_Ovf_2.Location = New System.Drawing.Point(512, 78)
		Me._chkModell_Ovf_2.Name = "_chkModell_Ovf_2"
		Me._chkModell_Ovf_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Ovf_2.Size = New System.Drawing.Size(16, 19)
		Me._chkModell_Ovf_2.TabIndex = 129
		Me._chkModell_Ovf_2.UseVisualStyleBackColor = False
		'
		'_chkModell_Ovf_3
		'
		Me._chkModell_Ovf_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Ovf_3.DockingControl = Nothing
		Me._chkModell_Ovf_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Ovf_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Ovf.SetIndex(Me._chkModell_Ovf_3, CType(3, Short))
		Me._chkModell_Ovf_3.Location = New System.Drawing.Point(512, 97)
		Me._chkModell_Ovf_3.Name = "_chkModell_Ovf_3"
		Me._chkModell_Ovf_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Ovf_3.Size = New System.Drawing.Size(16, 19)
		Me._chkModell_Ovf_3.TabIndex = 132
		Me._chkModell_Ovf_3.UseVisualStyleBackColor = False
		'
		'_chkModell_Ovf_4
		'
		Me._chkModell_Ovf_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Ovf_4.DockingControl = Nothing
		Me._chkModell_Ovf_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Ovf_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Ovf.SetIndex(Me._chkModell_Ovf_4, CType(4, Short))
		Me._chkModell_Ovf_4.Location = New System.Drawing.Point(512, 117)
		Me._chkModell_Ovf_4.Name = "_chkModell_Ovf_4"
		Me._chkModell_Ovf_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Ovf_4.Size = New System.Drawing.Size(16, 19)
		Me._chkModell_Ovf_4.TabIndex = 140
		Me._chkModell_Ovf_4.UseVisualStyleBackColor = False
		'
		'_chkModell_Ovf_5
		'
		Me._chkModell_Ovf_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Ovf_5.DockingControl = Nothing
		Me._chkModell_Ovf_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Ovf_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Ovf.SetIndex(Me._chkModell_Ovf_5, CType(5, Short))
		Me._chkModell_Ovf_5.Location = New System.Drawing.Point(512, 140)
		Me._chkModell_Ovf_5.Name = "_chkModell_Ovf_5"
		Me._chkModell_Ovf_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Ovf_5.Size = New System.Drawing.Size(16, 19)
		Me._chkModell_Ovf_5.TabIndex = 141
		Me._chkModell_Ovf_5.UseVisualStyleBackColor = False
		'
		'_chkModell_Ovf_6
		'
		Me._chkModell_Ovf_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Ovf_6.DockingControl = Nothing
		Me._chkModell_Ovf_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Ovf_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Ovf.SetIndex(Me._chkModell_Ovf_6, CType(6, Short))
		Me._chkModell_Ovf_6.Location = New System.Drawing.Point(512, 163)
		Me._chkModell_Ovf_6.Name = "_chkModell_Ovf_6"
		Me._chkModell_Ovf_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Ovf_6.Size = New System.Drawing.Size(16, 19)
		Me._chkModell_Ovf_6.TabIndex = 147
		Me._chkModell_Ovf_6.UseVisualStyleBackColor = False
		'
		'_chkModell_Ovf_7
		'
		Me._chkModell_Ovf_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Ovf_7.DockingControl = Nothing
		Me._chkModell_Ovf_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Ovf_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Ovf.SetIndex(Me._chkModell_Ovf_7, CType(7, Short))
		Me._chkModell_Ovf_7.Location = New System.Drawing.Point(512, 185)
		Me._chkModell_Ovf_7.Name = "_chkModell_Ovf_7"
		Me._chkModell_Ovf_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Ovf_7.Size = New System.Drawing.Size(16, 19)
		Me._chkModell_Ovf_7.TabIndex = 153
		Me._chkModell_Ovf_7.UseVisualStyleBackColor = False
		'
		'_chkModell_Ovf_8
		'
		Me._chkModell_Ovf_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Ovf_8.DockingControl = Nothing
		Me._chkModell_Ovf_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Ovf_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Ovf.SetIndex(Me._chkModell_Ovf_8, CType(8, Short))
		Me._chkModell_Ovf_8.Location = New System.Drawing.Point(512, 208)
		Me._chkModell_Ovf_8.Name = "_chkModell_Ovf_8"
		Me._chkModell_Ovf_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Ovf_8.Size = New System.Drawing.Size(16, 19)
		Me._chkModell_Ovf_8.TabIndex = 156
		Me._chkModell_Ovf_8.UseVisualStyleBackColor = False
		'
		'_txtModell_6
		'
		Me._txtModell_6.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtModell_6, True)
		Me._txtModell_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtModell_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtModell_6, OPUS.UI.General.FieldType.TextBox)
		Me._txtModell_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtModell_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModell.SetIndex(Me._txtModell_6, CType(6, Short))
		Me._txtModell_6.Location = New System.Drawing.Point(304, 163)
		Me._txtModell_6.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtModell_6, 0)
		Me.ErrorProvider.SetMinSize(Me._txtModell_6, 0)
		Me._txtModell_6.Name = "_txtModell_6"
		Me._txtModell_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtModell_6.Size = New System.Drawing.Size(201, 20)
		Me._txtModell_6.TabIndex = 146
		'
		'_cboModell_MidtLinje_0
		'
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_MidtLinje_0, True)
		Me._cboModell_MidtLinje_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_MidtLinje_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_MidtLinje_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_MidtLinje_0, OPUS.UI.General.FieldType.TextBox)
		Me._cboModell_MidtLinje_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_MidtLinje_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_MidtLinje.SetIndex(Me._cboModell_MidtLinje_0, CType(0, Short))
		Me._cboModell_MidtLinje_0.IntegralHeight = False
		Me._cboModell_MidtLinje_0.Location = New System.Drawing.Point(160, 117)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_MidtLinje_0, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_MidtLinje_0, 0)
		Me._cboModell_MidtLinje_0.Name = "_cboModell_MidtLinje_0"
		Me._cboModell_MidtLinje_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_MidtLinje_0.Size = New System.Drawing.Size(41, 22)
		Me._cboModell_MidtLinje_0.TabIndex = 134
		'
		'_cboModell_MidtLinje_1
		'
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_MidtLinje_1, True)
		Me._cboModell_MidtLinje_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_MidtLinje_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_MidtLinje_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_MidtLinje_1, OPUS.UI.General.FieldType.TextBox)
		Me._cboModell_MidtLinje_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_MidtLinje_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_MidtLinje.SetIndex(Me._cboModell_MidtLinje_1, CType(1, Short))
		Me._cboModell_MidtLinje_1.IntegralHeight = False
		Me._cboModell_MidtLinje_1.Location = New System.Drawing.Point(224, 117)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_MidtLinje_1, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_MidtLinje_1, 0)
		Me._cboModell_MidtLinje_1.Name = "_cboModell_MidtLinje_1"
		Me._cboModell_MidtLinje_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_MidtLinje_1.Size = New System.Drawing.Size(41, 22)
		Me._cboModell_MidtLinje_1.TabIndex = 135
		'
		'_cboModell_MidtLinje_2
		'
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_MidtLinje_2, True)
		Me._cboModell_MidtLinje_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_MidtLinje_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_MidtLinje_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_MidtLinje_2, OPUS.UI.General.FieldType.TextBox)
		Me._cboModell_MidtLinje_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_MidtLinje_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_MidtLinje.SetIndex(Me._cboModell_MidtLinje_2, CType(2, Short))
		Me._cboModell_MidtLinje_2.IntegralHeight = False
		Me._cboModell_MidtLinje_2.Location = New System.Drawing.Point(160, 140)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_MidtLinje_2, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_MidtLinje_2, 0)
		Me._cboModell_MidtLinje_2.Name = "_cboModell_MidtLinje_2"
		Me._cboModell_MidtLinje_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_MidtLinje_2.Size = New System.Drawing.Size(41, 22)
		Me._cboModell_MidtLinje_2.TabIndex = 136
		'
		'_cboModell_MidtLinje_3
		'
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_MidtLinje_3, True)
		Me._cboModell_MidtLinje_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_MidtLinje_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_MidtLinje_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_MidtLinje_3, OPUS.UI.General.FieldType.TextBox)
		Me._cboModell_MidtLinje_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_MidtLinje_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_MidtLinje.SetIndex(Me._cboModell_MidtLinje_3, CType(3, Short))
		Me._cboModell_MidtLinje_3.IntegralHeight = False
		Me._cboModell_MidtLinje_3.Location = New System.Drawing.Point(224, 140)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_MidtLinje_3, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_MidtLinje_3, 0)
		Me._cboModell_MidtLinje_3.Name = "_cboModell_MidtLinje_3"
		Me._cboModell_MidtLinje_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_MidtLinje_3.Size = New System.Drawing.Size(41, 22)
	End Sub
#End Region
End Class
