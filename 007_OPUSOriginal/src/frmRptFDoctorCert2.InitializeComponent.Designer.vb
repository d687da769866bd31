Partial Class frmRptFDoctorCert2
    Inherits OPUS.UI.General.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._cmdSave_1 = New OPUS.UI.General.OpusButton
        Me.cmdCancel = New OPUS.UI.General.OpusButton
        Me.chkPrint = New OPUS.UI.General.OpusCheckBox
        Me.chkPrintInSwedish = New OPUS.UI.General.OpusCheckBox
        Me.grpWorkCapacity = New OPUS.UI.General.OpusGroupBox
        Me.OpusLabel1 = New OPUS.UI.General.OpusLabel
        Me.dtpIncapacityEnd = New OPUS.UI.General.OpusDateTimePicker
        Me.dtpIncapacityStart = New OPUS.UI.General.OpusDateTimePicker
        Me.dtpWorkCapacityDate = New OPUS.UI.General.OpusDateTimePicker
        Me.lblWorkIncapacityStart = New OPUS.UI.General.OpusLabel
        Me.lblWorkIncapacityDiagnosisDate = New OPUS.UI.General.OpusLabel
        Me.txtAdditionalInfo = New OPUS.UI.General.OpusTextBox
        Me.txtWorkCapacity = New OPUS.UI.General.OpusTextBox
        Me.txtHandicap = New OPUS.UI.General.OpusTextBox
        Me.grpRehab = New OPUS.UI.General.OpusGroupBox
        Me.lblAdvocatedRehab = New OPUS.UI.General.OpusLabel
        Me.txtRehabWhere = New OPUS.UI.General.OpusTextBox
        Me.chkRehabVocational = New OPUS.UI.General.OpusCheckBox
        Me.chkRehabRefered = New OPUS.UI.General.OpusCheckBox
        Me.chkRehabMedical = New OPUS.UI.General.OpusCheckBox
        Me.chkRehabNotNeeded = New OPUS.UI.General.OpusCheckBox
        Me.chkRehabExamination = New OPUS.UI.General.OpusCheckBox
        Me.grpConcern = New OPUS.UI.General.OpusGroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblDonationDate = New OPUS.UI.General.OpusLabel
        Me.dtpDonorExamDate = New OPUS.UI.General.OpusDateTimePicker
        Me.dtpDonationDate = New OPUS.UI.General.OpusDateTimePicker
        Me.lblDonorExaminationDate = New OPUS.UI.General.OpusLabel
        Me.txtDonatedTissue = New OPUS.UI.General.OpusTextBox
        Me.txtOccupationalDiseaseDescription = New OPUS.UI.General.OpusTextBox
        Me.chkOrganDonation = New OPUS.UI.General.OpusCheckBox
        Me.chkWorkInjury = New OPUS.UI.General.OpusCheckBox
        Me.txtAccidentOther = New OPUS.UI.General.OpusTextBox
        Me.chkAccidentOther = New OPUS.UI.General.OpusCheckBox
        Me.chkTrafficInjury = New OPUS.UI.General.OpusCheckBox
        Me.chkAccidentSpareTime = New OPUS.UI.General.OpusCheckBox
        Me.chkAccidentWork = New OPUS.UI.General.OpusCheckBox
        Me.grpPatient = New OPUS.UI.General.OpusGroupBox
        Me.txtOccupation = New OPUS.UI.General.OpusTextBox
        Me.lblOccupation = New OPUS.UI.General.OpusLabel
        Me.txtEmployeer = New OPUS.UI.General.OpusTextBox
        Me.txtEmployment = New OPUS.UI.General.OpusTextBox
        Me.lblSSNCaption = New OPUS.UI.General.OpusLabel
        Me.lblSSN = New OPUS.UI.General.OpusLabel
        Me.lblName = New OPUS.UI.General.OpusLabel
        Me.lblAddress = New OPUS.UI.General.OpusLabel
        Me.lblZipCode = New OPUS.UI.General.OpusLabel
        Me.lblCity = New OPUS.UI.General.OpusLabel
        Me.lblPhone = New OPUS.UI.General.OpusLabel
        Me.lblPhoneCaption = New OPUS.UI.General.OpusLabel
        Me.lblEmployment = New OPUS.UI.General.OpusLabel
        Me.lblEmployeer = New OPUS.UI.General.OpusLabel
        Me._cmdSave_0 = New OPUS.UI.General.OpusButton
        Me.lblWorkCapacity = New OPUS.UI.General.OpusLabel
        Me.lblHandicap = New OPUS.UI.General.OpusLabel
        Me.cmdSave = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.chkAdditionalInfoInSeparateDocument = New OPUS.UI.General.OpusCheckBox
        Me.txtOtherDiseaseCode = New OPUS.UI.General.OpusTextBox
        Me.txtPrimaryAfflictionCode = New OPUS.UI.General.OpusTextBox
        Me.grpCertificatePurpose = New OPUS.UI.General.OpusGroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.rbReasonOther = New OPUS.UI.General.OpusRadioButton
        Me.txtReasonOther = New OPUS.UI.General.OpusTextBox
        Me.rbSicknessBenefit = New OPUS.UI.General.OpusRadioButton
        Me.rbStatementOfOccupationalHealth = New OPUS.UI.General.OpusRadioButton
        Me.btnAddPrimaryAffliction = New OPUS.UI.General.OpusButton
        Me.btnAddSecondaryAffliction = New OPUS.UI.General.OpusButton
        Me.grpAfflictions = New OPUS.UI.General.OpusGroupBox
        Me.btnAddAnotherSecondaryAffliction = New OPUS.UI.General.OpusButton
        Me.txtOtherDisease2 = New OPUS.UI.General.OpusTextBox
        Me.txtOtherDisease2Code = New OPUS.UI.General.OpusTextBox
        Me.grpAdditionalInfo = New OPUS.UI.General.OpusGroupBox
        Me.grpStatement = New OPUS.UI.General.OpusGroupBox
        Me.lblCapacityInvestigation = New OPUS.UI.General.OpusLabel
        Me.lblStatementCapacity = New OPUS.UI.General.OpusLabel
        Me.txtStatementInvestigation = New OPUS.UI.General.OpusTextBox
        Me.txtStatementWorkCapacity = New OPUS.UI.General.OpusTextBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWorkCapacity.SuspendLayout()
        Me.grpRehab.SuspendLayout()
        Me.grpConcern.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grpPatient.SuspendLayout()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCertificatePurpose.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpAfflictions.SuspendLayout()
        Me.grpAdditionalInfo.SuspendLayout()
        Me.grpStatement.SuspendLayout()
        Me.SuspendLayout()
        '
        '_cmdSave_1
        '
        Me._cmdSave_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._cmdSave_1.BackColor = System.Drawing.Color.Transparent
        Me._cmdSave_1.DockingControl = Nothing
        Me._cmdSave_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSave_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.SetIndex(Me._cmdSave_1, CType(1, Short))
        Me._cmdSave_1.Location = New System.Drawing.Point(601, 663)
        Me._cmdSave_1.Name = "_cmdSave_1"
        Me._cmdSave_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSave_1.Size = New System.Drawing.Size(75, 23)
        Me._cmdSave_1.TabIndex = 11
        Me._cmdSave_1.Text = "&Skriv ut"
        Me._cmdSave_1.UseVisualStyleBackColor = False
        Me._cmdSave_1.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(682, 663)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.TabStop = False
        Me.cmdCancel.Text = "&Avbryt"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'chkPrint
        '
        Me.chkPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrint.Checked = True
        Me.chkPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrint.DockingControl = Nothing
        Me.chkPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrint.Location = New System.Drawing.Point(389, 577)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrint.Size = New System.Drawing.Size(133, 21)
        Me.chkPrint.TabIndex = 8
        Me.chkPrint.Text = "Utskrift"
        Me.chkPrint.UseVisualStyleBackColor = False
        '
        'chkPrintInSwedish
        '
        Me.chkPrintInSwedish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrintInSwedish.DockingControl = Nothing
        Me.chkPrintInSwedish.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintInSwedish.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintInSwedish.Location = New System.Drawing.Point(389, 604)
        Me.chkPrintInSwedish.Name = "chkPrintInSwedish"
        Me.chkPrintInSwedish.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintInSwedish.Size = New System.Drawing.Size(155, 21)
        Me.chkPrintInSwedish.TabIndex = 9
        Me.chkPrintInSwedish.Text = "Print report in swedish"
        Me.chkPrintInSwedish.UseVisualStyleBackColor = False
        '
        'grpWorkCapacity
        '
        Me.grpWorkCapacity.Controls.Add(Me.OpusLabel1)
        Me.grpWorkCapacity.Controls.Add(Me.dtpIncapacityEnd)
        Me.grpWorkCapacity.Controls.Add(Me.dtpIncapacityStart)
        Me.grpWorkCapacity.Controls.Add(Me.dtpWorkCapacityDate)
        Me.grpWorkCapacity.Controls.Add(Me.lblWorkIncapacityStart)
        Me.grpWorkCapacity.Controls.Add(Me.lblWorkIncapacityDiagnosisDate)
        Me.grpWorkCapacity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpWorkCapacity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpWorkCapacity.Location = New System.Drawing.Point(389, 6)
        Me.grpWorkCapacity.Name = "grpWorkCapacity"
        Me.grpWorkCapacity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpWorkCapacity.Size = New System.Drawing.Size(377, 92)
        Me.grpWorkCapacity.TabIndex = 4
        Me.grpWorkCapacity.TabStop = False
        Me.grpWorkCapacity.Text = "Tiden för arbetsoförmåga"
        '
        'OpusLabel1
        '
        Me.OpusLabel1.AutoSize = True
        Me.OpusLabel1.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel1.BorderWidth = 1
        Me.OpusLabel1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusLabel1.Location = New System.Drawing.Point(99, 31)
        Me.OpusLabel1.Name = "OpusLabel1"
        Me.OpusLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel1.Size = New System.Drawing.Size(11, 14)
        Me.OpusLabel1.TabIndex = 56
        Me.OpusLabel1.Text = "-"
        '
        'dtpIncapacityEnd
        '
        Me.dtpIncapacityEnd.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpIncapacityEnd.Location = New System.Drawing.Point(113, 29)
        Me.dtpIncapacityEnd.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtpIncapacityEnd.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpIncapacityEnd.Name = "dtpIncapacityEnd"
        Me.dtpIncapacityEnd.Size = New System.Drawing.Size(88, 20)
        Me.dtpIncapacityEnd.TabIndex = 1
        '
        'dtpIncapacityStart
        '
        Me.dtpIncapacityStart.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpIncapacityStart.Location = New System.Drawing.Point(8, 29)
        Me.dtpIncapacityStart.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtpIncapacityStart.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpIncapacityStart.Name = "dtpIncapacityStart"
        Me.dtpIncapacityStart.Size = New System.Drawing.Size(88, 20)
        Me.dtpIncapacityStart.TabIndex = 0
        '
        'dtpWorkCapacityDate
        '
        Me.dtpWorkCapacityDate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpWorkCapacityDate.Location = New System.Drawing.Point(11, 65)
        Me.dtpWorkCapacityDate.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtpWorkCapacityDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpWorkCapacityDate.Name = "dtpWorkCapacityDate"
        Me.dtpWorkCapacityDate.Size = New System.Drawing.Size(88, 20)
        Me.dtpWorkCapacityDate.TabIndex = 2
        '
        'lblWorkIncapacityStart
        '
        Me.lblWorkIncapacityStart.AutoSize = True
        Me.lblWorkIncapacityStart.BorderColor = System.Drawing.Color.Black
        Me.lblWorkIncapacityStart.BorderWidth = 1
        Me.lblWorkIncapacityStart.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkIncapacityStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWorkIncapacityStart.Location = New System.Drawing.Point(8, 16)
        Me.lblWorkIncapacityStart.Name = "lblWorkIncapacityStart"
        Me.lblWorkIncapacityStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWorkIncapacityStart.Size = New System.Drawing.Size(41, 14)
        Me.lblWorkIncapacityStart.TabIndex = 55
        Me.lblWorkIncapacityStart.Text = "Starttid"
        '
        'lblWorkIncapacityDiagnosisDate
        '
        Me.lblWorkIncapacityDiagnosisDate.AutoSize = True
        Me.lblWorkIncapacityDiagnosisDate.BorderColor = System.Drawing.Color.Black
        Me.lblWorkIncapacityDiagnosisDate.BorderWidth = 1
        Me.lblWorkIncapacityDiagnosisDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkIncapacityDiagnosisDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWorkIncapacityDiagnosisDate.Location = New System.Drawing.Point(8, 52)
        Me.lblWorkIncapacityDiagnosisDate.Name = "lblWorkIncapacityDiagnosisDate"
        Me.lblWorkIncapacityDiagnosisDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWorkIncapacityDiagnosisDate.Size = New System.Drawing.Size(204, 14)
        Me.lblWorkIncapacityDiagnosisDate.TabIndex = 54
        Me.lblWorkIncapacityDiagnosisDate.Text = "Datum då arbetsoförmåga konstaterades"
        '
        'txtAdditionalInfo
        '
        Me.txtAdditionalInfo.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAdditionalInfo, True)
        Me.txtAdditionalInfo.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtAdditionalInfo, OPUS.UI.General.FieldType.LongString)
        Me.txtAdditionalInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdditionalInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdditionalInfo.Location = New System.Drawing.Point(8, 19)
        Me.txtAdditionalInfo.MaxLength = 1000
        Me.ErrorProvider.SetMaxSize(Me.txtAdditionalInfo, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAdditionalInfo, 0)
        Me.txtAdditionalInfo.Multiline = True
        Me.txtAdditionalInfo.Name = "txtAdditionalInfo"
        Me.txtAdditionalInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdditionalInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAdditionalInfo.Size = New System.Drawing.Size(363, 73)
        Me.txtAdditionalInfo.TabIndex = 0
        '
        'txtWorkCapacity
        '
        Me.txtWorkCapacity.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtWorkCapacity, True)
        Me.txtWorkCapacity.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtWorkCapacity, OPUS.UI.General.FieldType.LongString)
        Me.txtWorkCapacity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkCapacity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWorkCapacity.Location = New System.Drawing.Point(6, 80)
        Me.txtWorkCapacity.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.txtWorkCapacity, 0)
        Me.ErrorProvider.SetMinSize(Me.txtWorkCapacity, 0)
        Me.txtWorkCapacity.Name = "txtWorkCapacity"
        Me.txtWorkCapacity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWorkCapacity.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWorkCapacity.Size = New System.Drawing.Size(222, 20)
        Me.txtWorkCapacity.TabIndex = 3
        '
        'txtHandicap
        '
        Me.txtHandicap.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtHandicap, True)
        Me.txtHandicap.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtHandicap, OPUS.UI.General.FieldType.LongString)
        Me.txtHandicap.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHandicap.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHandicap.Location = New System.Drawing.Point(6, 37)
        Me.txtHandicap.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.txtHandicap, 0)
        Me.ErrorProvider.SetMinSize(Me.txtHandicap, 0)
        Me.txtHandicap.Name = "txtHandicap"
        Me.txtHandicap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHandicap.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHandicap.Size = New System.Drawing.Size(222, 20)
        Me.txtHandicap.TabIndex = 0
        '
        'grpRehab
        '
        Me.grpRehab.Controls.Add(Me.lblAdvocatedRehab)
        Me.grpRehab.Controls.Add(Me.txtRehabWhere)
        Me.grpRehab.Controls.Add(Me.chkRehabVocational)
        Me.grpRehab.Controls.Add(Me.chkRehabRefered)
        Me.grpRehab.Controls.Add(Me.chkRehabMedical)
        Me.grpRehab.Controls.Add(Me.chkRehabNotNeeded)
        Me.grpRehab.Controls.Add(Me.chkRehabExamination)
        Me.grpRehab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRehab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpRehab.Location = New System.Drawing.Point(389, 104)
        Me.grpRehab.Name = "grpRehab"
        Me.grpRehab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpRehab.Size = New System.Drawing.Size(377, 161)
        Me.grpRehab.TabIndex = 5
        Me.grpRehab.TabStop = False
        Me.grpRehab.Text = "Rehabiliteringsbehov"
        '
        'lblAdvocatedRehab
        '
        Me.lblAdvocatedRehab.AutoSize = True
        Me.lblAdvocatedRehab.BorderColor = System.Drawing.Color.Black
        Me.lblAdvocatedRehab.BorderWidth = 1
        Me.lblAdvocatedRehab.Location = New System.Drawing.Point(8, 82)
        Me.lblAdvocatedRehab.Name = "lblAdvocatedRehab"
        Me.lblAdvocatedRehab.Size = New System.Drawing.Size(51, 14)
        Me.lblAdvocatedRehab.TabIndex = 26
        Me.lblAdvocatedRehab.Text = "Förordas"
        '
        'txtRehabWhere
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtRehabWhere, True)
        Me.txtRehabWhere.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtRehabWhere, OPUS.UI.General.FieldType.LongString)
        Me.txtRehabWhere.Location = New System.Drawing.Point(8, 48)
        Me.txtRehabWhere.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtRehabWhere, 0)
        Me.ErrorProvider.SetMinSize(Me.txtRehabWhere, 0)
        Me.txtRehabWhere.Name = "txtRehabWhere"
        Me.txtRehabWhere.Size = New System.Drawing.Size(363, 20)
        Me.txtRehabWhere.TabIndex = 2
        '
        'chkRehabVocational
        '
        Me.chkRehabVocational.DockingControl = Nothing
        Me.chkRehabVocational.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRehabVocational.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRehabVocational.Location = New System.Drawing.Point(8, 129)
        Me.chkRehabVocational.Name = "chkRehabVocational"
        Me.chkRehabVocational.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRehabVocational.Size = New System.Drawing.Size(334, 17)
        Me.chkRehabVocational.TabIndex = 5
        Me.chkRehabVocational.Text = "Yrkesinriktad rehabilitering"
        Me.chkRehabVocational.UseVisualStyleBackColor = False
        '
        'chkRehabRefered
        '
        Me.chkRehabRefered.DockingControl = Nothing
        Me.chkRehabRefered.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRehabRefered.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRehabRefered.Location = New System.Drawing.Point(8, 31)
        Me.chkRehabRefered.Name = "chkRehabRefered"
        Me.chkRehabRefered.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRehabRefered.Size = New System.Drawing.Size(334, 17)
        Me.chkRehabRefered.TabIndex = 1
        Me.chkRehabRefered.Text = "Hänvisad till rehabilitering eller behovsutredning, vart?"
        Me.chkRehabRefered.UseVisualStyleBackColor = False
        '
        'chkRehabMedical
        '
        Me.chkRehabMedical.DockingControl = Nothing
        Me.chkRehabMedical.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRehabMedical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRehabMedical.Location = New System.Drawing.Point(8, 114)
        Me.chkRehabMedical.Name = "chkRehabMedical"
        Me.chkRehabMedical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRehabMedical.Size = New System.Drawing.Size(334, 17)
        Me.chkRehabMedical.TabIndex = 4
        Me.chkRehabMedical.Text = "Medicinsk rehabilitering"
        Me.chkRehabMedical.UseVisualStyleBackColor = False
        '
        'chkRehabNotNeeded
        '
        Me.chkRehabNotNeeded.DockingControl = Nothing
        Me.chkRehabNotNeeded.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRehabNotNeeded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRehabNotNeeded.Location = New System.Drawing.Point(8, 16)
        Me.chkRehabNotNeeded.Name = "chkRehabNotNeeded"
        Me.chkRehabNotNeeded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRehabNotNeeded.Size = New System.Drawing.Size(334, 17)
        Me.chkRehabNotNeeded.TabIndex = 0
        Me.chkRehabNotNeeded.Text = "Behövs inte"
        Me.chkRehabNotNeeded.UseVisualStyleBackColor = False
        '
        'chkRehabExamination
        '
        Me.chkRehabExamination.DockingControl = Nothing
        Me.chkRehabExamination.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRehabExamination.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRehabExamination.Location = New System.Drawing.Point(8, 99)
        Me.chkRehabExamination.Name = "chkRehabExamination"
        Me.chkRehabExamination.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRehabExamination.Size = New System.Drawing.Size(334, 17)
        Me.chkRehabExamination.TabIndex = 3
        Me.chkRehabExamination.Text = "Utredning av rehabiliteringsbehov"
        Me.chkRehabExamination.UseVisualStyleBackColor = False
        '
        'grpConcern
        '
        Me.grpConcern.Controls.Add(Me.TableLayoutPanel2)
        Me.grpConcern.Controls.Add(Me.txtDonatedTissue)
        Me.grpConcern.Controls.Add(Me.txtOccupationalDiseaseDescription)
        Me.grpConcern.Controls.Add(Me.chkOrganDonation)
        Me.grpConcern.Controls.Add(Me.chkWorkInjury)
        Me.grpConcern.Controls.Add(Me.txtAccidentOther)
        Me.grpConcern.Controls.Add(Me.chkAccidentOther)
        Me.grpConcern.Controls.Add(Me.chkTrafficInjury)
        Me.grpConcern.Controls.Add(Me.chkAccidentSpareTime)
        Me.grpConcern.Controls.Add(Me.chkAccidentWork)
        Me.grpConcern.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpConcern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpConcern.Location = New System.Drawing.Point(6, 451)
        Me.grpConcern.Name = "grpConcern"
        Me.grpConcern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpConcern.Size = New System.Drawing.Size(377, 244)
        Me.grpConcern.TabIndex = 3
        Me.grpConcern.TabStop = False
        Me.grpConcern.Text = "Det är en fråga om"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDonationDate, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpDonorExamDate, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpDonationDate, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDonorExaminationDate, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 188)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(273, 52)
        Me.TableLayoutPanel2.TabIndex = 63
        '
        'lblDonationDate
        '
        Me.lblDonationDate.AutoSize = True
        Me.lblDonationDate.BorderColor = System.Drawing.Color.Black
        Me.lblDonationDate.BorderWidth = 1
        Me.lblDonationDate.Location = New System.Drawing.Point(0, 33)
        Me.lblDonationDate.Margin = New System.Windows.Forms.Padding(0, 7, 3, 0)
        Me.lblDonationDate.Name = "lblDonationDate"
        Me.lblDonationDate.Size = New System.Drawing.Size(167, 14)
        Me.lblDonationDate.TabIndex = 62
        Me.lblDonationDate.Text = "Tidpunkt för donationsåtgärderna"
        '
        'dtpDonorExamDate
        '
        Me.dtpDonorExamDate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpDonorExamDate.Enabled = False
        Me.dtpDonorExamDate.Location = New System.Drawing.Point(182, 3)
        Me.dtpDonorExamDate.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtpDonorExamDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDonorExamDate.Name = "dtpDonorExamDate"
        Me.dtpDonorExamDate.Size = New System.Drawing.Size(88, 20)
        Me.dtpDonorExamDate.TabIndex = 9
        '
        'dtpDonationDate
        '
        Me.dtpDonationDate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpDonationDate.Enabled = False
        Me.dtpDonationDate.Location = New System.Drawing.Point(182, 29)
        Me.dtpDonationDate.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtpDonationDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDonationDate.Name = "dtpDonationDate"
        Me.dtpDonationDate.Size = New System.Drawing.Size(88, 20)
        Me.dtpDonationDate.TabIndex = 10
        '
        'lblDonorExaminationDate
        '
        Me.lblDonorExaminationDate.AutoSize = True
        Me.lblDonorExaminationDate.BorderColor = System.Drawing.Color.Black
        Me.lblDonorExaminationDate.BorderWidth = 1
        Me.lblDonorExaminationDate.Location = New System.Drawing.Point(0, 7)
        Me.lblDonorExaminationDate.Margin = New System.Windows.Forms.Padding(0, 7, 3, 0)
        Me.lblDonorExaminationDate.Name = "lblDonorExaminationDate"
        Me.lblDonorExaminationDate.Size = New System.Drawing.Size(176, 14)
        Me.lblDonorExaminationDate.TabIndex = 60
        Me.lblDonorExaminationDate.Text = "Tidpunkt undersökning av donatorn"
        '
        'txtDonatedTissue
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtDonatedTissue, True)
        Me.txtDonatedTissue.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtDonatedTissue, OPUS.UI.General.FieldType.LongString)
        Me.txtDonatedTissue.Location = New System.Drawing.Point(6, 160)
        Me.txtDonatedTissue.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtDonatedTissue, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDonatedTissue, 0)
        Me.txtDonatedTissue.Name = "txtDonatedTissue"
        Me.txtDonatedTissue.Size = New System.Drawing.Size(362, 20)
        Me.txtDonatedTissue.TabIndex = 8
        '
        'txtOccupationalDiseaseDescription
        '
        Me.txtOccupationalDiseaseDescription.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtOccupationalDiseaseDescription, True)
        Me.txtOccupationalDiseaseDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtOccupationalDiseaseDescription.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtOccupationalDiseaseDescription, OPUS.UI.General.FieldType.LongString)
        Me.txtOccupationalDiseaseDescription.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOccupationalDiseaseDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOccupationalDiseaseDescription.Location = New System.Drawing.Point(6, 112)
        Me.txtOccupationalDiseaseDescription.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtOccupationalDiseaseDescription, 0)
        Me.ErrorProvider.SetMinSize(Me.txtOccupationalDiseaseDescription, 0)
        Me.txtOccupationalDiseaseDescription.Name = "txtOccupationalDiseaseDescription"
        Me.txtOccupationalDiseaseDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOccupationalDiseaseDescription.Size = New System.Drawing.Size(365, 20)
        Me.txtOccupationalDiseaseDescription.TabIndex = 6
        '
        'chkOrganDonation
        '
        Me.chkOrganDonation.DockingControl = Nothing
        Me.chkOrganDonation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOrganDonation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOrganDonation.Location = New System.Drawing.Point(6, 141)
        Me.chkOrganDonation.Name = "chkOrganDonation"
        Me.chkOrganDonation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOrganDonation.Size = New System.Drawing.Size(280, 17)
        Me.chkOrganDonation.TabIndex = 7
        Me.chkOrganDonation.Text = "Donation av organ eller vävnad, vilken?"
        Me.chkOrganDonation.UseVisualStyleBackColor = False
        '
        'chkWorkInjury
        '
        Me.chkWorkInjury.AutoSize = True
        Me.chkWorkInjury.DockingControl = Nothing
        Me.chkWorkInjury.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWorkInjury.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWorkInjury.Location = New System.Drawing.Point(6, 94)
        Me.chkWorkInjury.Name = "chkWorkInjury"
        Me.chkWorkInjury.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWorkInjury.Size = New System.Drawing.Size(257, 18)
        Me.chkWorkInjury.TabIndex = 5
        Me.chkWorkInjury.Text = "Yrkessjukdom eller misstanke om yrkessjukdom:"
        Me.chkWorkInjury.UseVisualStyleBackColor = False
        '
        'txtAccidentOther
        '
        Me.txtAccidentOther.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAccidentOther, True)
        Me.txtAccidentOther.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccidentOther.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtAccidentOther, OPUS.UI.General.FieldType.LongString)
        Me.txtAccidentOther.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccidentOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccidentOther.Location = New System.Drawing.Point(6, 68)
        Me.txtAccidentOther.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtAccidentOther, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAccidentOther, 0)
        Me.txtAccidentOther.Name = "txtAccidentOther"
        Me.txtAccidentOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccidentOther.Size = New System.Drawing.Size(362, 20)
        Me.txtAccidentOther.TabIndex = 4
        '
        'chkAccidentOther
        '
        Me.chkAccidentOther.DockingControl = Nothing
        Me.chkAccidentOther.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAccidentOther.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccidentOther.Location = New System.Drawing.Point(6, 50)
        Me.chkAccidentOther.Name = "chkAccidentOther"
        Me.chkAccidentOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccidentOther.Size = New System.Drawing.Size(280, 17)
        Me.chkAccidentOther.TabIndex = 3
        Me.chkAccidentOther.Text = "Annat olycksfall, hurdant?"
        Me.chkAccidentOther.UseVisualStyleBackColor = False
        '
        'chkTrafficInjury
        '
        Me.chkTrafficInjury.DockingControl = Nothing
        Me.chkTrafficInjury.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTrafficInjury.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTrafficInjury.Location = New System.Drawing.Point(161, 16)
        Me.chkTrafficInjury.Name = "chkTrafficInjury"
        Me.chkTrafficInjury.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTrafficInjury.Size = New System.Drawing.Size(226, 17)
        Me.chkTrafficInjury.TabIndex = 1
        Me.chkTrafficInjury.Text = "Skada till följd av trafikolycka"
        Me.chkTrafficInjury.UseVisualStyleBackColor = False
        '
        'chkAccidentSpareTime
        '
        Me.chkAccidentSpareTime.DockingControl = Nothing
        Me.chkAccidentSpareTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAccidentSpareTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccidentSpareTime.Location = New System.Drawing.Point(6, 32)
        Me.chkAccidentSpareTime.Name = "chkAccidentSpareTime"
        Me.chkAccidentSpareTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccidentSpareTime.Size = New System.Drawing.Size(280, 17)
        Me.chkAccidentSpareTime.TabIndex = 2
        Me.chkAccidentSpareTime.Text = "Olycksfall på fritiden"
        Me.chkAccidentSpareTime.UseVisualStyleBackColor = False
        '
        'chkAccidentWork
        '
        Me.chkAccidentWork.DockingControl = Nothing
        Me.chkAccidentWork.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAccidentWork.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAccidentWork.Location = New System.Drawing.Point(6, 16)
        Me.chkAccidentWork.Name = "chkAccidentWork"
        Me.chkAccidentWork.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAccidentWork.Size = New System.Drawing.Size(191, 17)
        Me.chkAccidentWork.TabIndex = 0
        Me.chkAccidentWork.Text = "Olycksfall i arbetet"
        Me.chkAccidentWork.UseVisualStyleBackColor = False
        '
        'grpPatient
        '
        Me.grpPatient.Controls.Add(Me.txtOccupation)
        Me.grpPatient.Controls.Add(Me.lblOccupation)
        Me.grpPatient.Controls.Add(Me.txtEmployeer)
        Me.grpPatient.Controls.Add(Me.txtEmployment)
        Me.grpPatient.Controls.Add(Me.lblSSNCaption)
        Me.grpPatient.Controls.Add(Me.lblSSN)
        Me.grpPatient.Controls.Add(Me.lblName)
        Me.grpPatient.Controls.Add(Me.lblAddress)
        Me.grpPatient.Controls.Add(Me.lblZipCode)
        Me.grpPatient.Controls.Add(Me.lblCity)
        Me.grpPatient.Controls.Add(Me.lblPhone)
        Me.grpPatient.Controls.Add(Me.lblPhoneCaption)
        Me.grpPatient.Controls.Add(Me.lblEmployment)
        Me.grpPatient.Controls.Add(Me.lblEmployeer)
        Me.grpPatient.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPatient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpPatient.Location = New System.Drawing.Point(6, 104)
        Me.grpPatient.Name = "grpPatient"
        Me.grpPatient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpPatient.Size = New System.Drawing.Size(377, 201)
        Me.grpPatient.TabIndex = 1
        Me.grpPatient.TabStop = False
        Me.grpPatient.Text = "Patientuppgifter"
        '
        'txtOccupation
        '
        Me.txtOccupation.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtOccupation, True)
        Me.txtOccupation.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtOccupation, OPUS.UI.General.FieldType.LongString)
        Me.txtOccupation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOccupation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOccupation.Location = New System.Drawing.Point(188, 133)
        Me.txtOccupation.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtOccupation, 0)
        Me.ErrorProvider.SetMinSize(Me.txtOccupation, 0)
        Me.txtOccupation.Name = "txtOccupation"
        Me.txtOccupation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOccupation.Size = New System.Drawing.Size(183, 20)
        Me.txtOccupation.TabIndex = 1
        '
        'lblOccupation
        '
        Me.lblOccupation.AutoSize = True
        Me.lblOccupation.BorderColor = System.Drawing.Color.Black
        Me.lblOccupation.BorderWidth = 1
        Me.lblOccupation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOccupation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOccupation.Location = New System.Drawing.Point(185, 116)
        Me.lblOccupation.Name = "lblOccupation"
        Me.lblOccupation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOccupation.Size = New System.Drawing.Size(30, 14)
        Me.lblOccupation.TabIndex = 13
        Me.lblOccupation.Text = "Yrke"
        '
        'txtEmployeer
        '
        Me.txtEmployeer.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtEmployeer, True)
        Me.txtEmployeer.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtEmployeer, OPUS.UI.General.FieldType.LongString)
        Me.txtEmployeer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmployeer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmployeer.Location = New System.Drawing.Point(6, 174)
        Me.txtEmployeer.MaxLength = 150
        Me.ErrorProvider.SetMaxSize(Me.txtEmployeer, 0)
        Me.ErrorProvider.SetMinSize(Me.txtEmployeer, 0)
        Me.txtEmployeer.Name = "txtEmployeer"
        Me.txtEmployeer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmployeer.Size = New System.Drawing.Size(365, 20)
        Me.txtEmployeer.TabIndex = 2
        '
        'txtEmployment
        '
        Me.txtEmployment.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtEmployment, True)
        Me.txtEmployment.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtEmployment, OPUS.UI.General.FieldType.LongString)
        Me.txtEmployment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmployment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmployment.Location = New System.Drawing.Point(6, 133)
        Me.txtEmployment.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtEmployment, 0)
        Me.ErrorProvider.SetMinSize(Me.txtEmployment, 0)
        Me.txtEmployment.Name = "txtEmployment"
        Me.txtEmployment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmployment.Size = New System.Drawing.Size(176, 20)
        Me.txtEmployment.TabIndex = 0
        '
        'lblSSNCaption
        '
        Me.lblSSNCaption.BorderColor = System.Drawing.Color.Black
        Me.lblSSNCaption.BorderWidth = 1
        Me.lblSSNCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSNCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSSNCaption.Location = New System.Drawing.Point(187, 78)
        Me.lblSSNCaption.Name = "lblSSNCaption"
        Me.lblSSNCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSSNCaption.Size = New System.Drawing.Size(160, 17)
        Me.lblSSNCaption.TabIndex = 12
        Me.lblSSNCaption.Text = "Personbeteckning / födelsetid"
        '
        'lblSSN
        '
        Me.lblSSN.BorderColor = System.Drawing.Color.Black
        Me.lblSSN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSSN.BorderWidth = 1
        Me.lblSSN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSSN.Location = New System.Drawing.Point(188, 96)
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSSN.Size = New System.Drawing.Size(183, 19)
        Me.lblSSN.TabIndex = 11
        '
        'lblName
        '
        Me.lblName.BorderColor = System.Drawing.Color.Black
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblName.BorderWidth = 1
        Me.lblName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(6, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(365, 19)
        Me.lblName.TabIndex = 8
        '
        'lblAddress
        '
        Me.lblAddress.BorderColor = System.Drawing.Color.Black
        Me.lblAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAddress.BorderWidth = 1
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddress.Location = New System.Drawing.Point(6, 37)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddress.Size = New System.Drawing.Size(365, 19)
        Me.lblAddress.TabIndex = 7
        '
        'lblZipCode
        '
        Me.lblZipCode.BorderColor = System.Drawing.Color.Black
        Me.lblZipCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZipCode.BorderWidth = 1
        Me.lblZipCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZipCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZipCode.Location = New System.Drawing.Point(6, 57)
        Me.lblZipCode.Name = "lblZipCode"
        Me.lblZipCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZipCode.Size = New System.Drawing.Size(97, 19)
        Me.lblZipCode.TabIndex = 6
        '
        'lblCity
        '
        Me.lblCity.BorderColor = System.Drawing.Color.Black
        Me.lblCity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCity.BorderWidth = 1
        Me.lblCity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCity.Location = New System.Drawing.Point(110, 57)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCity.Size = New System.Drawing.Size(261, 19)
        Me.lblCity.TabIndex = 5
        '
        'lblPhone
        '
        Me.lblPhone.BorderColor = System.Drawing.Color.Black
        Me.lblPhone.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPhone.BorderWidth = 1
        Me.lblPhone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhone.Location = New System.Drawing.Point(6, 96)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhone.Size = New System.Drawing.Size(176, 19)
        Me.lblPhone.TabIndex = 4
        '
        'lblPhoneCaption
        '
        Me.lblPhoneCaption.BorderColor = System.Drawing.Color.Black
        Me.lblPhoneCaption.BorderWidth = 1
        Me.lblPhoneCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhoneCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhoneCaption.Location = New System.Drawing.Point(6, 78)
        Me.lblPhoneCaption.Name = "lblPhoneCaption"
        Me.lblPhoneCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhoneCaption.Size = New System.Drawing.Size(160, 17)
        Me.lblPhoneCaption.TabIndex = 3
        Me.lblPhoneCaption.Text = "Telefon"
        '
        'lblEmployment
        '
        Me.lblEmployment.AutoSize = True
        Me.lblEmployment.BorderColor = System.Drawing.Color.Black
        Me.lblEmployment.BorderWidth = 1
        Me.lblEmployment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmployment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmployment.Location = New System.Drawing.Point(6, 116)
        Me.lblEmployment.Name = "lblEmployment"
        Me.lblEmployment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmployment.Size = New System.Drawing.Size(127, 14)
        Me.lblEmployment.TabIndex = 2
        Me.lblEmployment.Text = "Nuvarande arbetsuppgift"
        '
        'lblEmployeer
        '
        Me.lblEmployeer.BorderColor = System.Drawing.Color.Black
        Me.lblEmployeer.BorderWidth = 1
        Me.lblEmployeer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmployeer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmployeer.Location = New System.Drawing.Point(6, 155)
        Me.lblEmployeer.Name = "lblEmployeer"
        Me.lblEmployeer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmployeer.Size = New System.Drawing.Size(105, 17)
        Me.lblEmployeer.TabIndex = 1
        Me.lblEmployeer.Text = "Arbetsgivare"
        '
        '_cmdSave_0
        '
        Me._cmdSave_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._cmdSave_0.BackColor = System.Drawing.Color.Transparent
        Me._cmdSave_0.DockingControl = Nothing
        Me._cmdSave_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSave_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.SetIndex(Me._cmdSave_0, CType(0, Short))
        Me._cmdSave_0.Location = New System.Drawing.Point(563, 663)
        Me._cmdSave_0.Name = "_cmdSave_0"
        Me._cmdSave_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSave_0.Size = New System.Drawing.Size(113, 23)
        Me._cmdSave_0.TabIndex = 10
        Me._cmdSave_0.Text = "&Spara och skriv ut"
        Me._cmdSave_0.UseVisualStyleBackColor = False
        '
        'lblWorkCapacity
        '
        Me.lblWorkCapacity.BorderColor = System.Drawing.Color.Black
        Me.lblWorkCapacity.BorderWidth = 1
        Me.lblWorkCapacity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkCapacity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWorkCapacity.Location = New System.Drawing.Point(3, 62)
        Me.lblWorkCapacity.Name = "lblWorkCapacity"
        Me.lblWorkCapacity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWorkCapacity.Size = New System.Drawing.Size(344, 17)
        Me.lblWorkCapacity.TabIndex = 48
        Me.lblWorkCapacity.Text = "Andra sjukdomar som nedsätter arbetsförmågan, även ICD-koderna"
        '
        'lblHandicap
        '
        Me.lblHandicap.BorderColor = System.Drawing.Color.Black
        Me.lblHandicap.BorderWidth = 1
        Me.lblHandicap.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHandicap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHandicap.Location = New System.Drawing.Point(6, 17)
        Me.lblHandicap.Name = "lblHandicap"
        Me.lblHandicap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHandicap.Size = New System.Drawing.Size(344, 17)
        Me.lblHandicap.TabIndex = 46
        Me.lblHandicap.Text = "Mest invalidiserande sjukdom eller handikapp, även ICD-koden"
        '
        'chkAdditionalInfoInSeparateDocument
        '
        Me.chkAdditionalInfoInSeparateDocument.AutoSize = True
        Me.chkAdditionalInfoInSeparateDocument.DockingControl = Nothing
        Me.chkAdditionalInfoInSeparateDocument.Location = New System.Drawing.Point(11, 98)
        Me.chkAdditionalInfoInSeparateDocument.Name = "chkAdditionalInfoInSeparateDocument"
        Me.chkAdditionalInfoInSeparateDocument.Size = New System.Drawing.Size(223, 18)
        Me.chkAdditionalInfoInSeparateDocument.TabIndex = 1
        Me.chkAdditionalInfoInSeparateDocument.Text = "Ytterligare information i en separat bilaga"
        Me.chkAdditionalInfoInSeparateDocument.UseVisualStyleBackColor = True
        '
        'txtOtherDiseaseCode
        '
        Me.txtOtherDiseaseCode.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtOtherDiseaseCode, True)
        Me.txtOtherDiseaseCode.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtOtherDiseaseCode, OPUS.UI.General.FieldType.LongString)
        Me.txtOtherDiseaseCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherDiseaseCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOtherDiseaseCode.Location = New System.Drawing.Point(234, 80)
        Me.txtOtherDiseaseCode.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtOtherDiseaseCode, 0)
        Me.ErrorProvider.SetMinSize(Me.txtOtherDiseaseCode, 0)
        Me.txtOtherDiseaseCode.Name = "txtOtherDiseaseCode"
        Me.txtOtherDiseaseCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtherDiseaseCode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOtherDiseaseCode.Size = New System.Drawing.Size(84, 20)
        Me.txtOtherDiseaseCode.TabIndex = 4
        '
        'txtPrimaryAfflictionCode
        '
        Me.txtPrimaryAfflictionCode.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtPrimaryAfflictionCode, True)
        Me.txtPrimaryAfflictionCode.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtPrimaryAfflictionCode, OPUS.UI.General.FieldType.LongString)
        Me.txtPrimaryAfflictionCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrimaryAfflictionCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrimaryAfflictionCode.Location = New System.Drawing.Point(234, 36)
        Me.txtPrimaryAfflictionCode.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtPrimaryAfflictionCode, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPrimaryAfflictionCode, 0)
        Me.txtPrimaryAfflictionCode.Name = "txtPrimaryAfflictionCode"
        Me.txtPrimaryAfflictionCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrimaryAfflictionCode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPrimaryAfflictionCode.Size = New System.Drawing.Size(84, 20)
        Me.txtPrimaryAfflictionCode.TabIndex = 1
        '
        'grpCertificatePurpose
        '
        Me.grpCertificatePurpose.Controls.Add(Me.TableLayoutPanel1)
        Me.grpCertificatePurpose.Location = New System.Drawing.Point(6, 6)
        Me.grpCertificatePurpose.Name = "grpCertificatePurpose"
        Me.grpCertificatePurpose.Size = New System.Drawing.Size(377, 92)
        Me.grpCertificatePurpose.TabIndex = 0
        Me.grpCertificatePurpose.TabStop = False
        Me.grpCertificatePurpose.Text = "Intygets ändamål"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.rbReasonOther, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtReasonOther, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.rbSicknessBenefit, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rbStatementOfOccupationalHealth, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(371, 73)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'rbReasonOther
        '
        Me.rbReasonOther.AutoSize = True
        Me.rbReasonOther.Location = New System.Drawing.Point(3, 36)
        Me.rbReasonOther.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.rbReasonOther.Name = "rbReasonOther"
        Me.rbReasonOther.Size = New System.Drawing.Size(84, 18)
        Me.rbReasonOther.TabIndex = 2
        Me.rbReasonOther.Text = "Annat, vad?"
        Me.rbReasonOther.UseVisualStyleBackColor = True
        '
        'txtReasonOther
        '
        Me.txtReasonOther.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtReasonOther, True)
        Me.txtReasonOther.BackColor = System.Drawing.SystemColors.Window
        Me.txtReasonOther.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.txtReasonOther, OPUS.UI.General.FieldType.LongString)
        Me.txtReasonOther.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReasonOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReasonOther.Location = New System.Drawing.Point(90, 36)
        Me.txtReasonOther.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.txtReasonOther.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtReasonOther, 0)
        Me.ErrorProvider.SetMinSize(Me.txtReasonOther, 0)
        Me.txtReasonOther.Name = "txtReasonOther"
        Me.txtReasonOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReasonOther.Size = New System.Drawing.Size(278, 20)
        Me.txtReasonOther.TabIndex = 3
        '
        'rbSicknessBenefit
        '
        Me.rbSicknessBenefit.AutoSize = True
        Me.rbSicknessBenefit.Checked = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.rbSicknessBenefit, 2)
        Me.rbSicknessBenefit.Location = New System.Drawing.Point(3, 0)
        Me.rbSicknessBenefit.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.rbSicknessBenefit.Name = "rbSicknessBenefit"
        Me.rbSicknessBenefit.Size = New System.Drawing.Size(101, 18)
        Me.rbSicknessBenefit.TabIndex = 0
        Me.rbSicknessBenefit.TabStop = True
        Me.rbSicknessBenefit.Text = "Sjukdagpenning"
        Me.rbSicknessBenefit.UseVisualStyleBackColor = True
        '
        'rbStatementOfOccupationalHealth
        '
        Me.rbStatementOfOccupationalHealth.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.rbStatementOfOccupationalHealth, 2)
        Me.rbStatementOfOccupationalHealth.Location = New System.Drawing.Point(3, 18)
        Me.rbStatementOfOccupationalHealth.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.rbStatementOfOccupationalHealth.Name = "rbStatementOfOccupationalHealth"
        Me.rbStatementOfOccupationalHealth.Size = New System.Drawing.Size(365, 18)
        Me.rbStatementOfOccupationalHealth.TabIndex = 1
        Me.rbStatementOfOccupationalHealth.Text = "Utlåtande av företagshälsovården om möjligheterna att fortsätta arbeta"
        Me.rbStatementOfOccupationalHealth.UseVisualStyleBackColor = True
        '
        'btnAddPrimaryAffliction
        '
        Me.btnAddPrimaryAffliction.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAddPrimaryAffliction.DockingControl = Nothing
        Me.btnAddPrimaryAffliction.Location = New System.Drawing.Point(324, 36)
        Me.btnAddPrimaryAffliction.Name = "btnAddPrimaryAffliction"
        Me.btnAddPrimaryAffliction.Size = New System.Drawing.Size(47, 23)
        Me.btnAddPrimaryAffliction.TabIndex = 2
        Me.btnAddPrimaryAffliction.Text = "ICD 10"
        Me.btnAddPrimaryAffliction.UseVisualStyleBackColor = True
        '
        'btnAddSecondaryAffliction
        '
        Me.btnAddSecondaryAffliction.DockingControl = Nothing
        Me.btnAddSecondaryAffliction.Location = New System.Drawing.Point(324, 78)
        Me.btnAddSecondaryAffliction.Name = "btnAddSecondaryAffliction"
        Me.btnAddSecondaryAffliction.Size = New System.Drawing.Size(47, 23)
        Me.btnAddSecondaryAffliction.TabIndex = 5
        Me.btnAddSecondaryAffliction.Text = "ICD 10"
        Me.btnAddSecondaryAffliction.UseVisualStyleBackColor = True
        '
        'grpAfflictions
        '
        Me.grpAfflictions.Controls.Add(Me.btnAddAnotherSecondaryAffliction)
        Me.grpAfflictions.Controls.Add(Me.txtOtherDisease2)
        Me.grpAfflictions.Controls.Add(Me.txtOtherDisease2Code)
        Me.grpAfflictions.Controls.Add(Me.lblHandicap)
        Me.grpAfflictions.Controls.Add(Me.lblWorkCapacity)
        Me.grpAfflictions.Controls.Add(Me.btnAddPrimaryAffliction)
        Me.grpAfflictions.Controls.Add(Me.btnAddSecondaryAffliction)
        Me.grpAfflictions.Controls.Add(Me.txtHandicap)
        Me.grpAfflictions.Controls.Add(Me.txtPrimaryAfflictionCode)
        Me.grpAfflictions.Controls.Add(Me.txtWorkCapacity)
        Me.grpAfflictions.Controls.Add(Me.txtOtherDiseaseCode)
        Me.grpAfflictions.Location = New System.Drawing.Point(6, 311)
        Me.grpAfflictions.Name = "grpAfflictions"
        Me.grpAfflictions.Size = New System.Drawing.Size(377, 134)
        Me.grpAfflictions.TabIndex = 2
        Me.grpAfflictions.TabStop = False
        Me.grpAfflictions.Text = "Sjukdomar"
        '
        'btnAddAnotherSecondaryAffliction
        '
        Me.btnAddAnotherSecondaryAffliction.DockingControl = Nothing
        Me.btnAddAnotherSecondaryAffliction.Location = New System.Drawing.Point(324, 104)
        Me.btnAddAnotherSecondaryAffliction.Name = "btnAddAnotherSecondaryAffliction"
        Me.btnAddAnotherSecondaryAffliction.Size = New System.Drawing.Size(47, 23)
        Me.btnAddAnotherSecondaryAffliction.TabIndex = 8
        Me.btnAddAnotherSecondaryAffliction.Text = "ICD 10"
        Me.btnAddAnotherSecondaryAffliction.UseVisualStyleBackColor = True
        '
        'txtOtherDisease2
        '
        Me.txtOtherDisease2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtOtherDisease2, True)
        Me.txtOtherDisease2.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtOtherDisease2, OPUS.UI.General.FieldType.LongString)
        Me.txtOtherDisease2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherDisease2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOtherDisease2.Location = New System.Drawing.Point(6, 106)
        Me.txtOtherDisease2.MaxLength = 300
        Me.ErrorProvider.SetMaxSize(Me.txtOtherDisease2, 0)
        Me.ErrorProvider.SetMinSize(Me.txtOtherDisease2, 0)
        Me.txtOtherDisease2.Name = "txtOtherDisease2"
        Me.txtOtherDisease2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtherDisease2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOtherDisease2.Size = New System.Drawing.Size(222, 20)
        Me.txtOtherDisease2.TabIndex = 6
        '
        'txtOtherDisease2Code
        '
        Me.txtOtherDisease2Code.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtOtherDisease2Code, True)
        Me.txtOtherDisease2Code.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtOtherDisease2Code, OPUS.UI.General.FieldType.LongString)
        Me.txtOtherDisease2Code.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherDisease2Code.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOtherDisease2Code.Location = New System.Drawing.Point(234, 106)
        Me.txtOtherDisease2Code.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtOtherDisease2Code, 0)
        Me.ErrorProvider.SetMinSize(Me.txtOtherDisease2Code, 0)
        Me.txtOtherDisease2Code.Name = "txtOtherDisease2Code"
        Me.txtOtherDisease2Code.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtherDisease2Code.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOtherDisease2Code.Size = New System.Drawing.Size(84, 20)
        Me.txtOtherDisease2Code.TabIndex = 7
        '
        'grpAdditionalInfo
        '
        Me.grpAdditionalInfo.Controls.Add(Me.chkAdditionalInfoInSeparateDocument)
        Me.grpAdditionalInfo.Controls.Add(Me.txtAdditionalInfo)
        Me.grpAdditionalInfo.Location = New System.Drawing.Point(389, 451)
        Me.grpAdditionalInfo.Name = "grpAdditionalInfo"
        Me.grpAdditionalInfo.Size = New System.Drawing.Size(377, 120)
        Me.grpAdditionalInfo.TabIndex = 7
        Me.grpAdditionalInfo.TabStop = False
        Me.grpAdditionalInfo.Text = "Ytterligare information"
        '
        'grpStatement
        '
        Me.grpStatement.Controls.Add(Me.lblCapacityInvestigation)
        Me.grpStatement.Controls.Add(Me.lblStatementCapacity)
        Me.grpStatement.Controls.Add(Me.txtStatementInvestigation)
        Me.grpStatement.Controls.Add(Me.txtStatementWorkCapacity)
        Me.grpStatement.Location = New System.Drawing.Point(389, 271)
        Me.grpStatement.Name = "grpStatement"
        Me.grpStatement.Size = New System.Drawing.Size(377, 174)
        Me.grpStatement.TabIndex = 6
        Me.grpStatement.TabStop = False
        Me.grpStatement.Text = "Utlåtande av företagshälsovården om möjligheterna att fortsätta arbeta"
        '
        'lblCapacityInvestigation
        '
        Me.lblCapacityInvestigation.AutoSize = True
        Me.lblCapacityInvestigation.BorderColor = System.Drawing.Color.Black
        Me.lblCapacityInvestigation.BorderWidth = 1
        Me.lblCapacityInvestigation.Location = New System.Drawing.Point(6, 93)
        Me.lblCapacityInvestigation.Name = "lblCapacityInvestigation"
        Me.lblCapacityInvestigation.Size = New System.Drawing.Size(229, 14)
        Me.lblCapacityInvestigation.TabIndex = 57
        Me.lblCapacityInvestigation.Text = "Utredning om möjligheterna att fortsätta arbeta"
        '
        'lblStatementCapacity
        '
        Me.lblStatementCapacity.AutoSize = True
        Me.lblStatementCapacity.BorderColor = System.Drawing.Color.Black
        Me.lblStatementCapacity.BorderWidth = 1
        Me.lblStatementCapacity.Location = New System.Drawing.Point(6, 16)
        Me.lblStatementCapacity.Name = "lblStatementCapacity"
        Me.lblStatementCapacity.Size = New System.Drawing.Size(210, 14)
        Me.lblStatementCapacity.TabIndex = 56
        Me.lblStatementCapacity.Text = "Bedömning av återstående arbetsförmåga"
        '
        'txtStatementInvestigation
        '
        Me.txtStatementInvestigation.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtStatementInvestigation, True)
        Me.txtStatementInvestigation.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtStatementInvestigation, OPUS.UI.General.FieldType.LongString)
        Me.txtStatementInvestigation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatementInvestigation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStatementInvestigation.Location = New System.Drawing.Point(8, 110)
        Me.txtStatementInvestigation.MaxLength = 1000
        Me.ErrorProvider.SetMaxSize(Me.txtStatementInvestigation, 0)
        Me.ErrorProvider.SetMinSize(Me.txtStatementInvestigation, 0)
        Me.txtStatementInvestigation.Multiline = True
        Me.txtStatementInvestigation.Name = "txtStatementInvestigation"
        Me.txtStatementInvestigation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatementInvestigation.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatementInvestigation.Size = New System.Drawing.Size(363, 56)
        Me.txtStatementInvestigation.TabIndex = 1
        '
        'txtStatementWorkCapacity
        '
        Me.txtStatementWorkCapacity.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtStatementWorkCapacity, True)
        Me.txtStatementWorkCapacity.BackColor = System.Drawing.SystemColors.Window
        Me.ErrorProvider.SetFieldType(Me.txtStatementWorkCapacity, OPUS.UI.General.FieldType.LongString)
        Me.txtStatementWorkCapacity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatementWorkCapacity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStatementWorkCapacity.Location = New System.Drawing.Point(8, 36)
        Me.txtStatementWorkCapacity.MaxLength = 1000
        Me.ErrorProvider.SetMaxSize(Me.txtStatementWorkCapacity, 0)
        Me.ErrorProvider.SetMinSize(Me.txtStatementWorkCapacity, 0)
        Me.txtStatementWorkCapacity.Multiline = True
        Me.txtStatementWorkCapacity.Name = "txtStatementWorkCapacity"
        Me.txtStatementWorkCapacity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatementWorkCapacity.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatementWorkCapacity.Size = New System.Drawing.Size(363, 54)
        Me.txtStatementWorkCapacity.TabIndex = 0
        '
        'frmRptFDoctorCert2
        '
        Me.AcceptButton = Me._cmdSave_0
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(774, 701)
        Me.Controls.Add(Me.grpStatement)
        Me.Controls.Add(Me._cmdSave_1)
        Me.Controls.Add(Me.grpCertificatePurpose)
        Me.Controls.Add(Me.grpAdditionalInfo)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.grpPatient)
        Me.Controls.Add(Me.chkPrint)
        Me.Controls.Add(Me.grpAfflictions)
        Me.Controls.Add(Me.chkPrintInSwedish)
        Me.Controls.Add(Me.grpConcern)
        Me.Controls.Add(Me._cmdSave_0)
        Me.Controls.Add(Me.grpRehab)
        Me.Controls.Add(Me.grpWorkCapacity)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptFDoctorCert2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Läkarintyg A (SV 6)"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWorkCapacity.ResumeLayout(False)
        Me.grpWorkCapacity.PerformLayout()
        Me.grpRehab.ResumeLayout(False)
        Me.grpRehab.PerformLayout()
        Me.grpConcern.ResumeLayout(False)
        Me.grpConcern.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.grpPatient.ResumeLayout(False)
        Me.grpPatient.PerformLayout()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCertificatePurpose.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.grpAfflictions.ResumeLayout(False)
        Me.grpAfflictions.PerformLayout()
        Me.grpAdditionalInfo.ResumeLayout(False)
        Me.grpAdditionalInfo.PerformLayout()
        Me.grpStatement.ResumeLayout(False)
        Me.grpStatement.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
