Partial Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Me.cboRontgen_Res.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRontgen_Res.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRontgen_Res.IntegralHeight = False
        Me.cboRontgen_Res.Location = New System.Drawing.Point(160, 111)
        Me.ErrorProvider.SetMaxSize(Me.cboRontgen_Res, 0)
        Me.ErrorProvider.SetMinSize(Me.cboRontgen_Res, 0)
        Me.cboRontgen_Res.Name = "cboRontgen_Res"
        Me.cboRontgen_Res.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRontgen_Res.Size = New System.Drawing.Size(73, 22)
        Me.cboRontgen_Res.TabIndex = 180
        Me._txtRontgen_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_7, True)
        Me._txtRontgen_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtRontgen_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtRontgen_7, OPUS.UI.General.FieldType.strType)
        Me._txtRontgen_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtRontgen_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRontgen.SetIndex(Me._txtRontgen_7, CType(7, Short))
        Me._txtRontgen_7.Location = New System.Drawing.Point(160, 170)
        Me._txtRontgen_7.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtRontgen_7, 0)
        Me.ErrorProvider.SetMinSize(Me._txtRontgen_7, 0)
        Me._txtRontgen_7.Multiline = True
        Me._txtRontgen_7.Name = "_txtRontgen_7"
        Me._txtRontgen_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRontgen_7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._txtRontgen_7.Size = New System.Drawing.Size(345, 57)
        Me._txtRontgen_7.TabIndex = 189
        Me._txtRontgen_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtRontgen_6, True)
        Me._txtRontgen_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtRontgen_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtRontgen_6, OPUS.UI.General.FieldType.strType)
        Me._txtRontgen_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtRontgen_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRontgen.SetIndex(Me._txtRontgen_6, CType(6, Short))
        Me._txtRontgen_6.Location = New System.Drawing.Point(160, 151)
        Me._txtRontgen_6.MaxLength = 150
        Me.ErrorProvider.SetMaxSize(Me._txtRontgen_6, 0)
        Me.ErrorProvider.SetMinSize(Me._txtRontgen_6, 0)
        Me._txtRontgen_6.Name = "_txtRontgen_6"
        Me._txtRontgen_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRontgen_6.Size = New System.Drawing.Size(345, 20)
        Me._txtRontgen_6.TabIndex = 186
        Me._chkRontgen_Ovf_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRontgen_Ovf_0.DockingControl = Nothing
        Me._chkRontgen_Ovf_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRontgen_Ovf_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRontgen_Ovf.SetIndex(Me._chkRontgen_Ovf_0, CType(0, Short))
        Me._chkRontgen_Ovf_0.Location = New System.Drawing.Point(512, 16)
        Me._chkRontgen_Ovf_0.Name = "_chkRontgen_Ovf_0"
        Me._chkRontgen_Ovf_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRontgen_Ovf_0.Size = New System.Drawing.Size(16, 19)
        Me._chkRontgen_Ovf_0.TabIndex = 166
        Me._chkRontgen_Ovf_0.UseVisualStyleBackColor = False
        Me._chkRontgen_Ovf_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRontgen_Ovf_1.DockingControl = Nothing
        Me._chkRontgen_Ovf_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRontgen_Ovf_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRontgen_Ovf.SetIndex(Me._chkRontgen_Ovf_1, CType(1, Short))
        Me._chkRontgen_Ovf_1.Location = New System.Drawing.Point(512, 35)
        Me._chkRontgen_Ovf_1.Name = "_chkRontgen_Ovf_1"
        Me._chkRontgen_Ovf_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRontgen_Ovf_1.Size = New System.Drawing.Size(16, 19)
        Me._chkRontgen_Ovf_1.TabIndex = 169
        Me._chkRontgen_Ovf_1.UseVisualStyleBackColor = False
        Me._chkRontgen_Ovf_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRontgen_Ovf_2.DockingControl = Nothing
        Me._chkRontgen_Ovf_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRontgen_Ovf_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRontgen_Ovf.SetIndex(Me._chkRontgen_Ovf_2, CType(2, Short))
        Me._chkRontgen_Ovf_2.Location = New System.Drawing.Point(512, 54)
        Me._chkRontgen_Ovf_2.Name = "_chkRontgen_Ovf_2"
        Me._chkRontgen_Ovf_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRontgen_Ovf_2.Size = New System.Drawing.Size(16, 19)
        Me._chkRontgen_Ovf_2.TabIndex = 172
        Me._chkRontgen_Ovf_2.UseVisualStyleBackColor = False
        Me._chkRontgen_Ovf_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRontgen_Ovf_3.DockingControl = Nothing
        Me._chkRontgen_Ovf_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRontgen_Ovf_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRontgen_Ovf.SetIndex(Me._chkRontgen_Ovf_3, CType(3, Short))
        Me._chkRontgen_Ovf_3.Location = New System.Drawing.Point(512, 73)
        Me._chkRontgen_Ovf_3.Name = "_chkRontgen_Ovf_3"
        Me._chkRontgen_Ovf_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRontgen_Ovf_3.Size = New System.Drawing.Size(16, 19)
        Me._chkRontgen_Ovf_3.TabIndex = 175
        Me._chkRontgen_Ovf_3.UseVisualStyleBackColor = False
        Me._chkRontgen_Ovf_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRontgen_Ovf_4.DockingControl = Nothing
        Me._chkRontgen_Ovf_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRontgen_Ovf_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRontgen_Ovf.SetIndex(Me._chkRontgen_Ovf_4, CType(4, Short))
        Me._chkRontgen_Ovf_4.Location = New System.Drawing.Point(512, 92)
        Me._chkRontgen_Ovf_4.Name = "_chkRontgen_Ovf_4"
        Me._chkRontgen_Ovf_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRontgen_Ovf_4.Size = New System.Drawing.Size(16, 19)
        Me._chkRontgen_Ovf_4.TabIndex = 178
        Me._chkRontgen_Ovf_4.UseVisualStyleBackColor = False
        Me._chkRontgen_Ovf_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRontgen_Ovf_5.DockingControl = Nothing
        Me._chkRontgen_Ovf_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRontgen_Ovf_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRontgen_Ovf.SetIndex(Me._chkRontgen_Ovf_5, CType(5, Short))
        Me._chkRontgen_Ovf_5.Location = New System.Drawing.Point(512, 112)
        Me._chkRontgen_Ovf_5.Name = "_chkRontgen_Ovf_5"
        Me._chkRontgen_Ovf_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRontgen_Ovf_5.Size = New System.Drawing.Size(16, 19)
        Me._chkRontgen_Ovf_5.TabIndex = 181
        Me._chkRontgen_Ovf_5.UseVisualStyleBackColor = False
        Me._chkRontgen_Ovf_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRontgen_Ovf_6.DockingControl = Nothing
        Me._chkRontgen_Ovf_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRontgen_Ovf_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRontgen_Ovf.SetIndex(Me._chkRontgen_Ovf_6, CType(6, Short))
        Me._chkRontgen_Ovf_6.Location = New System.Drawing.Point(512, 132)
        Me._chkRontgen_Ovf_6.Name = "_chkRontgen_Ovf_6"
        Me._chkRontgen_Ovf_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRontgen_Ovf_6.Size = New System.Drawing.Size(16, 19)
        Me._chkRontgen_Ovf_6.TabIndex = 184
        Me._chkRontgen_Ovf_6.UseVisualStyleBackColor = False
        Me._chkRontgen_Ovf_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRontgen_Ovf_7.DockingControl = Nothing
        Me._chkRontgen_Ovf_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRontgen_Ovf_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRontgen_Ovf.SetIndex(Me._chkRontgen_Ovf_7, CType(7, Short))
        Me._chkRontgen_Ovf_7.Location = New System.Drawing.Point(512, 151)
        Me._chkRontgen_Ovf_7.Name = "_chkRontgen_Ovf_7"
        Me._chkRontgen_Ovf_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRontgen_Ovf_7.Size = New System.Drawing.Size(16, 19)
        Me._chkRontgen_Ovf_7.TabIndex = 187
        Me._chkRontgen_Ovf_7.UseVisualStyleBackColor = False
        Me._chkRontgen_Ovf_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRontgen_Ovf_8.DockingControl = Nothing
        Me._chkRontgen_Ovf_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRontgen_Ovf_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRontgen_Ovf.SetIndex(Me._chkRontgen_Ovf_8, CType(8, Short))
        Me._chkRontgen_Ovf_8.Location = New System.Drawing.Point(512, 170)
        Me._chkRontgen_Ovf_8.Name = "_chkRontgen_Ovf_8"
        Me._chkRontgen_Ovf_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRontgen_Ovf_8.Size = New System.Drawing.Size(16, 19)
        Me._chkRontgen_Ovf_8.TabIndex = 190
        Me._chkRontgen_Ovf_8.UseVisualStyleBackColor = False
        Me.Label33.BorderColor = System.Drawing.Color.Black
        Me.Label33.BorderWidth = 1
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(8, 16)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(145, 19)
        Me.Label33.TabIndex = 164
        Me.Label33.Text = "Agenesier"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label34.BorderColor = System.Drawing.Color.Black
        Me.Label34.BorderWidth = 1
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(8, 35)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(145, 19)
        Me.Label34.TabIndex = 167
        Me.Label34.Text = "Atypier"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label35.BorderColor = System.Drawing.Color.Black
        Me.Label35.BorderWidth = 1
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(8, 54)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(145, 19)
        Me.Label35.TabIndex = 170
        Me.Label35.Text = "Ekstrahert"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label36.BorderColor = System.Drawing.Color.Black
        Me.Label36.BorderWidth = 1
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(8, 73)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(145, 19)
        Me.Label36.TabIndex = 173
        Me.Label36.Text = "Retinert"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label37.BorderColor = System.Drawing.Color.Black
        Me.Label37.BorderWidth = 1
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(8, 92)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(145, 19)
        Me.Label37.TabIndex = 176
        Me.Label37.Text = "Partielt eruptert"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label38.BorderColor = System.Drawing.Color.Black
        Me.Label38.BorderWidth = 1
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(8, 111)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(145, 19)
        Me.Label38.TabIndex = 179
        Me.Label38.Text = "Resorpsjoner"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label39.BorderColor = System.Drawing.Color.Black
        Me.Label39.BorderWidth = 1
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(8, 132)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(145, 19)
        Me.Label39.TabIndex = 182
        Me.Label39.Text = "Traume"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label40.BorderColor = System.Drawing.Color.Black
        Me.Label40.BorderWidth = 1
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(8, 170)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(145, 19)
        Me.Label40.TabIndex = 188
        Me.Label40.Text = "Diverse"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label44.BorderColor = System.Drawing.Color.Black
        Me.Label44.BorderWidth = 1
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(8, 151)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(145, 19)
        Me.Label44.TabIndex = 185
        Me.Label44.Text = "Korte Røtter"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ErrorProvider.SetAllowEmpty(Me._cboDato_4, True)
        Me._cboDato_4.BackColor = System.Drawing.SystemColors.Window
        Me._cboDato_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboDato_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboDato_4, OPUS.UI.General.FieldType.strType)
        Me._cboDato_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboDato_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDato.SetIndex(Me._cboDato_4, CType(4, Short))
        Me._cboDato_4.IntegralHeight = False
        Me._cboDato_4.Location = New System.Drawing.Point(600, 19)
        Me.ErrorProvider.SetMaxSize(Me._cboDato_4, 0)
        Me.ErrorProvider.SetMinSize(Me._cboDato_4, 0)
        Me._cboDato_4.Name = "_cboDato_4"
        Me._cboDato_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboDato_4.Size = New System.Drawing.Size(89, 22)
        Me._cboDato_4.TabIndex = 192
        Me.cmdRontgen_Tekster.BackColor = System.Drawing.Color.Transparent
        Me.cmdRontgen_Tekster.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRontgen_Tekster.DockingControl = Nothing
        Me.cmdRontgen_Tekster.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRontgen_Tekster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRontgen_Tekster.Location = New System.Drawing.Point(552, 207)
        Me.cmdRontgen_Tekster.Name = "cmdRontgen_Tekster"
        Me.cmdRontgen_Tekster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRontgen_Tekster.Size = New System.Drawing.Size(137, 23)
        Me.cmdRontgen_Tekster.TabIndex = 193
        Me.cmdRontgen_Tekster.Text = "Hent &Tekster"
        Me.cmdRontgen_Tekster.UseVisualStyleBackColor = False
        Me.Label32.BorderColor = System.Drawing.Color.Black
        Me.Label32.BorderWidth = 1
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(557, 21)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(41, 17)
        Me.Label32.TabIndex = 191
        Me.Label32.Text = "Dato"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._ssTab_TabPage5.Controls.Add(Me._cboDato_5)
        Me._ssTab_TabPage5.Controls.Add(Me.Frame9)
        Me._ssTab_TabPage5.Controls.Add(Me.cmdDFP)
        Me._ssTab_TabPage5.Controls.Add(Me.cmdProfil_Tekster)
        Me._ssTab_TabPage5.Controls.Add(Me.Label41)
        Me._ssTab_TabPage5.Location = New System.Drawing.Point(4, 22)
        Me._ssTab_TabPage5.Name = "_ssTab_TabPage5"
        Me._ssTab_TabPage5.Size = New System.Drawing.Size(954, 441)
        Me._ssTab_TabPage5.TabIndex = 5
        Me._ssTab_TabPage5.Text = "Profilanalyse"
        Me._ssTab_TabPage5.UseVisualStyleBackColor = True
        Me.ErrorProvider.SetAllowEmpty(Me._cboDato_5, True)
        Me._cboDato_5.BackColor = System.Drawing.SystemColors.Window
        Me._cboDato_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboDato_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboDato_5, OPUS.UI.General.FieldType.strType)
        Me._cboDato_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboDato_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDato.SetIndex(Me._cboDato_5, CType(5, Short))
        Me._cboDato_5.IntegralHeight = False
        Me._cboDato_5.Location = New System.Drawing.Point(600, 19)
        Me.ErrorProvider.SetMaxSize(Me._cboDato_5, 0)
        Me.ErrorProvider.SetMinSize(Me._cboDato_5, 0)
        Me._cboDato_5.Name = "_cboDato_5"
        Me._cboDato_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboDato_5.Size = New System.Drawing.Size(89, 22)
        Me._cboDato_5.TabIndex = 241
        Me.Frame9.Controls.Add(Me._txtProfil_0)
        Me.Frame9.Controls.Add(Me._txtProfil_7)
        Me.Frame9.Controls.Add(Me._txtProfil_14)
        Me.Frame9.Controls.Add(Me._txtProfil_1)
        Me.Frame9.Controls.Add(Me._txtProfil_8)
        Me.Frame9.Controls.Add(Me._txtProfil_15)
        Me.Frame9.Controls.Add(Me._txtProfil_2)
        Me.Frame9.Controls.Add(Me._txtProfil_9)
        Me.Frame9.Controls.Add(Me._txtProfil_16)
        Me.Frame9.Controls.Add(Me._txtProfil_3)
        Me.Frame9.Controls.Add(Me._txtProfil_10)
        Me.Frame9.Controls.Add(Me._txtProfil_17)
        Me.Frame9.Controls.Add(Me._txtProfil_4)
        Me.Frame9.Controls.Add(Me._txtProfil_11)
        Me.Frame9.Controls.Add(Me._txtProfil_18)
        Me.Frame9.Controls.Add(Me._txtProfil_5)
        Me.Frame9.Controls.Add(Me._txtProfil_12)
        Me.Frame9.Controls.Add(Me._txtProfil_19)
        Me.Frame9.Controls.Add(Me._txtProfil_6)
        Me.Frame9.Controls.Add(Me._txtProfil_13)
        Me.Frame9.Controls.Add(Me._txtProfil_20)
        Me.Frame9.Controls.Add(Me._pLabel_0)
        Me.Frame9.Controls.Add(Me._pLabel_1)
        Me.Frame9.Controls.Add(Me._pLabel_2)
        Me.Frame9.Controls.Add(Me._pLabel_3)
        Me.Frame9.Controls.Add(Me._pLabel_4)
        Me.Frame9.Controls.Add(Me._pLabel_5)
        Me.Frame9.Controls.Add(Me._pLabel_6)
        Me.Frame9.Controls.Add(Me._pLabel_7)
        Me.Frame9.Controls.Add(Me._pLabel_8)
        Me.Frame9.Controls.Add(Me._pLabel_9)
        Me.Frame9.Controls.Add(Me._pLabel_10)
        Me.Frame9.Controls.Add(Me._pLabel_11)
        Me.Frame9.Controls.Add(Me._pLabel_12)
        Me.Frame9.Controls.Add(Me._pLabel_13)
        Me.Frame9.Controls.Add(Me._pLabel_14)
        Me.Frame9.Controls.Add(Me._pLabel_15)
        Me.Frame9.Controls.Add(Me._pLabel_16)
        Me.Frame9.Controls.Add(Me._pLabel_17)
        Me.Frame9.Controls.Add(Me._pLabel_18)
        Me.Frame9.Controls.Add(Me._pLabel_19)
        Me.Frame9.Controls.Add(Me.cmdProfil_Endre)
        Me.Frame9.Controls.Add(Me.cmdProfil_Lagre)
        Me.Frame9.Controls.Add(Me.cmdProfil_SettStandard)
        Me.Frame9.Controls.Add(Me.Label61)
        Me.Frame9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame9.Location = New System.Drawing.Point(8, 3)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame9.Size = New System.Drawing.Size(537, 289)
        Me.Frame9.TabIndex = 194
        Me.Frame9.TabStop = False
        Me.Frame9.Text = "Profilanalyse"
        Me._txtProfil_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_0, True)
        Me._txtProfil_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_0, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_0, CType(0, Short))
        Me._txtProfil_0.Location = New System.Drawing.Point(128, 16)
        Me._txtProfil_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_0, 0)
        Me._txtProfil_0.Name = "_txtProfil_0"
        Me._txtProfil_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_0.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_0.TabIndex = 196
        Me._txtProfil_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_7, True)
        Me._txtProfil_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_7, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_7, CType(7, Short))
        Me._txtProfil_7.Location = New System.Drawing.Point(304, 16)
        Me._txtProfil_7.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_7, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_7, 0)
        Me._txtProfil_7.Name = "_txtProfil_7"
        Me._txtProfil_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_7.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_7.TabIndex = 210
        Me._txtProfil_14.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_14, True)
        Me._txtProfil_14.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_14, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_14, CType(14, Short))
        Me._txtProfil_14.Location = New System.Drawing.Point(480, 16)
        Me._txtProfil_14.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_14, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_14, 0)
        Me._txtProfil_14.Name = "_txtProfil_14"
        Me._txtProfil_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_14.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_14.TabIndex = 224
        Me._txtProfil_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_1, True)
        Me._txtProfil_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_1, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_1, CType(1, Short))
        Me._txtProfil_1.Location = New System.Drawing.Point(128, 40)
        Me._txtProfil_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_1, 0)
        Me._txtProfil_1.Name = "_txtProfil_1"
        Me._txtProfil_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_1.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_1.TabIndex = 198
        Me._txtProfil_8.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_8, True)
        Me._txtProfil_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_8, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_8, CType(8, Short))
        Me._txtProfil_8.Location = New System.Drawing.Point(304, 40)
        Me._txtProfil_8.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_8, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_8, 0)
        Me._txtProfil_8.Name = "_txtProfil_8"
        Me._txtProfil_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_8.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_8.TabIndex = 212
        Me._txtProfil_15.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_15, True)
        Me._txtProfil_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_15, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_15, CType(15, Short))
        Me._txtProfil_15.Location = New System.Drawing.Point(480, 40)
        Me._txtProfil_15.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_15, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_15, 0)
        Me._txtProfil_15.Name = "_txtProfil_15"
        Me._txtProfil_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_15.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_15.TabIndex = 226
        Me._txtProfil_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_2, True)
        Me._txtProfil_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_2, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_2, CType(2, Short))
        Me._txtProfil_2.Location = New System.Drawing.Point(128, 64)
        Me._txtProfil_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_2, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_2, 0)
        Me._txtProfil_2.Name = "_txtProfil_2"
        Me._txtProfil_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_2.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_2.TabIndex = 200
        Me._txtProfil_9.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_9, True)
        Me._txtProfil_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_9, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_9, CType(9, Short))
        Me._txtProfil_9.Location = New System.Drawing.Point(304, 64)
        Me._txtProfil_9.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_9, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_9, 0)
        Me._txtProfil_9.Name = "_txtProfil_9"
        Me._txtProfil_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_9.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_9.TabIndex = 214
        Me._txtProfil_16.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_16, True)
        Me._txtProfil_16.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_16, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_16, CType(16, Short))
        Me._txtProfil_16.Location = New System.Drawing.Point(480, 64)
        Me._txtProfil_16.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_16, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_16, 0)
        Me._txtProfil_16.Name = "_txtProfil_16"
        Me._txtProfil_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_16.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_16.TabIndex = 228
        Me._txtProfil_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_3, True)
        Me._txtProfil_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_3, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_3, CType(3, Short))
        Me._txtProfil_3.Location = New System.Drawing.Point(128, 88)
        Me._txtProfil_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_3, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_3, 0)
        Me._txtProfil_3.Name = "_txtProfil_3"
        Me._txtProfil_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_3.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_3.TabIndex = 202
        Me._txtProfil_10.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_10, True)
        Me._txtProfil_10.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_10, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_10, CType(10, Short))
        Me._txtProfil_10.Location = New System.Drawing.Point(304, 88)
        Me._txtProfil_10.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_10, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_10, 0)
        Me._txtProfil_10.Name = "_txtProfil_10"
        Me._txtProfil_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_10.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_10.TabIndex = 216
        Me._txtProfil_17.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_17, True)
        Me._txtProfil_17.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_17, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_17, CType(17, Short))
        Me._txtProfil_17.Location = New System.Drawing.Point(480, 88)
        Me._txtProfil_17.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_17, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_17, 0)
        Me._txtProfil_17.Name = "_txtProfil_17"
        Me._txtProfil_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_17.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_17.TabIndex = 230
        Me._txtProfil_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProfil_4, True)
        Me._txtProfil_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtProfil_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProfil_4, OPUS.UI.General.FieldType.strType)
        Me._txtProfil_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProfil_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfil.SetIndex(Me._txtProfil_4, CType(4, Short))
        Me._txtProfil_4.Location = New System.Drawing.Point(128, 112)
        Me._txtProfil_4.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProfil_4, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProfil_4, 0)
        Me._txtProfil_4.Name = "_txtProfil_4"
        Me._txtProfil_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProfil_4.Size = New System.Drawing.Size(49, 20)
        Me._txtProfil_4.TabIndex = 204
        Me._txtProfil_11.AcceptsReturn = True
    End Sub
End Class
