<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExaminationRptFiSv3
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExaminationRptFiSv3))
        Me.btnClose = New OPUS.UI.General.OpusButton
        Me.btnPrint = New OPUS.UI.General.OpusButton
        Me.lblPatientName = New OPUS.UI.General.OpusLabel
        Me.txtPatientName = New OPUS.UI.General.OpusTextBox
        Me.lblPatientIdentity = New OPUS.UI.General.OpusLabel
        Me.txtPatientIdentity = New OPUS.UI.General.OpusTextBox
        Me.lblExaminationType = New OPUS.UI.General.OpusLabel
        Me.btnIllness = New OPUS.UI.General.OpusRadioButton
        Me.btnVeteran = New OPUS.UI.General.OpusRadioButton
        Me.lblSelectTreatments = New OPUS.UI.General.OpusLabel
        Me.cboAvailableTreatments = New OPUS.UI.General.OpusComboBox
        Me.btnAddTreatment = New OPUS.UI.General.OpusButton
        Me.lstChosenTreatments = New OPUS.UI.General.OpusListBox
        Me.btnRemoveTreatment = New OPUS.UI.General.OpusButton
        Me.btnSave = New OPUS.UI.General.OpusButton
        Me.txtPrescriptionDate = New OPUS.UI.General.OpusTextBox
        Me.lblPrescriptionDate = New OPUS.UI.General.OpusLabel
        Me.txtEmployeeNameAndIdCode = New OPUS.UI.General.OpusTextBox
        Me.lblEmployeeNameAndIdCode = New OPUS.UI.General.OpusLabel
        Me.grpPrescriptionGiven = New OPUS.UI.General.OpusGroupBox
        Me.btnWithinPublicHealthcare = New OPUS.UI.General.OpusRadioButton
        Me.btnWithinPrivateHealthcare = New OPUS.UI.General.OpusRadioButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrescriptionGiven.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.DockingControl = Nothing
        Me.btnClose.Location = New System.Drawing.Point(443, 527)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 32)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Stäng"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.DockingControl = Nothing
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(20, 527)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 32)
        Me.btnPrint.TabIndex = 14
        Me.btnPrint.Text = "Skriv ut"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'lblPatientName
        '
        Me.lblPatientName.AutoSize = True
        Me.lblPatientName.BorderColor = System.Drawing.Color.Black
        Me.lblPatientName.BorderWidth = 1
        Me.lblPatientName.Location = New System.Drawing.Point(17, 20)
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Size = New System.Drawing.Size(86, 13)
        Me.lblPatientName.TabIndex = 8
        Me.lblPatientName.Text = "Patientens namn"
        '
        'txtPatientName
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtPatientName, True)
        Me.ErrorProvider.SetFieldType(Me.txtPatientName, OPUS.UI.General.FieldType.STRING)
        Me.txtPatientName.Location = New System.Drawing.Point(20, 36)
        Me.txtPatientName.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.txtPatientName, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPatientName, 0)
        Me.txtPatientName.Name = "txtPatientName"
        Me.txtPatientName.ReadOnly = True
        Me.txtPatientName.Size = New System.Drawing.Size(289, 20)
        Me.txtPatientName.TabIndex = 9
        '
        'lblPatientIdentity
        '
        Me.lblPatientIdentity.AutoSize = True
        Me.lblPatientIdentity.BorderColor = System.Drawing.Color.Black
        Me.lblPatientIdentity.BorderWidth = 1
        Me.lblPatientIdentity.Location = New System.Drawing.Point(358, 20)
        Me.lblPatientIdentity.Name = "lblPatientIdentity"
        Me.lblPatientIdentity.Size = New System.Drawing.Size(93, 13)
        Me.lblPatientIdentity.TabIndex = 10
        Me.lblPatientIdentity.Text = "Personbeteckning"
        '
        'txtPatientIdentity
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtPatientIdentity, True)
        Me.ErrorProvider.SetFieldType(Me.txtPatientIdentity, OPUS.UI.General.FieldType.STRING)
        Me.txtPatientIdentity.Location = New System.Drawing.Point(361, 36)
        Me.txtPatientIdentity.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.txtPatientIdentity, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPatientIdentity, 0)
        Me.txtPatientIdentity.Name = "txtPatientIdentity"
        Me.txtPatientIdentity.ReadOnly = True
        Me.txtPatientIdentity.Size = New System.Drawing.Size(157, 20)
        Me.txtPatientIdentity.TabIndex = 11
        '
        'lblExaminationType
        '
        Me.lblExaminationType.AutoSize = True
        Me.lblExaminationType.BorderColor = System.Drawing.Color.Black
        Me.lblExaminationType.BorderWidth = 1
        Me.lblExaminationType.Location = New System.Drawing.Point(17, 86)
        Me.lblExaminationType.Name = "lblExaminationType"
        Me.lblExaminationType.Size = New System.Drawing.Size(80, 13)
        Me.lblExaminationType.TabIndex = 13
        Me.lblExaminationType.Text = "Det är fråga om"
        '
        'btnIllness
        '
        Me.btnIllness.AutoSize = True
        Me.btnIllness.BackColor = System.Drawing.Color.Transparent
        Me.btnIllness.Location = New System.Drawing.Point(20, 114)
        Me.btnIllness.Name = "btnIllness"
        Me.btnIllness.Size = New System.Drawing.Size(188, 17)
        Me.btnIllness.TabIndex = 14
        Me.btnIllness.TabStop = True
        Me.btnIllness.Text = "sjukdom, graviditet eller förlossning"
        Me.btnIllness.UseVisualStyleBackColor = False
        '
        'btnVeteran
        '
        Me.btnVeteran.BackColor = System.Drawing.Color.Transparent
        Me.btnVeteran.Location = New System.Drawing.Point(20, 137)
        Me.btnVeteran.MaximumSize = New System.Drawing.Size(380, 200)
        Me.btnVeteran.Name = "btnVeteran"
        Me.btnVeteran.Size = New System.Drawing.Size(350, 40)
        Me.btnVeteran.TabIndex = 15
        Me.btnVeteran.TabStop = True
        Me.btnVeteran.Text = "behandling som frontveteran eller minröjare fått hos specialtandtekniker i samban" & _
            "d med helprotes"
        Me.btnVeteran.UseVisualStyleBackColor = False
        '
        'lblSelectTreatments
        '
        Me.lblSelectTreatments.AutoSize = True
        Me.lblSelectTreatments.BorderColor = System.Drawing.Color.Black
        Me.lblSelectTreatments.BorderWidth = 1
        Me.lblSelectTreatments.Enabled = False
        Me.lblSelectTreatments.Location = New System.Drawing.Point(17, 216)
        Me.lblSelectTreatments.Name = "lblSelectTreatments"
        Me.lblSelectTreatments.Size = New System.Drawing.Size(245, 13)
        Me.lblSelectTreatments.TabIndex = 16
        Me.lblSelectTreatments.Text = "Läkarordinerad undersöknings-/behandlingsåtgärd"
        '
        'cboAvailableTreatments
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboAvailableTreatments, True)
        Me.cboAvailableTreatments.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.cboAvailableTreatments, OPUS.UI.General.FieldType.STRING)
        Me.cboAvailableTreatments.FormattingEnabled = True
        Me.cboAvailableTreatments.IntegralHeight = False
        Me.cboAvailableTreatments.Location = New System.Drawing.Point(20, 233)
        Me.ErrorProvider.SetMaxSize(Me.cboAvailableTreatments, 0)
        Me.ErrorProvider.SetMinSize(Me.cboAvailableTreatments, 0)
        Me.cboAvailableTreatments.Name = "cboAvailableTreatments"
        Me.cboAvailableTreatments.Size = New System.Drawing.Size(367, 21)
        Me.cboAvailableTreatments.TabIndex = 17
        '
        'btnAddTreatment
        '
        Me.btnAddTreatment.BackColor = System.Drawing.Color.Transparent
        Me.btnAddTreatment.DockingControl = Nothing
        Me.btnAddTreatment.Enabled = False
        Me.btnAddTreatment.Location = New System.Drawing.Point(409, 231)
        Me.btnAddTreatment.Name = "btnAddTreatment"
        Me.btnAddTreatment.Size = New System.Drawing.Size(109, 23)
        Me.btnAddTreatment.TabIndex = 6
        Me.btnAddTreatment.Text = "Lägg till åtgärd"
        Me.btnAddTreatment.UseVisualStyleBackColor = False
        '
        'lstChosenTreatments
        '
        Me.lstChosenTreatments.Enabled = False
        Me.lstChosenTreatments.FormattingEnabled = True
        Me.lstChosenTreatments.Location = New System.Drawing.Point(20, 261)
        Me.lstChosenTreatments.Name = "lstChosenTreatments"
        Me.lstChosenTreatments.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstChosenTreatments.Size = New System.Drawing.Size(498, 108)
        Me.lstChosenTreatments.TabIndex = 18
        '
        'btnRemoveTreatment
        '
        Me.btnRemoveTreatment.BackColor = System.Drawing.Color.Transparent
        Me.btnRemoveTreatment.DockingControl = Nothing
        Me.btnRemoveTreatment.Enabled = False
        Me.btnRemoveTreatment.Location = New System.Drawing.Point(409, 375)
        Me.btnRemoveTreatment.Name = "btnRemoveTreatment"
        Me.btnRemoveTreatment.Size = New System.Drawing.Size(109, 23)
        Me.btnRemoveTreatment.TabIndex = 19
        Me.btnRemoveTreatment.Text = "Ta bort åtgärd"
        Me.btnRemoveTreatment.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.DockingControl = Nothing
        Me.btnSave.Enabled = False
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSave.Location = New System.Drawing.Point(402, 527)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(32, 32)
        Me.btnSave.TabIndex = 20
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'txtPrescriptionDate
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtPrescriptionDate, True)
        Me.ErrorProvider.SetFieldType(Me.txtPrescriptionDate, OPUS.UI.General.FieldType.STRING)
        Me.txtPrescriptionDate.Location = New System.Drawing.Point(378, 484)
        Me.txtPrescriptionDate.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.txtPrescriptionDate, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPrescriptionDate, 0)
        Me.txtPrescriptionDate.Name = "txtPrescriptionDate"
        Me.txtPrescriptionDate.ReadOnly = True
        Me.txtPrescriptionDate.Size = New System.Drawing.Size(140, 20)
        Me.txtPrescriptionDate.TabIndex = 24
        '
        'lblPrescriptionDate
        '
        Me.lblPrescriptionDate.AutoSize = True
        Me.lblPrescriptionDate.BorderColor = System.Drawing.Color.Black
        Me.lblPrescriptionDate.BorderWidth = 1
        Me.lblPrescriptionDate.Location = New System.Drawing.Point(375, 468)
        Me.lblPrescriptionDate.Name = "lblPrescriptionDate"
        Me.lblPrescriptionDate.Size = New System.Drawing.Size(89, 13)
        Me.lblPrescriptionDate.TabIndex = 23
        Me.lblPrescriptionDate.Text = "Ordinationsdatum"
        '
        'txtEmployeeNameAndIdCode
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtEmployeeNameAndIdCode, True)
        Me.ErrorProvider.SetFieldType(Me.txtEmployeeNameAndIdCode, OPUS.UI.General.FieldType.STRING)
        Me.txtEmployeeNameAndIdCode.Location = New System.Drawing.Point(20, 484)
        Me.txtEmployeeNameAndIdCode.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.txtEmployeeNameAndIdCode, 0)
        Me.ErrorProvider.SetMinSize(Me.txtEmployeeNameAndIdCode, 0)
        Me.txtEmployeeNameAndIdCode.Name = "txtEmployeeNameAndIdCode"
        Me.txtEmployeeNameAndIdCode.ReadOnly = True
        Me.txtEmployeeNameAndIdCode.Size = New System.Drawing.Size(310, 20)
        Me.txtEmployeeNameAndIdCode.TabIndex = 22
        '
        'lblEmployeeNameAndIdCode
        '
        Me.lblEmployeeNameAndIdCode.BorderColor = System.Drawing.Color.Black
        Me.lblEmployeeNameAndIdCode.BorderWidth = 1
        Me.lblEmployeeNameAndIdCode.Location = New System.Drawing.Point(17, 455)
        Me.lblEmployeeNameAndIdCode.Name = "lblEmployeeNameAndIdCode"
        Me.lblEmployeeNameAndIdCode.Size = New System.Drawing.Size(310, 26)
        Me.lblEmployeeNameAndIdCode.TabIndex = 21
        Me.lblEmployeeNameAndIdCode.Text = "Den ordinerande tandläkarens namn och identifikationskod"
        Me.lblEmployeeNameAndIdCode.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'grpPrescriptionGiven
        '
        Me.grpPrescriptionGiven.Controls.Add(Me.btnWithinPublicHealthcare)
        Me.grpPrescriptionGiven.Controls.Add(Me.btnWithinPrivateHealthcare)
        Me.grpPrescriptionGiven.Enabled = False
        Me.grpPrescriptionGiven.Location = New System.Drawing.Point(20, 375)
        Me.grpPrescriptionGiven.Name = "grpPrescriptionGiven"
        Me.grpPrescriptionGiven.Size = New System.Drawing.Size(350, 67)
        Me.grpPrescriptionGiven.TabIndex = 25
        Me.grpPrescriptionGiven.TabStop = False
        Me.grpPrescriptionGiven.Text = "Läkar- eller tandläkarordinationen given"
        '
        'btnWithinPublicHealthcare
        '
        Me.btnWithinPublicHealthcare.AutoSize = True
        Me.btnWithinPublicHealthcare.Location = New System.Drawing.Point(6, 43)
        Me.btnWithinPublicHealthcare.Name = "btnWithinPublicHealthcare"
        Me.btnWithinPublicHealthcare.Size = New System.Drawing.Size(221, 17)
        Me.btnWithinPublicHealthcare.TabIndex = 1
        Me.btnWithinPublicHealthcare.TabStop = True
        Me.btnWithinPublicHealthcare.Text = "inom den offentliga hälso- och sjukvården"
        Me.btnWithinPublicHealthcare.UseVisualStyleBackColor = True
        '
        'btnWithinPrivateHealthcare
        '
        Me.btnWithinPrivateHealthcare.AutoSize = True
        Me.btnWithinPrivateHealthcare.Checked = True
        Me.btnWithinPrivateHealthcare.Location = New System.Drawing.Point(7, 20)
        Me.btnWithinPrivateHealthcare.Name = "btnWithinPrivateHealthcare"
        Me.btnWithinPrivateHealthcare.Size = New System.Drawing.Size(171, 17)
        Me.btnWithinPrivateHealthcare.TabIndex = 0
        Me.btnWithinPrivateHealthcare.TabStop = True
        Me.btnWithinPrivateHealthcare.Text = "inom privat hälso- och sjukvård"
        Me.btnWithinPrivateHealthcare.UseVisualStyleBackColor = True
        '
        'frmExaminationRptFiSv3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(538, 571)
        Me.Controls.Add(Me.grpPrescriptionGiven)
        Me.Controls.Add(Me.txtPrescriptionDate)
        Me.Controls.Add(Me.lblPrescriptionDate)
        Me.Controls.Add(Me.txtEmployeeNameAndIdCode)
        Me.Controls.Add(Me.lblEmployeeNameAndIdCode)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRemoveTreatment)
        Me.Controls.Add(Me.lstChosenTreatments)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnAddTreatment)
        Me.Controls.Add(Me.cboAvailableTreatments)
        Me.Controls.Add(Me.lblSelectTreatments)
        Me.Controls.Add(Me.btnVeteran)
        Me.Controls.Add(Me.btnIllness)
        Me.Controls.Add(Me.lblExaminationType)
        Me.Controls.Add(Me.txtPatientIdentity)
        Me.Controls.Add(Me.lblPatientIdentity)
        Me.Controls.Add(Me.txtPatientName)
        Me.Controls.Add(Me.lblPatientName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(554, 610)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(554, 610)
        Me.Name = "frmExaminationRptFiSv3"
        Me.Text = "frmExaminationRptFiSv3"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrescriptionGiven.ResumeLayout(False)
        Me.grpPrescriptionGiven.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnPrint As OPUS.UI.General.OpusButton
    Friend WithEvents btnClose As OPUS.UI.General.OpusButton
    Friend WithEvents lblPatientName As OPUS.UI.General.OpusLabel
    Friend WithEvents txtPatientName As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblPatientIdentity As OPUS.UI.General.OpusLabel
    Friend WithEvents txtPatientIdentity As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblExaminationType As OPUS.UI.General.OpusLabel
    Friend WithEvents btnIllness As OPUS.UI.General.OpusRadioButton
    Friend WithEvents btnVeteran As OPUS.UI.General.OpusRadioButton
    Friend WithEvents lblSelectTreatments As OPUS.UI.General.OpusLabel
    Friend WithEvents cboAvailableTreatments As OPUS.UI.General.OpusComboBox
    Friend WithEvents btnAddTreatment As OPUS.UI.General.OpusButton
    Friend WithEvents lstChosenTreatments As OPUS.UI.General.OpusListBox
    Friend WithEvents btnRemoveTreatment As OPUS.UI.General.OpusButton
    Private WithEvents btnSave As OPUS.UI.General.OpusButton
    Friend WithEvents txtPrescriptionDate As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblPrescriptionDate As OPUS.UI.General.OpusLabel
    Friend WithEvents txtEmployeeNameAndIdCode As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblEmployeeNameAndIdCode As OPUS.UI.General.OpusLabel
    Friend WithEvents grpPrescriptionGiven As OPUS.UI.General.OpusGroupBox
    Friend WithEvents btnWithinPublicHealthcare As OPUS.UI.General.OpusRadioButton
    Friend WithEvents btnWithinPrivateHealthcare As OPUS.UI.General.OpusRadioButton
End Class
