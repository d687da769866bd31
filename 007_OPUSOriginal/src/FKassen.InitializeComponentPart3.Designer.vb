Partial Class FKassen
    Inherits OPUS.UI.General.frmBase
	
	Private Sub InitializeComponentPart3()
		Me._FK1_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._FK1_0, 0)
		Me.ErrorProvider.SetMinSize(Me._FK1_0, 0)
		Me._FK1_0.Name = "_FK1_0"
		Me._FK1_0.ReadOnly = True
		Me._FK1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FK1_0.Size = New System.Drawing.Size(57, 20)
		Me._FK1_0.TabIndex = 167
		Me._FK1_0.Text = "0"
		Me._FK1_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._FK2_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._FK2_0, True)
		Me._FK2_0.BackColor = System.Drawing.SystemColors.Control
		Me._FK2_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._FK2_0, OPUS.UI.General.FieldType.String)
		Me._FK2_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FK2_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FK2.SetIndex(Me._FK2_0, CType(0, Short))
		Me._FK2_0.Location = New System.Drawing.Point(232, 16)
		Me._FK2_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._FK2_0, 0)
		Me.ErrorProvider.SetMinSize(Me._FK2_0, 0)
		Me._FK2_0.Name = "_FK2_0"
		Me._FK2_0.ReadOnly = True
		Me._FK2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FK2_0.Size = New System.Drawing.Size(57, 20)
		Me._FK2_0.TabIndex = 166
		Me._FK2_0.Text = "0"
		Me._FK2_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._FK2_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._FK2_1, True)
		Me._FK2_1.BackColor = System.Drawing.SystemColors.Control
		Me._FK2_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._FK2_1, OPUS.UI.General.FieldType.String)
		Me._FK2_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FK2_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FK2.SetIndex(Me._FK2_1, CType(1, Short))
		Me._FK2_1.Location = New System.Drawing.Point(232, 40)
		Me._FK2_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._FK2_1, 0)
		Me.ErrorProvider.SetMinSize(Me._FK2_1, 0)
		Me._FK2_1.Name = "_FK2_1"
		Me._FK2_1.ReadOnly = True
		Me._FK2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FK2_1.Size = New System.Drawing.Size(57, 20)
		Me._FK2_1.TabIndex = 165
		Me._FK2_1.Text = "0"
		Me._FK2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._FK2_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._FK2_2, True)
		Me._FK2_2.BackColor = System.Drawing.SystemColors.Control
		Me._FK2_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._FK2_2, OPUS.UI.General.FieldType.String)
		Me._FK2_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FK2_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FK2.SetIndex(Me._FK2_2, CType(2, Short))
		Me._FK2_2.Location = New System.Drawing.Point(232, 64)
		Me._FK2_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._FK2_2, 0)
		Me.ErrorProvider.SetMinSize(Me._FK2_2, 0)
		Me._FK2_2.Name = "_FK2_2"
		Me._FK2_2.ReadOnly = True
		Me._FK2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FK2_2.Size = New System.Drawing.Size(57, 20)
		Me._FK2_2.TabIndex = 164
		Me._FK2_2.Text = "0"
		Me._FK2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._FK2_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._FK2_3, True)
		Me._FK2_3.BackColor = System.Drawing.SystemColors.Control
		Me._FK2_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._FK2_3, OPUS.UI.General.FieldType.String)
		Me._FK2_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FK2_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FK2.SetIndex(Me._FK2_3, CType(3, Short))
		Me._FK2_3.Location = New System.Drawing.Point(232, 88)
		Me._FK2_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._FK2_3, 0)
		Me.ErrorProvider.SetMinSize(Me._FK2_3, 0)
		Me._FK2_3.Name = "_FK2_3"
		Me._FK2_3.ReadOnly = True
		Me._FK2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FK2_3.Size = New System.Drawing.Size(57, 20)
		Me._FK2_3.TabIndex = 163
		Me._FK2_3.Text = "0"
		Me._FK2_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._FK2_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._FK2_4, True)
		Me._FK2_4.BackColor = System.Drawing.SystemColors.Control
		Me._FK2_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._FK2_4, OPUS.UI.General.FieldType.String)
		Me._FK2_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._FK2_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FK2.SetIndex(Me._FK2_4, CType(4, Short))
		Me._FK2_4.Location = New System.Drawing.Point(232, 112)
		Me._FK2_4.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._FK2_4, 0)
		Me.ErrorProvider.SetMinSize(Me._FK2_4, 0)
		Me._FK2_4.Name = "_FK2_4"
		Me._FK2_4.ReadOnly = True
		Me._FK2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FK2_4.Size = New System.Drawing.Size(57, 20)
		Me._FK2_4.TabIndex = 162
		Me._FK2_4.Text = "0"
		Me._FK2_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._Label10_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label10_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_2.Location = New System.Drawing.Point(88, 64)
		Me._Label10_2.Name = "_Label10_2"
		Me._Label10_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label10_2.Size = New System.Drawing.Size(15, 19)
		Me._Label10_2.TabIndex = 200
		Me._Label10_2.Text = "(-)"
		Me._Label10_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._Label12_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label12_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label12_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label12_1.Location = New System.Drawing.Point(8, 16)
		Me._Label12_1.Name = "_Label12_1"
		Me._Label12_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label12_1.Size = New System.Drawing.Size(49, 19)
		Me._Label12_1.TabIndex = 185
		Me._Label12_1.Text = "Summa"
		Me._Label13_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label13_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label13_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label13_1.Location = New System.Drawing.Point(8, 40)
		Me._Label13_1.Name = "_Label13_1"
		Me._Label13_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label13_1.Size = New System.Drawing.Size(81, 19)
		Me._Label13_1.TabIndex = 184
		Me._Label13_1.Text = "Avgår TVE bas."
		Me._Label34_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label34_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label34_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label34_1.Location = New System.Drawing.Point(8, 88)
		Me._Label34_1.Name = "_Label34_1"
		Me._Label34_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label34_1.Size = New System.Drawing.Size(81, 27)
		Me._Label34_1.TabIndex = 182
		Me._Label34_1.Text = "Total patientavg."
		Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label2_1.Location = New System.Drawing.Point(80, 88)
		Me._Label2_1.Name = "_Label2_1"
		Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_1.Size = New System.Drawing.Size(25, 19)
		Me._Label2_1.TabIndex = 181
		Me._Label2_1.Text = "(=)"
		Me._Label2_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._Label9_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label9_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label9_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label9_1.Location = New System.Drawing.Point(112, 64)
		Me._Label9_1.Name = "_Label9_1"
		Me._Label9_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label9_1.Size = New System.Drawing.Size(9, 19)
		Me._Label9_1.TabIndex = 180
		Me._Label9_1.Text = "(-)"
		Me._Label9_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._Label10_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label10_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_1.Location = New System.Drawing.Point(88, 40)
		Me._Label10_1.Name = "_Label10_1"
		Me._Label10_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label10_1.Size = New System.Drawing.Size(15, 19)
		Me._Label10_1.TabIndex = 179
		Me._Label10_1.Text = "(-)"
		Me._Label10_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._Label11_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label11_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label11_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label11_1.Location = New System.Drawing.Point(88, 16)
		Me._Label11_1.Name = "_Label11_1"
		Me._Label11_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label11_1.Size = New System.Drawing.Size(18, 19)
		Me._Label11_1.TabIndex = 178
		Me._Label11_1.Text = "(=)"
		Me._Label11_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._Label15_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label15_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label15_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label15_1.Location = New System.Drawing.Point(208, 112)
		Me._Label15_1.Name = "_Label15_1"
		Me._Label15_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label15_1.Size = New System.Drawing.Size(20, 19)
		Me._Label15_1.TabIndex = 177
		Me._Label15_1.Text = "(=)"
		Me._Label15_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._Label16_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label16_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label16_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label16_1.Location = New System.Drawing.Point(208, 88)
		Me._Label16_1.Name = "_Label16_1"
		Me._Label16_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label16_1.Size = New System.Drawing.Size(20, 19)
		Me._Label16_1.TabIndex = 176
		Me._Label16_1.Text = "(+)"
		Me._Label16_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._Label17_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label17_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label17_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label17_1.Location = New System.Drawing.Point(208, 64)
		Me._Label17_1.Name = "_Label17_1"
		Me._Label17_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label17_1.Size = New System.Drawing.Size(20, 19)
		Me._Label17_1.TabIndex = 175
		Me._Label17_1.Text = "(=)"
		Me._Label17_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._Label18_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label18_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label18_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label18_1.Location = New System.Drawing.Point(208, 40)
		Me._Label18_1.Name = "_Label18_1"
		Me._Label18_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label18_1.Size = New System.Drawing.Size(17, 19)
		Me._Label18_1.TabIndex = 174
		Me._Label18_1.Text = "(-)"
		Me._Label18_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._Label35_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label35_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label35_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label35_1.Location = New System.Drawing.Point(168, 112)
		Me._Label35_1.Name = "_Label35_1"
		Me._Label35_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label35_1.Size = New System.Drawing.Size(49, 27)
		Me._Label35_1.TabIndex = 173
		Me._Label35_1.Text = "Total TVE"
		Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label41.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label41.Location = New System.Drawing.Point(170, 40)
		Me.Label41.Name = "Label41"
		Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label41.Size = New System.Drawing.Size(40, 19)
		Me.Label41.TabIndex = 172
		Me.Label41.Text = "Karens"
		Me._Label14_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label14_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label14_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label14_1.Location = New System.Drawing.Point(8, 64)
		Me._Label14_1.Name = "_Label14_1"
		Me._Label14_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label14_1.Size = New System.Drawing.Size(121, 19)
		Me._Label14_1.TabIndex = 183
		Me._Label14_1.Text = "Avgår TVE pr/tr"
		Me._Frame7_1.Controls.Add(Me.ddDBGrid99)
		Me._Frame7_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame7_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame7_1.Location = New System.Drawing.Point(8, 8)
		Me._Frame7_1.Name = "_Frame7_1"
		Me._Frame7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame7_1.Size = New System.Drawing.Size(345, 385)
		Me._Frame7_1.TabIndex = 159
		Me._Frame7_1.TabStop = False
		Me._Frame7_1.Text = "Debitering"
        Me.ddDBGrid99.AllowUserToAddRows = False
        Me.ddDBGrid99.AllowUserToDeleteRows = False
        Me.ddDBGrid99.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ddDBGrid99.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colBUCDatum, Me.colAtgnr, Me.colBeskrivning, Me.colTand, Me.colTD, Me.colMinuter, Me.colArvode, Me.colBas, Me.colProt})
        Me.ddDBGrid99.Location = New System.Drawing.Point(11, 24)
        Me.ddDBGrid99.Name = "ddDBGrid99"
        Me.ddDBGrid99.ReadOnly = True
        Me.ddDBGrid99.RowHeadersVisible = False
        Me.ddDBGrid99.Size = New System.Drawing.Size(304, 346)
        Me.ddDBGrid99.TabIndex = 0
        Me.__SSTab1_1_TabPage2.Controls.Add(Me._Frame11_1)
        Me.__SSTab1_1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.__SSTab1_1_TabPage2.Name = "__SSTab1_1_TabPage2"
        Me.__SSTab1_1_TabPage2.Size = New System.Drawing.Size(683, 407)
        Me.__SSTab1_1_TabPage2.TabIndex = 2
        Me.__SSTab1_1_TabPage2.Text = "Översikt"
        Me.__SSTab1_1_TabPage2.UseVisualStyleBackColor = True
        Me._Frame11_1.Controls.Add(Me.newDBGrid99)
        Me._Frame11_1.Controls.Add(Me._lblDelBetSum_1)
        Me._Frame11_1.Controls.Add(Me._Label37_1)
        Me._Frame11_1.Controls.Add(Me._Label36_1)
        Me._Frame11_1.Controls.Add(Me._lblBelopSum_1)
        Me._Frame11_1.Controls.Add(Me._lblArvodeSum_1)
        Me._Frame11_1.Controls.Add(Me._lblArvode_1)
        Me._Frame11_1.Controls.Add(Me._lblFKarvodeSum_1)
        Me._Frame11_1.Controls.Add(Me._lblFKArvode_1)
        Me._Frame11_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame11_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame11_1.Location = New System.Drawing.Point(8, 5)
        Me._Frame11_1.Name = "_Frame11_1"
        Me._Frame11_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame11_1.Size = New System.Drawing.Size(673, 385)
        Me._Frame11_1.TabIndex = 189
        Me._Frame11_1.TabStop = False
        Me.newDBGrid99.AllowUserToAddRows = False
        Me.newDBGrid99.AllowUserToDeleteRows = False
        Me.newDBGrid99.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.newDBGrid99.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDatum2, Me.colBeskrivning2, Me.colArvode2, Me.colID2})
        Me.newDBGrid99.Location = New System.Drawing.Point(16, 16)
        Me.newDBGrid99.Name = "newDBGrid99"
        Me.newDBGrid99.ReadOnly = True
        Me.newDBGrid99.RowHeadersVisible = False
        Me.newDBGrid99.Size = New System.Drawing.Size(619, 309)
        Me.newDBGrid99.TabIndex = 199
        Me._lblDelBetSum_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblDelBetSum_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDelBetSum_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblDelBetSum_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDelBetSum.SetIndex(Me._lblDelBetSum_1, CType(1, Short))
        Me._lblDelBetSum_1.Location = New System.Drawing.Point(442, 360)
        Me._lblDelBetSum_1.Name = "_lblDelBetSum_1"
        Me._lblDelBetSum_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDelBetSum_1.Size = New System.Drawing.Size(65, 19)
        Me._lblDelBetSum_1.TabIndex = 198
        Me._lblDelBetSum_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblDelBetSum_1.Visible = False
        Me._Label37_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label37_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label37_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label37_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label37_1.Location = New System.Drawing.Point(384, 360)
        Me._Label37_1.Name = "_Label37_1"
        Me._Label37_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label37_1.Size = New System.Drawing.Size(57, 17)
        Me._Label37_1.TabIndex = 197
        Me._Label37_1.Text = "Delbet.:"
        Me._Label37_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._Label37_1.Visible = False
        Me._Label36_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label36_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label36_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label36_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label36_1.Location = New System.Drawing.Point(384, 336)
        Me._Label36_1.Name = "_Label36_1"
        Me._Label36_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label36_1.Size = New System.Drawing.Size(57, 17)
        Me._Label36_1.TabIndex = 196
        Me._Label36_1.Text = "Pat.avg:"
        Me._Label36_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._Label36_1.Visible = False
        Me._lblBelopSum_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblBelopSum_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBelopSum_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBelopSum_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBelopSum.SetIndex(Me._lblBelopSum_1, CType(1, Short))
        Me._lblBelopSum_1.Location = New System.Drawing.Point(442, 336)
        Me._lblBelopSum_1.Name = "_lblBelopSum_1"
        Me._lblBelopSum_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBelopSum_1.Size = New System.Drawing.Size(65, 19)
        Me._lblBelopSum_1.TabIndex = 195
        Me._lblBelopSum_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblBelopSum_1.Visible = False
        Me._lblArvodeSum_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblArvodeSum_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblArvodeSum_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblArvodeSum_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArvodeSum.SetIndex(Me._lblArvodeSum_1, CType(1, Short))
        Me._lblArvodeSum_1.Location = New System.Drawing.Point(570, 336)
        Me._lblArvodeSum_1.Name = "_lblArvodeSum_1"
        Me._lblArvodeSum_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblArvodeSum_1.Size = New System.Drawing.Size(65, 19)
        Me._lblArvodeSum_1.TabIndex = 194
        Me._lblArvodeSum_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblArvodeSum_1.Visible = False
        Me._lblArvode_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblArvode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblArvode_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblArvode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArvode.SetIndex(Me._lblArvode_1, CType(1, Short))
        Me._lblArvode_1.Location = New System.Drawing.Point(512, 336)
        Me._lblArvode_1.Name = "_lblArvode_1"
        Me._lblArvode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblArvode_1.Size = New System.Drawing.Size(57, 17)
        Me._lblArvode_1.TabIndex = 193
        Me._lblArvode_1.Text = "Arvode:"
        Me._lblArvode_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblArvode_1.Visible = False
        Me._lblFKarvodeSum_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblFKarvodeSum_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFKarvodeSum_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblFKarvodeSum_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFKarvodeSum.SetIndex(Me._lblFKarvodeSum_1, CType(1, Short))
        Me._lblFKarvodeSum_1.Location = New System.Drawing.Point(570, 360)
        Me._lblFKarvodeSum_1.Name = "_lblFKarvodeSum_1"
        Me._lblFKarvodeSum_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFKarvodeSum_1.Size = New System.Drawing.Size(65, 19)
        Me._lblFKarvodeSum_1.TabIndex = 192
        Me._lblFKarvodeSum_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblFKarvodeSum_1.Visible = False
        Me._lblFKArvode_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblFKArvode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFKArvode_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblFKArvode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFKArvode.SetIndex(Me._lblFKArvode_1, CType(1, Short))
        Me._lblFKArvode_1.Location = New System.Drawing.Point(512, 360)
        Me._lblFKArvode_1.Name = "_lblFKArvode_1"
        Me._lblFKArvode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFKArvode_1.Size = New System.Drawing.Size(57, 17)
        Me._lblFKArvode_1.TabIndex = 191
        Me._lblFKArvode_1.Text = "Tdv.ers:"
        Me._lblFKArvode_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblFKArvode_1.Visible = False
        Me.__SSTab1_0_TabPage0.Location = New System.Drawing.Point(0, 0)
        Me.__SSTab1_0_TabPage0.Name = "__SSTab1_0_TabPage0"
        Me.__SSTab1_0_TabPage0.Size = New System.Drawing.Size(200, 100)
        Me.__SSTab1_0_TabPage0.TabIndex = 0
        Me._Frame1_0.Controls.Add(Me._Frame5_0)
        Me._Frame1_0.Controls.Add(Me._Frame6_0)
        Me._Frame1_0.Controls.Add(Me._Frame4_0)
        Me._Frame1_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame1_0.Location = New System.Drawing.Point(8, 5)
        Me._Frame1_0.Name = "_Frame1_0"
        Me._Frame1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_0.Size = New System.Drawing.Size(673, 385)
        Me._Frame1_0.TabIndex = 58
        Me._Frame1_0.TabStop = False
        Me._Frame5_0.Controls.Add(Me._pFKLand_0)
        Me._Frame5_0.Controls.Add(Me._pPersonnr_0)
        Me._Frame5_0.Controls.Add(Me._pSted_0)
        Me._Frame5_0.Controls.Add(Me._pPost_0)
        Me._Frame5_0.Controls.Add(Me._pAdr2_0)
        Me._Frame5_0.Controls.Add(Me._pAdr1_0)
        Me._Frame5_0.Controls.Add(Me._pNavn_0)
        Me._Frame5_0.Controls.Add(Me._Label8_0)
        Me._Frame5_0.Controls.Add(Me._Label7_0)
        Me._Frame5_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame5_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame5_0.Location = New System.Drawing.Point(312, 8)
        Me._Frame5_0.Name = "_Frame5_0"
        Me._Frame5_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame5_0.Size = New System.Drawing.Size(303, 153)
        Me._Frame5_0.TabIndex = 62
        Me._Frame5_0.TabStop = False
        Me._Frame5_0.Text = "Patient"
        Me._pFKLand_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pFKLand_0, True)
        Me._pFKLand_0.BackColor = System.Drawing.SystemColors.Window
        Me._pFKLand_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pFKLand_0, OPUS.UI.General.FieldType.String)
        Me._pFKLand_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pFKLand_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pFKLand.SetIndex(Me._pFKLand_0, CType(0, Short))
        Me._pFKLand_0.Location = New System.Drawing.Point(56, 24)
        Me._pFKLand_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pFKLand_0, 0)
        Me.ErrorProvider.SetMinSize(Me._pFKLand_0, 0)
        Me._pFKLand_0.Name = "_pFKLand_0"
        Me._pFKLand_0.ReadOnly = True
        Me._pFKLand_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pFKLand_0.Size = New System.Drawing.Size(89, 20)
        Me._pFKLand_0.TabIndex = 8
        Me._pPersonnr_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pPersonnr_0, True)
        Me._pPersonnr_0.BackColor = System.Drawing.SystemColors.Window
        Me._pPersonnr_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pPersonnr_0, OPUS.UI.General.FieldType.String)
        Me._pPersonnr_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pPersonnr_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pPersonnr.SetIndex(Me._pPersonnr_0, CType(0, Short))
        Me._pPersonnr_0.Location = New System.Drawing.Point(152, 24)
        Me._pPersonnr_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pPersonnr_0, 0)
        Me.ErrorProvider.SetMinSize(Me._pPersonnr_0, 0)
        Me._pPersonnr_0.Name = "_pPersonnr_0"
        Me._pPersonnr_0.ReadOnly = True
        Me._pPersonnr_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pPersonnr_0.Size = New System.Drawing.Size(137, 20)
        Me._pPersonnr_0.TabIndex = 9
        Me._pSted_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pSted_0, True)
        Me._pSted_0.BackColor = System.Drawing.SystemColors.Window
        Me._pSted_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pSted_0, OPUS.UI.General.FieldType.String)
        Me._pSted_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pSted_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pSted.SetIndex(Me._pSted_0, CType(0, Short))
        Me._pSted_0.Location = New System.Drawing.Point(88, 120)
        Me._pSted_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pSted_0, 0)
        Me.ErrorProvider.SetMinSize(Me._pSted_0, 0)
        Me._pSted_0.Name = "_pSted_0"
        Me._pSted_0.ReadOnly = True
        Me._pSted_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pSted_0.Size = New System.Drawing.Size(201, 20)
        Me._pSted_0.TabIndex = 14
        Me._pPost_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pPost_0, True)
        Me._pPost_0.BackColor = System.Drawing.SystemColors.Window
        Me._pPost_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pPost_0, OPUS.UI.General.FieldType.String)
        Me._pPost_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pPost_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pPost.SetIndex(Me._pPost_0, CType(0, Short))
        Me._pPost_0.Location = New System.Drawing.Point(8, 120)
        Me._pPost_0.MaxLength = 6
        Me.ErrorProvider.SetMaxSize(Me._pPost_0, 0)
        Me.ErrorProvider.SetMinSize(Me._pPost_0, 0)
        Me._pPost_0.Name = "_pPost_0"
        Me._pPost_0.ReadOnly = True
        Me._pPost_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pPost_0.Size = New System.Drawing.Size(73, 20)
        Me._pPost_0.TabIndex = 13
        Me._pAdr2_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pAdr2_0, True)
        Me._pAdr2_0.BackColor = System.Drawing.SystemColors.Window
        Me._pAdr2_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pAdr2_0, OPUS.UI.General.FieldType.String)
        Me._pAdr2_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pAdr2_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pAdr2.SetIndex(Me._pAdr2_0, CType(0, Short))
        Me._pAdr2_0.Location = New System.Drawing.Point(8, 96)
        Me._pAdr2_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pAdr2_0, 0)
        Me.ErrorProvider.SetMinSize(Me._pAdr2_0, 0)
        Me._pAdr2_0.Name = "_pAdr2_0"
        Me._pAdr2_0.ReadOnly = True
        Me._pAdr2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pAdr2_0.Size = New System.Drawing.Size(281, 20)
        Me._pAdr2_0.TabIndex = 12
        Me._pAdr1_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pAdr1_0, True)
        Me._pAdr1_0.BackColor = System.Drawing.SystemColors.Window
        Me._pAdr1_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pAdr1_0, OPUS.UI.General.FieldType.String)
        Me._pAdr1_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pAdr1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pAdr1.SetIndex(Me._pAdr1_0, CType(0, Short))
        Me._pAdr1_0.Location = New System.Drawing.Point(8, 72)
        Me._pAdr1_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pAdr1_0, 0)
        Me.ErrorProvider.SetMinSize(Me._pAdr1_0, 0)
        Me._pAdr1_0.Name = "_pAdr1_0"
        Me._pAdr1_0.ReadOnly = True
        Me._pAdr1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pAdr1_0.Size = New System.Drawing.Size(281, 20)
        Me._pAdr1_0.TabIndex = 11
        Me._pNavn_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._pNavn_0, True)
        Me._pNavn_0.BackColor = System.Drawing.SystemColors.Window
        Me._pNavn_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._pNavn_0, OPUS.UI.General.FieldType.String)
        Me._pNavn_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._pNavn_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pNavn.SetIndex(Me._pNavn_0, CType(0, Short))
        Me._pNavn_0.Location = New System.Drawing.Point(8, 48)
        Me._pNavn_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._pNavn_0, 0)
        Me.ErrorProvider.SetMinSize(Me._pNavn_0, 0)
        Me._pNavn_0.Name = "_pNavn_0"
        Me._pNavn_0.ReadOnly = True
        Me._pNavn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pNavn_0.Size = New System.Drawing.Size(281, 20)
        Me._pNavn_0.TabIndex = 10
        Me._Label8_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_0.Location = New System.Drawing.Point(56, 8)
        Me._Label8_0.Name = "_Label8_0"
        Me._Label8_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_0.Size = New System.Drawing.Size(81, 17)
        Me._Label8_0.TabIndex = 82
        Me._Label8_0.Text = "Fk nr/landskod"
        Me._Label7_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label7_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label7_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label7_0.Location = New System.Drawing.Point(152, 8)
        Me._Label7_0.Name = "_Label7_0"
        Me._Label7_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label7_0.Size = New System.Drawing.Size(81, 17)
        Me._Label7_0.TabIndex = 81
        Me._Label7_0.Text = "Personnummer"
        Me._Frame6_0.Controls.Add(Me._chkRem_1)
        Me._Frame6_0.Controls.Add(Me._chkRem_0)
        Me._Frame6_0.Controls.Add(Me._chkPar9_0)
        Me._Frame6_0.Controls.Add(Me._chkForProv_0)
        Me._Frame6_0.Controls.Add(Me._chkKonvPas_0)
        Me._Frame6_0.Controls.Add(Me._chkEUESS_0)
        Me._Frame6_0.Controls.Add(Me._pRem_text_0)
        Me._Frame6_0.Controls.Add(Me._Behl_Stopp_0)
        Me._Frame6_0.Controls.Add(Me._Behl_Start_0)
        Me._Frame6_0.Controls.Add(Me._F_Provad_0)
        Me._Frame6_0.Controls.Add(Me._All_belop_5)
        Me._Frame6_0.Controls.Add(Me._All_mnd_5)
        Me._Frame6_0.Controls.Add(Me._All_belop_4)
        Me._Frame6_0.Controls.Add(Me._All_mnd_4)
        Me._Frame6_0.Controls.Add(Me._All_belop_3)
        Me._Frame6_0.Controls.Add(Me._All_mnd_3)
        Me._Frame6_0.Controls.Add(Me._All_belop_2)
        Me._Frame6_0.Controls.Add(Me._All_mnd_2)
        Me._Frame6_0.Controls.Add(Me._All_belop_1)
        Me._Frame6_0.Controls.Add(Me._All_mnd_1)
        Me._Frame6_0.Controls.Add(Me._All_belop_0)
        Me._Frame6_0.Controls.Add(Me._All_mnd_0)
        Me._Frame6_0.Controls.Add(Me._SSPanel1_0)
        Me._Frame6_0.Controls.Add(Me._SSPanel2_0)
        Me._Frame6_0.Controls.Add(Me._SSPanel3_0)
    End Sub
End Class
