Partial Friend Class FKassen
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Private Sub InitializeComponentPart2()
        Me._Frame6_1.Controls.Add(_chkRem_3)
        Me._Frame6_1.Controls.Add(_chkRem_2)
        Me._Frame6_1.Controls.Add(_pRem_text_1)
        Me._Frame6_1.Controls.Add(_chkGeneral_2)
        Me._Frame6_1.Controls.Add(_chkGeneral_1)
        Me._Frame6_1.Controls.Add(_chkGeneral_0)
        Me._Frame6_1.Controls.Add(_txtAb_1)
        Me._Frame6_1.Controls.Add(_txtAb_0)
        Me._Frame6_1.Controls.Add(_chkEUESS_1)
        Me._Frame6_1.Controls.Add(_chkKonvPas_1)
        Me._Frame6_1.Controls.Add(_chkForProv_1)
        Me._Frame6_1.Controls.Add(txtInKarens)
        Me._Frame6_1.Controls.Add(txtSenasteRaknDatum)
        Me._Frame6_1.Controls.Add(cboStart)
        Me._Frame6_1.Controls.Add(_Label6_1)
        Me._Frame6_1.Controls.Add(lblFHPNo)
        Me._Frame6_1.Controls.Add(_lblAb_1)
        Me._Frame6_1.Controls.Add(_lblAb_0)
        Me._Frame6_1.Controls.Add(_Label3_1)
        Me._Frame6_1.Controls.Add(_Label5_1)
        Me._Frame6_1.Controls.Add(_Line1_1)
        Me._Frame6_1.Controls.Add(_Line2_1)
        Me._Frame6_1.Controls.Add(Label39)
        Me._Frame6_1.Controls.Add(Label40)
        Me._Frame6_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame6_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame6_1.Location = New System.Drawing.Point(8, 192)
        Me._Frame6_1.Name = "_Frame6_1"
        Me._Frame6_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame6_1.Size = New System.Drawing.Size(657, 200)
        Me._Frame6_1.TabIndex = 136
        Me._Frame6_1.TabStop = False
        Me._Frame6_1.Text = "Allmänna uppgifter"
        Me.cboEnd.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboEnd.Location = New System.Drawing.Point(512, 48)
        Me.cboEnd.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboEnd.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboEnd.Name = "cboEnd"
        Me.cboEnd.ShowUpDown = False
        Me.cboEnd.Size = New System.Drawing.Size(105, 20)
        Me.cboEnd.TabIndex = 227
        Me.cboEnd.ShowCheckBox = True
        Me.cboEnd.Checked = False
        Me.ErrorProvider.SetAllowEmpty(Me.cboFHPNo, True)
        Me.cboFHPNo.BackColor = System.Drawing.SystemColors.Window
        Me.cboFHPNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFHPNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboFHPNo, OPUS.UI.General.FieldType.Standard)
        Me.cboFHPNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFHPNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFHPNo.Location = New System.Drawing.Point(128, 16)
        Me.ErrorProvider.SetMaxSize(Me.cboFHPNo, 0)
        Me.ErrorProvider.SetMinSize(Me.cboFHPNo, 0)
        Me.cboFHPNo.Name = "cboFHPNo"
        Me.cboFHPNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFHPNo.Size = New System.Drawing.Size(209, 22)
        Me.cboFHPNo.TabIndex = 223
        Me._chkRem_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRem_3.DockingControl = Nothing
        Me._chkRem_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRem_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRem.SetIndex(_chkRem_3, CType(3, Short))
        Me._chkRem_3.Location = New System.Drawing.Point(168, 48)
        Me._chkRem_3.Name = "_chkRem_3"
        Me._chkRem_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRem_3.Size = New System.Drawing.Size(50, 17)
        Me._chkRem_3.TabIndex = 213
        Me._chkRem_3.Text = "Från"
        Me._chkRem_3.UseVisualStyleBackColor = False
        Me._chkRem_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRem_2.DockingControl = Nothing
        Me._chkRem_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkRem_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRem.SetIndex(_chkRem_2, CType(2, Short))
        Me._chkRem_2.Location = New System.Drawing.Point(128, 48)
        Me._chkRem_2.Name = "_chkRem_2"
        Me._chkRem_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkRem_2.Size = New System.Drawing.Size(41, 17)
        Me._chkRem_2.TabIndex = 212
        Me._chkRem_2.Text = "Till"
        Me._chkRem_2.UseVisualStyleBackColor = False
        Me._pRem_text_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pRem_text_1, True)
        Me._pRem_text_1.BackColor = System.Drawing.SystemColors.Window
        Me._pRem_text_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pRem_text_1, OPUS.UI.General.FieldType.Standard)
        Me._pRem_text_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pRem_text_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pRem_text.SetIndex(_pRem_text_1, CType(1, Short))
        Me._pRem_text_1.Location = New System.Drawing.Point(8, 72)
        Me._pRem_text_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pRem_text_1, 0)
        Me.ErrorProvider.SetMinSize(Me._pRem_text_1, 0)
        Me._pRem_text_1.Name = "_pRem_text_1"
        Me._pRem_text_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pRem_text_1.Size = New System.Drawing.Size(329, 20)
        Me._pRem_text_1.TabIndex = 211
        Me._chkGeneral_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkGeneral_2.DockingControl = Nothing
        Me._chkGeneral_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkGeneral_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGeneral.SetIndex(_chkGeneral_2, CType(2, Short))
        Me._chkGeneral_2.Location = New System.Drawing.Point(168, 168)
        Me._chkGeneral_2.Name = "_chkGeneral_2"
        Me._chkGeneral_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkGeneral_2.Size = New System.Drawing.Size(121, 17)
        Me._chkGeneral_2.TabIndex = 209
        Me._chkGeneral_2.Text = "Högkostnadsskydd"
        Me._chkGeneral_2.UseVisualStyleBackColor = False
        Me._chkGeneral_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkGeneral_1.DockingControl = Nothing
        Me._chkGeneral_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkGeneral_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGeneral.SetIndex(_chkGeneral_1, CType(1, Short))
        Me._chkGeneral_1.Location = New System.Drawing.Point(168, 136)
        Me._chkGeneral_1.Name = "_chkGeneral_1"
        Me._chkGeneral_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkGeneral_1.Size = New System.Drawing.Size(121, 17)
        Me._chkGeneral_1.TabIndex = 208
        Me._chkGeneral_1.Text = "LSP"
        Me._chkGeneral_1.UseVisualStyleBackColor = False
        Me._chkGeneral_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkGeneral_0.DockingControl = Nothing
        Me._chkGeneral_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkGeneral_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGeneral.SetIndex(_chkGeneral_0, CType(0, Short))
        Me._chkGeneral_0.Location = New System.Drawing.Point(168, 104)
        Me._chkGeneral_0.Name = "_chkGeneral_0"
        Me._chkGeneral_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkGeneral_0.Size = New System.Drawing.Size(121, 17)
        Me._chkGeneral_0.TabIndex = 207
        Me._chkGeneral_0.Text = "LAF"
        Me._chkGeneral_0.UseVisualStyleBackColor = False
        Me._txtAb_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtAb_1, True)
        Me._txtAb_1.BackColor = System.Drawing.SystemColors.Control
        Me._txtAb_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtAb_1, OPUS.UI.General.FieldType.Standard)
        Me._txtAb_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtAb_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAb.SetIndex(_txtAb_1, CType(1, Short))
        Me._txtAb_1.Location = New System.Drawing.Point(512, 104)
        Me._txtAb_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtAb_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtAb_1, 0)
        Me._txtAb_1.Name = "_txtAb_1"
        Me._txtAb_1.ReadOnly = True
        Me._txtAb_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAb_1.Size = New System.Drawing.Size(65, 20)
        Me._txtAb_1.TabIndex = 205
        Me._txtAb_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtAb_0, True)
        Me._txtAb_0.BackColor = System.Drawing.SystemColors.Control
        Me._txtAb_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtAb_0, OPUS.UI.General.FieldType.Standard)
        Me._txtAb_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtAb_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAb.SetIndex(_txtAb_0, CType(0, Short))
        Me._txtAb_0.Location = New System.Drawing.Point(376, 104)
        Me._txtAb_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtAb_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtAb_0, 0)
        Me._txtAb_0.Name = "_txtAb_0"
        Me._txtAb_0.ReadOnly = True
        Me._txtAb_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAb_0.Size = New System.Drawing.Size(65, 20)
        Me._txtAb_0.TabIndex = 203
        Me._chkEUESS_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkEUESS_1.DockingControl = Nothing
        Me._chkEUESS_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkEUESS_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEUESS.SetIndex(_chkEUESS_1, CType(1, Short))
        Me._chkEUESS_1.Location = New System.Drawing.Point(8, 136)
        Me._chkEUESS_1.Name = "_chkEUESS_1"
        Me._chkEUESS_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkEUESS_1.Size = New System.Drawing.Size(105, 17)
        Me._chkEUESS_1.TabIndex = 141
        Me._chkEUESS_1.Text = "EU/EES patient"
        Me._chkEUESS_1.UseVisualStyleBackColor = False
        Me._chkKonvPas_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKonvPas_1.DockingControl = Nothing
        Me._chkKonvPas_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKonvPas_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKonvPas.SetIndex(_chkKonvPas_1, CType(1, Short))
        Me._chkKonvPas_1.Location = New System.Drawing.Point(8, 168)
        Me._chkKonvPas_1.Name = "_chkKonvPas_1"
        Me._chkKonvPas_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKonvPas_1.Size = New System.Drawing.Size(121, 17)
        Me._chkKonvPas_1.TabIndex = 140
        Me._chkKonvPas_1.Text = "Konventionspatient"
        Me._chkKonvPas_1.UseVisualStyleBackColor = False
        Me._chkForProv_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkForProv_1.DockingControl = Nothing
        Me._chkForProv_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkForProv_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkForProv.SetIndex(_chkForProv_1, CType(1, Short))
        Me._chkForProv_1.Location = New System.Drawing.Point(8, 104)
        Me._chkForProv_1.Name = "_chkForProv_1"
        Me._chkForProv_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkForProv_1.Size = New System.Drawing.Size(150, 17)
        Me._chkForProv_1.TabIndex = 139
        Me._chkForProv_1.Text = "Förhandsprövad vård"
        Me._chkForProv_1.UseVisualStyleBackColor = False
        Me.txtInKarens.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtInKarens, True)
        Me.txtInKarens.BackColor = System.Drawing.SystemColors.Control
        Me.txtInKarens.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtInKarens, OPUS.UI.General.FieldType.Standard)
        Me.txtInKarens.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInKarens.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInKarens.Location = New System.Drawing.Point(512, 176)
        Me.txtInKarens.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtInKarens, 0)
        Me.ErrorProvider.SetMinSize(Me.txtInKarens, 0)
        Me.txtInKarens.Name = "txtInKarens"
        Me.txtInKarens.ReadOnly = True
        Me.txtInKarens.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInKarens.Size = New System.Drawing.Size(65, 20)
        Me.txtInKarens.TabIndex = 138
        Me.txtSenasteRaknDatum.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSenasteRaknDatum, True)
        Me.txtSenasteRaknDatum.BackColor = System.Drawing.SystemColors.Control
        Me.txtSenasteRaknDatum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSenasteRaknDatum, OPUS.UI.General.FieldType.Standard)
        Me.txtSenasteRaknDatum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenasteRaknDatum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSenasteRaknDatum.Location = New System.Drawing.Point(376, 176)
        Me.txtSenasteRaknDatum.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtSenasteRaknDatum, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSenasteRaknDatum, 0)
        Me.txtSenasteRaknDatum.Name = "txtSenasteRaknDatum"
        Me.txtSenasteRaknDatum.ReadOnly = True
        Me.txtSenasteRaknDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSenasteRaknDatum.Size = New System.Drawing.Size(65, 20)
        Me.txtSenasteRaknDatum.TabIndex = 137
        Me.cboStart.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboStart.Location = New System.Drawing.Point(376, 48)
        Me.cboStart.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboStart.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboStart.Name = "cboStart"
        Me.cboStart.ShowUpDown = False
        Me.cboStart.Size = New System.Drawing.Size(105, 20)
        Me.cboStart.TabIndex = 224
        Me.cboStart.ShowCheckBox = True
        Me.cboStart.Checked = False
        Me._Label6_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label6_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label6_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label6_1.Location = New System.Drawing.Point(8, 48)
        Me._Label6_1.Name = "_Label6_1"
        Me._Label6_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label6_1.Size = New System.Drawing.Size(105, 17)
        Me._Label6_1.TabIndex = 214
        Me._Label6_1.Text = "Patienten remitterad"
        Me.lblFHPNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFHPNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFHPNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFHPNo.Location = New System.Drawing.Point(8, 19)
        Me.lblFHPNo.Name = "lblFHPNo"
        Me.lblFHPNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFHPNo.Size = New System.Drawing.Size(113, 17)
        Me.lblFHPNo.TabIndex = 210
        Me.lblFHPNo.Text = "FHP Ärendenummer:"
        Me._lblAb_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAb_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAb_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAb.SetIndex(_lblAb_1, CType(1, Short))
        Me._lblAb_1.Location = New System.Drawing.Point(512, 72)
        Me._lblAb_1.Name = "_lblAb_1"
        Me._lblAb_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAb_1.Size = New System.Drawing.Size(89, 25)
        Me._lblAb_1.TabIndex = 206
        Me._lblAb_1.Text = "Abonnemangets t.o.m datum"
        Me._lblAb_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAb_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAb_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAb.SetIndex(_lblAb_0, CType(0, Short))
        Me._lblAb_0.Location = New System.Drawing.Point(376, 72)
        Me._lblAb_0.Name = "_lblAb_0"
        Me._lblAb_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAb_0.Size = New System.Drawing.Size(89, 25)
        Me._lblAb_0.TabIndex = 204
        Me._lblAb_0.Text = "Abonnemangets fr.o.m datum"
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_1.Location = New System.Drawing.Point(376, 16)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(89, 25)
        Me._Label3_1.TabIndex = 146
        Me._Label3_1.Text = "Behandl.omgång påbörjad (datum)"
        Me._Label5_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label5_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label5_1.Location = New System.Drawing.Point(512, 16)
        Me._Label5_1.Name = "_Label5_1"
        Me._Label5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label5_1.Size = New System.Drawing.Size(89, 25)
        Me._Label5_1.TabIndex = 145
        Me._Label5_1.Text = "Behandl.omgång avslutad (datum)"
        Me.Line1.SetIndex(_Line1_1, CType(1, Short))
        Me._Line1_1.Location = New System.Drawing.Point(352, 8)
        Me._Line1_1.Name = "_Line1_1"
        Me._Line1_1.Size = New System.Drawing.Size(1, 192)
        Me._Line1_1.TabIndex = 225
        Me.Line2.SetIndex(_Line2_1, CType(1, Short))
        Me._Line2_1.Location = New System.Drawing.Point(352, 128)
        Me._Line2_1.Name = "_Line2_1"
        Me._Line2_1.Size = New System.Drawing.Size(304, 1)
        Me._Line2_1.TabIndex = 226
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(512, 136)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(97, 41)
        Me.Label39.TabIndex = 144
        Me.Label39.Text = "Summa tidigare avdragna karensbelopp."
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(376, 136)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(121, 41)
        Me.Label40.TabIndex = 143
        Me.Label40.Text = "Senaste räkningsdatum (Samlingsräkning t.o.m datum)"
        Me._Frame5_1.Controls.Add(_pNavn_1)
        Me._Frame5_1.Controls.Add(_pPersonnr_1)
        Me._Frame5_1.Controls.Add(_pFKLand_1)
        Me._Frame5_1.Controls.Add(_Label7_1)
        Me._Frame5_1.Controls.Add(_Label8_1)
        Me._Frame5_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame5_1.Location = New System.Drawing.Point(360, 8)
        Me._Frame5_1.Name = "_Frame5_1"
        Me._Frame5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame5_1.Size = New System.Drawing.Size(305, 177)
        Me._Frame5_1.TabIndex = 147
        Me._Frame5_1.TabStop = False
        Me._Frame5_1.Text = "Patient"
        Me._pNavn_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pNavn_1, True)
        Me._pNavn_1.BackColor = System.Drawing.SystemColors.Control
        Me._pNavn_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pNavn_1, OPUS.UI.General.FieldType.Standard)
        Me._pNavn_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pNavn_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pNavn.SetIndex(_pNavn_1, CType(1, Short))
        Me._pNavn_1.Location = New System.Drawing.Point(8, 64)
        Me._pNavn_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pNavn_1, 0)
        Me.ErrorProvider.SetMinSize(Me._pNavn_1, 0)
        Me._pNavn_1.Name = "_pNavn_1"
        Me._pNavn_1.ReadOnly = True
        Me._pNavn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pNavn_1.Size = New System.Drawing.Size(281, 20)
        Me._pNavn_1.TabIndex = 150
        Me._pPersonnr_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pPersonnr_1, True)
        Me._pPersonnr_1.BackColor = System.Drawing.SystemColors.Control
        Me._pPersonnr_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pPersonnr_1, OPUS.UI.General.FieldType.Standard)
        Me._pPersonnr_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pPersonnr_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pPersonnr.SetIndex(_pPersonnr_1, CType(1, Short))
        Me._pPersonnr_1.Location = New System.Drawing.Point(152, 40)
        Me._pPersonnr_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pPersonnr_1, 0)
        Me.ErrorProvider.SetMinSize(Me._pPersonnr_1, 0)
        Me._pPersonnr_1.Name = "_pPersonnr_1"
        Me._pPersonnr_1.ReadOnly = True
        Me._pPersonnr_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pPersonnr_1.Size = New System.Drawing.Size(137, 20)
        Me._pPersonnr_1.TabIndex = 149
        Me._pFKLand_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pFKLand_1, True)
        Me._pFKLand_1.BackColor = System.Drawing.SystemColors.Control
        Me._pFKLand_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pFKLand_1, OPUS.UI.General.FieldType.Standard)
        Me._pFKLand_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pFKLand_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pFKLand.SetIndex(_pFKLand_1, CType(1, Short))
        Me._pFKLand_1.Location = New System.Drawing.Point(8, 40)
        Me._pFKLand_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pFKLand_1, 0)
        Me.ErrorProvider.SetMinSize(Me._pFKLand_1, 0)
        Me._pFKLand_1.Name = "_pFKLand_1"
        Me._pFKLand_1.ReadOnly = True
        Me._pFKLand_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pFKLand_1.Size = New System.Drawing.Size(89, 20)
        Me._pFKLand_1.TabIndex = 148
        Me._Label7_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_1.Location = New System.Drawing.Point(152, 24)
        Me._Label7_1.Name = "_Label7_1"
        Me._Label7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_1.Size = New System.Drawing.Size(81, 17)
        Me._Label7_1.TabIndex = 152
        Me._Label7_1.Text = "Personnummer"
        Me._Label8_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_1.Location = New System.Drawing.Point(8, 24)
        Me._Label8_1.Name = "_Label8_1"
        Me._Label8_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_1.Size = New System.Drawing.Size(81, 17)
        Me._Label8_1.TabIndex = 151
        Me._Label8_1.Text = "Fk nr/landskod"
        Me.__SSTab1_1_TabPage1.Controls.Add(_Frame2_1)
        Me.__SSTab1_1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.__SSTab1_1_TabPage1.Name = "__SSTab1_1_TabPage1"
        Me.__SSTab1_1_TabPage1.Size = New System.Drawing.Size(683, 407)
        Me.__SSTab1_1_TabPage1.TabIndex = 1
        Me.__SSTab1_1_TabPage1.Text = "Debitering"
        Me.__SSTab1_1_TabPage1.UseVisualStyleBackColor = True
        Me._Frame2_1.Controls.Add(_Frame8_1)
        Me._Frame2_1.Controls.Add(_Frame9_1)
        Me._Frame2_1.Controls.Add(_Frame7_1)
        Me._Frame2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame2_1.Location = New System.Drawing.Point(8, 5)
        Me._Frame2_1.Name = "_Frame2_1"
        Me._Frame2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame2_1.Size = New System.Drawing.Size(673, 401)
        Me._Frame2_1.TabIndex = 158
        Me._Frame2_1.TabStop = False
        Me._Frame8_1.Controls.Add(_Text28_1)
        Me._Frame8_1.Controls.Add(_dOpplysninger_1)
        Me._Frame8_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame8_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame8_1.Location = New System.Drawing.Point(360, 216)
        Me._Frame8_1.Name = "_Frame8_1"
        Me._Frame8_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame8_1.Size = New System.Drawing.Size(305, 177)
        Me._Frame8_1.TabIndex = 186
        Me._Frame8_1.TabStop = False
        Me._Frame8_1.Text = "Övriga upplysningar"
        Me._Text28_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Text28_1, True)
        Me._Text28_1.BackColor = System.Drawing.SystemColors.Window
        Me._Text28_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Text28_1, OPUS.UI.General.FieldType.Standard)
        Me._Text28_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Text28_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text28.SetIndex(_Text28_1, CType(1, Short))
        Me._Text28_1.Location = New System.Drawing.Point(8, 312)
        Me._Text28_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._Text28_1, 0)
        Me.ErrorProvider.SetMinSize(Me._Text28_1, 0)
        Me._Text28_1.Multiline = True
        Me._Text28_1.Name = "_Text28_1"
        Me._Text28_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text28_1.Size = New System.Drawing.Size(281, 49)
        Me._Text28_1.TabIndex = 188
        Me._Text28_1.Text = "Text28"
        Me._dOpplysninger_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dOpplysninger_1, True)
        Me._dOpplysninger_1.BackColor = System.Drawing.SystemColors.Window
        Me._dOpplysninger_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dOpplysninger_1, OPUS.UI.General.FieldType.Standard)
        Me._dOpplysninger_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dOpplysninger_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dOpplysninger.SetIndex(_dOpplysninger_1, CType(1, Short))
        Me._dOpplysninger_1.Location = New System.Drawing.Point(8, 16)
        Me._dOpplysninger_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._dOpplysninger_1, 0)
        Me.ErrorProvider.SetMinSize(Me._dOpplysninger_1, 0)
        Me._dOpplysninger_1.Multiline = True
        Me._dOpplysninger_1.Name = "_dOpplysninger_1"
        Me._dOpplysninger_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dOpplysninger_1.Size = New System.Drawing.Size(289, 129)
        Me._dOpplysninger_1.TabIndex = 187
        Me._Frame9_1.Controls.Add(_P_0)
        Me._Frame9_1.Controls.Add(_P_1)
        Me._Frame9_1.Controls.Add(_P_2)
        Me._Frame9_1.Controls.Add(_P_3)
        Me._Frame9_1.Controls.Add(_FK1_0)
        Me._Frame9_1.Controls.Add(_FK2_0)
        Me._Frame9_1.Controls.Add(_FK2_1)
        Me._Frame9_1.Controls.Add(_FK2_2)
        Me._Frame9_1.Controls.Add(_FK2_3)
        Me._Frame9_1.Controls.Add(_FK2_4)
        Me._Frame9_1.Controls.Add(_Label10_2)
        Me._Frame9_1.Controls.Add(_Label12_1)
        Me._Frame9_1.Controls.Add(_Label13_1)
        Me._Frame9_1.Controls.Add(_Label34_1)
        Me._Frame9_1.Controls.Add(_Label2_1)
        Me._Frame9_1.Controls.Add(_Label9_1)
        Me._Frame9_1.Controls.Add(_Label10_1)
        Me._Frame9_1.Controls.Add(_Label11_1)
        Me._Frame9_1.Controls.Add(_Label15_1)
        Me._Frame9_1.Controls.Add(_Label16_1)
        Me._Frame9_1.Controls.Add(_Label17_1)
        Me._Frame9_1.Controls.Add(_Label18_1)
        Me._Frame9_1.Controls.Add(_Label35_1)
        Me._Frame9_1.Controls.Add(Label41)
        Me._Frame9_1.Controls.Add(_Label14_1)
        Me._Frame9_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame9_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame9_1.Location = New System.Drawing.Point(360, 8)
        Me._Frame9_1.Name = "_Frame9_1"
        Me._Frame9_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame9_1.Size = New System.Drawing.Size(305, 201)
        Me._Frame9_1.TabIndex = 161
        Me._Frame9_1.TabStop = False
        Me._P_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._P_0, True)
        Me._P_0.BackColor = System.Drawing.SystemColors.Control
        Me._P_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._P_0, OPUS.UI.General.FieldType.Standard)
        Me._P_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._P_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P.SetIndex(_P_0, CType(0, Short))
        Me._P_0.Location = New System.Drawing.Point(104, 16)
        Me._P_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._P_0, 0)
        Me.ErrorProvider.SetMinSize(Me._P_0, 0)
        Me._P_0.Name = "_P_0"
        Me._P_0.ReadOnly = True
        Me._P_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._P_0.Size = New System.Drawing.Size(57, 20)
        Me._P_0.TabIndex = 171
        Me._P_0.Text = "0"
        Me._P_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._P_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._P_1, True)
        Me._P_1.BackColor = System.Drawing.SystemColors.Control
        Me._P_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._P_1, OPUS.UI.General.FieldType.Standard)
        Me._P_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._P_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P.SetIndex(_P_1, CType(1, Short))
        Me._P_1.Location = New System.Drawing.Point(104, 40)
        Me._P_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._P_1, 0)
        Me.ErrorProvider.SetMinSize(Me._P_1, 0)
        Me._P_1.Name = "_P_1"
        Me._P_1.ReadOnly = True
        Me._P_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._P_1.Size = New System.Drawing.Size(57, 20)
        Me._P_1.TabIndex = 170
        Me._P_1.Text = "0"
        Me._P_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._P_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._P_2, True)
        Me._P_2.BackColor = System.Drawing.SystemColors.Control
        Me._P_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._P_2, OPUS.UI.General.FieldType.Standard)
        Me._P_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._P_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P.SetIndex(_P_2, CType(2, Short))
        Me._P_2.Location = New System.Drawing.Point(104, 64)
        Me._P_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._P_2, 0)
        Me.ErrorProvider.SetMinSize(Me._P_2, 0)
        Me._P_2.Name = "_P_2"
        Me._P_2.ReadOnly = True
        Me._P_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._P_2.Size = New System.Drawing.Size(57, 20)
        Me._P_2.TabIndex = 169
        Me._P_2.Text = "0"
        Me._P_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._P_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._P_3, True)
        Me._P_3.BackColor = System.Drawing.SystemColors.Control
        Me._P_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._P_3, OPUS.UI.General.FieldType.Standard)
        Me._P_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._P_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P.SetIndex(_P_3, CType(3, Short))
        Me._P_3.Location = New System.Drawing.Point(104, 88)
        Me._P_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._P_3, 0)
        Me.ErrorProvider.SetMinSize(Me._P_3, 0)
        Me._P_3.Name = "_P_3"
        Me._P_3.ReadOnly = True
        Me._P_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._P_3.Size = New System.Drawing.Size(57, 20)
        Me._P_3.TabIndex = 168
        Me._P_3.Text = "0"
        Me._P_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._FK1_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._FK1_0, True)
        Me._FK1_0.BackColor = System.Drawing.SystemColors.Control
        Me._FK1_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._FK1_0, OPUS.UI.General.FieldType.Standard)
        Me._FK1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FK1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FK1.SetIndex(_FK1_0, CType(0, Short))
        Me._FK1_0.Location = New System.Drawing.Point(168, 16)
    End Sub
#End Region
End Class
