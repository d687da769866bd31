Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponentPart2()
        Me.pbTimetakster.UseVisualStyleBackColor = False
        Me.pbTimetakster.Visible = False
        Me.pbForhåndslagre.BackColor = System.Drawing.Color.Transparent
        Me.pbForhåndslagre.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbForhåndslagre.DockingControl = Nothing
        Me.pbForhåndslagre.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbForhåndslagre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbForhåndslagre.Location = New System.Drawing.Point(2, 538)
        Me.pbForhåndslagre.Name = "pbForhåndslagre"
        Me.pbForhåndslagre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbForhåndslagre.Size = New System.Drawing.Size(139, 23)
        Me.pbForhåndslagre.TabIndex = 58
        Me.pbForhåndslagre.Text = "Forhåndslagre &denne tekst"
        Me.pbForhåndslagre.UseVisualStyleBackColor = False
        Me.pbForhåndslagre.Visible = False
        Me.pbVisForhåndslagring.BackColor = System.Drawing.Color.Transparent
        Me.pbVisForhåndslagring.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbVisForhåndslagring.DockingControl = Nothing
        Me.pbVisForhåndslagring.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbVisForhåndslagring.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbVisForhåndslagring.Location = New System.Drawing.Point(144, 538)
        Me.pbVisForhåndslagring.Name = "pbVisForhåndslagring"
        Me.pbVisForhåndslagring.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbVisForhåndslagring.Size = New System.Drawing.Size(135, 23)
        Me.pbVisForhåndslagring.TabIndex = 57
        Me.pbVisForhåndslagring.Text = "&Forhåndslagrede tekster..."
        Me.pbVisForhåndslagring.UseVisualStyleBackColor = False
        Me.pbVisForhåndslagring.Visible = False
        Me._chk_1.BackColor = System.Drawing.Color.Transparent
        Me._chk_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chk_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chk_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk.SetIndex(Me._chk_1, CType(1, Short))
        Me._chk_1.Location = New System.Drawing.Point(675, 438)
        Me._chk_1.Name = "_chk_1"
        Me._chk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chk_1.Size = New System.Drawing.Size(159, 20)
        Me._chk_1.TabIndex = 45
        Me._chk_1.UseVisualStyleBackColor = False
        Me._chk_1.Visible = False
        Me.pbRegbilde.BackColor = System.Drawing.Color.Transparent
        Me.pbRegbilde.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbRegbilde.DockingControl = Nothing
        Me.pbRegbilde.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbRegbilde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbRegbilde.Location = New System.Drawing.Point(362, 538)
        Me.pbRegbilde.Name = "pbRegbilde"
        Me.pbRegbilde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbRegbilde.Size = New System.Drawing.Size(165, 23)
        Me.pbRegbilde.TabIndex = 44
        Me.pbRegbilde.Text = "&Henvisningsskjema"
        Me.pbRegbilde.UseVisualStyleBackColor = False
        Me.pbRegbilde.Visible = False
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(842, 538)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(73, 23)
        Me.OKPB.TabIndex = 23
        Me.OKPB.Text = "&OK"
        Me.OKPB.UseVisualStyleBackColor = False
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(922, 538)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(73, 23)
        Me.AvbrytPB.TabIndex = 24
        Me.AvbrytPB.Text = "&Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        Me.HonFrame.BackColor = System.Drawing.Color.Transparent
        Me.HonFrame.Controls.Add(Me.cboAntall)
        Me.HonFrame.Controls.Add(Me.txtPriceCode)
        Me.HonFrame.Controls.Add(Me.txtIncuranceCode)
        Me.HonFrame.Controls.Add(Me.txtInternalCode)
        Me.HonFrame.Controls.Add(Me.PanelPriceType)
        Me.HonFrame.Controls.Add(Me.cboTimeDeb)
        Me.HonFrame.Controls.Add(Me.tBel)
        Me.HonFrame.Controls.Add(Me.txtPat)
        Me.HonFrame.Controls.Add(Me.txtDKSFU)
        Me.HonFrame.Controls.Add(Me.txtDKdanmark)
        Me.HonFrame.Controls.Add(Me.chkFakturerad)
        Me.HonFrame.Controls.Add(Me.txtMoms)
        Me.HonFrame.Controls.Add(Me.txtTandTeknik)
        Me.HonFrame.Controls.Add(Me.txtDiscount)
        Me.HonFrame.Controls.Add(Me.txtMin)
        Me.HonFrame.Controls.Add(Me.lstHon)
        Me.HonFrame.Controls.Add(Me.chkBrukFulltHon)
        Me.HonFrame.Controls.Add(Me.lTimetakst)
        Me.HonFrame.Controls.Add(Me.lbl2)
        Me.HonFrame.Controls.Add(Me.lblPat)
        Me.HonFrame.Controls.Add(Me.lblDKSFU)
        Me.HonFrame.Controls.Add(Me.lblDKdanmark)
        Me.HonFrame.Controls.Add(Me.lblMoms)
        Me.HonFrame.Controls.Add(Me.lblTandTeknik)
        Me.HonFrame.Controls.Add(Me.lblDiscount)
        Me.HonFrame.Controls.Add(Me.lMin)
        Me.HonFrame.Controls.Add(Me.lblPriceCode)
        Me.HonFrame.Controls.Add(Me.lblInternalCode)
        Me.HonFrame.Controls.Add(Me.lblInsuranceCode)
        Me.HonFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HonFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HonFrame.Location = New System.Drawing.Point(2, 388)
        Me.HonFrame.Name = "HonFrame"
        Me.HonFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HonFrame.Size = New System.Drawing.Size(668, 139)
        Me.HonFrame.TabIndex = 28
        Me.HonFrame.TabStop = False
        Me.HonFrame.Text = "Honorarvalg"
        Me.HonFrame.Visible = False
        Me.ErrorProvider.SetAllowEmpty(Me.cboAntall, True)
        Me.ErrorProvider.SetFieldType(Me.cboAntall, OPUS.UI.General.FieldType.StringField)
        Me.cboAntall.FormattingEnabled = True
        Me.cboAntall.IntegralHeight = False
        Me.cboAntall.Location = New System.Drawing.Point(485, 28)
        Me.ErrorProvider.SetMaxSize(Me.cboAntall, 0)
        Me.ErrorProvider.SetMinSize(Me.cboAntall, 0)
        Me.cboAntall.Name = "cboAntall"
        Me.cboAntall.Size = New System.Drawing.Size(50, 22)
        Me.cboAntall.TabIndex = 160
        Me.cboAntall.Text = "cboAntall"
        Me.txtPriceCode.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtPriceCode, True)
        Me.txtPriceCode.BackColor = System.Drawing.SystemColors.Control
        Me.txtPriceCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtPriceCode, OPUS.UI.General.FieldType.StringField)
        Me.txtPriceCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriceCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPriceCode.Location = New System.Drawing.Point(603, 50)
        Me.txtPriceCode.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtPriceCode, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPriceCode, 0)
        Me.txtPriceCode.Name = "txtPriceCode"
        Me.txtPriceCode.ReadOnly = True
        Me.txtPriceCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPriceCode.Size = New System.Drawing.Size(58, 20)
        Me.txtPriceCode.TabIndex = 153
        Me.txtPriceCode.TabStop = False
        Me.txtPriceCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIncuranceCode.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtIncuranceCode, True)
        Me.txtIncuranceCode.BackColor = System.Drawing.SystemColors.Control
        Me.txtIncuranceCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtIncuranceCode, OPUS.UI.General.FieldType.StringField)
        Me.txtIncuranceCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncuranceCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIncuranceCode.Location = New System.Drawing.Point(603, 72)
        Me.txtIncuranceCode.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtIncuranceCode, 0)
        Me.ErrorProvider.SetMinSize(Me.txtIncuranceCode, 0)
        Me.txtIncuranceCode.Name = "txtIncuranceCode"
        Me.txtIncuranceCode.ReadOnly = True
        Me.txtIncuranceCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIncuranceCode.Size = New System.Drawing.Size(58, 20)
        Me.txtIncuranceCode.TabIndex = 152
        Me.txtIncuranceCode.TabStop = False
        Me.txtIncuranceCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInternalCode.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtInternalCode, True)
        Me.txtInternalCode.BackColor = System.Drawing.SystemColors.Control
        Me.txtInternalCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtInternalCode, OPUS.UI.General.FieldType.StringField)
        Me.txtInternalCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInternalCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInternalCode.Location = New System.Drawing.Point(603, 28)
        Me.txtInternalCode.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtInternalCode, 0)
        Me.ErrorProvider.SetMinSize(Me.txtInternalCode, 0)
        Me.txtInternalCode.Name = "txtInternalCode"
        Me.txtInternalCode.ReadOnly = True
        Me.txtInternalCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInternalCode.Size = New System.Drawing.Size(58, 20)
        Me.txtInternalCode.TabIndex = 151
        Me.txtInternalCode.TabStop = False
        Me.txtInternalCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PanelPriceType.Controls.Add(Me.lblPriceType1)
        Me.PanelPriceType.Controls.Add(Me.optPriceType1)
        Me.PanelPriceType.Controls.Add(Me.lblPriceType4)
        Me.PanelPriceType.Controls.Add(Me.lblPriceType3)
        Me.PanelPriceType.Controls.Add(Me.lblPriceType2)
        Me.PanelPriceType.Controls.Add(Me.optPriceType0)
        Me.PanelPriceType.Controls.Add(Me.optPriceType4)
        Me.PanelPriceType.Controls.Add(Me.optPriceType3)
        Me.PanelPriceType.Controls.Add(Me.optPriceType2)
        Me.PanelPriceType.Location = New System.Drawing.Point(8, 19)
        Me.PanelPriceType.Name = "PanelPriceType"
        Me.PanelPriceType.Size = New System.Drawing.Size(118, 97)
        Me.PanelPriceType.TabIndex = 150
        Me.lblPriceType1.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType1.Location = New System.Drawing.Point(61, 22)
        Me.lblPriceType1.Name = "lblPriceType1"
        Me.lblPriceType1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType1.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType1.TabIndex = 34
        Me.lblPriceType1.Text = "0"
        Me.lblPriceType1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.optPriceType1.BackColor = System.Drawing.Color.Transparent
        Me.optPriceType1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPriceType1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPriceType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPriceType1.Location = New System.Drawing.Point(2, 21)
        Me.optPriceType1.Name = "optPriceType1"
        Me.optPriceType1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPriceType1.Size = New System.Drawing.Size(65, 18)
        Me.optPriceType1.TabIndex = 30
        Me.optPriceType1.TabStop = True
        Me.optPriceType1.Tag = "1"
        Me.optPriceType1.Text = "Høy"
        Me.optPriceType1.UseVisualStyleBackColor = False
        Me.lblPriceType4.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType4.Location = New System.Drawing.Point(61, 76)
        Me.lblPriceType4.Name = "lblPriceType4"
        Me.lblPriceType4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType4.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType4.TabIndex = 37
        Me.lblPriceType4.Text = "0"
        Me.lblPriceType4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPriceType3.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType3.Location = New System.Drawing.Point(61, 58)
        Me.lblPriceType3.Name = "lblPriceType3"
        Me.lblPriceType3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType3.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType3.TabIndex = 36
        Me.lblPriceType3.Text = "0"
        Me.lblPriceType3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPriceType2.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType2.Location = New System.Drawing.Point(61, 40)
        Me.lblPriceType2.Name = "lblPriceType2"
        Me.lblPriceType2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType2.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType2.TabIndex = 35
        Me.lblPriceType2.Text = "0"
        Me.lblPriceType2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.optPriceType0.BackColor = System.Drawing.Color.Transparent
        Me.optPriceType0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPriceType0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPriceType0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPriceType0.Location = New System.Drawing.Point(2, 3)
        Me.optPriceType0.Name = "optPriceType0"
        Me.optPriceType0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPriceType0.Size = New System.Drawing.Size(65, 18)
        Me.optPriceType0.TabIndex = 29
        Me.optPriceType0.TabStop = True
        Me.optPriceType0.Tag = "0"
        Me.optPriceType0.Text = "Tidsdeb."
        Me.optPriceType0.UseVisualStyleBackColor = False
        Me.optPriceType4.BackColor = System.Drawing.Color.Transparent
        Me.optPriceType4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPriceType4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPriceType4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPriceType4.Location = New System.Drawing.Point(2, 75)
        Me.optPriceType4.Name = "optPriceType4"
        Me.optPriceType4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPriceType4.Size = New System.Drawing.Size(62, 18)
        Me.optPriceType4.TabIndex = 33
        Me.optPriceType4.TabStop = True
        Me.optPriceType4.Tag = "4"
        Me.optPriceType4.Text = "Egen"
        Me.optPriceType4.UseVisualStyleBackColor = False
        Me.optPriceType3.BackColor = System.Drawing.Color.Transparent
        Me.optPriceType3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPriceType3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPriceType3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPriceType3.Location = New System.Drawing.Point(2, 57)
        Me.optPriceType3.Name = "optPriceType3"
        Me.optPriceType3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPriceType3.Size = New System.Drawing.Size(65, 18)
        Me.optPriceType3.TabIndex = 32
        Me.optPriceType3.TabStop = True
        Me.optPriceType3.Tag = "3"
        Me.optPriceType3.Text = "Lav"
        Me.optPriceType3.UseVisualStyleBackColor = False
        Me.optPriceType2.BackColor = System.Drawing.Color.Transparent
        Me.optPriceType2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPriceType2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPriceType2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPriceType2.Location = New System.Drawing.Point(2, 39)
        Me.optPriceType2.Name = "optPriceType2"
        Me.optPriceType2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPriceType2.Size = New System.Drawing.Size(65, 18)
        Me.optPriceType2.TabIndex = 31
        Me.optPriceType2.TabStop = True
        Me.optPriceType2.Tag = "2"
        Me.optPriceType2.Text = "Middels"
        Me.optPriceType2.UseVisualStyleBackColor = False
        Me.ErrorProvider.SetAllowEmpty(Me.cboTimeDeb, True)
        Me.cboTimeDeb.BackColor = System.Drawing.SystemColors.Window
        Me.cboTimeDeb.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTimeDeb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboTimeDeb, OPUS.UI.General.FieldType.StringField)
        Me.cboTimeDeb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTimeDeb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTimeDeb.Location = New System.Drawing.Point(128, 28)
        Me.ErrorProvider.SetMaxSize(Me.cboTimeDeb, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTimeDeb, 0)
        Me.cboTimeDeb.Name = "cboTimeDeb"
        Me.cboTimeDeb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTimeDeb.Size = New System.Drawing.Size(356, 22)
        Me.cboTimeDeb.TabIndex = 39
        Me.tBel.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tBel, True)
        Me.tBel.BackColor = System.Drawing.SystemColors.Window
        Me.tBel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tBel, OPUS.UI.General.FieldType.StringField)
        Me.tBel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tBel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tBel.Location = New System.Drawing.Point(605, 112)
        Me.tBel.MaxLength = 9
        Me.ErrorProvider.SetMaxSize(Me.tBel, 0)
        Me.ErrorProvider.SetMinSize(Me.tBel, 0)
        Me.tBel.Name = "tBel"
        Me.tBel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tBel.Size = New System.Drawing.Size(57, 20)
        Me.tBel.TabIndex = 75
        Me.tBel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPat.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtPat, True)
        Me.txtPat.BackColor = System.Drawing.SystemColors.Window
        Me.txtPat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtPat, OPUS.UI.General.FieldType.StringField)
        Me.txtPat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPat.Location = New System.Drawing.Point(605, 112)
        Me.txtPat.MaxLength = 9
        Me.ErrorProvider.SetMaxSize(Me.txtPat, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPat, 0)
        Me.txtPat.Name = "txtPat"
        Me.txtPat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPat.Size = New System.Drawing.Size(57, 20)
        Me.txtPat.TabIndex = 117
        Me.txtPat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPat.Visible = False
        Me.txtDKSFU.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDKSFU, True)
        Me.txtDKSFU.BackColor = System.Drawing.SystemColors.Control
        Me.txtDKSFU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDKSFU, OPUS.UI.General.FieldType.StringField)
        Me.txtDKSFU.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDKSFU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDKSFU.Location = New System.Drawing.Point(545, 112)
        Me.txtDKSFU.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDKSFU, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDKSFU, 0)
        Me.txtDKSFU.Name = "txtDKSFU"
        Me.txtDKSFU.ReadOnly = True
        Me.txtDKSFU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDKSFU.Size = New System.Drawing.Size(57, 20)
        Me.txtDKSFU.TabIndex = 108
        Me.txtDKSFU.TabStop = False
        Me.txtDKSFU.Visible = False
        Me.txtDKdanmark.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDKdanmark, True)
        Me.txtDKdanmark.BackColor = System.Drawing.SystemColors.Control
        Me.txtDKdanmark.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDKdanmark, OPUS.UI.General.FieldType.StringField)
        Me.txtDKdanmark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDKdanmark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDKdanmark.Location = New System.Drawing.Point(485, 112)
        Me.txtDKdanmark.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDKdanmark, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDKdanmark, 0)
        Me.txtDKdanmark.Name = "txtDKdanmark"
        Me.txtDKdanmark.ReadOnly = True
        Me.txtDKdanmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDKdanmark.Size = New System.Drawing.Size(57, 20)
        Me.txtDKdanmark.TabIndex = 107
        Me.txtDKdanmark.TabStop = False
        Me.txtDKdanmark.Visible = False
        Me.chkFakturerad.BackColor = System.Drawing.Color.Transparent
        Me.chkFakturerad.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFakturerad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFakturerad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFakturerad.Location = New System.Drawing.Point(200, 111)
        Me.chkFakturerad.Name = "chkFakturerad"
        Me.chkFakturerad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFakturerad.Size = New System.Drawing.Size(121, 21)
        Me.chkFakturerad.TabIndex = 90
        Me.chkFakturerad.Text = "Felberäknad karens"
        Me.chkFakturerad.UseVisualStyleBackColor = False
        Me.chkFakturerad.Visible = False
        Me.txtMoms.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtMoms, True)
        Me.txtMoms.BackColor = System.Drawing.SystemColors.Window
        Me.txtMoms.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtMoms, OPUS.UI.General.FieldType.StringField)
        Me.txtMoms.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoms.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMoms.Location = New System.Drawing.Point(425, 112)
        Me.txtMoms.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtMoms, 0)
        Me.ErrorProvider.SetMinSize(Me.txtMoms, 0)
        Me.txtMoms.Name = "txtMoms"
        Me.txtMoms.ReadOnly = True
        Me.txtMoms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoms.Size = New System.Drawing.Size(57, 20)
        Me.txtMoms.TabIndex = 86
        Me.txtTandTeknik.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtTandTeknik, True)
        Me.txtTandTeknik.BackColor = System.Drawing.SystemColors.Window
        Me.txtTandTeknik.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtTandTeknik, OPUS.UI.General.FieldType.StringField)
        Me.txtTandTeknik.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTandTeknik.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTandTeknik.Location = New System.Drawing.Point(365, 112)
        Me.txtTandTeknik.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtTandTeknik, 0)
        Me.ErrorProvider.SetMinSize(Me.txtTandTeknik, 0)
        Me.txtTandTeknik.Name = "txtTandTeknik"
        Me.txtTandTeknik.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTandTeknik.Size = New System.Drawing.Size(57, 20)
        Me.txtTandTeknik.TabIndex = 83
        Me.txtTandTeknik.Visible = False
        Me.txtDiscount.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDiscount, True)
        Me.txtDiscount.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiscount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDiscount, OPUS.UI.General.FieldType.StringField)
        Me.txtDiscount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiscount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiscount.Location = New System.Drawing.Point(545, 112)
        Me.txtDiscount.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDiscount, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDiscount, 0)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiscount.Size = New System.Drawing.Size(57, 20)
        Me.txtDiscount.TabIndex = 83
        Me.txtDiscount.Visible = False
        Me.ErrorProvider.SetAllowEmpty(Me.txtMin, True)
        Me.txtMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.txtMin, OPUS.UI.General.FieldType.StringField)
        Me.txtMin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.Location = New System.Drawing.Point(485, 28)
        Me.ErrorProvider.SetMaxSize(Me.txtMin, 0)
        Me.ErrorProvider.SetMinSize(Me.txtMin, 0)
        Me.txtMin.Name = "txtMin"
        Me.txtMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMin.Size = New System.Drawing.Size(50, 22)
        Me.txtMin.TabIndex = 76
        Me.lstHon.BackColor = System.Drawing.SystemColors.Window
        Me.lstHon.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstHon.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstHon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstHon.ItemHeight = 14
        Me.lstHon.Location = New System.Drawing.Point(128, 28)
        Me.lstHon.Name = "lstHon"
        Me.lstHon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstHon.Size = New System.Drawing.Size(356, 60)
        Me.lstHon.TabIndex = 38
        Me.lstHon.Visible = False
        Me.chkBrukFulltHon.BackColor = System.Drawing.Color.Transparent
        Me.chkBrukFulltHon.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBrukFulltHon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBrukFulltHon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBrukFulltHon.Location = New System.Drawing.Point(200, 112)
        Me.chkBrukFulltHon.Name = "chkBrukFulltHon"
        Me.chkBrukFulltHon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBrukFulltHon.Size = New System.Drawing.Size(120, 21)
        Me.chkBrukFulltHon.TabIndex = 149
        Me.chkBrukFulltHon.Text = "Bruk fullt beløp"
        Me.chkBrukFulltHon.UseVisualStyleBackColor = False
        Me.chkBrukFulltHon.Visible = False
        Me.lTimetakst.AutoSize = True
        Me.lTimetakst.BackColor = System.Drawing.Color.Transparent
        Me.lTimetakst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lTimetakst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTimetakst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lTimetakst.Location = New System.Drawing.Point(128, 16)
        Me.lTimetakst.Name = "lTimetakst"
        Me.lTimetakst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lTimetakst.Size = New System.Drawing.Size(52, 14)
        Me.lTimetakst.TabIndex = 43
        Me.lTimetakst.Text = "Timetakst"
        Me.lTimetakst.Visible = False
        Me.lbl2.AutoSize = True
        Me.lbl2.BackColor = System.Drawing.Color.Transparent
        Me.lbl2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl2.Location = New System.Drawing.Point(605, 96)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl2.Size = New System.Drawing.Size(34, 14)
        Me.lbl2.TabIndex = 41
        Me.lbl2.Text = "Beløp"
        Me.lblPat.AutoSize = True
        Me.lblPat.BackColor = System.Drawing.Color.Transparent
        Me.lblPat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPat.Location = New System.Drawing.Point(605, 96)
        Me.lblPat.Name = "lblPat"
        Me.lblPat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPat.Size = New System.Drawing.Size(43, 14)
        Me.lblPat.TabIndex = 118
        Me.lblPat.Text = "Pat avg"
        Me.lblPat.Visible = False
        Me.lblDKSFU.AutoSize = True
        Me.lblDKSFU.BackColor = System.Drawing.Color.Transparent
        Me.lblDKSFU.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDKSFU.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDKSFU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDKSFU.Location = New System.Drawing.Point(545, 96)
        Me.lblDKSFU.Name = "lblDKSFU"
        Me.lblDKSFU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDKSFU.Size = New System.Drawing.Size(27, 14)
        Me.lblDKSFU.TabIndex = 110
        Me.lblDKSFU.Text = "SFU"
        Me.lblDKSFU.Visible = False
        Me.lblDKdanmark.AutoSize = True
        Me.lblDKdanmark.BackColor = System.Drawing.Color.Transparent
        Me.lblDKdanmark.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDKdanmark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDKdanmark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDKdanmark.Location = New System.Drawing.Point(485, 96)
        Me.lblDKdanmark.Name = "lblDKdanmark"
        Me.lblDKdanmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDKdanmark.Size = New System.Drawing.Size(56, 14)
        Me.lblDKdanmark.TabIndex = 109
        Me.lblDKdanmark.Text = """danmark"""
        Me.lblDKdanmark.Visible = False
        Me.lblMoms.AutoSize = True
        Me.lblMoms.BackColor = System.Drawing.Color.Transparent
        Me.lblMoms.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMoms.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoms.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMoms.Location = New System.Drawing.Point(426, 96)
        Me.lblMoms.Name = "lblMoms"
        Me.lblMoms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMoms.Size = New System.Drawing.Size(35, 14)
        Me.lblMoms.TabIndex = 87
        Me.lblMoms.Text = "Moms"
        Me.lblTandTeknik.BackColor = System.Drawing.Color.Transparent
        Me.lblTandTeknik.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTandTeknik.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTandTeknik.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTandTeknik.Location = New System.Drawing.Point(291, 96)
        Me.lblTandTeknik.Name = "lblTandTeknik"
        Me.lblTandTeknik.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTandTeknik.Size = New System.Drawing.Size(129, 13)
        Me.lblTandTeknik.TabIndex = 84
        Me.lblTandTeknik.Text = "Varav TandTeknik"
        Me.lblTandTeknik.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTandTeknik.Visible = False
        Me.lblDiscount.BackColor = System.Drawing.Color.Transparent
        Me.lblDiscount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiscount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiscount.Location = New System.Drawing.Point(545, 96)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiscount.Size = New System.Drawing.Size(129, 13)
        Me.lblDiscount.TabIndex = 84
        Me.lblDiscount.Text = "Discount"
        Me.lblDiscount.Visible = False
        Me.lMin.AutoSize = True
        Me.lMin.BackColor = System.Drawing.Color.Transparent
        Me.lMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lMin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lMin.Location = New System.Drawing.Point(488, 16)
        Me.lMin.Name = "lMin"
        Me.lMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lMin.Size = New System.Drawing.Size(45, 14)
        Me.lMin.TabIndex = 42
        Me.lMin.Text = "Minutter"
        Me.lMin.Visible = False
        Me.lblPriceCode.AutoSize = True
        Me.lblPriceCode.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPriceCode.Location = New System.Drawing.Point(544, 53)
        Me.lblPriceCode.Name = "lblPriceCode"
        Me.lblPriceCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceCode.Size = New System.Drawing.Size(55, 14)
        Me.lblPriceCode.TabIndex = 156
        Me.lblPriceCode.Text = "Pricecode"
        Me.lblInternalCode.AutoSize = True
        Me.lblInternalCode.BackColor = System.Drawing.Color.Transparent
        Me.lblInternalCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInternalCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInternalCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInternalCode.Location = New System.Drawing.Point(544, 31)
        Me.lblInternalCode.Name = "lblInternalCode"
        Me.lblInternalCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInternalCode.Size = New System.Drawing.Size(32, 14)
        Me.lblInternalCode.TabIndex = 154
        Me.lblInternalCode.Text = "Code"
        Me.lblInsuranceCode.AutoSize = True
        Me.lblInsuranceCode.BackColor = System.Drawing.Color.Transparent
        Me.lblInsuranceCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInsuranceCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInsuranceCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInsuranceCode.Location = New System.Drawing.Point(544, 75)
        Me.lblInsuranceCode.Name = "lblInsuranceCode"
        Me.lblInsuranceCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInsuranceCode.Size = New System.Drawing.Size(48, 14)
        Me.lblInsuranceCode.TabIndex = 155
        Me.lblInsuranceCode.Text = "Ins.code"
        Me.lblTreatmentDate.BackColor = System.Drawing.Color.Transparent
        Me.lblTreatmentDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTreatmentDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTreatmentDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTreatmentDate.Location = New System.Drawing.Point(831, 484)
        Me.lblTreatmentDate.Name = "lblTreatmentDate"
        Me.lblTreatmentDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTreatmentDate.Size = New System.Drawing.Size(129, 13)
        Me.lblTreatmentDate.TabIndex = 84
        Me.lblTreatmentDate.Text = "Treatmentdate"
        Me.lblTreatmentDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTreatmentDate.Visible = False
        Me.frameTerapi.BackColor = System.Drawing.Color.Transparent
        Me.frameTerapi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameTerapi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameTerapi.Location = New System.Drawing.Point(2, 386)
        Me.frameTerapi.Name = "frameTerapi"
        Me.frameTerapi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameTerapi.Size = New System.Drawing.Size(625, 99)
        Me.frameTerapi.TabIndex = 61
        Me.frameTerapi.TabStop = False
        Me.frameTerapi.Text = "Terapi"
        Me.frameTerapi.Visible = False
        Me.txtTerapi.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtTerapi, True)
        Me.txtTerapi.BackColor = System.Drawing.SystemColors.Window
        Me.txtTerapi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtTerapi, OPUS.UI.General.FieldType.StringField)
        Me.txtTerapi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTerapi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTerapi.Location = New System.Drawing.Point(10, 398)
        Me.txtTerapi.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtTerapi, 0)
        Me.ErrorProvider.SetMinSize(Me.txtTerapi, 0)
        Me.txtTerapi.Multiline = True
        Me.txtTerapi.Name = "txtTerapi"
        Me.txtTerapi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTerapi.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTerapi.Size = New System.Drawing.Size(610, 81)
        Me.txtTerapi.TabIndex = 62
        Me.frameEndo.BackColor = System.Drawing.Color.Transparent
        Me.frameEndo.Controls.Add(Me.tReamer5)
        Me.frameEndo.Controls.Add(Me.tReamer4)
        Me.frameEndo.Controls.Add(Me.lKanal5)
        Me.frameEndo.Controls.Add(Me.tReamer3)
        Me.frameEndo.Controls.Add(Me.lKanal4)
        Me.frameEndo.Controls.Add(Me.tReamer2)
        Me.frameEndo.Controls.Add(Me.lKanal3)
        Me.frameEndo.Controls.Add(Me.tReamer1)
        Me.frameEndo.Controls.Add(Me.lKanal1)
        Me.frameEndo.Controls.Add(Me.tReamer0)
        Me.frameEndo.Controls.Add(Me.lKanal0)
        Me.frameEndo.Controls.Add(Me.tReamer6)
        Me.frameEndo.Controls.Add(Me.tRef6)
        Me.frameEndo.Controls.Add(Me.tRef5)
        Me.frameEndo.Controls.Add(Me.tRef4)
        Me.frameEndo.Controls.Add(Me.tRef3)
        Me.frameEndo.Controls.Add(Me.tRef2)
        Me.frameEndo.Controls.Add(Me.tLengde3)
        Me.frameEndo.Controls.Add(Me.tRef1)
        Me.frameEndo.Controls.Add(Me.tRef0)
        Me.frameEndo.Controls.Add(Me.tLengde2)
        Me.frameEndo.Controls.Add(Me.tLengde1)
        Me.frameEndo.Controls.Add(Me.tLengde0)
        Me.frameEndo.Controls.Add(Me._Prognose_1)
        Me.frameEndo.Controls.Add(Me._Prognose_0)
        Me.frameEndo.Controls.Add(Me.lLengde)
        Me.frameEndo.Controls.Add(Me.lReamer)
        Me.frameEndo.Controls.Add(Me.Label1)
        Me.frameEndo.Controls.Add(Me.tLengde5)
        Me.frameEndo.Controls.Add(Me.tLengde6)
        Me.frameEndo.Controls.Add(Me.tLengde4)
        Me.frameEndo.Controls.Add(Me.lKanal2)
        Me.frameEndo.Controls.Add(Me.lKanal6)
        Me.frameEndo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameEndo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameEndo.Location = New System.Drawing.Point(675, 154)
        Me.frameEndo.Name = "frameEndo"
        Me.frameEndo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameEndo.Size = New System.Drawing.Size(167, 232)
        Me.frameEndo.TabIndex = 46
        Me.frameEndo.TabStop = False
        Me.frameEndo.Text = "Endodonti"
        Me.frameEndo.Visible = False
        Me.tReamer5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tReamer5, True)
        Me.tReamer5.BackColor = System.Drawing.SystemColors.Window
        Me.tReamer5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tReamer5, OPUS.UI.General.FieldType.StringField)
        Me.tReamer5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tReamer5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tReamer5.Location = New System.Drawing.Point(31, 138)
        Me.tReamer5.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tReamer5, 0)
        Me.ErrorProvider.SetMinSize(Me.tReamer5, 0)
        Me.tReamer5.Name = "tReamer5"
        Me.tReamer5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tReamer5.Size = New System.Drawing.Size(43, 20)
        Me.tReamer5.TabIndex = 17
        Me.tReamer5.Visible = False
        Me.tReamer4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tReamer4, True)
        Me.tReamer4.BackColor = System.Drawing.SystemColors.Window
        Me.tReamer4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tReamer4, OPUS.UI.General.FieldType.StringField)
        Me.tReamer4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tReamer4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tReamer4.Location = New System.Drawing.Point(31, 118)
        Me.tReamer4.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tReamer4, 0)
        Me.ErrorProvider.SetMinSize(Me.tReamer4, 0)
        Me.tReamer4.Name = "tReamer4"
        Me.tReamer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tReamer4.Size = New System.Drawing.Size(43, 20)
        Me.tReamer4.TabIndex = 14
        Me.tReamer4.Visible = False
        Me.lKanal5.BackColor = System.Drawing.Color.Transparent
        Me.lKanal5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lKanal5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lKanal5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKanal5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lKanal5.Location = New System.Drawing.Point(1, 138)
        Me.lKanal5.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lKanal5.Name = "lKanal5"
        Me.lKanal5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lKanal5.Size = New System.Drawing.Size(30, 19)
        Me.lKanal5.TabIndex = 62
        Me.lKanal5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lKanal5.Visible = False
        Me.tReamer3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tReamer3, True)
        Me.tReamer3.BackColor = System.Drawing.SystemColors.Window
        Me.tReamer3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tReamer3, OPUS.UI.General.FieldType.StringField)
        Me.tReamer3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tReamer3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tReamer3.Location = New System.Drawing.Point(31, 98)
        Me.tReamer3.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tReamer3, 0)
        Me.ErrorProvider.SetMinSize(Me.tReamer3, 0)
        Me.tReamer3.Name = "tReamer3"
        Me.tReamer3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tReamer3.Size = New System.Drawing.Size(43, 20)
        Me.tReamer3.TabIndex = 11
        Me.tReamer3.Visible = False
        Me.lKanal4.BackColor = System.Drawing.Color.Transparent
        Me.lKanal4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lKanal4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lKanal4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKanal4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lKanal4.Location = New System.Drawing.Point(1, 118)
        Me.lKanal4.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lKanal4.Name = "lKanal4"
        Me.lKanal4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lKanal4.Size = New System.Drawing.Size(30, 19)
        Me.lKanal4.TabIndex = 61
        Me.lKanal4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lKanal4.Visible = False
        Me.tReamer2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tReamer2, True)
        Me.tReamer2.BackColor = System.Drawing.SystemColors.Window
        Me.tReamer2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tReamer2, OPUS.UI.General.FieldType.StringField)
        Me.tReamer2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tReamer2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tReamer2.Location = New System.Drawing.Point(31, 78)
        Me.tReamer2.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tReamer2, 0)
        Me.ErrorProvider.SetMinSize(Me.tReamer2, 0)
        Me.tReamer2.Name = "tReamer2"
        Me.tReamer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tReamer2.Size = New System.Drawing.Size(43, 20)
        Me.tReamer2.TabIndex = 8
        Me.tReamer2.Visible = False
        Me.lKanal3.BackColor = System.Drawing.Color.Transparent
        Me.lKanal3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lKanal3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lKanal3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKanal3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lKanal3.Location = New System.Drawing.Point(1, 98)
        Me.lKanal3.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lKanal3.Name = "lKanal3"
        Me.lKanal3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lKanal3.Size = New System.Drawing.Size(30, 19)
        Me.lKanal3.TabIndex = 60
        Me.lKanal3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lKanal3.Visible = False
        Me.tReamer1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tReamer1, True)
        Me.tReamer1.BackColor = System.Drawing.SystemColors.Window
        Me.tReamer1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tReamer1, OPUS.UI.General.FieldType.StringField)
        Me.tReamer1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tReamer1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tReamer1.Location = New System.Drawing.Point(31, 58)
        Me.tReamer1.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tReamer1, 0)
        Me.ErrorProvider.SetMinSize(Me.tReamer1, 0)
        Me.tReamer1.Name = "tReamer1"
        Me.tReamer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tReamer1.Size = New System.Drawing.Size(43, 20)
        Me.tReamer1.TabIndex = 5
        Me.tReamer1.Visible = False
        Me.lKanal1.BackColor = System.Drawing.Color.Transparent
        Me.lKanal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lKanal1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lKanal1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKanal1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lKanal1.Location = New System.Drawing.Point(1, 58)
        Me.lKanal1.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.lKanal1.Name = "lKanal1"
        Me.lKanal1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lKanal1.Size = New System.Drawing.Size(30, 19)
        Me.lKanal1.TabIndex = 58
    End Sub
End Class
