Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
		Me._cboModell_MidtLinje_3.TabIndex = 137
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_Plass_0, True)
		Me._cboModell_Plass_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_Plass_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_Plass_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_Plass_0, OPUS.UI.General.FieldType.TextField)
		Me._cboModell_Plass_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_Plass_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_Plass.SetIndex(Me._cboModell_Plass_0, CType(0, Short))
		Me._cboModell_Plass_0.IntegralHeight = False
		Me._cboModell_Plass_0.Location = New System.Drawing.Point(160, 163)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_Plass_0, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_Plass_0, 0)
		Me._cboModell_Plass_0.Name = "_cboModell_Plass_0"
		Me._cboModell_Plass_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_Plass_0.Size = New System.Drawing.Size(41, 22)
		Me._cboModell_Plass_0.TabIndex = 143
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_Plass_1, True)
		Me._cboModell_Plass_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_Plass_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_Plass_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_Plass_1, OPUS.UI.General.FieldType.TextField)
		Me._cboModell_Plass_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_Plass_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_Plass.SetIndex(Me._cboModell_Plass_1, CType(1, Short))
		Me._cboModell_Plass_1.IntegralHeight = False
		Me._cboModell_Plass_1.Location = New System.Drawing.Point(208, 163)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_Plass_1, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_Plass_1, 0)
		Me._cboModell_Plass_1.Name = "_cboModell_Plass_1"
		Me._cboModell_Plass_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_Plass_1.Size = New System.Drawing.Size(41, 22)
		Me._cboModell_Plass_1.TabIndex = 144
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_Plass_2, True)
		Me._cboModell_Plass_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_Plass_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_Plass_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_Plass_2, OPUS.UI.General.FieldType.TextField)
		Me._cboModell_Plass_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_Plass_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_Plass.SetIndex(Me._cboModell_Plass_2, CType(2, Short))
		Me._cboModell_Plass_2.IntegralHeight = False
		Me._cboModell_Plass_2.Location = New System.Drawing.Point(256, 163)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_Plass_2, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_Plass_2, 0)
		Me._cboModell_Plass_2.Name = "_cboModell_Plass_2"
		Me._cboModell_Plass_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_Plass_2.Size = New System.Drawing.Size(41, 22)
		Me._cboModell_Plass_2.TabIndex = 145
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_Plass_3, True)
		Me._cboModell_Plass_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_Plass_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_Plass_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_Plass_3, OPUS.UI.General.FieldType.TextField)
		Me._cboModell_Plass_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_Plass_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_Plass.SetIndex(Me._cboModell_Plass_3, CType(3, Short))
		Me._cboModell_Plass_3.IntegralHeight = False
		Me._cboModell_Plass_3.Location = New System.Drawing.Point(160, 185)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_Plass_3, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_Plass_3, 0)
		Me._cboModell_Plass_3.Name = "_cboModell_Plass_3"
		Me._cboModell_Plass_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_Plass_3.Size = New System.Drawing.Size(41, 22)
		Me._cboModell_Plass_3.TabIndex = 149
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_Plass_4, True)
		Me._cboModell_Plass_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_Plass_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_Plass_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_Plass_4, OPUS.UI.General.FieldType.TextField)
		Me._cboModell_Plass_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_Plass_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_Plass.SetIndex(Me._cboModell_Plass_4, CType(4, Short))
		Me._cboModell_Plass_4.IntegralHeight = False
		Me._cboModell_Plass_4.Location = New System.Drawing.Point(208, 185)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_Plass_4, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_Plass_4, 0)
		Me._cboModell_Plass_4.Name = "_cboModell_Plass_4"
		Me._cboModell_Plass_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_Plass_4.Size = New System.Drawing.Size(41, 22)
		Me._cboModell_Plass_4.TabIndex = 150
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_Plass_5, True)
		Me._cboModell_Plass_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_Plass_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_Plass_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_Plass_5, OPUS.UI.General.FieldType.TextField)
		Me._cboModell_Plass_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_Plass_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_Plass.SetIndex(Me._cboModell_Plass_5, CType(5, Short))
		Me._cboModell_Plass_5.IntegralHeight = False
		Me._cboModell_Plass_5.Location = New System.Drawing.Point(256, 185)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_Plass_5, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_Plass_5, 0)
		Me._cboModell_Plass_5.Name = "_cboModell_Plass_5"
		Me._cboModell_Plass_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_Plass_5.Size = New System.Drawing.Size(41, 22)
		Me._cboModell_Plass_5.TabIndex = 151
		Me.ErrorProvider.SetAllowEmpty(Me.cboModell_Tvang, True)
		Me.cboModell_Tvang.BackColor = System.Drawing.SystemColors.Window
		Me.cboModell_Tvang.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboModell_Tvang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboModell_Tvang, OPUS.UI.General.FieldType.TextField)
		Me.cboModell_Tvang.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboModell_Tvang.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_Tvang.IntegralHeight = False
		Me.cboModell_Tvang.Location = New System.Drawing.Point(328, 128)
		Me.ErrorProvider.SetMaxSize(Me.cboModell_Tvang, 0)
		Me.ErrorProvider.SetMinSize(Me.cboModell_Tvang, 0)
		Me.cboModell_Tvang.Name = "cboModell_Tvang"
		Me.cboModell_Tvang.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboModell_Tvang.Size = New System.Drawing.Size(41, 22)
		Me.cboModell_Tvang.TabIndex = 138
		Me.txtModell_Tvang.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtModell_Tvang, True)
		Me.txtModell_Tvang.BackColor = System.Drawing.SystemColors.Window
		Me.txtModell_Tvang.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtModell_Tvang, OPUS.UI.General.FieldType.TextField)
		Me.txtModell_Tvang.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtModell_Tvang.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModell_Tvang.Location = New System.Drawing.Point(368, 128)
		Me.txtModell_Tvang.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me.txtModell_Tvang, 0)
		Me.ErrorProvider.SetMinSize(Me.txtModell_Tvang, 0)
		Me.txtModell_Tvang.Name = "txtModell_Tvang"
		Me.txtModell_Tvang.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtModell_Tvang.Size = New System.Drawing.Size(137, 20)
		Me.txtModell_Tvang.TabIndex = 139
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_TannRel_0, True)
		Me._cboModell_TannRel_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_TannRel_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_TannRel_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_TannRel_0, OPUS.UI.General.FieldType.TextField)
		Me._cboModell_TannRel_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_TannRel_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_TannRel.SetIndex(Me._cboModell_TannRel_0, CType(0, Short))
		Me._cboModell_TannRel_0.IntegralHeight = False
		Me._cboModell_TannRel_0.Location = New System.Drawing.Point(194, 36)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_TannRel_0, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_TannRel_0, 0)
		Me._cboModell_TannRel_0.Name = "_cboModell_TannRel_0"
		Me._cboModell_TannRel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_TannRel_0.Size = New System.Drawing.Size(49, 22)
		Me._cboModell_TannRel_0.TabIndex = 114
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_TannRel_1, True)
		Me._cboModell_TannRel_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_TannRel_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_TannRel_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_TannRel_1, OPUS.UI.General.FieldType.TextField)
		Me._cboModell_TannRel_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_TannRel_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_TannRel.SetIndex(Me._cboModell_TannRel_1, CType(1, Short))
		Me._cboModell_TannRel_1.IntegralHeight = False
		Me._cboModell_TannRel_1.Location = New System.Drawing.Point(276, 36)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_TannRel_1, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_TannRel_1, 0)
		Me._cboModell_TannRel_1.Name = "_cboModell_TannRel_1"
		Me._cboModell_TannRel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_TannRel_1.Size = New System.Drawing.Size(49, 22)
		Me._cboModell_TannRel_1.TabIndex = 116
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_TannRel_2, True)
		Me._cboModell_TannRel_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_TannRel_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_TannRel_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_TannRel_2, OPUS.UI.General.FieldType.TextField)
		Me._cboModell_TannRel_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_TannRel_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_TannRel.SetIndex(Me._cboModell_TannRel_2, CType(2, Short))
		Me._cboModell_TannRel_2.IntegralHeight = False
		Me._cboModell_TannRel_2.Location = New System.Drawing.Point(358, 36)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_TannRel_2, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_TannRel_2, 0)
		Me._cboModell_TannRel_2.Name = "_cboModell_TannRel_2"
		Me._cboModell_TannRel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_TannRel_2.Size = New System.Drawing.Size(49, 22)
		Me._cboModell_TannRel_2.TabIndex = 118
		Me.ErrorProvider.SetAllowEmpty(Me._cboModell_TannRel_3, True)
		Me._cboModell_TannRel_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboModell_TannRel_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboModell_TannRel_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboModell_TannRel_3, OPUS.UI.General.FieldType.TextField)
		Me._cboModell_TannRel_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboModell_TannRel_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboModell_TannRel.SetIndex(Me._cboModell_TannRel_3, CType(3, Short))
		Me._cboModell_TannRel_3.IntegralHeight = False
		Me._cboModell_TannRel_3.Location = New System.Drawing.Point(440, 36)
		Me.ErrorProvider.SetMaxSize(Me._cboModell_TannRel_3, 0)
		Me.ErrorProvider.SetMinSize(Me._cboModell_TannRel_3, 0)
		Me._cboModell_TannRel_3.Name = "_cboModell_TannRel_3"
		Me._cboModell_TannRel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboModell_TannRel_3.Size = New System.Drawing.Size(49, 22)
		Me._cboModell_TannRel_3.TabIndex = 120
		Me._chkModell_Ovf_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkModell_Ovf_9.DockingControl = Nothing
		Me._chkModell_Ovf_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkModell_Ovf_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModell_Ovf.SetIndex(Me._chkModell_Ovf_9, CType(9, Short))
		Me._chkModell_Ovf_9.Location = New System.Drawing.Point(512, 36)
		Me._chkModell_Ovf_9.Name = "_chkModell_Ovf_9"
		Me._chkModell_Ovf_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkModell_Ovf_9.Size = New System.Drawing.Size(16, 19)
		Me._chkModell_Ovf_9.TabIndex = 121
		Me._chkModell_Ovf_9.UseVisualStyleBackColor = False
		Me.Label65.BorderColor = System.Drawing.Color.Black
		Me.Label65.BorderWidth = 1
		Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label65.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label65.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label65.Location = New System.Drawing.Point(280, 124)
		Me.Label65.Name = "Label65"
		Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label65.Size = New System.Drawing.Size(49, 33)
		Me.Label65.TabIndex = 300
		Me.Label65.Text = "Tvangs- føring"
		Me.Label64.BorderColor = System.Drawing.Color.Black
		Me.Label64.BorderWidth = 1
		Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label64.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label64.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label64.Location = New System.Drawing.Point(200, 120)
		Me.Label64.Name = "Label64"
		Me.Label64.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label64.Size = New System.Drawing.Size(25, 17)
		Me.Label64.TabIndex = 299
		Me.Label64.Text = "o.h."
		Me.Label64.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label63.BorderColor = System.Drawing.Color.Black
		Me.Label63.BorderWidth = 1
		Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label63.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label63.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label63.Location = New System.Drawing.Point(200, 144)
		Me.Label63.Name = "Label63"
		Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label63.Size = New System.Drawing.Size(25, 17)
		Me.Label63.TabIndex = 298
		Me.Label63.Text = "u.h."
		Me.Label63.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label62.BorderColor = System.Drawing.Color.Black
		Me.Label62.BorderWidth = 1
		Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label62.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label62.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label62.Location = New System.Drawing.Point(136, 120)
		Me.Label62.Name = "Label62"
		Me.Label62.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label62.Size = New System.Drawing.Size(25, 17)
		Me.Label62.TabIndex = 297
		Me.Label62.Text = "o.v."
		Me.Label62.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label15.BorderColor = System.Drawing.Color.Black
		Me.Label15.BorderWidth = 1
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(136, 144)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(25, 17)
		Me.Label15.TabIndex = 296
		Me.Label15.Text = "u.v."
		Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label24.BorderColor = System.Drawing.Color.Black
		Me.Label24.BorderWidth = 1
		Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label24.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label24.Location = New System.Drawing.Point(8, 14)
		Me.Label24.Name = "Label24"
		Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label24.Size = New System.Drawing.Size(145, 19)
		Me.Label24.TabIndex = 108
		Me.Label24.Text = "Angle CL"
		Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label25.BorderColor = System.Drawing.Color.Black
		Me.Label25.BorderWidth = 1
		Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label25.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label25.Location = New System.Drawing.Point(8, 129)
		Me.Label25.Name = "Label25"
		Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label25.Size = New System.Drawing.Size(121, 19)
		Me.Label25.TabIndex = 133
		Me.Label25.Text = "Midtlinjeforskyvning"
		Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label26.BorderColor = System.Drawing.Color.Black
		Me.Label26.BorderWidth = 1
		Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label26.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label26.Location = New System.Drawing.Point(8, 208)
		Me.Label26.Name = "Label26"
		Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label26.Size = New System.Drawing.Size(145, 19)
		Me.Label26.TabIndex = 154
		Me.Label26.Text = "Annet"
		Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label27.BorderColor = System.Drawing.Color.Black
		Me.Label27.BorderWidth = 1
		Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label27.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label27.Location = New System.Drawing.Point(8, 59)
		Me.Label27.Name = "Label27"
		Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label27.Size = New System.Drawing.Size(145, 19)
		Me.Label27.TabIndex = 122
		Me.Label27.Text = "Horisontalt overbitt"
		Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label28.BorderColor = System.Drawing.Color.Black
		Me.Label28.BorderWidth = 1
		Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label28.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label28.Location = New System.Drawing.Point(8, 78)
		Me.Label28.Name = "Label28"
		Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label28.Size = New System.Drawing.Size(145, 19)
		Me.Label28.TabIndex = 126
		Me.Label28.Text = "Vertikalt overbitt"
		Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label29.BorderColor = System.Drawing.Color.Black
		Me.Label29.BorderWidth = 1
		Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label29.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label29.Location = New System.Drawing.Point(8, 97)
		Me.Label29.Name = "Label29"
		Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label29.Size = New System.Drawing.Size(145, 19)
		Me.Label29.TabIndex = 130
		Me.Label29.Text = "Kryss/saksebitt"
		Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label30.BorderColor = System.Drawing.Color.Black
		Me.Label30.BorderWidth = 1
		Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label30.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label30.Location = New System.Drawing.Point(8, 163)
		Me.Label30.Name = "Label30"
		Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label30.Size = New System.Drawing.Size(145, 19)
		Me.Label30.TabIndex = 142
		Me.Label30.Text = "Plassforhold overkjeve"
		Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label31.BorderColor = System.Drawing.Color.Black
		Me.Label31.BorderWidth = 1
		Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label31.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label31.Location = New System.Drawing.Point(8, 185)
		Me.Label31.Name = "Label31"
		Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label31.Size = New System.Drawing.Size(145, 19)
		Me.Label31.TabIndex = 148
		Me.Label31.Text = "Plassforhold underkjeve"
		Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label51.BorderColor = System.Drawing.Color.Black
		Me.Label51.BorderWidth = 1
		Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label51.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label51.Location = New System.Drawing.Point(8, 36)
		Me.Label51.Name = "Label51"
		Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label51.Size = New System.Drawing.Size(145, 19)
		Me.Label51.TabIndex = 112
		Me.Label51.Text = "Tannrelasjoner"
		Me.Label51.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label52.BorderColor = System.Drawing.Color.Black
		Me.Label52.BorderWidth = 1
		Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label52.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label52.Location = New System.Drawing.Point(160, 37)
		Me.Label52.Name = "Label52"
		Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label52.Size = New System.Drawing.Size(33, 19)
		Me.Label52.TabIndex = 113
		Me.Label52.Text = "16-46"
		Me.Label52.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label53.BorderColor = System.Drawing.Color.Black
		Me.Label53.BorderWidth = 1
		Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label53.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label53.Location = New System.Drawing.Point(242, 38)
		Me.Label53.Name = "Label53"
		Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label53.Size = New System.Drawing.Size(33, 19)
		Me.Label53.TabIndex = 115
		Me.Label53.Text = "13-43"
		Me.Label53.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label54.BorderColor = System.Drawing.Color.Black
		Me.Label54.BorderWidth = 1
		Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label54.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label54.Location = New System.Drawing.Point(324, 38)
		Me.Label54.Name = "Label54"
		Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label54.Size = New System.Drawing.Size(33, 19)
		Me.Label54.TabIndex = 117
		Me.Label54.Text = "23-33"
		Me.Label54.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label55.BorderColor = System.Drawing.Color.Black
		Me.Label55.BorderWidth = 1
		Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label55.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label55.Location = New System.Drawing.Point(406, 38)
		Me.Label55.Name = "Label55"
		Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label55.Size = New System.Drawing.Size(33, 19)
		Me.Label55.TabIndex = 119
		Me.Label55.Text = "26-36"
		Me.Label55.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ErrorProvider.SetAllowEmpty(Me._cboDato_3, True)
		Me._cboDato_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboDato_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboDato_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboDato_3, OPUS.UI.General.FieldType.TextField)
		Me._cboDato_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboDato_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDato.SetIndex(Me._cboDato_3, CType(3, Short))
		Me._cboDato_3.IntegralHeight = False
		Me._cboDato_3.Location = New System.Drawing.Point(600, 19)
		Me.ErrorProvider.SetMaxSize(Me._cboDato_3, 0)
		Me.ErrorProvider.SetMinSize(Me._cboDato_3, 0)
		Me._cboDato_3.Name = "_cboDato_3"
		Me._cboDato_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboDato_3.Size = New System.Drawing.Size(89, 22)
		Me._cboDato_3.TabIndex = 160
		Me._ssTab_TabPage4.Controls.Add(Me.Frame7)
		Me._ssTab_TabPage4.Controls.Add(Me._cboDato_4)
		Me._ssTab_TabPage4.Controls.Add(Me.cmdRontgen_Tekster)
		Me._ssTab_TabPage4.Controls.Add(Me.Label32)
		Me._ssTab_TabPage4.Location = New System.Drawing.Point(4, 22)
		Me._ssTab_TabPage4.Name = "_ssTab_TabPage4"
		Me._ssTab_TabPage4.Size = New System.Drawing.Size(954, 441)
		Me._ssTab_TabPage4.TabIndex = 4
		Me._ssTab_TabPage4.Text = "Røntgenanalyse"
		Me._ssTab_TabPage4.UseVisualStyleBackColor = True
		Me.Frame7.Controls.Add(Me._txtRontgen_0)
		Me.Frame7.Controls.Add(Me._txtRontgen_1)
		Me.Frame7.Controls.Add(Me._txtRontgen_2)
		Me.Frame7.Controls.Add(Me._txtRontgen_3)
		Me.Frame7.Controls.Add(Me._txtRontgen_4)
		Me.Frame7.Controls.Add(Me._txtRontgen_5)
		Me.Frame7.Controls.Add(Me.cboRontgen_Res)
		Me.Frame7.Controls.Add(Me._txtRontgen_7)
		Me.Frame7.Controls.Add(Me._txtRontgen_6)
		Me.Frame7.Controls.Add(Me._chkRontgen_Ovf_0)
		Me.Frame7.Controls.Add(Me._chkRontgen_Ovf_1)
		Me.Frame7.Controls.Add(Me._chkRontgen_Ovf_2)
		Me.Frame7.Controls.Add(Me._chkRontgen_Ovf_3)
		Me.Frame7.Controls.Add(Me._chkRontgen_Ovf_4)
		Me.Frame7.Controls.Add(Me._chkRontgen_Ovf_5)
		Me.Frame7.Controls.Add(Me._chkRontgen_Ovf_6)
		Me.Frame7.Controls.Add(Me._chkRontgen_Ovf_7)
		Me.Frame7.Controls.Add(Me._chkRontgen_Ovf_8)
		Me.Frame7.Controls.Add(Me.Label33)
		Me.Frame7.Controls.Add(Me.Label34)
		Me.Frame7.Controls.Add(Me.Label35)
		Me.Frame7.Controls.Add(Me.Label36)
		Me.Frame7.Controls.Add(Me.Label37)
		Me.Frame7.Controls.Add(Me.Label38)
		Me.Frame7.Controls.Add(Me.Label39)
		Me.Frame7.Controls.Add(Me.Label40)
		Me.Frame7.Controls.Add(Me.Label44)
		Me.Frame7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame7.Location = New System.Drawing.Point(8, 3)
		Me.Frame7.Name = "Frame7"
		Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame7.Size = New System.Drawing.Size(537, 241)
		Me.Frame7.TabIndex = 163
		Me.Frame7.TabStop = False
		Me.Frame7.Text = "Røntgenanalyse"
		Me._txtRontgen_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_0, True)
		Me._txtRontgen_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtRontgen_0, OPUS.UI.General.FieldType.TextField)
		Me._txtRontgen_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(Me._txtRontgen_0, CType(0, Short))
		Me._txtRontgen_0.Location = New System.Drawing.Point(160, 16)
		Me._txtRontgen_0.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtRontgen_0, 0)
		Me.ErrorProvider.SetMinSize(Me._txtRontgen_0, 0)
		Me._txtRontgen_0.Name = "_txtRontgen_0"
		Me._txtRontgen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_0.Size = New System.Drawing.Size(345, 20)
		Me._txtRontgen_0.TabIndex = 165
		Me._txtRontgen_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_1, True)
		Me._txtRontgen_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtRontgen_1, OPUS.UI.General.FieldType.TextField)
		Me._txtRontgen_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(Me._txtRontgen_1, CType(1, Short))
		Me._txtRontgen_1.Location = New System.Drawing.Point(160, 35)
		Me._txtRontgen_1.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtRontgen_1, 0)
		Me.ErrorProvider.SetMinSize(Me._txtRontgen_1, 0)
		Me._txtRontgen_1.Name = "_txtRontgen_1"
		Me._txtRontgen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_1.Size = New System.Drawing.Size(345, 20)
		Me._txtRontgen_1.TabIndex = 168
		Me._txtRontgen_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_2, True)
		Me._txtRontgen_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtRontgen_2, OPUS.UI.General.FieldType.TextField)
		Me._txtRontgen_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(Me._txtRontgen_2, CType(2, Short))
		Me._txtRontgen_2.Location = New System.Drawing.Point(160, 54)
		Me._txtRontgen_2.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtRontgen_2, 0)
		Me.ErrorProvider.SetMinSize(Me._txtRontgen_2, 0)
		Me._txtRontgen_2.Name = "_txtRontgen_2"
		Me._txtRontgen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_2.Size = New System.Drawing.Size(345, 20)
		Me._txtRontgen_2.TabIndex = 171
		Me._txtRontgen_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_3, True)
		Me._txtRontgen_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtRontgen_3, OPUS.UI.General.FieldType.TextField)
		Me._txtRontgen_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(Me._txtRontgen_3, CType(3, Short))
		Me._txtRontgen_3.Location = New System.Drawing.Point(160, 73)
		Me._txtRontgen_3.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtRontgen_3, 0)
		Me.ErrorProvider.SetMinSize(Me._txtRontgen_3, 0)
		Me._txtRontgen_3.Name = "_txtRontgen_3"
		Me._txtRontgen_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_3.Size = New System.Drawing.Size(345, 20)
		Me._txtRontgen_3.TabIndex = 174
		Me._txtRontgen_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_4, True)
		Me._txtRontgen_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtRontgen_4, OPUS.UI.General.FieldType.TextField)
		Me._txtRontgen_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(Me._txtRontgen_4, CType(4, Short))
		Me._txtRontgen_4.Location = New System.Drawing.Point(160, 92)
		Me._txtRontgen_4.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtRontgen_4, 0)
		Me.ErrorProvider.SetMinSize(Me._txtRontgen_4, 0)
		Me._txtRontgen_4.Name = "_txtRontgen_4"
		Me._txtRontgen_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_4.Size = New System.Drawing.Size(345, 20)
		Me._txtRontgen_4.TabIndex = 177
		Me._txtRontgen_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_5, True)
		Me._txtRontgen_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtRontgen_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtRontgen_5, OPUS.UI.General.FieldType.TextField)
		Me._txtRontgen_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRontgen_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRontgen.SetIndex(Me._txtRontgen_5, CType(5, Short))
		Me._txtRontgen_5.Location = New System.Drawing.Point(160, 132)
		Me._txtRontgen_5.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtRontgen_5, 0)
		Me.ErrorProvider.SetMinSize(Me._txtRontgen_5, 0)
		Me._txtRontgen_5.Name = "_txtRontgen_5"
		Me._txtRontgen_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRontgen_5.Size = New System.Drawing.Size(345, 20)
		Me._txtRontgen_5.TabIndex = 183
		Me.ErrorProvider.SetAllowEmpty(Me.cboRontgen_Res, True)
		Me.cboRontgen_Res.BackColor = System.Drawing.SystemColors.Window
		Me.cboRontgen_Res.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboRontgen_Res.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboRontgen_Res, OPUS.UI.General.FieldType.TextField)
	End Sub
#End Region 
End Class
