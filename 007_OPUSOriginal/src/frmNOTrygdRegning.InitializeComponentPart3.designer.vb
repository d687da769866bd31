Partial Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
		Me.lblBehForm.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBehForm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBehForm.Location = New System.Drawing.Point(8, 82)
		Me.lblBehForm.Name = "lblBehForm"
		Me.lblBehForm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBehForm.Size = New System.Drawing.Size(105, 16)
		Me.lblBehForm.TabIndex = 64
		Me.lblBehForm.Text = "Stønadsgruppe"
		Me.lblBehForm.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblBehForm.Visible = False
		Me.chkSluttOppgjor.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSluttOppgjor.DockingControl = Nothing
		Me.chkSluttOppgjor.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSluttOppgjor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSluttOppgjor.Location = New System.Drawing.Point(8, 35)
		Me.chkSluttOppgjor.Name = "chkSluttOppgjor"
		Me.chkSluttOppgjor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSluttOppgjor.Size = New System.Drawing.Size(190, 17)
		Me.chkSluttOppgjor.TabIndex = 63
		Me.chkSluttOppgjor.Text = "Sluttoppgjør denne behandling"
		Me.chkSluttOppgjor.UseVisualStyleBackColor = False
		Me.chkSluttOppgjor.Visible = False
		Me.txtBeløpTidligereFakturert.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtBeløpTidligereFakturert, True)
		Me.txtBeløpTidligereFakturert.BackColor = System.Drawing.SystemColors.Window
		Me.txtBeløpTidligereFakturert.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtBeløpTidligereFakturert, OPUS.UI.General.FieldType.DateTime)
		Me.txtBeløpTidligereFakturert.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBeløpTidligereFakturert.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBeløpTidligereFakturert.Location = New System.Drawing.Point(158, 53)
		Me.txtBeløpTidligereFakturert.MaxLength = 20
		Me.ErrorProvider.SetMaxSize(Me.txtBeløpTidligereFakturert, 0)
		Me.ErrorProvider.SetMinSize(Me.txtBeløpTidligereFakturert, 0)
		Me.txtBeløpTidligereFakturert.Name = "txtBeløpTidligereFakturert"
		Me.txtBeløpTidligereFakturert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBeløpTidligereFakturert.Size = New System.Drawing.Size(84, 23)
		Me.txtBeløpTidligereFakturert.TabIndex = 39
		Me.txtBeløpTidligereFakturert.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.chkDeloppgjør.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDeloppgjør.DockingControl = Nothing
		Me.chkDeloppgjør.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDeloppgjør.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDeloppgjør.Location = New System.Drawing.Point(8, 15)
		Me.chkDeloppgjør.Name = "chkDeloppgjør"
		Me.chkDeloppgjør.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDeloppgjør.Size = New System.Drawing.Size(81, 17)
		Me.chkDeloppgjør.TabIndex = 36
		Me.chkDeloppgjør.Text = "Deloppgjør"
		Me.chkDeloppgjør.UseVisualStyleBackColor = False
		Me.txtDeloppgjørNummer.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtDeloppgjørNummer, True)
		Me.txtDeloppgjørNummer.BackColor = System.Drawing.SystemColors.Window
		Me.txtDeloppgjørNummer.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtDeloppgjørNummer, OPUS.UI.General.FieldType.DateTime)
		Me.txtDeloppgjørNummer.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDeloppgjørNummer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDeloppgjørNummer.Location = New System.Drawing.Point(158, 14)
		Me.txtDeloppgjørNummer.MaxLength = 20
		Me.ErrorProvider.SetMaxSize(Me.txtDeloppgjørNummer, 0)
		Me.ErrorProvider.SetMinSize(Me.txtDeloppgjørNummer, 0)
		Me.txtDeloppgjørNummer.Name = "txtDeloppgjørNummer"
		Me.txtDeloppgjørNummer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDeloppgjørNummer.Size = New System.Drawing.Size(84, 23)
		Me.txtDeloppgjørNummer.TabIndex = 37
		Me.cboDatoForrigeDeloppgjør.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDatoForrigeDeloppgjør.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.cboDatoForrigeDeloppgjør.Location = New System.Drawing.Point(158, 33)
		Me.cboDatoForrigeDeloppgjør.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me.cboDatoForrigeDeloppgjør.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me.cboDatoForrigeDeloppgjør.Name = "cboDatoForrigeDeloppgjør"
		Me.cboDatoForrigeDeloppgjør.Size = New System.Drawing.Size(84, 23)
		Me.cboDatoForrigeDeloppgjør.TabIndex = 38
		Me.cboDatoForrigeDeloppgjør.Value = New Date(2006, 10, 29, 17, 16, 37, 903)
		Me.Line9.BorderColor = System.Drawing.Color.Black
		Me.Line9.BorderWidth = 1
		Me.Line9.Location = New System.Drawing.Point(15, 64)
		Me.Line9.Name = "Line9"
		Me.Line9.Size = New System.Drawing.Size(13, 1)
		Me.Line9.TabIndex = 40
		Me.Line8.BorderColor = System.Drawing.Color.Black
		Me.Line8.BorderWidth = 1
		Me.Line8.Location = New System.Drawing.Point(15, 36)
		Me.Line8.Name = "Line8"
		Me.Line8.Size = New System.Drawing.Size(1, 28)
		Me.Line8.TabIndex = 60
		Me.Line2.BorderColor = System.Drawing.Color.Black
		Me.Line2.BorderWidth = 1
		Me.Line2.Location = New System.Drawing.Point(15, 44)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(17, 1)
		Me.Line2.TabIndex = 61
		Me.Line1.BorderColor = System.Drawing.Color.Black
		Me.Line1.BorderWidth = 1
		Me.Line1.Location = New System.Drawing.Point(88, 24)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(8, 1)
		Me.Line1.TabIndex = 62
		Me.lblOppgjørNr.AutoSize = True
		Me.lblOppgjørNr.BorderColor = System.Drawing.Color.Black
		Me.lblOppgjørNr.BorderWidth = 1
		Me.lblOppgjørNr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOppgjørNr.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOppgjørNr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOppgjørNr.Location = New System.Drawing.Point(106, 17)
		Me.lblOppgjørNr.Name = "lblOppgjørNr"
		Me.lblOppgjørNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOppgjørNr.Size = New System.Drawing.Size(60, 16)
		Me.lblOppgjørNr.TabIndex = 56
		Me.lblOppgjørNr.Text = "Nummer"
		Me.lblOppgjørNr.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblFakturaForrigeDeloppgjør.AutoSize = True
		Me.lblFakturaForrigeDeloppgjør.BorderColor = System.Drawing.Color.Black
		Me.lblFakturaForrigeDeloppgjør.BorderWidth = 1
		Me.lblFakturaForrigeDeloppgjør.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFakturaForrigeDeloppgjør.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFakturaForrigeDeloppgjør.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFakturaForrigeDeloppgjør.Location = New System.Drawing.Point(38, 36)
		Me.lblFakturaForrigeDeloppgjør.Name = "lblFakturaForrigeDeloppgjør"
		Me.lblFakturaForrigeDeloppgjør.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFakturaForrigeDeloppgjør.Size = New System.Drawing.Size(154, 16)
		Me.lblFakturaForrigeDeloppgjør.TabIndex = 55
		Me.lblFakturaForrigeDeloppgjør.Text = "Dato forrige deloppgjør"
		Me.lblFakturaForrigeDeloppgjør.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblTidligereFakturert.AutoSize = True
		Me.lblTidligereFakturert.BorderColor = System.Drawing.Color.Black
		Me.lblTidligereFakturert.BorderWidth = 1
		Me.lblTidligereFakturert.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTidligereFakturert.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTidligereFakturert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTidligereFakturert.Location = New System.Drawing.Point(33, 56)
		Me.lblTidligereFakturert.Name = "lblTidligereFakturert"
		Me.lblTidligereFakturert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTidligereFakturert.Size = New System.Drawing.Size(161, 16)
		Me.lblTidligereFakturert.TabIndex = 59
		Me.lblTidligereFakturert.Text = "Sum tidligere deloppgjør"
		Me.lblTidligereFakturert.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblPasAddresse.AutoSize = True
		Me.lblPasAddresse.BorderColor = System.Drawing.Color.Black
		Me.lblPasAddresse.BorderWidth = 1
		Me.lblPasAddresse.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasAddresse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasAddresse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasAddresse.Location = New System.Drawing.Point(333, 48)
		Me.lblPasAddresse.Name = "lblPasAddresse"
		Me.lblPasAddresse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasAddresse.Size = New System.Drawing.Size(60, 16)
		Me.lblPasAddresse.TabIndex = 69
		Me.lblPasAddresse.Text = "Adresse"
		Me.lblPasAddresse.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblPasKommune.AutoSize = True
		Me.lblPasKommune.BorderColor = System.Drawing.Color.Black
		Me.lblPasKommune.BorderWidth = 1
		Me.lblPasKommune.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasKommune.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasKommune.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasKommune.Location = New System.Drawing.Point(625, 48)
		Me.lblPasKommune.Name = "lblPasKommune"
		Me.lblPasKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasKommune.Size = New System.Drawing.Size(86, 16)
		Me.lblPasKommune.TabIndex = 68
		Me.lblPasKommune.Text = "Bokommune"
		Me.lblPasKommune.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblPasNavn.AutoSize = True
		Me.lblPasNavn.BorderColor = System.Drawing.Color.Black
		Me.lblPasNavn.BorderWidth = 1
		Me.lblPasNavn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasNavn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasNavn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasNavn.Location = New System.Drawing.Point(336, 36)
		Me.lblPasNavn.Name = "lblPasNavn"
		Me.lblPasNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasNavn.Size = New System.Drawing.Size(40, 16)
		Me.lblPasNavn.TabIndex = 67
		Me.lblPasNavn.Text = "Navn"
		Me.lblPasNavn.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblPasNavnTxt.BorderColor = System.Drawing.Color.Black
		Me.lblPasNavnTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPasNavnTxt.BorderWidth = 1
		Me.lblPasNavnTxt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasNavnTxt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasNavnTxt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasNavnTxt.Location = New System.Drawing.Point(333, 28)
		Me.lblPasNavnTxt.Name = "lblPasNavnTxt"
		Me.lblPasNavnTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasNavnTxt.Size = New System.Drawing.Size(292, 19)
		Me.lblPasNavnTxt.TabIndex = 66
		Me.lblPasAdresseTxt.BorderColor = System.Drawing.Color.Black
		Me.lblPasAdresseTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPasAdresseTxt.BorderWidth = 1
		Me.lblPasAdresseTxt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasAdresseTxt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasAdresseTxt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasAdresseTxt.Location = New System.Drawing.Point(333, 60)
		Me.lblPasAdresseTxt.Name = "lblPasAdresseTxt"
		Me.lblPasAdresseTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasAdresseTxt.Size = New System.Drawing.Size(292, 19)
		Me.lblPasAdresseTxt.TabIndex = 65
		Me.lblPasKommuneTxt.BorderColor = System.Drawing.Color.Black
		Me.lblPasKommuneTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPasKommuneTxt.BorderWidth = 1
		Me.lblPasKommuneTxt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasKommuneTxt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasKommuneTxt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasKommuneTxt.Location = New System.Drawing.Point(625, 60)
		Me.lblPasKommuneTxt.Name = "lblPasKommuneTxt"
		Me.lblPasKommuneTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasKommuneTxt.Size = New System.Drawing.Size(124, 19)
		Me.lblPasKommuneTxt.TabIndex = 64
		Me.lblPasPersNrTxt.BorderColor = System.Drawing.Color.Black
		Me.lblPasPersNrTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPasPersNrTxt.BorderWidth = 1
		Me.lblPasPersNrTxt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasPersNrTxt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasPersNrTxt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasPersNrTxt.Location = New System.Drawing.Point(625, 28)
		Me.lblPasPersNrTxt.Name = "lblPasPersNrTxt"
		Me.lblPasPersNrTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasPersNrTxt.Size = New System.Drawing.Size(124, 19)
		Me.lblPasPersNrTxt.TabIndex = 63
		Me.lblPasPersNr.AutoSize = True
		Me.lblPasPersNr.BorderColor = System.Drawing.Color.Black
		Me.lblPasPersNr.BorderWidth = 1
		Me.lblPasPersNr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasPersNr.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasPersNr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasPersNr.Location = New System.Drawing.Point(628, 36)
		Me.lblPasPersNr.Name = "lblPasPersNr"
		Me.lblPasPersNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasPersNr.Size = New System.Drawing.Size(66, 16)
		Me.lblPasPersNr.TabIndex = 62
		Me.lblPasPersNr.Text = "Personnr"
		Me.lblPasPersNr.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Frame7.Controls.Add(Me._optType08_26)
		Me.Frame7.Controls.Add(Me._optType08_28)
		Me.Frame7.Controls.Add(Me._optType08_29)
		Me.Frame7.Controls.Add(Me._optType08_25)
		Me.Frame7.Controls.Add(Me.lstDekningsgrad08F)
		Me.Frame7.Controls.Add(Me.lstDekningsgrad08)
		Me.Frame7.Controls.Add(Me._chkFrikort08_24)
		Me.Frame7.Controls.Add(Me._chkFrikort08_22)
		Me.Frame7.Controls.Add(Me._chkFrikort08_21)
		Me.Frame7.Controls.Add(Me._chkFrikort08_20)
		Me.Frame7.Controls.Add(Me._chkFrikort08_19)
		Me.Frame7.Controls.Add(Me._chkFrikort08_18)
		Me.Frame7.Controls.Add(Me._chkFrikort08_16)
		Me.Frame7.Controls.Add(Me._chkFrikort08_9)
		Me.Frame7.Controls.Add(Me._chkFrikort08_11)
		Me.Frame7.Controls.Add(Me._chkFrikort08_12)
		Me.Frame7.Controls.Add(Me._optType08_16)
		Me.Frame7.Controls.Add(Me._optType08_24)
		Me.Frame7.Controls.Add(Me._optType08_23)
		Me.Frame7.Controls.Add(Me._optType08_22)
		Me.Frame7.Controls.Add(Me._optType08_5)
		Me.Frame7.Controls.Add(Me._optType08_4)
		Me.Frame7.Controls.Add(Me._optType08_21)
		Me.Frame7.Controls.Add(Me._optType08_20)
		Me.Frame7.Controls.Add(Me._optType08_19)
		Me.Frame7.Controls.Add(Me._optType08_7)
		Me.Frame7.Controls.Add(Me._optType08_18)
		Me.Frame7.Controls.Add(Me._optType08_9)
		Me.Frame7.Controls.Add(Me._optType08_11)
		Me.Frame7.Controls.Add(Me._optType08_12)
		Me.Frame7.Controls.Add(Me._optType08_14)
		Me.Frame7.Controls.Add(Me._optType08_15)
		Me.Frame7.Controls.Add(Me._optType08_17)
		Me.Frame7.Controls.Add(Me._optType08_3)
		Me.Frame7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame7.Location = New System.Drawing.Point(3, 24)
		Me.Frame7.Name = "Frame7"
		Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame7.Size = New System.Drawing.Size(319, 335)
		Me.Frame7.TabIndex = 70
		Me.Frame7.TabStop = False
		Me.Frame7.Text = "Type"
		Me.Frame7.Visible = False
		Me._optType08_26.BackColor = System.Drawing.Color.Transparent
		Me._optType08_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_26.Enabled = False
		Me._optType08_26.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_26, CType(26, Short))
		Me._optType08_26.Location = New System.Drawing.Point(6, 300)
		Me._optType08_26.Name = "_optType08_26"
		Me._optType08_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_26.Size = New System.Drawing.Size(230, 17)
		Me._optType08_26.TabIndex = 110
		Me._optType08_26.TabStop = True
		Me._optType08_26.Text = "Røntgen rekvirert av lege"
		Me._optType08_26.UseVisualStyleBackColor = False
		Me._optType08_26.Visible = False
		Me._optType08_28.BackColor = System.Drawing.Color.Transparent
		Me._optType08_28.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_28.Enabled = False
		Me._optType08_28.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_28, CType(28, Short))
		Me._optType08_28.Location = New System.Drawing.Point(6, 315)
		Me._optType08_28.Name = "_optType08_28"
		Me._optType08_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_28.Size = New System.Drawing.Size(230, 17)
		Me._optType08_28.TabIndex = 111
		Me._optType08_28.TabStop = True
		Me._optType08_28.Text = "Undersøkelse fra fylte 75 år"
		Me._optType08_28.UseVisualStyleBackColor = False
		Me._optType08_28.Visible = False
		Me._optType08_29.BackColor = System.Drawing.Color.Transparent
		Me._optType08_29.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_29.Enabled = False
		Me._optType08_29.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_29, CType(29, Short))
		Me._optType08_29.Location = New System.Drawing.Point(6, 315)
		Me._optType08_29.Name = "_optType08_29"
		Me._optType08_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_29.Size = New System.Drawing.Size(230, 17)
		Me._optType08_29.TabIndex = 112
		Me._optType08_29.TabStop = True
		Me._optType08_29.Text = "Helt eller delvis tanntap, uten egne tenner i underkjeven"
		Me._optType08_29.UseVisualStyleBackColor = False
		Me._optType08_29.Visible = False
		Me._optType08_25.BackColor = System.Drawing.Color.Transparent
		Me._optType08_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_25.Enabled = False
		Me._optType08_25.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_25, CType(25, Short))
		Me._optType08_25.Location = New System.Drawing.Point(6, 285)
		Me._optType08_25.Name = "_optType08_25"
		Me._optType08_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_25.Size = New System.Drawing.Size(230, 17)
		Me._optType08_25.TabIndex = 109
		Me._optType08_25.TabStop = True
		Me._optType08_25.Text = "Tannlegeerklæring ved yrkesskade"
		Me._optType08_25.UseVisualStyleBackColor = False
		Me._optType08_25.Visible = False
		Me.lstDekningsgrad08F.BackColor = System.Drawing.SystemColors.Window
		Me.lstDekningsgrad08F.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstDekningsgrad08F.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstDekningsgrad08F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstDekningsgrad08F.ItemHeight = 16
		Me.lstDekningsgrad08F.Location = New System.Drawing.Point(185, 135)
		Me.lstDekningsgrad08F.Name = "lstDekningsgrad08F"
		Me.lstDekningsgrad08F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstDekningsgrad08F.Size = New System.Drawing.Size(68, 36)
		Me.lstDekningsgrad08F.TabIndex = 108
		Me.lstDekningsgrad08.BackColor = System.Drawing.SystemColors.Window
		Me.lstDekningsgrad08.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstDekningsgrad08.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstDekningsgrad08.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstDekningsgrad08.ItemHeight = 16
		Me.lstDekningsgrad08.Location = New System.Drawing.Point(125, 150)
		Me.lstDekningsgrad08.Name = "lstDekningsgrad08"
		Me.lstDekningsgrad08.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstDekningsgrad08.Size = New System.Drawing.Size(68, 36)
		Me.lstDekningsgrad08.TabIndex = 107
		Me._chkFrikort08_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFrikort08_24.DockingControl = Nothing
		Me._chkFrikort08_24.Enabled = False
		Me._chkFrikort08_24.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkFrikort08_24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort08.SetIndex(Me._chkFrikort08_24, CType(24, Short))
		Me._chkFrikort08_24.Location = New System.Drawing.Point(260, 270)
		Me._chkFrikort08_24.Name = "_chkFrikort08_24"
		Me._chkFrikort08_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFrikort08_24.Size = New System.Drawing.Size(56, 17)
		Me._chkFrikort08_24.TabIndex = 106
		Me._chkFrikort08_24.Text = "Frikort"
		Me._chkFrikort08_24.UseVisualStyleBackColor = False
		Me._chkFrikort08_24.Visible = False
		Me._chkFrikort08_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFrikort08_22.DockingControl = Nothing
		Me._chkFrikort08_22.Enabled = False
		Me._chkFrikort08_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkFrikort08_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort08.SetIndex(Me._chkFrikort08_22, CType(22, Short))
		Me._chkFrikort08_22.Location = New System.Drawing.Point(260, 240)
		Me._chkFrikort08_22.Name = "_chkFrikort08_22"
		Me._chkFrikort08_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFrikort08_22.Size = New System.Drawing.Size(56, 17)
		Me._chkFrikort08_22.TabIndex = 105
		Me._chkFrikort08_22.Text = "Frikort"
		Me._chkFrikort08_22.UseVisualStyleBackColor = False
		Me._chkFrikort08_22.Visible = False
		Me._chkFrikort08_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFrikort08_21.DockingControl = Nothing
		Me._chkFrikort08_21.Enabled = False
		Me._chkFrikort08_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkFrikort08_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort08.SetIndex(Me._chkFrikort08_21, CType(21, Short))
		Me._chkFrikort08_21.Location = New System.Drawing.Point(260, 195)
		Me._chkFrikort08_21.Name = "_chkFrikort08_21"
		Me._chkFrikort08_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFrikort08_21.Size = New System.Drawing.Size(56, 17)
		Me._chkFrikort08_21.TabIndex = 104
		Me._chkFrikort08_21.Text = "Frikort"
		Me._chkFrikort08_21.UseVisualStyleBackColor = False
		Me._chkFrikort08_21.Visible = False
		Me._chkFrikort08_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFrikort08_20.DockingControl = Nothing
		Me._chkFrikort08_20.Enabled = False
		Me._chkFrikort08_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkFrikort08_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort08.SetIndex(Me._chkFrikort08_20, CType(20, Short))
		Me._chkFrikort08_20.Location = New System.Drawing.Point(260, 180)
		Me._chkFrikort08_20.Name = "_chkFrikort08_20"
		Me._chkFrikort08_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFrikort08_20.Size = New System.Drawing.Size(56, 17)
		Me._chkFrikort08_20.TabIndex = 103
		Me._chkFrikort08_20.Text = "Frikort"
		Me._chkFrikort08_20.UseVisualStyleBackColor = False
		Me._chkFrikort08_20.Visible = False
		Me._chkFrikort08_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFrikort08_19.DockingControl = Nothing
		Me._chkFrikort08_19.Enabled = False
		Me._chkFrikort08_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkFrikort08_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort08.SetIndex(Me._chkFrikort08_19, CType(19, Short))
		Me._chkFrikort08_19.Location = New System.Drawing.Point(260, 165)
		Me._chkFrikort08_19.Name = "_chkFrikort08_19"
		Me._chkFrikort08_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFrikort08_19.Size = New System.Drawing.Size(56, 17)
		Me._chkFrikort08_19.TabIndex = 102
		Me._chkFrikort08_19.Text = "Frikort"
		Me._chkFrikort08_19.UseVisualStyleBackColor = False
		Me._chkFrikort08_19.Visible = False
		Me._chkFrikort08_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFrikort08_18.DockingControl = Nothing
		Me._chkFrikort08_18.Enabled = False
		Me._chkFrikort08_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkFrikort08_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort08.SetIndex(Me._chkFrikort08_18, CType(18, Short))
		Me._chkFrikort08_18.Location = New System.Drawing.Point(260, 135)
		Me._chkFrikort08_18.Name = "_chkFrikort08_18"
		Me._chkFrikort08_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFrikort08_18.Size = New System.Drawing.Size(56, 17)
		Me._chkFrikort08_18.TabIndex = 101
		Me._chkFrikort08_18.Text = "Frikort"
		Me._chkFrikort08_18.UseVisualStyleBackColor = False
		Me._chkFrikort08_18.Visible = False
		Me._chkFrikort08_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFrikort08_16.DockingControl = Nothing
		Me._chkFrikort08_16.Enabled = False
		Me._chkFrikort08_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkFrikort08_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort08.SetIndex(Me._chkFrikort08_16, CType(16, Short))
		Me._chkFrikort08_16.Location = New System.Drawing.Point(260, 120)
		Me._chkFrikort08_16.Name = "_chkFrikort08_16"
		Me._chkFrikort08_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFrikort08_16.Size = New System.Drawing.Size(56, 17)
		Me._chkFrikort08_16.TabIndex = 100
		Me._chkFrikort08_16.Text = "Frikort"
		Me._chkFrikort08_16.UseVisualStyleBackColor = False
		Me._chkFrikort08_16.Visible = False
		Me._chkFrikort08_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFrikort08_9.DockingControl = Nothing
		Me._chkFrikort08_9.Enabled = False
		Me._chkFrikort08_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkFrikort08_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort08.SetIndex(Me._chkFrikort08_9, CType(9, Short))
		Me._chkFrikort08_9.Location = New System.Drawing.Point(260, 105)
		Me._chkFrikort08_9.Name = "_chkFrikort08_9"
		Me._chkFrikort08_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFrikort08_9.Size = New System.Drawing.Size(56, 17)
		Me._chkFrikort08_9.TabIndex = 99
		Me._chkFrikort08_9.Text = "Frikort"
		Me._chkFrikort08_9.UseVisualStyleBackColor = False
		Me._chkFrikort08_9.Visible = False
		Me._chkFrikort08_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFrikort08_11.DockingControl = Nothing
		Me._chkFrikort08_11.Enabled = False
		Me._chkFrikort08_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkFrikort08_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort08.SetIndex(Me._chkFrikort08_11, CType(11, Short))
		Me._chkFrikort08_11.Location = New System.Drawing.Point(260, 90)
		Me._chkFrikort08_11.Name = "_chkFrikort08_11"
		Me._chkFrikort08_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFrikort08_11.Size = New System.Drawing.Size(56, 17)
		Me._chkFrikort08_11.TabIndex = 98
		Me._chkFrikort08_11.Text = "Frikort"
		Me._chkFrikort08_11.UseVisualStyleBackColor = False
		Me._chkFrikort08_11.Visible = False
		Me._chkFrikort08_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFrikort08_12.DockingControl = Nothing
		Me._chkFrikort08_12.Enabled = False
		Me._chkFrikort08_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkFrikort08_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrikort08.SetIndex(Me._chkFrikort08_12, CType(12, Short))
		Me._chkFrikort08_12.Location = New System.Drawing.Point(260, 75)
		Me._chkFrikort08_12.Name = "_chkFrikort08_12"
		Me._chkFrikort08_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFrikort08_12.Size = New System.Drawing.Size(56, 17)
		Me._chkFrikort08_12.TabIndex = 97
		Me._chkFrikort08_12.Text = "Frikort"
		Me._chkFrikort08_12.UseVisualStyleBackColor = False
		Me._chkFrikort08_12.Visible = False
		Me._optType08_16.BackColor = System.Drawing.Color.Transparent
		Me._optType08_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_16.Enabled = False
		Me._optType08_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_16, CType(16, Short))
		Me._optType08_16.Location = New System.Drawing.Point(6, 120)
		Me._optType08_16.Name = "_optType08_16"
		Me._optType08_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_16.Size = New System.Drawing.Size(230, 17)
		Me._optType08_16.TabIndex = 96
		Me._optType08_16.TabStop = True
		Me._optType08_16.Text = "Tannutviklingsforstyrrelser"
		Me._optType08_16.UseVisualStyleBackColor = False
		Me._optType08_24.BackColor = System.Drawing.Color.Transparent
		Me._optType08_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_24.Enabled = False
		Me._optType08_24.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_24, CType(24, Short))
		Me._optType08_24.Location = New System.Drawing.Point(6, 270)
		Me._optType08_24.Name = "_optType08_24"
		Me._optType08_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_24.Size = New System.Drawing.Size(230, 17)
		Me._optType08_24.TabIndex = 95
		Me._optType08_24.TabStop = True
		Me._optType08_24.Text = "Sterkt nedsatt evne til egenomsorg ved sykd."
		Me._optType08_24.UseVisualStyleBackColor = False
		Me._optType08_23.BackColor = System.Drawing.Color.Transparent
		Me._optType08_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_23.Enabled = False
		Me._optType08_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_23, CType(23, Short))
		Me._optType08_23.Location = New System.Drawing.Point(6, 255)
		Me._optType08_23.Name = "_optType08_23"
		Me._optType08_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_23.Size = New System.Drawing.Size(230, 17)
		Me._optType08_23.TabIndex = 94
		Me._optType08_23.TabStop = True
		Me._optType08_23.Text = "Traumatiske tannskader ved fallskader"
		Me._optType08_23.UseVisualStyleBackColor = False
		Me._optType08_22.BackColor = System.Drawing.Color.Transparent
		Me._optType08_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_22.Enabled = False
		Me._optType08_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_22, CType(22, Short))
		Me._optType08_22.Location = New System.Drawing.Point(6, 240)
		Me._optType08_22.Name = "_optType08_22"
		Me._optType08_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_22.Size = New System.Drawing.Size(230, 17)
		Me._optType08_22.TabIndex = 93
		Me._optType08_22.TabStop = True
		Me._optType08_22.Text = "Omfattende tannskade ved ulykke"
		Me._optType08_22.UseVisualStyleBackColor = False
		Me._optType08_5.BackColor = System.Drawing.Color.Transparent
		Me._optType08_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_5.Enabled = False
		Me._optType08_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_5, CType(5, Short))
		Me._optType08_5.Location = New System.Drawing.Point(6, 225)
		Me._optType08_5.Name = "_optType08_5"
		Me._optType08_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_5.Size = New System.Drawing.Size(230, 17)
		Me._optType08_5.TabIndex = 92
		Me._optType08_5.TabStop = True
		Me._optType08_5.Text = "Krigspensjon"
		Me._optType08_5.UseVisualStyleBackColor = False
		Me._optType08_4.BackColor = System.Drawing.Color.Transparent
		Me._optType08_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_4.Enabled = False
		Me._optType08_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_4, CType(4, Short))
		Me._optType08_4.Location = New System.Drawing.Point(6, 210)
		Me._optType08_4.Name = "_optType08_4"
		Me._optType08_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_4.Size = New System.Drawing.Size(230, 17)
		Me._optType08_4.TabIndex = 91
		Me._optType08_4.TabStop = True
		Me._optType08_4.Text = "Yrkesskade"
		Me._optType08_4.UseVisualStyleBackColor = False
		Me._optType08_21.BackColor = System.Drawing.Color.Transparent
		Me._optType08_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_21.Enabled = False
		Me._optType08_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optType08_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optType08.SetIndex(Me._optType08_21, CType(21, Short))
		Me._optType08_21.Location = New System.Drawing.Point(6, 195)
		Me._optType08_21.Name = "_optType08_21"
		Me._optType08_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType08_21.Size = New System.Drawing.Size(230, 17)
		Me._optType08_21.TabIndex = 90
		Me._optType08_21.TabStop = True
		Me._optType08_21.Text = "Allergiske reaksjoner"
		Me._optType08_21.UseVisualStyleBackColor = False
		Me._optType08_20.BackColor = System.Drawing.Color.Transparent
		Me._optType08_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType08_20.Enabled = False
	End Sub
#End Region 
	End Class
