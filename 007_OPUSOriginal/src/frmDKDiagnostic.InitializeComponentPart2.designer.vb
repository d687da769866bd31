Partial Class frmDKDiagnostic
    Inherits OPUS.UI.General.frmBase

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Me._chkAttitude_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAttitude_1.Size = New System.Drawing.Size(99, 17)
        Me._chkAttitude_1.TabIndex = 7
        Me._chkAttitude_1.Text = "b. uintresseret"
        Me._chkAttitude_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAttitude_2.DockingControl = Nothing
        Me._chkAttitude_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkAttitude_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAttitude.SetIndex(Me._chkAttitude_2, CType(2, Short))
        Me._chkAttitude_2.Location = New System.Drawing.Point(296, 304)
        Me._chkAttitude_2.Name = "_chkAttitude_2"
        Me._chkAttitude_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAttitude_2.Size = New System.Drawing.Size(73, 17)
        Me._chkAttitude_2.TabIndex = 6
        Me._chkAttitude_2.Text = "c. negativ"
        Me._chkCommunic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkCommunic_0.DockingControl = Nothing
        Me._chkCommunic_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkCommunic_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCommunic.SetIndex(Me._chkCommunic_0, CType(0, Short))
        Me._chkCommunic_0.Location = New System.Drawing.Point(120, 344)
        Me._chkCommunic_0.Name = "_chkCommunic_0"
        Me._chkCommunic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkCommunic_0.Size = New System.Drawing.Size(57, 17)
        Me._chkCommunic_0.TabIndex = 5
        Me._chkCommunic_0.Text = "a. god"
        Me._chkCommunic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkCommunic_1.DockingControl = Nothing
        Me._chkCommunic_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkCommunic_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCommunic.SetIndex(Me._chkCommunic_1, CType(1, Short))
        Me._chkCommunic_1.Location = New System.Drawing.Point(197, 344)
        Me._chkCommunic_1.Name = "_chkCommunic_1"
        Me._chkCommunic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkCommunic_1.Size = New System.Drawing.Size(91, 17)
        Me._chkCommunic_1.TabIndex = 4
        Me._chkCommunic_1.Text = "b. mindre god"
        Me._chkCommunic_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkCommunic_2.DockingControl = Nothing
        Me._chkCommunic_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkCommunic_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCommunic.SetIndex(Me._chkCommunic_2, CType(2, Short))
        Me._chkCommunic_2.Location = New System.Drawing.Point(296, 344)
        Me._chkCommunic_2.Name = "_chkCommunic_2"
        Me._chkCommunic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkCommunic_2.Size = New System.Drawing.Size(57, 17)
        Me._chkCommunic_2.TabIndex = 3
        Me._chkCommunic_2.Text = "c.ringe"
        Me._chkAttitude_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAttitude_3.DockingControl = Nothing
        Me._chkAttitude_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkAttitude_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAttitude.SetIndex(Me._chkAttitude_3, CType(3, Short))
        Me._chkAttitude_3.Location = New System.Drawing.Point(376, 304)
        Me._chkAttitude_3.Name = "_chkAttitude_3"
        Me._chkAttitude_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAttitude_3.Size = New System.Drawing.Size(160, 17)
        Me._chkAttitude_3.TabIndex = 2
        Me._chkAttitude_3.Text = "d. angst for tandbehandling"
        Me.lblMed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMed.Location = New System.Drawing.Point(8, 16)
        Me.lblMed.Name = "lblMed"
        Me.lblMed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMed.Size = New System.Drawing.Size(97, 17)
        Me.lblMed.TabIndex = 38
        Me.lblMed.Text = "Medicinsk:"
        Me.lblMedUse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedUse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedUse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedUse.Location = New System.Drawing.Point(8, 104)
        Me.lblMedUse.Name = "lblMedUse"
        Me.lblMedUse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedUse.Size = New System.Drawing.Size(97, 17)
        Me.lblMedUse.TabIndex = 37
        Me.lblMedUse.Text = "Medicinforbrug:"
        Me.lblSoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoc.Location = New System.Drawing.Point(8, 128)
        Me.lblSoc.Name = "lblSoc"
        Me.lblSoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSoc.Size = New System.Drawing.Size(97, 17)
        Me.lblSoc.TabIndex = 36
        Me.lblSoc.Text = "Socialt:"
        Me.lblOdont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOdont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOdont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOdont.Location = New System.Drawing.Point(8, 184)
        Me.lblOdont.Name = "lblOdont"
        Me.lblOdont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOdont.Size = New System.Drawing.Size(97, 17)
        Me.lblOdont.TabIndex = 35
        Me.lblOdont.Text = "Odontologisk:"
        Me.lblTreat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTreat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTreat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTreat.Location = New System.Drawing.Point(8, 240)
        Me.lblTreat.Name = "lblTreat"
        Me.lblTreat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTreat.Size = New System.Drawing.Size(112, 33)
        Me.lblTreat.TabIndex = 34
        Me.lblTreat.Text = "Hidtidig behandlingsfrekvens:"
        Me.lblGenCond.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGenCond.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGenCond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenCond.Location = New System.Drawing.Point(8, 280)
        Me.lblGenCond.Name = "lblGenCond"
        Me.lblGenCond.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGenCond.Size = New System.Drawing.Size(97, 17)
        Me.lblGenCond.TabIndex = 33
        Me.lblGenCond.Text = "Almentillstand:"
        Me.lblAttitude.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAttitude.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttitude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAttitude.Location = New System.Drawing.Point(8, 304)
        Me.lblAttitude.Name = "lblAttitude"
        Me.lblAttitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAttitude.Size = New System.Drawing.Size(97, 17)
        Me.lblAttitude.TabIndex = 32
        Me.lblAttitude.Text = "Attitude:"
        Me.lblCommunic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCommunic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommunic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCommunic.Location = New System.Drawing.Point(8, 328)
        Me.lblCommunic.Name = "lblCommunic"
        Me.lblCommunic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCommunic.Size = New System.Drawing.Size(217, 17)
        Me.lblCommunic.TabIndex = 31
        Me.lblCommunic.Text = "Kooperation og kommunikationsevne / vilje:"
        Me._SSTab1_TabPage1.Controls.Add(Me.fraObjOdont1)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(609, 407)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Odontologisk 1"
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        Me.fraObjOdont1.BackColor = System.Drawing.Color.Transparent
        Me.fraObjOdont1.Controls.Add(Me._chkMuscle_1)
        Me.fraObjOdont1.Controls.Add(Me._chkMuscle_0)
        Me.fraObjOdont1.Controls.Add(Me._chkBidForhold_1)
        Me.fraObjOdont1.Controls.Add(Me._chkBidForhold_0)
        Me.fraObjOdont1.Controls.Add(Me._chkParod_3)
        Me.fraObjOdont1.Controls.Add(Me._chkParod_2)
        Me.fraObjOdont1.Controls.Add(Me._chkParod_1)
        Me.fraObjOdont1.Controls.Add(Me._chkParod_0)
        Me.fraObjOdont1.Controls.Add(Me._chkKaries_2)
        Me.fraObjOdont1.Controls.Add(Me._chkKaries_1)
        Me.fraObjOdont1.Controls.Add(Me._chkKaries_0)
        Me.fraObjOdont1.Controls.Add(Me._chkTreatLevel_2)
        Me.fraObjOdont1.Controls.Add(Me._chkTreatLevel_1)
        Me.fraObjOdont1.Controls.Add(Me._chkHygiene_2)
        Me.fraObjOdont1.Controls.Add(Me._chkHygiene_1)
        Me.fraObjOdont1.Controls.Add(Me._chkArea_2)
        Me.fraObjOdont1.Controls.Add(Me._chkArea_0)
        Me.fraObjOdont1.Controls.Add(Me._chkArea_1)
        Me.fraObjOdont1.Controls.Add(Me._chkHygiene_0)
        Me.fraObjOdont1.Controls.Add(Me._chkTreatLevel_0)
        Me.fraObjOdont1.Controls.Add(Me._chkPatolog_1)
        Me.fraObjOdont1.Controls.Add(Me._chkPatolog_0)
        Me.fraObjOdont1.Controls.Add(Me.lblMuscle)
        Me.fraObjOdont1.Controls.Add(Me.lblBidForhold)
        Me.fraObjOdont1.Controls.Add(Me.lblParod)
        Me.fraObjOdont1.Controls.Add(Me.lblKaries)
        Me.fraObjOdont1.Controls.Add(Me.lblArea)
        Me.fraObjOdont1.Controls.Add(Me.lblHygiene)
        Me.fraObjOdont1.Controls.Add(Me.lblTreatLevel)
        Me.fraObjOdont1.Controls.Add(Me.lblPatolog)
        Me.fraObjOdont1.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraObjOdont1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraObjOdont1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraObjOdont1.Location = New System.Drawing.Point(10, 10)
        Me.fraObjOdont1.Name = "fraObjOdont1"
        Me.fraObjOdont1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraObjOdont1.Size = New System.Drawing.Size(574, 373)
        Me.fraObjOdont1.TabIndex = 68
        Me._chkMuscle_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkMuscle_1.DockingControl = Nothing
        Me._chkMuscle_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkMuscle_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMuscle.SetIndex(Me._chkMuscle_1, CType(1, Short))
        Me._chkMuscle_1.Location = New System.Drawing.Point(192, 216)
        Me._chkMuscle_1.Name = "_chkMuscle_1"
        Me._chkMuscle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkMuscle_1.Size = New System.Drawing.Size(49, 17)
        Me._chkMuscle_1.TabIndex = 90
        Me._chkMuscle_1.Text = "b. ja"
        Me._chkMuscle_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkMuscle_0.DockingControl = Nothing
        Me._chkMuscle_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkMuscle_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMuscle.SetIndex(Me._chkMuscle_0, CType(0, Short))
        Me._chkMuscle_0.Location = New System.Drawing.Point(120, 216)
        Me._chkMuscle_0.Name = "_chkMuscle_0"
        Me._chkMuscle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkMuscle_0.Size = New System.Drawing.Size(56, 17)
        Me._chkMuscle_0.TabIndex = 89
        Me._chkMuscle_0.Text = "a. nej"
        Me._chkBidForhold_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBidForhold_1.DockingControl = Nothing
        Me._chkBidForhold_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBidForhold_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBidForhold.SetIndex(Me._chkBidForhold_1, CType(1, Short))
        Me._chkBidForhold_1.Location = New System.Drawing.Point(192, 176)
        Me._chkBidForhold_1.Name = "_chkBidForhold_1"
        Me._chkBidForhold_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBidForhold_1.Size = New System.Drawing.Size(49, 17)
        Me._chkBidForhold_1.TabIndex = 88
        Me._chkBidForhold_1.Text = "b. ja"
        Me._chkBidForhold_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBidForhold_0.DockingControl = Nothing
        Me._chkBidForhold_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkBidForhold_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBidForhold.SetIndex(Me._chkBidForhold_0, CType(0, Short))
        Me._chkBidForhold_0.Location = New System.Drawing.Point(120, 176)
        Me._chkBidForhold_0.Name = "_chkBidForhold_0"
        Me._chkBidForhold_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBidForhold_0.Size = New System.Drawing.Size(56, 17)
        Me._chkBidForhold_0.TabIndex = 87
        Me._chkBidForhold_0.Text = "a. nej"
        Me._chkParod_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParod_3.DockingControl = Nothing
        Me._chkParod_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkParod_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParod.SetIndex(Me._chkParod_3, CType(3, Short))
        Me._chkParod_3.Location = New System.Drawing.Point(384, 128)
        Me._chkParod_3.Name = "_chkParod_3"
        Me._chkParod_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParod_3.Size = New System.Drawing.Size(120, 17)
        Me._chkParod_3.TabIndex = 86
        Me._chkParod_3.Text = "d. svær parodontit"
        Me._chkParod_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParod_2.DockingControl = Nothing
        Me._chkParod_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkParod_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParod.SetIndex(Me._chkParod_2, CType(2, Short))
        Me._chkParod_2.Location = New System.Drawing.Point(272, 128)
        Me._chkParod_2.Name = "_chkParod_2"
        Me._chkParod_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParod_2.Size = New System.Drawing.Size(112, 17)
        Me._chkParod_2.TabIndex = 85
        Me._chkParod_2.Text = "c. let parodontitis"
        Me._chkParod_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParod_1.DockingControl = Nothing
        Me._chkParod_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkParod_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParod.SetIndex(Me._chkParod_1, CType(1, Short))
        Me._chkParod_1.Location = New System.Drawing.Point(192, 128)
        Me._chkParod_1.Name = "_chkParod_1"
        Me._chkParod_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParod_1.Size = New System.Drawing.Size(80, 17)
        Me._chkParod_1.TabIndex = 84
        Me._chkParod_1.Text = "b. gingivits"
        Me._chkParod_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParod_0.DockingControl = Nothing
        Me._chkParod_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkParod_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParod.SetIndex(Me._chkParod_0, CType(0, Short))
        Me._chkParod_0.Location = New System.Drawing.Point(120, 128)
        Me._chkParod_0.Name = "_chkParod_0"
        Me._chkParod_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParod_0.Size = New System.Drawing.Size(65, 17)
        Me._chkParod_0.TabIndex = 83
        Me._chkParod_0.Text = "a. sunde"
        Me._chkKaries_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKaries_2.DockingControl = Nothing
        Me._chkKaries_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKaries_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKaries.SetIndex(Me._chkKaries_2, CType(2, Short))
        Me._chkKaries_2.Location = New System.Drawing.Point(272, 104)
        Me._chkKaries_2.Name = "_chkKaries_2"
        Me._chkKaries_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKaries_2.Size = New System.Drawing.Size(80, 17)
        Me._chkKaries_2.TabIndex = 82
        Me._chkKaries_2.Text = "c. høj"
        Me._chkKaries_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKaries_1.DockingControl = Nothing
        Me._chkKaries_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKaries_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKaries.SetIndex(Me._chkKaries_1, CType(1, Short))
        Me._chkKaries_1.Location = New System.Drawing.Point(192, 104)
        Me._chkKaries_1.Name = "_chkKaries_1"
        Me._chkKaries_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKaries_1.Size = New System.Drawing.Size(72, 17)
        Me._chkKaries_1.TabIndex = 81
        Me._chkKaries_1.Text = "b. middel"
        Me._chkKaries_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkKaries_0.DockingControl = Nothing
        Me._chkKaries_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkKaries_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKaries.SetIndex(Me._chkKaries_0, CType(0, Short))
        Me._chkKaries_0.Location = New System.Drawing.Point(120, 104)
        Me._chkKaries_0.Name = "_chkKaries_0"
        Me._chkKaries_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkKaries_0.Size = New System.Drawing.Size(49, 17)
        Me._chkKaries_0.TabIndex = 80
        Me._chkKaries_0.Text = "a. lav"
        Me._chkTreatLevel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTreatLevel_2.DockingControl = Nothing
        Me._chkTreatLevel_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTreatLevel_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTreatLevel.SetIndex(Me._chkTreatLevel_2, CType(2, Short))
        Me._chkTreatLevel_2.Location = New System.Drawing.Point(272, 72)
        Me._chkTreatLevel_2.Name = "_chkTreatLevel_2"
        Me._chkTreatLevel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTreatLevel_2.Size = New System.Drawing.Size(89, 17)
        Me._chkTreatLevel_2.TabIndex = 79
        Me._chkTreatLevel_2.Text = "c. beskedent"
        Me._chkTreatLevel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTreatLevel_1.DockingControl = Nothing
        Me._chkTreatLevel_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTreatLevel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTreatLevel.SetIndex(Me._chkTreatLevel_1, CType(1, Short))
        Me._chkTreatLevel_1.Location = New System.Drawing.Point(192, 72)
        Me._chkTreatLevel_1.Name = "_chkTreatLevel_1"
        Me._chkTreatLevel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTreatLevel_1.Size = New System.Drawing.Size(72, 17)
        Me._chkTreatLevel_1.TabIndex = 78
        Me._chkTreatLevel_1.Text = "b. middel"
        Me._chkHygiene_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHygiene_2.DockingControl = Nothing
        Me._chkHygiene_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkHygiene_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHygiene.SetIndex(Me._chkHygiene_2, CType(2, Short))
        Me._chkHygiene_2.Location = New System.Drawing.Point(272, 48)
        Me._chkHygiene_2.Name = "_chkHygiene_2"
        Me._chkHygiene_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHygiene_2.Size = New System.Drawing.Size(64, 17)
        Me._chkHygiene_2.TabIndex = 77
        Me._chkHygiene_2.Text = "c. ringe"
        Me._chkHygiene_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHygiene_1.DockingControl = Nothing
        Me._chkHygiene_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkHygiene_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHygiene.SetIndex(Me._chkHygiene_1, CType(1, Short))
        Me._chkHygiene_1.Location = New System.Drawing.Point(192, 48)
        Me._chkHygiene_1.Name = "_chkHygiene_1"
        Me._chkHygiene_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHygiene_1.Size = New System.Drawing.Size(73, 17)
        Me._chkHygiene_1.TabIndex = 76
        Me._chkHygiene_1.Text = "b. middel"
        Me._chkArea_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkArea_2.DockingControl = Nothing
        Me._chkArea_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkArea_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkArea.SetIndex(Me._chkArea_2, CType(2, Short))
        Me._chkArea_2.Location = New System.Drawing.Point(384, 16)
        Me._chkArea_2.Name = "_chkArea_2"
        Me._chkArea_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkArea_2.Size = New System.Drawing.Size(192, 17)
        Me._chkArea_2.TabIndex = 75
        Me._chkArea_2.Text = "c. pat. ell. muligt pat. forandringer"
        Me._chkArea_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkArea_0.DockingControl = Nothing
        Me._chkArea_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkArea_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkArea.SetIndex(Me._chkArea_0, CType(0, Short))
        Me._chkArea_0.Location = New System.Drawing.Point(120, 16)
        Me._chkArea_0.Name = "_chkArea_0"
        Me._chkArea_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkArea_0.Size = New System.Drawing.Size(120, 17)
        Me._chkArea_0.TabIndex = 74
        Me._chkArea_0.Text = "a. intet at bemærke"
        Me._chkArea_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkArea_1.DockingControl = Nothing
        Me._chkArea_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkArea_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkArea.SetIndex(Me._chkArea_1, CType(1, Short))
        Me._chkArea_1.Location = New System.Drawing.Point(240, 16)
        Me._chkArea_1.Name = "_chkArea_1"
        Me._chkArea_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkArea_1.Size = New System.Drawing.Size(140, 17)
        Me._chkArea_1.TabIndex = 73
        Me._chkArea_1.Text = "b. ikke pat. forandringer"
        Me._chkHygiene_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHygiene_0.DockingControl = Nothing
        Me._chkHygiene_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkHygiene_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHygiene.SetIndex(Me._chkHygiene_0, CType(0, Short))
        Me._chkHygiene_0.Location = New System.Drawing.Point(120, 48)
        Me._chkHygiene_0.Name = "_chkHygiene_0"
        Me._chkHygiene_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHygiene_0.Size = New System.Drawing.Size(57, 17)
        Me._chkHygiene_0.TabIndex = 72
        Me._chkHygiene_0.Text = "a.god"
        Me._chkTreatLevel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTreatLevel_0.DockingControl = Nothing
        Me._chkTreatLevel_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkTreatLevel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTreatLevel.SetIndex(Me._chkTreatLevel_0, CType(0, Short))
        Me._chkTreatLevel_0.Location = New System.Drawing.Point(120, 72)
        Me._chkTreatLevel_0.Name = "_chkTreatLevel_0"
        Me._chkTreatLevel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTreatLevel_0.Size = New System.Drawing.Size(57, 17)
        Me._chkTreatLevel_0.TabIndex = 71
        Me._chkTreatLevel_0.Text = "a. højt"
        Me._chkPatolog_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkPatolog_1.DockingControl = Nothing
        Me._chkPatolog_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkPatolog_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPatolog.SetIndex(Me._chkPatolog_1, CType(1, Short))
        Me._chkPatolog_1.Location = New System.Drawing.Point(192, 256)
        Me._chkPatolog_1.Name = "_chkPatolog_1"
        Me._chkPatolog_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkPatolog_1.Size = New System.Drawing.Size(49, 17)
        Me._chkPatolog_1.TabIndex = 70
        Me._chkPatolog_1.Text = "b. ja"
        Me._chkPatolog_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkPatolog_0.DockingControl = Nothing
        Me._chkPatolog_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkPatolog_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPatolog.SetIndex(Me._chkPatolog_0, CType(0, Short))
        Me._chkPatolog_0.Location = New System.Drawing.Point(120, 256)
        Me._chkPatolog_0.Name = "_chkPatolog_0"
        Me._chkPatolog_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkPatolog_0.Size = New System.Drawing.Size(56, 17)
        Me._chkPatolog_0.TabIndex = 69
        Me._chkPatolog_0.Text = "a. nej"
        Me.lblMuscle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMuscle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMuscle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMuscle.Location = New System.Drawing.Point(8, 200)
        Me.lblMuscle.Name = "lblMuscle"
        Me.lblMuscle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMuscle.Size = New System.Drawing.Size(424, 17)
        Me.lblMuscle.TabIndex = 98
        Me.lblMuscle.Text = "Muskelømhed, ømhed af kæbeled, hovedpine eller andre tegn på bidfunktionslidelser:"
        Me.lblBidForhold.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBidForhold.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBidForhold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBidForhold.Location = New System.Drawing.Point(8, 152)
        Me.lblBidForhold.Name = "lblBidForhold"
        Me.lblBidForhold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBidForhold.Size = New System.Drawing.Size(248, 17)
        Me.lblBidForhold.TabIndex = 97
        Me.lblBidForhold.Text = "Vanskelige bidforhold eller tandstillingsanomalier:"
        Me.lblParod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParod.Location = New System.Drawing.Point(8, 128)
        Me.lblParod.Name = "lblParod"
        Me.lblParod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParod.Size = New System.Drawing.Size(104, 17)
        Me.lblParod.TabIndex = 96
        Me.lblParod.Text = "Parodontale forhold:"
        Me.lblKaries.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKaries.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKaries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKaries.Location = New System.Drawing.Point(8, 104)
        Me.lblKaries.Name = "lblKaries"
        Me.lblKaries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKaries.Size = New System.Drawing.Size(97, 17)
        Me.lblKaries.TabIndex = 95
        Me.lblKaries.Text = "Karies-aktivitet:"
        Me.lblArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArea.Location = New System.Drawing.Point(8, 16)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArea.Size = New System.Drawing.Size(97, 25)
        Me.lblArea.TabIndex = 94
        Me.lblArea.Text = "Tilgrænsende områder:"
        Me.lblHygiene.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHygiene.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHygiene.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHygiene.Location = New System.Drawing.Point(8, 48)
        Me.lblHygiene.Name = "lblHygiene"
        Me.lblHygiene.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHygiene.Size = New System.Drawing.Size(97, 17)
        Me.lblHygiene.TabIndex = 93
        Me.lblHygiene.Text = "Mundhygiejne:"
        Me.lblTreatLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTreatLevel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTreatLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTreatLevel.Location = New System.Drawing.Point(8, 72)
        Me.lblTreatLevel.Name = "lblTreatLevel"
        Me.lblTreatLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTreatLevel.Size = New System.Drawing.Size(105, 33)
        Me.lblTreatLevel.TabIndex = 92
        Me.lblTreatLevel.Text = "Hidtidige behandlingsniveau:"
        Me.lblPatolog.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPatolog.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatolog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPatolog.Location = New System.Drawing.Point(8, 240)
        Me.lblPatolog.Name = "lblPatolog"
        Me.lblPatolog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPatolog.Size = New System.Drawing.Size(416, 17)
        Me.lblPatolog.TabIndex = 91
        Me.lblPatolog.Text = "Patologiske forhol i mundhulen iøvrigt (slimhinde, tunge, svælg, lymfeknuder m.m.)" & _
            ":"
        Me._SSTab1_TabPage2.Controls.Add(Me.fraObjOdont2)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(609, 407)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Odontologisk 2"
        Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
        Me.fraObjOdont2.BackColor = System.Drawing.Color.Transparent
        Me.fraObjOdont2.Controls.Add(Me._txtProtes_5)
        Me.fraObjOdont2.Controls.Add(Me._txtProtes_4)
        Me.fraObjOdont2.Controls.Add(Me._txtProtes_3)
        Me.fraObjOdont2.Controls.Add(Me._txtProtes_2)
        Me.fraObjOdont2.Controls.Add(Me._txtProtes_1)
        Me.fraObjOdont2.Controls.Add(Me._txtProtes_0)
        Me.fraObjOdont2.Controls.Add(Me._chkProtes_0)
        Me.fraObjOdont2.Controls.Add(Me._chkProtes_1)
        Me.fraObjOdont2.Controls.Add(Me.txtUS)
        Me.fraObjOdont2.Controls.Add(Me.chkToothClean)
        Me.fraObjOdont2.Controls.Add(Me.chkInfo)
        Me.fraObjOdont2.Controls.Add(Me.chkInstruct)
        Me.fraObjOdont2.Controls.Add(Me.chkTreatPlan)
        Me.fraObjOdont2.Controls.Add(Me.txtNotes)
        Me.fraObjOdont2.Controls.Add(Me.txtIndic)
        Me.fraObjOdont2.Controls.Add(Me.lblProtesUK)
        Me.fraObjOdont2.Controls.Add(Me.lblProtesFunc)
        Me.fraObjOdont2.Controls.Add(Me.lblProtesAlder)
        Me.fraObjOdont2.Controls.Add(Me.lblProtesTyp)
        Me.fraObjOdont2.Controls.Add(Me.lblProtes)
        Me.fraObjOdont2.Controls.Add(Me.lblProtesOK)
        Me.fraObjOdont2.Controls.Add(Me.lblUS)
        Me.fraObjOdont2.Controls.Add(Me.lblToothClean)
        Me.fraObjOdont2.Controls.Add(Me.lblInfo)
        Me.fraObjOdont2.Controls.Add(Me.lblInstruct)
        Me.fraObjOdont2.Controls.Add(Me.lblTreatPlan)
        Me.fraObjOdont2.Controls.Add(Me.lblNotes)
        Me.fraObjOdont2.Controls.Add(Me.lblIndic)
        Me.fraObjOdont2.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraObjOdont2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraObjOdont2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraObjOdont2.Location = New System.Drawing.Point(10, 10)
        Me.fraObjOdont2.Name = "fraObjOdont2"
        Me.fraObjOdont2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraObjOdont2.Size = New System.Drawing.Size(567, 294)
        Me.fraObjOdont2.TabIndex = 39
        Me._txtProtes_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProtes_5, True)
        Me._txtProtes_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtProtes_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProtes_5, OPUS.UI.General.FieldType.FT_STRING)
        Me._txtProtes_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProtes_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProtes.SetIndex(Me._txtProtes_5, CType(5, Short))
        Me._txtProtes_5.Location = New System.Drawing.Point(464, 66)
        Me._txtProtes_5.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProtes_5, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProtes_5, 0)
        Me._txtProtes_5.Name = "_txtProtes_5"
        Me._txtProtes_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProtes_5.Size = New System.Drawing.Size(97, 19)
        Me._txtProtes_5.TabIndex = 47
        Me._txtProtes_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProtes_4, True)
        Me._txtProtes_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtProtes_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProtes_4, OPUS.UI.General.FieldType.FT_STRING)
        Me._txtProtes_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtProtes_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProtes.SetIndex(Me._txtProtes_4, CType(4, Short))
        Me._txtProtes_4.Location = New System.Drawing.Point(464, 50)
        Me._txtProtes_4.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtProtes_4, 0)
        Me.ErrorProvider.SetMinSize(Me._txtProtes_4, 0)
        Me._txtProtes_4.Name = "_txtProtes_4"
        Me._txtProtes_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtProtes_4.Size = New System.Drawing.Size(97, 19)
        Me._txtProtes_4.TabIndex = 48
        Me._txtProtes_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtProtes_3, True)
        Me._txtProtes_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtProtes_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtProtes_3, OPUS.UI.General.FieldType.FT_STRING)
        Me._txtProtes_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
