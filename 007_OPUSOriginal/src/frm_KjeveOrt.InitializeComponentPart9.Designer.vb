Option Strict Off
Option Explicit On

Partial Friend Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart9()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_KjeveOrt))
        Label41.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Label41.Location = New System.Drawing.Point(557, 21)
        Label41.Name = "Label41"
        Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label41.Size = New System.Drawing.Size(41, 17)
        Label41.TabIndex = 240
        Label41.Text = "Dato"
        Label41.TextAlign = System.Drawing.ContentAlignment.TopRight
        _ssTab_TabPage6.Controls.Add(_cboDato_6)
        _ssTab_TabPage6.Controls.Add(Frame13)
        _ssTab_TabPage6.Controls.Add(cmdFunk_Tekster)
        _ssTab_TabPage6.Controls.Add(Label42)
        _ssTab_TabPage6.Location = New System.Drawing.Point(4, 22)
        _ssTab_TabPage6.Name = "_ssTab_TabPage6"
        _ssTab_TabPage6.Size = New System.Drawing.Size(954, 441)
        _ssTab_TabPage6.TabIndex = 6
        _ssTab_TabPage6.Text = "Funk. analyse"
        _ssTab_TabPage6.UseVisualStyleBackColor = True
        Me.ErrorProvider.SetAllowEmpty(_cboDato_6, True)
        _cboDato_6.BackColor = System.Drawing.SystemColors.Window
        _cboDato_6.Cursor = System.Windows.Forms.Cursors.Default
        _cboDato_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(_cboDato_6, OPUS.UI.General.FieldType.NoType)
        _cboDato_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _cboDato_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDato.SetIndex(_cboDato_6, CType(6, Short))
        _cboDato_6.IntegralHeight = False
        _cboDato_6.Location = New System.Drawing.Point(600, 19)
        Me.ErrorProvider.SetMaxSize(_cboDato_6, 0)
        Me.ErrorProvider.SetMinSize(_cboDato_6, 0)
        _cboDato_6.Name = "_cboDato_6"
        _cboDato_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        _cboDato_6.Size = New System.Drawing.Size(89, 22)
        _cboDato_6.TabIndex = 247
        Frame13.Controls.Add(txtFunksjon)
        Frame13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frame13.ForeColor = System.Drawing.SystemColors.ControlText
        Frame13.Location = New System.Drawing.Point(8, 3)
        Frame13.Name = "Frame13"
        Frame13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame13.Size = New System.Drawing.Size(537, 249)
        Frame13.TabIndex = 244
        Frame13.TabStop = False
        Frame13.Text = "Funksjonsanalyse"
        txtFunksjon.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(txtFunksjon, True)
        txtFunksjon.BackColor = System.Drawing.SystemColors.Window
        txtFunksjon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(txtFunksjon, OPUS.UI.General.FieldType.NoType)
        txtFunksjon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtFunksjon.ForeColor = System.Drawing.SystemColors.WindowText
        txtFunksjon.Location = New System.Drawing.Point(8, 16)
        txtFunksjon.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(txtFunksjon, 0)
        Me.ErrorProvider.SetMinSize(txtFunksjon, 0)
        txtFunksjon.Multiline = True
        txtFunksjon.Name = "txtFunksjon"
        txtFunksjon.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFunksjon.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        txtFunksjon.Size = New System.Drawing.Size(521, 225)
        txtFunksjon.TabIndex = 245
        cmdFunk_Tekster.BackColor = System.Drawing.Color.Transparent
        cmdFunk_Tekster.Cursor = System.Windows.Forms.Cursors.Default
        cmdFunk_Tekster.DockingControl = Nothing
        cmdFunk_Tekster.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdFunk_Tekster.ForeColor = System.Drawing.SystemColors.ControlText
        cmdFunk_Tekster.Location = New System.Drawing.Point(552, 221)
        cmdFunk_Tekster.Name = "cmdFunk_Tekster"
        cmdFunk_Tekster.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdFunk_Tekster.Size = New System.Drawing.Size(137, 23)
        cmdFunk_Tekster.TabIndex = 248
        cmdFunk_Tekster.Text = "Hent &Tekster"
        cmdFunk_Tekster.UseVisualStyleBackColor = False
        Label42.BorderColor = System.Drawing.Color.Black
        Label42.BorderWidth = 1
        Label42.Cursor = System.Windows.Forms.Cursors.Default
        Label42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Label42.Location = New System.Drawing.Point(557, 21)
        Label42.Name = "Label42"
        Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label42.Size = New System.Drawing.Size(41, 17)
        Label42.TabIndex = 246
        Label42.Text = "Dato"
        Label42.TextAlign = System.Drawing.ContentAlignment.TopRight
        _ssTab_TabPage7.Controls.Add(Frame8)
        _ssTab_TabPage7.Controls.Add(_cboDato_7)
        _ssTab_TabPage7.Controls.Add(cmdBeh_Tekster)
        _ssTab_TabPage7.Controls.Add(Label43)
        _ssTab_TabPage7.Location = New System.Drawing.Point(4, 22)
        _ssTab_TabPage7.Name = "_ssTab_TabPage7"
        _ssTab_TabPage7.Size = New System.Drawing.Size(954, 441)
        _ssTab_TabPage7.TabIndex = 7
        _ssTab_TabPage7.Text = "Beh. Mål"
        _ssTab_TabPage7.UseVisualStyleBackColor = True
        Frame8.Controls.Add(cboAntFerdigDato)
        Frame8.Controls.Add(_txtDiverse_0)
        Frame8.Controls.Add(Label3)
        Frame8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frame8.ForeColor = System.Drawing.SystemColors.ControlText
        Frame8.Location = New System.Drawing.Point(8, 3)
        Frame8.Name = "Frame8"
        Frame8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame8.Size = New System.Drawing.Size(537, 233)
        Frame8.TabIndex = 249
        Frame8.TabStop = False
        Frame8.Text = "Diverse"
        cboAntFerdigDato.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(cboAntFerdigDato, True)
        cboAntFerdigDato.BackColor = System.Drawing.SystemColors.Window
        cboAntFerdigDato.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(cboAntFerdigDato, OPUS.UI.General.FieldType.NoType)
        cboAntFerdigDato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboAntFerdigDato.ForeColor = System.Drawing.SystemColors.WindowText
        cboAntFerdigDato.Location = New System.Drawing.Point(424, 200)
        cboAntFerdigDato.MaxLength = 15
        Me.ErrorProvider.SetMaxSize(cboAntFerdigDato, 0)
        Me.ErrorProvider.SetMinSize(cboAntFerdigDato, 0)
        cboAntFerdigDato.Name = "cboAntFerdigDato"
        cboAntFerdigDato.RightToLeft = System.Windows.Forms.RightToLeft.No
        cboAntFerdigDato.Size = New System.Drawing.Size(105, 20)
        cboAntFerdigDato.TabIndex = 252
        _txtDiverse_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(_txtDiverse_0, True)
        _txtDiverse_0.BackColor = System.Drawing.SystemColors.Window
        _txtDiverse_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(_txtDiverse_0, OPUS.UI.General.FieldType.NoType)
        _txtDiverse_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtDiverse_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiverse.SetIndex(_txtDiverse_0, CType(0, Short))
        _txtDiverse_0.Location = New System.Drawing.Point(8, 16)
        _txtDiverse_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(_txtDiverse_0, 0)
        Me.ErrorProvider.SetMinSize(_txtDiverse_0, 0)
        _txtDiverse_0.Multiline = True
        _txtDiverse_0.Name = "_txtDiverse_0"
        _txtDiverse_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtDiverse_0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        _txtDiverse_0.Size = New System.Drawing.Size(521, 169)
        _txtDiverse_0.TabIndex = 250
        Label3.BorderColor = System.Drawing.Color.Black
        Label3.BorderWidth = 1
        Label3.Cursor = System.Windows.Forms.Cursors.Default
        Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.Location = New System.Drawing.Point(125, 202)
        Label3.Name = "Label3"
        Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label3.Size = New System.Drawing.Size(300, 19)
        Label3.TabIndex = 251
        Label3.Text = "Antatt ferdig beh.:"
        Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ErrorProvider.SetAllowEmpty(_cboDato_7, True)
        _cboDato_7.BackColor = System.Drawing.SystemColors.Window
        _cboDato_7.Cursor = System.Windows.Forms.Cursors.Default
        _cboDato_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(_cboDato_7, OPUS.UI.General.FieldType.NoType)
        _cboDato_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _cboDato_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDato.SetIndex(_cboDato_7, CType(7, Short))
        _cboDato_7.IntegralHeight = False
        _cboDato_7.Location = New System.Drawing.Point(600, 19)
        Me.ErrorProvider.SetMaxSize(_cboDato_7, 0)
        Me.ErrorProvider.SetMinSize(_cboDato_7, 0)
        _cboDato_7.Name = "_cboDato_7"
        _cboDato_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        _cboDato_7.Size = New System.Drawing.Size(89, 22)
        _cboDato_7.TabIndex = 254
        cmdBeh_Tekster.BackColor = System.Drawing.Color.Transparent
        cmdBeh_Tekster.Cursor = System.Windows.Forms.Cursors.Default
        cmdBeh_Tekster.DockingControl = Nothing
        cmdBeh_Tekster.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdBeh_Tekster.ForeColor = System.Drawing.SystemColors.ControlText
        cmdBeh_Tekster.Location = New System.Drawing.Point(552, 165)
        cmdBeh_Tekster.Name = "cmdBeh_Tekster"
        cmdBeh_Tekster.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdBeh_Tekster.Size = New System.Drawing.Size(137, 23)
        cmdBeh_Tekster.TabIndex = 255
        cmdBeh_Tekster.Text = "Hent &Tekster"
        cmdBeh_Tekster.UseVisualStyleBackColor = False
        Label43.BorderColor = System.Drawing.Color.Black
        Label43.BorderWidth = 1
        Label43.Cursor = System.Windows.Forms.Cursors.Default
        Label43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Label43.Location = New System.Drawing.Point(558, 22)
        Label43.Name = "Label43"
        Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label43.Size = New System.Drawing.Size(41, 17)
        Label43.TabIndex = 253
        Label43.Text = "Dato"
        Label43.TextAlign = System.Drawing.ContentAlignment.TopRight
        _ssTab_TabPage8.Controls.Add(grpBoxStatus)
        _ssTab_TabPage8.Controls.Add(grbBoxPatient)
        _ssTab_TabPage8.Controls.Add(grpBoxSelectedTracing)
        _ssTab_TabPage8.Controls.Add(lblTracings)
        _ssTab_TabPage8.Controls.Add(cboFacadTracings)
        _ssTab_TabPage8.Location = New System.Drawing.Point(4, 22)
        _ssTab_TabPage8.Name = "_ssTab_TabPage8"
        _ssTab_TabPage8.Padding = New System.Windows.Forms.Padding(3)
        _ssTab_TabPage8.Size = New System.Drawing.Size(954, 441)
        _ssTab_TabPage8.TabIndex = 8
        _ssTab_TabPage8.Text = "Facad"
        _ssTab_TabPage8.UseVisualStyleBackColor = True
        grpBoxStatus.Controls.Add(lblPatientFound)
        grpBoxStatus.Controls.Add(lblErrorMessage)
        grpBoxStatus.Controls.Add(txtErrorMessage)
        grpBoxStatus.Controls.Add(txtPatientFound)
        grpBoxStatus.Location = New System.Drawing.Point(9, 11)
        grpBoxStatus.Name = "grpBoxStatus"
        grpBoxStatus.Size = New System.Drawing.Size(218, 64)
        grpBoxStatus.TabIndex = 13
        grpBoxStatus.TabStop = False
        grpBoxStatus.Text = "Facad status"
        lblPatientFound.AutoSize = True
        lblPatientFound.BorderColor = System.Drawing.Color.Black
        lblPatientFound.BorderWidth = 1
        lblPatientFound.Location = New System.Drawing.Point(6, 17)
        lblPatientFound.Name = "lblPatientFound"
        lblPatientFound.Size = New System.Drawing.Size(73, 14)
        lblPatientFound.TabIndex = 5
        lblPatientFound.Text = "Patient found:"
        lblErrorMessage.AutoSize = True
        lblErrorMessage.BorderColor = System.Drawing.Color.Black
        lblErrorMessage.BorderWidth = 1
        lblErrorMessage.Location = New System.Drawing.Point(6, 41)
        lblErrorMessage.Name = "lblErrorMessage"
        lblErrorMessage.Size = New System.Drawing.Size(54, 14)
        lblErrorMessage.TabIndex = 6
        lblErrorMessage.Text = "Message:"
        Me.ErrorProvider.SetAllowEmpty(txtErrorMessage, True)
        Me.ErrorProvider.SetFieldType(txtErrorMessage, OPUS.UI.General.FieldType.NoType)
        txtErrorMessage.Location = New System.Drawing.Point(82, 35)
        Me.ErrorProvider.SetMaxSize(txtErrorMessage, 0)
        Me.ErrorProvider.SetMinSize(txtErrorMessage, 0)
        txtErrorMessage.Name = "txtErrorMessage"
        txtErrorMessage.Size = New System.Drawing.Size(130, 20)
        txtErrorMessage.TabIndex = 8
        Me.ErrorProvider.SetAllowEmpty(txtPatientFound, True)
        Me.ErrorProvider.SetFieldType(txtPatientFound, OPUS.UI.General.FieldType.NoType)
        txtPatientFound.Location = New System.Drawing.Point(82, 11)
        Me.ErrorProvider.SetMaxSize(txtPatientFound, 0)
        Me.ErrorProvider.SetMinSize(txtPatientFound, 0)
        txtPatientFound.Name = "txtPatientFound"
        txtPatientFound.Size = New System.Drawing.Size(130, 20)
        txtPatientFound.TabIndex = 7
        grbBoxPatient.Controls.Add(lblPatientName)
        grbBoxPatient.Controls.Add(lblPatientId)
        grbBoxPatient.Controls.Add(txtFacadPatientID)
        grbBoxPatient.Controls.Add(txtFacadPatientName)
        grbBoxPatient.Location = New System.Drawing.Point(595, 11)
        grbBoxPatient.Name = "grbBoxPatient"
        grbBoxPatient.Size = New System.Drawing.Size(353, 64)
        grbBoxPatient.TabIndex = 12
        grbBoxPatient.TabStop = False
        grbBoxPatient.Text = "Patient"
        lblPatientName.AutoSize = True
        lblPatientName.BorderColor = System.Drawing.Color.Black
        lblPatientName.BorderWidth = 1
        lblPatientName.Location = New System.Drawing.Point(6, 17)
        lblPatientName.Name = "lblPatientName"
        lblPatientName.Size = New System.Drawing.Size(37, 14)
        lblPatientName.TabIndex = 5
        lblPatientName.Text = "Name:"
        lblPatientId.AutoSize = True
        lblPatientId.BorderColor = System.Drawing.Color.Black
        lblPatientId.BorderWidth = 1
        lblPatientId.Location = New System.Drawing.Point(6, 41)
        lblPatientId.Name = "lblPatientId"
        lblPatientId.Size = New System.Drawing.Size(57, 14)
        lblPatientId.TabIndex = 6
        lblPatientId.Text = "Patient ID: "
        Me.ErrorProvider.SetAllowEmpty(txtFacadPatientID, True)
        Me.ErrorProvider.SetFieldType(txtFacadPatientID, OPUS.UI.General.FieldType.NoType)
        txtFacadPatientID.Location = New System.Drawing.Point(69, 38)
        Me.ErrorProvider.SetMaxSize(txtFacadPatientID, 0)
        Me.ErrorProvider.SetMinSize(txtFacadPatientID, 0)
        txtFacadPatientID.Name = "txtFacadPatientID"
        txtFacadPatientID.Size = New System.Drawing.Size(278, 20)
        txtFacadPatientID.TabIndex = 8
        Me.ErrorProvider.SetAllowEmpty(txtFacadPatientName, True)
        Me.ErrorProvider.SetFieldType(txtFacadPatientName, OPUS.UI.General.FieldType.NoType)
        txtFacadPatientName.Location = New System.Drawing.Point(69, 14)
        Me.ErrorProvider.SetMaxSize(txtFacadPatientName, 0)
        Me.ErrorProvider.SetMinSize(txtFacadPatientName, 0)
        txtFacadPatientName.Name = "txtFacadPatientName"
        txtFacadPatientName.Size = New System.Drawing.Size(278, 20)
        txtFacadPatientName.TabIndex = 7
        grpBoxSelectedTracing.Controls.Add(grdViewFacad)
        grpBoxSelectedTracing.Controls.Add(txtFacadAnalysis)
        grpBoxSelectedTracing.Controls.Add(picBoxFacadImage)
        grpBoxSelectedTracing.Controls.Add(lblAnalysis)
        grpBoxSelectedTracing.Location = New System.Drawing.Point(9, 79)
        grpBoxSelectedTracing.Name = "grpBoxSelectedTracing"
        grpBoxSelectedTracing.Size = New System.Drawing.Size(939, 353)
        grpBoxSelectedTracing.TabIndex = 11
        grpBoxSelectedTracing.TabStop = False
        grpBoxSelectedTracing.Text = "Analysis values"
        grdViewFacad.AllowUserToAddRows = False
        grdViewFacad.AllowUserToDeleteRows = False
        grdViewFacad.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        grdViewFacad.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        grdViewFacad.Location = New System.Drawing.Point(6, 40)
        grdViewFacad.Name = "grdViewFacad"
        grdViewFacad.ReadOnly = True
        grdViewFacad.Size = New System.Drawing.Size(574, 307)
        grdViewFacad.TabIndex = 3
        Me.ErrorProvider.SetAllowEmpty(txtFacadAnalysis, True)
        Me.ErrorProvider.SetFieldType(txtFacadAnalysis, OPUS.UI.General.FieldType.NoType)
        txtFacadAnalysis.Location = New System.Drawing.Point(375, 14)
        Me.ErrorProvider.SetMaxSize(txtFacadAnalysis, 0)
        Me.ErrorProvider.SetMinSize(txtFacadAnalysis, 0)
        txtFacadAnalysis.Name = "txtFacadAnalysis"
        txtFacadAnalysis.Size = New System.Drawing.Size(202, 20)
        txtFacadAnalysis.TabIndex = 10
        picBoxFacadImage.Anchor = System.Windows.Forms.AnchorStyles.None
        picBoxFacadImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        picBoxFacadImage.Location = New System.Drawing.Point(583, 14)
        picBoxFacadImage.Margin = New System.Windows.Forms.Padding(0)
        picBoxFacadImage.Name = "picBoxFacadImage"
        picBoxFacadImage.Size = New System.Drawing.Size(353, 333)
        picBoxFacadImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        picBoxFacadImage.TabIndex = 4
        picBoxFacadImage.TabStop = False
        lblAnalysis.AutoSize = True
        lblAnalysis.BorderColor = System.Drawing.Color.Black
        lblAnalysis.BorderWidth = 1
        lblAnalysis.Location = New System.Drawing.Point(314, 17)
        lblAnalysis.Name = "lblAnalysis"
        lblAnalysis.Size = New System.Drawing.Size(55, 14)
        lblAnalysis.TabIndex = 9
        lblAnalysis.Text = "Analysis: "
        lblTracings.AutoSize = True
        lblTracings.BorderColor = System.Drawing.Color.Black
        lblTracings.BorderWidth = 1
        lblTracings.Location = New System.Drawing.Point(299, 31)
        lblTracings.Name = "lblTracings"
        lblTracings.Size = New System.Drawing.Size(43, 14)
        lblTracings.TabIndex = 2
        lblTracings.Text = "Tracing"
        Me.ErrorProvider.SetAllowEmpty(cboFacadTracings, True)
        cboFacadTracings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(cboFacadTracings, OPUS.UI.General.FieldType.NoType)
        cboFacadTracings.FormattingEnabled = True
        cboFacadTracings.IntegralHeight = False
        cboFacadTracings.Location = New System.Drawing.Point(302, 49)
        Me.ErrorProvider.SetMaxSize(cboFacadTracings, 0)
        Me.ErrorProvider.SetMinSize(cboFacadTracings, 0)
        cboFacadTracings.Name = "cboFacadTracings"
        cboFacadTracings.Size = New System.Drawing.Size(284, 22)
        cboFacadTracings.TabIndex = 1
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(966, 504)
        Me.Controls.Add(cmdSave2)
        Me.Controls.Add(cmdNew)
        Me.Controls.Add(cmdSave)
        Me.Controls.Add(cmdClose)
        Me.Controls.Add(ssTab)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(162, 164)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_KjeveOrt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Diagnose Kjeveortopedi"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        ssTab.ResumeLayout(False)
        _ssTab_TabPage0.ResumeLayout(False)
        Frame2.ResumeLayout(False)
        Frame2.PerformLayout()
        Frame1.ResumeLayout(False)
        Frame1.PerformLayout()
        _ssTab_TabPage1.ResumeLayout(False)
        Frame15.ResumeLayout(False)
        Frame15.PerformLayout()
        Frame14.ResumeLayout(False)
        Frame14.PerformLayout()
        _ssTab_TabPage2.ResumeLayout(False)
        Frame3.ResumeLayout(False)
        Frame3.PerformLayout()
        Frame5.ResumeLayout(False)
        Frame10.ResumeLayout(False)
        Frame11.ResumeLayout(False)
        Frame12.ResumeLayout(False)
        Frame4.ResumeLayout(False)
        Frame4.PerformLayout()
        Frame16.ResumeLayout(False)
        Frame16.PerformLayout()
        _ssTab_TabPage3.ResumeLayout(False)
        Frame6.ResumeLayout(False)
        Frame6.PerformLayout()
        _ssTab_TabPage4.ResumeLayout(False)
        Frame7.ResumeLayout(False)
        Frame7.PerformLayout()
        _ssTab_TabPage5.ResumeLayout(False)
        Frame9.ResumeLayout(False)
        Frame9.PerformLayout()
        _ssTab_TabPage6.ResumeLayout(False)
        Frame13.ResumeLayout(False)
        Frame13.PerformLayout()
        _ssTab_TabPage7.ResumeLayout(False)
        Frame8.ResumeLayout(False)
        Frame8.PerformLayout()
        _ssTab_TabPage8.ResumeLayout(False)
        _ssTab_TabPage8.PerformLayout()
        grpBoxStatus.ResumeLayout(False)
        grpBoxStatus.PerformLayout()
        grbBoxPatient.ResumeLayout(False)
        grbBoxPatient.PerformLayout()
        grpBoxSelectedTracing.ResumeLayout(False)
        grpBoxSelectedTracing.PerformLayout()
        CType(grdViewFacad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(picBoxFacadImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboKlinisk_MidtLinje, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboKlinisk_Overbitt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboKlinisk_Plass, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboKlinisk_TannRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboModell_MidtLinje, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboModell_Plass, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboModell_TannRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkKlinisk_Ovf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkKlinisk_Tvang, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkModell_Ovf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkModell_Tvang, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPasientVane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRontgen_Ovf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optKlinisk_Hyg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optKlinisk_Karies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optKlinisk_Koop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDiverse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKasus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKlinisk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKlinisk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtModell, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProfil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRontgen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
