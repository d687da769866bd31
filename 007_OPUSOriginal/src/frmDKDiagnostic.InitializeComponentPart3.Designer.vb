Partial Class frmDKDiagnostic
	Inherits OPUS.UI.General.frmBase

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart3()
		Me._txtProtes_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProtes.SetIndex(Me._txtProtes_3, CType(3, Short))
		Me._txtProtes_3.Location = New System.Drawing.Point(464, 34)
		Me._txtProtes_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProtes_3, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProtes_3, 0)
		Me._txtProtes_3.Name = "_txtProtes_3"
		Me._txtProtes_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProtes_3.Size = New System.Drawing.Size(97, 19)
		Me._txtProtes_3.TabIndex = 49
		Me._txtProtes_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProtes_2, True)
		Me._txtProtes_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtProtes_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProtes_2, OPUS.UI.General.FieldType.DBField)
		Me._txtProtes_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProtes_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProtes.SetIndex(Me._txtProtes_2, CType(2, Short))
		Me._txtProtes_2.Location = New System.Drawing.Point(368, 66)
		Me._txtProtes_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProtes_2, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProtes_2, 0)
		Me._txtProtes_2.Name = "_txtProtes_2"
		Me._txtProtes_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProtes_2.Size = New System.Drawing.Size(97, 19)
		Me._txtProtes_2.TabIndex = 50
		Me._txtProtes_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProtes_1, True)
		Me._txtProtes_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtProtes_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProtes_1, OPUS.UI.General.FieldType.DBField)
		Me._txtProtes_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProtes_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProtes.SetIndex(Me._txtProtes_1, CType(1, Short))
		Me._txtProtes_1.Location = New System.Drawing.Point(368, 50)
		Me._txtProtes_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProtes_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProtes_1, 0)
		Me._txtProtes_1.Name = "_txtProtes_1"
		Me._txtProtes_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProtes_1.Size = New System.Drawing.Size(97, 19)
		Me._txtProtes_1.TabIndex = 51
		Me._txtProtes_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProtes_0, True)
		Me._txtProtes_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtProtes_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProtes_0, OPUS.UI.General.FieldType.DBField)
		Me._txtProtes_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtProtes_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProtes.SetIndex(Me._txtProtes_0, CType(0, Short))
		Me._txtProtes_0.Location = New System.Drawing.Point(368, 34)
		Me._txtProtes_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProtes_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProtes_0, 0)
		Me._txtProtes_0.Name = "_txtProtes_0"
		Me._txtProtes_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtProtes_0.Size = New System.Drawing.Size(97, 19)
		Me._txtProtes_0.TabIndex = 52
		Me._chkProtes_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkProtes_0.DockingControl = Nothing
		Me._chkProtes_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkProtes_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkProtes.SetIndex(Me._chkProtes_0, CType(0, Short))
		Me._chkProtes_0.Location = New System.Drawing.Point(208, 16)
		Me._chkProtes_0.Name = "_chkProtes_0"
		Me._chkProtes_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkProtes_0.Size = New System.Drawing.Size(105, 17)
		Me._chkProtes_0.TabIndex = 54
		Me._chkProtes_0.Text = "a. ingen proteser"
		Me._chkProtes_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkProtes_1.DockingControl = Nothing
		Me._chkProtes_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkProtes_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkProtes.SetIndex(Me._chkProtes_1, CType(1, Short))
		Me._chkProtes_1.Location = New System.Drawing.Point(320, 16)
		Me._chkProtes_1.Name = "_chkProtes_1"
		Me._chkProtes_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkProtes_1.Size = New System.Drawing.Size(33, 17)
		Me._chkProtes_1.TabIndex = 53
		Me._chkProtes_1.Text = "b."
		Me.txtUS.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtUS, True)
		Me.txtUS.BackColor = System.Drawing.SystemColors.Window
		Me.txtUS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtUS, OPUS.UI.General.FieldType.DBField)
		Me.txtUS.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUS.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUS.Location = New System.Drawing.Point(208, 88)
		Me.txtUS.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtUS, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUS, 0)
		Me.txtUS.Name = "txtUS"
		Me.txtUS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUS.Size = New System.Drawing.Size(353, 19)
		Me.txtUS.TabIndex = 46
		Me.chkToothClean.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkToothClean.DockingControl = Nothing
		Me.chkToothClean.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkToothClean.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkToothClean.Location = New System.Drawing.Point(208, 112)
		Me.chkToothClean.Name = "chkToothClean"
		Me.chkToothClean.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkToothClean.Size = New System.Drawing.Size(65, 17)
		Me.chkToothClean.TabIndex = 45
		Me.chkToothClean.Text = "a. udført"
		Me.chkInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInfo.DockingControl = Nothing
		Me.chkInfo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkInfo.Location = New System.Drawing.Point(272, 136)
		Me.chkInfo.Name = "chkInfo"
		Me.chkInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInfo.Size = New System.Drawing.Size(65, 17)
		Me.chkInfo.TabIndex = 44
		Me.chkInfo.Text = "a. udført"
		Me.chkInstruct.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInstruct.DockingControl = Nothing
		Me.chkInstruct.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkInstruct.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkInstruct.Location = New System.Drawing.Point(208, 160)
		Me.chkInstruct.Name = "chkInstruct"
		Me.chkInstruct.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInstruct.Size = New System.Drawing.Size(65, 17)
		Me.chkInstruct.TabIndex = 43
		Me.chkInstruct.Text = "a. udført"
		Me.chkTreatPlan.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTreatPlan.DockingControl = Nothing
		Me.chkTreatPlan.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTreatPlan.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTreatPlan.Location = New System.Drawing.Point(208, 184)
		Me.chkTreatPlan.Name = "chkTreatPlan"
		Me.chkTreatPlan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTreatPlan.Size = New System.Drawing.Size(65, 17)
		Me.chkTreatPlan.TabIndex = 42
		Me.chkTreatPlan.Text = "a. udført"
		Me.txtNotes.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtNotes, True)
		Me.txtNotes.BackColor = System.Drawing.SystemColors.Window
		Me.txtNotes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtNotes, OPUS.UI.General.FieldType.DBField)
		Me.txtNotes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNotes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNotes.Location = New System.Drawing.Point(208, 208)
		Me.txtNotes.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtNotes, 0)
        Me.ErrorProvider.SetMinSize(Me.txtNotes, 0)
		Me.txtNotes.Multiline = True
		Me.txtNotes.Name = "txtNotes"
		Me.txtNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtNotes.Size = New System.Drawing.Size(353, 57)
		Me.txtNotes.TabIndex = 41
		Me.txtNotes.WordWrap = False
		Me.txtIndic.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtIndic, True)
		Me.txtIndic.BackColor = System.Drawing.SystemColors.Window
		Me.txtIndic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtIndic, OPUS.UI.General.FieldType.DBField)
		Me.txtIndic.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtIndic.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndic.Location = New System.Drawing.Point(208, 272)
		Me.txtIndic.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtIndic, 0)
        Me.ErrorProvider.SetMinSize(Me.txtIndic, 0)
		Me.txtIndic.Name = "txtIndic"
		Me.txtIndic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIndic.Size = New System.Drawing.Size(353, 19)
		Me.txtIndic.TabIndex = 40
		Me.lblProtesUK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblProtesUK.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProtesUK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProtesUK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProtesUK.Location = New System.Drawing.Point(464, 17)
		Me.lblProtesUK.Name = "lblProtesUK"
		Me.lblProtesUK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProtesUK.Size = New System.Drawing.Size(97, 17)
		Me.lblProtesUK.TabIndex = 62
		Me.lblProtesUK.Text = "uk"
		Me.lblProtesUK.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblProtesFunc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblProtesFunc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProtesFunc.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProtesFunc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProtesFunc.Location = New System.Drawing.Point(320, 66)
		Me.lblProtesFunc.Name = "lblProtesFunc"
		Me.lblProtesFunc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProtesFunc.Size = New System.Drawing.Size(50, 19)
		Me.lblProtesFunc.TabIndex = 64
		Me.lblProtesFunc.Text = "funktion"
		Me.lblProtesAlder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblProtesAlder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProtesAlder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProtesAlder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProtesAlder.Location = New System.Drawing.Point(320, 50)
		Me.lblProtesAlder.Name = "lblProtesAlder"
		Me.lblProtesAlder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProtesAlder.Size = New System.Drawing.Size(50, 17)
		Me.lblProtesAlder.TabIndex = 65
		Me.lblProtesAlder.Text = "alder"
		Me.lblProtesTyp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblProtesTyp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProtesTyp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProtesTyp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProtesTyp.Location = New System.Drawing.Point(320, 34)
		Me.lblProtesTyp.Name = "lblProtesTyp"
		Me.lblProtesTyp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProtesTyp.Size = New System.Drawing.Size(50, 17)
		Me.lblProtesTyp.TabIndex = 66
		Me.lblProtesTyp.Text = "type"
		Me.lblProtes.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProtes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProtes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProtes.Location = New System.Drawing.Point(8, 16)
		Me.lblProtes.Name = "lblProtes"
		Me.lblProtes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProtes.Size = New System.Drawing.Size(97, 17)
		Me.lblProtes.TabIndex = 67
		Me.lblProtes.Text = "Evt. proteser:"
		Me.lblProtesOK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblProtesOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProtesOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProtesOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProtesOK.Location = New System.Drawing.Point(368, 17)
		Me.lblProtesOK.Name = "lblProtesOK"
		Me.lblProtesOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProtesOK.Size = New System.Drawing.Size(100, 17)
		Me.lblProtesOK.TabIndex = 63
		Me.lblProtesOK.Text = "ok"
		Me.lblProtesOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblUS.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUS.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUS.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUS.Location = New System.Drawing.Point(8, 88)
		Me.lblUS.Name = "lblUS"
		Me.lblUS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUS.Size = New System.Drawing.Size(205, 17)
		Me.lblUS.TabIndex = 61
		Me.lblUS.Text = "Nødvendige supplerende undersøgelser:"
		Me.lblToothClean.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblToothClean.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblToothClean.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblToothClean.Location = New System.Drawing.Point(8, 112)
		Me.lblToothClean.Name = "lblToothClean"
		Me.lblToothClean.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblToothClean.Size = New System.Drawing.Size(89, 17)
		Me.lblToothClean.TabIndex = 60
		Me.lblToothClean.Text = "Tandrensning:"
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo.Location = New System.Drawing.Point(8, 136)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(270, 17)
		Me.lblInfo.TabIndex = 59
		Me.lblInfo.Text = "Information om: tandpleje, forebyggelse og behandling"
		Me.lblInstruct.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInstruct.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInstruct.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInstruct.Location = New System.Drawing.Point(8, 160)
		Me.lblInstruct.Name = "lblInstruct"
		Me.lblInstruct.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInstruct.Size = New System.Drawing.Size(184, 17)
		Me.lblInstruct.TabIndex = 58
		Me.lblInstruct.Text = "Instruktion i hjemmetandpleje:"
		Me.lblTreatPlan.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTreatPlan.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTreatPlan.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTreatPlan.Location = New System.Drawing.Point(8, 184)
		Me.lblTreatPlan.Name = "lblTreatPlan"
		Me.lblTreatPlan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTreatPlan.Size = New System.Drawing.Size(105, 17)
		Me.lblTreatPlan.TabIndex = 57
		Me.lblTreatPlan.Text = "Behandlingsplan:"
		Me.lblNotes.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNotes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNotes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNotes.Location = New System.Drawing.Point(8, 208)
		Me.lblNotes.Name = "lblNotes"
		Me.lblNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNotes.Size = New System.Drawing.Size(153, 17)
		Me.lblNotes.TabIndex = 56
		Me.lblNotes.Text = "Supplerende bemærkninger:"
		Me.lblIndic.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIndic.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblIndic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIndic.Location = New System.Drawing.Point(8, 272)
		Me.lblIndic.Name = "lblIndic"
		Me.lblIndic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIndic.Size = New System.Drawing.Size(201, 17)
		Me.lblIndic.TabIndex = 55
		Me.lblIndic.Text = "Indikationer for ydelsens anvendelse:"
		Me._SSTab1_TabPage3.Controls.Add(Me.fraToothStatus)
		Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
		Me._SSTab1_TabPage3.Size = New System.Drawing.Size(609, 407)
		Me._SSTab1_TabPage3.TabIndex = 3
		Me._SSTab1_TabPage3.Text = "Tandstatus"
		Me._SSTab1_TabPage3.UseVisualStyleBackColor = True
		Me.fraToothStatus.BackColor = System.Drawing.Color.Transparent
		Me.fraToothStatus.Controls.Add(Me._txtTooth_31)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_30)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_29)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_28)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_27)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_26)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_25)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_24)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_23)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_22)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_21)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_20)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_19)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_18)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_17)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_16)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_15)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_14)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_13)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_12)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_11)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_10)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_9)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_8)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_7)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_6)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_5)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_4)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_3)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_2)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_1)
		Me.fraToothStatus.Controls.Add(Me._txtTooth_0)
		Me.fraToothStatus.Controls.Add(Me.picTeethControl)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_31)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_30)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_29)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_28)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_27)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_26)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_25)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_24)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_23)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_22)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_21)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_20)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_19)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_18)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_17)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_16)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_15)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_14)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_13)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_12)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_11)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_10)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_9)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_8)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_7)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_6)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_5)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_4)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_3)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_2)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_1)
		Me.fraToothStatus.Controls.Add(Me._lblTooth_0)
		Me.fraToothStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraToothStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraToothStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraToothStatus.Location = New System.Drawing.Point(10, 10)
		Me.fraToothStatus.Name = "fraToothStatus"
		Me.fraToothStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraToothStatus.Size = New System.Drawing.Size(591, 398)
		Me.fraToothStatus.TabIndex = 99
		Me._txtTooth_31.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_31, True)
		Me._txtTooth_31.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_31, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_31.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_31.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_31, CType(31, Short))
		Me._txtTooth_31.Location = New System.Drawing.Point(292, 376)
		Me._txtTooth_31.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_31, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_31, 0)
		Me._txtTooth_31.Name = "_txtTooth_31"
		Me._txtTooth_31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_31.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_31.TabIndex = 189
		Me._txtTooth_30.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_30, True)
		Me._txtTooth_30.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_30, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_30.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_30.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_30, CType(30, Short))
		Me._txtTooth_30.Location = New System.Drawing.Point(292, 360)
		Me._txtTooth_30.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_30, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_30, 0)
		Me._txtTooth_30.Name = "_txtTooth_30"
		Me._txtTooth_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_30.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_30.TabIndex = 188
		Me._txtTooth_29.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_29, True)
		Me._txtTooth_29.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_29, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_29.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_29.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_29, CType(29, Short))
		Me._txtTooth_29.Location = New System.Drawing.Point(292, 344)
		Me._txtTooth_29.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_29, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_29, 0)
		Me._txtTooth_29.Name = "_txtTooth_29"
		Me._txtTooth_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_29.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_29.TabIndex = 187
		Me._txtTooth_28.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_28, True)
		Me._txtTooth_28.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_28, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_28.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_28.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_28, CType(28, Short))
		Me._txtTooth_28.Location = New System.Drawing.Point(292, 328)
		Me._txtTooth_28.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_28, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_28, 0)
		Me._txtTooth_28.Name = "_txtTooth_28"
		Me._txtTooth_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_28.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_28.TabIndex = 186
		Me._txtTooth_27.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_27, True)
		Me._txtTooth_27.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_27, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_27.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_27.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_27, CType(27, Short))
		Me._txtTooth_27.Location = New System.Drawing.Point(292, 312)
		Me._txtTooth_27.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_27, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_27, 0)
		Me._txtTooth_27.Name = "_txtTooth_27"
		Me._txtTooth_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_27.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_27.TabIndex = 185
		Me._txtTooth_26.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_26, True)
		Me._txtTooth_26.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_26, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_26.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_26.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_26, CType(26, Short))
		Me._txtTooth_26.Location = New System.Drawing.Point(292, 296)
		Me._txtTooth_26.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_26, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_26, 0)
		Me._txtTooth_26.Name = "_txtTooth_26"
		Me._txtTooth_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_26.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_26.TabIndex = 184
		Me._txtTooth_25.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_25, True)
		Me._txtTooth_25.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_25, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_25.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_25.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_25, CType(25, Short))
		Me._txtTooth_25.Location = New System.Drawing.Point(292, 280)
		Me._txtTooth_25.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_25, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_25, 0)
		Me._txtTooth_25.Name = "_txtTooth_25"
		Me._txtTooth_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_25.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_25.TabIndex = 183
		Me._txtTooth_24.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_24, True)
		Me._txtTooth_24.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_24, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_24.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_24.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_24, CType(24, Short))
		Me._txtTooth_24.Location = New System.Drawing.Point(292, 264)
		Me._txtTooth_24.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_24, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_24, 0)
		Me._txtTooth_24.Name = "_txtTooth_24"
		Me._txtTooth_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_24.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_24.TabIndex = 182
		Me._txtTooth_23.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_23, True)
		Me._txtTooth_23.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_23, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_23, CType(23, Short))
		Me._txtTooth_23.Location = New System.Drawing.Point(16, 376)
		Me._txtTooth_23.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_23, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_23, 0)
		Me._txtTooth_23.Name = "_txtTooth_23"
		Me._txtTooth_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_23.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_23.TabIndex = 181
		Me._txtTooth_22.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_22, True)
		Me._txtTooth_22.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_22, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_22, CType(22, Short))
		Me._txtTooth_22.Location = New System.Drawing.Point(16, 360)
		Me._txtTooth_22.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_22, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_22, 0)
		Me._txtTooth_22.Name = "_txtTooth_22"
		Me._txtTooth_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_22.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_22.TabIndex = 180
		Me._txtTooth_21.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_21, True)
		Me._txtTooth_21.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_21, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_21, CType(21, Short))
		Me._txtTooth_21.Location = New System.Drawing.Point(16, 344)
		Me._txtTooth_21.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_21, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_21, 0)
		Me._txtTooth_21.Name = "_txtTooth_21"
		Me._txtTooth_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_21.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_21.TabIndex = 179
		Me._txtTooth_20.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_20, True)
		Me._txtTooth_20.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_20, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_20, CType(20, Short))
		Me._txtTooth_20.Location = New System.Drawing.Point(16, 328)
		Me._txtTooth_20.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me._txtTooth_20, 0)
        Me.ErrorProvider.SetMinSize(Me._txtTooth_20, 0)
		Me._txtTooth_20.Name = "_txtTooth_20"
		Me._txtTooth_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTooth_20.Size = New System.Drawing.Size(274, 19)
		Me._txtTooth_20.TabIndex = 178
		Me._txtTooth_19.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtTooth_19, True)
		Me._txtTooth_19.BackColor = System.Drawing.SystemColors.Window
		Me._txtTooth_19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtTooth_19, OPUS.UI.General.FieldType.DBField)
		Me._txtTooth_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTooth_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTooth.SetIndex(Me._txtTooth_19, CType(19, Short))
		Me._txtTooth_19.Location = New System.Drawing.Point(16, 312)
		Me._txtTooth_19.MaxLength = 50
	End Sub
End Class
