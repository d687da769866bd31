Friend Partial Class Reseptutskrift
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Reseptutskrift))
		Me.txtSpecQuantity1 = New OPUS.UI.General.OpusTextBox
		Me.txtSpecQuantity2 = New OPUS.UI.General.OpusTextBox
		Me.txtSpecType = New OPUS.UI.General.OpusTextBox
		Me.txtSpecStrength1 = New OPUS.UI.General.OpusTextBox
		Me.txtSpecDesc = New OPUS.UI.General.OpusTextBox
		Me.txtSpecTimes = New OPUS.UI.General.OpusTextBox
		Me.txtSpecInterval = New OPUS.UI.General.OpusTextBox
		Me.txtSpecName = New OPUS.UI.General.OpusTextBox
		Me.txtSpecStrength2 = New OPUS.UI.General.OpusTextBox
		Me.txtSpecSaveAs = New OPUS.UI.General.OpusTextBox
		Me.lblSpecQuantity1 = New OPUS.UI.General.OpusLabel
		Me.lblSpecQuantity2 = New OPUS.UI.General.OpusLabel
		Me.lblSpecName = New OPUS.UI.General.OpusLabel
		Me.lblSpecType = New OPUS.UI.General.OpusLabel
		Me.lblSpecStrength1 = New OPUS.UI.General.OpusLabel
		Me.lblSpecStrength2 = New OPUS.UI.General.OpusLabel
		Me.lblSpecDesc = New OPUS.UI.General.OpusLabel
		Me.lblSpecTimes1 = New OPUS.UI.General.OpusLabel
		Me.lblSpecTimes2 = New OPUS.UI.General.OpusLabel
		Me.lblSpecInterval2 = New OPUS.UI.General.OpusLabel
		Me.lblSpecInterval1 = New OPUS.UI.General.OpusLabel
		Me.lblSpecSaveAs = New OPUS.UI.General.OpusLabel
		Me.pnlSweden = New OPUS.UI.General.OpusPanel
		Me._txtSweden_7 = New OPUS.UI.General.OpusTextBox
		Me._txtSweden_3 = New OPUS.UI.General.OpusTextBox
		Me._txtSweden_0 = New OPUS.UI.General.OpusTextBox
		Me._txtSweden_6 = New OPUS.UI.General.OpusTextBox
		Me._txtSweden_5 = New OPUS.UI.General.OpusTextBox
		Me._txtSweden_4 = New OPUS.UI.General.OpusTextBox
		Me._txtSweden_2 = New OPUS.UI.General.OpusTextBox
		Me._txtSweden_1 = New OPUS.UI.General.OpusTextBox
		Me.lblName = New OPUS.UI.General.OpusLabel
		Me.lblIntervall = New OPUS.UI.General.OpusLabel
		Me.lblBokst = New OPUS.UI.General.OpusLabel
		Me.lblGgr = New OPUS.UI.General.OpusLabel
		Me.lblExpedieras = New OPUS.UI.General.OpusLabel
		Me.lblDosering = New OPUS.UI.General.OpusLabel
		Me.lblMängd = New OPUS.UI.General.OpusLabel
		Me.lblStyrka = New OPUS.UI.General.OpusLabel
		Me.lbLakemedelsform = New OPUS.UI.General.OpusLabel
		Me.lblNamePresc = New OPUS.UI.General.OpusLabel
		Me.pnlSwedishSpecial = New OPUS.UI.General.OpusPanel
		Me.scrollMedicament = New OPUS.UI.General.OpusHScrollBar
		Me.grpReceipts = New OPUS.UI.General.OpusGroupBox
		Me.cboPrescriptionLists = New OPUS.UI.General.OpusComboBox
		Me.lblPrescriptions = New OPUS.UI.General.OpusLabel
		Me.lblPrescriptionLists = New OPUS.UI.General.OpusLabel
		Me.cmdEdit = New OPUS.UI.General.OpusButton
		Me.cboReceipt = New OPUS.UI.General.OpusComboBox
		Me.cmdPriority = New OPUS.UI.General.OpusButton
		Me.cmdNew = New OPUS.UI.General.OpusButton
		Me.cmdNewSpec = New OPUS.UI.General.OpusButton
		Me.cmdSave = New OPUS.UI.General.OpusButton
		Me.cmdDelete = New OPUS.UI.General.OpusButton
		Me.chkSwedish = New OPUS.UI.General.OpusCheckBox
		Me.cmdCancel = New OPUS.UI.General.OpusButton
		Me.cmdPrint = New OPUS.UI.General.OpusButton
		Me.grpFinland = New OPUS.UI.General.OpusGroupBox
		Me.txtFiAboutProhibitionOfRenewal = New OPUS.UI.General.OpusTextBox
		Me.chkFiAboutProhibitionOfRenewal = New OPUS.UI.General.OpusCheckBox
		Me.chkFiAboutDoseDispensing = New OPUS.UI.General.OpusCheckBox
		Me.chkFiAboutContinuousMedication = New OPUS.UI.General.OpusCheckBox
		Me.chkFiAboutNoteSIC = New OPUS.UI.General.OpusCheckBox
		Me.chkFiAboutBanOnReplacement = New OPUS.UI.General.OpusCheckBox
		Me.chkFiAboutStartUsing = New OPUS.UI.General.OpusCheckBox
		Me.lblFiAbout = New OPUS.UI.General.OpusLabel
		Me.txtFiReasonOtherCause = New OPUS.UI.General.OpusTextBox
		Me.chkFiReasonOtherCause = New OPUS.UI.General.OpusCheckBox
		Me.chkFiReasonSpecialPermit = New OPUS.UI.General.OpusCheckBox
		Me.chkFiReasonUrgentTreatment = New OPUS.UI.General.OpusCheckBox
		Me.chkFiReasonTechnicalDisturbance = New OPUS.UI.General.OpusCheckBox
		Me.lblFiReason = New OPUS.UI.General.OpusLabel
		Me.chkInsurance = New OPUS.UI.General.OpusCheckBox
		Me._txtFinland_3 = New OPUS.UI.General.OpusTextBox
		Me._txtFinland_1 = New OPUS.UI.General.OpusTextBox
		Me._chkUse_0 = New OPUS.UI.General.OpusCheckBox
		Me._chkUse_1 = New OPUS.UI.General.OpusCheckBox
		Me._txtFinland_2 = New OPUS.UI.General.OpusTextBox
		Me._txtFinland_5 = New OPUS.UI.General.OpusTextBox
		Me._txtFinland_4 = New OPUS.UI.General.OpusTextBox
		Me._txtFinland_0 = New OPUS.UI.General.OpusTextBox
		Me.lblMedicineName = New OPUS.UI.General.OpusLabel
		Me.lblPatWeight = New OPUS.UI.General.OpusLabel
		Me.Label4 = New OPUS.UI.General.OpusLabel
		Me.lblInsuranceName = New OPUS.UI.General.OpusLabel
		Me.lblPrescription = New OPUS.UI.General.OpusLabel
		Me.lblMedicineNamePrescr = New OPUS.UI.General.OpusLabel
		Me.grpNorwayReceipts = New OPUS.UI.General.OpusGroupBox
		Me.lstReceipt = New System.Windows.Forms.CheckedListBox
		Me.pnlDenmark = New OPUS.UI.General.OpusPanel
		Me._txtDenmark_5 = New OPUS.UI.General.OpusTextBox
		Me._txtDenmark_4 = New OPUS.UI.General.OpusTextBox
		Me._txtDenmark_0 = New OPUS.UI.General.OpusTextBox
		Me._txtDenmark_1 = New OPUS.UI.General.OpusTextBox
		Me._txtDenmark_3 = New OPUS.UI.General.OpusTextBox
		Me._txtDenmark_2 = New OPUS.UI.General.OpusTextBox
		Me.lblMedicin = New OPUS.UI.General.OpusLabel
		Me.lblMedicinPrescr = New OPUS.UI.General.OpusLabel
		Me.lblOrdination = New OPUS.UI.General.OpusLabel
		Me.lblOther = New OPUS.UI.General.OpusLabel
		Me.lblAmt = New OPUS.UI.General.OpusLabel
		Me.lblPharmacy = New OPUS.UI.General.OpusLabel
		Me.grpDefaultCountry = New OPUS.UI.General.OpusGroupBox
		Me.lstReceiptSelected = New System.Windows.Forms.CheckedListBox
		Me.FaxReseptOpt = New OPUS.UI.General.OpusRadioButton
		Me.TlfReseptOpt = New OPUS.UI.General.OpusRadioButton
		Me.VanligReseptOpt = New OPUS.UI.General.OpusRadioButton
		Me._txtDefault_6 = New OPUS.UI.General.OpusTextBox
		Me._txtDefault_0 = New OPUS.UI.General.OpusTextBox
		Me._txtDefault_5 = New OPUS.UI.General.OpusTextBox
		Me._txtDefault_4 = New OPUS.UI.General.OpusTextBox
		Me._txtDefault_3 = New OPUS.UI.General.OpusTextBox
		Me._txtDefault_2 = New OPUS.UI.General.OpusTextBox
		Me._txtDefault_1 = New OPUS.UI.General.OpusTextBox
		Me.Label5 = New OPUS.UI.General.OpusLabel
		Me.Label1 = New OPUS.UI.General.OpusLabel
		Me.Label2 = New OPUS.UI.General.OpusLabel
		Me.Label3 = New OPUS.UI.General.OpusLabel
		Me.lblMedicament = New OPUS.UI.General.OpusLabel
		Me.txtArrayDefault = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.chkArrayUse = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
		Me.txtArrayDenmark = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.txtArrayFinland = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.txtArraySweden = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.chkCompanyInfo = New OPUS.UI.General.OpusCheckBox
		Me.cmdNorwayAdd = New OPUS.UI.General.OpusButton
		Me.cmdNorwayRemove = New OPUS.UI.General.OpusButton
		Me.grpIceland = New System.Windows.Forms.Panel
		Me.GroupBox4 = New OPUS.UI.General.OpusGroupBox
		Me.txtInstructions2 = New OPUS.UI.General.OpusTextBox
		Me.lblInstructions2 = New OPUS.UI.General.OpusLabel
		Me.txtQuantity2 = New OPUS.UI.General.OpusTextBox
		Me.txtStrength2 = New OPUS.UI.General.OpusTextBox
		Me.txtFormOfMedicine2 = New OPUS.UI.General.OpusTextBox
		Me.txtNameOfMedicine = New OPUS.UI.General.OpusTextBox
		Me.lblQuantity2 = New OPUS.UI.General.OpusLabel
		Me.lblStrength2 = New OPUS.UI.General.OpusLabel
		Me.lblFormOfMedicine2 = New OPUS.UI.General.OpusLabel
		Me.lblNameOfMedicine2 = New OPUS.UI.General.OpusLabel
		Me.GroupBox3 = New OPUS.UI.General.OpusGroupBox
		Me.lblServeoption2 = New OPUS.UI.General.OpusLabel
		Me.lblServeoption3 = New OPUS.UI.General.OpusLabel
		Me.txtServeroption2 = New OPUS.UI.General.OpusTextBox
		Me.txtServeoption3 = New OPUS.UI.General.OpusTextBox
		Me.chkServeoption4 = New OPUS.UI.General.OpusCheckBox
		Me.chkServeoption1 = New OPUS.UI.General.OpusCheckBox
		Me.GroupBox1 = New OPUS.UI.General.OpusGroupBox
		Me.lblValidDate = New OPUS.UI.General.OpusLabel
		Me.dtmValidDate = New OPUS.UI.General.OpusDateTimePicker
		Me.txtInstructions1 = New OPUS.UI.General.OpusTextBox
		Me.lblInstructions1 = New OPUS.UI.General.OpusLabel
		Me.txtQuantity1 = New OPUS.UI.General.OpusTextBox
		Me.txtStrength1 = New OPUS.UI.General.OpusTextBox
		Me.txtFormOfMedicine1 = New OPUS.UI.General.OpusTextBox
		Me.txtNameOfMedicine1 = New OPUS.UI.General.OpusTextBox
		Me.lblQuantity1 = New OPUS.UI.General.OpusLabel
		Me.lblStrength1 = New OPUS.UI.General.OpusLabel
		Me.lblFormOfMedicine1 = New OPUS.UI.General.OpusLabel
		Me.lblNameOfMedicine1 = New OPUS.UI.General.OpusLabel
		Me.pnlNorgeMain = New OPUS.UI.General.OpusPanel
		Me.pnlFooter = New OPUS.UI.General.OpusPanel
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlSweden.SuspendLayout()
		Me.pnlSwedishSpecial.SuspendLayout()
		Me.grpReceipts.SuspendLayout()
		Me.grpFinland.SuspendLayout()
		Me.grpNorwayReceipts.SuspendLayout()
		Me.pnlDenmark.SuspendLayout()
		Me.grpDefaultCountry.SuspendLayout()
		CType(Me.txtArrayDefault, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkArrayUse, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtArrayDenmark, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtArrayFinland, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtArraySweden, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpIceland.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.pnlNorgeMain.SuspendLayout()
		Me.pnlFooter.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtSpecQuantity1
		'
		Me.txtSpecQuantity1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSpecQuantity1, True)
		Me.txtSpecQuantity1.BackColor = System.Drawing.SystemColors.Info
		Me.txtSpecQuantity1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSpecQuantity1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSpecQuantity1, OPUS.UI.General.FieldType.Constant)
		Me.txtSpecQuantity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecQuantity1.ForeColor = System.Drawing.Color.Black
		Me.txtSpecQuantity1.Location = New System.Drawing.Point(3, 88)
		Me.txtSpecQuantity1.MaxLength = 13
		Me.ErrorProvider.SetMaxSize(Me.txtSpecQuantity1, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSpecQuantity1, 0)
		Me.txtSpecQuantity1.Name = "txtSpecQuantity1"
		Me.txtSpecQuantity1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpecQuantity1.Size = New System.Drawing.Size(91, 20)
		Me.txtSpecQuantity1.TabIndex = 81
		'
		'txtSpecQuantity2
		'
		Me.txtSpecQuantity2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSpecQuantity2, True)
		Me.txtSpecQuantity2.BackColor = System.Drawing.SystemColors.Info
		Me.txtSpecQuantity2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSpecQuantity2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSpecQuantity2, OPUS.UI.General.FieldType.Constant)
		Me.txtSpecQuantity2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecQuantity2.ForeColor = System.Drawing.Color.Black
		Me.txtSpecQuantity2.Location = New System.Drawing.Point(112, 88)
		Me.txtSpecQuantity2.MaxLength = 55
		Me.ErrorProvider.SetMaxSize(Me.txtSpecQuantity2, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSpecQuantity2, 0)
		Me.txtSpecQuantity2.Name = "txtSpecQuantity2"
		Me.txtSpecQuantity2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpecQuantity2.Size = New System.Drawing.Size(486, 20)
		Me.txtSpecQuantity2.TabIndex = 82
		'
		'txtSpecType
		'
		Me.txtSpecType.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSpecType, True)
		Me.txtSpecType.BackColor = System.Drawing.SystemColors.Info
		Me.txtSpecType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSpecType.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSpecType, OPUS.UI.General.FieldType.Constant)
		Me.txtSpecType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecType.ForeColor = System.Drawing.Color.Black
		Me.txtSpecType.Location = New System.Drawing.Point(403, 128)
		Me.txtSpecType.MaxLength = 28
		Me.ErrorProvider.SetMaxSize(Me.txtSpecType, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSpecType, 0)
		Me.txtSpecType.Multiline = True
		Me.txtSpecType.Name = "txtSpecType"
		Me.txtSpecType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpecType.Size = New System.Drawing.Size(194, 37)
		Me.txtSpecType.TabIndex = 84
		'
		'txtSpecStrength1
		'
		Me.txtSpecStrength1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSpecStrength1, True)
		Me.txtSpecStrength1.BackColor = System.Drawing.SystemColors.Info
		Me.txtSpecStrength1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSpecStrength1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSpecStrength1, OPUS.UI.General.FieldType.Constant)
		Me.txtSpecStrength1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecStrength1.ForeColor = System.Drawing.Color.Black
		Me.txtSpecStrength1.Location = New System.Drawing.Point(3, 52)
		Me.txtSpecStrength1.MaxLength = 13
		Me.ErrorProvider.SetMaxSize(Me.txtSpecStrength1, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSpecStrength1, 0)
		Me.txtSpecStrength1.Name = "txtSpecStrength1"
		Me.txtSpecStrength1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpecStrength1.Size = New System.Drawing.Size(91, 20)
		Me.txtSpecStrength1.TabIndex = 79
		'
		'txtSpecDesc
		'
		Me.txtSpecDesc.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSpecDesc, True)
		Me.txtSpecDesc.BackColor = System.Drawing.SystemColors.Info
		Me.txtSpecDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSpecDesc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSpecDesc, OPUS.UI.General.FieldType.Constant)
		Me.txtSpecDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecDesc.ForeColor = System.Drawing.Color.Black
		Me.txtSpecDesc.Location = New System.Drawing.Point(3, 128)
		Me.txtSpecDesc.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtSpecDesc, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSpecDesc, 0)
		Me.txtSpecDesc.Multiline = True
		Me.txtSpecDesc.Name = "txtSpecDesc"
		Me.txtSpecDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpecDesc.Size = New System.Drawing.Size(389, 129)
		Me.txtSpecDesc.TabIndex = 83
		'
		'txtSpecTimes
		'
		Me.txtSpecTimes.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSpecTimes, True)
		Me.txtSpecTimes.BackColor = System.Drawing.SystemColors.Info
		Me.txtSpecTimes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSpecTimes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSpecTimes, OPUS.UI.General.FieldType.Constant)
		Me.txtSpecTimes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecTimes.ForeColor = System.Drawing.Color.Black
		Me.txtSpecTimes.Location = New System.Drawing.Point(403, 192)
		Me.txtSpecTimes.MaxLength = 11
		Me.ErrorProvider.SetMaxSize(Me.txtSpecTimes, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSpecTimes, 0)
		Me.txtSpecTimes.Name = "txtSpecTimes"
		Me.txtSpecTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpecTimes.Size = New System.Drawing.Size(133, 20)
		Me.txtSpecTimes.TabIndex = 86
		'
		'txtSpecInterval
		'
		Me.txtSpecInterval.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSpecInterval, True)
		Me.txtSpecInterval.BackColor = System.Drawing.SystemColors.Info
		Me.txtSpecInterval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSpecInterval.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSpecInterval, OPUS.UI.General.FieldType.Constant)
		Me.txtSpecInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecInterval.ForeColor = System.Drawing.Color.Black
		Me.txtSpecInterval.Location = New System.Drawing.Point(403, 235)
		Me.txtSpecInterval.MaxLength = 15
		Me.ErrorProvider.SetMaxSize(Me.txtSpecInterval, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSpecInterval, 0)
		Me.txtSpecInterval.Name = "txtSpecInterval"
		Me.txtSpecInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpecInterval.Size = New System.Drawing.Size(133, 20)
		Me.txtSpecInterval.TabIndex = 88
		'
		'txtSpecName
		'
		Me.txtSpecName.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSpecName, True)
		Me.txtSpecName.BackColor = System.Drawing.SystemColors.Info
		Me.txtSpecName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSpecName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSpecName, OPUS.UI.General.FieldType.Constant)
		Me.txtSpecName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecName.ForeColor = System.Drawing.Color.Black
		Me.txtSpecName.Location = New System.Drawing.Point(3, 18)
		Me.txtSpecName.MaxLength = 45
		Me.ErrorProvider.SetMaxSize(Me.txtSpecName, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSpecName, 0)
		Me.txtSpecName.Name = "txtSpecName"
		Me.txtSpecName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpecName.Size = New System.Drawing.Size(295, 20)
		Me.txtSpecName.TabIndex = 77
		'
		'txtSpecStrength2
		'
		Me.txtSpecStrength2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSpecStrength2, True)
		Me.txtSpecStrength2.BackColor = System.Drawing.SystemColors.Info
		Me.txtSpecStrength2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSpecStrength2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSpecStrength2, OPUS.UI.General.FieldType.Constant)
		Me.txtSpecStrength2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecStrength2.ForeColor = System.Drawing.Color.Black
		Me.txtSpecStrength2.Location = New System.Drawing.Point(112, 52)
		Me.txtSpecStrength2.MaxLength = 65
		Me.ErrorProvider.SetMaxSize(Me.txtSpecStrength2, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSpecStrength2, 0)
		Me.txtSpecStrength2.Name = "txtSpecStrength2"
		Me.txtSpecStrength2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpecStrength2.Size = New System.Drawing.Size(486, 20)
		Me.txtSpecStrength2.TabIndex = 80
		'
		'txtSpecSaveAs
		'
		Me.txtSpecSaveAs.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtSpecSaveAs, True)
		Me.txtSpecSaveAs.BackColor = System.Drawing.SystemColors.Info
		Me.txtSpecSaveAs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSpecSaveAs.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtSpecSaveAs, OPUS.UI.General.FieldType.Constant)
		Me.txtSpecSaveAs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpecSaveAs.ForeColor = System.Drawing.Color.Black
		Me.txtSpecSaveAs.Location = New System.Drawing.Point(304, 18)
		Me.txtSpecSaveAs.MaxLength = 45
		Me.ErrorProvider.SetMaxSize(Me.txtSpecSaveAs, 0)
		Me.ErrorProvider.SetMinSize(Me.txtSpecSaveAs, 0)
		Me.txtSpecSaveAs.Name = "txtSpecSaveAs"
		Me.txtSpecSaveAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpecSaveAs.Size = New System.Drawing.Size(295, 20)
		Me.txtSpecSaveAs.TabIndex = 78
		'
		'lblSpecQuantity1
		'
		Me.lblSpecQuantity1.BorderColor = System.Drawing.Color.Black
		Me.lblSpecQuantity1.BorderWidth = 1
		Me.lblSpecQuantity1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecQuantity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecQuantity1.Location = New System.Drawing.Point(3, 72)
		Me.lblSpecQuantity1.Name = "lblSpecQuantity1"
		Me.lblSpecQuantity1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecQuantity1.Size = New System.Drawing.Size(86, 13)
		Me.lblSpecQuantity1.TabIndex = 98
		Me.lblSpecQuantity1.Text = "mängd (siffror)"
		'
		'lblSpecQuantity2
		'
		Me.lblSpecQuantity2.BorderColor = System.Drawing.Color.Black
		Me.lblSpecQuantity2.BorderWidth = 1
		Me.lblSpecQuantity2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecQuantity2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecQuantity2.Location = New System.Drawing.Point(112, 72)
		Me.lblSpecQuantity2.Name = "lblSpecQuantity2"
		Me.lblSpecQuantity2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecQuantity2.Size = New System.Drawing.Size(142, 13)
		Me.lblSpecQuantity2.TabIndex = 97
		Me.lblSpecQuantity2.Text = "mängd (bokstäver)"
		'
		'lblSpecName
		'
		Me.lblSpecName.BorderColor = System.Drawing.Color.Black
		Me.lblSpecName.BorderWidth = 1
		Me.lblSpecName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecName.Location = New System.Drawing.Point(3, 3)
		Me.lblSpecName.Name = "lblSpecName"
		Me.lblSpecName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecName.Size = New System.Drawing.Size(198, 13)
		Me.lblSpecName.TabIndex = 96
		Me.lblSpecName.Text = "Läkemedelsnamn på recept"
		'
		'lblSpecType
		'
		Me.lblSpecType.BorderColor = System.Drawing.Color.Black
		Me.lblSpecType.BorderWidth = 1
		Me.lblSpecType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecType.Location = New System.Drawing.Point(403, 112)
		Me.lblSpecType.Name = "lblSpecType"
		Me.lblSpecType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecType.Size = New System.Drawing.Size(166, 13)
		Me.lblSpecType.TabIndex = 95
		Me.lblSpecType.Text = "läkemedelsform"
		'
		'lblSpecStrength1
		'
		Me.lblSpecStrength1.BorderColor = System.Drawing.Color.Black
		Me.lblSpecStrength1.BorderWidth = 1
		Me.lblSpecStrength1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecStrength1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecStrength1.Location = New System.Drawing.Point(3, 37)
		Me.lblSpecStrength1.Name = "lblSpecStrength1"
		Me.lblSpecStrength1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecStrength1.Size = New System.Drawing.Size(86, 13)
		Me.lblSpecStrength1.TabIndex = 94
		Me.lblSpecStrength1.Text = "styrka (siffror)"
		'
		'lblSpecStrength2
		'
		Me.lblSpecStrength2.BorderColor = System.Drawing.Color.Black
		Me.lblSpecStrength2.BorderWidth = 1
		Me.lblSpecStrength2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecStrength2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecStrength2.Location = New System.Drawing.Point(112, 37)
		Me.lblSpecStrength2.Name = "lblSpecStrength2"
		Me.lblSpecStrength2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecStrength2.Size = New System.Drawing.Size(142, 13)
		Me.lblSpecStrength2.TabIndex = 93
		Me.lblSpecStrength2.Text = "styrka (bokstäver)"
		'
		'lblSpecDesc
		'
		Me.lblSpecDesc.BorderColor = System.Drawing.Color.Black
		Me.lblSpecDesc.BorderWidth = 1
		Me.lblSpecDesc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecDesc.Location = New System.Drawing.Point(3, 112)
		Me.lblSpecDesc.Name = "lblSpecDesc"
		Me.lblSpecDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecDesc.Size = New System.Drawing.Size(167, 13)
		Me.lblSpecDesc.TabIndex = 92
		Me.lblSpecDesc.Text = "Dosering, användning, ändamål."
		'
		'lblSpecTimes1
		'
		Me.lblSpecTimes1.BorderColor = System.Drawing.Color.Black
		Me.lblSpecTimes1.BorderWidth = 1
		Me.lblSpecTimes1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecTimes1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecTimes1.Location = New System.Drawing.Point(403, 176)
		Me.lblSpecTimes1.Name = "lblSpecTimes1"
		Me.lblSpecTimes1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecTimes1.Size = New System.Drawing.Size(83, 13)
		Me.lblSpecTimes1.TabIndex = 91
		Me.lblSpecTimes1.Text = "Får expedieras"
		'
		'lblSpecTimes2
		'
		Me.lblSpecTimes2.BorderColor = System.Drawing.Color.Black
		Me.lblSpecTimes2.BorderWidth = 1
		Me.lblSpecTimes2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecTimes2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecTimes2.Location = New System.Drawing.Point(544, 200)
		Me.lblSpecTimes2.Name = "lblSpecTimes2"
		Me.lblSpecTimes2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecTimes2.Size = New System.Drawing.Size(58, 13)
		Me.lblSpecTimes2.TabIndex = 90
		Me.lblSpecTimes2.Text = "ggr(bokst.)"
		'
		'lblSpecInterval2
		'
		Me.lblSpecInterval2.BorderColor = System.Drawing.Color.Black
		Me.lblSpecInterval2.BorderWidth = 1
		Me.lblSpecInterval2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecInterval2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecInterval2.Location = New System.Drawing.Point(544, 240)
		Me.lblSpecInterval2.Name = "lblSpecInterval2"
		Me.lblSpecInterval2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecInterval2.Size = New System.Drawing.Size(40, 13)
		Me.lblSpecInterval2.TabIndex = 89
		Me.lblSpecInterval2.Text = "(bokst.)"
		'
		'lblSpecInterval1
		'
		Me.lblSpecInterval1.BorderColor = System.Drawing.Color.Black
		Me.lblSpecInterval1.BorderWidth = 1
		Me.lblSpecInterval1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecInterval1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecInterval1.Location = New System.Drawing.Point(403, 219)
		Me.lblSpecInterval1.Name = "lblSpecInterval1"
		Me.lblSpecInterval1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecInterval1.Size = New System.Drawing.Size(67, 13)
		Me.lblSpecInterval1.TabIndex = 87
		Me.lblSpecInterval1.Text = "Exp.- intervall"
		'
		'lblSpecSaveAs
		'
		Me.lblSpecSaveAs.BorderColor = System.Drawing.Color.Black
		Me.lblSpecSaveAs.BorderWidth = 1
		Me.lblSpecSaveAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpecSaveAs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpecSaveAs.Location = New System.Drawing.Point(304, 3)
		Me.lblSpecSaveAs.Name = "lblSpecSaveAs"
		Me.lblSpecSaveAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpecSaveAs.Size = New System.Drawing.Size(198, 13)
		Me.lblSpecSaveAs.TabIndex = 85
		Me.lblSpecSaveAs.Text = "Läkemedelsnamn - spara som"
		'
		'pnlSweden
		'
		Me.pnlSweden.BackColor = System.Drawing.SystemColors.Info
		Me.pnlSweden.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlSweden.Controls.Add(Me._txtSweden_7)
		Me.pnlSweden.Controls.Add(Me._txtSweden_3)
		Me.pnlSweden.Controls.Add(Me._txtSweden_0)
		Me.pnlSweden.Controls.Add(Me._txtSweden_6)
		Me.pnlSweden.Controls.Add(Me._txtSweden_5)
		Me.pnlSweden.Controls.Add(Me._txtSweden_4)
		Me.pnlSweden.Controls.Add(Me._txtSweden_2)
		Me.pnlSweden.Controls.Add(Me._txtSweden_1)
		Me.pnlSweden.Controls.Add(Me.lblName)
		Me.pnlSweden.Controls.Add(Me.lblIntervall)
		Me.pnlSweden.Controls.Add(Me.lblBokst)
		Me.pnlSweden.Controls.Add(Me.lblGgr)
		Me.pnlSweden.Controls.Add(Me.lblExpedieras)
		Me.pnlSweden.Controls.Add(Me.lblDosering)
		Me.pnlSweden.Controls.Add(Me.lblMängd)
		Me.pnlSweden.Controls.Add(Me.lblStyrka)
		Me.pnlSweden.Controls.Add(Me.lbLakemedelsform)
		Me.pnlSweden.Controls.Add(Me.lblNamePresc)
		Me.pnlSweden.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlSweden.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlSweden.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pnlSweden.Location = New System.Drawing.Point(5, 82)
		Me.pnlSweden.Name = "pnlSweden"
		Me.pnlSweden.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlSweden.Size = New System.Drawing.Size(609, 265)
		Me.pnlSweden.TabIndex = 19
		Me.pnlSweden.TabStop = True
		'
		'_txtSweden_7
		'
		Me._txtSweden_7.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtSweden_7, True)
		Me._txtSweden_7.BackColor = System.Drawing.SystemColors.Info
		Me._txtSweden_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtSweden_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtSweden_7, OPUS.UI.General.FieldType.Constant)
		Me._txtSweden_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtSweden_7.ForeColor = System.Drawing.Color.Black
		Me.txtArraySweden.SetIndex(Me._txtSweden_7, CType(7, Short))
		Me._txtSweden_7.Location = New System.Drawing.Point(304, 18)
		Me._txtSweden_7.MaxLength = 45
		Me.ErrorProvider.SetMaxSize(Me._txtSweden_7, 0)
		Me.ErrorProvider.SetMinSize(Me._txtSweden_7, 0)
		Me._txtSweden_7.Name = "_txtSweden_7"
		Me._txtSweden_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSweden_7.Size = New System.Drawing.Size(295, 20)
		Me._txtSweden_7.TabIndex = 30
		'
		'_txtSweden_3
		'
		Me._txtSweden_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtSweden_3, True)
		Me._txtSweden_3.BackColor = System.Drawing.SystemColors.Info
		Me._txtSweden_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtSweden_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtSweden_3, OPUS.UI.General.FieldType.Constant)
		Me._txtSweden_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtSweden_3.ForeColor = System.Drawing.Color.Black
		Me.txtArraySweden.SetIndex(Me._txtSweden_3, CType(3, Short))
		Me._txtSweden_3.Location = New System.Drawing.Point(409, 54)
		Me._txtSweden_3.MaxLength = 13
		Me.ErrorProvider.SetMaxSize(Me._txtSweden_3, 0)
		Me.ErrorProvider.SetMinSize(Me._txtSweden_3, 0)
		Me._txtSweden_3.Name = "_txtSweden_3"
		Me._txtSweden_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSweden_3.Size = New System.Drawing.Size(190, 20)
		Me._txtSweden_3.TabIndex = 33
		'
		'_txtSweden_0
		'
		Me._txtSweden_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtSweden_0, True)
		Me._txtSweden_0.BackColor = System.Drawing.SystemColors.Info
		Me._txtSweden_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtSweden_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtSweden_0, OPUS.UI.General.FieldType.Constant)
		Me._txtSweden_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtSweden_0.ForeColor = System.Drawing.Color.Black
		Me.txtArraySweden.SetIndex(Me._txtSweden_0, CType(0, Short))
		Me._txtSweden_0.Location = New System.Drawing.Point(3, 18)
		Me._txtSweden_0.MaxLength = 45
		Me.ErrorProvider.SetMaxSize(Me._txtSweden_0, 0)
		Me.ErrorProvider.SetMinSize(Me._txtSweden_0, 0)
		Me._txtSweden_0.Name = "_txtSweden_0"
		Me._txtSweden_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSweden_0.Size = New System.Drawing.Size(295, 20)
		Me._txtSweden_0.TabIndex = 29
		'
		'_txtSweden_6
		'
		Me._txtSweden_6.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtSweden_6, True)
		Me._txtSweden_6.BackColor = System.Drawing.SystemColors.Info
		Me._txtSweden_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtSweden_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtSweden_6, OPUS.UI.General.FieldType.Constant)
		Me._txtSweden_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtSweden_6.ForeColor = System.Drawing.Color.Black
		Me.txtArraySweden.SetIndex(Me._txtSweden_6, CType(6, Short))
		Me._txtSweden_6.Location = New System.Drawing.Point(424, 228)
		Me._txtSweden_6.MaxLength = 16
		Me.ErrorProvider.SetMaxSize(Me._txtSweden_6, 0)
		Me.ErrorProvider.SetMinSize(Me._txtSweden_6, 0)
		Me._txtSweden_6.Name = "_txtSweden_6"
		Me._txtSweden_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSweden_6.Size = New System.Drawing.Size(133, 20)
		Me._txtSweden_6.TabIndex = 36
		'
		'_txtSweden_5
		'
		Me._txtSweden_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtSweden_5, True)
		Me._txtSweden_5.BackColor = System.Drawing.SystemColors.Info
		Me._txtSweden_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtSweden_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtSweden_5, OPUS.UI.General.FieldType.Constant)
		Me._txtSweden_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtSweden_5.ForeColor = System.Drawing.Color.Black
		Me.txtArraySweden.SetIndex(Me._txtSweden_5, CType(5, Short))
		Me._txtSweden_5.Location = New System.Drawing.Point(84, 228)
		Me._txtSweden_5.MaxLength = 11
		Me.ErrorProvider.SetMaxSize(Me._txtSweden_5, 0)
		Me.ErrorProvider.SetMinSize(Me._txtSweden_5, 0)
		Me._txtSweden_5.Name = "_txtSweden_5"
		Me._txtSweden_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSweden_5.Size = New System.Drawing.Size(85, 20)
		Me._txtSweden_5.TabIndex = 35
		'
		'_txtSweden_4
		'
		Me._txtSweden_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtSweden_4, True)
		Me._txtSweden_4.BackColor = System.Drawing.SystemColors.Info
		Me._txtSweden_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtSweden_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtSweden_4, OPUS.UI.General.FieldType.Constant)
		Me._txtSweden_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtSweden_4.ForeColor = System.Drawing.Color.Black
		Me.txtArraySweden.SetIndex(Me._txtSweden_4, CType(4, Short))
		Me._txtSweden_4.Location = New System.Drawing.Point(3, 98)
		Me._txtSweden_4.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtSweden_4, 0)
		Me.ErrorProvider.SetMinSize(Me._txtSweden_4, 0)
		Me._txtSweden_4.Multiline = True
		Me._txtSweden_4.Name = "_txtSweden_4"
		Me._txtSweden_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSweden_4.Size = New System.Drawing.Size(597, 113)
		Me._txtSweden_4.TabIndex = 34
		'
		'_txtSweden_2
		'
		Me._txtSweden_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtSweden_2, True)
		Me._txtSweden_2.BackColor = System.Drawing.SystemColors.Info
		Me._txtSweden_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtSweden_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtSweden_2, OPUS.UI.General.FieldType.Constant)
		Me._txtSweden_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtSweden_2.ForeColor = System.Drawing.Color.Black
		Me.txtArraySweden.SetIndex(Me._txtSweden_2, CType(2, Short))
		Me._txtSweden_2.Location = New System.Drawing.Point(304, 54)
		Me._txtSweden_2.MaxLength = 13
		Me.ErrorProvider.SetMaxSize(Me._txtSweden_2, 0)
		Me.ErrorProvider.SetMinSize(Me._txtSweden_2, 0)
		Me._txtSweden_2.Name = "_txtSweden_2"
		Me._txtSweden_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSweden_2.Size = New System.Drawing.Size(91, 20)
		Me._txtSweden_2.TabIndex = 32
		'
		'_txtSweden_1
		'
		Me._txtSweden_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtSweden_1, True)
		Me._txtSweden_1.BackColor = System.Drawing.SystemColors.Info
		Me._txtSweden_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtSweden_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtSweden_1, OPUS.UI.General.FieldType.Constant)
		Me._txtSweden_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtSweden_1.ForeColor = System.Drawing.Color.Black
		Me.txtArraySweden.SetIndex(Me._txtSweden_1, CType(1, Short))
		Me._txtSweden_1.Location = New System.Drawing.Point(3, 54)
		Me._txtSweden_1.MaxLength = 28
		Me.ErrorProvider.SetMaxSize(Me._txtSweden_1, 0)
		Me.ErrorProvider.SetMinSize(Me._txtSweden_1, 0)
		Me._txtSweden_1.Name = "_txtSweden_1"
		Me._txtSweden_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSweden_1.Size = New System.Drawing.Size(295, 20)
		Me._txtSweden_1.TabIndex = 31
		'
		'lblName
		'
		Me.lblName.BorderColor = System.Drawing.Color.Black
		Me.lblName.BorderWidth = 1
		Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblName.Location = New System.Drawing.Point(304, 3)
		Me.lblName.Name = "lblName"
		Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblName.Size = New System.Drawing.Size(198, 13)
		Me.lblName.TabIndex = 67
		Me.lblName.Text = "Läkemedelsnamn - spara som"
		'
		'lblIntervall
		'
		Me.lblIntervall.BorderColor = System.Drawing.Color.Black
		Me.lblIntervall.BorderWidth = 1
		Me.lblIntervall.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIntervall.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblIntervall.Location = New System.Drawing.Point(355, 234)
		Me.lblIntervall.Name = "lblIntervall"
		Me.lblIntervall.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIntervall.Size = New System.Drawing.Size(67, 13)
		Me.lblIntervall.TabIndex = 28
		Me.lblIntervall.Text = "Exp.- intervall"
		'
		'lblBokst
		'
		Me.lblBokst.BorderColor = System.Drawing.Color.Black
		Me.lblBokst.BorderWidth = 1
		Me.lblBokst.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBokst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBokst.Location = New System.Drawing.Point(559, 234)
		Me.lblBokst.Name = "lblBokst"
		Me.lblBokst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBokst.Size = New System.Drawing.Size(40, 13)
		Me.lblBokst.TabIndex = 27
		Me.lblBokst.Text = "(bokst.)"
		'
		'lblGgr
		'
		Me.lblGgr.BorderColor = System.Drawing.Color.Black
		Me.lblGgr.BorderWidth = 1
		Me.lblGgr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGgr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGgr.Location = New System.Drawing.Point(170, 234)
		Me.lblGgr.Name = "lblGgr"
		Me.lblGgr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGgr.Size = New System.Drawing.Size(58, 13)
		Me.lblGgr.TabIndex = 26
		Me.lblGgr.Text = "ggr(bokst.)"
		'
		'lblExpedieras
		'
		Me.lblExpedieras.BorderColor = System.Drawing.Color.Black
		Me.lblExpedieras.BorderWidth = 1
		Me.lblExpedieras.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblExpedieras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblExpedieras.Location = New System.Drawing.Point(3, 234)
		Me.lblExpedieras.Name = "lblExpedieras"
		Me.lblExpedieras.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblExpedieras.Size = New System.Drawing.Size(84, 13)
		Me.lblExpedieras.TabIndex = 25
		Me.lblExpedieras.Text = "Får expedieras"
		'
		'lblDosering
		'
		Me.lblDosering.BorderColor = System.Drawing.Color.Black
		Me.lblDosering.BorderWidth = 1
		Me.lblDosering.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDosering.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDosering.Location = New System.Drawing.Point(3, 80)
		Me.lblDosering.Name = "lblDosering"
		Me.lblDosering.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDosering.Size = New System.Drawing.Size(402, 13)
		Me.lblDosering.TabIndex = 24
		Me.lblDosering.Text = "Dosering, användning, ändamål."
		'
		'lblMängd
		'
		Me.lblMängd.BorderColor = System.Drawing.Color.Black
		Me.lblMängd.BorderWidth = 1
		Me.lblMängd.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMängd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMängd.Location = New System.Drawing.Point(408, 40)
		Me.lblMängd.Name = "lblMängd"
		Me.lblMängd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMängd.Size = New System.Drawing.Size(142, 13)
		Me.lblMängd.TabIndex = 23
		Me.lblMängd.Text = "mängd/behandlingstid"
		'
		'lblStyrka
		'
		Me.lblStyrka.BorderColor = System.Drawing.Color.Black
		Me.lblStyrka.BorderWidth = 1
		Me.lblStyrka.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStyrka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStyrka.Location = New System.Drawing.Point(304, 39)
		Me.lblStyrka.Name = "lblStyrka"
		Me.lblStyrka.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStyrka.Size = New System.Drawing.Size(86, 13)
		Me.lblStyrka.TabIndex = 22
		Me.lblStyrka.Text = "styrka"
		'
		'lbLakemedelsform
		'
		Me.lbLakemedelsform.BorderColor = System.Drawing.Color.Black
		Me.lbLakemedelsform.BorderWidth = 1
		Me.lbLakemedelsform.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbLakemedelsform.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbLakemedelsform.Location = New System.Drawing.Point(3, 39)
		Me.lbLakemedelsform.Name = "lbLakemedelsform"
		Me.lbLakemedelsform.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbLakemedelsform.Size = New System.Drawing.Size(166, 13)
		Me.lbLakemedelsform.TabIndex = 21
		Me.lbLakemedelsform.Text = "läkemedelsform"
		'
		'lblNamePresc
		'
		Me.lblNamePresc.BorderColor = System.Drawing.Color.Black
		Me.lblNamePresc.BorderWidth = 1
		Me.lblNamePresc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNamePresc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNamePresc.Location = New System.Drawing.Point(3, 3)
		Me.lblNamePresc.Name = "lblNamePresc"
		Me.lblNamePresc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNamePresc.Size = New System.Drawing.Size(198, 13)
		Me.lblNamePresc.TabIndex = 20
		Me.lblNamePresc.Text = "Läkemedelsnamn på recept"
		'
		'pnlSwedishSpecial
		'
		Me.pnlSwedishSpecial.BackColor = System.Drawing.SystemColors.Info
		Me.pnlSwedishSpecial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlSwedishSpecial.Controls.Add(Me.txtSpecQuantity1)
		Me.pnlSwedishSpecial.Controls.Add(Me.txtSpecQuantity2)
		Me.pnlSwedishSpecial.Controls.Add(Me.txtSpecType)
		Me.pnlSwedishSpecial.Controls.Add(Me.txtSpecStrength1)
		Me.pnlSwedishSpecial.Controls.Add(Me.txtSpecDesc)
		Me.pnlSwedishSpecial.Controls.Add(Me.txtSpecTimes)
		Me.pnlSwedishSpecial.Controls.Add(Me.txtSpecInterval)
		Me.pnlSwedishSpecial.Controls.Add(Me.txtSpecName)
		Me.pnlSwedishSpecial.Controls.Add(Me.txtSpecStrength2)
		Me.pnlSwedishSpecial.Controls.Add(Me.txtSpecSaveAs)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecQuantity1)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecQuantity2)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecName)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecType)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecStrength1)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecStrength2)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecDesc)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecTimes1)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecTimes2)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecInterval2)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecInterval1)
		Me.pnlSwedishSpecial.Controls.Add(Me.lblSpecSaveAs)
		Me.pnlSwedishSpecial.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlSwedishSpecial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlSwedishSpecial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pnlSwedishSpecial.Location = New System.Drawing.Point(5, 82)
		Me.pnlSwedishSpecial.Name = "pnlSwedishSpecial"
		Me.pnlSwedishSpecial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlSwedishSpecial.Size = New System.Drawing.Size(609, 265)
		Me.pnlSwedishSpecial.TabIndex = 76
		Me.pnlSwedishSpecial.TabStop = True
		'
		'scrollMedicament
		'
		Me.scrollMedicament.Cursor = System.Windows.Forms.Cursors.Default
		Me.scrollMedicament.LargeChange = 1
		Me.scrollMedicament.Location = New System.Drawing.Point(7, 28)
		Me.scrollMedicament.Maximum = 32767
		Me.scrollMedicament.Name = "scrollMedicament"
		Me.scrollMedicament.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.scrollMedicament.Size = New System.Drawing.Size(81, 25)
		Me.scrollMedicament.TabIndex = 65
		Me.scrollMedicament.TabStop = True
		Me.scrollMedicament.Visible = False
		'
		'grpReceipts
		'
		Me.grpReceipts.Controls.Add(Me.cboPrescriptionLists)
		Me.grpReceipts.Controls.Add(Me.lblPrescriptions)
		Me.grpReceipts.Controls.Add(Me.lblPrescriptionLists)
		Me.grpReceipts.Controls.Add(Me.cmdEdit)
		Me.grpReceipts.Controls.Add(Me.cboReceipt)
		Me.grpReceipts.Controls.Add(Me.cmdPriority)
		Me.grpReceipts.Controls.Add(Me.cmdNew)
		Me.grpReceipts.Controls.Add(Me.cmdNewSpec)
		Me.grpReceipts.Controls.Add(Me.cmdSave)
		Me.grpReceipts.Controls.Add(Me.cmdDelete)
		Me.grpReceipts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpReceipts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpReceipts.Location = New System.Drawing.Point(5, 3)
		Me.grpReceipts.Name = "grpReceipts"
		Me.grpReceipts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpReceipts.Size = New System.Drawing.Size(985, 75)
		Me.grpReceipts.TabIndex = 59
		Me.grpReceipts.TabStop = False
		Me.grpReceipts.Text = "Lagrede resepter"
		'
		'cboPrescriptionLists
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboPrescriptionLists, True)
		Me.ErrorProvider.SetFieldType(Me.cboPrescriptionLists, OPUS.UI.General.FieldType.Constant)
		Me.cboPrescriptionLists.FormattingEnabled = True
		Me.cboPrescriptionLists.IntegralHeight = False
		Me.cboPrescriptionLists.Location = New System.Drawing.Point(98, 18)
		Me.ErrorProvider.SetMaxSize(Me.cboPrescriptionLists, 0)
		Me.ErrorProvider.SetMinSize(Me.cboPrescriptionLists, 0)
		Me.cboPrescriptionLists.Name = "cboPrescriptionLists"
		Me.cboPrescriptionLists.Size = New System.Drawing.Size(212, 21)
		Me.cboPrescriptionLists.TabIndex = 88
		'
		'lblPrescriptions
		'
		Me.lblPrescriptions.AutoSize = True
		Me.lblPrescriptions.BorderColor = System.Drawing.Color.Black
		Me.lblPrescriptions.BorderWidth = 1
		Me.lblPrescriptions.Location = New System.Drawing.Point(8, 50)
		Me.lblPrescriptions.Name = "lblPrescriptions"
		Me.lblPrescriptions.Size = New System.Drawing.Size(67, 13)
		Me.lblPrescriptions.TabIndex = 87
		Me.lblPrescriptions.Text = "Prescriptions"
		'
		'lblPrescriptionLists
		'
		Me.lblPrescriptionLists.AutoSize = True
		Me.lblPrescriptionLists.BorderColor = System.Drawing.Color.Black
		Me.lblPrescriptionLists.BorderWidth = 1
		Me.lblPrescriptionLists.Location = New System.Drawing.Point(8, 22)
		Me.lblPrescriptionLists.Name = "lblPrescriptionLists"
		Me.lblPrescriptionLists.Size = New System.Drawing.Size(82, 13)
		Me.lblPrescriptionLists.TabIndex = 86
		Me.lblPrescriptionLists.Text = "Prescription lists"
		'
		'cmdEdit
		'
		Me.cmdEdit.BackColor = System.Drawing.Color.Transparent
		Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEdit.DockingControl = Nothing
		Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEdit.Image = CType(resources.GetObject("cmdEdit.Image"), System.Drawing.Image)
		Me.cmdEdit.Location = New System.Drawing.Point(695, 16)
		Me.cmdEdit.Name = "cmdEdit"
		Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEdit.Size = New System.Drawing.Size(60, 23)
		Me.cmdEdit.TabIndex = 80
		Me.cmdEdit.UseVisualStyleBackColor = False
		'
		'cboReceipt
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboReceipt, True)
		Me.cboReceipt.BackColor = System.Drawing.SystemColors.Window
		Me.cboReceipt.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboReceipt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.cboReceipt, OPUS.UI.General.FieldType.Constant)
		Me.cboReceipt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboReceipt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboReceipt.IntegralHeight = False
		Me.cboReceipt.Location = New System.Drawing.Point(98, 46)
		Me.ErrorProvider.SetMaxSize(Me.cboReceipt, 0)
		Me.ErrorProvider.SetMinSize(Me.cboReceipt, 0)
		Me.cboReceipt.Name = "cboReceipt"
		Me.cboReceipt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboReceipt.Size = New System.Drawing.Size(212, 21)
		Me.cboReceipt.TabIndex = 64
		'
		'cmdPriority
		'
		Me.cmdPriority.BackColor = System.Drawing.Color.Transparent
		Me.cmdPriority.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPriority.DockingControl = Nothing
		Me.cmdPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPriority.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPriority.Location = New System.Drawing.Point(330, 16)
		Me.cmdPriority.Name = "cmdPriority"
		Me.cmdPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPriority.Size = New System.Drawing.Size(60, 23)
		Me.cmdPriority.TabIndex = 60
		Me.cmdPriority.Text = "&Priority"
		Me.cmdPriority.UseVisualStyleBackColor = False
		'
		'cmdNew
		'
		Me.cmdNew.BackColor = System.Drawing.Color.Transparent
		Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNew.DockingControl = Nothing
		Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNew.Image = My.Resources.Resources._New
		Me.cmdNew.Location = New System.Drawing.Point(395, 16)
		Me.cmdNew.Name = "cmdNew"
		Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNew.Size = New System.Drawing.Size(60, 23)
		Me.cmdNew.TabIndex = 63
		Me.cmdNew.UseVisualStyleBackColor = False
		'
		'cmdNewSpec
		'
		Me.cmdNewSpec.BackColor = System.Drawing.Color.Transparent
		Me.cmdNewSpec.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNewSpec.DockingControl = Nothing
		Me.cmdNewSpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNewSpec.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNewSpec.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.Far
		Me.cmdNewSpec.Location = New System.Drawing.Point(460, 16)
		Me.cmdNewSpec.Name = "cmdNewSpec"
		Me.cmdNewSpec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNewSpec.Size = New System.Drawing.Size(80, 23)
		Me.cmdNewSpec.TabIndex = 85
		Me.cmdNewSpec.Text = "Special"
		Me.cmdNewSpec.UseVisualStyleBackColor = False
		'
		'cmdSave
		'
		Me.cmdSave.BackColor = System.Drawing.Color.Transparent
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSave.DockingControl = Nothing
		Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Image = My.Resources.Resources.Save
		Me.cmdSave.Location = New System.Drawing.Point(545, 16)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.Size = New System.Drawing.Size(60, 23)
		Me.cmdSave.TabIndex = 62
		Me.cmdSave.UseVisualStyleBackColor = False
		'
		'cmdDelete
		'
		Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
		Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDelete.DockingControl = Nothing
		Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDelete.Image = My.Resources.Resources.Delete
		Me.cmdDelete.Location = New System.Drawing.Point(630, 16)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDelete.Size = New System.Drawing.Size(60, 23)
		Me.cmdDelete.TabIndex = 61
		Me.cmdDelete.UseVisualStyleBackColor = False
		'
		'chkSwedish
		'
		Me.chkSwedish.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSwedish.DockingControl = Nothing
		Me.chkSwedish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSwedish.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSwedish.Location = New System.Drawing.Point(119, 36)
		Me.chkSwedish.Name = "chkSwedish"
		Me.chkSwedish.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSwedish.Size = New System.Drawing.Size(116, 17)
		Me.chkSwedish.TabIndex = 43
		Me.chkSwedish.Text = "Svensk utskrift"
		Me.chkSwedish.UseVisualStyleBackColor = False
		Me.chkSwedish.Visible = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.DockingControl = Nothing
		Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(526, 32)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
		Me.cmdCancel.TabIndex = 14
		Me.cmdCancel.Text = "&Avbryt"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdPrint
		'
		Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
		Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrint.DockingControl = Nothing
		Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrint.Image = My.Resources.Resources.Print
		Me.cmdPrint.Location = New System.Drawing.Point(445, 32)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
		Me.cmdPrint.TabIndex = 13
		Me.cmdPrint.UseVisualStyleBackColor = False
		'
		'grpFinland
		'
		Me.grpFinland.Controls.Add(Me.txtFiReasonOtherCause)
		Me.grpFinland.Controls.Add(Me.chkFiReasonOtherCause)
		Me.grpFinland.Controls.Add(Me.txtFiAboutProhibitionOfRenewal)
		Me.grpFinland.Controls.Add(Me.chkFiAboutProhibitionOfRenewal)
		Me.grpFinland.Controls.Add(Me.chkFiAboutDoseDispensing)
		Me.grpFinland.Controls.Add(Me.chkFiAboutContinuousMedication)
		Me.grpFinland.Controls.Add(Me.chkFiAboutNoteSIC)
		Me.grpFinland.Controls.Add(Me.chkFiAboutBanOnReplacement)
		Me.grpFinland.Controls.Add(Me.chkFiAboutStartUsing)
		Me.grpFinland.Controls.Add(Me.lblFiAbout)
		Me.grpFinland.Controls.Add(Me.chkFiReasonSpecialPermit)
		Me.grpFinland.Controls.Add(Me.chkFiReasonUrgentTreatment)
		Me.grpFinland.Controls.Add(Me.chkFiReasonTechnicalDisturbance)
		Me.grpFinland.Controls.Add(Me.lblFiReason)
		Me.grpFinland.Controls.Add(Me.chkInsurance)
		Me.grpFinland.Controls.Add(Me._txtFinland_3)
		Me.grpFinland.Controls.Add(Me._txtFinland_1)
		Me.grpFinland.Controls.Add(Me._chkUse_0)
		Me.grpFinland.Controls.Add(Me._chkUse_1)
		Me.grpFinland.Controls.Add(Me._txtFinland_2)
		Me.grpFinland.Controls.Add(Me._txtFinland_5)
		Me.grpFinland.Controls.Add(Me._txtFinland_4)
		Me.grpFinland.Controls.Add(Me._txtFinland_0)
		Me.grpFinland.Controls.Add(Me.lblMedicineName)
		Me.grpFinland.Controls.Add(Me.lblPatWeight)
		Me.grpFinland.Controls.Add(Me.Label4)
		Me.grpFinland.Controls.Add(Me.lblInsuranceName)
		Me.grpFinland.Controls.Add(Me.lblPrescription)
		Me.grpFinland.Controls.Add(Me.lblMedicineNamePrescr)
		Me.grpFinland.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpFinland.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpFinland.Location = New System.Drawing.Point(5, 80)
		Me.grpFinland.Name = "grpFinland"
		Me.grpFinland.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpFinland.Size = New System.Drawing.Size(500, 490)
		Me.grpFinland.TabIndex = 44
		Me.grpFinland.TabStop = False
		'
		'txtFiAboutProhibitionOfRenewal
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtFiAboutProhibitionOfRenewal, True)
		Me.ErrorProvider.SetFieldType(Me.txtFiAboutProhibitionOfRenewal, OPUS.UI.General.FieldType.Constant)
		Me.txtFiAboutProhibitionOfRenewal.Location = New System.Drawing.Point(174, 451)
		Me.ErrorProvider.SetMaxSize(Me.txtFiAboutProhibitionOfRenewal, 0)
		Me.ErrorProvider.SetMinSize(Me.txtFiAboutProhibitionOfRenewal, 0)
		Me.txtFiAboutProhibitionOfRenewal.Name = "txtFiAboutProhibitionOfRenewal"
		Me.txtFiAboutProhibitionOfRenewal.Size = New System.Drawing.Size(315, 20)
		Me.txtFiAboutProhibitionOfRenewal.TabIndex = 82
		'
		'chkFiAboutProhibitionOfRenewal
		'
		Me.chkFiAboutProhibitionOfRenewal.AutoSize = True
		Me.chkFiAboutProhibitionOfRenewal.DockingControl = Nothing
		Me.chkFiAboutProhibitionOfRenewal.Location = New System.Drawing.Point(11, 453)
		Me.chkFiAboutProhibitionOfRenewal.Name = "chkFiAboutProhibitionOfRenewal"
		Me.chkFiAboutProhibitionOfRenewal.Size = New System.Drawing.Size(160, 17)
		Me.chkFiAboutProhibitionOfRenewal.TabIndex = 81
		Me.chkFiAboutProhibitionOfRenewal.Text = "förbud mot förnyelse; varför?"
		Me.chkFiAboutProhibitionOfRenewal.UseVisualStyleBackColor = True
		'
		'chkFiAboutDoseDispensing
		'
		Me.chkFiAboutDoseDispensing.AutoSize = True
		Me.chkFiAboutDoseDispensing.DockingControl = Nothing
		Me.chkFiAboutDoseDispensing.Location = New System.Drawing.Point(11, 434)
		Me.chkFiAboutDoseDispensing.Name = "chkFiAboutDoseDispensing"
		Me.chkFiAboutDoseDispensing.Size = New System.Drawing.Size(102, 17)
		Me.chkFiAboutDoseDispensing.TabIndex = 80
		Me.chkFiAboutDoseDispensing.Text = "dosdispensering"
		Me.chkFiAboutDoseDispensing.UseVisualStyleBackColor = True
		'
		'chkFiAboutContinuousMedication
		'
		Me.chkFiAboutContinuousMedication.AutoSize = True
		Me.chkFiAboutContinuousMedication.DockingControl = Nothing
		Me.chkFiAboutContinuousMedication.Location = New System.Drawing.Point(210, 415)
		Me.chkFiAboutContinuousMedication.Name = "chkFiAboutContinuousMedication"
		Me.chkFiAboutContinuousMedication.Size = New System.Drawing.Size(139, 17)
		Me.chkFiAboutContinuousMedication.TabIndex = 79
		Me.chkFiAboutContinuousMedication.Text = "fortgående medicinering"
		Me.chkFiAboutContinuousMedication.UseVisualStyleBackColor = True
		'
		'chkFiAboutNoteSIC
		'
		Me.chkFiAboutNoteSIC.AutoSize = True
		Me.chkFiAboutNoteSIC.DockingControl = Nothing
		Me.chkFiAboutNoteSIC.Location = New System.Drawing.Point(11, 415)
		Me.chkFiAboutNoteSIC.Name = "chkFiAboutNoteSIC"
		Me.chkFiAboutNoteSIC.Size = New System.Drawing.Size(111, 17)
		Me.chkFiAboutNoteSIC.TabIndex = 78
		Me.chkFiAboutNoteSIC.Text = "anteckningen SIC"
		Me.chkFiAboutNoteSIC.UseVisualStyleBackColor = True
		'
		'chkFiAboutBanOnReplacement
		'
		Me.chkFiAboutBanOnReplacement.AutoSize = True
		Me.chkFiAboutBanOnReplacement.DockingControl = Nothing
		Me.chkFiAboutBanOnReplacement.Location = New System.Drawing.Point(210, 396)
		Me.chkFiAboutBanOnReplacement.Name = "chkFiAboutBanOnReplacement"
		Me.chkFiAboutBanOnReplacement.Size = New System.Drawing.Size(177, 17)
		Me.chkFiAboutBanOnReplacement.TabIndex = 77
		Me.chkFiAboutBanOnReplacement.Text = "Förbud mot utbyte av läkemedel"
		Me.chkFiAboutBanOnReplacement.UseVisualStyleBackColor = True
		'
		'chkFiAboutStartUsing
		'
		Me.chkFiAboutStartUsing.AutoSize = True
		Me.chkFiAboutStartUsing.DockingControl = Nothing
		Me.chkFiAboutStartUsing.Location = New System.Drawing.Point(11, 396)
		Me.chkFiAboutStartUsing.Name = "chkFiAboutStartUsing"
		Me.chkFiAboutStartUsing.Size = New System.Drawing.Size(175, 17)
		Me.chkFiAboutStartUsing.TabIndex = 76
		Me.chkFiAboutStartUsing.Text = "att börja använda ett läkemedel"
		Me.chkFiAboutStartUsing.UseVisualStyleBackColor = True
		'
		'lblFiAbout
		'
		Me.lblFiAbout.AutoSize = True
		Me.lblFiAbout.BorderColor = System.Drawing.Color.Black
		Me.lblFiAbout.BorderWidth = 1
		Me.lblFiAbout.Location = New System.Drawing.Point(9, 379)
		Me.lblFiAbout.Name = "lblFiAbout"
		Me.lblFiAbout.Size = New System.Drawing.Size(80, 13)
		Me.lblFiAbout.TabIndex = 75
		Me.lblFiAbout.Text = "Det är fråga om"
		'
		'txtFiReasonOtherCause
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtFiReasonOtherCause, True)
		Me.ErrorProvider.SetFieldType(Me.txtFiReasonOtherCause, OPUS.UI.General.FieldType.Constant)
		Me.txtFiReasonOtherCause.Location = New System.Drawing.Point(139, 348)
		Me.ErrorProvider.SetMaxSize(Me.txtFiReasonOtherCause, 0)
		Me.ErrorProvider.SetMinSize(Me.txtFiReasonOtherCause, 0)
		Me.txtFiReasonOtherCause.Name = "txtFiReasonOtherCause"
		Me.txtFiReasonOtherCause.Size = New System.Drawing.Size(350, 20)
		Me.txtFiReasonOtherCause.TabIndex = 74
		'
		'chkFiReasonOtherCause
		'
		Me.chkFiReasonOtherCause.AutoSize = True
		Me.chkFiReasonOtherCause.DockingControl = Nothing
		Me.chkFiReasonOtherCause.Location = New System.Drawing.Point(11, 350)
		Me.chkFiReasonOtherCause.Name = "chkFiReasonOtherCause"
		Me.chkFiReasonOtherCause.Size = New System.Drawing.Size(126, 17)
		Me.chkFiReasonOtherCause.TabIndex = 73
		Me.chkFiReasonOtherCause.Text = "Annan orsak; vilken?"
		Me.chkFiReasonOtherCause.UseVisualStyleBackColor = True
		'
		'chkFiReasonSpecialPermit
		'
		Me.chkFiReasonSpecialPermit.AutoSize = True
		Me.chkFiReasonSpecialPermit.DockingControl = Nothing
		Me.chkFiReasonSpecialPermit.Location = New System.Drawing.Point(11, 327)
		Me.chkFiReasonSpecialPermit.Name = "chkFiReasonSpecialPermit"
		Me.chkFiReasonSpecialPermit.Size = New System.Drawing.Size(140, 17)
		Me.chkFiReasonSpecialPermit.TabIndex = 72
		Me.chkFiReasonSpecialPermit.Text = "Specialtillståndspreparat"
		Me.chkFiReasonSpecialPermit.UseVisualStyleBackColor = True
		'
		'chkFiReasonUrgentTreatment
		'
		Me.chkFiReasonUrgentTreatment.AutoSize = True
		Me.chkFiReasonUrgentTreatment.DockingControl = Nothing
		Me.chkFiReasonUrgentTreatment.Location = New System.Drawing.Point(11, 308)
		Me.chkFiReasonUrgentTreatment.Name = "chkFiReasonUrgentTreatment"
		Me.chkFiReasonUrgentTreatment.Size = New System.Drawing.Size(262, 17)
		Me.chkFiReasonUrgentTreatment.TabIndex = 71
		Me.chkFiReasonUrgentTreatment.Text = "Brådskande läkemedelsbehandling i undantagsfall"
		Me.chkFiReasonUrgentTreatment.UseVisualStyleBackColor = True
		'
		'chkFiReasonTechnicalDisturbance
		'
		Me.chkFiReasonTechnicalDisturbance.AutoSize = True
		Me.chkFiReasonTechnicalDisturbance.DockingControl = Nothing
		Me.chkFiReasonTechnicalDisturbance.Location = New System.Drawing.Point(11, 289)
		Me.chkFiReasonTechnicalDisturbance.Name = "chkFiReasonTechnicalDisturbance"
		Me.chkFiReasonTechnicalDisturbance.Size = New System.Drawing.Size(104, 17)
		Me.chkFiReasonTechnicalDisturbance.TabIndex = 70
		Me.chkFiReasonTechnicalDisturbance.Text = "Teknisk störning"
		Me.chkFiReasonTechnicalDisturbance.UseVisualStyleBackColor = True
		'
		'lblFiReason
		'
		Me.lblFiReason.AutoSize = True
		Me.lblFiReason.BorderColor = System.Drawing.Color.Black
		Me.lblFiReason.BorderWidth = 1
		Me.lblFiReason.Location = New System.Drawing.Point(8, 271)
		Me.lblFiReason.Name = "lblFiReason"
		Me.lblFiReason.Size = New System.Drawing.Size(201, 13)
		Me.lblFiReason.TabIndex = 69
		Me.lblFiReason.Text = "Orsaken till att ett skriftligt recept utfärdas"
		'
		'chkInsurance
		'
		Me.chkInsurance.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInsurance.DockingControl = Nothing
		Me.chkInsurance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkInsurance.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkInsurance.Location = New System.Drawing.Point(8, 95)
		Me.chkInsurance.Name = "chkInsurance"
		Me.chkInsurance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInsurance.Size = New System.Drawing.Size(393, 17)
		Me.chkInsurance.TabIndex = 51
		Me.chkInsurance.Text = "Motivering för SF-ersättning"
		Me.chkInsurance.UseVisualStyleBackColor = False
		'
		'_txtFinland_3
		'
		Me._txtFinland_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtFinland_3, True)
		Me._txtFinland_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtFinland_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtFinland_3, OPUS.UI.General.FieldType.Constant)
		Me._txtFinland_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtFinland_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayFinland.SetIndex(Me._txtFinland_3, CType(3, Short))
		Me._txtFinland_3.Location = New System.Drawing.Point(254, 32)
		Me._txtFinland_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtFinland_3, 0)
		Me.ErrorProvider.SetMinSize(Me._txtFinland_3, 0)
		Me._txtFinland_3.Name = "_txtFinland_3"
		Me._txtFinland_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtFinland_3.Size = New System.Drawing.Size(235, 20)
		Me._txtFinland_3.TabIndex = 46
		'
		'_txtFinland_1
		'
		Me._txtFinland_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtFinland_1, True)
		Me._txtFinland_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtFinland_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtFinland_1, OPUS.UI.General.FieldType.Constant)
		Me._txtFinland_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtFinland_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayFinland.SetIndex(Me._txtFinland_1, CType(1, Short))
		Me._txtFinland_1.Location = New System.Drawing.Point(387, 54)
		Me._txtFinland_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtFinland_1, 0)
		Me.ErrorProvider.SetMinSize(Me._txtFinland_1, 0)
		Me._txtFinland_1.Name = "_txtFinland_1"
		Me._txtFinland_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtFinland_1.Size = New System.Drawing.Size(41, 20)
		Me._txtFinland_1.TabIndex = 47
		'
		'_chkUse_0
		'
		Me._chkUse_0.Checked = True
		Me._chkUse_0.CheckState = System.Windows.Forms.CheckState.Checked
		Me._chkUse_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkUse_0.DockingControl = Nothing
		Me._chkUse_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkUse_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkArrayUse.SetIndex(Me._chkUse_0, CType(0, Short))
		Me._chkUse_0.Location = New System.Drawing.Point(127, 57)
		Me._chkUse_0.Name = "_chkUse_0"
		Me._chkUse_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkUse_0.Size = New System.Drawing.Size(145, 17)
		Me._chkUse_0.TabIndex = 53
		Me._chkUse_0.Text = "Behandling av sjukdom"
		Me._chkUse_0.UseVisualStyleBackColor = False
		'
		'_chkUse_1
		'
		Me._chkUse_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkUse_1.DockingControl = Nothing
		Me._chkUse_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkUse_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkArrayUse.SetIndex(Me._chkUse_1, CType(1, Short))
		Me._chkUse_1.Location = New System.Drawing.Point(127, 75)
		Me._chkUse_1.Name = "_chkUse_1"
		Me._chkUse_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkUse_1.Size = New System.Drawing.Size(81, 17)
		Me._chkUse_1.TabIndex = 52
		Me._chkUse_1.Text = "Annat"
		Me._chkUse_1.UseVisualStyleBackColor = False
		'
		'_txtFinland_2
		'
		Me._txtFinland_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtFinland_2, True)
		Me._txtFinland_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtFinland_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtFinland_2, OPUS.UI.General.FieldType.Constant)
		Me._txtFinland_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtFinland_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayFinland.SetIndex(Me._txtFinland_2, CType(2, Short))
		Me._txtFinland_2.Location = New System.Drawing.Point(8, 242)
		Me._txtFinland_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtFinland_2, 0)
		Me.ErrorProvider.SetMinSize(Me._txtFinland_2, 0)
		Me._txtFinland_2.Name = "_txtFinland_2"
		Me._txtFinland_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtFinland_2.Size = New System.Drawing.Size(481, 20)
		Me._txtFinland_2.TabIndex = 50
		'
		'_txtFinland_5
		'
		Me._txtFinland_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtFinland_5, True)
		Me._txtFinland_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtFinland_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtFinland_5, OPUS.UI.General.FieldType.Constant)
		Me._txtFinland_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtFinland_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayFinland.SetIndex(Me._txtFinland_5, CType(5, Short))
		Me._txtFinland_5.Location = New System.Drawing.Point(8, 160)
		Me._txtFinland_5.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtFinland_5, 0)
		Me.ErrorProvider.SetMinSize(Me._txtFinland_5, 0)
		Me._txtFinland_5.Multiline = True
		Me._txtFinland_5.Name = "_txtFinland_5"
		Me._txtFinland_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtFinland_5.Size = New System.Drawing.Size(481, 59)
		Me._txtFinland_5.TabIndex = 49
		'
		'_txtFinland_4
		'
		Me._txtFinland_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtFinland_4, True)
		Me._txtFinland_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtFinland_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtFinland_4, OPUS.UI.General.FieldType.Constant)
		Me._txtFinland_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtFinland_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayFinland.SetIndex(Me._txtFinland_4, CType(4, Short))
		Me._txtFinland_4.Location = New System.Drawing.Point(8, 112)
		Me._txtFinland_4.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtFinland_4, 0)
		Me.ErrorProvider.SetMinSize(Me._txtFinland_4, 0)
		Me._txtFinland_4.Multiline = True
		Me._txtFinland_4.Name = "_txtFinland_4"
		Me._txtFinland_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtFinland_4.Size = New System.Drawing.Size(481, 27)
		Me._txtFinland_4.TabIndex = 48
		'
		'_txtFinland_0
		'
		Me._txtFinland_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtFinland_0, True)
		Me._txtFinland_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtFinland_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtFinland_0, OPUS.UI.General.FieldType.Constant)
		Me._txtFinland_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtFinland_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayFinland.SetIndex(Me._txtFinland_0, CType(0, Short))
		Me._txtFinland_0.Location = New System.Drawing.Point(8, 32)
		Me._txtFinland_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtFinland_0, 0)
		Me.ErrorProvider.SetMinSize(Me._txtFinland_0, 0)
		Me._txtFinland_0.Name = "_txtFinland_0"
		Me._txtFinland_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtFinland_0.Size = New System.Drawing.Size(237, 20)
		Me._txtFinland_0.TabIndex = 45
		'
		'lblMedicineName
		'
		Me.lblMedicineName.BorderColor = System.Drawing.Color.Black
		Me.lblMedicineName.BorderWidth = 1
		Me.lblMedicineName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMedicineName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMedicineName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMedicineName.Location = New System.Drawing.Point(253, 16)
		Me.lblMedicineName.Name = "lblMedicineName"
		Me.lblMedicineName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMedicineName.Size = New System.Drawing.Size(233, 17)
		Me.lblMedicineName.TabIndex = 68
		Me.lblMedicineName.Text = "Läkemedelsnamn - spara som:"
		'
		'lblPatWeight
		'
		Me.lblPatWeight.BorderColor = System.Drawing.Color.Black
		Me.lblPatWeight.BorderWidth = 1
		Me.lblPatWeight.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPatWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPatWeight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPatWeight.Location = New System.Drawing.Point(272, 57)
		Me.lblPatWeight.Name = "lblPatWeight"
		Me.lblPatWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPatWeight.Size = New System.Drawing.Size(120, 19)
		Me.lblPatWeight.TabIndex = 58
		Me.lblPatWeight.Text = "Pat under 12 år, vikt:"
		'
		'Label4
		'
		Me.Label4.BorderColor = System.Drawing.Color.Black
		Me.Label4.BorderWidth = 1
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 57)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(120, 19)
		Me.Label4.TabIndex = 57
		Me.Label4.Text = "Förskrivningen gäller:"
		'
		'lblInsuranceName
		'
		Me.lblInsuranceName.BorderColor = System.Drawing.Color.Black
		Me.lblInsuranceName.BorderWidth = 1
		Me.lblInsuranceName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInsuranceName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInsuranceName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInsuranceName.Location = New System.Drawing.Point(8, 227)
		Me.lblInsuranceName.Name = "lblInsuranceName"
		Me.lblInsuranceName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInsuranceName.Size = New System.Drawing.Size(401, 19)
		Me.lblInsuranceName.TabIndex = 56
		Me.lblInsuranceName.Text = "Arbetsgivarens och försäkringsbolagets namn"
		'
		'lblPrescription
		'
		Me.lblPrescription.BorderColor = System.Drawing.Color.Black
		Me.lblPrescription.BorderWidth = 1
		Me.lblPrescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPrescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPrescription.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPrescription.Location = New System.Drawing.Point(8, 144)
		Me.lblPrescription.Name = "lblPrescription"
		Me.lblPrescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPrescription.Size = New System.Drawing.Size(393, 19)
		Me.lblPrescription.TabIndex = 55
		Me.lblPrescription.Text = "Ordination"
		'
		'lblMedicineNamePrescr
		'
		Me.lblMedicineNamePrescr.BorderColor = System.Drawing.Color.Black
		Me.lblMedicineNamePrescr.BorderWidth = 1
		Me.lblMedicineNamePrescr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMedicineNamePrescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMedicineNamePrescr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMedicineNamePrescr.Location = New System.Drawing.Point(8, 17)
		Me.lblMedicineNamePrescr.Name = "lblMedicineNamePrescr"
		Me.lblMedicineNamePrescr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMedicineNamePrescr.Size = New System.Drawing.Size(233, 17)
		Me.lblMedicineNamePrescr.TabIndex = 54
		Me.lblMedicineNamePrescr.Text = "Läkemedelsnamn på recept:"
		'
		'grpNorwayReceipts
		'
		Me.grpNorwayReceipts.Controls.Add(Me.lstReceipt)
		Me.grpNorwayReceipts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpNorwayReceipts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpNorwayReceipts.Location = New System.Drawing.Point(0, 0)
		Me.grpNorwayReceipts.Name = "grpNorwayReceipts"
		Me.grpNorwayReceipts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpNorwayReceipts.Size = New System.Drawing.Size(225, 267)
		Me.grpNorwayReceipts.TabIndex = 77
		Me.grpNorwayReceipts.TabStop = False
		Me.grpNorwayReceipts.Text = "Lagrede resepter"
		'
		'lstReceipt
		'
		Me.lstReceipt.FormattingEnabled = True
		Me.lstReceipt.Location = New System.Drawing.Point(6, 19)
		Me.lstReceipt.Name = "lstReceipt"
		Me.lstReceipt.Size = New System.Drawing.Size(210, 244)
		Me.lstReceipt.TabIndex = 0
		'
		'pnlDenmark
		'
		Me.pnlDenmark.BackColor = System.Drawing.Color.Transparent
		Me.pnlDenmark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlDenmark.Controls.Add(Me._txtDenmark_5)
		Me.pnlDenmark.Controls.Add(Me._txtDenmark_4)
		Me.pnlDenmark.Controls.Add(Me._txtDenmark_0)
		Me.pnlDenmark.Controls.Add(Me._txtDenmark_1)
		Me.pnlDenmark.Controls.Add(Me._txtDenmark_3)
		Me.pnlDenmark.Controls.Add(Me._txtDenmark_2)
		Me.pnlDenmark.Controls.Add(Me.lblMedicin)
		Me.pnlDenmark.Controls.Add(Me.lblMedicinPrescr)
		Me.pnlDenmark.Controls.Add(Me.lblOrdination)
		Me.pnlDenmark.Controls.Add(Me.lblOther)
		Me.pnlDenmark.Controls.Add(Me.lblAmt)
		Me.pnlDenmark.Controls.Add(Me.lblPharmacy)
		Me.pnlDenmark.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlDenmark.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pnlDenmark.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pnlDenmark.Location = New System.Drawing.Point(5, 82)
		Me.pnlDenmark.Name = "pnlDenmark"
		Me.pnlDenmark.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlDenmark.Size = New System.Drawing.Size(493, 265)
		Me.pnlDenmark.TabIndex = 37
		Me.pnlDenmark.TabStop = True
		'
		'_txtDenmark_5
		'
		Me._txtDenmark_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDenmark_5, True)
		Me._txtDenmark_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtDenmark_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDenmark_5, OPUS.UI.General.FieldType.Constant)
		Me._txtDenmark_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDenmark_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDenmark.SetIndex(Me._txtDenmark_5, CType(5, Short))
		Me._txtDenmark_5.Location = New System.Drawing.Point(254, 24)
		Me._txtDenmark_5.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtDenmark_5, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDenmark_5, 0)
		Me._txtDenmark_5.Name = "_txtDenmark_5"
		Me._txtDenmark_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDenmark_5.Size = New System.Drawing.Size(234, 20)
		Me._txtDenmark_5.TabIndex = 1
		'
		'_txtDenmark_4
		'
		Me._txtDenmark_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDenmark_4, True)
		Me._txtDenmark_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtDenmark_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDenmark_4, OPUS.UI.General.FieldType.Constant)
		Me._txtDenmark_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDenmark_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDenmark.SetIndex(Me._txtDenmark_4, CType(4, Short))
		Me._txtDenmark_4.Location = New System.Drawing.Point(8, 24)
		Me._txtDenmark_4.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtDenmark_4, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDenmark_4, 0)
		Me._txtDenmark_4.Name = "_txtDenmark_4"
		Me._txtDenmark_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDenmark_4.Size = New System.Drawing.Size(234, 20)
		Me._txtDenmark_4.TabIndex = 0
		'
		'_txtDenmark_0
		'
		Me._txtDenmark_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDenmark_0, True)
		Me._txtDenmark_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtDenmark_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDenmark_0, OPUS.UI.General.FieldType.Constant)
		Me._txtDenmark_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDenmark_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDenmark.SetIndex(Me._txtDenmark_0, CType(0, Short))
		Me._txtDenmark_0.Location = New System.Drawing.Point(10, 144)
		Me._txtDenmark_0.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtDenmark_0, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDenmark_0, 0)
		Me._txtDenmark_0.Multiline = True
		Me._txtDenmark_0.Name = "_txtDenmark_0"
		Me._txtDenmark_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDenmark_0.Size = New System.Drawing.Size(475, 114)
		Me._txtDenmark_0.TabIndex = 5
		'
		'_txtDenmark_1
		'
		Me._txtDenmark_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDenmark_1, True)
		Me._txtDenmark_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtDenmark_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDenmark_1, OPUS.UI.General.FieldType.Constant)
		Me._txtDenmark_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDenmark_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDenmark.SetIndex(Me._txtDenmark_1, CType(1, Short))
		Me._txtDenmark_1.Location = New System.Drawing.Point(10, 104)
		Me._txtDenmark_1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtDenmark_1, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDenmark_1, 0)
		Me._txtDenmark_1.Name = "_txtDenmark_1"
		Me._txtDenmark_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDenmark_1.Size = New System.Drawing.Size(475, 20)
		Me._txtDenmark_1.TabIndex = 4
		'
		'_txtDenmark_3
		'
		Me._txtDenmark_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDenmark_3, True)
		Me._txtDenmark_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtDenmark_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDenmark_3, OPUS.UI.General.FieldType.Constant)
		Me._txtDenmark_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDenmark_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDenmark.SetIndex(Me._txtDenmark_3, CType(3, Short))
		Me._txtDenmark_3.Location = New System.Drawing.Point(254, 64)
		Me._txtDenmark_3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtDenmark_3, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDenmark_3, 0)
		Me._txtDenmark_3.Name = "_txtDenmark_3"
		Me._txtDenmark_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDenmark_3.Size = New System.Drawing.Size(234, 20)
		Me._txtDenmark_3.TabIndex = 3
		'
		'_txtDenmark_2
		'
		Me._txtDenmark_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDenmark_2, True)
		Me._txtDenmark_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtDenmark_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDenmark_2, OPUS.UI.General.FieldType.Constant)
		Me._txtDenmark_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDenmark_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDenmark.SetIndex(Me._txtDenmark_2, CType(2, Short))
		Me._txtDenmark_2.Location = New System.Drawing.Point(10, 64)
		Me._txtDenmark_2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me._txtDenmark_2, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDenmark_2, 0)
		Me._txtDenmark_2.Name = "_txtDenmark_2"
		Me._txtDenmark_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDenmark_2.Size = New System.Drawing.Size(234, 20)
		Me._txtDenmark_2.TabIndex = 2
		'
		'lblMedicin
		'
		Me.lblMedicin.BorderColor = System.Drawing.Color.Black
		Me.lblMedicin.BorderWidth = 1
		Me.lblMedicin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMedicin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMedicin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMedicin.Location = New System.Drawing.Point(257, 10)
		Me.lblMedicin.Name = "lblMedicin"
		Me.lblMedicin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMedicin.Size = New System.Drawing.Size(225, 17)
		Me.lblMedicin.TabIndex = 69
		Me.lblMedicin.Text = "Præparatnavn - spara som"
		'
		'lblMedicinPrescr
		'
		Me.lblMedicinPrescr.BorderColor = System.Drawing.Color.Black
		Me.lblMedicinPrescr.BorderWidth = 1
		Me.lblMedicinPrescr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMedicinPrescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMedicinPrescr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMedicinPrescr.Location = New System.Drawing.Point(8, 9)
		Me.lblMedicinPrescr.Name = "lblMedicinPrescr"
		Me.lblMedicinPrescr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMedicinPrescr.Size = New System.Drawing.Size(225, 17)
		Me.lblMedicinPrescr.TabIndex = 42
		Me.lblMedicinPrescr.Text = "Præparatnavn på recept"
		'
		'lblOrdination
		'
		Me.lblOrdination.BorderColor = System.Drawing.Color.Black
		Me.lblOrdination.BorderWidth = 1
		Me.lblOrdination.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOrdination.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOrdination.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOrdination.Location = New System.Drawing.Point(10, 128)
		Me.lblOrdination.Name = "lblOrdination"
		Me.lblOrdination.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOrdination.Size = New System.Drawing.Size(400, 17)
		Me.lblOrdination.TabIndex = 41
		Me.lblOrdination.Text = "Ordination"
		'
		'lblOther
		'
		Me.lblOther.BorderColor = System.Drawing.Color.Black
		Me.lblOther.BorderWidth = 1
		Me.lblOther.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOther.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOther.Location = New System.Drawing.Point(10, 88)
		Me.lblOther.Name = "lblOther"
		Me.lblOther.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOther.Size = New System.Drawing.Size(400, 17)
		Me.lblOther.TabIndex = 40
		Me.lblOther.Text = "Forsendelse og andre bemærkninger"
		'
		'lblAmt
		'
		Me.lblAmt.BorderColor = System.Drawing.Color.Black
		Me.lblAmt.BorderWidth = 1
		Me.lblAmt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAmt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAmt.Location = New System.Drawing.Point(254, 48)
		Me.lblAmt.Name = "lblAmt"
		Me.lblAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAmt.Size = New System.Drawing.Size(177, 17)
		Me.lblAmt.TabIndex = 39
		Me.lblAmt.Text = "Amt"
		'
		'lblPharmacy
		'
		Me.lblPharmacy.BorderColor = System.Drawing.Color.Black
		Me.lblPharmacy.BorderWidth = 1
		Me.lblPharmacy.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPharmacy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPharmacy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPharmacy.Location = New System.Drawing.Point(10, 48)
		Me.lblPharmacy.Name = "lblPharmacy"
		Me.lblPharmacy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPharmacy.Size = New System.Drawing.Size(177, 17)
		Me.lblPharmacy.TabIndex = 38
		Me.lblPharmacy.Text = "Apotek"
		'
		'grpDefaultCountry
		'
		Me.grpDefaultCountry.Controls.Add(Me.lstReceiptSelected)
		Me.grpDefaultCountry.Controls.Add(Me.FaxReseptOpt)
		Me.grpDefaultCountry.Controls.Add(Me.TlfReseptOpt)
		Me.grpDefaultCountry.Controls.Add(Me.VanligReseptOpt)
		Me.grpDefaultCountry.Controls.Add(Me._txtDefault_6)
		Me.grpDefaultCountry.Controls.Add(Me._txtDefault_0)
		Me.grpDefaultCountry.Controls.Add(Me._txtDefault_5)
		Me.grpDefaultCountry.Controls.Add(Me._txtDefault_4)
		Me.grpDefaultCountry.Controls.Add(Me._txtDefault_3)
		Me.grpDefaultCountry.Controls.Add(Me._txtDefault_2)
		Me.grpDefaultCountry.Controls.Add(Me._txtDefault_1)
		Me.grpDefaultCountry.Controls.Add(Me.Label5)
		Me.grpDefaultCountry.Controls.Add(Me.Label1)
		Me.grpDefaultCountry.Controls.Add(Me.Label2)
		Me.grpDefaultCountry.Controls.Add(Me.Label3)
		Me.grpDefaultCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpDefaultCountry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpDefaultCountry.Location = New System.Drawing.Point(262, 0)
		Me.grpDefaultCountry.Name = "grpDefaultCountry"
		Me.grpDefaultCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpDefaultCountry.Size = New System.Drawing.Size(724, 267)
		Me.grpDefaultCountry.TabIndex = 15
		Me.grpDefaultCountry.TabStop = False
		Me.grpDefaultCountry.Text = "Innhold"
		'
		'lstReceiptSelected
		'
		Me.lstReceiptSelected.FormattingEnabled = True
		Me.lstReceiptSelected.Location = New System.Drawing.Point(6, 19)
		Me.lstReceiptSelected.Name = "lstReceiptSelected"
		Me.lstReceiptSelected.Size = New System.Drawing.Size(210, 244)
		Me.lstReceiptSelected.TabIndex = 0
		'
		'FaxReseptOpt
		'
		Me.FaxReseptOpt.BackColor = System.Drawing.Color.Transparent
		Me.FaxReseptOpt.Cursor = System.Windows.Forms.Cursors.Default
		Me.FaxReseptOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FaxReseptOpt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FaxReseptOpt.Location = New System.Drawing.Point(239, 226)
		Me.FaxReseptOpt.Name = "FaxReseptOpt"
		Me.FaxReseptOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FaxReseptOpt.Size = New System.Drawing.Size(106, 17)
		Me.FaxReseptOpt.TabIndex = 73
		Me.FaxReseptOpt.TabStop = True
		Me.FaxReseptOpt.Text = "Telefaxresept"
		Me.FaxReseptOpt.UseVisualStyleBackColor = False
		'
		'TlfReseptOpt
		'
		Me.TlfReseptOpt.BackColor = System.Drawing.Color.Transparent
		Me.TlfReseptOpt.Cursor = System.Windows.Forms.Cursors.Default
		Me.TlfReseptOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TlfReseptOpt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TlfReseptOpt.Location = New System.Drawing.Point(239, 244)
		Me.TlfReseptOpt.Name = "TlfReseptOpt"
		Me.TlfReseptOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TlfReseptOpt.Size = New System.Drawing.Size(106, 17)
		Me.TlfReseptOpt.TabIndex = 72
		Me.TlfReseptOpt.TabStop = True
		Me.TlfReseptOpt.Text = "Telefonresept"
		Me.TlfReseptOpt.UseVisualStyleBackColor = False
		'
		'VanligReseptOpt
		'
		Me.VanligReseptOpt.BackColor = System.Drawing.Color.Transparent
		Me.VanligReseptOpt.Checked = True
		Me.VanligReseptOpt.Cursor = System.Windows.Forms.Cursors.Default
		Me.VanligReseptOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.VanligReseptOpt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VanligReseptOpt.Location = New System.Drawing.Point(239, 208)
		Me.VanligReseptOpt.Name = "VanligReseptOpt"
		Me.VanligReseptOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.VanligReseptOpt.Size = New System.Drawing.Size(106, 17)
		Me.VanligReseptOpt.TabIndex = 71
		Me.VanligReseptOpt.TabStop = True
		Me.VanligReseptOpt.Text = "Vanlig resept"
		Me.VanligReseptOpt.UseVisualStyleBackColor = False
		'
		'_txtDefault_6
		'
		Me._txtDefault_6.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_6, True)
		Me._txtDefault_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtDefault_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDefault_6, OPUS.UI.General.FieldType.Constant)
		Me._txtDefault_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDefault_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDefault.SetIndex(Me._txtDefault_6, CType(6, Short))
		Me._txtDefault_6.Location = New System.Drawing.Point(483, 57)
		Me._txtDefault_6.MaxLength = 70
		Me.ErrorProvider.SetMaxSize(Me._txtDefault_6, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDefault_6, 0)
		Me._txtDefault_6.Name = "_txtDefault_6"
		Me._txtDefault_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDefault_6.Size = New System.Drawing.Size(234, 20)
		Me._txtDefault_6.TabIndex = 7
		'
		'_txtDefault_0
		'
		Me._txtDefault_0.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_0, True)
		Me._txtDefault_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtDefault_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDefault_0, OPUS.UI.General.FieldType.Constant)
		Me._txtDefault_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDefault_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDefault.SetIndex(Me._txtDefault_0, CType(0, Short))
		Me._txtDefault_0.Location = New System.Drawing.Point(237, 57)
		Me._txtDefault_0.MaxLength = 70
		Me.ErrorProvider.SetMaxSize(Me._txtDefault_0, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDefault_0, 0)
		Me._txtDefault_0.Name = "_txtDefault_0"
		Me._txtDefault_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDefault_0.Size = New System.Drawing.Size(234, 20)
		Me._txtDefault_0.TabIndex = 6
		'
		'_txtDefault_5
		'
		Me._txtDefault_5.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_5, True)
		Me._txtDefault_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtDefault_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDefault_5, OPUS.UI.General.FieldType.Constant)
		Me._txtDefault_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDefault_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDefault.SetIndex(Me._txtDefault_5, CType(5, Short))
		Me._txtDefault_5.Location = New System.Drawing.Point(236, 184)
		Me._txtDefault_5.MaxLength = 75
		Me.ErrorProvider.SetMaxSize(Me._txtDefault_5, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDefault_5, 0)
		Me._txtDefault_5.Name = "_txtDefault_5"
		Me._txtDefault_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDefault_5.Size = New System.Drawing.Size(480, 20)
		Me._txtDefault_5.TabIndex = 12
		'
		'_txtDefault_4
		'
		Me._txtDefault_4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_4, True)
		Me._txtDefault_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtDefault_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDefault_4, OPUS.UI.General.FieldType.Constant)
		Me._txtDefault_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDefault_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDefault.SetIndex(Me._txtDefault_4, CType(4, Short))
		Me._txtDefault_4.Location = New System.Drawing.Point(236, 166)
		Me._txtDefault_4.MaxLength = 75
		Me.ErrorProvider.SetMaxSize(Me._txtDefault_4, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDefault_4, 0)
		Me._txtDefault_4.Name = "_txtDefault_4"
		Me._txtDefault_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDefault_4.Size = New System.Drawing.Size(480, 20)
		Me._txtDefault_4.TabIndex = 11
		'
		'_txtDefault_3
		'
		Me._txtDefault_3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_3, True)
		Me._txtDefault_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtDefault_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDefault_3, OPUS.UI.General.FieldType.Constant)
		Me._txtDefault_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDefault_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDefault.SetIndex(Me._txtDefault_3, CType(3, Short))
		Me._txtDefault_3.Location = New System.Drawing.Point(236, 148)
		Me._txtDefault_3.MaxLength = 75
		Me.ErrorProvider.SetMaxSize(Me._txtDefault_3, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDefault_3, 0)
		Me._txtDefault_3.Name = "_txtDefault_3"
		Me._txtDefault_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDefault_3.Size = New System.Drawing.Size(480, 20)
		Me._txtDefault_3.TabIndex = 10
		'
		'_txtDefault_2
		'
		Me._txtDefault_2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_2, True)
		Me._txtDefault_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtDefault_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDefault_2, OPUS.UI.General.FieldType.Constant)
		Me._txtDefault_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDefault_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDefault.SetIndex(Me._txtDefault_2, CType(2, Short))
		Me._txtDefault_2.Location = New System.Drawing.Point(236, 130)
		Me._txtDefault_2.MaxLength = 75
		Me.ErrorProvider.SetMaxSize(Me._txtDefault_2, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDefault_2, 0)
		Me._txtDefault_2.Name = "_txtDefault_2"
		Me._txtDefault_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDefault_2.Size = New System.Drawing.Size(480, 20)
		Me._txtDefault_2.TabIndex = 9
		'
		'_txtDefault_1
		'
		Me._txtDefault_1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me._txtDefault_1, True)
		Me._txtDefault_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtDefault_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me._txtDefault_1, OPUS.UI.General.FieldType.Constant)
		Me._txtDefault_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtDefault_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArrayDefault.SetIndex(Me._txtDefault_1, CType(1, Short))
		Me._txtDefault_1.Location = New System.Drawing.Point(236, 111)
		Me._txtDefault_1.MaxLength = 75
		Me.ErrorProvider.SetMaxSize(Me._txtDefault_1, 0)
		Me.ErrorProvider.SetMinSize(Me._txtDefault_1, 0)
		Me._txtDefault_1.Name = "_txtDefault_1"
		Me._txtDefault_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDefault_1.Size = New System.Drawing.Size(480, 20)
		Me._txtDefault_1.TabIndex = 8
		'
		'Label5
		'
		Me.Label5.BorderColor = System.Drawing.Color.Black
		Me.Label5.BorderWidth = 1
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label5.Location = New System.Drawing.Point(483, 38)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(217, 17)
		Me.Label5.TabIndex = 70
		Me.Label5.Text = "Rp - lagre som"
		'
		'Label1
		'
		Me.Label1.BorderColor = System.Drawing.Color.Black
		Me.Label1.BorderWidth = 1
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.Location = New System.Drawing.Point(412, 9)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(25, 33)
		Me.Label1.TabIndex = 18
		Me.Label1.Text = "#"
		'
		'Label2
		'
		Me.Label2.BorderColor = System.Drawing.Color.Black
		Me.Label2.BorderWidth = 1
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label2.Location = New System.Drawing.Point(236, 38)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(169, 17)
		Me.Label2.TabIndex = 17
		Me.Label2.Text = "Rp - på resept"
		'
		'Label3
		'
		Me.Label3.BorderColor = System.Drawing.Color.Black
		Me.Label3.BorderWidth = 1
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label3.Location = New System.Drawing.Point(236, 92)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(57, 17)
		Me.Label3.TabIndex = 16
		Me.Label3.Text = "Dssn"
		'
		'lblMedicament
		'
		Me.lblMedicament.BorderColor = System.Drawing.Color.Black
		Me.lblMedicament.BorderWidth = 1
		Me.lblMedicament.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMedicament.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMedicament.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMedicament.Location = New System.Drawing.Point(9, 9)
		Me.lblMedicament.Name = "lblMedicament"
		Me.lblMedicament.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMedicament.Size = New System.Drawing.Size(115, 19)
		Me.lblMedicament.TabIndex = 66
		Me.lblMedicament.Text = "Medicament <No>"
		Me.lblMedicament.Visible = False
		'
		'chkCompanyInfo
		'
		Me.chkCompanyInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCompanyInfo.DockingControl = Nothing
		Me.chkCompanyInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCompanyInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCompanyInfo.Location = New System.Drawing.Point(239, 36)
		Me.chkCompanyInfo.Name = "chkCompanyInfo"
		Me.chkCompanyInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCompanyInfo.Size = New System.Drawing.Size(190, 17)
		Me.chkCompanyInfo.TabIndex = 74
		Me.chkCompanyInfo.Text = "Do not print company information"
		Me.chkCompanyInfo.UseVisualStyleBackColor = False
		Me.chkCompanyInfo.Visible = False
		'
		'cmdNorwayAdd
		'
		Me.cmdNorwayAdd.BackColor = System.Drawing.Color.Transparent
		Me.cmdNorwayAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNorwayAdd.DockingControl = Nothing
		Me.cmdNorwayAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNorwayAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNorwayAdd.Image = My.Resources.Resources.Right
		Me.cmdNorwayAdd.Location = New System.Drawing.Point(231, 110)
		Me.cmdNorwayAdd.Name = "cmdNorwayAdd"
		Me.cmdNorwayAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNorwayAdd.Size = New System.Drawing.Size(25, 25)
		Me.cmdNorwayAdd.TabIndex = 78
		Me.cmdNorwayAdd.UseVisualStyleBackColor = False
		'
		'cmdNorwayRemove
		'
		Me.cmdNorwayRemove.BackColor = System.Drawing.Color.Transparent
		Me.cmdNorwayRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNorwayRemove.DockingControl = Nothing
		Me.cmdNorwayRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNorwayRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNorwayRemove.Image = My.Resources.Resources.Left
		Me.cmdNorwayRemove.Location = New System.Drawing.Point(231, 140)
		Me.cmdNorwayRemove.Name = "cmdNorwayRemove"
		Me.cmdNorwayRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNorwayRemove.Size = New System.Drawing.Size(25, 25)
		Me.cmdNorwayRemove.TabIndex = 79
		Me.cmdNorwayRemove.UseVisualStyleBackColor = False
		'
		'grpIceland
		'
		Me.grpIceland.BackColor = System.Drawing.Color.Transparent
		Me.grpIceland.Controls.Add(Me.GroupBox4)
		Me.grpIceland.Controls.Add(Me.GroupBox3)
		Me.grpIceland.Controls.Add(Me.GroupBox1)
		Me.grpIceland.Location = New System.Drawing.Point(5, 80)
		Me.grpIceland.Name = "grpIceland"
		Me.grpIceland.Size = New System.Drawing.Size(624, 499)
		Me.grpIceland.TabIndex = 80
		'
		'GroupBox4
		'
		Me.GroupBox4.Controls.Add(Me.txtInstructions2)
		Me.GroupBox4.Controls.Add(Me.lblInstructions2)
		Me.GroupBox4.Controls.Add(Me.txtQuantity2)
		Me.GroupBox4.Controls.Add(Me.txtStrength2)
		Me.GroupBox4.Controls.Add(Me.txtFormOfMedicine2)
		Me.GroupBox4.Controls.Add(Me.txtNameOfMedicine)
		Me.GroupBox4.Controls.Add(Me.lblQuantity2)
		Me.GroupBox4.Controls.Add(Me.lblStrength2)
		Me.GroupBox4.Controls.Add(Me.lblFormOfMedicine2)
		Me.GroupBox4.Controls.Add(Me.lblNameOfMedicine2)
		Me.GroupBox4.Location = New System.Drawing.Point(5, 214)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(537, 213)
		Me.GroupBox4.TabIndex = 6
		Me.GroupBox4.TabStop = False
		'
		'txtInstructions2
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtInstructions2, True)
		Me.ErrorProvider.SetFieldType(Me.txtInstructions2, OPUS.UI.General.FieldType.Constant)
		Me.txtInstructions2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtInstructions2.Location = New System.Drawing.Point(6, 110)
		Me.ErrorProvider.SetMaxSize(Me.txtInstructions2, 0)
		Me.ErrorProvider.SetMinSize(Me.txtInstructions2, 0)
		Me.txtInstructions2.Multiline = True
		Me.txtInstructions2.Name = "txtInstructions2"
		Me.txtInstructions2.Size = New System.Drawing.Size(520, 95)
		Me.txtInstructions2.TabIndex = 10
		'
		'lblInstructions2
		'
		Me.lblInstructions2.BorderColor = System.Drawing.Color.Black
		Me.lblInstructions2.BorderWidth = 1
		Me.lblInstructions2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInstructions2.Location = New System.Drawing.Point(5, 95)
		Me.lblInstructions2.Name = "lblInstructions2"
		Me.lblInstructions2.Size = New System.Drawing.Size(115, 17)
		Me.lblInstructions2.TabIndex = 9
		Me.lblInstructions2.Text = "Information"
		'
		'txtQuantity2
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtQuantity2, True)
		Me.ErrorProvider.SetFieldType(Me.txtQuantity2, OPUS.UI.General.FieldType.Constant)
		Me.txtQuantity2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtQuantity2.Location = New System.Drawing.Point(368, 66)
		Me.ErrorProvider.SetMaxSize(Me.txtQuantity2, 0)
		Me.ErrorProvider.SetMinSize(Me.txtQuantity2, 0)
		Me.txtQuantity2.Name = "txtQuantity2"
		Me.txtQuantity2.Size = New System.Drawing.Size(158, 20)
		Me.txtQuantity2.TabIndex = 9
		'
		'txtStrength2
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtStrength2, True)
		Me.ErrorProvider.SetFieldType(Me.txtStrength2, OPUS.UI.General.FieldType.Constant)
		Me.txtStrength2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStrength2.Location = New System.Drawing.Point(197, 66)
		Me.ErrorProvider.SetMaxSize(Me.txtStrength2, 0)
		Me.ErrorProvider.SetMinSize(Me.txtStrength2, 0)
		Me.txtStrength2.Name = "txtStrength2"
		Me.txtStrength2.Size = New System.Drawing.Size(159, 20)
		Me.txtStrength2.TabIndex = 8
		'
		'txtFormOfMedicine2
		'
		Me.txtFormOfMedicine2.AcceptsTab = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtFormOfMedicine2, True)
		Me.ErrorProvider.SetFieldType(Me.txtFormOfMedicine2, OPUS.UI.General.FieldType.Constant)
		Me.txtFormOfMedicine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFormOfMedicine2.Location = New System.Drawing.Point(6, 67)
		Me.ErrorProvider.SetMaxSize(Me.txtFormOfMedicine2, 0)
		Me.ErrorProvider.SetMinSize(Me.txtFormOfMedicine2, 0)
		Me.txtFormOfMedicine2.Name = "txtFormOfMedicine2"
		Me.txtFormOfMedicine2.Size = New System.Drawing.Size(177, 20)
		Me.txtFormOfMedicine2.TabIndex = 7
		'
		'txtNameOfMedicine
		'
		Me.txtNameOfMedicine.AcceptsTab = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtNameOfMedicine, True)
		Me.ErrorProvider.SetFieldType(Me.txtNameOfMedicine, OPUS.UI.General.FieldType.Constant)
		Me.txtNameOfMedicine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNameOfMedicine.Location = New System.Drawing.Point(6, 26)
		Me.ErrorProvider.SetMaxSize(Me.txtNameOfMedicine, 0)
		Me.ErrorProvider.SetMinSize(Me.txtNameOfMedicine, 0)
		Me.txtNameOfMedicine.Name = "txtNameOfMedicine"
		Me.txtNameOfMedicine.Size = New System.Drawing.Size(520, 20)
		Me.txtNameOfMedicine.TabIndex = 6
		'
		'lblQuantity2
		'
		Me.lblQuantity2.BorderColor = System.Drawing.Color.Black
		Me.lblQuantity2.BorderWidth = 1
		Me.lblQuantity2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblQuantity2.Location = New System.Drawing.Point(366, 50)
		Me.lblQuantity2.Name = "lblQuantity2"
		Me.lblQuantity2.Size = New System.Drawing.Size(126, 16)
		Me.lblQuantity2.TabIndex = 9
		Me.lblQuantity2.Text = "Quantity"
		'
		'lblStrength2
		'
		Me.lblStrength2.BorderColor = System.Drawing.Color.Black
		Me.lblStrength2.BorderWidth = 1
		Me.lblStrength2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStrength2.Location = New System.Drawing.Point(195, 50)
		Me.lblStrength2.Name = "lblStrength2"
		Me.lblStrength2.Size = New System.Drawing.Size(159, 20)
		Me.lblStrength2.TabIndex = 7
		Me.lblStrength2.Text = "Strength"
		'
		'lblFormOfMedicine2
		'
		Me.lblFormOfMedicine2.BorderColor = System.Drawing.Color.Black
		Me.lblFormOfMedicine2.BorderWidth = 1
		Me.lblFormOfMedicine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFormOfMedicine2.Location = New System.Drawing.Point(5, 52)
		Me.lblFormOfMedicine2.Name = "lblFormOfMedicine2"
		Me.lblFormOfMedicine2.Size = New System.Drawing.Size(177, 18)
		Me.lblFormOfMedicine2.TabIndex = 6
		Me.lblFormOfMedicine2.Text = "Form of medicine"
		'
		'lblNameOfMedicine2
		'
		Me.lblNameOfMedicine2.BorderColor = System.Drawing.Color.Black
		Me.lblNameOfMedicine2.BorderWidth = 1
		Me.lblNameOfMedicine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNameOfMedicine2.Location = New System.Drawing.Point(5, 10)
		Me.lblNameOfMedicine2.Name = "lblNameOfMedicine2"
		Me.lblNameOfMedicine2.Size = New System.Drawing.Size(359, 18)
		Me.lblNameOfMedicine2.TabIndex = 5
		Me.lblNameOfMedicine2.Text = "Name of medicine"
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.lblServeoption2)
		Me.GroupBox3.Controls.Add(Me.lblServeoption3)
		Me.GroupBox3.Controls.Add(Me.txtServeroption2)
		Me.GroupBox3.Controls.Add(Me.txtServeoption3)
		Me.GroupBox3.Controls.Add(Me.chkServeoption4)
		Me.GroupBox3.Controls.Add(Me.chkServeoption1)
		Me.GroupBox3.Location = New System.Drawing.Point(5, 427)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(537, 62)
		Me.GroupBox3.TabIndex = 10
		Me.GroupBox3.TabStop = False
		'
		'lblServeoption2
		'
		Me.lblServeoption2.BorderColor = System.Drawing.Color.Black
		Me.lblServeoption2.BorderWidth = 1
		Me.lblServeoption2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblServeoption2.Location = New System.Drawing.Point(121, 15)
		Me.lblServeoption2.Name = "lblServeoption2"
		Me.lblServeoption2.Size = New System.Drawing.Size(98, 13)
		Me.lblServeoption2.TabIndex = 5
		Me.lblServeoption2.Text = "Serve"
		'
		'lblServeoption3
		'
		Me.lblServeoption3.BorderColor = System.Drawing.Color.Black
		Me.lblServeoption3.BorderWidth = 1
		Me.lblServeoption3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblServeoption3.Location = New System.Drawing.Point(269, 15)
		Me.lblServeoption3.Name = "lblServeoption3"
		Me.lblServeoption3.Size = New System.Drawing.Size(140, 13)
		Me.lblServeoption3.TabIndex = 4
		Me.lblServeoption3.Text = "Days between serve"
		'
		'txtServeroption2
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtServeroption2, True)
		Me.ErrorProvider.SetFieldType(Me.txtServeroption2, OPUS.UI.General.FieldType.Constant)
		Me.txtServeroption2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtServeroption2.Location = New System.Drawing.Point(122, 30)
		Me.ErrorProvider.SetMaxSize(Me.txtServeroption2, 0)
		Me.ErrorProvider.SetMinSize(Me.txtServeroption2, 0)
		Me.txtServeroption2.Name = "txtServeroption2"
		Me.txtServeroption2.Size = New System.Drawing.Size(136, 20)
		Me.txtServeroption2.TabIndex = 11
		'
		'txtServeoption3
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtServeoption3, True)
		Me.ErrorProvider.SetFieldType(Me.txtServeoption3, OPUS.UI.General.FieldType.Constant)
		Me.txtServeoption3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtServeoption3.Location = New System.Drawing.Point(270, 30)
		Me.ErrorProvider.SetMaxSize(Me.txtServeoption3, 0)
		Me.ErrorProvider.SetMinSize(Me.txtServeoption3, 0)
		Me.txtServeoption3.Name = "txtServeoption3"
		Me.txtServeoption3.Size = New System.Drawing.Size(119, 20)
		Me.txtServeoption3.TabIndex = 12
		'
		'chkServeoption4
		'
		Me.chkServeoption4.DockingControl = Nothing
		Me.chkServeoption4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkServeoption4.Location = New System.Drawing.Point(401, 32)
		Me.chkServeoption4.Name = "chkServeoption4"
		Me.chkServeoption4.Size = New System.Drawing.Size(130, 17)
		Me.chkServeoption4.TabIndex = 13
		Me.chkServeoption4.Text = "Limited serve"
		Me.chkServeoption4.UseVisualStyleBackColor = True
		'
		'chkServeoption1
		'
		Me.chkServeoption1.DockingControl = Nothing
		Me.chkServeoption1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkServeoption1.Location = New System.Drawing.Point(4, 32)
		Me.chkServeoption1.Name = "chkServeoption1"
		Me.chkServeoption1.Size = New System.Drawing.Size(127, 17)
		Me.chkServeoption1.TabIndex = 10
		Me.chkServeoption1.Text = "Single serve"
		Me.chkServeoption1.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.lblValidDate)
		Me.GroupBox1.Controls.Add(Me.dtmValidDate)
		Me.GroupBox1.Controls.Add(Me.txtInstructions1)
		Me.GroupBox1.Controls.Add(Me.lblInstructions1)
		Me.GroupBox1.Controls.Add(Me.txtQuantity1)
		Me.GroupBox1.Controls.Add(Me.txtStrength1)
		Me.GroupBox1.Controls.Add(Me.txtFormOfMedicine1)
		Me.GroupBox1.Controls.Add(Me.txtNameOfMedicine1)
		Me.GroupBox1.Controls.Add(Me.lblQuantity1)
		Me.GroupBox1.Controls.Add(Me.lblStrength1)
		Me.GroupBox1.Controls.Add(Me.lblFormOfMedicine1)
		Me.GroupBox1.Controls.Add(Me.lblNameOfMedicine1)
		Me.GroupBox1.Location = New System.Drawing.Point(5, 1)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(537, 213)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		'
		'lblValidDate
		'
		Me.lblValidDate.BorderColor = System.Drawing.Color.Black
		Me.lblValidDate.BorderWidth = 1
		Me.lblValidDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblValidDate.Location = New System.Drawing.Point(368, 11)
		Me.lblValidDate.Name = "lblValidDate"
		Me.lblValidDate.Size = New System.Drawing.Size(156, 13)
		Me.lblValidDate.TabIndex = 11
		Me.lblValidDate.Text = "Prescription valid"
		'
		'dtmValidDate
		'
		Me.dtmValidDate.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.dtmValidDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtmValidDate.Location = New System.Drawing.Point(368, 26)
		Me.dtmValidDate.Name = "dtmValidDate"
		Me.dtmValidDate.Size = New System.Drawing.Size(156, 20)
		Me.dtmValidDate.TabIndex = 99
		Me.dtmValidDate.TabStop = False
		'
		'txtInstructions1
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtInstructions1, True)
		Me.ErrorProvider.SetFieldType(Me.txtInstructions1, OPUS.UI.General.FieldType.Constant)
		Me.txtInstructions1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtInstructions1.Location = New System.Drawing.Point(6, 110)
		Me.ErrorProvider.SetMaxSize(Me.txtInstructions1, 0)
		Me.ErrorProvider.SetMinSize(Me.txtInstructions1, 0)
		Me.txtInstructions1.Multiline = True
		Me.txtInstructions1.Name = "txtInstructions1"
		Me.txtInstructions1.Size = New System.Drawing.Size(520, 95)
		Me.txtInstructions1.TabIndex = 5
		'
		'lblInstructions1
		'
		Me.lblInstructions1.BorderColor = System.Drawing.Color.Black
		Me.lblInstructions1.BorderWidth = 1
		Me.lblInstructions1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInstructions1.Location = New System.Drawing.Point(5, 95)
		Me.lblInstructions1.Name = "lblInstructions1"
		Me.lblInstructions1.Size = New System.Drawing.Size(115, 17)
		Me.lblInstructions1.TabIndex = 9
		Me.lblInstructions1.Text = "Information"
		'
		'txtQuantity1
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtQuantity1, True)
		Me.ErrorProvider.SetFieldType(Me.txtQuantity1, OPUS.UI.General.FieldType.Constant)
		Me.txtQuantity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtQuantity1.Location = New System.Drawing.Point(368, 66)
		Me.ErrorProvider.SetMaxSize(Me.txtQuantity1, 0)
		Me.ErrorProvider.SetMinSize(Me.txtQuantity1, 0)
		Me.txtQuantity1.Name = "txtQuantity1"
		Me.txtQuantity1.Size = New System.Drawing.Size(158, 20)
		Me.txtQuantity1.TabIndex = 4
		'
		'txtStrength1
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtStrength1, True)
		Me.ErrorProvider.SetFieldType(Me.txtStrength1, OPUS.UI.General.FieldType.Constant)
		Me.txtStrength1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStrength1.Location = New System.Drawing.Point(197, 66)
		Me.ErrorProvider.SetMaxSize(Me.txtStrength1, 0)
		Me.ErrorProvider.SetMinSize(Me.txtStrength1, 0)
		Me.txtStrength1.Name = "txtStrength1"
		Me.txtStrength1.Size = New System.Drawing.Size(159, 20)
		Me.txtStrength1.TabIndex = 3
		'
		'txtFormOfMedicine1
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtFormOfMedicine1, True)
		Me.ErrorProvider.SetFieldType(Me.txtFormOfMedicine1, OPUS.UI.General.FieldType.Constant)
		Me.txtFormOfMedicine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFormOfMedicine1.Location = New System.Drawing.Point(6, 67)
		Me.ErrorProvider.SetMaxSize(Me.txtFormOfMedicine1, 0)
		Me.ErrorProvider.SetMinSize(Me.txtFormOfMedicine1, 0)
		Me.txtFormOfMedicine1.Name = "txtFormOfMedicine1"
		Me.txtFormOfMedicine1.Size = New System.Drawing.Size(177, 20)
		Me.txtFormOfMedicine1.TabIndex = 2
		'
		'txtNameOfMedicine1
		'
		Me.txtNameOfMedicine1.AcceptsTab = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtNameOfMedicine1, True)
		Me.ErrorProvider.SetFieldType(Me.txtNameOfMedicine1, OPUS.UI.General.FieldType.Constant)
		Me.txtNameOfMedicine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNameOfMedicine1.Location = New System.Drawing.Point(6, 26)
		Me.ErrorProvider.SetMaxSize(Me.txtNameOfMedicine1, 0)
		Me.ErrorProvider.SetMinSize(Me.txtNameOfMedicine1, 0)
		Me.txtNameOfMedicine1.Name = "txtNameOfMedicine1"
		Me.txtNameOfMedicine1.Size = New System.Drawing.Size(350, 20)
		Me.txtNameOfMedicine1.TabIndex = 1
		'
		'lblQuantity1
		'
		Me.lblQuantity1.BorderColor = System.Drawing.Color.Black
		Me.lblQuantity1.BorderWidth = 1
		Me.lblQuantity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblQuantity1.Location = New System.Drawing.Point(366, 50)
		Me.lblQuantity1.Name = "lblQuantity1"
		Me.lblQuantity1.Size = New System.Drawing.Size(126, 16)
		Me.lblQuantity1.TabIndex = 8
		Me.lblQuantity1.Text = "Quantity"
		'
		'lblStrength1
		'
		Me.lblStrength1.BorderColor = System.Drawing.Color.Black
		Me.lblStrength1.BorderWidth = 1
		Me.lblStrength1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStrength1.Location = New System.Drawing.Point(195, 50)
		Me.lblStrength1.Name = "lblStrength1"
		Me.lblStrength1.Size = New System.Drawing.Size(159, 20)
		Me.lblStrength1.TabIndex = 7
		Me.lblStrength1.Text = "Strength"
		'
		'lblFormOfMedicine1
		'
		Me.lblFormOfMedicine1.BorderColor = System.Drawing.Color.Black
		Me.lblFormOfMedicine1.BorderWidth = 1
		Me.lblFormOfMedicine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFormOfMedicine1.Location = New System.Drawing.Point(5, 52)
		Me.lblFormOfMedicine1.Name = "lblFormOfMedicine1"
		Me.lblFormOfMedicine1.Size = New System.Drawing.Size(177, 18)
		Me.lblFormOfMedicine1.TabIndex = 6
		Me.lblFormOfMedicine1.Text = "Form of medicine"
		'
		'lblNameOfMedicine1
		'
		Me.lblNameOfMedicine1.BorderColor = System.Drawing.Color.Black
		Me.lblNameOfMedicine1.BorderWidth = 1
		Me.lblNameOfMedicine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNameOfMedicine1.Location = New System.Drawing.Point(5, 10)
		Me.lblNameOfMedicine1.Name = "lblNameOfMedicine1"
		Me.lblNameOfMedicine1.Size = New System.Drawing.Size(359, 18)
		Me.lblNameOfMedicine1.TabIndex = 5
		Me.lblNameOfMedicine1.Text = "Name of medicine"
		'
		'pnlNorgeMain
		'
		Me.pnlNorgeMain.BackColor = System.Drawing.Color.Transparent
		Me.pnlNorgeMain.Controls.Add(Me.grpNorwayReceipts)
		Me.pnlNorgeMain.Controls.Add(Me.grpDefaultCountry)
		Me.pnlNorgeMain.Controls.Add(Me.cmdNorwayAdd)
		Me.pnlNorgeMain.Controls.Add(Me.cmdNorwayRemove)
		Me.pnlNorgeMain.Location = New System.Drawing.Point(5, 706)
		Me.pnlNorgeMain.Name = "pnlNorgeMain"
		Me.pnlNorgeMain.Size = New System.Drawing.Size(1000, 280)
		Me.pnlNorgeMain.TabIndex = 83
		'
		'pnlFooter
		'
		Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
		Me.pnlFooter.Controls.Add(Me.scrollMedicament)
		Me.pnlFooter.Controls.Add(Me.lblMedicament)
		Me.pnlFooter.Controls.Add(Me.chkSwedish)
		Me.pnlFooter.Controls.Add(Me.cmdCancel)
		Me.pnlFooter.Controls.Add(Me.cmdPrint)
		Me.pnlFooter.Controls.Add(Me.chkCompanyInfo)
		Me.pnlFooter.Location = New System.Drawing.Point(5, 587)
		Me.pnlFooter.Name = "pnlFooter"
		Me.pnlFooter.Size = New System.Drawing.Size(641, 100)
		Me.pnlFooter.TabIndex = 84
		'
		'Reseptutskrift
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(1094, 1074)
		Me.Controls.Add(Me.grpFinland)
		Me.Controls.Add(Me.grpReceipts)
		Me.Controls.Add(Me.pnlNorgeMain)
		Me.Controls.Add(Me.pnlFooter)
		Me.Controls.Add(Me.pnlSwedishSpecial)
		Me.Controls.Add(Me.pnlDenmark)
		Me.Controls.Add(Me.grpIceland)
		Me.Controls.Add(Me.pnlSweden)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(137, 183)
		Me.MaximizeBox = False
		Me.Name = "Reseptutskrift"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Prescription"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlSweden.ResumeLayout(False)
		Me.pnlSweden.PerformLayout()
		Me.pnlSwedishSpecial.ResumeLayout(False)
		Me.pnlSwedishSpecial.PerformLayout()
		Me.grpReceipts.ResumeLayout(False)
		Me.grpReceipts.PerformLayout()
		Me.grpFinland.ResumeLayout(False)
		Me.grpFinland.PerformLayout()
		Me.grpNorwayReceipts.ResumeLayout(False)
		Me.pnlDenmark.ResumeLayout(False)
		Me.pnlDenmark.PerformLayout()
		Me.grpDefaultCountry.ResumeLayout(False)
		Me.grpDefaultCountry.PerformLayout()
		CType(Me.txtArrayDefault, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkArrayUse, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtArrayDenmark, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtArrayFinland, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtArraySweden, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpIceland.ResumeLayout(False)
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox4.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.pnlNorgeMain.ResumeLayout(False)
		Me.pnlFooter.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
