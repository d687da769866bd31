Partial Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase

    <System.Diagnostics.DebuggerStepThrough()> _
      Private Sub InitializeComponentPart3()
        Me._chkKlinisk_Ovf_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Ovf_4.DockingControl = Nothing
        Me._chkKlinisk_Ovf_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Ovf_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_4, CType(4, Short))
        Me._chkKlinisk_Ovf_4.Location = New System.Drawing.Point(459, 144)
        Me._chkKlinisk_Ovf_4.Name = "_chkKlinisk_Ovf_4"
        Me._chkKlinisk_Ovf_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Ovf_4.Size = New System.Drawing.Size(16, 19)
        Me._chkKlinisk_Ovf_4.TabIndex = 41
        Me._chkKlinisk_Ovf_4.UseVisualStyleBackColor = False
        Me._chkKlinisk_Ovf_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Ovf_5.DockingControl = Nothing
        Me._chkKlinisk_Ovf_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Ovf_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_5, CType(5, Short))
        Me._chkKlinisk_Ovf_5.Location = New System.Drawing.Point(459, 165)
        Me._chkKlinisk_Ovf_5.Name = "_chkKlinisk_Ovf_5"
        Me._chkKlinisk_Ovf_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Ovf_5.Size = New System.Drawing.Size(16, 19)
        Me._chkKlinisk_Ovf_5.TabIndex = 47
        Me._chkKlinisk_Ovf_5.UseVisualStyleBackColor = False
        Me._chkKlinisk_Ovf_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Ovf_6.DockingControl = Nothing
        Me._chkKlinisk_Ovf_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Ovf_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_6, CType(6, Short))
        Me._chkKlinisk_Ovf_6.Location = New System.Drawing.Point(459, 185)
        Me._chkKlinisk_Ovf_6.Name = "_chkKlinisk_Ovf_6"
        Me._chkKlinisk_Ovf_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Ovf_6.Size = New System.Drawing.Size(16, 19)
        Me._chkKlinisk_Ovf_6.TabIndex = 53
        Me._chkKlinisk_Ovf_6.UseVisualStyleBackColor = False
        Me._chkKlinisk_Ovf_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Ovf_7.DockingControl = Nothing
        Me._chkKlinisk_Ovf_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Ovf_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_7, CType(7, Short))
        Me._chkKlinisk_Ovf_7.Location = New System.Drawing.Point(459, 207)
        Me._chkKlinisk_Ovf_7.Name = "_chkKlinisk_Ovf_7"
        Me._chkKlinisk_Ovf_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Ovf_7.Size = New System.Drawing.Size(16, 19)
        Me._chkKlinisk_Ovf_7.TabIndex = 57
        Me._chkKlinisk_Ovf_7.UseVisualStyleBackColor = False
        Me._chkKlinisk_Ovf_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Ovf_8.DockingControl = Nothing
        Me._chkKlinisk_Ovf_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Ovf_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_8, CType(8, Short))
        Me._chkKlinisk_Ovf_8.Location = New System.Drawing.Point(459, 227)
        Me._chkKlinisk_Ovf_8.Name = "_chkKlinisk_Ovf_8"
        Me._chkKlinisk_Ovf_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Ovf_8.Size = New System.Drawing.Size(16, 19)
        Me._chkKlinisk_Ovf_8.TabIndex = 60
        Me._chkKlinisk_Ovf_8.UseVisualStyleBackColor = False
        Me._chkKlinisk_Ovf_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Ovf_9.DockingControl = Nothing
        Me._chkKlinisk_Ovf_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Ovf_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_9, CType(9, Short))
        Me._chkKlinisk_Ovf_9.Location = New System.Drawing.Point(459, 249)
        Me._chkKlinisk_Ovf_9.Name = "_chkKlinisk_Ovf_9"
        Me._chkKlinisk_Ovf_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Ovf_9.Size = New System.Drawing.Size(16, 19)
        Me._chkKlinisk_Ovf_9.TabIndex = 63
        Me._chkKlinisk_Ovf_9.UseVisualStyleBackColor = False
        Me._chkKlinisk_Ovf_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Ovf_10.DockingControl = Nothing
        Me._chkKlinisk_Ovf_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Ovf_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_10, CType(10, Short))
        Me._chkKlinisk_Ovf_10.Location = New System.Drawing.Point(459, 271)
        Me._chkKlinisk_Ovf_10.Name = "_chkKlinisk_Ovf_10"
        Me._chkKlinisk_Ovf_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Ovf_10.Size = New System.Drawing.Size(16, 19)
        Me._chkKlinisk_Ovf_10.TabIndex = 67
        Me._chkKlinisk_Ovf_10.UseVisualStyleBackColor = False
        Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_MidtLinje_0, True)
        Me._cboKlinisk_MidtLinje_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboKlinisk_MidtLinje_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboKlinisk_MidtLinje_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboKlinisk_MidtLinje_0, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._cboKlinisk_MidtLinje_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboKlinisk_MidtLinje_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_MidtLinje.SetIndex(Me._cboKlinisk_MidtLinje_0, CType(0, Short))
        Me._cboKlinisk_MidtLinje_0.IntegralHeight = False
        Me._cboKlinisk_MidtLinje_0.Location = New System.Drawing.Point(128, 121)
        Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_MidtLinje_0, 0)
        Me.ErrorProvider.SetMinSize(Me._cboKlinisk_MidtLinje_0, 0)
        Me._cboKlinisk_MidtLinje_0.Name = "_cboKlinisk_MidtLinje_0"
        Me._cboKlinisk_MidtLinje_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboKlinisk_MidtLinje_0.Size = New System.Drawing.Size(41, 22)
        Me._cboKlinisk_MidtLinje_0.TabIndex = 30
        Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_MidtLinje_1, True)
        Me._cboKlinisk_MidtLinje_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboKlinisk_MidtLinje_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboKlinisk_MidtLinje_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboKlinisk_MidtLinje_1, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._cboKlinisk_MidtLinje_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboKlinisk_MidtLinje_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_MidtLinje.SetIndex(Me._cboKlinisk_MidtLinje_1, CType(1, Short))
        Me._cboKlinisk_MidtLinje_1.IntegralHeight = False
        Me._cboKlinisk_MidtLinje_1.Location = New System.Drawing.Point(192, 121)
        Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_MidtLinje_1, 0)
        Me.ErrorProvider.SetMinSize(Me._cboKlinisk_MidtLinje_1, 0)
        Me._cboKlinisk_MidtLinje_1.Name = "_cboKlinisk_MidtLinje_1"
        Me._cboKlinisk_MidtLinje_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboKlinisk_MidtLinje_1.Size = New System.Drawing.Size(41, 22)
        Me._cboKlinisk_MidtLinje_1.TabIndex = 32
        Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_MidtLinje_2, True)
        Me._cboKlinisk_MidtLinje_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboKlinisk_MidtLinje_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboKlinisk_MidtLinje_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboKlinisk_MidtLinje_2, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._cboKlinisk_MidtLinje_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboKlinisk_MidtLinje_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_MidtLinje.SetIndex(Me._cboKlinisk_MidtLinje_2, CType(2, Short))
        Me._cboKlinisk_MidtLinje_2.IntegralHeight = False
        Me._cboKlinisk_MidtLinje_2.Location = New System.Drawing.Point(128, 144)
        Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_MidtLinje_2, 0)
        Me.ErrorProvider.SetMinSize(Me._cboKlinisk_MidtLinje_2, 0)
        Me._cboKlinisk_MidtLinje_2.Name = "_cboKlinisk_MidtLinje_2"
        Me._cboKlinisk_MidtLinje_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboKlinisk_MidtLinje_2.Size = New System.Drawing.Size(41, 22)
        Me._cboKlinisk_MidtLinje_2.TabIndex = 34
        Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_MidtLinje_3, True)
        Me._cboKlinisk_MidtLinje_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboKlinisk_MidtLinje_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboKlinisk_MidtLinje_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboKlinisk_MidtLinje_3, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._cboKlinisk_MidtLinje_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboKlinisk_MidtLinje_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_MidtLinje.SetIndex(Me._cboKlinisk_MidtLinje_3, CType(3, Short))
        Me._cboKlinisk_MidtLinje_3.IntegralHeight = False
        Me._cboKlinisk_MidtLinje_3.Location = New System.Drawing.Point(192, 144)
        Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_MidtLinje_3, 0)
        Me.ErrorProvider.SetMinSize(Me._cboKlinisk_MidtLinje_3, 0)
        Me._cboKlinisk_MidtLinje_3.Name = "_cboKlinisk_MidtLinje_3"
        Me._cboKlinisk_MidtLinje_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboKlinisk_MidtLinje_3.Size = New System.Drawing.Size(41, 22)
        Me._cboKlinisk_MidtLinje_3.TabIndex = 36
        Me._txtKlinisk_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtKlinisk_6, True)
        Me._txtKlinisk_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtKlinisk_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtKlinisk_6, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._txtKlinisk_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtKlinisk_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKlinisk.SetIndex(Me._txtKlinisk_6, CType(6, Short))
        Me._txtKlinisk_6.Location = New System.Drawing.Point(216, 291)
        Me._txtKlinisk_6.MaxLength = 150
        Me.ErrorProvider.SetMaxSize(Me._txtKlinisk_6, 0)
        Me.ErrorProvider.SetMinSize(Me._txtKlinisk_6, 0)
        Me._txtKlinisk_6.Name = "_txtKlinisk_6"
        Me._txtKlinisk_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtKlinisk_6.Size = New System.Drawing.Size(241, 20)
        Me._txtKlinisk_6.TabIndex = 70
        Me._chkKlinisk_Ovf_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Ovf_11.DockingControl = Nothing
        Me._chkKlinisk_Ovf_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Ovf_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_11, CType(11, Short))
        Me._chkKlinisk_Ovf_11.Location = New System.Drawing.Point(459, 291)
        Me._chkKlinisk_Ovf_11.Name = "_chkKlinisk_Ovf_11"
        Me._chkKlinisk_Ovf_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Ovf_11.Size = New System.Drawing.Size(16, 19)
        Me._chkKlinisk_Ovf_11.TabIndex = 71
        Me._chkKlinisk_Ovf_11.UseVisualStyleBackColor = False
        Me.txtKlinisk_Tvang.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtKlinisk_Tvang, True)
        Me.txtKlinisk_Tvang.BackColor = System.Drawing.SystemColors.Window
        Me.txtKlinisk_Tvang.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtKlinisk_Tvang, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me.txtKlinisk_Tvang.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKlinisk_Tvang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKlinisk_Tvang.Location = New System.Drawing.Point(336, 133)
        Me.txtKlinisk_Tvang.MaxLength = 150
        Me.ErrorProvider.SetMaxSize(Me.txtKlinisk_Tvang, 0)
        Me.ErrorProvider.SetMinSize(Me.txtKlinisk_Tvang, 0)
        Me.txtKlinisk_Tvang.Name = "txtKlinisk_Tvang"
        Me.txtKlinisk_Tvang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKlinisk_Tvang.Size = New System.Drawing.Size(121, 20)
        Me.txtKlinisk_Tvang.TabIndex = 39
        Me.ErrorProvider.SetAllowEmpty(Me.cboKlinisk_Tvang, True)
        Me.cboKlinisk_Tvang.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlinisk_Tvang.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlinisk_Tvang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboKlinisk_Tvang, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me.cboKlinisk_Tvang.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboKlinisk_Tvang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_Tvang.IntegralHeight = False
        Me.cboKlinisk_Tvang.Location = New System.Drawing.Point(296, 133)
        Me.ErrorProvider.SetMaxSize(Me.cboKlinisk_Tvang, 0)
        Me.ErrorProvider.SetMinSize(Me.cboKlinisk_Tvang, 0)
        Me.cboKlinisk_Tvang.Name = "cboKlinisk_Tvang"
        Me.cboKlinisk_Tvang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlinisk_Tvang.Size = New System.Drawing.Size(41, 22)
        Me.cboKlinisk_Tvang.TabIndex = 38
        Me.ErrorProvider.SetAllowEmpty(Me.cboKlinisk_Profil, True)
        Me.cboKlinisk_Profil.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlinisk_Profil.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlinisk_Profil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboKlinisk_Profil, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me.cboKlinisk_Profil.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboKlinisk_Profil.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_Profil.IntegralHeight = False
        Me.cboKlinisk_Profil.Location = New System.Drawing.Point(128, 271)
        Me.ErrorProvider.SetMaxSize(Me.cboKlinisk_Profil, 0)
        Me.ErrorProvider.SetMinSize(Me.cboKlinisk_Profil, 0)
        Me.cboKlinisk_Profil.Name = "cboKlinisk_Profil"
        Me.cboKlinisk_Profil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlinisk_Profil.Size = New System.Drawing.Size(81, 22)
        Me.cboKlinisk_Profil.TabIndex = 65
        Me.ErrorProvider.SetAllowEmpty(Me.cboKlinisk_Periodontal, True)
        Me.cboKlinisk_Periodontal.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlinisk_Periodontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlinisk_Periodontal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboKlinisk_Periodontal, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me.cboKlinisk_Periodontal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboKlinisk_Periodontal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_Periodontal.IntegralHeight = False
        Me.cboKlinisk_Periodontal.Location = New System.Drawing.Point(128, 291)
        Me.ErrorProvider.SetMaxSize(Me.cboKlinisk_Periodontal, 0)
        Me.ErrorProvider.SetMinSize(Me.cboKlinisk_Periodontal, 0)
        Me.cboKlinisk_Periodontal.Name = "cboKlinisk_Periodontal"
        Me.cboKlinisk_Periodontal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlinisk_Periodontal.Size = New System.Drawing.Size(81, 22)
        Me.cboKlinisk_Periodontal.TabIndex = 69
        Me.ErrorProvider.SetAllowEmpty(Me.cboKlinisk_Angle, True)
        Me.cboKlinisk_Angle.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlinisk_Angle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlinisk_Angle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboKlinisk_Angle, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me.cboKlinisk_Angle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboKlinisk_Angle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_Angle.IntegralHeight = False
        Me.cboKlinisk_Angle.Location = New System.Drawing.Point(128, 14)
        Me.ErrorProvider.SetMaxSize(Me.cboKlinisk_Angle, 0)
        Me.ErrorProvider.SetMinSize(Me.cboKlinisk_Angle, 0)
        Me.cboKlinisk_Angle.Name = "cboKlinisk_Angle"
        Me.cboKlinisk_Angle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlinisk_Angle.Size = New System.Drawing.Size(89, 22)
        Me.cboKlinisk_Angle.TabIndex = 2
        Me._txtKlinisk_15.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtKlinisk_15, True)
        Me._txtKlinisk_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtKlinisk_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtKlinisk_15, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._txtKlinisk_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtKlinisk_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKlinisk.SetIndex(Me._txtKlinisk_15, CType(15, Short))
        Me._txtKlinisk_15.Location = New System.Drawing.Point(224, 16)
        Me._txtKlinisk_15.MaxLength = 150
        Me.ErrorProvider.SetMaxSize(Me._txtKlinisk_15, 0)
        Me.ErrorProvider.SetMinSize(Me._txtKlinisk_15, 0)
        Me._txtKlinisk_15.Name = "_txtKlinisk_15"
        Me._txtKlinisk_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtKlinisk_15.Size = New System.Drawing.Size(233, 20)
        Me._txtKlinisk_15.TabIndex = 3
        Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_TannRel_0, True)
        Me._cboKlinisk_TannRel_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboKlinisk_TannRel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboKlinisk_TannRel_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboKlinisk_TannRel_0, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._cboKlinisk_TannRel_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboKlinisk_TannRel_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_TannRel.SetIndex(Me._cboKlinisk_TannRel_0, CType(0, Short))
        Me._cboKlinisk_TannRel_0.IntegralHeight = False
        Me._cboKlinisk_TannRel_0.Location = New System.Drawing.Point(162, 36)
        Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_TannRel_0, 0)
        Me.ErrorProvider.SetMinSize(Me._cboKlinisk_TannRel_0, 0)
        Me._cboKlinisk_TannRel_0.Name = "_cboKlinisk_TannRel_0"
        Me._cboKlinisk_TannRel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboKlinisk_TannRel_0.Size = New System.Drawing.Size(49, 22)
        Me._cboKlinisk_TannRel_0.TabIndex = 7
        Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_TannRel_1, True)
        Me._cboKlinisk_TannRel_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboKlinisk_TannRel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboKlinisk_TannRel_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboKlinisk_TannRel_1, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._cboKlinisk_TannRel_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboKlinisk_TannRel_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_TannRel.SetIndex(Me._cboKlinisk_TannRel_1, CType(1, Short))
        Me._cboKlinisk_TannRel_1.IntegralHeight = False
        Me._cboKlinisk_TannRel_1.Location = New System.Drawing.Point(244, 36)
        Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_TannRel_1, 0)
        Me.ErrorProvider.SetMinSize(Me._cboKlinisk_TannRel_1, 0)
        Me._cboKlinisk_TannRel_1.Name = "_cboKlinisk_TannRel_1"
        Me._cboKlinisk_TannRel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboKlinisk_TannRel_1.Size = New System.Drawing.Size(49, 22)
        Me._cboKlinisk_TannRel_1.TabIndex = 9
        Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_TannRel_2, True)
        Me._cboKlinisk_TannRel_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboKlinisk_TannRel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboKlinisk_TannRel_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboKlinisk_TannRel_2, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._cboKlinisk_TannRel_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboKlinisk_TannRel_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_TannRel.SetIndex(Me._cboKlinisk_TannRel_2, CType(2, Short))
        Me._cboKlinisk_TannRel_2.IntegralHeight = False
        Me._cboKlinisk_TannRel_2.Location = New System.Drawing.Point(326, 36)
        Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_TannRel_2, 0)
        Me.ErrorProvider.SetMinSize(Me._cboKlinisk_TannRel_2, 0)
        Me._cboKlinisk_TannRel_2.Name = "_cboKlinisk_TannRel_2"
        Me._cboKlinisk_TannRel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboKlinisk_TannRel_2.Size = New System.Drawing.Size(49, 22)
        Me._cboKlinisk_TannRel_2.TabIndex = 11
        Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_TannRel_3, True)
        Me._cboKlinisk_TannRel_3.BackColor = System.Drawing.SystemColors.Window
        Me._cboKlinisk_TannRel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboKlinisk_TannRel_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboKlinisk_TannRel_3, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._cboKlinisk_TannRel_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboKlinisk_TannRel_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_TannRel.SetIndex(Me._cboKlinisk_TannRel_3, CType(3, Short))
        Me._cboKlinisk_TannRel_3.IntegralHeight = False
        Me._cboKlinisk_TannRel_3.Location = New System.Drawing.Point(408, 36)
        Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_TannRel_3, 0)
        Me.ErrorProvider.SetMinSize(Me._cboKlinisk_TannRel_3, 0)
        Me._cboKlinisk_TannRel_3.Name = "_cboKlinisk_TannRel_3"
        Me._cboKlinisk_TannRel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboKlinisk_TannRel_3.Size = New System.Drawing.Size(49, 22)
        Me._cboKlinisk_TannRel_3.TabIndex = 13
        Me._chkKlinisk_Ovf_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Ovf_15.DockingControl = Nothing
        Me._chkKlinisk_Ovf_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Ovf_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_15, CType(15, Short))
        Me._chkKlinisk_Ovf_15.Location = New System.Drawing.Point(459, 14)
        Me._chkKlinisk_Ovf_15.Name = "_chkKlinisk_Ovf_15"
        Me._chkKlinisk_Ovf_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Ovf_15.Size = New System.Drawing.Size(16, 19)
        Me._chkKlinisk_Ovf_15.TabIndex = 4
        Me._chkKlinisk_Ovf_15.UseVisualStyleBackColor = False
        Me._chkKlinisk_Ovf_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Ovf_16.DockingControl = Nothing
        Me._chkKlinisk_Ovf_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Ovf_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_16, CType(16, Short))
        Me._chkKlinisk_Ovf_16.Location = New System.Drawing.Point(459, 36)
        Me._chkKlinisk_Ovf_16.Name = "_chkKlinisk_Ovf_16"
        Me._chkKlinisk_Ovf_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Ovf_16.Size = New System.Drawing.Size(16, 19)
        Me._chkKlinisk_Ovf_16.TabIndex = 14
        Me._chkKlinisk_Ovf_16.UseVisualStyleBackColor = False
        Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_Overbitt_2, True)
        Me._cboKlinisk_Overbitt_2.BackColor = System.Drawing.SystemColors.Window
        Me._cboKlinisk_Overbitt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboKlinisk_Overbitt_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboKlinisk_Overbitt_2, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me._cboKlinisk_Overbitt_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboKlinisk_Overbitt_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_Overbitt.SetIndex(Me._cboKlinisk_Overbitt_2, CType(2, Short))
        Me._cboKlinisk_Overbitt_2.IntegralHeight = False
        Me._cboKlinisk_Overbitt_2.Location = New System.Drawing.Point(192, 80)
        Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_Overbitt_2, 0)
        Me.ErrorProvider.SetMinSize(Me._cboKlinisk_Overbitt_2, 0)
        Me._cboKlinisk_Overbitt_2.Name = "_cboKlinisk_Overbitt_2"
        Me._cboKlinisk_Overbitt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboKlinisk_Overbitt_2.Size = New System.Drawing.Size(145, 22)
        Me._cboKlinisk_Overbitt_2.TabIndex = 21
        Me.ErrorProvider.SetAllowEmpty(Me.cboKlinisk_LeppeSmile, True)
        Me.cboKlinisk_LeppeSmile.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlinisk_LeppeSmile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlinisk_LeppeSmile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboKlinisk_LeppeSmile, OPUS.UI.General.FieldType.TextFieldDefaultFrom)
        Me.cboKlinisk_LeppeSmile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboKlinisk_LeppeSmile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinisk_LeppeSmile.IntegralHeight = False
        Me.cboKlinisk_LeppeSmile.Location = New System.Drawing.Point(128, 207)
        Me.ErrorProvider.SetMaxSize(Me.cboKlinisk_LeppeSmile, 0)
        Me.ErrorProvider.SetMinSize(Me.cboKlinisk_LeppeSmile, 0)
        Me.cboKlinisk_LeppeSmile.Name = "cboKlinisk_LeppeSmile"
        Me.cboKlinisk_LeppeSmile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlinisk_LeppeSmile.Size = New System.Drawing.Size(137, 22)
        Me.cboKlinisk_LeppeSmile.TabIndex = 55
        Me._chkKlinisk_Tvang_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Tvang_0.DockingControl = Nothing
        Me._chkKlinisk_Tvang_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Tvang_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Tvang.SetIndex(Me._chkKlinisk_Tvang_0, CType(0, Short))
        Me._chkKlinisk_Tvang_0.Location = New System.Drawing.Point(8, 274)
        Me._chkKlinisk_Tvang_0.Name = "_chkKlinisk_Tvang_0"
        Me._chkKlinisk_Tvang_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Tvang_0.Size = New System.Drawing.Size(97, 19)
        Me._chkKlinisk_Tvang_0.TabIndex = 273
        Me._chkKlinisk_Tvang_0.Text = "Tvangsføring H"
        Me._chkKlinisk_Tvang_0.UseVisualStyleBackColor = False
        Me._chkKlinisk_Tvang_0.Visible = False
        Me._chkKlinisk_Tvang_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKlinisk_Tvang_1.DockingControl = Nothing
        Me._chkKlinisk_Tvang_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKlinisk_Tvang_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlinisk_Tvang.SetIndex(Me._chkKlinisk_Tvang_1, CType(1, Short))
        Me._chkKlinisk_Tvang_1.Location = New System.Drawing.Point(8, 290)
        Me._chkKlinisk_Tvang_1.Name = "_chkKlinisk_Tvang_1"
        Me._chkKlinisk_Tvang_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKlinisk_Tvang_1.Size = New System.Drawing.Size(97, 19)
        Me._chkKlinisk_Tvang_1.TabIndex = 68
        Me._chkKlinisk_Tvang_1.Text = "Tvangsføring V"
        Me._chkKlinisk_Tvang_1.UseVisualStyleBackColor = False
        Me._chkKlinisk_Tvang_1.Visible = False
        Me.Label60.BorderColor = System.Drawing.Color.Black
        Me.Label60.BorderWidth = 1
        Me.Label60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label60.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label60.Location = New System.Drawing.Point(168, 149)
        Me.Label60.Name = "Label60"
        Me.Label60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label60.Size = New System.Drawing.Size(25, 17)
        Me.Label60.TabIndex = 35
        Me.Label60.Text = "u.h."
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label59.BorderColor = System.Drawing.Color.Black
        Me.Label59.BorderWidth = 1
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label59.Location = New System.Drawing.Point(168, 125)
        Me.Label59.Name = "Label59"
        Me.Label59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label59.Size = New System.Drawing.Size(25, 17)
        Me.Label59.TabIndex = 31
        Me.Label59.Text = "o.h."
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label58.BorderColor = System.Drawing.Color.Black
        Me.Label58.BorderWidth = 1
        Me.Label58.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label58.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label58.Location = New System.Drawing.Point(104, 149)
        Me.Label58.Name = "Label58"
        Me.Label58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label58.Size = New System.Drawing.Size(25, 17)
        Me.Label58.TabIndex = 33
        Me.Label58.Text = "u.v."
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label57.BorderColor = System.Drawing.Color.Black
        Me.Label57.BorderWidth = 1
        Me.Label57.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label57.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label57.Location = New System.Drawing.Point(104, 125)
        Me.Label57.Name = "Label57"
        Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label57.Size = New System.Drawing.Size(25, 17)
        Me.Label57.TabIndex = 29
        Me.Label57.Text = "o.v."
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label4.BorderColor = System.Drawing.Color.Black
        Me.Label4.BorderWidth = 1
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 295)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(117, 14)
        Me.Label4.TabIndex = 274
        Me.Label4.Text = "Periodontale forhold"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label5.BorderColor = System.Drawing.Color.Black
        Me.Label5.BorderWidth = 1
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(117, 15)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Horisontalt overbitt"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label6.BorderColor = System.Drawing.Color.Black
        Me.Label6.BorderWidth = 1
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(117, 15)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Vertikalt overbitt"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label7.BorderColor = System.Drawing.Color.Black
        Me.Label7.BorderWidth = 1
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(117, 15)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Kryss/saksebitt"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label8.BorderColor = System.Drawing.Color.Black
        Me.Label8.BorderWidth = 1
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(5, 135)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(116, 19)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Midtlinjeforskyvning"
        Me.Label9.BorderColor = System.Drawing.Color.Black
        Me.Label9.BorderWidth = 1
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(2, 169)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(122, 14)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "Plassforhold overkjeve"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label10.BorderColor = System.Drawing.Color.Black
        Me.Label10.BorderWidth = 1
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(2, 189)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(122, 14)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Plassforhold underkjeve"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label12.BorderColor = System.Drawing.Color.Black
        Me.Label12.BorderWidth = 1
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 253)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(117, 16)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "Pustevaner"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label13.BorderColor = System.Drawing.Color.Black
        Me.Label13.BorderWidth = 1
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 275)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(117, 14)
        Me.Label13.TabIndex = 64
    End Sub
End Class
