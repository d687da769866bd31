Partial Friend Class frmSERequest
    Inherits OPUS.UI.General.frmBase

	Private Sub InitializeComponentPart2()
        Me._txtNo_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtNo_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNo.SetIndex(_txtNo_3, CType(3, Short))
        Me._txtNo_3.Location = New System.Drawing.Point(528, 16)
        Me._txtNo_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtNo_3, 0)
        Me.ErrorProvider.SetMinSize(_txtNo_3, 0)
        Me._txtNo_3.Name = "_txtNo_3"
        Me._txtNo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtNo_3.Size = New System.Drawing.Size(25, 20)
        Me._txtNo_3.TabIndex = 30
        Me._txtNo_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtNo_2, True)
        Me._txtNo_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtNo_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtNo_2, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtNo_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtNo_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNo.SetIndex(_txtNo_2, CType(2, Short))
        Me._txtNo_2.Location = New System.Drawing.Point(384, 64)
        Me._txtNo_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtNo_2, 0)
        Me.ErrorProvider.SetMinSize(_txtNo_2, 0)
        Me._txtNo_2.Name = "_txtNo_2"
        Me._txtNo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtNo_2.Size = New System.Drawing.Size(25, 20)
        Me._txtNo_2.TabIndex = 28
        Me._txtNo_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtNo_1, True)
        Me._txtNo_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtNo_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtNo_1, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtNo_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtNo_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNo.SetIndex(_txtNo_1, CType(1, Short))
        Me._txtNo_1.Location = New System.Drawing.Point(384, 40)
        Me._txtNo_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtNo_1, 0)
        Me.ErrorProvider.SetMinSize(_txtNo_1, 0)
        Me._txtNo_1.Name = "_txtNo_1"
        Me._txtNo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtNo_1.Size = New System.Drawing.Size(25, 20)
        Me._txtNo_1.TabIndex = 26
        Me._txtNo_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtNo_0, True)
        Me._txtNo_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtNo_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtNo_0, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtNo_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtNo_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNo.SetIndex(_txtNo_0, CType(0, Short))
        Me._txtNo_0.Location = New System.Drawing.Point(384, 16)
        Me._txtNo_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtNo_0, 0)
        Me.ErrorProvider.SetMinSize(_txtNo_0, 0)
        Me._txtNo_0.Name = "_txtNo_0"
        Me._txtNo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtNo_0.Size = New System.Drawing.Size(25, 20)
        Me._txtNo_0.TabIndex = 24
        Me._chkInfo_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkInfo_2.DockingControl = Nothing
        Me._chkInfo_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkInfo_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInfo.SetIndex(_chkInfo_2, CType(2, Short))
        Me._chkInfo_2.Location = New System.Drawing.Point(8, 64)
        Me._chkInfo_2.Name = "_chkInfo_2"
        Me._chkInfo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkInfo_2.Size = New System.Drawing.Size(60, 17)
        Me._chkInfo_2.TabIndex = 15
        Me._chkInfo_2.Text = "Kompl."
        Me._chkInfo_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkInfo_1.DockingControl = Nothing
        Me._chkInfo_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkInfo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInfo.SetIndex(_chkInfo_1, CType(1, Short))
        Me._chkInfo_1.Location = New System.Drawing.Point(8, 40)
        Me._chkInfo_1.Name = "_chkInfo_1"
        Me._chkInfo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkInfo_1.Size = New System.Drawing.Size(60, 17)
        Me._chkInfo_1.TabIndex = 14
        Me._chkInfo_1.Text = "LSP"
        Me._chkInfo_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkInfo_0.DockingControl = Nothing
        Me._chkInfo_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkInfo_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInfo.SetIndex(_chkInfo_0, CType(0, Short))
        Me._chkInfo_0.Location = New System.Drawing.Point(8, 16)
        Me._chkInfo_0.Name = "_chkInfo_0"
        Me._chkInfo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkInfo_0.Size = New System.Drawing.Size(60, 17)
        Me._chkInfo_0.TabIndex = 13
        Me._chkInfo_0.Text = "LAF"
        Me.Line2.Location = New System.Drawing.Point(272, 8)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1, 80)
        Me.Line2.TabIndex = 33
        Me.Line1.Location = New System.Drawing.Point(96, 8)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1, 80)
        Me.Line1.TabIndex = 34
        Me.lblSent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSent.Location = New System.Drawing.Point(112, 48)
        Me.lblSent.Name = "lblSent"
        Me.lblSent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSent.Size = New System.Drawing.Size(57, 17)
        Me.lblSent.TabIndex = 21
        Me.lblSent.Text = "Insänt via"
        Me._lblNo_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblNo_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblNo_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNo.SetIndex(_lblNo_4, CType(4, Short))
        Me._lblNo_4.Location = New System.Drawing.Point(440, 40)
        Me._lblNo_4.Name = "_lblNo_4"
        Me._lblNo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblNo_4.Size = New System.Drawing.Size(81, 17)
        Me._lblNo_4.TabIndex = 20
        Me._lblNo_4.Text = "Antal Intyg/utlåt"
        Me._lblNo_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblNo_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblNo_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNo.SetIndex(_lblNo_3, CType(3, Short))
        Me._lblNo_3.Location = New System.Drawing.Point(440, 16)
        Me._lblNo_3.Name = "_lblNo_3"
        Me._lblNo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblNo_3.Size = New System.Drawing.Size(81, 17)
        Me._lblNo_3.TabIndex = 19
        Me._lblNo_3.Text = "Antal Fotogr."
        Me._lblNo_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblNo_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblNo_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNo.SetIndex(_lblNo_2, CType(2, Short))
        Me._lblNo_2.Location = New System.Drawing.Point(296, 64)
        Me._lblNo_2.Name = "_lblNo_2"
        Me._lblNo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblNo_2.Size = New System.Drawing.Size(81, 17)
        Me._lblNo_2.TabIndex = 18
        Me._lblNo_2.Text = "Antal Modeller"
        Me._lblNo_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblNo_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblNo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNo.SetIndex(_lblNo_1, CType(1, Short))
        Me._lblNo_1.Location = New System.Drawing.Point(296, 40)
        Me._lblNo_1.Name = "_lblNo_1"
        Me._lblNo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblNo_1.Size = New System.Drawing.Size(81, 17)
        Me._lblNo_1.TabIndex = 17
        Me._lblNo_1.Text = "Antal OPG"
        Me._lblNo_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblNo_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblNo_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNo.SetIndex(_lblNo_0, CType(0, Short))
        Me._lblNo_0.Location = New System.Drawing.Point(296, 16)
        Me._lblNo_0.Name = "_lblNo_0"
        Me._lblNo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblNo_0.Size = New System.Drawing.Size(81, 17)
        Me._lblNo_0.TabIndex = 16
        Me._lblNo_0.Text = "Antal Norrador bilder"
        Me.fraProvider.Controls.Add(Me.lblBusinessNoData)
        Me.fraProvider.Controls.Add(Me.lblBusinessNo)
        Me.fraProvider.Controls.Add(Me.lblLevNoData)
        Me.fraProvider.Controls.Add(Me.lblLevNo)
        Me.fraProvider.Controls.Add(Me.lblProvOrg)
        Me.fraProvider.Controls.Add(Me.lblProvOrgData)
        Me.fraProvider.Controls.Add(Me.lblProvCity)
        Me.fraProvider.Controls.Add(Me.lblProvZipCode)
        Me.fraProvider.Controls.Add(Me.lblProvAddress)
        Me.fraProvider.Controls.Add(Me.lblProvName)
        Me.fraProvider.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraProvider.Location = New System.Drawing.Point(8, 160)
        Me.fraProvider.Name = "fraProvider"
        Me.fraProvider.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraProvider.Size = New System.Drawing.Size(301, 177)
        Me.fraProvider.TabIndex = 25
        Me.fraProvider.TabStop = False
        Me.fraProvider.Text = "Vårdgivaruppgifter"
        Me.lblBusinessNoData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBusinessNoData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBusinessNoData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBusinessNoData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBusinessNoData.Location = New System.Drawing.Point(160, 144)
        Me.lblBusinessNoData.Name = "lblBusinessNoData"
        Me.lblBusinessNoData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBusinessNoData.Size = New System.Drawing.Size(134, 19)
        Me.lblBusinessNoData.TabIndex = 296
        Me.lblBusinessNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBusinessNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBusinessNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBusinessNo.Location = New System.Drawing.Point(160, 128)
        Me.lblBusinessNo.Name = "lblBusinessNo"
        Me.lblBusinessNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBusinessNo.Size = New System.Drawing.Size(105, 17)
        Me.lblBusinessNo.TabIndex = 295
        Me.lblBusinessNo.Text = "Företagsnummer"
        Me.lblLevNoData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLevNoData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevNoData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevNoData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevNoData.Location = New System.Drawing.Point(8, 144)
        Me.lblLevNoData.Name = "lblLevNoData"
        Me.lblLevNoData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevNoData.Size = New System.Drawing.Size(134, 19)
        Me.lblLevNoData.TabIndex = 294
        Me.lblLevNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevNo.Location = New System.Drawing.Point(8, 128)
        Me.lblLevNo.Name = "lblLevNo"
        Me.lblLevNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevNo.Size = New System.Drawing.Size(105, 17)
        Me.lblLevNo.TabIndex = 293
        Me.lblLevNo.Text = "Leverantörsnummer"
        Me.lblProvOrg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProvOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvOrg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProvOrg.Location = New System.Drawing.Point(8, 87)
        Me.lblProvOrg.Name = "lblProvOrg"
        Me.lblProvOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProvOrg.Size = New System.Drawing.Size(169, 17)
        Me.lblProvOrg.TabIndex = 199
        Me.lblProvOrg.Text = "Organisationsnummer"
        Me.lblProvOrgData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProvOrgData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProvOrgData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvOrgData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProvOrgData.Location = New System.Drawing.Point(8, 104)
        Me.lblProvOrgData.Name = "lblProvOrgData"
        Me.lblProvOrgData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProvOrgData.Size = New System.Drawing.Size(285, 19)
        Me.lblProvOrgData.TabIndex = 198
        Me.lblProvCity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProvCity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProvCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvCity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProvCity.Location = New System.Drawing.Point(120, 64)
        Me.lblProvCity.Name = "lblProvCity"
        Me.lblProvCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProvCity.Size = New System.Drawing.Size(174, 19)
        Me.lblProvCity.TabIndex = 197
        Me.lblProvZipCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProvZipCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProvZipCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvZipCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProvZipCode.Location = New System.Drawing.Point(8, 64)
        Me.lblProvZipCode.Name = "lblProvZipCode"
        Me.lblProvZipCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProvZipCode.Size = New System.Drawing.Size(97, 19)
        Me.lblProvZipCode.TabIndex = 196
        Me.lblProvAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProvAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProvAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProvAddress.Location = New System.Drawing.Point(8, 40)
        Me.lblProvAddress.Name = "lblProvAddress"
        Me.lblProvAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProvAddress.Size = New System.Drawing.Size(285, 19)
        Me.lblProvAddress.TabIndex = 31
        Me.lblProvName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProvName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProvName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProvName.Location = New System.Drawing.Point(8, 16)
        Me.lblProvName.Name = "lblProvName"
        Me.lblProvName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProvName.Size = New System.Drawing.Size(285, 19)
        Me.lblProvName.TabIndex = 29
        Me.fraPatient.Controls.Add(Me.lblPatName)
        Me.fraPatient.Controls.Add(Me.lblPatSSN)
        Me.fraPatient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPatient.Location = New System.Drawing.Point(312, 160)
        Me.fraPatient.Name = "fraPatient"
        Me.fraPatient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPatient.Size = New System.Drawing.Size(287, 177)
        Me.fraPatient.TabIndex = 27
        Me.fraPatient.TabStop = False
        Me.fraPatient.Text = "Patientuppgifter"
        Me.lblPatName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPatName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPatName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPatName.Location = New System.Drawing.Point(8, 40)
        Me.lblPatName.Name = "lblPatName"
        Me.lblPatName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPatName.Size = New System.Drawing.Size(267, 19)
        Me.lblPatName.TabIndex = 201
        Me.lblPatSSN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPatSSN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPatSSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatSSN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPatSSN.Location = New System.Drawing.Point(8, 16)
        Me.lblPatSSN.Name = "lblPatSSN"
        Me.lblPatSSN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPatSSN.Size = New System.Drawing.Size(267, 19)
        Me.lblPatSSN.TabIndex = 200
        Me._fraToothScheme_1.BackColor = System.Drawing.Color.Transparent
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_16)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_17)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_18)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_19)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_20)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_21)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_22)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_23)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_24)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_25)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_26)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_27)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_28)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_29)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_30)
        Me._fraToothScheme_1.Controls.Add(Me._txtApikal_31)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_31)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_30)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_29)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_28)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_27)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_26)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_25)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_24)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_23)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_22)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_21)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_20)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_19)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_18)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_17)
        Me._fraToothScheme_1.Controls.Add(Me._txtPerio_16)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_31)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_30)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_29)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_28)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_27)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_26)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_25)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_24)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_23)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_22)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_21)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_20)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_19)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_18)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_17)
        Me._fraToothScheme_1.Controls.Add(Me._txtCaries_16)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_31)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_30)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_29)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_28)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_27)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_26)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_25)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_24)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_23)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_22)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_21)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_20)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_19)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_18)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_17)
        Me._fraToothScheme_1.Controls.Add(Me._txtPrev_16)
        Me._fraToothScheme_1.Controls.Add(Me._lblApikal_1)
        Me._fraToothScheme_1.Controls.Add(Me._lblPeriodontics_1)
        Me._fraToothScheme_1.Controls.Add(Me._lblCaries_1)
        Me._fraToothScheme_1.Controls.Add(Me._lblPrev_1)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_31)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_30)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_29)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_28)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_27)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_26)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_25)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_24)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_23)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_22)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_21)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_20)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_19)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_18)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_17)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_16)
        Me._fraToothScheme_1.Controls.Add(Me._lblTooth_41)
        Me._fraToothScheme_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraToothScheme_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraToothScheme_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraToothScheme.SetIndex(_fraToothScheme_1, CType(1, Short))
        Me._fraToothScheme_1.Location = New System.Drawing.Point(8, 185)
        Me._fraToothScheme_1.Name = "_fraToothScheme_1"
        Me._fraToothScheme_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraToothScheme_1.Size = New System.Drawing.Size(593, 169)
        Me._fraToothScheme_1.TabIndex = 239
        Me._txtApikal_16.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtApikal_16, True)
        Me._txtApikal_16.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtApikal_16, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtApikal_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(_txtApikal_16, CType(16, Short))
        Me._txtApikal_16.Location = New System.Drawing.Point(72, 128)
        Me._txtApikal_16.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtApikal_16, 0)
        Me.ErrorProvider.SetMinSize(_txtApikal_16, 0)
        Me._txtApikal_16.Multiline = True
        Me._txtApikal_16.Name = "_txtApikal_16"
        Me._txtApikal_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_16.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_16.TabIndex = 145
        Me._txtApikal_17.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtApikal_17, True)
        Me._txtApikal_17.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtApikal_17, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtApikal_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(_txtApikal_17, CType(17, Short))
        Me._txtApikal_17.Location = New System.Drawing.Point(104, 128)
        Me._txtApikal_17.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtApikal_17, 0)
        Me.ErrorProvider.SetMinSize(_txtApikal_17, 0)
        Me._txtApikal_17.Multiline = True
        Me._txtApikal_17.Name = "_txtApikal_17"
        Me._txtApikal_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_17.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_17.TabIndex = 146
        Me._txtApikal_18.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtApikal_18, True)
        Me._txtApikal_18.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtApikal_18, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtApikal_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(_txtApikal_18, CType(18, Short))
        Me._txtApikal_18.Location = New System.Drawing.Point(136, 128)
        Me._txtApikal_18.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtApikal_18, 0)
        Me.ErrorProvider.SetMinSize(_txtApikal_18, 0)
        Me._txtApikal_18.Multiline = True
        Me._txtApikal_18.Name = "_txtApikal_18"
        Me._txtApikal_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_18.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_18.TabIndex = 147
        Me._txtApikal_19.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtApikal_19, True)
        Me._txtApikal_19.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtApikal_19, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtApikal_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(_txtApikal_19, CType(19, Short))
        Me._txtApikal_19.Location = New System.Drawing.Point(168, 128)
        Me._txtApikal_19.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtApikal_19, 0)
        Me.ErrorProvider.SetMinSize(_txtApikal_19, 0)
        Me._txtApikal_19.Multiline = True
        Me._txtApikal_19.Name = "_txtApikal_19"
        Me._txtApikal_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_19.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_19.TabIndex = 148
        Me._txtApikal_20.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtApikal_20, True)
        Me._txtApikal_20.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtApikal_20, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtApikal_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(_txtApikal_20, CType(20, Short))
        Me._txtApikal_20.Location = New System.Drawing.Point(200, 128)
        Me._txtApikal_20.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtApikal_20, 0)
        Me.ErrorProvider.SetMinSize(_txtApikal_20, 0)
        Me._txtApikal_20.Multiline = True
        Me._txtApikal_20.Name = "_txtApikal_20"
        Me._txtApikal_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_20.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_20.TabIndex = 149
        Me._txtApikal_21.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtApikal_21, True)
        Me._txtApikal_21.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtApikal_21, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtApikal_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(_txtApikal_21, CType(21, Short))
        Me._txtApikal_21.Location = New System.Drawing.Point(232, 128)
        Me._txtApikal_21.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtApikal_21, 0)
        Me.ErrorProvider.SetMinSize(_txtApikal_21, 0)
        Me._txtApikal_21.Multiline = True
        Me._txtApikal_21.Name = "_txtApikal_21"
        Me._txtApikal_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_21.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_21.TabIndex = 150
        Me._txtApikal_22.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtApikal_22, True)
        Me._txtApikal_22.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtApikal_22, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtApikal_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(_txtApikal_22, CType(22, Short))
        Me._txtApikal_22.Location = New System.Drawing.Point(264, 128)
        Me._txtApikal_22.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtApikal_22, 0)
        Me.ErrorProvider.SetMinSize(_txtApikal_22, 0)
        Me._txtApikal_22.Multiline = True
        Me._txtApikal_22.Name = "_txtApikal_22"
        Me._txtApikal_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_22.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_22.TabIndex = 151
        Me._txtApikal_23.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtApikal_23, True)
        Me._txtApikal_23.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtApikal_23, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtApikal_23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(_txtApikal_23, CType(23, Short))
        Me._txtApikal_23.Location = New System.Drawing.Point(296, 128)
        Me._txtApikal_23.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtApikal_23, 0)
        Me.ErrorProvider.SetMinSize(_txtApikal_23, 0)
        Me._txtApikal_23.Multiline = True
        Me._txtApikal_23.Name = "_txtApikal_23"
        Me._txtApikal_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_23.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_23.TabIndex = 152
        Me._txtApikal_24.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtApikal_24, True)
        Me._txtApikal_24.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtApikal_24, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtApikal_24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(_txtApikal_24, CType(24, Short))
        Me._txtApikal_24.Location = New System.Drawing.Point(328, 128)
        Me._txtApikal_24.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtApikal_24, 0)
        Me.ErrorProvider.SetMinSize(_txtApikal_24, 0)
        Me._txtApikal_24.Multiline = True
        Me._txtApikal_24.Name = "_txtApikal_24"
        Me._txtApikal_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtApikal_24.Size = New System.Drawing.Size(33, 34)
        Me._txtApikal_24.TabIndex = 153
        Me._txtApikal_25.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtApikal_25, True)
        Me._txtApikal_25.BackColor = System.Drawing.SystemColors.Window
        Me._txtApikal_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtApikal_25, OPUS.UI.General.FieldType.NumericTextBox)
        Me._txtApikal_25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtApikal_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtApikal.SetIndex(_txtApikal_25, CType(25, Short))
        Me._txtApikal_25.Location = New System.Drawing.Point(360, 128)
    End Sub
End Class
