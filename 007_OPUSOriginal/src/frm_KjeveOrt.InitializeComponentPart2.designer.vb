Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
		Me.Frame15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame15.Size = New System.Drawing.Size(537, 193)
		Me.Frame15.TabIndex = 278
		Me.Frame15.TabStop = False
		Me.Frame15.Text = "Tilbakemelding til foresatte"
		Me._chkKlinisk_Ovf_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkKlinisk_Ovf_17.DockingControl = Nothing
		Me._chkKlinisk_Ovf_17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkKlinisk_Ovf_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_17, CType(17, Short))
		Me._chkKlinisk_Ovf_17.Location = New System.Drawing.Point(520, 16)
		Me._chkKlinisk_Ovf_17.Name = "_chkKlinisk_Ovf_17"
		Me._chkKlinisk_Ovf_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkKlinisk_Ovf_17.Size = New System.Drawing.Size(16, 19)
		Me._chkKlinisk_Ovf_17.TabIndex = 282
		Me._chkKlinisk_Ovf_17.UseVisualStyleBackColor = False
		Me._txtKlinisk1_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtKlinisk1_0, True)
		Me._txtKlinisk1_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtKlinisk1_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtKlinisk1_0, OPUS.UI.General.FieldType.TextArea)
		Me._txtKlinisk1_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtKlinisk1_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlinisk1.SetIndex(Me._txtKlinisk1_0, CType(0, Short))
		Me._txtKlinisk1_0.Location = New System.Drawing.Point(8, 16)
		Me._txtKlinisk1_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtKlinisk1_0, 0)
		Me.ErrorProvider.SetMinSize(Me._txtKlinisk1_0, 0)
		Me._txtKlinisk1_0.Multiline = True
		Me._txtKlinisk1_0.Name = "_txtKlinisk1_0"
		Me._txtKlinisk1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtKlinisk1_0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtKlinisk1_0.Size = New System.Drawing.Size(505, 169)
		Me._txtKlinisk1_0.TabIndex = 279
		Me.Frame14.Controls.Add(Me._chkKlinisk_Ovf_18)
		Me.Frame14.Controls.Add(Me._txtKlinisk1_1)
		Me.Frame14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame14.Location = New System.Drawing.Point(8, 3)
		Me.Frame14.Name = "Frame14"
		Me.Frame14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame14.Size = New System.Drawing.Size(537, 193)
		Me.Frame14.TabIndex = 276
		Me.Frame14.TabStop = False
		Me.Frame14.Text = "Diagnose/Tilbakemelding"
		Me._chkKlinisk_Ovf_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkKlinisk_Ovf_18.DockingControl = Nothing
		Me._chkKlinisk_Ovf_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkKlinisk_Ovf_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_18, CType(18, Short))
		Me._chkKlinisk_Ovf_18.Location = New System.Drawing.Point(520, 16)
		Me._chkKlinisk_Ovf_18.Name = "_chkKlinisk_Ovf_18"
		Me._chkKlinisk_Ovf_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkKlinisk_Ovf_18.Size = New System.Drawing.Size(16, 19)
		Me._chkKlinisk_Ovf_18.TabIndex = 283
		Me._chkKlinisk_Ovf_18.UseVisualStyleBackColor = False
		Me._txtKlinisk1_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtKlinisk1_1, True)
		Me._txtKlinisk1_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtKlinisk1_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtKlinisk1_1, OPUS.UI.General.FieldType.TextArea)
		Me._txtKlinisk1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtKlinisk1_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlinisk1.SetIndex(Me._txtKlinisk1_1, CType(1, Short))
		Me._txtKlinisk1_1.Location = New System.Drawing.Point(8, 16)
		Me._txtKlinisk1_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtKlinisk1_1, 0)
		Me.ErrorProvider.SetMinSize(Me._txtKlinisk1_1, 0)
		Me._txtKlinisk1_1.Multiline = True
		Me._txtKlinisk1_1.Name = "_txtKlinisk1_1"
		Me._txtKlinisk1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtKlinisk1_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtKlinisk1_1.Size = New System.Drawing.Size(505, 169)
		Me._txtKlinisk1_1.TabIndex = 277
		Me.cmdKlinisk1_HentTekst.BackColor = System.Drawing.Color.Transparent
		Me.cmdKlinisk1_HentTekst.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdKlinisk1_HentTekst.DockingControl = Nothing
		Me.cmdKlinisk1_HentTekst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdKlinisk1_HentTekst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdKlinisk1_HentTekst.Location = New System.Drawing.Point(552, 364)
		Me.cmdKlinisk1_HentTekst.Name = "cmdKlinisk1_HentTekst"
		Me.cmdKlinisk1_HentTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdKlinisk1_HentTekst.Size = New System.Drawing.Size(137, 23)
		Me.cmdKlinisk1_HentTekst.TabIndex = 275
		Me.cmdKlinisk1_HentTekst.Text = "Hent &Tekster"
		Me.cmdKlinisk1_HentTekst.UseVisualStyleBackColor = False
		Me.Label56.BorderColor = System.Drawing.Color.Black
		Me.Label56.BorderWidth = 1
		Me.Label56.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label56.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label56.Location = New System.Drawing.Point(557, 21)
		Me.Label56.Name = "Label56"
		Me.Label56.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label56.Size = New System.Drawing.Size(41, 17)
		Me.Label56.TabIndex = 281
		Me.Label56.Text = "Dato"
		Me.Label56.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._ssTab_TabPage2.Controls.Add(Me.Label2)
		Me._ssTab_TabPage2.Controls.Add(Me._cboDato_2)
		Me._ssTab_TabPage2.Controls.Add(Me.Frame3)
		Me._ssTab_TabPage2.Controls.Add(Me.Frame5)
		Me._ssTab_TabPage2.Controls.Add(Me.Frame4)
		Me._ssTab_TabPage2.Controls.Add(Me.OICbo)
		Me._ssTab_TabPage2.Controls.Add(Me.OILabel)
		Me._ssTab_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._ssTab_TabPage2.Name = "_ssTab_TabPage2"
		Me._ssTab_TabPage2.Size = New System.Drawing.Size(954, 441)
		Me._ssTab_TabPage2.TabIndex = 2
		Me._ssTab_TabPage2.Text = "Kliniske funn 2"
		Me._ssTab_TabPage2.UseVisualStyleBackColor = True
		Me.Label2.BorderColor = System.Drawing.Color.Black
		Me.Label2.BorderWidth = 1
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(620, 400)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(41, 17)
		Me.Label2.TabIndex = 105
		Me.Label2.Text = "Dato"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.ErrorProvider.SetAllowEmpty(Me._cboDato_2, True)
		Me._cboDato_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboDato_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboDato_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboDato_2, OPUS.UI.General.FieldType.TextArea)
		Me._cboDato_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboDato_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDato.SetIndex(Me._cboDato_2, CType(2, Short))
		Me._cboDato_2.IntegralHeight = False
		Me._cboDato_2.Location = New System.Drawing.Point(664, 398)
		Me.ErrorProvider.SetMaxSize(Me._cboDato_2, 0)
		Me.ErrorProvider.SetMinSize(Me._cboDato_2, 0)
		Me._cboDato_2.Name = "_cboDato_2"
		Me._cboDato_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboDato_2.Size = New System.Drawing.Size(89, 22)
		Me._cboDato_2.TabIndex = 106
		Me.Frame3.Controls.Add(Me._cboKlinisk_Plass_5)
		Me.Frame3.Controls.Add(Me._cboKlinisk_Plass_4)
		Me.Frame3.Controls.Add(Me._cboKlinisk_Plass_3)
		Me.Frame3.Controls.Add(Me._cboKlinisk_Plass_2)
		Me.Frame3.Controls.Add(Me.txtKlinisk_KryssSaks)
		Me.Frame3.Controls.Add(Me._txtKlinisk_0)
		Me.Frame3.Controls.Add(Me._txtKlinisk_1)
		Me.Frame3.Controls.Add(Me._txtKlinisk_2)
		Me.Frame3.Controls.Add(Me._txtKlinisk_3)
		Me.Frame3.Controls.Add(Me._txtKlinisk_4)
		Me.Frame3.Controls.Add(Me._txtKlinisk_5)
		Me.Frame3.Controls.Add(Me._cboKlinisk_Overbitt_0)
		Me.Frame3.Controls.Add(Me._cboKlinisk_Overbitt_1)
		Me.Frame3.Controls.Add(Me.cboKlinisk_KryssSaks)
		Me.Frame3.Controls.Add(Me._cboKlinisk_Plass_0)
		Me.Frame3.Controls.Add(Me._cboKlinisk_Plass_1)
		Me.Frame3.Controls.Add(Me.cboKlinisk_Leppe)
		Me.Frame3.Controls.Add(Me.cboKlinisk_Puste)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_0)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_1)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_2)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_3)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_4)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_5)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_6)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_7)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_8)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_9)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_10)
		Me.Frame3.Controls.Add(Me._cboKlinisk_MidtLinje_0)
		Me.Frame3.Controls.Add(Me._cboKlinisk_MidtLinje_1)
		Me.Frame3.Controls.Add(Me._cboKlinisk_MidtLinje_2)
		Me.Frame3.Controls.Add(Me._cboKlinisk_MidtLinje_3)
		Me.Frame3.Controls.Add(Me._txtKlinisk_6)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_11)
		Me.Frame3.Controls.Add(Me.txtKlinisk_Tvang)
		Me.Frame3.Controls.Add(Me.cboKlinisk_Tvang)
		Me.Frame3.Controls.Add(Me.cboKlinisk_Profil)
		Me.Frame3.Controls.Add(Me.cboKlinisk_Periodontal)
		Me.Frame3.Controls.Add(Me.cboKlinisk_Angle)
		Me.Frame3.Controls.Add(Me._txtKlinisk_15)
		Me.Frame3.Controls.Add(Me._cboKlinisk_TannRel_0)
		Me.Frame3.Controls.Add(Me._cboKlinisk_TannRel_1)
		Me.Frame3.Controls.Add(Me._cboKlinisk_TannRel_2)
		Me.Frame3.Controls.Add(Me._cboKlinisk_TannRel_3)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_15)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Ovf_16)
		Me.Frame3.Controls.Add(Me._cboKlinisk_Overbitt_2)
		Me.Frame3.Controls.Add(Me.cboKlinisk_LeppeSmile)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Tvang_0)
		Me.Frame3.Controls.Add(Me._chkKlinisk_Tvang_1)
		Me.Frame3.Controls.Add(Me.Label60)
		Me.Frame3.Controls.Add(Me.Label59)
		Me.Frame3.Controls.Add(Me.Label58)
		Me.Frame3.Controls.Add(Me.Label57)
		Me.Frame3.Controls.Add(Me.Label4)
		Me.Frame3.Controls.Add(Me.Label5)
		Me.Frame3.Controls.Add(Me.Label6)
		Me.Frame3.Controls.Add(Me.Label7)
		Me.Frame3.Controls.Add(Me.Label8)
		Me.Frame3.Controls.Add(Me.Label9)
		Me.Frame3.Controls.Add(Me.Label10)
		Me.Frame3.Controls.Add(Me.Label12)
		Me.Frame3.Controls.Add(Me.Label13)
		Me.Frame3.Controls.Add(Me.Label66)
		Me.Frame3.Controls.Add(Me.Label11)
		Me.Frame3.Controls.Add(Me.Label16)
		Me.Frame3.Controls.Add(Me.Label45)
		Me.Frame3.Controls.Add(Me.Label46)
		Me.Frame3.Controls.Add(Me.Label47)
		Me.Frame3.Controls.Add(Me.Label48)
		Me.Frame3.Controls.Add(Me.Label49)
		Me.Frame3.Controls.Add(Me.Label50)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(5, 3)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(477, 321)
		Me.Frame3.TabIndex = 0
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Kliniske Funn"
		Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_Plass_5, True)
		Me._cboKlinisk_Plass_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboKlinisk_Plass_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboKlinisk_Plass_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboKlinisk_Plass_5, OPUS.UI.General.FieldType.TextArea)
		Me._cboKlinisk_Plass_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboKlinisk_Plass_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_Plass.SetIndex(Me._cboKlinisk_Plass_5, CType(5, Short))
		Me._cboKlinisk_Plass_5.IntegralHeight = False
		Me._cboKlinisk_Plass_5.Location = New System.Drawing.Point(224, 185)
		Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_Plass_5, 0)
		Me.ErrorProvider.SetMinSize(Me._cboKlinisk_Plass_5, 0)
		Me._cboKlinisk_Plass_5.Name = "_cboKlinisk_Plass_5"
		Me._cboKlinisk_Plass_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboKlinisk_Plass_5.Size = New System.Drawing.Size(41, 22)
		Me._cboKlinisk_Plass_5.TabIndex = 51
		Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_Plass_4, True)
		Me._cboKlinisk_Plass_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboKlinisk_Plass_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboKlinisk_Plass_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboKlinisk_Plass_4, OPUS.UI.General.FieldType.TextArea)
		Me._cboKlinisk_Plass_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboKlinisk_Plass_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_Plass.SetIndex(Me._cboKlinisk_Plass_4, CType(4, Short))
		Me._cboKlinisk_Plass_4.IntegralHeight = False
		Me._cboKlinisk_Plass_4.Location = New System.Drawing.Point(224, 165)
		Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_Plass_4, 0)
		Me.ErrorProvider.SetMinSize(Me._cboKlinisk_Plass_4, 0)
		Me._cboKlinisk_Plass_4.Name = "_cboKlinisk_Plass_4"
		Me._cboKlinisk_Plass_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboKlinisk_Plass_4.Size = New System.Drawing.Size(41, 22)
		Me._cboKlinisk_Plass_4.TabIndex = 45
		Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_Plass_3, True)
		Me._cboKlinisk_Plass_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboKlinisk_Plass_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboKlinisk_Plass_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboKlinisk_Plass_3, OPUS.UI.General.FieldType.TextArea)
		Me._cboKlinisk_Plass_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboKlinisk_Plass_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_Plass.SetIndex(Me._cboKlinisk_Plass_3, CType(3, Short))
		Me._cboKlinisk_Plass_3.IntegralHeight = False
		Me._cboKlinisk_Plass_3.Location = New System.Drawing.Point(176, 185)
		Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_Plass_3, 0)
		Me.ErrorProvider.SetMinSize(Me._cboKlinisk_Plass_3, 0)
		Me._cboKlinisk_Plass_3.Name = "_cboKlinisk_Plass_3"
		Me._cboKlinisk_Plass_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboKlinisk_Plass_3.Size = New System.Drawing.Size(41, 22)
		Me._cboKlinisk_Plass_3.TabIndex = 50
		Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_Plass_2, True)
		Me._cboKlinisk_Plass_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboKlinisk_Plass_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboKlinisk_Plass_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboKlinisk_Plass_2, OPUS.UI.General.FieldType.TextArea)
		Me._cboKlinisk_Plass_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboKlinisk_Plass_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_Plass.SetIndex(Me._cboKlinisk_Plass_2, CType(2, Short))
		Me._cboKlinisk_Plass_2.IntegralHeight = False
		Me._cboKlinisk_Plass_2.Location = New System.Drawing.Point(176, 165)
		Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_Plass_2, 0)
		Me.ErrorProvider.SetMinSize(Me._cboKlinisk_Plass_2, 0)
		Me._cboKlinisk_Plass_2.Name = "_cboKlinisk_Plass_2"
		Me._cboKlinisk_Plass_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboKlinisk_Plass_2.Size = New System.Drawing.Size(41, 22)
		Me._cboKlinisk_Plass_2.TabIndex = 44
		Me.txtKlinisk_KryssSaks.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtKlinisk_KryssSaks, True)
		Me.txtKlinisk_KryssSaks.BackColor = System.Drawing.SystemColors.Window
		Me.txtKlinisk_KryssSaks.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtKlinisk_KryssSaks, OPUS.UI.General.FieldType.TextArea)
		Me.txtKlinisk_KryssSaks.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKlinisk_KryssSaks.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlinisk_KryssSaks.Location = New System.Drawing.Point(336, 100)
		Me.txtKlinisk_KryssSaks.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me.txtKlinisk_KryssSaks, 0)
		Me.ErrorProvider.SetMinSize(Me.txtKlinisk_KryssSaks, 0)
		Me.txtKlinisk_KryssSaks.Name = "txtKlinisk_KryssSaks"
		Me.txtKlinisk_KryssSaks.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKlinisk_KryssSaks.Size = New System.Drawing.Size(121, 20)
		Me.txtKlinisk_KryssSaks.TabIndex = 26
		Me._txtKlinisk_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtKlinisk_0, True)
		Me._txtKlinisk_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtKlinisk_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtKlinisk_0, OPUS.UI.General.FieldType.TextArea)
		Me._txtKlinisk_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtKlinisk_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlinisk.SetIndex(Me._txtKlinisk_0, CType(0, Short))
		Me._txtKlinisk_0.Location = New System.Drawing.Point(192, 60)
		Me._txtKlinisk_0.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtKlinisk_0, 0)
		Me.ErrorProvider.SetMinSize(Me._txtKlinisk_0, 0)
		Me._txtKlinisk_0.Name = "_txtKlinisk_0"
		Me._txtKlinisk_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtKlinisk_0.Size = New System.Drawing.Size(265, 20)
		Me._txtKlinisk_0.TabIndex = 17
		Me._txtKlinisk_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtKlinisk_1, True)
		Me._txtKlinisk_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtKlinisk_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtKlinisk_1, OPUS.UI.General.FieldType.TextArea)
		Me._txtKlinisk_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtKlinisk_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlinisk.SetIndex(Me._txtKlinisk_1, CType(1, Short))
		Me._txtKlinisk_1.Location = New System.Drawing.Point(336, 81)
		Me._txtKlinisk_1.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtKlinisk_1, 0)
		Me.ErrorProvider.SetMinSize(Me._txtKlinisk_1, 0)
		Me._txtKlinisk_1.Name = "_txtKlinisk_1"
		Me._txtKlinisk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtKlinisk_1.Size = New System.Drawing.Size(121, 20)
		Me._txtKlinisk_1.TabIndex = 22
		Me._txtKlinisk_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtKlinisk_2, True)
		Me._txtKlinisk_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtKlinisk_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtKlinisk_2, OPUS.UI.General.FieldType.TextArea)
		Me._txtKlinisk_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtKlinisk_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlinisk.SetIndex(Me._txtKlinisk_2, CType(2, Short))
		Me._txtKlinisk_2.Location = New System.Drawing.Point(272, 165)
		Me._txtKlinisk_2.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtKlinisk_2, 0)
		Me.ErrorProvider.SetMinSize(Me._txtKlinisk_2, 0)
		Me._txtKlinisk_2.Name = "_txtKlinisk_2"
		Me._txtKlinisk_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtKlinisk_2.Size = New System.Drawing.Size(185, 20)
		Me._txtKlinisk_2.TabIndex = 46
		Me._txtKlinisk_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtKlinisk_3, True)
		Me._txtKlinisk_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtKlinisk_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtKlinisk_3, OPUS.UI.General.FieldType.TextArea)
		Me._txtKlinisk_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtKlinisk_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlinisk.SetIndex(Me._txtKlinisk_3, CType(3, Short))
		Me._txtKlinisk_3.Location = New System.Drawing.Point(272, 185)
		Me._txtKlinisk_3.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtKlinisk_3, 0)
		Me.ErrorProvider.SetMinSize(Me._txtKlinisk_3, 0)
		Me._txtKlinisk_3.Name = "_txtKlinisk_3"
		Me._txtKlinisk_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtKlinisk_3.Size = New System.Drawing.Size(185, 20)
		Me._txtKlinisk_3.TabIndex = 52
		Me._txtKlinisk_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtKlinisk_4, True)
		Me._txtKlinisk_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtKlinisk_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtKlinisk_4, OPUS.UI.General.FieldType.TextArea)
		Me._txtKlinisk_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtKlinisk_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlinisk.SetIndex(Me._txtKlinisk_4, CType(4, Short))
		Me._txtKlinisk_4.Location = New System.Drawing.Point(272, 207)
		Me._txtKlinisk_4.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtKlinisk_4, 0)
		Me.ErrorProvider.SetMinSize(Me._txtKlinisk_4, 0)
		Me._txtKlinisk_4.Name = "_txtKlinisk_4"
		Me._txtKlinisk_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtKlinisk_4.Size = New System.Drawing.Size(185, 20)
		Me._txtKlinisk_4.TabIndex = 56
		Me._txtKlinisk_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtKlinisk_5, True)
		Me._txtKlinisk_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtKlinisk_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtKlinisk_5, OPUS.UI.General.FieldType.TextArea)
		Me._txtKlinisk_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtKlinisk_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlinisk.SetIndex(Me._txtKlinisk_5, CType(5, Short))
		Me._txtKlinisk_5.Location = New System.Drawing.Point(216, 271)
		Me._txtKlinisk_5.MaxLength = 150
		Me.ErrorProvider.SetMaxSize(Me._txtKlinisk_5, 0)
		Me.ErrorProvider.SetMinSize(Me._txtKlinisk_5, 0)
		Me._txtKlinisk_5.Name = "_txtKlinisk_5"
		Me._txtKlinisk_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtKlinisk_5.Size = New System.Drawing.Size(241, 20)
		Me._txtKlinisk_5.TabIndex = 66
		Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_Overbitt_0, True)
		Me._cboKlinisk_Overbitt_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboKlinisk_Overbitt_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboKlinisk_Overbitt_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboKlinisk_Overbitt_0, OPUS.UI.General.FieldType.TextArea)
		Me._cboKlinisk_Overbitt_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboKlinisk_Overbitt_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_Overbitt.SetIndex(Me._cboKlinisk_Overbitt_0, CType(0, Short))
		Me._cboKlinisk_Overbitt_0.IntegralHeight = False
		Me._cboKlinisk_Overbitt_0.Location = New System.Drawing.Point(128, 60)
		Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_Overbitt_0, 0)
		Me.ErrorProvider.SetMinSize(Me._cboKlinisk_Overbitt_0, 0)
		Me._cboKlinisk_Overbitt_0.Name = "_cboKlinisk_Overbitt_0"
		Me._cboKlinisk_Overbitt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboKlinisk_Overbitt_0.Size = New System.Drawing.Size(57, 22)
		Me._cboKlinisk_Overbitt_0.TabIndex = 16
		Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_Overbitt_1, True)
		Me._cboKlinisk_Overbitt_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboKlinisk_Overbitt_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboKlinisk_Overbitt_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboKlinisk_Overbitt_1, OPUS.UI.General.FieldType.TextArea)
		Me._cboKlinisk_Overbitt_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboKlinisk_Overbitt_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_Overbitt.SetIndex(Me._cboKlinisk_Overbitt_1, CType(1, Short))
		Me._cboKlinisk_Overbitt_1.IntegralHeight = False
		Me._cboKlinisk_Overbitt_1.Location = New System.Drawing.Point(128, 80)
		Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_Overbitt_1, 0)
		Me.ErrorProvider.SetMinSize(Me._cboKlinisk_Overbitt_1, 0)
		Me._cboKlinisk_Overbitt_1.Name = "_cboKlinisk_Overbitt_1"
		Me._cboKlinisk_Overbitt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboKlinisk_Overbitt_1.Size = New System.Drawing.Size(57, 22)
		Me._cboKlinisk_Overbitt_1.TabIndex = 20
		Me.ErrorProvider.SetAllowEmpty(Me.cboKlinisk_KryssSaks, True)
		Me.cboKlinisk_KryssSaks.BackColor = System.Drawing.SystemColors.Window
		Me.cboKlinisk_KryssSaks.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboKlinisk_KryssSaks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboKlinisk_KryssSaks, OPUS.UI.General.FieldType.TextArea)
		Me.cboKlinisk_KryssSaks.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboKlinisk_KryssSaks.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_KryssSaks.IntegralHeight = False
		Me.cboKlinisk_KryssSaks.Location = New System.Drawing.Point(128, 100)
		Me.ErrorProvider.SetMaxSize(Me.cboKlinisk_KryssSaks, 0)
		Me.ErrorProvider.SetMinSize(Me.cboKlinisk_KryssSaks, 0)
		Me.cboKlinisk_KryssSaks.Name = "cboKlinisk_KryssSaks"
		Me.cboKlinisk_KryssSaks.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboKlinisk_KryssSaks.Size = New System.Drawing.Size(209, 22)
		Me.cboKlinisk_KryssSaks.TabIndex = 25
		Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_Plass_0, True)
		Me._cboKlinisk_Plass_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboKlinisk_Plass_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboKlinisk_Plass_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboKlinisk_Plass_0, OPUS.UI.General.FieldType.TextArea)
		Me._cboKlinisk_Plass_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboKlinisk_Plass_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_Plass.SetIndex(Me._cboKlinisk_Plass_0, CType(0, Short))
		Me._cboKlinisk_Plass_0.IntegralHeight = False
		Me._cboKlinisk_Plass_0.Location = New System.Drawing.Point(128, 165)
		Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_Plass_0, 0)
		Me.ErrorProvider.SetMinSize(Me._cboKlinisk_Plass_0, 0)
		Me._cboKlinisk_Plass_0.Name = "_cboKlinisk_Plass_0"
		Me._cboKlinisk_Plass_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboKlinisk_Plass_0.Size = New System.Drawing.Size(41, 22)
		Me._cboKlinisk_Plass_0.TabIndex = 43
		Me.ErrorProvider.SetAllowEmpty(Me._cboKlinisk_Plass_1, True)
		Me._cboKlinisk_Plass_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboKlinisk_Plass_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboKlinisk_Plass_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me._cboKlinisk_Plass_1, OPUS.UI.General.FieldType.TextArea)
		Me._cboKlinisk_Plass_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboKlinisk_Plass_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_Plass.SetIndex(Me._cboKlinisk_Plass_1, CType(1, Short))
		Me._cboKlinisk_Plass_1.IntegralHeight = False
		Me._cboKlinisk_Plass_1.Location = New System.Drawing.Point(128, 185)
		Me.ErrorProvider.SetMaxSize(Me._cboKlinisk_Plass_1, 0)
		Me.ErrorProvider.SetMinSize(Me._cboKlinisk_Plass_1, 0)
		Me._cboKlinisk_Plass_1.Name = "_cboKlinisk_Plass_1"
		Me._cboKlinisk_Plass_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboKlinisk_Plass_1.Size = New System.Drawing.Size(41, 22)
		Me._cboKlinisk_Plass_1.TabIndex = 49
		Me.ErrorProvider.SetAllowEmpty(Me.cboKlinisk_Leppe, True)
		Me.cboKlinisk_Leppe.BackColor = System.Drawing.SystemColors.Window
		Me.cboKlinisk_Leppe.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboKlinisk_Leppe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboKlinisk_Leppe, OPUS.UI.General.FieldType.TextArea)
		Me.cboKlinisk_Leppe.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboKlinisk_Leppe.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_Leppe.IntegralHeight = False
		Me.cboKlinisk_Leppe.Location = New System.Drawing.Point(128, 227)
		Me.ErrorProvider.SetMaxSize(Me.cboKlinisk_Leppe, 0)
		Me.ErrorProvider.SetMinSize(Me.cboKlinisk_Leppe, 0)
		Me.cboKlinisk_Leppe.Name = "cboKlinisk_Leppe"
		Me.cboKlinisk_Leppe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboKlinisk_Leppe.Size = New System.Drawing.Size(137, 22)
		Me.cboKlinisk_Leppe.TabIndex = 59
		Me.ErrorProvider.SetAllowEmpty(Me.cboKlinisk_Puste, True)
		Me.cboKlinisk_Puste.BackColor = System.Drawing.SystemColors.Window
		Me.cboKlinisk_Puste.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboKlinisk_Puste.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboKlinisk_Puste, OPUS.UI.General.FieldType.TextArea)
		Me.cboKlinisk_Puste.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboKlinisk_Puste.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlinisk_Puste.IntegralHeight = False
		Me.cboKlinisk_Puste.Location = New System.Drawing.Point(128, 249)
		Me.ErrorProvider.SetMaxSize(Me.cboKlinisk_Puste, 0)
		Me.ErrorProvider.SetMinSize(Me.cboKlinisk_Puste, 0)
		Me.cboKlinisk_Puste.Name = "cboKlinisk_Puste"
		Me.cboKlinisk_Puste.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboKlinisk_Puste.Size = New System.Drawing.Size(137, 22)
		Me.cboKlinisk_Puste.TabIndex = 62
		Me._chkKlinisk_Ovf_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkKlinisk_Ovf_0.DockingControl = Nothing
		Me._chkKlinisk_Ovf_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkKlinisk_Ovf_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_0, CType(0, Short))
		Me._chkKlinisk_Ovf_0.Location = New System.Drawing.Point(459, 60)
		Me._chkKlinisk_Ovf_0.Name = "_chkKlinisk_Ovf_0"
		Me._chkKlinisk_Ovf_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkKlinisk_Ovf_0.Size = New System.Drawing.Size(16, 19)
		Me._chkKlinisk_Ovf_0.TabIndex = 18
		Me._chkKlinisk_Ovf_0.UseVisualStyleBackColor = False
		Me._chkKlinisk_Ovf_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkKlinisk_Ovf_1.DockingControl = Nothing
		Me._chkKlinisk_Ovf_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkKlinisk_Ovf_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_1, CType(1, Short))
		Me._chkKlinisk_Ovf_1.Location = New System.Drawing.Point(459, 81)
		Me._chkKlinisk_Ovf_1.Name = "_chkKlinisk_Ovf_1"
		Me._chkKlinisk_Ovf_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkKlinisk_Ovf_1.Size = New System.Drawing.Size(16, 19)
		Me._chkKlinisk_Ovf_1.TabIndex = 23
		Me._chkKlinisk_Ovf_1.UseVisualStyleBackColor = False
		Me._chkKlinisk_Ovf_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkKlinisk_Ovf_2.DockingControl = Nothing
		Me._chkKlinisk_Ovf_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkKlinisk_Ovf_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_2, CType(2, Short))
		Me._chkKlinisk_Ovf_2.Location = New System.Drawing.Point(459, 100)
		Me._chkKlinisk_Ovf_2.Name = "_chkKlinisk_Ovf_2"
		Me._chkKlinisk_Ovf_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkKlinisk_Ovf_2.Size = New System.Drawing.Size(16, 19)
		Me._chkKlinisk_Ovf_2.TabIndex = 27
		Me._chkKlinisk_Ovf_2.UseVisualStyleBackColor = False
		Me._chkKlinisk_Ovf_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkKlinisk_Ovf_3.DockingControl = Nothing
		Me._chkKlinisk_Ovf_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkKlinisk_Ovf_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkKlinisk_Ovf.SetIndex(Me._chkKlinisk_Ovf_3, CType(3, Short))
		Me._chkKlinisk_Ovf_3.Location = New System.Drawing.Point(459, 121)
		Me._chkKlinisk_Ovf_3.Name = "_chkKlinisk_Ovf_3"
		Me._chkKlinisk_Ovf_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkKlinisk_Ovf_3.Size = New System.Drawing.Size(16, 19)
		Me._chkKlinisk_Ovf_3.TabIndex = 40
		Me._chkKlinisk_Ovf_3.UseVisualStyleBackColor = False
	End Sub
#End Region 
End Class
End Namespace
