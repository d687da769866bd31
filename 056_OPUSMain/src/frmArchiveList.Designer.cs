namespace OPUS.Main
{
  partial class frmArchiveList
  {
      /// <summary>
      /// Required method for Designer support - do not modify
      /// the contents of this method with the code editor.
      /// </summary>
      private void InitializeComponent()
      {
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmArchiveList));
      Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
      this.grpGeneral = new OPUS.UI.General.OpusGroupBox();
      this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
      this.chkShowDateOfBirth = new OPUS.UI.General.OpusCheckBox();
      this.chkCPTG = new OPUS.UI.General.OpusCheckBox();
      this.chkActiveSpecDentist = new OPUS.UI.General.OpusCheckBox();
      this.chkSTBPatientGroup = new OPUS.UI.General.OpusCheckBox();
      this.chkHealthgroup = new OPUS.UI.General.OpusCheckBox();
      this.chkSSN = new OPUS.UI.General.OpusCheckBox();
      this.chkSchool = new OPUS.UI.General.OpusCheckBox();
      this.chkTel = new OPUS.UI.General.OpusCheckBox();
      this.chkLastExamBW = new OPUS.UI.General.OpusCheckBox();
      this.chkAddress = new OPUS.UI.General.OpusCheckBox();
      this.chkOccupation = new OPUS.UI.General.OpusCheckBox();
      this.chkRecallData = new OPUS.UI.General.OpusCheckBox();
      this.chkRelative = new OPUS.UI.General.OpusCheckBox();
      this.dtmNextAppointment = new OPUS.UI.General.OpusDateTimePicker();
      this.chkRecallNotes = new OPUS.UI.General.OpusCheckBox();
      this.chkNextAppointment = new OPUS.UI.General.OpusCheckBox();
      this.chkHome = new OPUS.UI.General.OpusCheckBox();
      this.chkOrgNo = new OPUS.UI.General.OpusCheckBox();
      this.cboActor = new OPUS.UI.General.OpusComboBox();
      this.lstMunicipality = new OPUS.UI.General.OpusListBox();
      this.grpSelection = new OPUS.UI.General.OpusGroupBox();
      this.chkAddressProtection = new OPUS.UI.General.OpusCheckBox();
      this.cboAddressProtection = new OPUS.UI.General.OpusComboBox();
      this.grpBookingModel = new OPUS.UI.General.OpusGroupBox();
      this.chkDemandBookingmodel = new OPUS.UI.General.OpusCheckBox();
      this.comboBookingModel = new OPUS.UI.General.OpusComboBox();
      this.chkConnectedCounties = new OPUS.UI.General.OpusCheckBox();
      this.cboConnectedCounties = new OPUS.UI.General.OpusComboBox();
      this.cmdDeleteHome = new OPUS.UI.General.OpusButton();
      this.cmdAddHome = new OPUS.UI.General.OpusButton();
      this.lblHome = new OPUS.UI.General.OpusLabel();
      this.lstHome = new OPUS.UI.General.OpusListBox();
      this.grpQueues = new OPUS.UI.General.OpusGroupBox();
      this.cboCheckedQueue = new OPUS.UI.General.OpusCheckedComboBox();
      this.cboCheckedLevel = new OPUS.UI.General.OpusCheckedComboBox();
      this.chkQueue = new OPUS.UI.General.OpusCheckBox();
      this.chkLevel = new OPUS.UI.General.OpusCheckBox();
      this.grpAbonnemangsRisk = new OPUS.UI.General.OpusGroupBox();
      this.cboAbRisk = new OPUS.UI.General.OpusComboBox();
      this.chkAbonnemangsRisk = new OPUS.UI.General.OpusCheckBox();
      this.panelCheckboxes = new OPUS.UI.General.OpusPanel();
      this.chkExcludeAppointment = new OPUS.UI.General.OpusCheckBox();
      this.chkExcludeSelfCallers = new OPUS.UI.General.OpusCheckBox();
      this.chkConsentToMarketing = new OPUS.UI.General.OpusCheckBox();
      this.chkSTB = new OPUS.UI.General.OpusCheckBox();
      this.chkAssignedBusiness = new OPUS.UI.General.OpusCheckBox();
      this.chkActive = new OPUS.UI.General.OpusCheckBox();
      this.chkSubscription = new OPUS.UI.General.OpusCheckBox();
      this.chkUnsigned = new OPUS.UI.General.OpusCheckBox();
      this.chkDeceased = new OPUS.UI.General.OpusCheckBox();
      this.chkWithoutRecall = new OPUS.UI.General.OpusCheckBox();
      this.chkAssignedprovider = new OPUS.UI.General.OpusCheckBox();
      this.chkOrthoTreat = new OPUS.UI.General.OpusCheckBox();
      this.chkRegWithoutNo = new OPUS.UI.General.OpusCheckBox();
      this.chkRegNo = new OPUS.UI.General.OpusCheckBox();
      this.chkMoved = new OPUS.UI.General.OpusCheckBox();
      this.chkQuitted = new OPUS.UI.General.OpusCheckBox();
      this.chkPatientCall = new OPUS.UI.General.OpusCheckBox();
      this.cboHealthGroup = new OPUS.UI.General.OpusComboBox();
      this.lblHealthGroup = new OPUS.UI.General.OpusLabel();
      this.cboYear = new OPUS.UI.General.OpusComboBox();
      this.lblYear = new OPUS.UI.General.OpusLabel();
      this.txtClass = new OPUS.UI.General.OpusTextBox();
      this.lblClass = new OPUS.UI.General.OpusLabel();
      this.cmdDeleteSchool = new OPUS.UI.General.OpusButton();
      this.cmdAddSchool = new OPUS.UI.General.OpusButton();
      this.lblSchool = new OPUS.UI.General.OpusLabel();
      this.lstSchool = new OPUS.UI.General.OpusListBox();
      this.cmdDeleteMunicipality = new OPUS.UI.General.OpusButton();
      this.grpSortBy = new OPUS.UI.General.OpusGroupBox();
      this.optCustNo = new OPUS.UI.General.OpusRadioButton();
      this.optLastName = new OPUS.UI.General.OpusRadioButton();
      this.cmdAddMunicipality = new OPUS.UI.General.OpusButton();
      this.lblMunicipality = new OPUS.UI.General.OpusLabel();
      this.cmdDeleteCat = new OPUS.UI.General.OpusButton();
      this.cmdAddCat = new OPUS.UI.General.OpusButton();
      this.lblPatientCat = new OPUS.UI.General.OpusLabel();
      this.lstPatientCat = new OPUS.UI.General.OpusListBox();
      this.grpDates = new OPUS.UI.General.OpusGroupBox();
      this.label6 = new System.Windows.Forms.Label();
      this.cboRecallProvider = new OPUS.UI.General.OpusComboBox();
      this.label5 = new System.Windows.Forms.Label();
      this.dtmEndedInPeriodEnd = new OPUS.UI.General.OpusDateTimePicker();
      this.dtmPatientCategoryTo = new OPUS.UI.General.OpusDateTimePicker();
      this.dtmEndedInPeriodStart = new OPUS.UI.General.OpusDateTimePicker();
      this.chkEndedInPeriod = new OPUS.UI.General.OpusCheckBox();
      this.label4 = new System.Windows.Forms.Label();
      this.label3 = new System.Windows.Forms.Label();
      this.dtmPatientCategoryFrom = new OPUS.UI.General.OpusDateTimePicker();
      this.label2 = new System.Windows.Forms.Label();
      this.label1 = new System.Windows.Forms.Label();
      this.dtmActiveOrthoTo = new OPUS.UI.General.OpusDateTimePicker();
      this.chkActiveOrtho = new OPUS.UI.General.OpusCheckBox();
      this.dtmRetentionTo = new OPUS.UI.General.OpusDateTimePicker();
      this.chkRetention = new OPUS.UI.General.OpusCheckBox();
      this.dtmOralHealthTo = new OPUS.UI.General.OpusDateTimePicker();
      this.dtmOralHealthFrom = new OPUS.UI.General.OpusDateTimePicker();
      this.chkOralHealth = new OPUS.UI.General.OpusCheckBox();
      this.dtmDateOfBirthTo = new OPUS.UI.General.OpusDateTimePicker();
      this.dtmDateOfBirthFrom = new OPUS.UI.General.OpusDateTimePicker();
      this.chkDateOfBirth = new OPUS.UI.General.OpusCheckBox();
      this.dtmRegTo = new OPUS.UI.General.OpusDateTimePicker();
      this.dtmRegFrom = new OPUS.UI.General.OpusDateTimePicker();
      this.chkReg = new OPUS.UI.General.OpusCheckBox();
      this.dtmRecallProvTo = new OPUS.UI.General.OpusDateTimePicker();
      this.dtmRecallProvFrom = new OPUS.UI.General.OpusDateTimePicker();
      this.chkRecallProvider = new OPUS.UI.General.OpusCheckBox();
      this.chkPatientCategory = new OPUS.UI.General.OpusCheckBox();
      this.grpCPTG = new OPUS.UI.General.OpusGroupBox();
      this.cboGeneral = new OPUS.UI.General.OpusComboBox();
      this.cboTechnical = new OPUS.UI.General.OpusComboBox();
      this.cboPeriodontitis = new OPUS.UI.General.OpusComboBox();
      this.cboCaries = new OPUS.UI.General.OpusComboBox();
      this.chkGeneral = new OPUS.UI.General.OpusCheckBox();
      this.chkPeriodontitis = new OPUS.UI.General.OpusCheckBox();
      this.chkCaries = new OPUS.UI.General.OpusCheckBox();
      this.chkTechnical = new OPUS.UI.General.OpusCheckBox();
      this.cmdReset = new OPUS.UI.General.OpusButton();
      this.cmdChoose = new OPUS.UI.General.OpusButton();
      this.cmdClose = new OPUS.UI.General.OpusButton();
      this.lblNoOfCaption = new OPUS.UI.General.OpusLabel();
      this.lblNoOf = new OPUS.UI.General.OpusLabel();
      this.lblUnverifiedGuardians = new OPUS.UI.General.OpusLabel();
      this.cmdMail = new OPUS.UI.General.OpusButton();
      this.cmdChangeProvider = new OPUS.UI.General.OpusButton();
      this.cmdMergeAddress = new OPUS.UI.General.OpusButton();
      this.cmdRecall = new OPUS.UI.General.OpusButton();
      this.cmdPrint = new OPUS.UI.General.OpusButton();
      this.mnuGrid = new OPUS.UI.General.OpusContextMenu();
      this.mnuRemove = new System.Windows.Forms.MenuItem();
      this.mnuMoveFrom = new System.Windows.Forms.MenuItem();
      this.mnuMoveTo = new System.Windows.Forms.MenuItem();
      this.gridList = new Infragistics.Win.UltraWinGrid.UltraGrid();
      this.splitContainer1 = new System.Windows.Forms.SplitContainer();
      this.cmdChangeRecProvider = new OPUS.UI.General.OpusButton();
      this.progressBar = new System.Windows.Forms.ProgressBar();
      this.lblNoOfRecall = new OPUS.UI.General.OpusLabel();
      this.lblNoOfRecallsCaption = new OPUS.UI.General.OpusLabel();
      this.mnuPrint = new OPUS.UI.General.OpusContextMenu();
      this.mnuRecallReminder = new System.Windows.Forms.MenuItem();
      this.mnuGeneralPrint = new System.Windows.Forms.MenuItem();
      this.mnuDLetter = new System.Windows.Forms.MenuItem();
      this.mnuDocSystem = new System.Windows.Forms.MenuItem();
      this.mnuDocSystemEdit = new System.Windows.Forms.MenuItem();
      this.cmdSMS = new OPUS.UI.General.OpusButton();
      this.lblMinutes = new OPUS.UI.General.OpusLabel();
      this.txtMinutes = new OPUS.UI.General.OpusTextBox();
      this.cmdExport = new OPUS.UI.General.OpusButton();
      this.cmdEXL = new OPUS.UI.General.OpusButton();
      this.mnuSMS = new OPUS.UI.General.OpusContextMenu();
      this.mnuGeneralSMS = new System.Windows.Forms.MenuItem();
      this.mnuMarketingSMS = new System.Windows.Forms.MenuItem();
      this.cboNextAppointmentType = new OPUS.UI.General.OpusComboBox();
      this.chkSIO = new OPUS.UI.General.OpusCheckBox();
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
      this.grpGeneral.SuspendLayout();
      this.tableLayoutPanel1.SuspendLayout();
      this.grpSelection.SuspendLayout();
      this.grpBookingModel.SuspendLayout();
      this.grpQueues.SuspendLayout();
      this.grpAbonnemangsRisk.SuspendLayout();
      this.panelCheckboxes.SuspendLayout();
      this.grpSortBy.SuspendLayout();
      this.grpDates.SuspendLayout();
      this.grpCPTG.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.gridList)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
      this.splitContainer1.Panel1.SuspendLayout();
      this.splitContainer1.Panel2.SuspendLayout();
      this.splitContainer1.SuspendLayout();
      this.SuspendLayout();
      // 
      // grpGeneral
      // 
      this.grpGeneral.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
      this.grpGeneral.Controls.Add(this.tableLayoutPanel1);
      this.grpGeneral.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.grpGeneral.Location = new System.Drawing.Point(5, 2);
      this.grpGeneral.Name = "grpGeneral";
      this.grpGeneral.Size = new System.Drawing.Size(1329, 58);
      this.grpGeneral.TabIndex = 0;
      this.grpGeneral.TabStop = false;
      this.grpGeneral.Text = "Show";
      // 
      // tableLayoutPanel1
      // 
      this.tableLayoutPanel1.BackColor = System.Drawing.Color.Transparent;
      this.tableLayoutPanel1.ColumnCount = 11;
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100F));
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100F));
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120F));
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130F));
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120F));
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 135F));
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 135F));
      this.tableLayoutPanel1.Controls.Add(this.chkShowDateOfBirth, 1, 0);
      this.tableLayoutPanel1.Controls.Add(this.chkCPTG, 8, 1);
      this.tableLayoutPanel1.Controls.Add(this.chkActiveSpecDentist, 9, 0);
      this.tableLayoutPanel1.Controls.Add(this.chkSTBPatientGroup, 9, 1);
      this.tableLayoutPanel1.Controls.Add(this.chkHealthgroup, 7, 1);
      this.tableLayoutPanel1.Controls.Add(this.chkSSN, 0, 0);
      this.tableLayoutPanel1.Controls.Add(this.chkSchool, 6, 1);
      this.tableLayoutPanel1.Controls.Add(this.chkTel, 2, 0);
      this.tableLayoutPanel1.Controls.Add(this.chkLastExamBW, 4, 1);
      this.tableLayoutPanel1.Controls.Add(this.chkAddress, 3, 0);
      this.tableLayoutPanel1.Controls.Add(this.chkOccupation, 2, 1);
      this.tableLayoutPanel1.Controls.Add(this.chkRecallData, 4, 0);
      this.tableLayoutPanel1.Controls.Add(this.chkRelative, 0, 1);
      this.tableLayoutPanel1.Controls.Add(this.dtmNextAppointment, 7, 0);
      this.tableLayoutPanel1.Controls.Add(this.chkRecallNotes, 5, 0);
      this.tableLayoutPanel1.Controls.Add(this.chkNextAppointment, 6, 0);
      this.tableLayoutPanel1.Controls.Add(this.chkHome, 5, 1);
      this.tableLayoutPanel1.Controls.Add(this.chkOrgNo, 0, 1);
      this.tableLayoutPanel1.Controls.Add(this.cboNextAppointmentType, 8, 0);
      this.tableLayoutPanel1.Controls.Add(this.chkSIO, 10, 1);
      this.tableLayoutPanel1.Location = new System.Drawing.Point(146, 9);
      this.tableLayoutPanel1.Name = "tableLayoutPanel1";
      this.tableLayoutPanel1.RowCount = 2;
      this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
      this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
      this.tableLayoutPanel1.Size = new System.Drawing.Size(1180, 48);
      this.tableLayoutPanel1.TabIndex = 244;
      // 
      // chkShowDateOfBirth
      // 
      this.chkShowDateOfBirth.DockingControl = null;
      this.chkShowDateOfBirth.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkShowDateOfBirth.Location = new System.Drawing.Point(109, 3);
      this.chkShowDateOfBirth.Name = "chkShowDateOfBirth";
      this.chkShowDateOfBirth.Size = new System.Drawing.Size(94, 17);
      this.chkShowDateOfBirth.TabIndex = 15;
      this.chkShowDateOfBirth.Text = "Date of birth";
      this.chkShowDateOfBirth.Visible = false;
      // 
      // chkCPTG
      // 
      this.chkCPTG.AutoSize = true;
      this.chkCPTG.DockingControl = null;
      this.chkCPTG.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkCPTG.Location = new System.Drawing.Point(859, 27);
      this.chkCPTG.Name = "chkCPTG";
      this.chkCPTG.Size = new System.Drawing.Size(161, 17);
      this.chkCPTG.TabIndex = 13;
      this.chkCPTG.Text = "Oral health data risk C-P-T-G";
      // 
      // chkActiveSpecDentist
      // 
      this.chkActiveSpecDentist.DockingControl = null;
      this.chkActiveSpecDentist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkActiveSpecDentist.Location = new System.Drawing.Point(1026, 3);
      this.chkActiveSpecDentist.Name = "chkActiveSpecDentist";
      this.chkActiveSpecDentist.Size = new System.Drawing.Size(129, 17);
      this.chkActiveSpecDentist.TabIndex = 14;
      this.chkActiveSpecDentist.Text = "Active";
      this.chkActiveSpecDentist.Visible = false;
      // 
      // chkSTBPatientGroup
      // 
      this.chkSTBPatientGroup.DockingControl = null;
      this.chkSTBPatientGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkSTBPatientGroup.Location = new System.Drawing.Point(1026, 27);
      this.chkSTBPatientGroup.Name = "chkSTBPatientGroup";
      this.chkSTBPatientGroup.Size = new System.Drawing.Size(129, 17);
      this.chkSTBPatientGroup.TabIndex = 44;
      this.chkSTBPatientGroup.Text = "STB patientgrupp";
      this.chkSTBPatientGroup.Visible = false;
      // 
      // chkSIO
      // 
      this.chkSIO.AutoSize = true;
      this.chkSIO.DockingControl = null;
      this.chkSIO.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkSIO.Name = "chkSIO";
      this.chkSIO.TabIndex = 245;
      this.chkSIO.Text = "SIO";
      this.chkSIO.Visible = false;
      // 
      // chkHealthgroup
      // 
      this.chkHealthgroup.DockingControl = null;
      this.chkHealthgroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkHealthgroup.Location = new System.Drawing.Point(739, 27);
      this.chkHealthgroup.Name = "chkHealthgroup";
      this.chkHealthgroup.Size = new System.Drawing.Size(114, 17);
      this.chkHealthgroup.TabIndex = 12;
      this.chkHealthgroup.Text = "Tannhelsegruppe";
      // 
      // chkSSN
      // 
      this.chkSSN.DockingControl = null;
      this.chkSSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkSSN.Location = new System.Drawing.Point(3, 3);
      this.chkSSN.Name = "chkSSN";
      this.chkSSN.Size = new System.Drawing.Size(94, 17);
      this.chkSSN.TabIndex = 1;
      this.chkSSN.Text = "SSN";
      // 
      // chkSchool
      // 
      this.chkSchool.DockingControl = null;
      this.chkSchool.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkSchool.Location = new System.Drawing.Point(609, 27);
      this.chkSchool.Name = "chkSchool";
      this.chkSchool.Size = new System.Drawing.Size(74, 17);
      this.chkSchool.TabIndex = 11;
      this.chkSchool.Text = "School";
      // 
      // chkTel
      // 
      this.chkTel.DockingControl = null;
      this.chkTel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkTel.Location = new System.Drawing.Point(209, 3);
      this.chkTel.Name = "chkTel";
      this.chkTel.Size = new System.Drawing.Size(82, 17);
      this.chkTel.TabIndex = 2;
      this.chkTel.Text = "Telephone";
      // 
      // chkLastExamBW
      // 
      this.chkLastExamBW.DockingControl = null;
      this.chkLastExamBW.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkLastExamBW.Location = new System.Drawing.Point(389, 27);
      this.chkLastExamBW.Name = "chkLastExamBW";
      this.chkLastExamBW.Size = new System.Drawing.Size(94, 17);
      this.chkLastExamBW.TabIndex = 10;
      this.chkLastExamBW.Text = "Last Exam/BW";
      // 
      // chkAddress
      // 
      this.chkAddress.DockingControl = null;
      this.chkAddress.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkAddress.Location = new System.Drawing.Point(309, 3);
      this.chkAddress.Name = "chkAddress";
      this.chkAddress.Size = new System.Drawing.Size(71, 17);
      this.chkAddress.TabIndex = 3;
      this.chkAddress.Text = "Address";
      // 
      // chkOccupation
      // 
      this.chkOccupation.DockingControl = null;
      this.chkOccupation.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkOccupation.Location = new System.Drawing.Point(209, 27);
      this.chkOccupation.Name = "chkOccupation";
      this.chkOccupation.Size = new System.Drawing.Size(74, 17);
      this.chkOccupation.TabIndex = 9;
      this.chkOccupation.Text = "Occupation";
      // 
      // chkRecallData
      // 
      this.chkRecallData.DockingControl = null;
      this.chkRecallData.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkRecallData.Location = new System.Drawing.Point(389, 3);
      this.chkRecallData.Name = "chkRecallData";
      this.chkRecallData.Size = new System.Drawing.Size(94, 17);
      this.chkRecallData.TabIndex = 4;
      this.chkRecallData.Text = "Recall data";
      // 
      // chkRelative
      // 
      this.chkRelative.DockingControl = null;
      this.chkRelative.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkRelative.Location = new System.Drawing.Point(3, 27);
      this.chkRelative.Name = "chkRelative";
      this.chkRelative.Size = new System.Drawing.Size(100, 17);
      this.chkRelative.TabIndex = 8;
      this.chkRelative.Text = "Relative";
      // 
      // dtmNextAppointment
      // 
      this.dtmNextAppointment.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmNextAppointment.Enabled = false;
      this.dtmNextAppointment.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmNextAppointment.Location = new System.Drawing.Point(739, 3);
      this.dtmNextAppointment.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmNextAppointment.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmNextAppointment.Name = "dtmNextAppointment";
      this.dtmNextAppointment.Size = new System.Drawing.Size(84, 20);
      this.dtmNextAppointment.TabIndex = 7;
      // 
      // chkRecallNotes
      // 
      this.chkRecallNotes.DockingControl = null;
      this.chkRecallNotes.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkRecallNotes.Location = new System.Drawing.Point(489, 3);
      this.chkRecallNotes.Name = "chkRecallNotes";
      this.chkRecallNotes.Size = new System.Drawing.Size(114, 17);
      this.chkRecallNotes.TabIndex = 5;
      this.chkRecallNotes.Text = "Recall notes";
      // 
      // chkNextAppointment
      // 
      this.chkNextAppointment.DockingControl = null;
      this.chkNextAppointment.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkNextAppointment.Location = new System.Drawing.Point(609, 3);
      this.chkNextAppointment.Name = "chkNextAppointment";
      this.chkNextAppointment.Size = new System.Drawing.Size(120, 17);
      this.chkNextAppointment.TabIndex = 6;
      this.chkNextAppointment.Text = "Next appmnt. from";
      this.chkNextAppointment.CheckedChanged += new System.EventHandler(this.chkNextAppointment_CheckedChanged);
      // 
      // chkHome
      // 
      this.chkHome.DockingControl = null;
      this.chkHome.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkHome.Location = new System.Drawing.Point(489, 27);
      this.chkHome.Name = "chkHome";
      this.chkHome.Size = new System.Drawing.Size(114, 17);
      this.chkHome.TabIndex = 16;
      this.chkHome.Text = "Home";
      // 
      // chkOrgNo
      // 
      this.chkOrgNo.DockingControl = null;
      this.chkOrgNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkOrgNo.Location = new System.Drawing.Point(109, 27);
      this.chkOrgNo.Name = "chkOrgNo";
      this.chkOrgNo.Size = new System.Drawing.Size(94, 17);
      this.chkOrgNo.TabIndex = 8;
      this.chkOrgNo.Text = "OrgNo";
      // 
      // cboActor
      // 
      this.errorProvider.SetAllowEmpty(this.cboActor, true);
      this.cboActor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboActor, OPUS.UI.General.FieldType.None);
      this.cboActor.IntegralHeight = false;
      this.cboActor.Location = new System.Drawing.Point(8, 19);
      this.errorProvider.SetMaxSize(this.cboActor, 0);
      this.errorProvider.SetMinSize(this.cboActor, 0);
      this.cboActor.Name = "cboActor";
      this.cboActor.Size = new System.Drawing.Size(140, 21);
      this.cboActor.TabIndex = 0;
      this.cboActor.SelectedIndexChanged += new System.EventHandler(this.cboActor_SelectedIndexChanged);
      // 
      // lstMunicipality
      // 
      this.lstMunicipality.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lstMunicipality.Location = new System.Drawing.Point(219, 217);
      this.lstMunicipality.Name = "lstMunicipality";
      this.lstMunicipality.Size = new System.Drawing.Size(125, 43);
      this.lstMunicipality.TabIndex = 51;
      this.lstMunicipality.DoubleClick += new System.EventHandler(this.lstMunicipality_DoubleClick);
      // 
      // grpSelection
      // 
      this.grpSelection.Controls.Add(this.chkAddressProtection);
      this.grpSelection.Controls.Add(this.cboAddressProtection);
      this.grpSelection.Controls.Add(this.grpBookingModel);
      this.grpSelection.Controls.Add(this.chkConnectedCounties);
      this.grpSelection.Controls.Add(this.cboConnectedCounties);
      this.grpSelection.Controls.Add(this.cmdDeleteHome);
      this.grpSelection.Controls.Add(this.cmdAddHome);
      this.grpSelection.Controls.Add(this.lblHome);
      this.grpSelection.Controls.Add(this.lstHome);
      this.grpSelection.Controls.Add(this.grpQueues);
      this.grpSelection.Controls.Add(this.grpAbonnemangsRisk);
      this.grpSelection.Controls.Add(this.panelCheckboxes);
      this.grpSelection.Controls.Add(this.cboHealthGroup);
      this.grpSelection.Controls.Add(this.lblHealthGroup);
      this.grpSelection.Controls.Add(this.cboYear);
      this.grpSelection.Controls.Add(this.lblYear);
      this.grpSelection.Controls.Add(this.txtClass);
      this.grpSelection.Controls.Add(this.lblClass);
      this.grpSelection.Controls.Add(this.cmdDeleteSchool);
      this.grpSelection.Controls.Add(this.cmdAddSchool);
      this.grpSelection.Controls.Add(this.lblSchool);
      this.grpSelection.Controls.Add(this.lstSchool);
      this.grpSelection.Controls.Add(this.cmdDeleteMunicipality);
      this.grpSelection.Controls.Add(this.grpSortBy);
      this.grpSelection.Controls.Add(this.cmdAddMunicipality);
      this.grpSelection.Controls.Add(this.lblMunicipality);
      this.grpSelection.Controls.Add(this.cmdDeleteCat);
      this.grpSelection.Controls.Add(this.cmdAddCat);
      this.grpSelection.Controls.Add(this.lblPatientCat);
      this.grpSelection.Controls.Add(this.lstPatientCat);
      this.grpSelection.Controls.Add(this.lstMunicipality);
      this.grpSelection.Controls.Add(this.grpDates);
      this.grpSelection.Controls.Add(this.grpCPTG);
      this.grpSelection.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.grpSelection.Location = new System.Drawing.Point(0, 0);
      this.grpSelection.Name = "grpSelection";
      this.grpSelection.Size = new System.Drawing.Size(1224, 264);
      this.grpSelection.TabIndex = 14;
      this.grpSelection.TabStop = false;
      this.grpSelection.Text = "Selection";
      // 
      // chkAddressProtection
      // 
      this.chkAddressProtection.AutoSize = true;
      this.chkAddressProtection.DockingControl = null;
      this.chkAddressProtection.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
      this.chkAddressProtection.Location = new System.Drawing.Point(886, 221);
      this.chkAddressProtection.Name = "chkAddressProtection";
      this.chkAddressProtection.Size = new System.Drawing.Size(114, 17);
      this.chkAddressProtection.TabIndex = 161;
      this.chkAddressProtection.Text = "Address protection";
      this.chkAddressProtection.UseVisualStyleBackColor = true;
      this.chkAddressProtection.Visible = false;
      // 
      // cboAddressProtection
      // 
      this.errorProvider.SetAllowEmpty(this.cboAddressProtection, true);
      this.cboAddressProtection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboAddressProtection, OPUS.UI.General.FieldType.None);
      this.cboAddressProtection.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboAddressProtection.IntegralHeight = false;
      this.cboAddressProtection.Location = new System.Drawing.Point(1030, 218);
      this.errorProvider.SetMaxSize(this.cboAddressProtection, 0);
      this.errorProvider.SetMinSize(this.cboAddressProtection, 0);
      this.cboAddressProtection.Name = "cboAddressProtection";
      this.cboAddressProtection.Size = new System.Drawing.Size(170, 21);
      this.cboAddressProtection.TabIndex = 160;
      this.cboAddressProtection.Visible = false;
      // 
      // grpBookingModel
      // 
      this.grpBookingModel.Controls.Add(this.chkDemandBookingmodel);
      this.grpBookingModel.Controls.Add(this.comboBookingModel);
      this.grpBookingModel.Location = new System.Drawing.Point(779, 133);
      this.grpBookingModel.Name = "grpBookingModel";
      this.grpBookingModel.Size = new System.Drawing.Size(182, 69);
      this.grpBookingModel.TabIndex = 159;
      this.grpBookingModel.TabStop = false;
      this.grpBookingModel.Text = "Rev. Bokningsmall";
      // 
      // chkDemandBookingmodel
      // 
      this.chkDemandBookingmodel.AutoSize = true;
      this.chkDemandBookingmodel.DockingControl = null;
      this.chkDemandBookingmodel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
      this.chkDemandBookingmodel.Location = new System.Drawing.Point(7, 19);
      this.chkDemandBookingmodel.Name = "chkDemandBookingmodel";
      this.chkDemandBookingmodel.Size = new System.Drawing.Size(150, 17);
      this.chkDemandBookingmodel.TabIndex = 157;
      this.chkDemandBookingmodel.Text = "Tvinga användning av bm";
      this.chkDemandBookingmodel.UseVisualStyleBackColor = true;
      this.chkDemandBookingmodel.CheckedChanged += new System.EventHandler(this.chkDemandBookingmodel_CheckedChanged);
      // 
      // comboBookingModel
      // 
      this.errorProvider.SetAllowEmpty(this.comboBookingModel, true);
      this.comboBookingModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.comboBookingModel.Enabled = false;
      this.errorProvider.SetFieldType(this.comboBookingModel, OPUS.UI.General.FieldType.None);
      this.comboBookingModel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.comboBookingModel.FormattingEnabled = true;
      this.comboBookingModel.IntegralHeight = false;
      this.comboBookingModel.Location = new System.Drawing.Point(7, 42);
      this.errorProvider.SetMaxSize(this.comboBookingModel, 0);
      this.errorProvider.SetMinSize(this.comboBookingModel, 0);
      this.comboBookingModel.Name = "comboBookingModel";
      this.comboBookingModel.Size = new System.Drawing.Size(169, 21);
      this.comboBookingModel.TabIndex = 158;
      // 
      // chkConnectedCounties
      // 
      this.chkConnectedCounties.AutoSize = true;
      this.chkConnectedCounties.DockingControl = null;
      this.chkConnectedCounties.Location = new System.Drawing.Point(886, 242);
      this.chkConnectedCounties.Name = "chkConnectedCounties";
      this.chkConnectedCounties.Size = new System.Drawing.Size(135, 17);
      this.chkConnectedCounties.TabIndex = 156;
      this.chkConnectedCounties.Text = "Connected countys";
      this.chkConnectedCounties.UseVisualStyleBackColor = true;
      // 
      // cboConnectedCounties
      // 
      this.errorProvider.SetAllowEmpty(this.cboConnectedCounties, true);
      this.cboConnectedCounties.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.cboConnectedCounties.DropDownWidth = 200;
      this.errorProvider.SetFieldType(this.cboConnectedCounties, OPUS.UI.General.FieldType.None);
      this.cboConnectedCounties.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboConnectedCounties.IntegralHeight = false;
      this.cboConnectedCounties.Location = new System.Drawing.Point(1030, 240);
      this.errorProvider.SetMaxSize(this.cboConnectedCounties, 0);
      this.errorProvider.SetMinSize(this.cboConnectedCounties, 0);
      this.cboConnectedCounties.Name = "cboConnectedCounties";
      this.cboConnectedCounties.Size = new System.Drawing.Size(103, 21);
      this.cboConnectedCounties.TabIndex = 155;
      // 
      // cmdDeleteHome
      // 
      this.cmdDeleteHome.DockingControl = null;
      this.cmdDeleteHome.Enabled = false;
      this.cmdDeleteHome.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdDeleteHome.Location = new System.Drawing.Point(732, 240);
      this.cmdDeleteHome.Name = "cmdDeleteHome";
      this.cmdDeleteHome.Size = new System.Drawing.Size(23, 22);
      this.cmdDeleteHome.TabIndex = 152;
      this.cmdDeleteHome.Text = "-";
      this.cmdDeleteHome.Click += new System.EventHandler(this.cmdDeleteHome_Click);
      // 
      // cmdAddHome
      // 
      this.cmdAddHome.DockingControl = null;
      this.cmdAddHome.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdAddHome.Location = new System.Drawing.Point(732, 219);
      this.cmdAddHome.Name = "cmdAddHome";
      this.cmdAddHome.Size = new System.Drawing.Size(23, 22);
      this.cmdAddHome.TabIndex = 150;
      this.cmdAddHome.Text = "+";
      this.cmdAddHome.Click += new System.EventHandler(this.cmdAddHome_Click);
      // 
      // lblHome
      // 
      this.lblHome.BorderColor = System.Drawing.Color.Black;
      this.lblHome.BorderWidth = 1;
      this.lblHome.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lblHome.Location = new System.Drawing.Point(755, 204);
      this.lblHome.Name = "lblHome";
      this.lblHome.Size = new System.Drawing.Size(133, 15);
      this.lblHome.TabIndex = 153;
      this.lblHome.Text = "Home";
      // 
      // lstHome
      // 
      this.lstHome.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lstHome.Location = new System.Drawing.Point(755, 219);
      this.lstHome.Name = "lstHome";
      this.lstHome.Size = new System.Drawing.Size(125, 43);
      this.lstHome.TabIndex = 151;
      // 
      // grpQueues
      // 
      this.grpQueues.Controls.Add(this.cboCheckedQueue);
      this.grpQueues.Controls.Add(this.cboCheckedLevel);
      this.grpQueues.Controls.Add(this.chkQueue);
      this.grpQueues.Controls.Add(this.chkLevel);
      this.grpQueues.Location = new System.Drawing.Point(967, 15);
      this.grpQueues.Name = "grpQueues";
      this.grpQueues.Size = new System.Drawing.Size(245, 75);
      this.grpQueues.TabIndex = 149;
      this.grpQueues.TabStop = false;
      this.grpQueues.Text = "Queues";
      // 
      // cboCheckedQueue
      // 
      this.errorProvider.SetAllowEmpty(this.cboCheckedQueue, true);
      this.cboCheckedQueue.CheckOnClick = true;
      this.cboCheckedQueue.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
      this.cboCheckedQueue.DropDownHeight = 1;
      this.errorProvider.SetFieldType(this.cboCheckedQueue, OPUS.UI.General.FieldType.None);
      this.cboCheckedQueue.FormattingEnabled = true;
      this.cboCheckedQueue.IntegralHeight = false;
      this.cboCheckedQueue.Location = new System.Drawing.Point(113, 40);
      this.errorProvider.SetMaxSize(this.cboCheckedQueue, 0);
      this.errorProvider.SetMinSize(this.cboCheckedQueue, 0);
      this.cboCheckedQueue.Name = "cboCheckedQueue";
      this.cboCheckedQueue.Size = new System.Drawing.Size(122, 21);
      this.cboCheckedQueue.TabIndex = 65;
      this.cboCheckedQueue.ValueSeparator = ", ";
      // 
      // cboCheckedLevel
      // 
      this.errorProvider.SetAllowEmpty(this.cboCheckedLevel, true);
      this.cboCheckedLevel.CheckOnClick = true;
      this.cboCheckedLevel.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
      this.cboCheckedLevel.DropDownHeight = 1;
      this.errorProvider.SetFieldType(this.cboCheckedLevel, OPUS.UI.General.FieldType.None);
      this.cboCheckedLevel.FormattingEnabled = true;
      this.cboCheckedLevel.IntegralHeight = false;
      this.cboCheckedLevel.Location = new System.Drawing.Point(114, 16);
      this.errorProvider.SetMaxSize(this.cboCheckedLevel, 0);
      this.errorProvider.SetMinSize(this.cboCheckedLevel, 0);
      this.cboCheckedLevel.Name = "cboCheckedLevel";
      this.cboCheckedLevel.Size = new System.Drawing.Size(121, 21);
      this.cboCheckedLevel.TabIndex = 64;
      this.cboCheckedLevel.ValueSeparator = ", ";
      // 
      // chkQueue
      // 
      this.chkQueue.DockingControl = null;
      this.chkQueue.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkQueue.Location = new System.Drawing.Point(7, 39);
      this.chkQueue.Name = "chkQueue";
      this.chkQueue.Size = new System.Drawing.Size(140, 20);
      this.chkQueue.TabIndex = 62;
      this.chkQueue.Text = "Queue/Divided";
      // 
      // chkLevel
      // 
      this.chkLevel.DockingControl = null;
      this.chkLevel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkLevel.Location = new System.Drawing.Point(7, 17);
      this.chkLevel.Name = "chkLevel";
      this.chkLevel.Size = new System.Drawing.Size(140, 20);
      this.chkLevel.TabIndex = 60;
      this.chkLevel.Text = "Level";
      // 
      // grpAbonnemangsRisk
      // 
      this.grpAbonnemangsRisk.Controls.Add(this.cboAbRisk);
      this.grpAbonnemangsRisk.Controls.Add(this.chkAbonnemangsRisk);
      this.grpAbonnemangsRisk.Location = new System.Drawing.Point(974, 98);
      this.grpAbonnemangsRisk.Name = "grpAbonnemangsRisk";
      this.grpAbonnemangsRisk.Size = new System.Drawing.Size(182, 40);
      this.grpAbonnemangsRisk.TabIndex = 148;
      this.grpAbonnemangsRisk.TabStop = false;
      this.grpAbonnemangsRisk.Text = "Abonnemangsrisk";
      this.grpAbonnemangsRisk.Enter += new System.EventHandler(this.opusGroupBox1_Enter);
      // 
      // cboAbRisk
      // 
      this.errorProvider.SetAllowEmpty(this.cboAbRisk, true);
      this.cboAbRisk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboAbRisk, OPUS.UI.General.FieldType.None);
      this.cboAbRisk.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboAbRisk.FormattingEnabled = true;
      this.cboAbRisk.IntegralHeight = false;
      this.cboAbRisk.Location = new System.Drawing.Point(98, 14);
      this.errorProvider.SetMaxSize(this.cboAbRisk, 0);
      this.errorProvider.SetMinSize(this.cboAbRisk, 0);
      this.cboAbRisk.Name = "cboAbRisk";
      this.cboAbRisk.Size = new System.Drawing.Size(72, 21);
      this.cboAbRisk.TabIndex = 1;
      // 
      // chkAbonnemangsRisk
      // 
      this.chkAbonnemangsRisk.AutoSize = true;
      this.chkAbonnemangsRisk.DockingControl = null;
      this.chkAbonnemangsRisk.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
      this.chkAbonnemangsRisk.Location = new System.Drawing.Point(7, 16);
      this.chkAbonnemangsRisk.Name = "chkAbonnemangsRisk";
      this.chkAbonnemangsRisk.Size = new System.Drawing.Size(67, 17);
      this.chkAbonnemangsRisk.TabIndex = 0;
      this.chkAbonnemangsRisk.Text = "Abo. risk";
      this.chkAbonnemangsRisk.UseVisualStyleBackColor = true;
      // 
      // panelCheckboxes
      // 
      this.panelCheckboxes.Controls.Add(this.chkExcludeAppointment);
      this.panelCheckboxes.Controls.Add(this.chkExcludeSelfCallers);
      this.panelCheckboxes.Controls.Add(this.chkConsentToMarketing);
      this.panelCheckboxes.Controls.Add(this.chkSTB);
      this.panelCheckboxes.Controls.Add(this.chkAssignedBusiness);
      this.panelCheckboxes.Controls.Add(this.chkActive);
      this.panelCheckboxes.Controls.Add(this.chkSubscription);
      this.panelCheckboxes.Controls.Add(this.chkUnsigned);
      this.panelCheckboxes.Controls.Add(this.chkDeceased);
      this.panelCheckboxes.Controls.Add(this.chkWithoutRecall);
      this.panelCheckboxes.Controls.Add(this.chkAssignedprovider);
      this.panelCheckboxes.Controls.Add(this.chkOrthoTreat);
      this.panelCheckboxes.Controls.Add(this.chkRegWithoutNo);
      this.panelCheckboxes.Controls.Add(this.chkRegNo);
      this.panelCheckboxes.Controls.Add(this.chkMoved);
      this.panelCheckboxes.Controls.Add(this.chkQuitted);
      this.panelCheckboxes.Controls.Add(this.chkPatientCall);
      this.panelCheckboxes.Location = new System.Drawing.Point(407, 20);
      this.panelCheckboxes.Name = "panelCheckboxes";
      this.panelCheckboxes.Size = new System.Drawing.Size(366, 166);
      this.panelCheckboxes.TabIndex = 30;
      // 
      // chkExcludeAppointment
      // 
      this.chkExcludeAppointment.DockingControl = null;
      this.chkExcludeAppointment.Enabled = false;
      this.chkExcludeAppointment.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkExcludeAppointment.Location = new System.Drawing.Point(175, 140);
      this.chkExcludeAppointment.Name = "chkExcludeAppointment";
      this.chkExcludeAppointment.Size = new System.Drawing.Size(165, 20);
      this.chkExcludeAppointment.TabIndex = 47;
      this.chkExcludeAppointment.Text = "Exclude pat. with appoint.";
      // 
      // chkExcludeSelfCallers
      // 
      this.chkExcludeSelfCallers.DockingControl = null;
      this.chkExcludeSelfCallers.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkExcludeSelfCallers.Location = new System.Drawing.Point(4, 122);
      this.chkExcludeSelfCallers.Name = "chkExcludeSelfCallers";
      this.chkExcludeSelfCallers.Size = new System.Drawing.Size(165, 20);
      this.chkExcludeSelfCallers.TabIndex = 46;
      this.chkExcludeSelfCallers.Text = "Exclude self callers";
      // 
      // chkConsentToMarketing
      // 
      this.chkConsentToMarketing.DockingControl = null;
      this.chkConsentToMarketing.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkConsentToMarketing.Location = new System.Drawing.Point(4, 105);
      this.chkConsentToMarketing.Name = "chkConsentToMarketing";
      this.chkConsentToMarketing.Size = new System.Drawing.Size(165, 20);
      this.chkConsentToMarketing.TabIndex = 45;
      this.chkConsentToMarketing.Text = "Consent to market info";
      this.chkConsentToMarketing.CheckedChanged += new System.EventHandler(this.chkConsentToMarketing_CheckedChanged);
      // 
      // chkSTB
      // 
      this.chkSTB.DockingControl = null;
      this.chkSTB.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkSTB.Location = new System.Drawing.Point(175, 122);
      this.chkSTB.Name = "chkSTB";
      this.chkSTB.Size = new System.Drawing.Size(165, 20);
      this.chkSTB.TabIndex = 44;
      this.chkSTB.Text = "STB";
      this.chkSTB.Visible = false;
      // 
      // chkAssignedBusiness
      // 
      this.chkAssignedBusiness.DockingControl = null;
      this.chkAssignedBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkAssignedBusiness.Location = new System.Drawing.Point(175, 20);
      this.chkAssignedBusiness.Name = "chkAssignedBusiness";
      this.chkAssignedBusiness.Size = new System.Drawing.Size(165, 20);
      this.chkAssignedBusiness.TabIndex = 43;
      this.chkAssignedBusiness.Text = "Assigned to this business";
      // 
      // chkActive
      // 
      this.chkActive.Checked = true;
      this.chkActive.CheckState = System.Windows.Forms.CheckState.Checked;
      this.chkActive.DockingControl = null;
      this.chkActive.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkActive.Location = new System.Drawing.Point(4, 3);
      this.chkActive.Name = "chkActive";
      this.chkActive.Size = new System.Drawing.Size(165, 20);
      this.chkActive.TabIndex = 42;
      this.chkActive.Text = "Active";
      // 
      // chkSubscription
      // 
      this.chkSubscription.DockingControl = null;
      this.chkSubscription.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkSubscription.Location = new System.Drawing.Point(175, 71);
      this.chkSubscription.Name = "chkSubscription";
      this.chkSubscription.Size = new System.Drawing.Size(165, 20);
      this.chkSubscription.TabIndex = 41;
      this.chkSubscription.Text = "Subscription";
      this.chkSubscription.Visible = false;
      // 
      // chkUnsigned
      // 
      this.chkUnsigned.DockingControl = null;
      this.chkUnsigned.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkUnsigned.Location = new System.Drawing.Point(175, 88);
      this.chkUnsigned.Name = "chkUnsigned";
      this.chkUnsigned.Size = new System.Drawing.Size(165, 20);
      this.chkUnsigned.TabIndex = 40;
      this.chkUnsigned.Text = "Unsign. rec. entries, this prov";
      this.chkUnsigned.Visible = false;
      // 
      // chkDeceased
      // 
      this.chkDeceased.DockingControl = null;
      this.chkDeceased.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkDeceased.Location = new System.Drawing.Point(4, 37);
      this.chkDeceased.Name = "chkDeceased";
      this.chkDeceased.Size = new System.Drawing.Size(165, 20);
      this.chkDeceased.TabIndex = 38;
      this.chkDeceased.Text = "Deceased";
      // 
      // chkWithoutRecall
      // 
      this.chkWithoutRecall.DockingControl = null;
      this.chkWithoutRecall.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkWithoutRecall.Location = new System.Drawing.Point(175, 37);
      this.chkWithoutRecall.Name = "chkWithoutRecall";
      this.chkWithoutRecall.Size = new System.Drawing.Size(165, 20);
      this.chkWithoutRecall.TabIndex = 37;
      this.chkWithoutRecall.Text = "Without recall";
      this.chkWithoutRecall.CheckedChanged += new System.EventHandler(this.chkWithoutRecall_CheckedChanged);
      // 
      // chkAssignedprovider
      // 
      this.chkAssignedprovider.DockingControl = null;
      this.chkAssignedprovider.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkAssignedprovider.Location = new System.Drawing.Point(175, 1);
      this.chkAssignedprovider.Name = "chkAssignedprovider";
      this.chkAssignedprovider.Size = new System.Drawing.Size(165, 20);
      this.chkAssignedprovider.TabIndex = 36;
      this.chkAssignedprovider.Text = "Assigned to this provider";
      // 
      // chkOrthoTreat
      // 
      this.chkOrthoTreat.DockingControl = null;
      this.chkOrthoTreat.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkOrthoTreat.Location = new System.Drawing.Point(175, 105);
      this.chkOrthoTreat.Name = "chkOrthoTreat";
      this.chkOrthoTreat.Size = new System.Drawing.Size(165, 20);
      this.chkOrthoTreat.TabIndex = 35;
      this.chkOrthoTreat.Text = "Started ortho treatm. agreement";
      // 
      // chkRegWithoutNo
      // 
      this.chkRegWithoutNo.DockingControl = null;
      this.chkRegWithoutNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkRegWithoutNo.Location = new System.Drawing.Point(4, 88);
      this.chkRegWithoutNo.Name = "chkRegWithoutNo";
      this.chkRegWithoutNo.Size = new System.Drawing.Size(165, 20);
      this.chkRegWithoutNo.TabIndex = 34;
      this.chkRegWithoutNo.Text = "Reg without number";
      // 
      // chkRegNo
      // 
      this.chkRegNo.Checked = true;
      this.chkRegNo.CheckState = System.Windows.Forms.CheckState.Checked;
      this.chkRegNo.DockingControl = null;
      this.chkRegNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkRegNo.Location = new System.Drawing.Point(4, 71);
      this.chkRegNo.Name = "chkRegNo";
      this.chkRegNo.Size = new System.Drawing.Size(165, 20);
      this.chkRegNo.TabIndex = 33;
      this.chkRegNo.Text = "Reg with number";
      // 
      // chkMoved
      // 
      this.chkMoved.DockingControl = null;
      this.chkMoved.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkMoved.Location = new System.Drawing.Point(4, 54);
      this.chkMoved.Name = "chkMoved";
      this.chkMoved.Size = new System.Drawing.Size(165, 20);
      this.chkMoved.TabIndex = 32;
      this.chkMoved.Text = "Moved";
      // 
      // chkQuitted
      // 
      this.chkQuitted.Checked = true;
      this.chkQuitted.CheckState = System.Windows.Forms.CheckState.Checked;
      this.chkQuitted.DockingControl = null;
      this.chkQuitted.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkQuitted.Location = new System.Drawing.Point(4, 20);
      this.chkQuitted.Name = "chkQuitted";
      this.chkQuitted.Size = new System.Drawing.Size(165, 20);
      this.chkQuitted.TabIndex = 31;
      this.chkQuitted.Text = " Not quitted";
      // 
      // chkPatientCall
      // 
      this.chkPatientCall.DockingControl = null;
      this.chkPatientCall.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkPatientCall.Location = new System.Drawing.Point(175, 54);
      this.chkPatientCall.Name = "chkPatientCall";
      this.chkPatientCall.Size = new System.Drawing.Size(165, 20);
      this.chkPatientCall.TabIndex = 30;
      this.chkPatientCall.Text = "Patient make calls";
      // 
      // cboHealthGroup
      // 
      this.errorProvider.SetAllowEmpty(this.cboHealthGroup, true);
      this.cboHealthGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboHealthGroup, OPUS.UI.General.FieldType.None);
      this.cboHealthGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboHealthGroup.IntegralHeight = false;
      this.cboHealthGroup.Location = new System.Drawing.Point(642, 239);
      this.errorProvider.SetMaxSize(this.cboHealthGroup, 0);
      this.errorProvider.SetMinSize(this.cboHealthGroup, 0);
      this.cboHealthGroup.Name = "cboHealthGroup";
      this.cboHealthGroup.Size = new System.Drawing.Size(72, 21);
      this.cboHealthGroup.TabIndex = 50;
      // 
      // lblHealthGroup
      // 
      this.lblHealthGroup.BorderColor = System.Drawing.Color.Black;
      this.lblHealthGroup.BorderWidth = 1;
      this.lblHealthGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lblHealthGroup.Location = new System.Drawing.Point(536, 242);
      this.lblHealthGroup.Name = "lblHealthGroup";
      this.lblHealthGroup.Size = new System.Drawing.Size(100, 15);
      this.lblHealthGroup.TabIndex = 147;
      this.lblHealthGroup.Text = "Oral health group";
      this.lblHealthGroup.TextAlign = System.Drawing.ContentAlignment.TopRight;
      // 
      // cboYear
      // 
      this.errorProvider.SetAllowEmpty(this.cboYear, true);
      this.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboYear, OPUS.UI.General.FieldType.None);
      this.cboYear.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboYear.IntegralHeight = false;
      this.cboYear.Location = new System.Drawing.Point(642, 215);
      this.errorProvider.SetMaxSize(this.cboYear, 0);
      this.errorProvider.SetMinSize(this.cboYear, 0);
      this.cboYear.Name = "cboYear";
      this.cboYear.Size = new System.Drawing.Size(72, 21);
      this.cboYear.TabIndex = 49;
      // 
      // lblYear
      // 
      this.lblYear.BorderColor = System.Drawing.Color.Black;
      this.lblYear.BorderWidth = 1;
      this.lblYear.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lblYear.Location = new System.Drawing.Point(539, 218);
      this.lblYear.Name = "lblYear";
      this.lblYear.Size = new System.Drawing.Size(97, 15);
      this.lblYear.TabIndex = 54;
      this.lblYear.Text = "Age group";
      this.lblYear.TextAlign = System.Drawing.ContentAlignment.TopRight;
      // 
      // txtClass
      // 
      this.errorProvider.SetAllowEmpty(this.txtClass, true);
      this.errorProvider.SetFieldType(this.txtClass, OPUS.UI.General.FieldType.None);
      this.errorProvider.SetIconAlignment(this.txtClass, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
      this.txtClass.Location = new System.Drawing.Point(642, 192);
      this.txtClass.MaxLength = 6;
      this.errorProvider.SetMaxSize(this.txtClass, 1440);
      this.errorProvider.SetMinSize(this.txtClass, 5);
      this.txtClass.Name = "txtClass";
      this.txtClass.Size = new System.Drawing.Size(55, 20);
      this.txtClass.TabIndex = 48;
      // 
      // lblClass
      // 
      this.lblClass.BorderColor = System.Drawing.Color.Black;
      this.lblClass.BorderWidth = 1;
      this.lblClass.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lblClass.Location = new System.Drawing.Point(539, 194);
      this.lblClass.Name = "lblClass";
      this.lblClass.Size = new System.Drawing.Size(97, 15);
      this.lblClass.TabIndex = 52;
      this.lblClass.Text = "School class";
      this.lblClass.TextAlign = System.Drawing.ContentAlignment.TopRight;
      // 
      // cmdDeleteSchool
      // 
      this.cmdDeleteSchool.DockingControl = null;
      this.cmdDeleteSchool.Enabled = false;
      this.cmdDeleteSchool.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdDeleteSchool.Location = new System.Drawing.Point(388, 238);
      this.cmdDeleteSchool.Name = "cmdDeleteSchool";
      this.cmdDeleteSchool.Size = new System.Drawing.Size(23, 22);
      this.cmdDeleteSchool.TabIndex = 47;
      this.cmdDeleteSchool.Text = "-";
      this.cmdDeleteSchool.Click += new System.EventHandler(this.cmdDeleteSchool_Click);
      // 
      // cmdAddSchool
      // 
      this.cmdAddSchool.DockingControl = null;
      this.cmdAddSchool.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdAddSchool.Location = new System.Drawing.Point(388, 217);
      this.cmdAddSchool.Name = "cmdAddSchool";
      this.cmdAddSchool.Size = new System.Drawing.Size(23, 22);
      this.cmdAddSchool.TabIndex = 46;
      this.cmdAddSchool.Text = "+";
      this.cmdAddSchool.Click += new System.EventHandler(this.cmdAddSchool_Click);
      // 
      // lblSchool
      // 
      this.lblSchool.BorderColor = System.Drawing.Color.Black;
      this.lblSchool.BorderWidth = 1;
      this.lblSchool.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lblSchool.Location = new System.Drawing.Point(411, 202);
      this.lblSchool.Name = "lblSchool";
      this.lblSchool.Size = new System.Drawing.Size(133, 15);
      this.lblSchool.TabIndex = 48;
      this.lblSchool.Text = "School";
      // 
      // lstSchool
      // 
      this.lstSchool.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lstSchool.Location = new System.Drawing.Point(411, 217);
      this.lstSchool.Name = "lstSchool";
      this.lstSchool.Size = new System.Drawing.Size(125, 43);
      this.lstSchool.TabIndex = 47;
      this.lstSchool.DoubleClick += new System.EventHandler(this.lstSchool_DoubleClick);
      // 
      // cmdDeleteMunicipality
      // 
      this.cmdDeleteMunicipality.DockingControl = null;
      this.cmdDeleteMunicipality.Enabled = false;
      this.cmdDeleteMunicipality.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdDeleteMunicipality.Location = new System.Drawing.Point(196, 238);
      this.cmdDeleteMunicipality.Name = "cmdDeleteMunicipality";
      this.cmdDeleteMunicipality.Size = new System.Drawing.Size(23, 22);
      this.cmdDeleteMunicipality.TabIndex = 45;
      this.cmdDeleteMunicipality.Text = "-";
      this.cmdDeleteMunicipality.Click += new System.EventHandler(this.cmdDeleteMunicipality_Click);
      // 
      // grpSortBy
      // 
      this.grpSortBy.Controls.Add(this.optCustNo);
      this.grpSortBy.Controls.Add(this.optLastName);
      this.grpSortBy.Location = new System.Drawing.Point(974, 138);
      this.grpSortBy.Name = "grpSortBy";
      this.grpSortBy.Size = new System.Drawing.Size(124, 57);
      this.grpSortBy.TabIndex = 68;
      this.grpSortBy.TabStop = false;
      this.grpSortBy.Text = "Sort by";
      // 
      // optCustNo
      // 
      this.optCustNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.optCustNo.Location = new System.Drawing.Point(7, 33);
      this.optCustNo.Name = "optCustNo";
      this.optCustNo.Size = new System.Drawing.Size(118, 18);
      this.optCustNo.TabIndex = 69;
      this.optCustNo.Text = "Patient number";
      // 
      // optLastName
      // 
      this.optLastName.Checked = true;
      this.optLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.optLastName.Location = new System.Drawing.Point(7, 17);
      this.optLastName.Name = "optLastName";
      this.optLastName.Size = new System.Drawing.Size(118, 18);
      this.optLastName.TabIndex = 68;
      this.optLastName.TabStop = true;
      this.optLastName.Text = "Lastname";
      // 
      // cmdAddMunicipality
      // 
      this.cmdAddMunicipality.DockingControl = null;
      this.cmdAddMunicipality.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdAddMunicipality.Location = new System.Drawing.Point(196, 217);
      this.cmdAddMunicipality.Name = "cmdAddMunicipality";
      this.cmdAddMunicipality.Size = new System.Drawing.Size(23, 22);
      this.cmdAddMunicipality.TabIndex = 44;
      this.cmdAddMunicipality.Text = "+";
      this.cmdAddMunicipality.Click += new System.EventHandler(this.cmdAddMunicipality_Click);
      // 
      // lblMunicipality
      // 
      this.lblMunicipality.BorderColor = System.Drawing.Color.Black;
      this.lblMunicipality.BorderWidth = 1;
      this.lblMunicipality.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lblMunicipality.Location = new System.Drawing.Point(219, 202);
      this.lblMunicipality.Name = "lblMunicipality";
      this.lblMunicipality.Size = new System.Drawing.Size(133, 15);
      this.lblMunicipality.TabIndex = 44;
      this.lblMunicipality.Text = "Municipality";
      // 
      // cmdDeleteCat
      // 
      this.cmdDeleteCat.DockingControl = null;
      this.cmdDeleteCat.Enabled = false;
      this.cmdDeleteCat.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdDeleteCat.Location = new System.Drawing.Point(11, 239);
      this.cmdDeleteCat.Name = "cmdDeleteCat";
      this.cmdDeleteCat.Size = new System.Drawing.Size(23, 22);
      this.cmdDeleteCat.TabIndex = 43;
      this.cmdDeleteCat.Text = "-";
      this.cmdDeleteCat.Click += new System.EventHandler(this.cmdDeleteCat_Click);
      // 
      // cmdAddCat
      // 
      this.cmdAddCat.DockingControl = null;
      this.cmdAddCat.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdAddCat.Location = new System.Drawing.Point(11, 218);
      this.cmdAddCat.Name = "cmdAddCat";
      this.cmdAddCat.Size = new System.Drawing.Size(23, 22);
      this.cmdAddCat.TabIndex = 42;
      this.cmdAddCat.Text = "+";
      this.cmdAddCat.Click += new System.EventHandler(this.cmdAddCat_Click);
      // 
      // lblPatientCat
      // 
      this.lblPatientCat.BorderColor = System.Drawing.Color.Black;
      this.lblPatientCat.BorderWidth = 1;
      this.lblPatientCat.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lblPatientCat.Location = new System.Drawing.Point(34, 202);
      this.lblPatientCat.Name = "lblPatientCat";
      this.lblPatientCat.Size = new System.Drawing.Size(133, 15);
      this.lblPatientCat.TabIndex = 36;
      this.lblPatientCat.Text = "Patient category";
      // 
      // lstPatientCat
      // 
      this.lstPatientCat.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.lstPatientCat.Location = new System.Drawing.Point(34, 217);
      this.lstPatientCat.Name = "lstPatientCat";
      this.lstPatientCat.Size = new System.Drawing.Size(125, 43);
      this.lstPatientCat.TabIndex = 35;
      this.lstPatientCat.DoubleClick += new System.EventHandler(this.lstPatientCat_DoubleClick);
      // 
      // grpDates
      // 
      this.grpDates.Controls.Add(this.label6);
      this.grpDates.Controls.Add(this.cboRecallProvider);
      this.grpDates.Controls.Add(this.label5);
      this.grpDates.Controls.Add(this.dtmEndedInPeriodEnd);
      this.grpDates.Controls.Add(this.dtmPatientCategoryTo);
      this.grpDates.Controls.Add(this.dtmEndedInPeriodStart);
      this.grpDates.Controls.Add(this.chkEndedInPeriod);
      this.grpDates.Controls.Add(this.label4);
      this.grpDates.Controls.Add(this.label3);
      this.grpDates.Controls.Add(this.dtmPatientCategoryFrom);
      this.grpDates.Controls.Add(this.label2);
      this.grpDates.Controls.Add(this.label1);
      this.grpDates.Controls.Add(this.dtmActiveOrthoTo);
      this.grpDates.Controls.Add(this.chkActiveOrtho);
      this.grpDates.Controls.Add(this.dtmRetentionTo);
      this.grpDates.Controls.Add(this.chkRetention);
      this.grpDates.Controls.Add(this.dtmOralHealthTo);
      this.grpDates.Controls.Add(this.dtmOralHealthFrom);
      this.grpDates.Controls.Add(this.chkOralHealth);
      this.grpDates.Controls.Add(this.dtmDateOfBirthTo);
      this.grpDates.Controls.Add(this.dtmDateOfBirthFrom);
      this.grpDates.Controls.Add(this.chkDateOfBirth);
      this.grpDates.Controls.Add(this.dtmRegTo);
      this.grpDates.Controls.Add(this.dtmRegFrom);
      this.grpDates.Controls.Add(this.chkReg);
      this.grpDates.Controls.Add(this.dtmRecallProvTo);
      this.grpDates.Controls.Add(this.dtmRecallProvFrom);
      this.grpDates.Controls.Add(this.chkRecallProvider);
      this.grpDates.Controls.Add(this.chkPatientCategory);
      this.grpDates.Location = new System.Drawing.Point(7, 15);
      this.grpDates.Name = "grpDates";
      this.grpDates.Size = new System.Drawing.Size(394, 187);
      this.grpDates.TabIndex = 14;
      this.grpDates.TabStop = false;
      this.grpDates.Text = "Select period";
      // 
      // label6
      // 
      this.label6.AutoSize = true;
      this.label6.Location = new System.Drawing.Point(287, 124);
      this.label6.Name = "label6";
      this.label6.Size = new System.Drawing.Size(11, 13);
      this.label6.TabIndex = 66;
      this.label6.Text = "-";
      // 
      // cboRecallProvider
      // 
      this.errorProvider.SetAllowEmpty(this.cboRecallProvider, true);
      this.cboRecallProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboRecallProvider, OPUS.UI.General.FieldType.None);
      this.cboRecallProvider.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
      this.cboRecallProvider.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
      this.cboRecallProvider.FormattingEnabled = true;
      this.cboRecallProvider.IntegralHeight = false;
      this.cboRecallProvider.Location = new System.Drawing.Point(24, 17);
      this.errorProvider.SetMaxSize(this.cboRecallProvider, 0);
      this.errorProvider.SetMinSize(this.cboRecallProvider, 0);
      this.cboRecallProvider.Name = "cboRecallProvider";
      this.cboRecallProvider.Size = new System.Drawing.Size(172, 21);
      this.cboRecallProvider.TabIndex = 62;
      this.toolTip.SetToolTip(this.cboRecallProvider, "The recalls with out provider option lists the recalls connected to the active bu" +
              "siness.");
      // 
      // label5
      // 
      this.label5.AutoSize = true;
      this.label5.Location = new System.Drawing.Point(287, 104);
      this.label5.Name = "label5";
      this.label5.Size = new System.Drawing.Size(11, 13);
      this.label5.TabIndex = 61;
      this.label5.Text = "-";
      // 
      // dtmEndedInPeriodEnd
      // 
      this.dtmEndedInPeriodEnd.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmEndedInPeriodEnd.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmEndedInPeriodEnd.Location = new System.Drawing.Point(298, 100);
      this.dtmEndedInPeriodEnd.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmEndedInPeriodEnd.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmEndedInPeriodEnd.Name = "dtmEndedInPeriodEnd";
      this.dtmEndedInPeriodEnd.Size = new System.Drawing.Size(84, 20);
      this.dtmEndedInPeriodEnd.TabIndex = 60;
      // 
      // dtmPatientCategoryTo
      // 
      this.dtmPatientCategoryTo.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmPatientCategoryTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmPatientCategoryTo.Location = new System.Drawing.Point(298, 121);
      this.dtmPatientCategoryTo.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmPatientCategoryTo.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmPatientCategoryTo.Name = "dtmPatientCategoryTo";
      this.dtmPatientCategoryTo.Size = new System.Drawing.Size(84, 20);
      this.dtmPatientCategoryTo.TabIndex = 65;
      // 
      // dtmEndedInPeriodStart
      // 
      this.dtmEndedInPeriodStart.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmEndedInPeriodStart.CalendarFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmEndedInPeriodStart.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmEndedInPeriodStart.Location = new System.Drawing.Point(202, 100);
      this.dtmEndedInPeriodStart.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmEndedInPeriodStart.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmEndedInPeriodStart.Name = "dtmEndedInPeriodStart";
      this.dtmEndedInPeriodStart.Size = new System.Drawing.Size(84, 20);
      this.dtmEndedInPeriodStart.TabIndex = 59;
      // 
      // chkEndedInPeriod
      // 
      this.chkEndedInPeriod.DockingControl = null;
      this.chkEndedInPeriod.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkEndedInPeriod.Location = new System.Drawing.Point(7, 100);
      this.chkEndedInPeriod.Name = "chkEndedInPeriod";
      this.chkEndedInPeriod.Size = new System.Drawing.Size(205, 20);
      this.chkEndedInPeriod.TabIndex = 58;
      this.chkEndedInPeriod.Text = "Ended in period";
      this.chkEndedInPeriod.CheckedChanged += new System.EventHandler(this.chkEndedInPeriod_CheckedChanged);
      // 
      // label4
      // 
      this.label4.AutoSize = true;
      this.label4.Location = new System.Drawing.Point(287, 83);
      this.label4.Name = "label4";
      this.label4.Size = new System.Drawing.Size(11, 13);
      this.label4.TabIndex = 57;
      this.label4.Text = "-";
      // 
      // label3
      // 
      this.label3.AutoSize = true;
      this.label3.Location = new System.Drawing.Point(287, 62);
      this.label3.Name = "label3";
      this.label3.Size = new System.Drawing.Size(11, 13);
      this.label3.TabIndex = 56;
      this.label3.Text = "-";
      // 
      // dtmPatientCategoryFrom
      // 
      this.dtmPatientCategoryFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmPatientCategoryFrom.CalendarFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmPatientCategoryFrom.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmPatientCategoryFrom.Location = new System.Drawing.Point(202, 121);
      this.dtmPatientCategoryFrom.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmPatientCategoryFrom.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmPatientCategoryFrom.Name = "dtmPatientCategoryFrom";
      this.dtmPatientCategoryFrom.Size = new System.Drawing.Size(84, 20);
      this.dtmPatientCategoryFrom.TabIndex = 64;
      // 
      // label2
      // 
      this.label2.AutoSize = true;
      this.label2.Location = new System.Drawing.Point(287, 41);
      this.label2.Name = "label2";
      this.label2.Size = new System.Drawing.Size(11, 13);
      this.label2.TabIndex = 55;
      this.label2.Text = "-";
      // 
      // label1
      // 
      this.label1.AutoSize = true;
      this.label1.Location = new System.Drawing.Point(287, 19);
      this.label1.Name = "label1";
      this.label1.Size = new System.Drawing.Size(11, 13);
      this.label1.TabIndex = 54;
      this.label1.Text = "-";
      // 
      // dtmActiveOrthoTo
      // 
      this.dtmActiveOrthoTo.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmActiveOrthoTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmActiveOrthoTo.Location = new System.Drawing.Point(202, 163);
      this.dtmActiveOrthoTo.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmActiveOrthoTo.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmActiveOrthoTo.Name = "dtmActiveOrthoTo";
      this.dtmActiveOrthoTo.Size = new System.Drawing.Size(84, 20);
      this.dtmActiveOrthoTo.TabIndex = 29;
      // 
      // chkActiveOrtho
      // 
      this.chkActiveOrtho.DockingControl = null;
      this.chkActiveOrtho.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkActiveOrtho.Location = new System.Drawing.Point(7, 164);
      this.chkActiveOrtho.Name = "chkActiveOrtho";
      this.chkActiveOrtho.Size = new System.Drawing.Size(205, 20);
      this.chkActiveOrtho.TabIndex = 28;
      this.chkActiveOrtho.Text = "Active orthodontics";
      // 
      // dtmRetentionTo
      // 
      this.dtmRetentionTo.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmRetentionTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmRetentionTo.Location = new System.Drawing.Point(202, 142);
      this.dtmRetentionTo.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmRetentionTo.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmRetentionTo.Name = "dtmRetentionTo";
      this.dtmRetentionTo.Size = new System.Drawing.Size(84, 20);
      this.dtmRetentionTo.TabIndex = 27;
      // 
      // chkRetention
      // 
      this.chkRetention.DockingControl = null;
      this.chkRetention.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkRetention.Location = new System.Drawing.Point(7, 143);
      this.chkRetention.Name = "chkRetention";
      this.chkRetention.Size = new System.Drawing.Size(205, 20);
      this.chkRetention.TabIndex = 26;
      this.chkRetention.Text = "Retention patients";
      // 
      // dtmOralHealthTo
      // 
      this.dtmOralHealthTo.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmOralHealthTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmOralHealthTo.Location = new System.Drawing.Point(298, 79);
      this.dtmOralHealthTo.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmOralHealthTo.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmOralHealthTo.Name = "dtmOralHealthTo";
      this.dtmOralHealthTo.Size = new System.Drawing.Size(84, 20);
      this.dtmOralHealthTo.TabIndex = 25;
      // 
      // dtmOralHealthFrom
      // 
      this.dtmOralHealthFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmOralHealthFrom.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmOralHealthFrom.Location = new System.Drawing.Point(202, 79);
      this.dtmOralHealthFrom.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmOralHealthFrom.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmOralHealthFrom.Name = "dtmOralHealthFrom";
      this.dtmOralHealthFrom.Size = new System.Drawing.Size(84, 20);
      this.dtmOralHealthFrom.TabIndex = 24;
      // 
      // chkOralHealth
      // 
      this.chkOralHealth.DockingControl = null;
      this.chkOralHealth.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkOralHealth.Location = new System.Drawing.Point(7, 80);
      this.chkOralHealth.Name = "chkOralHealth";
      this.chkOralHealth.Size = new System.Drawing.Size(205, 20);
      this.chkOralHealth.TabIndex = 23;
      this.chkOralHealth.Text = "Oral health";
      // 
      // dtmDateOfBirthTo
      // 
      this.dtmDateOfBirthTo.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmDateOfBirthTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmDateOfBirthTo.Location = new System.Drawing.Point(298, 58);
      this.dtmDateOfBirthTo.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmDateOfBirthTo.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmDateOfBirthTo.Name = "dtmDateOfBirthTo";
      this.dtmDateOfBirthTo.Size = new System.Drawing.Size(84, 20);
      this.dtmDateOfBirthTo.TabIndex = 22;
      // 
      // dtmDateOfBirthFrom
      // 
      this.dtmDateOfBirthFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmDateOfBirthFrom.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmDateOfBirthFrom.Location = new System.Drawing.Point(202, 58);
      this.dtmDateOfBirthFrom.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmDateOfBirthFrom.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmDateOfBirthFrom.Name = "dtmDateOfBirthFrom";
      this.dtmDateOfBirthFrom.Size = new System.Drawing.Size(84, 20);
      this.dtmDateOfBirthFrom.TabIndex = 21;
      // 
      // chkDateOfBirth
      // 
      this.chkDateOfBirth.DockingControl = null;
      this.chkDateOfBirth.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkDateOfBirth.Location = new System.Drawing.Point(7, 59);
      this.chkDateOfBirth.Name = "chkDateOfBirth";
      this.chkDateOfBirth.Size = new System.Drawing.Size(205, 20);
      this.chkDateOfBirth.TabIndex = 20;
      this.chkDateOfBirth.Text = "Date of birth";
      // 
      // dtmRegTo
      // 
      this.dtmRegTo.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmRegTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmRegTo.Location = new System.Drawing.Point(298, 37);
      this.dtmRegTo.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmRegTo.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmRegTo.Name = "dtmRegTo";
      this.dtmRegTo.Size = new System.Drawing.Size(84, 20);
      this.dtmRegTo.TabIndex = 19;
      // 
      // dtmRegFrom
      // 
      this.dtmRegFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmRegFrom.CalendarFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmRegFrom.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmRegFrom.Location = new System.Drawing.Point(202, 37);
      this.dtmRegFrom.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmRegFrom.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmRegFrom.Name = "dtmRegFrom";
      this.dtmRegFrom.Size = new System.Drawing.Size(84, 20);
      this.dtmRegFrom.TabIndex = 18;
      // 
      // chkReg
      // 
      this.chkReg.DockingControl = null;
      this.chkReg.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkReg.Location = new System.Drawing.Point(7, 38);
      this.chkReg.Name = "chkReg";
      this.chkReg.Size = new System.Drawing.Size(205, 20);
      this.chkReg.TabIndex = 17;
      this.chkReg.Text = "Registered";
      // 
      // dtmRecallProvTo
      // 
      this.dtmRecallProvTo.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmRecallProvTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmRecallProvTo.Location = new System.Drawing.Point(298, 16);
      this.dtmRecallProvTo.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmRecallProvTo.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmRecallProvTo.Name = "dtmRecallProvTo";
      this.dtmRecallProvTo.Size = new System.Drawing.Size(84, 20);
      this.dtmRecallProvTo.TabIndex = 16;
      // 
      // dtmRecallProvFrom
      // 
      this.dtmRecallProvFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtmRecallProvFrom.CalendarFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmRecallProvFrom.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.dtmRecallProvFrom.Location = new System.Drawing.Point(202, 16);
      this.dtmRecallProvFrom.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtmRecallProvFrom.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
      this.dtmRecallProvFrom.Name = "dtmRecallProvFrom";
      this.dtmRecallProvFrom.Size = new System.Drawing.Size(84, 20);
      this.dtmRecallProvFrom.TabIndex = 15;
      // 
      // chkRecallProvider
      // 
      this.chkRecallProvider.DockingControl = null;
      this.chkRecallProvider.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkRecallProvider.Location = new System.Drawing.Point(7, 16);
      this.chkRecallProvider.Name = "chkRecallProvider";
      this.chkRecallProvider.Size = new System.Drawing.Size(14, 20);
      this.chkRecallProvider.TabIndex = 14;
      this.chkRecallProvider.CheckedChanged += new System.EventHandler(this.chkRecallProvider_CheckedChanged);
      // 
      // chkPatientCategory
      // 
      this.chkPatientCategory.DockingControl = null;
      this.chkPatientCategory.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkPatientCategory.Location = new System.Drawing.Point(7, 121);
      this.chkPatientCategory.Name = "chkPatientCategory";
      this.chkPatientCategory.Size = new System.Drawing.Size(205, 20);
      this.chkPatientCategory.TabIndex = 63;
      this.chkPatientCategory.Text = "Added to patient category";
      // 
      // grpCPTG
      // 
      this.grpCPTG.Controls.Add(this.cboGeneral);
      this.grpCPTG.Controls.Add(this.cboTechnical);
      this.grpCPTG.Controls.Add(this.cboPeriodontitis);
      this.grpCPTG.Controls.Add(this.cboCaries);
      this.grpCPTG.Controls.Add(this.chkGeneral);
      this.grpCPTG.Controls.Add(this.chkPeriodontitis);
      this.grpCPTG.Controls.Add(this.chkCaries);
      this.grpCPTG.Controls.Add(this.chkTechnical);
      this.grpCPTG.Location = new System.Drawing.Point(779, 15);
      this.grpCPTG.Name = "grpCPTG";
      this.grpCPTG.Size = new System.Drawing.Size(182, 113);
      this.grpCPTG.TabIndex = 60;
      this.grpCPTG.TabStop = false;
      this.grpCPTG.Text = "C-P-T-G risk";
      // 
      // cboGeneral
      // 
      this.errorProvider.SetAllowEmpty(this.cboGeneral, true);
      this.cboGeneral.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboGeneral, OPUS.UI.General.FieldType.None);
      this.cboGeneral.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboGeneral.IntegralHeight = false;
      this.cboGeneral.Location = new System.Drawing.Point(98, 82);
      this.errorProvider.SetMaxSize(this.cboGeneral, 0);
      this.errorProvider.SetMinSize(this.cboGeneral, 0);
      this.cboGeneral.Name = "cboGeneral";
      this.cboGeneral.Size = new System.Drawing.Size(72, 21);
      this.cboGeneral.TabIndex = 67;
      // 
      // cboTechnical
      // 
      this.errorProvider.SetAllowEmpty(this.cboTechnical, true);
      this.cboTechnical.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboTechnical, OPUS.UI.General.FieldType.None);
      this.cboTechnical.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboTechnical.IntegralHeight = false;
      this.cboTechnical.Location = new System.Drawing.Point(98, 60);
      this.errorProvider.SetMaxSize(this.cboTechnical, 0);
      this.errorProvider.SetMinSize(this.cboTechnical, 0);
      this.cboTechnical.Name = "cboTechnical";
      this.cboTechnical.Size = new System.Drawing.Size(72, 21);
      this.cboTechnical.TabIndex = 65;
      // 
      // cboPeriodontitis
      // 
      this.errorProvider.SetAllowEmpty(this.cboPeriodontitis, true);
      this.cboPeriodontitis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboPeriodontitis, OPUS.UI.General.FieldType.None);
      this.cboPeriodontitis.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboPeriodontitis.IntegralHeight = false;
      this.cboPeriodontitis.Location = new System.Drawing.Point(98, 38);
      this.errorProvider.SetMaxSize(this.cboPeriodontitis, 0);
      this.errorProvider.SetMinSize(this.cboPeriodontitis, 0);
      this.cboPeriodontitis.Name = "cboPeriodontitis";
      this.cboPeriodontitis.Size = new System.Drawing.Size(72, 21);
      this.cboPeriodontitis.TabIndex = 63;
      // 
      // cboCaries
      // 
      this.errorProvider.SetAllowEmpty(this.cboCaries, true);
      this.cboCaries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboCaries, OPUS.UI.General.FieldType.None);
      this.cboCaries.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboCaries.IntegralHeight = false;
      this.cboCaries.Location = new System.Drawing.Point(98, 16);
      this.errorProvider.SetMaxSize(this.cboCaries, 0);
      this.errorProvider.SetMinSize(this.cboCaries, 0);
      this.cboCaries.Name = "cboCaries";
      this.cboCaries.Size = new System.Drawing.Size(72, 21);
      this.cboCaries.TabIndex = 61;
      // 
      // chkGeneral
      // 
      this.chkGeneral.DockingControl = null;
      this.chkGeneral.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkGeneral.Location = new System.Drawing.Point(7, 83);
      this.chkGeneral.Name = "chkGeneral";
      this.chkGeneral.Size = new System.Drawing.Size(140, 20);
      this.chkGeneral.TabIndex = 66;
      this.chkGeneral.Text = "General";
      // 
      // chkPeriodontitis
      // 
      this.chkPeriodontitis.DockingControl = null;
      this.chkPeriodontitis.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkPeriodontitis.Location = new System.Drawing.Point(7, 39);
      this.chkPeriodontitis.Name = "chkPeriodontitis";
      this.chkPeriodontitis.Size = new System.Drawing.Size(140, 20);
      this.chkPeriodontitis.TabIndex = 62;
      this.chkPeriodontitis.Text = "Periodontitis";
      // 
      // chkCaries
      // 
      this.chkCaries.DockingControl = null;
      this.chkCaries.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkCaries.Location = new System.Drawing.Point(7, 17);
      this.chkCaries.Name = "chkCaries";
      this.chkCaries.Size = new System.Drawing.Size(140, 20);
      this.chkCaries.TabIndex = 60;
      this.chkCaries.Text = "Caries";
      // 
      // chkTechnical
      // 
      this.chkTechnical.DockingControl = null;
      this.chkTechnical.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.chkTechnical.Location = new System.Drawing.Point(7, 61);
      this.chkTechnical.Name = "chkTechnical";
      this.chkTechnical.Size = new System.Drawing.Size(140, 20);
      this.chkTechnical.TabIndex = 64;
      this.chkTechnical.Text = "Technical";
      // 
      // cmdReset
      // 
      this.cmdReset.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
      this.cmdReset.BackColor = System.Drawing.Color.Transparent;
      this.cmdReset.DockingControl = null;
      this.cmdReset.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.cmdReset.Location = new System.Drawing.Point(1072, 561);
      this.cmdReset.Name = "cmdReset";
      this.cmdReset.Size = new System.Drawing.Size(75, 23);
      this.cmdReset.TabIndex = 77;
      this.cmdReset.Text = "Reset";
      this.cmdReset.UseVisualStyleBackColor = false;
      this.cmdReset.Click += new System.EventHandler(this.cmdReset_Click);
      // 
      // cmdChoose
      // 
      this.cmdChoose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
      this.cmdChoose.BackColor = System.Drawing.Color.Transparent;
      this.cmdChoose.DockingControl = null;
      this.cmdChoose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.cmdChoose.Location = new System.Drawing.Point(1151, 561);
      this.cmdChoose.Name = "cmdChoose";
      this.cmdChoose.Size = new System.Drawing.Size(104, 23);
      this.cmdChoose.TabIndex = 78;
      this.cmdChoose.Text = "Choose";
      this.cmdChoose.UseVisualStyleBackColor = false;
      this.cmdChoose.Click += new System.EventHandler(this.cmdChoose_Click);
      // 
      // cmdClose
      // 
      this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
      this.cmdClose.BackColor = System.Drawing.Color.Transparent;
      this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
      this.cmdClose.DockingControl = null;
      this.cmdClose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.cmdClose.Location = new System.Drawing.Point(1258, 561);
      this.cmdClose.Name = "cmdClose";
      this.cmdClose.Size = new System.Drawing.Size(75, 23);
      this.cmdClose.TabIndex = 79;
      this.cmdClose.Text = "Close";
      this.cmdClose.UseVisualStyleBackColor = false;
      this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
      // 
      // lblNoOfCaption
      // 
      this.lblNoOfCaption.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.lblNoOfCaption.BorderColor = System.Drawing.Color.Black;
      this.lblNoOfCaption.BorderWidth = 1;
      this.lblNoOfCaption.Location = new System.Drawing.Point(119, 535);
      this.lblNoOfCaption.Name = "lblNoOfCaption";
      this.lblNoOfCaption.Size = new System.Drawing.Size(114, 18);
      this.lblNoOfCaption.TabIndex = 147;
      this.lblNoOfCaption.Text = "Number of patients";
      this.lblNoOfCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
      // 
      // lblNoOf
      // 
      this.lblNoOf.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.lblNoOf.BorderColor = System.Drawing.Color.Black;
      this.lblNoOf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
      this.lblNoOf.BorderWidth = 1;
      this.lblNoOf.Location = new System.Drawing.Point(239, 535);
      this.lblNoOf.Name = "lblNoOf";
      this.lblNoOf.Size = new System.Drawing.Size(55, 18);
      this.lblNoOf.TabIndex = 148;
      this.lblNoOf.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
      // 
      // lblUnverifiedGuardians
      // 
      this.lblUnverifiedGuardians.AutoEllipsis = true;
      this.lblUnverifiedGuardians.BorderColor = System.Drawing.Color.Black;
      this.lblUnverifiedGuardians.BorderWidth = 1;
      this.lblUnverifiedGuardians.Dock = System.Windows.Forms.DockStyle.Bottom;
      this.lblUnverifiedGuardians.ForeColor = System.Drawing.Color.Red;
      this.lblUnverifiedGuardians.Location = new System.Drawing.Point(0, 176);
      this.lblUnverifiedGuardians.Name = "lblUnverifiedGuardians";
      this.lblUnverifiedGuardians.Size = new System.Drawing.Size(1329, 18);
      this.lblUnverifiedGuardians.TabIndex = 71;
      this.lblUnverifiedGuardians.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.lblUnverifiedGuardians.Visible = false;
      // 
      // cmdMail
      // 
      this.cmdMail.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.cmdMail.BackColor = System.Drawing.Color.Transparent;
      this.cmdMail.DockingControl = null;
      this.cmdMail.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.cmdMail.Location = new System.Drawing.Point(499, 561);
      this.cmdMail.Name = "cmdMail";
      this.cmdMail.Size = new System.Drawing.Size(100, 23);
      this.cmdMail.TabIndex = 76;
      this.cmdMail.Text = "Mail";
      this.cmdMail.UseVisualStyleBackColor = false;
      this.cmdMail.Click += new System.EventHandler(this.cmdMail_Click);
      // 
      // cmdChangeProvider
      // 
      this.cmdChangeProvider.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.cmdChangeProvider.BackColor = System.Drawing.Color.Transparent;
      this.cmdChangeProvider.DockingControl = null;
      this.cmdChangeProvider.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.cmdChangeProvider.Location = new System.Drawing.Point(176, 561);
      this.cmdChangeProvider.Name = "cmdChangeProvider";
      this.cmdChangeProvider.Size = new System.Drawing.Size(100, 23);
      this.cmdChangeProvider.TabIndex = 73;
      this.cmdChangeProvider.Text = "Change provider";
      this.cmdChangeProvider.UseVisualStyleBackColor = false;
      this.cmdChangeProvider.Visible = false;
      this.cmdChangeProvider.Click += new System.EventHandler(this.cmdChangeProvider_Click);
      // 
      // cmdMergeAddress
      // 
      this.cmdMergeAddress.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.cmdMergeAddress.BackColor = System.Drawing.Color.Transparent;
      this.cmdMergeAddress.DockingControl = null;
      this.cmdMergeAddress.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.cmdMergeAddress.Location = new System.Drawing.Point(392, 561);
      this.cmdMergeAddress.Name = "cmdMergeAddress";
      this.cmdMergeAddress.Size = new System.Drawing.Size(104, 23);
      this.cmdMergeAddress.TabIndex = 75;
      this.cmdMergeAddress.Text = "Merge address";
      this.cmdMergeAddress.UseVisualStyleBackColor = false;
      this.cmdMergeAddress.Click += new System.EventHandler(this.cmdMergeAddress_Click);
      // 
      // cmdRecall
      // 
      this.cmdRecall.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.cmdRecall.BackColor = System.Drawing.Color.Transparent;
      this.cmdRecall.DockingControl = null;
      this.cmdRecall.Enabled = false;
      this.cmdRecall.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.cmdRecall.Location = new System.Drawing.Point(63, 561);
      this.cmdRecall.Name = "cmdRecall";
      this.cmdRecall.Size = new System.Drawing.Size(110, 23);
      this.cmdRecall.TabIndex = 72;
      this.cmdRecall.Text = "&Automatic recall";
      this.cmdRecall.UseVisualStyleBackColor = false;
      this.cmdRecall.Click += new System.EventHandler(this.cmdRecall_Click);
      // 
      // cmdPrint
      // 
      this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
      this.cmdPrint.DockingControl = null;
      this.cmdPrint.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cmdPrint.ForeColor = System.Drawing.Color.Navy;
      this.cmdPrint.Image = ((System.Drawing.Image)(resources.GetObject("cmdPrint.Image")));
      this.cmdPrint.Location = new System.Drawing.Point(10, 561);
      this.cmdPrint.Name = "cmdPrint";
      this.cmdPrint.Size = new System.Drawing.Size(23, 23);
      this.cmdPrint.TabIndex = 71;
      this.cmdPrint.UseVisualStyleBackColor = false;
      this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
      // 
      // mnuGrid
      // 
      this.mnuGrid.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuRemove,
            this.mnuMoveFrom,
            this.mnuMoveTo});
      // 
      // mnuRemove
      // 
      this.mnuRemove.Index = 0;
      this.mnuRemove.Text = "Remove from list";
      this.mnuRemove.Click += new System.EventHandler(this.mnuRemove_Click);
      this.mnuRemove.Popup += new System.EventHandler(this.mnuRemove_Popup);
      // 
      // mnuMoveFrom
      // 
      this.mnuMoveFrom.Index = 1;
      this.mnuMoveFrom.Text = "Move from";
      this.mnuMoveFrom.Visible = false;
      this.mnuMoveFrom.Click += new System.EventHandler(this.mnuMoveFrom_Click);
      this.mnuMoveFrom.Popup += new System.EventHandler(this.mnuMoveFrom_Popup);
      // 
      // mnuMoveTo
      // 
      this.mnuMoveTo.Index = 2;
      this.mnuMoveTo.Text = "Move to";
      this.mnuMoveTo.Visible = false;
      this.mnuMoveTo.Click += new System.EventHandler(this.mnuMoveTo_Click);
      this.mnuMoveTo.Popup += new System.EventHandler(this.mnuMoveTo_Popup);
      // 
      // gridList
      // 
      this.gridList.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Standard;
      this.gridList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
      appearance1.BackColor = System.Drawing.Color.Transparent;
      appearance1.BackColor2 = System.Drawing.SystemColors.Control;
      this.gridList.DisplayLayout.Appearance = appearance1;
      this.gridList.Dock = System.Windows.Forms.DockStyle.Fill;
      this.gridList.Location = new System.Drawing.Point(0, 0);
      this.gridList.Name = "gridList";
      this.gridList.Size = new System.Drawing.Size(1329, 194);
      this.gridList.TabIndex = 70;
      this.gridList.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.gridList_InitializeLayout);
      this.gridList.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this.gridList_InitializeRow);
      this.gridList.SelectionDrag += new System.ComponentModel.CancelEventHandler(this.gridList_SelectionDrag);
      this.gridList.QueryContinueDrag += new System.Windows.Forms.QueryContinueDragEventHandler(this.gridList_QueryContinueDrag);
      this.gridList.KeyDown += new System.Windows.Forms.KeyEventHandler(this.gridList_KeyDown);
      this.gridList.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.gridList_MouseDoubleClick);
      this.gridList.MouseDown += new System.Windows.Forms.MouseEventHandler(this.gridList_MouseDown);
      // 
      // splitContainer1
      // 
      this.splitContainer1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
      this.splitContainer1.BackColor = System.Drawing.Color.Transparent;
      this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
      this.splitContainer1.Location = new System.Drawing.Point(5, 63);
      this.splitContainer1.Name = "splitContainer1";
      this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
      // 
      // splitContainer1.Panel1
      // 
      this.splitContainer1.Panel1.Controls.Add(this.grpSelection);
      // 
      // splitContainer1.Panel2
      // 
      this.splitContainer1.Panel2.Controls.Add(this.gridList);
      this.splitContainer1.Panel2.Controls.Add(this.lblUnverifiedGuardians);
      this.splitContainer1.Size = new System.Drawing.Size(1329, 462);
      this.splitContainer1.SplitterDistance = 264;
      this.splitContainer1.TabIndex = 237;
      // 
      // cmdChangeRecProvider
      // 
      this.cmdChangeRecProvider.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.cmdChangeRecProvider.BackColor = System.Drawing.Color.Transparent;
      this.cmdChangeRecProvider.DockingControl = null;
      this.cmdChangeRecProvider.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.cmdChangeRecProvider.Location = new System.Drawing.Point(279, 561);
      this.cmdChangeRecProvider.Name = "cmdChangeRecProvider";
      this.cmdChangeRecProvider.Size = new System.Drawing.Size(110, 23);
      this.cmdChangeRecProvider.TabIndex = 74;
      this.cmdChangeRecProvider.Text = "Change rec. prov.";
      this.cmdChangeRecProvider.UseVisualStyleBackColor = false;
      this.cmdChangeRecProvider.Visible = false;
      this.cmdChangeRecProvider.Click += new System.EventHandler(this.cmdChangeRecProvider_Click);
      // 
      // progressBar
      // 
      this.progressBar.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
      this.progressBar.Location = new System.Drawing.Point(1072, 532);
      this.progressBar.Name = "progressBar";
      this.progressBar.Size = new System.Drawing.Size(262, 23);
      this.progressBar.TabIndex = 238;
      // 
      // lblNoOfRecall
      // 
      this.lblNoOfRecall.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.lblNoOfRecall.BorderColor = System.Drawing.Color.Black;
      this.lblNoOfRecall.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
      this.lblNoOfRecall.BorderWidth = 1;
      this.lblNoOfRecall.Location = new System.Drawing.Point(501, 535);
      this.lblNoOfRecall.Name = "lblNoOfRecall";
      this.lblNoOfRecall.Size = new System.Drawing.Size(55, 18);
      this.lblNoOfRecall.TabIndex = 240;
      this.lblNoOfRecall.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
      this.lblNoOfRecall.Visible = false;
      // 
      // lblNoOfRecallsCaption
      // 
      this.lblNoOfRecallsCaption.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.lblNoOfRecallsCaption.BorderColor = System.Drawing.Color.Black;
      this.lblNoOfRecallsCaption.BorderWidth = 1;
      this.lblNoOfRecallsCaption.Location = new System.Drawing.Point(308, 535);
      this.lblNoOfRecallsCaption.Name = "lblNoOfRecallsCaption";
      this.lblNoOfRecallsCaption.Size = new System.Drawing.Size(189, 18);
      this.lblNoOfRecallsCaption.TabIndex = 239;
      this.lblNoOfRecallsCaption.Text = "Number of recalls";
      this.lblNoOfRecallsCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
      this.lblNoOfRecallsCaption.Visible = false;
      // 
      // mnuPrint
      // 
      this.mnuPrint.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuRecallReminder,
            this.mnuGeneralPrint,
            this.mnuDLetter,
            this.mnuDocSystem});
      // 
      // mnuRecallReminder
      // 
      this.mnuRecallReminder.Index = 0;
      this.mnuRecallReminder.Text = "Recall reminder";
      this.mnuRecallReminder.Click += new System.EventHandler(this.mnuRecallReminder_Click);
      // 
      // mnuGeneralPrint
      // 
      this.mnuGeneralPrint.Index = 1;
      this.mnuGeneralPrint.Text = "Print";
      this.mnuGeneralPrint.Click += new System.EventHandler(this.mnuGeneralPrint_Click);
      // 
      // mnuDLetter
      // 
      this.mnuDLetter.Index = 2;
      this.mnuDLetter.Text = "Group D letter";
      this.mnuDLetter.Visible = false;
      this.mnuDLetter.Click += new System.EventHandler(this.mnuDLetter_Click);
      // 
      // mnuDocSystem
      // 
      this.mnuDocSystem.Index = 3;
      this.mnuDocSystem.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuDocSystemEdit});
      this.mnuDocSystem.Text = "Document management system";
      // 
      // mnuDocSystemEdit
      // 
      this.mnuDocSystemEdit.Index = 0;
      this.mnuDocSystemEdit.Text = "Edit";
      this.mnuDocSystemEdit.Click += new System.EventHandler(this.mnuDocSystemEdit_Click);
      // 
      // cmdSMS
      // 
      this.cmdSMS.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.cmdSMS.BackColor = System.Drawing.Color.Transparent;
      this.cmdSMS.DockingControl = null;
      this.cmdSMS.Image = ((System.Drawing.Image)(resources.GetObject("cmdSMS.Image")));
      this.cmdSMS.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
      this.cmdSMS.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.cmdSMS.Location = new System.Drawing.Point(602, 561);
      this.cmdSMS.Name = "cmdSMS";
      this.cmdSMS.Size = new System.Drawing.Size(100, 23);
      this.cmdSMS.TabIndex = 76;
      this.cmdSMS.Text = "SMS";
      this.cmdSMS.UseVisualStyleBackColor = false;
      this.cmdSMS.Click += new System.EventHandler(this.cmdSMS_Click);
      // 
      // lblMinutes
      // 
      this.lblMinutes.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.lblMinutes.BorderColor = System.Drawing.Color.Black;
      this.lblMinutes.BorderWidth = 1;
      this.lblMinutes.Location = new System.Drawing.Point(922, 532);
      this.lblMinutes.Name = "lblMinutes";
      this.lblMinutes.Size = new System.Drawing.Size(98, 18);
      this.lblMinutes.TabIndex = 241;
      this.lblMinutes.Text = "No of min";
      this.lblMinutes.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
      this.lblMinutes.Visible = false;
      // 
      // txtMinutes
      // 
      this.txtMinutes.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
      this.errorProvider.SetAllowEmpty(this.txtMinutes, false);
      this.errorProvider.SetFieldType(this.txtMinutes, OPUS.UI.General.FieldType.IntegerNumber);
      this.errorProvider.SetIconAlignment(this.txtMinutes, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
      this.txtMinutes.Location = new System.Drawing.Point(1026, 533);
      this.errorProvider.SetMaxSize(this.txtMinutes, 1440);
      this.errorProvider.SetMinSize(this.txtMinutes, 5);
      this.txtMinutes.Name = "txtMinutes";
      this.txtMinutes.Size = new System.Drawing.Size(40, 20);
      this.txtMinutes.TabIndex = 242;
      this.txtMinutes.Text = "10";
      this.txtMinutes.Visible = false;
      // 
      // cmdExport
      // 
      this.cmdExport.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.cmdExport.BackColor = System.Drawing.Color.Transparent;
      this.cmdExport.DockingControl = null;
      this.cmdExport.Location = new System.Drawing.Point(8, 532);
      this.cmdExport.Name = "cmdExport";
      this.cmdExport.Size = new System.Drawing.Size(91, 23);
      this.cmdExport.TabIndex = 243;
      this.cmdExport.Text = "Export";
      this.cmdExport.UseVisualStyleBackColor = false;
      this.cmdExport.Visible = false;
      this.cmdExport.Click += new System.EventHandler(this.cmdExport_Click);
      // 
      // cmdEXL
      // 
      this.cmdEXL.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.None)));
      this.cmdEXL.BackColor = System.Drawing.Color.Transparent;
      this.cmdEXL.DockingControl = null;
      this.cmdEXL.Image = global::OPUS.Main.Properties.Resources.Excel;
      this.cmdEXL.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.cmdEXL.Location = new System.Drawing.Point(36, 561);
      this.cmdEXL.Name = "cmdEXL";
      this.cmdEXL.Size = new System.Drawing.Size(24, 23);
      this.cmdEXL.TabIndex = 76;
      this.cmdEXL.UseVisualStyleBackColor = false;
      this.cmdEXL.Click += new System.EventHandler(this.cmdEXL_Click);
      // 
      // mnuSMS
      // 
      this.mnuSMS.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuGeneralSMS,
            this.mnuMarketingSMS});
      // 
      // mnuGeneralSMS
      // 
      this.mnuGeneralSMS.Index = 0;
      this.mnuGeneralSMS.Tag = "";
      this.mnuGeneralSMS.Text = "General";
      this.mnuGeneralSMS.Click += new System.EventHandler(this.SMSItem_Clicked);
      // 
      // mnuMarketingSMS
      // 
      this.mnuMarketingSMS.Index = 1;
      this.mnuMarketingSMS.Tag = "";
      this.mnuMarketingSMS.Text = "Marketing";
      this.mnuMarketingSMS.Click += new System.EventHandler(this.SMSItem_Clicked);
      // 
      // cboNextAppointmentType
      // 
      this.errorProvider.SetAllowEmpty(this.cboNextAppointmentType, true);
      this.cboNextAppointmentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.cboNextAppointmentType.Enabled = false;
      this.errorProvider.SetFieldType(this.cboNextAppointmentType, OPUS.UI.General.FieldType.None);
      this.cboNextAppointmentType.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboNextAppointmentType.FormattingEnabled = true;
      this.cboNextAppointmentType.IntegralHeight = false;
      this.cboNextAppointmentType.Location = new System.Drawing.Point(859, 3);
      this.errorProvider.SetMaxSize(this.cboNextAppointmentType, 0);
      this.errorProvider.SetMinSize(this.cboNextAppointmentType, 0);
      this.cboNextAppointmentType.Name = "cboNextAppointmentType";
      this.cboNextAppointmentType.Size = new System.Drawing.Size(149, 21);
      this.cboNextAppointmentType.TabIndex = 163;
      // 
      // frmArchiveList
      // 
      this.AcceptButton = this.cmdChoose;
      this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
      this.CancelButton = this.cmdClose;
      this.ClientSize = new System.Drawing.Size(1341, 590);
      this.Controls.Add(this.cmdExport);
      this.Controls.Add(this.txtMinutes);
      this.Controls.Add(this.lblMinutes);
      this.Controls.Add(this.lblNoOfRecall);
      this.Controls.Add(this.lblNoOfRecallsCaption);
      this.Controls.Add(this.progressBar);
      this.Controls.Add(this.cmdChangeRecProvider);
      this.Controls.Add(this.cboActor);
      this.Controls.Add(this.cmdPrint);
      this.Controls.Add(this.cmdRecall);
      this.Controls.Add(this.cmdMergeAddress);
      this.Controls.Add(this.cmdChangeProvider);
      this.Controls.Add(this.cmdEXL);
      this.Controls.Add(this.cmdSMS);
      this.Controls.Add(this.cmdMail);
      this.Controls.Add(this.lblNoOf);
      this.Controls.Add(this.lblNoOfCaption);
      this.Controls.Add(this.cmdReset);
      this.Controls.Add(this.cmdChoose);
      this.Controls.Add(this.cmdClose);
      this.Controls.Add(this.grpGeneral);
      this.Controls.Add(this.splitContainer1);
      this.Name = "frmArchiveList";
      this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
      this.Text = "frmArchiveList";
      this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmArchiveList_FormClosed);
      this.Load += new System.EventHandler(this.frmArchiveList_Load);
      this.Shown += new System.EventHandler(this.frmArchiveList_Shown);
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
      this.grpGeneral.ResumeLayout(false);
      this.tableLayoutPanel1.ResumeLayout(false);
      this.tableLayoutPanel1.PerformLayout();
      this.grpSelection.ResumeLayout(false);
      this.grpSelection.PerformLayout();
      this.grpBookingModel.ResumeLayout(false);
      this.grpBookingModel.PerformLayout();
      this.grpQueues.ResumeLayout(false);
      this.grpAbonnemangsRisk.ResumeLayout(false);
      this.grpAbonnemangsRisk.PerformLayout();
      this.panelCheckboxes.ResumeLayout(false);
      this.grpSortBy.ResumeLayout(false);
      this.grpDates.ResumeLayout(false);
      this.grpDates.PerformLayout();
      this.grpCPTG.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.gridList)).EndInit();
      this.splitContainer1.Panel1.ResumeLayout(false);
      this.splitContainer1.Panel2.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
      this.splitContainer1.ResumeLayout(false);
      this.ResumeLayout(false);
      this.PerformLayout();

      }
  }
}
