Partial Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNOTrygdRegning))
        Me._optType08_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_20, CType(20, Short))
        Me._optType08_20.Location = New System.Drawing.Point(6, 180)
        Me._optType08_20.Name = "_optType08_20"
        Me._optType08_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_20.Size = New System.Drawing.Size(230, 17)
        Me._optType08_20.TabIndex = 89
        Me._optType08_20.TabStop = True
        Me._optType08_20.Text = "Hyposalivasjon"
        Me._optType08_20.UseVisualStyleBackColor = False
        Me._optType08_19.BackColor = System.Drawing.Color.Transparent
        Me._optType08_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_19.Enabled = False
        Me._optType08_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_19, CType(19, Short))
        Me._optType08_19.Location = New System.Drawing.Point(6, 165)
        Me._optType08_19.Name = "_optType08_19"
        Me._optType08_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_19.Size = New System.Drawing.Size(230, 17)
        Me._optType08_19.TabIndex = 88
        Me._optType08_19.TabStop = True
        Me._optType08_19.Text = "Attrisjon/erosjon"
        Me._optType08_19.UseVisualStyleBackColor = False
        Me._optType08_7.BackColor = System.Drawing.Color.Transparent
        Me._optType08_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_7.Enabled = False
        Me._optType08_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_7, CType(7, Short))
        Me._optType08_7.Location = New System.Drawing.Point(6, 150)
        Me._optType08_7.Name = "_optType08_7"
        Me._optType08_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_7.Size = New System.Drawing.Size(230, 17)
        Me._optType08_7.TabIndex = 87
        Me._optType08_7.TabStop = True
        Me._optType08_7.Text = "Bittanomalier"
        Me._optType08_7.UseVisualStyleBackColor = False
        Me._optType08_18.BackColor = System.Drawing.Color.Transparent
        Me._optType08_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_18.Enabled = False
        Me._optType08_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_18, CType(18, Short))
        Me._optType08_18.Location = New System.Drawing.Point(6, 135)
        Me._optType08_18.Name = "_optType08_18"
        Me._optType08_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_18.Size = New System.Drawing.Size(230, 17)
        Me._optType08_18.TabIndex = 86
        Me._optType08_18.TabStop = True
        Me._optType08_18.Text = "Bittanomalier - Forundersøkelse"
        Me._optType08_18.UseVisualStyleBackColor = False
        Me._optType08_9.BackColor = System.Drawing.Color.Transparent
        Me._optType08_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_9.Enabled = False
        Me._optType08_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_9, CType(9, Short))
        Me._optType08_9.Location = New System.Drawing.Point(6, 105)
        Me._optType08_9.Name = "_optType08_9"
        Me._optType08_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_9.Size = New System.Drawing.Size(230, 17)
        Me._optType08_9.TabIndex = 85
        Me._optType08_9.TabStop = True
        Me._optType08_9.Text = "Rehabilitering ved tanntap"
        Me._optType08_9.UseVisualStyleBackColor = False
        Me._optType08_11.BackColor = System.Drawing.Color.Transparent
        Me._optType08_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_11.Enabled = False
        Me._optType08_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_11, CType(11, Short))
        Me._optType08_11.Location = New System.Drawing.Point(6, 90)
        Me._optType08_11.Name = "_optType08_11"
        Me._optType08_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_11.Size = New System.Drawing.Size(230, 17)
        Me._optType08_11.TabIndex = 84
        Me._optType08_11.TabStop = True
        Me._optType08_11.Text = "Systematisk beh. av perio, peri-implantitt"
        Me._optType08_11.UseVisualStyleBackColor = False
        Me._optType08_12.BackColor = System.Drawing.Color.Transparent
        Me._optType08_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_12.Enabled = False
        Me._optType08_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_12, CType(12, Short))
        Me._optType08_12.Location = New System.Drawing.Point(6, 75)
        Me._optType08_12.Name = "_optType08_12"
        Me._optType08_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_12.Size = New System.Drawing.Size(230, 17)
        Me._optType08_12.TabIndex = 83
        Me._optType08_12.TabStop = True
        Me._optType08_12.Text = "Sykd. og anomalier i munn, kjeve"
        Me._optType08_12.UseVisualStyleBackColor = False
        Me._optType08_14.BackColor = System.Drawing.Color.Transparent
        Me._optType08_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_14.Enabled = False
        Me._optType08_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_14, CType(14, Short))
        Me._optType08_14.Location = New System.Drawing.Point(6, 60)
        Me._optType08_14.Name = "_optType08_14"
        Me._optType08_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_14.Size = New System.Drawing.Size(230, 17)
        Me._optType08_14.TabIndex = 82
        Me._optType08_14.TabStop = True
        Me._optType08_14.Text = "Infeksjonsforebyggende beh."
        Me._optType08_14.UseVisualStyleBackColor = False
        Me._optType08_15.BackColor = System.Drawing.Color.Transparent
        Me._optType08_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_15.Enabled = False
        Me._optType08_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_15, CType(15, Short))
        Me._optType08_15.Location = New System.Drawing.Point(6, 45)
        Me._optType08_15.Name = "_optType08_15"
        Me._optType08_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_15.Size = New System.Drawing.Size(230, 17)
        Me._optType08_15.TabIndex = 81
        Me._optType08_15.TabStop = True
        Me._optType08_15.Text = "Kreft i munnhulen m.m"
        Me._optType08_15.UseVisualStyleBackColor = False
        Me._optType08_17.BackColor = System.Drawing.Color.Transparent
        Me._optType08_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_17.Enabled = False
        Me._optType08_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_17, CType(17, Short))
        Me._optType08_17.Location = New System.Drawing.Point(6, 30)
        Me._optType08_17.Name = "_optType08_17"
        Me._optType08_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_17.Size = New System.Drawing.Size(230, 17)
        Me._optType08_17.TabIndex = 80
        Me._optType08_17.TabStop = True
        Me._optType08_17.Text = "Leppe-kjeve-ganespalte"
        Me._optType08_17.UseVisualStyleBackColor = False
        Me._optType08_3.BackColor = System.Drawing.Color.Transparent
        Me._optType08_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_3.Enabled = False
        Me._optType08_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType08.SetIndex(Me._optType08_3, CType(3, Short))
        Me._optType08_3.Location = New System.Drawing.Point(6, 15)
        Me._optType08_3.Name = "_optType08_3"
        Me._optType08_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_3.Size = New System.Drawing.Size(230, 17)
        Me._optType08_3.TabIndex = 79
        Me._optType08_3.TabStop = True
        Me._optType08_3.Text = "Sjelden med. tilstand"
        Me._optType08_3.UseVisualStyleBackColor = False
        Me.Frame8.Controls.Add(Me.dtpHenvisningsDato)
        Me.Frame8.Controls.Add(Me.lblHenvisningsDato)
        Me.Frame8.Controls.Add(Me.btnGetDentalHygenistHpr)
        Me.Frame8.Controls.Add(Me.btGetSpecialistHpr)
        Me.Frame8.Controls.Add(Me.btnGetDentistHpr)
        Me.Frame8.Controls.Add(Me.txtHPR)
        Me.Frame8.Controls.Add(Me.OpusLabel2)
        Me.Frame8.Controls.Add(Me._optRettighet_1)
        Me.Frame8.Controls.Add(Me._optRettighet_0)
        Me.Frame8.Controls.Add(Me.OpusLabel1)
        Me.Frame8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame8.Location = New System.Drawing.Point(924, 319)
        Me.Frame8.Name = "Frame8"
        Me.Frame8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame8.Size = New System.Drawing.Size(311, 150)
        Me.Frame8.TabIndex = 71
        Me.Frame8.TabStop = False
        Me.Frame8.Text = "Tilleggsopplysninger"
        Me.Frame8.Visible = False
        Me.dtpHenvisningsDato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHenvisningsDato.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHenvisningsDato.Location = New System.Drawing.Point(214, 72)
        Me.dtpHenvisningsDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtpHenvisningsDato.MinDate = New Date(1968, 3, 30, 0, 0, 0, 0)
        Me.dtpHenvisningsDato.Name = "dtpHenvisningsDato"
        Me.dtpHenvisningsDato.Size = New System.Drawing.Size(86, 23)
        Me.dtpHenvisningsDato.TabIndex = 115
        Me.dtpHenvisningsDato.Value = New Date(2024, 1, 1, 0, 0, 0, 0)
        Me.dtpHenvisningsDato.Visible = False
        Me.lblHenvisningsDato.AutoSize = True
        Me.lblHenvisningsDato.BorderColor = System.Drawing.Color.Black
        Me.lblHenvisningsDato.BorderWidth = 1
        Me.lblHenvisningsDato.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHenvisningsDato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHenvisningsDato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHenvisningsDato.Location = New System.Drawing.Point(8, 75)
        Me.lblHenvisningsDato.Name = "lblHenvisningsDato"
        Me.lblHenvisningsDato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHenvisningsDato.Size = New System.Drawing.Size(112, 16)
        Me.lblHenvisningsDato.TabIndex = 114
        Me.lblHenvisningsDato.Text = "Henvisningsdato"
        Me.lblHenvisningsDato.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblHenvisningsDato.Visible = False
        Me.btnGetDentalHygenistHpr.DockingControl = Nothing
        Me.btnGetDentalHygenistHpr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetDentalHygenistHpr.Location = New System.Drawing.Point(57, 122)
        Me.btnGetDentalHygenistHpr.Name = "btnGetDentalHygenistHpr"
        Me.btnGetDentalHygenistHpr.Size = New System.Drawing.Size(120, 22)
        Me.btnGetDentalHygenistHpr.TabIndex = 113
        Me.btnGetDentalHygenistHpr.Text = "Hent tannpleier HPR"
        Me.btnGetDentalHygenistHpr.UseVisualStyleBackColor = True
        Me.btGetSpecialistHpr.DockingControl = Nothing
        Me.btGetSpecialistHpr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGetSpecialistHpr.Location = New System.Drawing.Point(180, 98)
        Me.btGetSpecialistHpr.Name = "btGetSpecialistHpr"
        Me.btGetSpecialistHpr.Size = New System.Drawing.Size(120, 22)
        Me.btGetSpecialistHpr.TabIndex = 98
        Me.btGetSpecialistHpr.Text = "Hent spesialist HPR"
        Me.btGetSpecialistHpr.UseVisualStyleBackColor = True
        Me.btnGetDentistHpr.DockingControl = Nothing
        Me.btnGetDentistHpr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetDentistHpr.Location = New System.Drawing.Point(57, 98)
        Me.btnGetDentistHpr.Name = "btnGetDentistHpr"
        Me.btnGetDentistHpr.Size = New System.Drawing.Size(120, 22)
        Me.btnGetDentistHpr.TabIndex = 97
        Me.btnGetDentistHpr.Text = "Hent tannlege HPR"
        Me.btnGetDentistHpr.UseVisualStyleBackColor = True
        Me.txtHPR.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtHPR, True)
        Me.txtHPR.BackColor = System.Drawing.SystemColors.Window
        Me.txtHPR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtHPR, OPUS.UI.General.FieldType.IntNum)
        Me.txtHPR.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHPR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHPR.Location = New System.Drawing.Point(190, 48)
        Me.txtHPR.MaxLength = 15
        Me.ErrorProvider.SetMaxSize(Me.txtHPR, 0)
        Me.ErrorProvider.SetMinSize(Me.txtHPR, 0)
        Me.txtHPR.Name = "txtHPR"
        Me.txtHPR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHPR.Size = New System.Drawing.Size(110, 23)
        Me.txtHPR.TabIndex = 95
        Me.txtHPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.OpusLabel2.AutoSize = True
        Me.OpusLabel2.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel2.BorderWidth = 1
        Me.OpusLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusLabel2.Location = New System.Drawing.Point(8, 51)
        Me.OpusLabel2.Name = "OpusLabel2"
        Me.OpusLabel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel2.Size = New System.Drawing.Size(174, 16)
        Me.OpusLabel2.TabIndex = 96
        Me.OpusLabel2.Text = "Henviserens HPR-nummer"
        Me._optRettighet_1.BackColor = System.Drawing.Color.Transparent
        Me._optRettighet_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRettighet_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optRettighet_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRettighet.SetIndex(Me._optRettighet_1, CType(1, Short))
        Me._optRettighet_1.Location = New System.Drawing.Point(258, 19)
        Me._optRettighet_1.Name = "_optRettighet_1"
        Me._optRettighet_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRettighet_1.Size = New System.Drawing.Size(47, 17)
        Me._optRettighet_1.TabIndex = 94
        Me._optRettighet_1.TabStop = True
        Me._optRettighet_1.Text = "Nei"
        Me._optRettighet_1.UseVisualStyleBackColor = False
        Me._optRettighet_0.BackColor = System.Drawing.Color.Transparent
        Me._optRettighet_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRettighet_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optRettighet_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRettighet.SetIndex(Me._optRettighet_0, CType(0, Short))
        Me._optRettighet_0.Location = New System.Drawing.Point(210, 19)
        Me._optRettighet_0.Name = "_optRettighet_0"
        Me._optRettighet_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRettighet_0.Size = New System.Drawing.Size(42, 17)
        Me._optRettighet_0.TabIndex = 93
        Me._optRettighet_0.TabStop = True
        Me._optRettighet_0.Text = "Ja"
        Me._optRettighet_0.UseVisualStyleBackColor = False
        Me.OpusLabel1.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel1.BorderWidth = 1
        Me.OpusLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusLabel1.Location = New System.Drawing.Point(8, 17)
        Me.OpusLabel1.Name = "OpusLabel1"
        Me.OpusLabel1.Size = New System.Drawing.Size(203, 28)
        Me.OpusLabel1.TabIndex = 60
        Me.OpusLabel1.Text = "Rettigheter i den offentlige tannhelsetjenesten?"
        Me.Frame9.Controls.Add(Me._optDirekteGiro_1)
        Me.Frame9.Controls.Add(Me._optDirekteGiro_0)
        Me.Frame9.Controls.Add(Me.OpusLabel3)
        Me.Frame9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame9.Location = New System.Drawing.Point(924, 451)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame9.Size = New System.Drawing.Size(311, 50)
        Me.Frame9.TabIndex = 72
        Me.Frame9.TabStop = False
        Me.Frame9.Text = "Direkteoppgjør"
        Me.Frame9.Visible = False
        Me._optDirekteGiro_1.BackColor = System.Drawing.Color.Transparent
        Me._optDirekteGiro_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDirekteGiro_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDirekteGiro_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDirekteGiro.SetIndex(Me._optDirekteGiro_1, CType(1, Short))
        Me._optDirekteGiro_1.Location = New System.Drawing.Point(258, 20)
        Me._optDirekteGiro_1.Name = "_optDirekteGiro_1"
        Me._optDirekteGiro_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDirekteGiro_1.Size = New System.Drawing.Size(50, 17)
        Me._optDirekteGiro_1.TabIndex = 99
        Me._optDirekteGiro_1.TabStop = True
        Me._optDirekteGiro_1.Text = "Nei"
        Me._optDirekteGiro_1.UseVisualStyleBackColor = False
        Me._optDirekteGiro_0.BackColor = System.Drawing.Color.Transparent
        Me._optDirekteGiro_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDirekteGiro_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDirekteGiro_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDirekteGiro.SetIndex(Me._optDirekteGiro_0, CType(0, Short))
        Me._optDirekteGiro_0.Location = New System.Drawing.Point(210, 20)
        Me._optDirekteGiro_0.Name = "_optDirekteGiro_0"
        Me._optDirekteGiro_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDirekteGiro_0.Size = New System.Drawing.Size(40, 17)
        Me._optDirekteGiro_0.TabIndex = 98
        Me._optDirekteGiro_0.TabStop = True
        Me._optDirekteGiro_0.Text = "Ja"
        Me._optDirekteGiro_0.UseVisualStyleBackColor = False
        Me.OpusLabel3.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel3.BorderWidth = 1
        Me.OpusLabel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusLabel3.Location = New System.Drawing.Point(6, 16)
        Me.OpusLabel3.Name = "OpusLabel3"
        Me.OpusLabel3.Size = New System.Drawing.Size(171, 28)
        Me.OpusLabel3.TabIndex = 97
        Me.OpusLabel3.Text = "Hvis nei, er behandlingen betalt/giro utstedt?"
        Me.frameYrke.Controls.Add(Me.OpusLabel5)
        Me.frameYrke.Controls.Add(Me.cboYrkeVedtakDato)
        Me.frameYrke.Controls.Add(Me.txtYrkeTenner)
        Me.frameYrke.Controls.Add(Me.OpusLabel4)
        Me.frameYrke.Location = New System.Drawing.Point(924, 98)
        Me.frameYrke.Name = "frameYrke"
        Me.frameYrke.Size = New System.Drawing.Size(311, 70)
        Me.frameYrke.TabIndex = 74
        Me.frameYrke.TabStop = False
        Me.frameYrke.Text = "Vedtaksdato"
        Me.OpusLabel5.AutoSize = True
        Me.OpusLabel5.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel5.BorderWidth = 1
        Me.OpusLabel5.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusLabel5.Location = New System.Drawing.Point(11, 19)
        Me.OpusLabel5.Name = "OpusLabel5"
        Me.OpusLabel5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel5.Size = New System.Drawing.Size(116, 16)
        Me.OpusLabel5.TabIndex = 100
        Me.OpusLabel5.Text = "Vedtaksdato NAV"
        Me.cboYrkeVedtakDato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboYrkeVedtakDato.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.cboYrkeVedtakDato.Location = New System.Drawing.Point(180, 19)
        Me.cboYrkeVedtakDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboYrkeVedtakDato.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboYrkeVedtakDato.Name = "cboYrkeVedtakDato"
        Me.cboYrkeVedtakDato.Size = New System.Drawing.Size(86, 23)
        Me.cboYrkeVedtakDato.TabIndex = 99
        Me.cboYrkeVedtakDato.Value = New Date(2006, 10, 27, 15, 36, 25, 684)
        Me.txtYrkeTenner.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtYrkeTenner, True)
        Me.txtYrkeTenner.BackColor = System.Drawing.SystemColors.Window
        Me.txtYrkeTenner.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtYrkeTenner, OPUS.UI.General.FieldType.IntNum)
        Me.txtYrkeTenner.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYrkeTenner.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYrkeTenner.Location = New System.Drawing.Point(180, 45)
        Me.txtYrkeTenner.MaxLength = 15
        Me.ErrorProvider.SetMaxSize(Me.txtYrkeTenner, 0)
        Me.ErrorProvider.SetMinSize(Me.txtYrkeTenner, 0)
        Me.txtYrkeTenner.Name = "txtYrkeTenner"
        Me.txtYrkeTenner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYrkeTenner.Size = New System.Drawing.Size(125, 23)
        Me.txtYrkeTenner.TabIndex = 97
        Me.txtYrkeTenner.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.OpusLabel4.AutoSize = True
        Me.OpusLabel4.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel4.BorderWidth = 1
        Me.OpusLabel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusLabel4.Location = New System.Drawing.Point(11, 45)
        Me.OpusLabel4.Name = "OpusLabel4"
        Me.OpusLabel4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel4.Size = New System.Drawing.Size(214, 16)
        Me.OpusLabel4.TabIndex = 98
        Me.OpusLabel4.Text = "Tenner omfattet av NAV vedtaket"
        Me.gbMerknad.Controls.Add(Me.txtMerknad)
        Me.gbMerknad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMerknad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbMerknad.Location = New System.Drawing.Point(924, 203)
        Me.gbMerknad.Name = "gbMerknad"
        Me.gbMerknad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbMerknad.Size = New System.Drawing.Size(311, 113)
        Me.gbMerknad.TabIndex = 112
        Me.gbMerknad.TabStop = False
        Me.gbMerknad.Text = "Merknad"
        Me.ErrorProvider.SetAllowEmpty(Me.txtMerknad, True)
        Me.ErrorProvider.SetFieldType(Me.txtMerknad, OPUS.UI.General.FieldType.IntNum)
        Me.txtMerknad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMerknad.Location = New System.Drawing.Point(6, 16)
        Me.txtMerknad.MaxLength = 2000
        Me.ErrorProvider.SetMaxSize(Me.txtMerknad, 0)
        Me.ErrorProvider.SetMinSize(Me.txtMerknad, 0)
        Me.txtMerknad.Multiline = True
        Me.txtMerknad.Name = "txtMerknad"
        Me.txtMerknad.Size = New System.Drawing.Size(299, 92)
        Me.txtMerknad.TabIndex = 0
        Me.lblGeneralMsgForm.AutoSize = True
        Me.lblGeneralMsgForm.BorderColor = System.Drawing.Color.Black
        Me.lblGeneralMsgForm.BorderWidth = 1
        Me.lblGeneralMsgForm.Location = New System.Drawing.Point(13, 6)
        Me.lblGeneralMsgForm.Name = "lblGeneralMsgForm"
        Me.lblGeneralMsgForm.Size = New System.Drawing.Size(405, 16)
        Me.lblGeneralMsgForm.TabIndex = 113
        Me.lblGeneralMsgForm.Text = "Opplysningene som legges inn her gjelder kun dette oppgjøret."
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(899, 669)
        Me.Controls.Add(Me.lblGeneralMsgForm)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.gbMerknad)
        Me.Controls.Add(Me.frameYrke)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame9)
        Me.Controls.Add(Me.Frame8)
        Me.Controls.Add(Me.Frame7)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.lblPasAddresse)
        Me.Controls.Add(Me.lblPasKommune)
        Me.Controls.Add(Me.lblPasAdresseTxt)
        Me.Controls.Add(Me.lblPasKommuneTxt)
        Me.Controls.Add(Me.lblPasPersNrTxt)
        Me.Controls.Add(Me.lblPasPersNr)
        Me.Controls.Add(Me.lblPasNavnTxt)
        Me.Controls.Add(Me.lblPasNavn)
        Me.Controls.Add(Me.Frame6)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNOTrygdRegning"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Oppgjør HELFO"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame6.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.chkFrikort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame7.ResumeLayout(False)
        CType(Me.chkFrikort08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optType08, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame8.ResumeLayout(False)
        Me.Frame8.PerformLayout()
        CType(Me.optRettighet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame9.ResumeLayout(False)
        CType(Me.optDirekteGiro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameYrke.ResumeLayout(False)
        Me.frameYrke.PerformLayout()
        Me.gbMerknad.ResumeLayout(False)
        Me.gbMerknad.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
