Partial Friend Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Label13.Text = "Profil"
        Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label66.BorderColor = System.Drawing.Color.Black
        Label66.BorderWidth = 1
        Label66.Cursor = System.Windows.Forms.Cursors.Default
        Label66.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label66.ForeColor = System.Drawing.SystemColors.ControlText
        Label66.Location = New System.Drawing.Point(8, 211)
        Label66.Name = "Label66"
        Label66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label66.Size = New System.Drawing.Size(117, 14)
        Label66.TabIndex = 54
        Label66.Text = "Leppe/smilelinje"
        Label66.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label11.BorderColor = System.Drawing.Color.Black
        Label11.BorderWidth = 1
        Label11.Cursor = System.Windows.Forms.Cursors.Default
        Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Label11.Location = New System.Drawing.Point(8, 231)
        Label11.Name = "Label11"
        Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label11.Size = New System.Drawing.Size(117, 14)
        Label11.TabIndex = 58
        Label11.Text = "Leppelukking"
        Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label16.BorderColor = System.Drawing.Color.Black
        Label16.BorderWidth = 1
        Label16.Cursor = System.Windows.Forms.Cursors.Default
        Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Label16.Location = New System.Drawing.Point(240, 128)
        Label16.Name = "Label16"
        Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label16.Size = New System.Drawing.Size(57, 33)
        Label16.TabIndex = 37
        Label16.Text = "Tvangs- føring"
        Label45.BorderColor = System.Drawing.Color.Black
        Label45.BorderWidth = 1
        Label45.Cursor = System.Windows.Forms.Cursors.Default
        Label45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Label45.Location = New System.Drawing.Point(8, 18)
        Label45.Name = "Label45"
        Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label45.Size = New System.Drawing.Size(117, 15)
        Label45.TabIndex = 1
        Label45.Text = "Angle CL"
        Label45.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label46.BorderColor = System.Drawing.Color.Black
        Label46.BorderWidth = 1
        Label46.Cursor = System.Windows.Forms.Cursors.Default
        Label46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Label46.Location = New System.Drawing.Point(8, 40)
        Label46.Name = "Label46"
        Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label46.Size = New System.Drawing.Size(117, 15)
        Label46.TabIndex = 5
        Label46.Text = "Tannrelasjoner"
        Label46.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label47.BorderColor = System.Drawing.Color.Black
        Label47.BorderWidth = 1
        Label47.Cursor = System.Windows.Forms.Cursors.Default
        Label47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Label47.Location = New System.Drawing.Point(128, 40)
        Label47.Name = "Label47"
        Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label47.Size = New System.Drawing.Size(33, 14)
        Label47.TabIndex = 6
        Label47.Text = "16-46"
        Label47.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label48.BorderColor = System.Drawing.Color.Black
        Label48.BorderWidth = 1
        Label48.Cursor = System.Windows.Forms.Cursors.Default
        Label48.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Label48.Location = New System.Drawing.Point(210, 40)
        Label48.Name = "Label48"
        Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label48.Size = New System.Drawing.Size(33, 15)
        Label48.TabIndex = 8
        Label48.Text = "13-43"
        Label48.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label49.BorderColor = System.Drawing.Color.Black
        Label49.BorderWidth = 1
        Label49.Cursor = System.Windows.Forms.Cursors.Default
        Label49.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Label49.Location = New System.Drawing.Point(292, 40)
        Label49.Name = "Label49"
        Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label49.Size = New System.Drawing.Size(33, 15)
        Label49.TabIndex = 10
        Label49.Text = "23-33"
        Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label50.BorderColor = System.Drawing.Color.Black
        Label50.BorderWidth = 1
        Label50.Cursor = System.Windows.Forms.Cursors.Default
        Label50.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Label50.Location = New System.Drawing.Point(374, 40)
        Label50.Name = "Label50"
        Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label50.Size = New System.Drawing.Size(33, 15)
        Label50.TabIndex = 12
        Label50.Text = "26-36"
        Label50.TextAlign = System.Drawing.ContentAlignment.TopRight
        Frame5.Controls.Add(Frame10)
        Frame5.Controls.Add(Frame11)
        Frame5.Controls.Add(Frame12)
        Frame5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Frame5.Location = New System.Drawing.Point(5, 330)
        Frame5.Name = "Frame5"
        Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame5.Size = New System.Drawing.Size(477, 89)
        Frame5.TabIndex = 90
        Frame5.TabStop = False
        Frame5.Text = "Pasientvurdering"
        Frame10.Controls.Add(_optKlinisk_Karies_2)
        Frame10.Controls.Add(_optKlinisk_Karies_1)
        Frame10.Controls.Add(_optKlinisk_Karies_0)
        Frame10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frame10.ForeColor = System.Drawing.SystemColors.ControlText
        Frame10.Location = New System.Drawing.Point(280, 15)
        Frame10.Name = "Frame10"
        Frame10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame10.Size = New System.Drawing.Size(129, 67)
        Frame10.TabIndex = 99
        Frame10.TabStop = False
        Frame10.Text = "Kariesaktivitet"
        _optKlinisk_Karies_2.BackColor = System.Drawing.Color.Transparent
        _optKlinisk_Karies_2.Cursor = System.Windows.Forms.Cursors.Default
        _optKlinisk_Karies_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optKlinisk_Karies_2.ForeColor = System.Drawing.SystemColors.ControlText
        optKlinisk_Karies.SetIndex(_optKlinisk_Karies_2, CType(2, Short))
        _optKlinisk_Karies_2.Location = New System.Drawing.Point(8, 48)
        _optKlinisk_Karies_2.Name = "_optKlinisk_Karies_2"
        _optKlinisk_Karies_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optKlinisk_Karies_2.Size = New System.Drawing.Size(105, 17)
        _optKlinisk_Karies_2.TabIndex = 102
        _optKlinisk_Karies_2.TabStop = True
        _optKlinisk_Karies_2.Text = "Liten"
        _optKlinisk_Karies_2.UseVisualStyleBackColor = False
        _optKlinisk_Karies_1.BackColor = System.Drawing.Color.Transparent
        _optKlinisk_Karies_1.Cursor = System.Windows.Forms.Cursors.Default
        _optKlinisk_Karies_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optKlinisk_Karies_1.ForeColor = System.Drawing.SystemColors.ControlText
        optKlinisk_Karies.SetIndex(_optKlinisk_Karies_1, CType(1, Short))
        _optKlinisk_Karies_1.Location = New System.Drawing.Point(8, 32)
        _optKlinisk_Karies_1.Name = "_optKlinisk_Karies_1"
        _optKlinisk_Karies_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optKlinisk_Karies_1.Size = New System.Drawing.Size(105, 17)
        _optKlinisk_Karies_1.TabIndex = 101
        _optKlinisk_Karies_1.TabStop = True
        _optKlinisk_Karies_1.Text = "Middels"
        _optKlinisk_Karies_1.UseVisualStyleBackColor = False
        _optKlinisk_Karies_0.BackColor = System.Drawing.Color.Transparent
        _optKlinisk_Karies_0.Cursor = System.Windows.Forms.Cursors.Default
        _optKlinisk_Karies_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optKlinisk_Karies_0.ForeColor = System.Drawing.SystemColors.ControlText
        optKlinisk_Karies.SetIndex(_optKlinisk_Karies_0, CType(0, Short))
        _optKlinisk_Karies_0.Location = New System.Drawing.Point(8, 16)
        _optKlinisk_Karies_0.Name = "_optKlinisk_Karies_0"
        _optKlinisk_Karies_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optKlinisk_Karies_0.Size = New System.Drawing.Size(105, 17)
        _optKlinisk_Karies_0.TabIndex = 100
        _optKlinisk_Karies_0.TabStop = True
        _optKlinisk_Karies_0.Text = "Stor"
        _optKlinisk_Karies_0.UseVisualStyleBackColor = False
        Frame11.Controls.Add(_optKlinisk_Hyg_0)
        Frame11.Controls.Add(_optKlinisk_Hyg_1)
        Frame11.Controls.Add(_optKlinisk_Hyg_2)
        Frame11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frame11.ForeColor = System.Drawing.SystemColors.ControlText
        Frame11.Location = New System.Drawing.Point(144, 15)
        Frame11.Name = "Frame11"
        Frame11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame11.Size = New System.Drawing.Size(129, 67)
        Frame11.TabIndex = 95
        Frame11.TabStop = False
        Frame11.Text = "Hygiene"
        _optKlinisk_Hyg_0.BackColor = System.Drawing.Color.Transparent
        _optKlinisk_Hyg_0.Cursor = System.Windows.Forms.Cursors.Default
        _optKlinisk_Hyg_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optKlinisk_Hyg_0.ForeColor = System.Drawing.SystemColors.ControlText
        optKlinisk_Hyg.SetIndex(_optKlinisk_Hyg_0, CType(0, Short))
        _optKlinisk_Hyg_0.Location = New System.Drawing.Point(8, 16)
        _optKlinisk_Hyg_0.Name = "_optKlinisk_Hyg_0"
        _optKlinisk_Hyg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optKlinisk_Hyg_0.Size = New System.Drawing.Size(105, 17)
        _optKlinisk_Hyg_0.TabIndex = 96
        _optKlinisk_Hyg_0.TabStop = True
        _optKlinisk_Hyg_0.Text = "God"
        _optKlinisk_Hyg_0.UseVisualStyleBackColor = False
        _optKlinisk_Hyg_1.BackColor = System.Drawing.Color.Transparent
        _optKlinisk_Hyg_1.Cursor = System.Windows.Forms.Cursors.Default
        _optKlinisk_Hyg_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optKlinisk_Hyg_1.ForeColor = System.Drawing.SystemColors.ControlText
        optKlinisk_Hyg.SetIndex(_optKlinisk_Hyg_1, CType(1, Short))
        _optKlinisk_Hyg_1.Location = New System.Drawing.Point(8, 32)
        _optKlinisk_Hyg_1.Name = "_optKlinisk_Hyg_1"
        _optKlinisk_Hyg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optKlinisk_Hyg_1.Size = New System.Drawing.Size(105, 17)
        _optKlinisk_Hyg_1.TabIndex = 98
        _optKlinisk_Hyg_1.TabStop = True
        _optKlinisk_Hyg_1.Text = "Middels"
        _optKlinisk_Hyg_1.UseVisualStyleBackColor = False
        _optKlinisk_Hyg_2.BackColor = System.Drawing.Color.Transparent
        _optKlinisk_Hyg_2.Cursor = System.Windows.Forms.Cursors.Default
        _optKlinisk_Hyg_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optKlinisk_Hyg_2.ForeColor = System.Drawing.SystemColors.ControlText
        optKlinisk_Hyg.SetIndex(_optKlinisk_Hyg_2, CType(2, Short))
        _optKlinisk_Hyg_2.Location = New System.Drawing.Point(8, 48)
        _optKlinisk_Hyg_2.Name = "_optKlinisk_Hyg_2"
        _optKlinisk_Hyg_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optKlinisk_Hyg_2.Size = New System.Drawing.Size(105, 17)
        _optKlinisk_Hyg_2.TabIndex = 97
        _optKlinisk_Hyg_2.TabStop = True
        _optKlinisk_Hyg_2.Text = "Dårlig"
        _optKlinisk_Hyg_2.UseVisualStyleBackColor = False
        Frame12.Controls.Add(_optKlinisk_Koop_2)
        Frame12.Controls.Add(_optKlinisk_Koop_1)
        Frame12.Controls.Add(_optKlinisk_Koop_0)
        Frame12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frame12.ForeColor = System.Drawing.SystemColors.ControlText
        Frame12.Location = New System.Drawing.Point(8, 15)
        Frame12.Name = "Frame12"
        Frame12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame12.Size = New System.Drawing.Size(129, 67)
        Frame12.TabIndex = 91
        Frame12.TabStop = False
        Frame12.Text = "Kooperasjonsevne"
        _optKlinisk_Koop_2.BackColor = System.Drawing.Color.Transparent
        _optKlinisk_Koop_2.Cursor = System.Windows.Forms.Cursors.Default
        _optKlinisk_Koop_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optKlinisk_Koop_2.ForeColor = System.Drawing.SystemColors.ControlText
        optKlinisk_Koop.SetIndex(_optKlinisk_Koop_2, CType(2, Short))
        _optKlinisk_Koop_2.Location = New System.Drawing.Point(8, 48)
        _optKlinisk_Koop_2.Name = "_optKlinisk_Koop_2"
        _optKlinisk_Koop_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optKlinisk_Koop_2.Size = New System.Drawing.Size(105, 17)
        _optKlinisk_Koop_2.TabIndex = 94
        _optKlinisk_Koop_2.TabStop = True
        _optKlinisk_Koop_2.Text = "Dårlig"
        _optKlinisk_Koop_2.UseVisualStyleBackColor = False
        _optKlinisk_Koop_1.BackColor = System.Drawing.Color.Transparent
        _optKlinisk_Koop_1.Cursor = System.Windows.Forms.Cursors.Default
        _optKlinisk_Koop_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optKlinisk_Koop_1.ForeColor = System.Drawing.SystemColors.ControlText
        optKlinisk_Koop.SetIndex(_optKlinisk_Koop_1, CType(1, Short))
        _optKlinisk_Koop_1.Location = New System.Drawing.Point(8, 32)
        _optKlinisk_Koop_1.Name = "_optKlinisk_Koop_1"
        _optKlinisk_Koop_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optKlinisk_Koop_1.Size = New System.Drawing.Size(105, 17)
        _optKlinisk_Koop_1.TabIndex = 93
        _optKlinisk_Koop_1.TabStop = True
        _optKlinisk_Koop_1.Text = "Middels"
        _optKlinisk_Koop_1.UseVisualStyleBackColor = False
        _optKlinisk_Koop_0.BackColor = System.Drawing.Color.Transparent
        _optKlinisk_Koop_0.Cursor = System.Windows.Forms.Cursors.Default
        _optKlinisk_Koop_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optKlinisk_Koop_0.ForeColor = System.Drawing.SystemColors.ControlText
        optKlinisk_Koop.SetIndex(_optKlinisk_Koop_0, CType(0, Short))
        _optKlinisk_Koop_0.Location = New System.Drawing.Point(8, 16)
        _optKlinisk_Koop_0.Name = "_optKlinisk_Koop_0"
        _optKlinisk_Koop_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optKlinisk_Koop_0.Size = New System.Drawing.Size(105, 17)
        _optKlinisk_Koop_0.TabIndex = 92
        _optKlinisk_Koop_0.TabStop = True
        _optKlinisk_Koop_0.Text = "God"
        _optKlinisk_Koop_0.UseVisualStyleBackColor = False
        Frame4.Controls.Add(Frame16)
        Frame4.Controls.Add(_txtKlinisk_14)
        Frame4.Controls.Add(_txtKlinisk_13)
        Frame4.Controls.Add(_txtKlinisk_12)
        Frame4.Controls.Add(_txtKlinisk_11)
        Frame4.Controls.Add(_txtKlinisk_10)
        Frame4.Controls.Add(_txtKlinisk_9)
        Frame4.Controls.Add(_txtKlinisk_7)
        Frame4.Controls.Add(cmdKlinisk_Tekster)
        Frame4.Controls.Add(Label22)
        Frame4.Controls.Add(Label21)
        Frame4.Controls.Add(Label20)
        Frame4.Controls.Add(Label19)
        Frame4.Controls.Add(Label18)
        Frame4.Controls.Add(Label17)
        Frame4.Controls.Add(Label14)
        Frame4.Controls.Add(_chkKlinisk_Ovf_12)
        Frame4.Controls.Add(_chkKlinisk_Ovf_13)
        Frame4.Controls.Add(_chkKlinisk_Ovf_14)
        Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Frame4.Location = New System.Drawing.Point(485, 3)
        Frame4.Name = "Frame4"
        Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame4.Size = New System.Drawing.Size(273, 385)
        Frame4.TabIndex = 72
        Frame4.TabStop = False
        Frame4.Text = "Anamnese"
        Frame16.Controls.Add(_txtKlinisk_8)
        Frame16.Controls.Add(_chkPasientVane_4)
        Frame16.Controls.Add(_chkPasientVane_5)
        Frame16.Controls.Add(_chkPasientVane_3)
        Frame16.Controls.Add(_chkPasientVane_2)
        Frame16.Controls.Add(_chkPasientVane_1)
        Frame16.Controls.Add(_chkPasientVane_0)
        Frame16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frame16.ForeColor = System.Drawing.SystemColors.ControlText
        Frame16.Location = New System.Drawing.Point(8, 40)
        Frame16.Name = "Frame16"
        Frame16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame16.Size = New System.Drawing.Size(249, 105)
        Frame16.TabIndex = 287
        Frame16.TabStop = False
        Frame16.Text = "Pasientvaner"
        _txtKlinisk_8.AcceptsReturn = True
        ErrorProvider.SetAllowEmpty(_txtKlinisk_8, True)
        _txtKlinisk_8.BackColor = System.Drawing.SystemColors.Window
        _txtKlinisk_8.Cursor = System.Windows.Forms.Cursors.IBeam
        ErrorProvider.SetFieldType(_txtKlinisk_8, OPUS.UI.General.FieldType.uFreeText)
        _txtKlinisk_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtKlinisk_8.ForeColor = System.Drawing.SystemColors.WindowText
        txtKlinisk.SetIndex(_txtKlinisk_8, CType(8, Short))
        _txtKlinisk_8.Location = New System.Drawing.Point(8, 80)
        _txtKlinisk_8.MaxLength = 150
        ErrorProvider.SetMaxSize(_txtKlinisk_8, 0)
        ErrorProvider.SetMinSize(_txtKlinisk_8, 0)
        _txtKlinisk_8.Name = "_txtKlinisk_8"
        _txtKlinisk_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtKlinisk_8.Size = New System.Drawing.Size(233, 20)
        _txtKlinisk_8.TabIndex = 288
        _chkPasientVane_4.Cursor = System.Windows.Forms.Cursors.Default
        _chkPasientVane_4.DockingControl = Nothing
        _chkPasientVane_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _chkPasientVane_4.ForeColor = System.Drawing.SystemColors.ControlText
        chkPasientVane.SetIndex(_chkPasientVane_4, CType(4, Short))
        _chkPasientVane_4.Location = New System.Drawing.Point(128, 48)
        _chkPasientVane_4.Name = "_chkPasientVane_4"
        _chkPasientVane_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        _chkPasientVane_4.Size = New System.Drawing.Size(117, 17)
        _chkPasientVane_4.TabIndex = 294
        _chkPasientVane_4.Text = "Tunge dysfunksjon"
        _chkPasientVane_4.UseVisualStyleBackColor = False
        _chkPasientVane_5.Cursor = System.Windows.Forms.Cursors.Default
        _chkPasientVane_5.DockingControl = Nothing
        _chkPasientVane_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _chkPasientVane_5.ForeColor = System.Drawing.SystemColors.ControlText
        chkPasientVane.SetIndex(_chkPasientVane_5, CType(5, Short))
        _chkPasientVane_5.Location = New System.Drawing.Point(128, 64)
        _chkPasientVane_5.Name = "_chkPasientVane_5"
        _chkPasientVane_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        _chkPasientVane_5.Size = New System.Drawing.Size(117, 17)
        _chkPasientVane_5.TabIndex = 293
        _chkPasientVane_5.Text = "Bruksisme"
        _chkPasientVane_5.UseVisualStyleBackColor = False
        _chkPasientVane_3.Cursor = System.Windows.Forms.Cursors.Default
        _chkPasientVane_3.DockingControl = Nothing
        _chkPasientVane_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _chkPasientVane_3.ForeColor = System.Drawing.SystemColors.ControlText
        chkPasientVane.SetIndex(_chkPasientVane_3, CType(3, Short))
        _chkPasientVane_3.Location = New System.Drawing.Point(8, 64)
        _chkPasientVane_3.Name = "_chkPasientVane_3"
        _chkPasientVane_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        _chkPasientVane_3.Size = New System.Drawing.Size(117, 17)
        _chkPasientVane_3.TabIndex = 292
        _chkPasientVane_3.Text = "Neglebiting"
        _chkPasientVane_3.UseVisualStyleBackColor = False
        _chkPasientVane_2.Cursor = System.Windows.Forms.Cursors.Default
        _chkPasientVane_2.DockingControl = Nothing
        _chkPasientVane_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _chkPasientVane_2.ForeColor = System.Drawing.SystemColors.ControlText
        chkPasientVane.SetIndex(_chkPasientVane_2, CType(2, Short))
        _chkPasientVane_2.Location = New System.Drawing.Point(8, 48)
        _chkPasientVane_2.Name = "_chkPasientVane_2"
        _chkPasientVane_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _chkPasientVane_2.Size = New System.Drawing.Size(117, 17)
        _chkPasientVane_2.TabIndex = 291
        _chkPasientVane_2.Text = "Leppebiting"
        _chkPasientVane_2.UseVisualStyleBackColor = False
        _chkPasientVane_1.Cursor = System.Windows.Forms.Cursors.Default
        _chkPasientVane_1.DockingControl = Nothing
        _chkPasientVane_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _chkPasientVane_1.ForeColor = System.Drawing.SystemColors.ControlText
        chkPasientVane.SetIndex(_chkPasientVane_1, CType(1, Short))
        _chkPasientVane_1.Location = New System.Drawing.Point(8, 32)
        _chkPasientVane_1.Name = "_chkPasientVane_1"
        _chkPasientVane_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _chkPasientVane_1.Size = New System.Drawing.Size(236, 17)
        _chkPasientVane_1.TabIndex = 290
        _chkPasientVane_1.Text = "Langvarig fingersuging"
        _chkPasientVane_1.UseVisualStyleBackColor = False
        _chkPasientVane_0.Cursor = System.Windows.Forms.Cursors.Default
        _chkPasientVane_0.DockingControl = Nothing
        _chkPasientVane_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _chkPasientVane_0.ForeColor = System.Drawing.SystemColors.ControlText
        chkPasientVane.SetIndex(_chkPasientVane_0, CType(0, Short))
        _chkPasientVane_0.Location = New System.Drawing.Point(8, 16)
        _chkPasientVane_0.Name = "_chkPasientVane_0"
        _chkPasientVane_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _chkPasientVane_0.Size = New System.Drawing.Size(236, 17)
        _chkPasientVane_0.TabIndex = 289
        _chkPasientVane_0.Text = "Langvarig smokkbruk"
        _chkPasientVane_0.UseVisualStyleBackColor = False
        _txtKlinisk_14.AcceptsReturn = True
        ErrorProvider.SetAllowEmpty(_txtKlinisk_14, True)
        _txtKlinisk_14.BackColor = System.Drawing.SystemColors.Window
        _txtKlinisk_14.Cursor = System.Windows.Forms.Cursors.IBeam
        ErrorProvider.SetFieldType(_txtKlinisk_14, OPUS.UI.General.FieldType.uFreeText)
        _txtKlinisk_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtKlinisk_14.ForeColor = System.Drawing.SystemColors.WindowText
        txtKlinisk.SetIndex(_txtKlinisk_14, CType(14, Short))
        _txtKlinisk_14.Location = New System.Drawing.Point(8, 264)
        _txtKlinisk_14.MaxLength = 0
        ErrorProvider.SetMaxSize(_txtKlinisk_14, 0)
        ErrorProvider.SetMinSize(_txtKlinisk_14, 0)
        _txtKlinisk_14.Multiline = True
        _txtKlinisk_14.Name = "_txtKlinisk_14"
        _txtKlinisk_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtKlinisk_14.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        _txtKlinisk_14.Size = New System.Drawing.Size(249, 83)
        _txtKlinisk_14.TabIndex = 88
        _txtKlinisk_13.AcceptsReturn = True
        ErrorProvider.SetAllowEmpty(_txtKlinisk_13, True)
        _txtKlinisk_13.BackColor = System.Drawing.SystemColors.Window
        _txtKlinisk_13.Cursor = System.Windows.Forms.Cursors.IBeam
        ErrorProvider.SetFieldType(_txtKlinisk_13, OPUS.UI.General.FieldType.uFreeText)
        _txtKlinisk_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtKlinisk_13.ForeColor = System.Drawing.SystemColors.WindowText
        txtKlinisk.SetIndex(_txtKlinisk_13, CType(13, Short))
        _txtKlinisk_13.Location = New System.Drawing.Point(121, 226)
        _txtKlinisk_13.MaxLength = 150
        ErrorProvider.SetMaxSize(_txtKlinisk_13, 0)
        ErrorProvider.SetMinSize(_txtKlinisk_13, 0)
        _txtKlinisk_13.Name = "_txtKlinisk_13"
        _txtKlinisk_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtKlinisk_13.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        _txtKlinisk_13.Size = New System.Drawing.Size(135, 20)
        _txtKlinisk_13.TabIndex = 86
        _txtKlinisk_12.AcceptsReturn = True
        ErrorProvider.SetAllowEmpty(_txtKlinisk_12, True)
        _txtKlinisk_12.BackColor = System.Drawing.SystemColors.Window
        _txtKlinisk_12.Cursor = System.Windows.Forms.Cursors.IBeam
        ErrorProvider.SetFieldType(_txtKlinisk_12, OPUS.UI.General.FieldType.uFreeText)
        _txtKlinisk_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtKlinisk_12.ForeColor = System.Drawing.SystemColors.WindowText
        txtKlinisk.SetIndex(_txtKlinisk_12, CType(12, Short))
        _txtKlinisk_12.Location = New System.Drawing.Point(121, 207)
        _txtKlinisk_12.MaxLength = 150
        ErrorProvider.SetMaxSize(_txtKlinisk_12, 0)
        ErrorProvider.SetMinSize(_txtKlinisk_12, 0)
        _txtKlinisk_12.Name = "_txtKlinisk_12"
        _txtKlinisk_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtKlinisk_12.Size = New System.Drawing.Size(135, 20)
        _txtKlinisk_12.TabIndex = 84
        _txtKlinisk_11.AcceptsReturn = True
        ErrorProvider.SetAllowEmpty(_txtKlinisk_11, True)
        _txtKlinisk_11.BackColor = System.Drawing.SystemColors.Window
        _txtKlinisk_11.Cursor = System.Windows.Forms.Cursors.IBeam
        ErrorProvider.SetFieldType(_txtKlinisk_11, OPUS.UI.General.FieldType.uFreeText)
        _txtKlinisk_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtKlinisk_11.ForeColor = System.Drawing.SystemColors.WindowText
        txtKlinisk.SetIndex(_txtKlinisk_11, CType(11, Short))
        _txtKlinisk_11.Location = New System.Drawing.Point(121, 188)
        _txtKlinisk_11.MaxLength = 150
        ErrorProvider.SetMaxSize(_txtKlinisk_11, 0)
        ErrorProvider.SetMinSize(_txtKlinisk_11, 0)
        _txtKlinisk_11.Name = "_txtKlinisk_11"
        _txtKlinisk_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtKlinisk_11.Size = New System.Drawing.Size(135, 20)
        _txtKlinisk_11.TabIndex = 82
        _txtKlinisk_10.AcceptsReturn = True
        ErrorProvider.SetAllowEmpty(_txtKlinisk_10, True)
        _txtKlinisk_10.BackColor = System.Drawing.SystemColors.Window
        _txtKlinisk_10.Cursor = System.Windows.Forms.Cursors.IBeam
        ErrorProvider.SetFieldType(_txtKlinisk_10, OPUS.UI.General.FieldType.uFreeText)
        _txtKlinisk_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtKlinisk_10.ForeColor = System.Drawing.SystemColors.WindowText
        txtKlinisk.SetIndex(_txtKlinisk_10, CType(10, Short))
        _txtKlinisk_10.Location = New System.Drawing.Point(121, 169)
        _txtKlinisk_10.MaxLength = 150
        ErrorProvider.SetMaxSize(_txtKlinisk_10, 0)
        ErrorProvider.SetMinSize(_txtKlinisk_10, 0)
        _txtKlinisk_10.Name = "_txtKlinisk_10"
        _txtKlinisk_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtKlinisk_10.Size = New System.Drawing.Size(135, 20)
        _txtKlinisk_10.TabIndex = 79
        _txtKlinisk_9.AcceptsReturn = True
        ErrorProvider.SetAllowEmpty(_txtKlinisk_9, True)
        _txtKlinisk_9.BackColor = System.Drawing.SystemColors.Window
        _txtKlinisk_9.Cursor = System.Windows.Forms.Cursors.IBeam
        ErrorProvider.SetFieldType(_txtKlinisk_9, OPUS.UI.General.FieldType.uFreeText)
        _txtKlinisk_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtKlinisk_9.ForeColor = System.Drawing.SystemColors.WindowText
        txtKlinisk.SetIndex(_txtKlinisk_9, CType(9, Short))
        _txtKlinisk_9.Location = New System.Drawing.Point(121, 150)
        _txtKlinisk_9.MaxLength = 150
        ErrorProvider.SetMaxSize(_txtKlinisk_9, 0)
        ErrorProvider.SetMinSize(_txtKlinisk_9, 0)
        _txtKlinisk_9.Name = "_txtKlinisk_9"
        _txtKlinisk_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtKlinisk_9.Size = New System.Drawing.Size(135, 20)
        _txtKlinisk_9.TabIndex = 77
        _txtKlinisk_7.AcceptsReturn = True
        ErrorProvider.SetAllowEmpty(_txtKlinisk_7, True)
        _txtKlinisk_7.BackColor = System.Drawing.SystemColors.Window
        _txtKlinisk_7.Cursor = System.Windows.Forms.Cursors.IBeam
        ErrorProvider.SetFieldType(_txtKlinisk_7, OPUS.UI.General.FieldType.uFreeText)
        _txtKlinisk_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtKlinisk_7.ForeColor = System.Drawing.SystemColors.WindowText
        txtKlinisk.SetIndex(_txtKlinisk_7, CType(7, Short))
        _txtKlinisk_7.Location = New System.Drawing.Point(119, 16)
        _txtKlinisk_7.MaxLength = 150
        ErrorProvider.SetMaxSize(_txtKlinisk_7, 0)
        ErrorProvider.SetMinSize(_txtKlinisk_7, 0)
        _txtKlinisk_7.Name = "_txtKlinisk_7"
        _txtKlinisk_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtKlinisk_7.Size = New System.Drawing.Size(137, 20)
        _txtKlinisk_7.TabIndex = 74
        cmdKlinisk_Tekster.BackColor = System.Drawing.Color.Transparent
        cmdKlinisk_Tekster.Cursor = System.Windows.Forms.Cursors.Default
        cmdKlinisk_Tekster.DockingControl = Nothing
        cmdKlinisk_Tekster.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdKlinisk_Tekster.ForeColor = System.Drawing.SystemColors.ControlText
        cmdKlinisk_Tekster.Location = New System.Drawing.Point(120, 352)
        cmdKlinisk_Tekster.Name = "cmdKlinisk_Tekster"
        cmdKlinisk_Tekster.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdKlinisk_Tekster.Size = New System.Drawing.Size(137, 23)
        cmdKlinisk_Tekster.TabIndex = 89
        cmdKlinisk_Tekster.Text = "Hent &Tekster"
        cmdKlinisk_Tekster.UseVisualStyleBackColor = False
        Label22.BorderColor = System.Drawing.Color.Black
        Label22.BorderWidth = 1
        Label22.Cursor = System.Windows.Forms.Cursors.Default
        Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Label22.Location = New System.Drawing.Point(8, 248)
        Label22.Name = "Label22"
        Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label22.Size = New System.Drawing.Size(41, 19)
        Label22.TabIndex = 87
        Label22.Text = "Annet"
        Label21.BorderColor = System.Drawing.Color.Black
        Label21.BorderWidth = 1
        Label21.Cursor = System.Windows.Forms.Cursors.Default
        Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Label21.Location = New System.Drawing.Point(8, 230)
        Label21.Name = "Label21"
        Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label21.Size = New System.Drawing.Size(110, 15)
        Label21.TabIndex = 85
        Label21.Text = "Subjektivt beh. behov"
        Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label20.BorderColor = System.Drawing.Color.Black
        Label20.BorderWidth = 1
        Label20.Cursor = System.Windows.Forms.Cursors.Default
        Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Label20.Location = New System.Drawing.Point(8, 211)
        Label20.Name = "Label20"
        Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label20.Size = New System.Drawing.Size(110, 15)
        Label20.TabIndex = 83
        Label20.Text = "Andre beh. i familien"
        Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label19.BorderColor = System.Drawing.Color.Black
        Label19.BorderWidth = 1
        Label19.Cursor = System.Windows.Forms.Cursors.Default
        Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Label19.Location = New System.Drawing.Point(8, 192)
        Label19.Name = "Label19"
        Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label19.Size = New System.Drawing.Size(110, 15)
    End Sub

End Class
