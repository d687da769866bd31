/*
 * Shows and edits an enterprise's settings on top of the inherited frmMainActor form: days before
 * due date, reminders and collection, fees, interest, price and treatment lists, booking model
 * lists, automatic registration, payment reject and invoice export. The constructor builds the
 * controls, swaps their placeholder texts for resource strings, then attaches permissions. Most
 * control events carry no logic here and are passed on through the public events, so whoever
 * subscribes reads and writes the public fields. The form itself reacts in only three places. The
 * export file type choice enables or disables the export path. The two direct-reimbursement
 * checkboxes are kept opposite to each other. The folder button writes the chosen path back
 * through data binding.
 */
using System;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;

namespace OPUS.UI.Main
{
	internal class frmEnterprise : frmMainActor
	{
		public OPUS.UI.General.OpusTextBox txtAutogenAmount;
		public OPUS.UI.General.OpusLabel lblAutogenAmount;
		public OPUS.UI.General.OpusTextBox txtAutogenProductNo;
		public OPUS.UI.General.OpusLabel lblAutogenProductNo;
		public OPUS.UI.General.OpusCheckBox chkAutogenHygien;
		public OPUS.UI.General.OpusDateTimePickerNullable dtpPaymentRejectDate;
		public OPUS.UI.General.OpusCheckBox chkPaymentReject;
		private OPUS.UI.General.OpusGroupBox groupBox2;
		public OPUS.UI.General.OpusTextBox txtDaysToDue;
		public OPUS.UI.General.OpusTextBox txtDaysDueToReminder1;
		public OPUS.UI.General.OpusTextBox txtDaysDueToReminder2;
		public OPUS.UI.General.OpusTextBox txtDaysToDeptRecovery;
		public OPUS.UI.General.OpusTextBox txtDaysReminder;
		public OPUS.UI.General.OpusTextBox txtDaysBeforeInterest;
		private OPUS.UI.General.OpusLabel lblDaysToDue;
		private OPUS.UI.General.OpusLabel lblDaysDueToReminder1;
		private OPUS.UI.General.OpusLabel lblDaysDueToReminder2;
		private OPUS.UI.General.OpusLabel lblDaysToDeptRecovery;
		private OPUS.UI.General.OpusLabel lblDaysReminder;
		private OPUS.UI.General.OpusGroupBox groupBox3;
		public OPUS.UI.General.OpusTextBox txtInvoiceFee;
		public OPUS.UI.General.OpusTextBox txtReminderFee;
		public OPUS.UI.General.OpusTextBox txtDeptRecoveryFee;
		public OPUS.UI.General.OpusTextBox txtMinInterestFee;
		public OPUS.UI.General.OpusTextBox txtReminderFee2;
		public OPUS.UI.General.OpusTextBox txtAbsenteeFee;
		private OPUS.UI.General.OpusLabel lblAbsenteeFee;
		private OPUS.UI.General.OpusLabel lblMinInterestFee;
		private OPUS.UI.General.OpusLabel lblDeptRecoveryFee;
		private OPUS.UI.General.OpusLabel lblReminderFee2;
		private OPUS.UI.General.OpusLabel lblReminderFee;
		private OPUS.UI.General.OpusLabel lblInvoiceFee;

		private OPUS.UI.General.OpusGroupBox groupBox5;
		public OPUS.UI.General.OpusTextBox txtInterestRate;
		public OPUS.UI.General.OpusTextBox txtMinLoss;
		private OPUS.UI.General.OpusLabel lblMinLoss;
		private OPUS.UI.General.OpusLabel lblInterestRate;
		
		
		public System.Windows.Forms.Label lblPatDealsWithDentInc;
		public System.Windows.Forms.Label lblPatDoNotDealWithHygInc;
		private System.Windows.Forms.Label lblInvoiceAdminFee;
		public OPUS.UI.General.OpusCheckBox chkInvoiceAdminfee;
		public OPUS.UI.General.OpusCheckBox chkPatDealsWithDentInc;
		public OPUS.UI.General.OpusCheckBox chkPatDoNotDealWithHygInc;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.GroupBox groupBox4;
		private OPUS.UI.General.OpusLabel lblTreatmentlist;
		private OPUS.UI.General.OpusLabel lblPricelist;
		public OPUS.UI.General.OpusComboBox cboTreatmentlist;
		public OPUS.UI.General.OpusComboBox cboPricelist;
		public OPUS.UI.General.OpusCheckBox chkDirect;
		internal OPUS.UI.General.OpusGroupBox grpContact;
		internal OPUS.UI.General.OpusTextBox txtRegisteredOffice;
		internal OPUS.UI.General.OpusLabel lblRegisteredOffice;
		public OPUS.UI.General.OpusTextBox txtCostCenter;
		private OPUS.UI.General.OpusLabel lblCostCenter;
		
		public OPUS.UI.General.OpusGroupBox grpExport;
		/// <summary>
		/// Starts checked and disabled, so the user cannot change it on this form; only code that
		/// reaches this public field can.
		/// </summary>
		public OPUS.UI.General.OpusCheckBox chkExportInvoicesForAllBussines;
		private OPUS.UI.General.OpusGroupBox gbExportRules;
		public OPUS.UI.General.OpusComboBox cboExportFileType;
		private OPUS.UI.General.OpusLabel lblExportFileType;
		private OPUS.UI.General.OpusLabel lblExportFilePath;
		public OPUS.UI.General.OpusTextBox txtExportFilePath;
		private OPUS.UI.General.OpusButton cmdSelectFolder;
		/// <summary>
		/// One dialog instance is reused for every folder pick, seeded each time from the current
		/// export path.
		/// </summary>
		private FolderBrowserDialog folderBrowserDialog1;
		public OPUS.UI.General.OpusComboBox cboExportStatus;
		public OPUS.UI.General.OpusDateTimePicker dtpExportInvoiceDate;
		private System.Windows.Forms.GroupBox groupBox6;
		private OPUS.UI.General.OpusLabel lblPreblockmodellist;
		private OPUS.UI.General.OpusLabel lblBookingmodellistInternet;
		private OPUS.UI.General.OpusLabel lblBookingModellist;
		public OPUS.UI.General.OpusComboBox cboPreblockmodellist;
		public OPUS.UI.General.OpusComboBox cboBookingmodellistInternet;
		public OPUS.UI.General.OpusComboBox cboBookingModellist;
		private OPUS.UI.General.OpusLabel lblDaysBeforeInterest;

		private OPUS.UI.General.OpusLabel lblUseAdminFee;
		public OPUS.UI.General.OpusCheckBox chkUseAdminFee;
		
		public OPUS.UI.General.OpusTextBox txtStandardAdminFee;
		private OPUS.UI.General.OpusLabel lblStandardAdminFee;

        /// <summary>
        /// The selection changes of all five list combos (price, treatment, booking, web booking,
        /// preblock) are raised through this single event, so a subscriber tells them apart only by
        /// the sender argument.
        /// </summary>
        public event System.EventHandler cbo_IndexChanged;
        /// <summary>
        /// Raised both by chkPatDealsWithDentInc and by chkDirect, so the sender may be either
        /// checkbox.
        /// </summary>
        public event System.EventHandler PatDealsWithDentInc_Click;
		public event System.EventHandler PatDoNotDealWithHygInc_Click;
		public event System.EventHandler optExportInvoiceStatus_Click;
		public event System.EventHandler cboExportFileType_IndexChanged;
		public event System.EventHandler cboExportStatus_IndexChanged;
		/// <summary>
		/// Hidden by default and made visible only while the Credicare export format is selected.
		/// </summary>
		public OPUS.UI.General.OpusCheckBox chkRollbackFeesForCredicare;
		public event System.EventHandler UseAdminFee_Click;
		public event System.EventHandler PaymentReject_Click;
		public event System.EventHandler PaymentRejectDate_ValueChanged;
		

		/// <summary>
		/// InitializeComponent must run first, because Translate and SetPermissions both touch
		/// controls it creates; Translate then overwrites the design-time placeholder texts.
		/// </summary>
		public frmEnterprise()
		{
			InitializeComponent();
			Translate();
			SetPermissions();
		}

		/// <summary>
		/// Suspends layout on this form's own containers and on the inherited ones, moves and
		/// resizes inherited controls, builds the new settings groups, then resumes layout in the
		/// same set of containers. Most inputs are registered with errorProvider as text fields
		/// that may be empty, with 0 for minimum and maximum size. chkRollbackFeesForCredicare is
		/// added to grpExport and then to gbExportRules; a WinForms control has only one parent, so
		/// it ends up inside gbExportRules.
		/// </summary>
		private void InitializeComponent()
		{
			groupBox2 = new OPUS.UI.General.OpusGroupBox();
			txtDaysToDue = new OPUS.UI.General.OpusTextBox();
			txtDaysDueToReminder1 = new OPUS.UI.General.OpusTextBox();
			txtDaysDueToReminder2 = new OPUS.UI.General.OpusTextBox();
			txtDaysBeforeInterest = new OPUS.UI.General.OpusTextBox();
			txtDaysToDeptRecovery = new OPUS.UI.General.OpusTextBox();
			lblDaysBeforeInterest = new OPUS.UI.General.OpusLabel();
			txtDaysReminder = new OPUS.UI.General.OpusTextBox();
			lblDaysToDue = new OPUS.UI.General.OpusLabel();
			lblDaysDueToReminder1 = new OPUS.UI.General.OpusLabel();
			lblDaysDueToReminder2 = new OPUS.UI.General.OpusLabel();
			lblDaysToDeptRecovery = new OPUS.UI.General.OpusLabel();
			lblDaysReminder = new OPUS.UI.General.OpusLabel();
			groupBox3 = new OPUS.UI.General.OpusGroupBox();
			txtInvoiceFee = new OPUS.UI.General.OpusTextBox();
			txtReminderFee = new OPUS.UI.General.OpusTextBox();
			txtDeptRecoveryFee = new OPUS.UI.General.OpusTextBox();
			txtMinInterestFee = new OPUS.UI.General.OpusTextBox();
			txtReminderFee2 = new OPUS.UI.General.OpusTextBox();
			txtAbsenteeFee = new OPUS.UI.General.OpusTextBox();
			lblAbsenteeFee = new OPUS.UI.General.OpusLabel();
			txtStandardAdminFee = new OPUS.UI.General.OpusTextBox();
			lblStandardAdminFee = new OPUS.UI.General.OpusLabel();
			lblMinInterestFee = new OPUS.UI.General.OpusLabel();
			lblDeptRecoveryFee = new OPUS.UI.General.OpusLabel();
			lblReminderFee2 = new OPUS.UI.General.OpusLabel();
			lblReminderFee = new OPUS.UI.General.OpusLabel();
			lblInvoiceFee = new OPUS.UI.General.OpusLabel();
			groupBox5 = new OPUS.UI.General.OpusGroupBox();
			txtInterestRate = new OPUS.UI.General.OpusTextBox();
			txtMinLoss = new OPUS.UI.General.OpusTextBox();
			lblMinLoss = new OPUS.UI.General.OpusLabel();
			lblInterestRate = new OPUS.UI.General.OpusLabel();
			lblPatDealsWithDentInc = new System.Windows.Forms.Label();
			lblPatDoNotDealWithHygInc = new System.Windows.Forms.Label();
			lblInvoiceAdminFee = new System.Windows.Forms.Label();
			chkInvoiceAdminfee = new OPUS.UI.General.OpusCheckBox();
			chkPatDealsWithDentInc = new OPUS.UI.General.OpusCheckBox();
			chkPatDoNotDealWithHygInc = new OPUS.UI.General.OpusCheckBox();
			groupBox1 = new System.Windows.Forms.GroupBox();
			txtAutogenAmount = new OPUS.UI.General.OpusTextBox();
			lblAutogenAmount = new OPUS.UI.General.OpusLabel();
			txtAutogenProductNo = new OPUS.UI.General.OpusTextBox();
			lblAutogenProductNo = new OPUS.UI.General.OpusLabel();
			chkAutogenHygien = new OPUS.UI.General.OpusCheckBox();
			txtCostCenter = new OPUS.UI.General.OpusTextBox();
			lblCostCenter = new OPUS.UI.General.OpusLabel();
			chkDirect = new OPUS.UI.General.OpusCheckBox();
			groupBox4 = new System.Windows.Forms.GroupBox();
			lblTreatmentlist = new OPUS.UI.General.OpusLabel();
			lblPricelist = new OPUS.UI.General.OpusLabel();
			cboTreatmentlist = new OPUS.UI.General.OpusComboBox();
			cboPricelist = new OPUS.UI.General.OpusComboBox();
			grpContact = new OPUS.UI.General.OpusGroupBox();
			lblRegisteredOffice = new OPUS.UI.General.OpusLabel();
			txtRegisteredOffice = new OPUS.UI.General.OpusTextBox();
			grpExport = new OPUS.UI.General.OpusGroupBox();
			chkRollbackFeesForCredicare = new OPUS.UI.General.OpusCheckBox();
			cmdSelectFolder = new OPUS.UI.General.OpusButton();
			txtExportFilePath = new OPUS.UI.General.OpusTextBox();
			chkExportInvoicesForAllBussines = new OPUS.UI.General.OpusCheckBox();
			gbExportRules = new OPUS.UI.General.OpusGroupBox();
			cboExportStatus = new OPUS.UI.General.OpusComboBox();
			dtpExportInvoiceDate = new OPUS.UI.General.OpusDateTimePicker();
			cboExportFileType = new OPUS.UI.General.OpusComboBox();
			lblExportFileType = new OPUS.UI.General.OpusLabel();
			lblExportFilePath = new OPUS.UI.General.OpusLabel();
			folderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
			groupBox6 = new System.Windows.Forms.GroupBox();
			lblPreblockmodellist = new OPUS.UI.General.OpusLabel();
			lblBookingmodellistInternet = new OPUS.UI.General.OpusLabel();
			lblBookingModellist = new OPUS.UI.General.OpusLabel();
			cboPreblockmodellist = new OPUS.UI.General.OpusComboBox();
			cboBookingmodellistInternet = new OPUS.UI.General.OpusComboBox();
			cboBookingModellist = new OPUS.UI.General.OpusComboBox();
			lblUseAdminFee = new OPUS.UI.General.OpusLabel();
			chkUseAdminFee = new OPUS.UI.General.OpusCheckBox();
			chkPaymentReject = new OPUS.UI.General.OpusCheckBox();
			dtpPaymentRejectDate = new OPUS.UI.General.OpusDateTimePickerNullable();
			panel1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)opusPictureBox1).BeginInit();
			opusGroupBox5.SuspendLayout();
			panelOther.SuspendLayout();
			grpAddress.SuspendLayout();
			grbHeader.SuspendLayout();
			grbPicture.SuspendLayout();
			fraDetails.SuspendLayout();
			grbStatus.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)errorProvider).BeginInit();
			groupBox2.SuspendLayout();
			groupBox3.SuspendLayout();
			groupBox5.SuspendLayout();
			groupBox1.SuspendLayout();
			groupBox4.SuspendLayout();
			grpExport.SuspendLayout();
			gbExportRules.SuspendLayout();
			groupBox6.SuspendLayout();
			SuspendLayout();

			Frame3.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
			Frame3.Location = new System.Drawing.Point(733, 7);

			errorProvider.SetAllowEmpty(txtNotes, true);
			errorProvider.SetFieldType(txtNotes, OPUS.UI.General.FieldType.Text);
			txtNotes.Location = new System.Drawing.Point(26, 498);
			errorProvider.SetMaxSize(txtNotes, 0);
			errorProvider.SetMinSize(txtNotes, 0);
			txtNotes.Size = new System.Drawing.Size(394, 71);
			txtNotes.TabIndex = 25;

			errorProvider.SetAllowEmpty(txtFirstName, true);
			errorProvider.SetFieldType(txtFirstName, OPUS.UI.General.FieldType.Text);
			txtFirstName.Location = new System.Drawing.Point(111, 112);
			errorProvider.SetMaxSize(txtFirstName, 0);
			errorProvider.SetMinSize(txtFirstName, 0);
			txtFirstName.TabIndex = 9;

			errorProvider.SetAllowEmpty(txtLastName, true);
			errorProvider.SetFieldType(txtLastName, OPUS.UI.General.FieldType.Text);
			txtLastName.Location = new System.Drawing.Point(111, 134);
			errorProvider.SetMaxSize(txtLastName, 0);
			errorProvider.SetMinSize(txtLastName, 0);
			txtLastName.TabIndex = 10;

			errorProvider.SetAllowEmpty(cboSex, true);
			errorProvider.SetFieldType(cboSex, OPUS.UI.General.FieldType.Text);
			cboSex.Location = new System.Drawing.Point(111, 161);
			errorProvider.SetMaxSize(cboSex, 0);
			errorProvider.SetMinSize(cboSex, 0);
			cboSex.Visible = false;

			lblSex.Location = new System.Drawing.Point(17, 160);
			lblSex.Visible = false;
			lblMainActoralNo.Location = new System.Drawing.Point(211, 165);
			lblMainActoralNo.Visible = false;
			panel1.Size = new System.Drawing.Size(417, 558);
			lblFirstName.Location = new System.Drawing.Point(16, 116);
			lblLastName.Location = new System.Drawing.Point(16, 138);
			lblLine1.Location = new System.Drawing.Point(11, 99);
			lblLine1.Size = new System.Drawing.Size(538, 3);
			buttonPanel1.Location = new System.Drawing.Point(0, 595);
			buttonPanel1.Size = new System.Drawing.Size(987, 31);
			opusGroupBox1.Location = new System.Drawing.Point(6, 413);
			opusGroupBox1.Size = new System.Drawing.Size(400, 90);
			opusGroupBox1.TabIndex = 24;
			opusLabel2.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
			opusLabel2.Size = new System.Drawing.Size(967, 2);
			opusPictureBox1.Location = new System.Drawing.Point(6, 12);

			opusGroupBox5.Controls.Add(txtRegisteredOffice);
			opusGroupBox5.Controls.Add(lblRegisteredOffice);
			opusGroupBox5.Controls.Add(grpContact);
			opusGroupBox5.Location = new System.Drawing.Point(8, 1);
			opusGroupBox5.Size = new System.Drawing.Size(400, 164);
			opusGroupBox5.Controls.SetChildIndex(lblOrgNo, 0);
			opusGroupBox5.Controls.SetChildIndex(lblMainActoralNo, 0);
			opusGroupBox5.Controls.SetChildIndex(grpContact, 0);
			opusGroupBox5.Controls.SetChildIndex(lblRegisteredOffice, 0);
			opusGroupBox5.Controls.SetChildIndex(lblSex, 0);
			opusGroupBox5.Controls.SetChildIndex(cboSex, 0);
			opusGroupBox5.Controls.SetChildIndex(lblCompanyName, 0);
			opusGroupBox5.Controls.SetChildIndex(txtOrgNo, 0);
			opusGroupBox5.Controls.SetChildIndex(opusSSN, 0);
			opusGroupBox5.Controls.SetChildIndex(lblAge, 0);
			opusGroupBox5.Controls.SetChildIndex(txtAge, 0);
			opusGroupBox5.Controls.SetChildIndex(lblLastName, 0);
			opusGroupBox5.Controls.SetChildIndex(lblFirstName, 0);
			opusGroupBox5.Controls.SetChildIndex(txtFirstName, 0);
			opusGroupBox5.Controls.SetChildIndex(txtLastName, 0);
			opusGroupBox5.Controls.SetChildIndex(txtCompanyName, 0);
			opusGroupBox5.Controls.SetChildIndex(txtRegisteredOffice, 0);
			opusGroupBox5.Controls.SetChildIndex(lblTitle, 0);
			opusGroupBox5.Controls.SetChildIndex(txtTitle, 0);
			opusGroupBox5.Controls.SetChildIndex(lblInitials, 0);
			opusGroupBox5.Controls.SetChildIndex(txtInitials, 0);

			panelOther.Controls.Add(groupBox6);
			panelOther.Controls.Add(groupBox3);
			panelOther.Controls.Add(groupBox2);
			panelOther.Controls.Add(groupBox5);
			panelOther.Controls.Add(groupBox4);
			panelOther.Controls.Add(groupBox1);
			panelOther.Controls.Add(grpExport);
			panelOther.Location = new System.Drawing.Point(416, 68);
			panelOther.Size = new System.Drawing.Size(576, 521);
			panelOther.Controls.SetChildIndex(lblBuyersReference, 0);
			panelOther.Controls.SetChildIndex(txtBuyersReference, 0);
			panelOther.Controls.SetChildIndex(grpExport, 0);
			panelOther.Controls.SetChildIndex(groupBox1, 0);
			panelOther.Controls.SetChildIndex(groupBox4, 0);
			panelOther.Controls.SetChildIndex(groupBox5, 0);
			panelOther.Controls.SetChildIndex(groupBox2, 0);
			panelOther.Controls.SetChildIndex(groupBox3, 0);
			panelOther.Controls.SetChildIndex(grbPicture, 0);
			panelOther.Controls.SetChildIndex(grbStatus, 0);
			panelOther.Controls.SetChildIndex(lblLine1, 0);
			panelOther.Controls.SetChildIndex(groupBox6, 0);

			grpAddress.Location = new System.Drawing.Point(8, 170);
			grpAddress.Size = new System.Drawing.Size(400, 100);
			grpAddress.TabIndex = 11;
			txtPostalCode.TabIndex = 14;

			errorProvider.SetAllowEmpty(txtAddress1, true);
			errorProvider.SetFieldType(txtAddress1, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(txtAddress1, 0);
			errorProvider.SetMinSize(txtAddress1, 0);
			txtAddress1.TabIndex = 12;

			errorProvider.SetAllowEmpty(txtInitials, true);
			errorProvider.SetFieldType(txtInitials, OPUS.UI.General.FieldType.Text);
			txtInitials.Location = new System.Drawing.Point(340, 90);
			errorProvider.SetMaxSize(txtInitials, 0);
			errorProvider.SetMinSize(txtInitials, 0);
			txtInitials.TabIndex = 5;
			txtInitials.Visible = false;

			errorProvider.SetAllowEmpty(txtTitle, true);
			errorProvider.SetFieldType(txtTitle, OPUS.UI.General.FieldType.Text);
			txtTitle.Location = new System.Drawing.Point(111, 90);
			errorProvider.SetMaxSize(txtTitle, 0);
			errorProvider.SetMinSize(txtTitle, 0);
			txtTitle.TabIndex = 4;
			lblTitle.Location = new System.Drawing.Point(14, 96);

			Frame4.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
			Frame4.Location = new System.Drawing.Point(845, 7);
			lblInitials.Location = new System.Drawing.Point(277, 92);
			lblInitials.Visible = false;

			errorProvider.SetAllowEmpty(txtCompanyName, true);
			errorProvider.SetFieldType(txtCompanyName, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(txtCompanyName, 0);
			errorProvider.SetMinSize(txtCompanyName, 0);
			lblCompanyName.Location = new System.Drawing.Point(14, 20);
			lblCompanyName.Size = new System.Drawing.Size(100, 24);
			lblCompanyName.Text = "Org. namn:";

			errorProvider.SetAllowEmpty(txtOrgNo, true);
			errorProvider.SetFieldType(txtOrgNo, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(txtOrgNo, 0);
			errorProvider.SetMinSize(txtOrgNo, 0);
			lblOrgNo.Location = new System.Drawing.Point(14, 42);
			grbHeader.Size = new System.Drawing.Size(979, 55);
			grbPicture.Location = new System.Drawing.Point(425, -81);
			grbPicture.Visible = false;

			errorProvider.SetAllowEmpty(txtAccountNumber, true);
			errorProvider.SetFieldType(txtAccountNumber, OPUS.UI.General.FieldType.Text);
			txtAccountNumber.Location = new System.Drawing.Point(111, 110);
			errorProvider.SetMaxSize(txtAccountNumber, 0);
			errorProvider.SetMinSize(txtAccountNumber, 0);
			txtAccountNumber.TabIndex = 20;

			optPlus.Location = new System.Drawing.Point(262, 113);
			optPlus.TabIndex = 22;
			optPlus.TabStop = false;
			optBank.Location = new System.Drawing.Point(324, 113);
			optBank.TabIndex = 23;
			optBank.TabStop = false;
			opusSSN.Location = new System.Drawing.Point(276, 162);
			opusSSN.Visible = false;

			errorProvider.SetAllowEmpty(txtAge, true);
			errorProvider.SetFieldType(txtAge, OPUS.UI.General.FieldType.Text);
			txtAge.Location = new System.Drawing.Point(340, 161);
			errorProvider.SetMaxSize(txtAge, 0);
			errorProvider.SetMinSize(txtAge, 0);
			lblAge.Location = new System.Drawing.Point(276, 165);
			fraDetails.Location = new System.Drawing.Point(8, 272);
			fraDetails.TabIndex = 17;

			errorProvider.SetAllowEmpty(txtEmail, true);
			errorProvider.SetFieldType(txtEmail, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(txtEmail, 0);
			errorProvider.SetMinSize(txtEmail, 0);
			txtEmail.TabIndex = 19;
			opusPhone1.ShowHomeTel = true;
			opusPhone1.TabIndex = 18;

			errorProvider.SetAllowEmpty(txtWorkplace, true);
			errorProvider.SetFieldType(txtWorkplace, OPUS.UI.General.FieldType.Text);
			txtWorkplace.Location = new System.Drawing.Point(111, 87);
			errorProvider.SetMaxSize(txtWorkplace, 0);
			errorProvider.SetMinSize(txtWorkplace, 0);
			txtWorkplace.Size = new System.Drawing.Size(138, 20);
			txtWorkplace.TabIndex = 21;
			opusLabel7.Location = new System.Drawing.Point(17, 89);

			errorProvider.SetAllowEmpty(txtCity, true);
			errorProvider.SetFieldType(txtCity, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(txtCity, 0);
			errorProvider.SetMinSize(txtCity, 0);
			txtCity.TabStop = false;
			grbStatus.Size = new System.Drawing.Size(133, 93);
			grbStatus.TabIndex = 19;
			chkActive.TabIndex = 20;

			errorProvider.SetAllowEmpty(txtAddress2, true);
			errorProvider.SetFieldType(txtAddress2, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(txtAddress2, 0);
			errorProvider.SetMinSize(txtAddress2, 0);
			txtAddress2.TabIndex = 13;

			errorProvider.SetAllowEmpty(txtMunicipalityCode, true);
			errorProvider.SetFieldType(txtMunicipalityCode, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(txtMunicipalityCode, 0);
			errorProvider.SetMinSize(txtMunicipalityCode, 0);
			txtMunicipalityCode.Visible = false;
			chkAddressDiffer.Location = new System.Drawing.Point(111, 80);
			chkAddressDiffer.TabStop = false;

			errorProvider.SetAllowEmpty(txtMunicipality, true);
			errorProvider.SetFieldType(txtMunicipality, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(txtMunicipality, 0);
			errorProvider.SetMinSize(txtMunicipality, 0);
			txtMunicipality.TabIndex = 16;
			txtMunicipality.TabStop = false;
			txtMunicipality.Visible = false;
			lblMunicipalityCode.Visible = false;
			lblMunicipality.Visible = false;

			errorProvider.SetAllowEmpty(txtEmailPRIVILIX, true);
			errorProvider.SetFieldType(txtEmailPRIVILIX, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(txtEmailPRIVILIX, 0);
			errorProvider.SetMinSize(txtEmailPRIVILIX, 0);

			errorProvider.SetAllowEmpty(cboMunicipalityCode, true);
			errorProvider.SetFieldType(cboMunicipalityCode, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(cboMunicipalityCode, 0);
			errorProvider.SetMinSize(cboMunicipalityCode, 0);

			errorProvider.SetAllowEmpty(txtBuyersReference, true);
			errorProvider.SetFieldType(txtBuyersReference, OPUS.UI.General.FieldType.Text);
			errorProvider.SetMaxSize(txtBuyersReference, 0);
			errorProvider.SetMinSize(txtBuyersReference, 0);

			groupBox2.Controls.Add(txtDaysToDue);
			groupBox2.Controls.Add(txtDaysDueToReminder1);
			groupBox2.Controls.Add(txtDaysDueToReminder2);
			groupBox2.Controls.Add(txtDaysBeforeInterest);
			groupBox2.Controls.Add(txtDaysToDeptRecovery);
			groupBox2.Controls.Add(lblDaysBeforeInterest);
			groupBox2.Controls.Add(txtDaysReminder);
			groupBox2.Controls.Add(lblDaysToDue);
			groupBox2.Controls.Add(lblDaysDueToReminder1);
			groupBox2.Controls.Add(lblDaysDueToReminder2);
			groupBox2.Controls.Add(lblDaysToDeptRecovery);
			groupBox2.Controls.Add(lblDaysReminder);
			groupBox2.Location = new System.Drawing.Point(11, 97);
			groupBox2.Name = "groupBox2";
			groupBox2.Size = new System.Drawing.Size(304, 163);
			groupBox2.TabIndex = 206;
			groupBox2.TabStop = false;

			errorProvider.SetAllowEmpty(txtDaysToDue, true);
			txtDaysToDue.CausesValidation = false;
			errorProvider.SetFieldType(txtDaysToDue, OPUS.UI.General.FieldType.Text);
			errorProvider.SetIconAlignment(txtDaysToDue, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
			txtDaysToDue.Location = new System.Drawing.Point(270, 13);
			errorProvider.SetMaxSize(txtDaysToDue, 0);
			errorProvider.SetMinSize(txtDaysToDue, 0);
			txtDaysToDue.Name = "txtDaysToDue";
			txtDaysToDue.Size = new System.Drawing.Size(28, 20);
			txtDaysToDue.TabIndex = 30;

			errorProvider.SetAllowEmpty(txtDaysDueToReminder1, true);
			errorProvider.SetFieldType(txtDaysDueToReminder1, OPUS.UI.General.FieldType.Text);
			txtDaysDueToReminder1.Location = new System.Drawing.Point(270, 60);
			errorProvider.SetMaxSize(txtDaysDueToReminder1, 0);
			errorProvider.SetMinSize(txtDaysDueToReminder1, 0);
			txtDaysDueToReminder1.Name = "txtDaysDueToReminder1";
			txtDaysDueToReminder1.Size = new System.Drawing.Size(28, 20);
			txtDaysDueToReminder1.TabIndex = 32;

			errorProvider.SetAllowEmpty(txtDaysDueToReminder2, true);
			errorProvider.SetFieldType(txtDaysDueToReminder2, OPUS.UI.General.FieldType.Text);
			txtDaysDueToReminder2.Location = new System.Drawing.Point(270, 83);
			errorProvider.SetMaxSize(txtDaysDueToReminder2, 0);
			errorProvider.SetMinSize(txtDaysDueToReminder2, 0);
			txtDaysDueToReminder2.Name = "txtDaysDueToReminder2";
			txtDaysDueToReminder2.Size = new System.Drawing.Size(28, 20);
			txtDaysDueToReminder2.TabIndex = 33;

			errorProvider.SetAllowEmpty(txtDaysBeforeInterest, true);
			errorProvider.SetFieldType(txtDaysBeforeInterest, OPUS.UI.General.FieldType.Text);
			txtDaysBeforeInterest.Location = new System.Drawing.Point(270, 130);
			errorProvider.SetMaxSize(txtDaysBeforeInterest, 0);
			errorProvider.SetMinSize(txtDaysBeforeInterest, 0);
			txtDaysBeforeInterest.Name = "txtDaysBeforeInterest";
			txtDaysBeforeInterest.Size = new System.Drawing.Size(28, 20);
			txtDaysBeforeInterest.TabIndex = 35;

			errorProvider.SetAllowEmpty(txtDaysToDeptRecovery, true);
			errorProvider.SetFieldType(txtDaysToDeptRecovery, OPUS.UI.General.FieldType.Text);
			txtDaysToDeptRecovery.Location = new System.Drawing.Point(270, 106);
			errorProvider.SetMaxSize(txtDaysToDeptRecovery, 0);
			errorProvider.SetMinSize(txtDaysToDeptRecovery, 0);
			txtDaysToDeptRecovery.Name = "txtDaysToDeptRecovery";
			txtDaysToDeptRecovery.Size = new System.Drawing.Size(28, 20);
			txtDaysToDeptRecovery.TabIndex = 34;

			lblDaysBeforeInterest.BorderColor = System.Drawing.Color.Black;
			lblDaysBeforeInterest.BorderWidth = 1;
			lblDaysBeforeInterest.Location = new System.Drawing.Point(6, 134);
			lblDaysBeforeInterest.Name = "lblDaysBeforeInterest";
			lblDaysBeforeInterest.Size = new System.Drawing.Size(270, 14);
			lblDaysBeforeInterest.TabIndex = 13;
			lblDaysBeforeInterest.Text = "DaysBeforeInterest";

			errorProvider.SetAllowEmpty(txtDaysReminder, true);
			errorProvider.SetFieldType(txtDaysReminder, OPUS.UI.General.FieldType.Text);
			txtDaysReminder.Location = new System.Drawing.Point(270, 37);
			errorProvider.SetMaxSize(txtDaysReminder, 0);
			errorProvider.SetMinSize(txtDaysReminder, 0);
			txtDaysReminder.Name = "txtDaysReminder";
			txtDaysReminder.Size = new System.Drawing.Size(28, 20);
			txtDaysReminder.TabIndex = 31;

			lblDaysToDue.BorderColor = System.Drawing.Color.Black;
			lblDaysToDue.BorderWidth = 1;
			lblDaysToDue.Location = new System.Drawing.Point(6, 18);
			lblDaysToDue.Name = "lblDaysToDue";
			lblDaysToDue.Size = new System.Drawing.Size(270, 14);
			lblDaysToDue.TabIndex = 1;
			lblDaysToDue.Text = "DaysToDue";

			lblDaysDueToReminder1.BorderColor = System.Drawing.Color.Black;
			lblDaysDueToReminder1.BorderWidth = 1;
			lblDaysDueToReminder1.Location = new System.Drawing.Point(6, 65);
			lblDaysDueToReminder1.Name = "lblDaysDueToReminder1";
			lblDaysDueToReminder1.Size = new System.Drawing.Size(270, 14);
			lblDaysDueToReminder1.TabIndex = 2;
			lblDaysDueToReminder1.Text = "DaysDueToReminder1";

			lblDaysDueToReminder2.BorderColor = System.Drawing.Color.Black;
			lblDaysDueToReminder2.BorderWidth = 1;
			lblDaysDueToReminder2.Location = new System.Drawing.Point(6, 88);
			lblDaysDueToReminder2.Name = "lblDaysDueToReminder2";
			lblDaysDueToReminder2.Size = new System.Drawing.Size(270, 14);
			lblDaysDueToReminder2.TabIndex = 3;
			lblDaysDueToReminder2.Text = "DaysDueToReminder2";

			lblDaysToDeptRecovery.BorderColor = System.Drawing.Color.Black;
			lblDaysToDeptRecovery.BorderWidth = 1;
			lblDaysToDeptRecovery.Location = new System.Drawing.Point(6, 111);
			lblDaysToDeptRecovery.Name = "lblDaysToDeptRecovery";
			lblDaysToDeptRecovery.Size = new System.Drawing.Size(270, 14);
			lblDaysToDeptRecovery.TabIndex = 6;
			lblDaysToDeptRecovery.Text = "DaysToDeptRecovery";

			lblDaysReminder.BorderColor = System.Drawing.Color.Black;
			lblDaysReminder.BorderWidth = 1;
			lblDaysReminder.Location = new System.Drawing.Point(6, 41);
			lblDaysReminder.Name = "lblDaysReminder";
			lblDaysReminder.Size = new System.Drawing.Size(270, 14);
			lblDaysReminder.TabIndex = 7;
			lblDaysReminder.Text = "DaysReminder";

			groupBox3.Controls.Add(txtInvoiceFee);
			groupBox3.Controls.Add(txtReminderFee);
			groupBox3.Controls.Add(txtDeptRecoveryFee);
			groupBox3.Controls.Add(txtMinInterestFee);
			groupBox3.Controls.Add(txtReminderFee2);
			groupBox3.Controls.Add(txtAbsenteeFee);
			groupBox3.Controls.Add(lblAbsenteeFee);
			groupBox3.Controls.Add(txtStandardAdminFee);
			groupBox3.Controls.Add(lblStandardAdminFee);
			groupBox3.Controls.Add(lblMinInterestFee);
			groupBox3.Controls.Add(lblDeptRecoveryFee);
			groupBox3.Controls.Add(lblReminderFee2);
			groupBox3.Controls.Add(lblReminderFee);
			groupBox3.Controls.Add(lblInvoiceFee);
			groupBox3.Location = new System.Drawing.Point(319, 97);
			groupBox3.Name = "groupBox3";
			groupBox3.Size = new System.Drawing.Size(252, 173);
			groupBox3.TabIndex = 207;
			groupBox3.TabStop = false;

			errorProvider.SetAllowEmpty(txtInvoiceFee, true);
			errorProvider.SetFieldType(txtInvoiceFee, OPUS.UI.General.FieldType.Text);
			txtInvoiceFee.Location = new System.Drawing.Point(188, 13);
			errorProvider.SetMaxSize(txtInvoiceFee, 0);
			errorProvider.SetMinSize(txtInvoiceFee, 0);
			txtInvoiceFee.Name = "txtInvoiceFee";
			txtInvoiceFee.Size = new System.Drawing.Size(58, 20);
			txtInvoiceFee.TabIndex = 36;

			txtReminderFee.AcceptsReturn = true;
			errorProvider.SetAllowEmpty(txtReminderFee, true);
			errorProvider.SetFieldType(txtReminderFee, OPUS.UI.General.FieldType.Text);
			txtReminderFee.Location = new System.Drawing.Point(188, 37);
			errorProvider.SetMaxSize(txtReminderFee, 0);
			errorProvider.SetMinSize(txtReminderFee, 0);
			txtReminderFee.Name = "txtReminderFee";
			txtReminderFee.Size = new System.Drawing.Size(58, 20);
			txtReminderFee.TabIndex = 37;

			errorProvider.SetAllowEmpty(txtDeptRecoveryFee, true);
			errorProvider.SetFieldType(txtDeptRecoveryFee, OPUS.UI.General.FieldType.Text);
			txtDeptRecoveryFee.Location = new System.Drawing.Point(188, 83);
			errorProvider.SetMaxSize(txtDeptRecoveryFee, 0);
			errorProvider.SetMinSize(txtDeptRecoveryFee, 0);
			txtDeptRecoveryFee.Name = "txtDeptRecoveryFee";
			txtDeptRecoveryFee.Size = new System.Drawing.Size(58, 20);
			txtDeptRecoveryFee.TabIndex = 39;

			errorProvider.SetAllowEmpty(txtMinInterestFee, true);
			errorProvider.SetFieldType(txtMinInterestFee, OPUS.UI.General.FieldType.Text);
			txtMinInterestFee.Location = new System.Drawing.Point(188, 106);
			errorProvider.SetMaxSize(txtMinInterestFee, 0);
			errorProvider.SetMinSize(txtMinInterestFee, 0);
			txtMinInterestFee.Name = "txtMinInterestFee";
			txtMinInterestFee.Size = new System.Drawing.Size(58, 20);
			txtMinInterestFee.TabIndex = 40;

			errorProvider.SetAllowEmpty(txtReminderFee2, true);
			errorProvider.SetFieldType(txtReminderFee2, OPUS.UI.General.FieldType.Text);
			txtReminderFee2.Location = new System.Drawing.Point(188, 60);
			errorProvider.SetMaxSize(txtReminderFee2, 0);
			errorProvider.SetMinSize(txtReminderFee2, 0);
			txtReminderFee2.Name = "txtReminderFee2";
			txtReminderFee2.Size = new System.Drawing.Size(58, 20);
			txtReminderFee2.TabIndex = 38;

			errorProvider.SetAllowEmpty(txtAbsenteeFee, true);
			errorProvider.SetFieldType(txtAbsenteeFee, OPUS.UI.General.FieldType.Text);
			txtAbsenteeFee.Location = new System.Drawing.Point(188, 130);
			errorProvider.SetMaxSize(txtAbsenteeFee, 0);
			errorProvider.SetMinSize(txtAbsenteeFee, 0);
			txtAbsenteeFee.Name = "txtAbsenteeFee";
			txtAbsenteeFee.Size = new System.Drawing.Size(58, 20);
			txtAbsenteeFee.TabIndex = 41;

			lblAbsenteeFee.BorderColor = System.Drawing.Color.Black;
			lblAbsenteeFee.BorderWidth = 1;
			lblAbsenteeFee.Location = new System.Drawing.Point(4, 134);
			lblAbsenteeFee.Name = "lblAbsenteeFee";
			lblAbsenteeFee.Size = new System.Drawing.Size(183, 14);
			lblAbsenteeFee.TabIndex = 33;
			lblAbsenteeFee.Text = "AbsenteeFee";

			errorProvider.SetAllowEmpty(txtStandardAdminFee, true);
			errorProvider.SetFieldType(txtStandardAdminFee, OPUS.UI.General.FieldType.Text);
			txtStandardAdminFee.Location = new System.Drawing.Point(188, 152);
			errorProvider.SetMaxSize(txtStandardAdminFee, 0);
			errorProvider.SetMinSize(txtStandardAdminFee, 0);
			txtStandardAdminFee.Name = "txtStandardAdminFee";
			txtStandardAdminFee.Size = new System.Drawing.Size(58, 20);
			txtStandardAdminFee.TabIndex = 41;
			txtStandardAdminFee.Visible = false;

			lblStandardAdminFee.BorderColor = System.Drawing.Color.Black;
			lblStandardAdminFee.BorderWidth = 1;
			lblStandardAdminFee.Location = new System.Drawing.Point(4, 156);
			lblStandardAdminFee.Name = "lblStandardAdminFee";
			lblStandardAdminFee.Size = new System.Drawing.Size(183, 14);
			lblStandardAdminFee.TabIndex = 33;
			lblStandardAdminFee.Text = "StandardAdminFee";
			lblStandardAdminFee.Visible = false;

			lblMinInterestFee.BorderColor = System.Drawing.Color.Black;
			lblMinInterestFee.BorderWidth = 1;
			lblMinInterestFee.Location = new System.Drawing.Point(4, 110);
			lblMinInterestFee.Name = "lblMinInterestFee";
			lblMinInterestFee.Size = new System.Drawing.Size(183, 14);
			lblMinInterestFee.TabIndex = 12;
			lblMinInterestFee.Text = "MinInterestFee";

			lblDeptRecoveryFee.BorderColor = System.Drawing.Color.Black;
			lblDeptRecoveryFee.BorderWidth = 1;
			lblDeptRecoveryFee.Location = new System.Drawing.Point(4, 87);
			lblDeptRecoveryFee.Name = "lblDeptRecoveryFee";
			lblDeptRecoveryFee.Size = new System.Drawing.Size(183, 14);
			lblDeptRecoveryFee.TabIndex = 10;
			lblDeptRecoveryFee.Text = "DeptRecoveryFee";

			lblReminderFee2.BorderColor = System.Drawing.Color.Black;
			lblReminderFee2.BorderWidth = 1;
			lblReminderFee2.Location = new System.Drawing.Point(4, 64);
			lblReminderFee2.Name = "lblReminderFee2";
			lblReminderFee2.Size = new System.Drawing.Size(183, 14);
			lblReminderFee2.TabIndex = 16;
			lblReminderFee2.Text = "ReminderFee2";

			lblReminderFee.BorderColor = System.Drawing.Color.Black;
			lblReminderFee.BorderWidth = 1;
			lblReminderFee.Location = new System.Drawing.Point(4, 41);
			lblReminderFee.Name = "lblReminderFee";
			lblReminderFee.Size = new System.Drawing.Size(184, 14);
			lblReminderFee.TabIndex = 9;
			lblReminderFee.Text = "ReminderFee";

			lblInvoiceFee.BorderColor = System.Drawing.Color.Black;
			lblInvoiceFee.BorderWidth = 1;
			lblInvoiceFee.Location = new System.Drawing.Point(4, 17);
			lblInvoiceFee.Name = "lblInvoiceFee";
			lblInvoiceFee.Size = new System.Drawing.Size(184, 14);
			lblInvoiceFee.TabIndex = 8;
			lblInvoiceFee.Text = "InvoiceFee";

			groupBox5.Controls.Add(txtInterestRate);
			groupBox5.Controls.Add(txtMinLoss);
			groupBox5.Controls.Add(lblMinLoss);
			groupBox5.Controls.Add(lblInterestRate);
			groupBox5.Location = new System.Drawing.Point(319, 260);
			groupBox5.Name = "groupBox5";
			groupBox5.Size = new System.Drawing.Size(254, 69);
			groupBox5.TabIndex = 208;
			groupBox5.TabStop = false;

			errorProvider.SetAllowEmpty(txtInterestRate, true);
			errorProvider.SetFieldType(txtInterestRate, OPUS.UI.General.FieldType.Text);
			txtInterestRate.Location = new System.Drawing.Point(184, 11);
			errorProvider.SetMaxSize(txtInterestRate, 0);
			errorProvider.SetMinSize(txtInterestRate, 0);
			txtInterestRate.Name = "txtInterestRate";
			txtInterestRate.Size = new System.Drawing.Size(62, 20);
			txtInterestRate.TabIndex = 42;

			errorProvider.SetAllowEmpty(txtMinLoss, true);
			errorProvider.SetFieldType(txtMinLoss, OPUS.UI.General.FieldType.Text);
			txtMinLoss.Location = new System.Drawing.Point(184, 35);
			errorProvider.SetMaxSize(txtMinLoss, 0);
			errorProvider.SetMinSize(txtMinLoss, 0);
			txtMinLoss.Name = "txtMinLoss";
			txtMinLoss.Size = new System.Drawing.Size(62, 20);
			txtMinLoss.TabIndex = 43;

			lblMinLoss.BorderColor = System.Drawing.Color.Black;
			lblMinLoss.BorderWidth = 1;
			lblMinLoss.Location = new System.Drawing.Point(6, 41);
			lblMinLoss.Name = "lblMinLoss";
			lblMinLoss.Size = new System.Drawing.Size(85, 14);
			lblMinLoss.TabIndex = 14;
			lblMinLoss.Text = "MinLoss";

			lblInterestRate.BorderColor = System.Drawing.Color.Black;
			lblInterestRate.BorderWidth = 1;
			lblInterestRate.Location = new System.Drawing.Point(6, 18);
			lblInterestRate.Name = "lblInterestRate";
			lblInterestRate.Size = new System.Drawing.Size(95, 14);
			lblInterestRate.TabIndex = 11;
			lblInterestRate.Text = "InterestRate";

			lblPatDealsWithDentInc.Location = new System.Drawing.Point(30, 36);
			lblPatDealsWithDentInc.Name = "lblPatDealsWithDentInc";
			lblPatDealsWithDentInc.Size = new System.Drawing.Size(364, 16);
			lblPatDealsWithDentInc.TabIndex = 212;
			lblPatDealsWithDentInc.Text = "Direct imbursement from social security";
			lblPatDealsWithDentInc.Visible = false;

			lblPatDoNotDealWithHygInc.Location = new System.Drawing.Point(200, 36);
			lblPatDoNotDealWithHygInc.Name = "lblPatDoNotDealWithHygInc";
			lblPatDoNotDealWithHygInc.Size = new System.Drawing.Size(360, 16);
			lblPatDoNotDealWithHygInc.TabIndex = 212;
			lblPatDoNotDealWithHygInc.Text = "Kela authorization dental hygienist";
			lblPatDoNotDealWithHygInc.Visible = false;

			lblInvoiceAdminFee.Location = new System.Drawing.Point(31, 18);
			lblInvoiceAdminFee.Name = "lblInvoiceAdminFee";
			lblInvoiceAdminFee.Size = new System.Drawing.Size(364, 16);
			lblInvoiceAdminFee.TabIndex = 211;
			lblInvoiceAdminFee.Text = "InvoiceFee";

			chkInvoiceAdminfee.DockingControl = null;
			chkInvoiceAdminfee.Location = new System.Drawing.Point(9, 13);
			chkInvoiceAdminfee.Name = "chkInvoiceAdminfee";
			chkInvoiceAdminfee.Size = new System.Drawing.Size(17, 24);
			chkInvoiceAdminfee.TabIndex = 209;
			chkInvoiceAdminfee.UseVisualStyleBackColor = true;

			chkPatDealsWithDentInc.DockingControl = null;
			chkPatDealsWithDentInc.Location = new System.Drawing.Point(9, 35);
			chkPatDealsWithDentInc.Name = "chkPatDealsWithDentInc";
			chkPatDealsWithDentInc.Size = new System.Drawing.Size(17, 24);
			chkPatDealsWithDentInc.TabIndex = 210;
			chkPatDealsWithDentInc.UseVisualStyleBackColor = true;
			chkPatDealsWithDentInc.Visible = false;
			chkPatDealsWithDentInc.Click += new System.EventHandler(chkPatDealsWithDentInc_Click);

			chkPatDoNotDealWithHygInc.DockingControl = null;
			chkPatDoNotDealWithHygInc.Location = new System.Drawing.Point(185, 31);
			chkPatDoNotDealWithHygInc.Name = "chkPatDoNotDealWithHygInc";
			chkPatDoNotDealWithHygInc.Size = new System.Drawing.Size(17, 24);
			chkPatDoNotDealWithHygInc.TabIndex = 210;
			chkPatDoNotDealWithHygInc.UseVisualStyleBackColor = true;
			chkPatDoNotDealWithHygInc.Visible = false;
			chkPatDoNotDealWithHygInc.Click += new System.EventHandler(chkPatDoNotDealWithHygInc_Click);

			lblUseAdminFee.Location = new System.Drawing.Point(230, 18);
			lblUseAdminFee.Name = "lblUseAdminFee";
			lblUseAdminFee.Size = new System.Drawing.Size(220, 16);
			lblUseAdminFee.TabIndex = 211;
			lblUseAdminFee.Text = "UseAdminFee";
			lblUseAdminFee.Visible = false;

			chkUseAdminFee.DockingControl = null;
			chkUseAdminFee.Location = new System.Drawing.Point(215, 13);
			chkUseAdminFee.Name = "chkUseAdminFee";
			chkUseAdminFee.Size = new System.Drawing.Size(17, 24);
			chkUseAdminFee.TabIndex = 209;
			chkUseAdminFee.UseVisualStyleBackColor = true;
			chkUseAdminFee.Visible = false;

			chkPaymentReject.DockingControl = null;
			chkPaymentReject.Location = new System.Drawing.Point(9, 73);
			chkPaymentReject.Name = "chkPaymentReject";
			chkPaymentReject.Size = new System.Drawing.Size(207, 17);
			chkPaymentReject.TabIndex = 1017;
			chkPaymentReject.Text = "Payment reject";
			chkPaymentReject.UseVisualStyleBackColor = true;
			chkPaymentReject.Click += new System.EventHandler(chkPaymentReject_Click);

			dtpPaymentRejectDate.Format = System.Windows.Forms.DateTimePickerFormat.Short;
			dtpPaymentRejectDate.Location = new System.Drawing.Point(201, 72);
			dtpPaymentRejectDate.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
			dtpPaymentRejectDate.MinDate = new System.DateTime(2024, 1, 1, 0, 0, 0, 0);
			dtpPaymentRejectDate.Name = "dtpPaymentRejectDate";
			dtpPaymentRejectDate.Size = new System.Drawing.Size(97, 20);
			dtpPaymentRejectDate.TabIndex = 1016;
			dtpPaymentRejectDate.Value = new System.DateTime(2025, 1, 1, 0, 0, 0, 0);
			dtpPaymentRejectDate.ValueChanged += new System.EventHandler(dtpPaymentRejectDate_ValueChanged);

			groupBox1.Controls.Add(dtpPaymentRejectDate);
			groupBox1.Controls.Add(chkPaymentReject);
			groupBox1.Controls.Add(txtAutogenAmount);
			groupBox1.Controls.Add(lblAutogenAmount);
			groupBox1.Controls.Add(txtAutogenProductNo);
			groupBox1.Controls.Add(lblAutogenProductNo);
			groupBox1.Controls.Add(chkAutogenHygien);
			groupBox1.Controls.Add(txtCostCenter);
			groupBox1.Controls.Add(lblCostCenter);
			groupBox1.Controls.Add(lblPatDoNotDealWithHygInc);
			groupBox1.Controls.Add(chkDirect);
			groupBox1.Controls.Add(chkPatDealsWithDentInc);
			groupBox1.Controls.Add(chkPatDoNotDealWithHygInc);
			groupBox1.Controls.Add(chkInvoiceAdminfee);
			groupBox1.Controls.Add(lblInvoiceAdminFee);
			groupBox1.Controls.Add(lblPatDealsWithDentInc);
			groupBox1.Controls.Add(lblUseAdminFee);
			groupBox1.Controls.Add(chkUseAdminFee);
			groupBox1.Location = new System.Drawing.Point(11, 327);
			groupBox1.Name = "groupBox1";
			groupBox1.Size = new System.Drawing.Size(562, 98);
			groupBox1.TabIndex = 213;
			groupBox1.TabStop = false;

			errorProvider.SetAllowEmpty(txtAutogenAmount, true);
			errorProvider.SetFieldType(txtAutogenAmount, OPUS.UI.General.FieldType.Text);
			txtAutogenAmount.Location = new System.Drawing.Point(473, 52);
			errorProvider.SetMaxSize(txtAutogenAmount, 0);
			errorProvider.SetMinSize(txtAutogenAmount, 0);
			txtAutogenAmount.Name = "txtAutogenAmount";
			txtAutogenAmount.Size = new System.Drawing.Size(80, 20);
			txtAutogenAmount.TabIndex = 1014;

			lblAutogenAmount.BorderColor = System.Drawing.Color.Black;
			lblAutogenAmount.BorderWidth = 1;
			lblAutogenAmount.Location = new System.Drawing.Point(411, 55);
			lblAutogenAmount.Name = "lblAutogenAmount";
			lblAutogenAmount.Size = new System.Drawing.Size(60, 15);
			lblAutogenAmount.TabIndex = 1013;
			lblAutogenAmount.Text = "Belopp:";

			errorProvider.SetAllowEmpty(txtAutogenProductNo, true);
			errorProvider.SetFieldType(txtAutogenProductNo, OPUS.UI.General.FieldType.Text);
			txtAutogenProductNo.Location = new System.Drawing.Point(300, 52);
			errorProvider.SetMaxSize(txtAutogenProductNo, 0);
			errorProvider.SetMinSize(txtAutogenProductNo, 0);
			txtAutogenProductNo.Name = "txtAutogenProductNo";
			txtAutogenProductNo.Size = new System.Drawing.Size(80, 20);
			txtAutogenProductNo.TabIndex = 1012;

			lblAutogenProductNo.BorderColor = System.Drawing.Color.Black;
			lblAutogenProductNo.BorderWidth = 1;
			lblAutogenProductNo.Location = new System.Drawing.Point(200, 55);
			lblAutogenProductNo.Name = "lblAutogenProductNo";
			lblAutogenProductNo.Size = new System.Drawing.Size(100, 15);
			lblAutogenProductNo.TabIndex = 1011;
			lblAutogenProductNo.Text = "Produktnummer:";

			chkAutogenHygien.DockingControl = null;
			chkAutogenHygien.Location = new System.Drawing.Point(9, 54);
			chkAutogenHygien.Name = "chkAutogenHygien";
			chkAutogenHygien.Size = new System.Drawing.Size(207, 17);
			chkAutogenHygien.TabIndex = 1010;
			chkAutogenHygien.Text = "Autoregistrer oppdekking";
			chkAutogenHygien.UseVisualStyleBackColor = true;

			errorProvider.SetAllowEmpty(txtCostCenter, true);
			errorProvider.SetFieldType(txtCostCenter, OPUS.UI.General.FieldType.Text);
			txtCostCenter.Location = new System.Drawing.Point(410, 15);
			errorProvider.SetMaxSize(txtCostCenter, 0);
			errorProvider.SetMinSize(txtCostCenter, 0);
			txtCostCenter.Name = "txtCostCenter";
			txtCostCenter.Size = new System.Drawing.Size(144, 20);
			txtCostCenter.TabIndex = 1008;
			txtCostCenter.Visible = false;

			lblCostCenter.BorderColor = System.Drawing.Color.Black;
			lblCostCenter.BorderWidth = 1;
			lblCostCenter.Location = new System.Drawing.Point(291, 18);
			lblCostCenter.Name = "lblCostCenter";
			lblCostCenter.Size = new System.Drawing.Size(100, 16);
			lblCostCenter.TabIndex = 1009;
			lblCostCenter.Text = "Cost center";
			lblCostCenter.Visible = false;

			chkDirect.DockingControl = null;
			chkDirect.Location = new System.Drawing.Point(9, 31);
			chkDirect.Name = "chkDirect";
			chkDirect.Size = new System.Drawing.Size(17, 24);
			chkDirect.TabIndex = 213;
			chkDirect.UseVisualStyleBackColor = true;
			chkDirect.Visible = false;
			chkDirect.Click += new System.EventHandler(chkDirect_Click);

			groupBox4.Controls.Add(lblTreatmentlist);
			groupBox4.Controls.Add(lblPricelist);
			groupBox4.Controls.Add(cboTreatmentlist);
			groupBox4.Controls.Add(cboPricelist);
			groupBox4.Location = new System.Drawing.Point(11, 260);
			groupBox4.Name = "groupBox4";
			groupBox4.Size = new System.Drawing.Size(304, 69);
			groupBox4.TabIndex = 214;
			groupBox4.TabStop = false;

			lblTreatmentlist.BorderColor = System.Drawing.Color.Black;
			lblTreatmentlist.BorderWidth = 1;
			lblTreatmentlist.Location = new System.Drawing.Point(6, 44);
			lblTreatmentlist.Name = "lblTreatmentlist";
			lblTreatmentlist.Size = new System.Drawing.Size(96, 15);
			lblTreatmentlist.TabIndex = 3;
			lblTreatmentlist.Text = "Treatmentlist";

			lblPricelist.BorderColor = System.Drawing.Color.Black;
			lblPricelist.BorderWidth = 1;
			lblPricelist.Location = new System.Drawing.Point(6, 19);
			lblPricelist.Name = "lblPricelist";
			lblPricelist.Size = new System.Drawing.Size(96, 15);
			lblPricelist.TabIndex = 2;
			lblPricelist.Text = "Pricelist";

			errorProvider.SetAllowEmpty(cboTreatmentlist, true);
			cboTreatmentlist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(cboTreatmentlist, OPUS.UI.General.FieldType.Text);
			cboTreatmentlist.FormattingEnabled = true;
			cboTreatmentlist.IntegralHeight = false;
			cboTreatmentlist.Location = new System.Drawing.Point(106, 41);
			errorProvider.SetMaxSize(cboTreatmentlist, 0);
			errorProvider.SetMinSize(cboTreatmentlist, 0);
			cboTreatmentlist.Name = "cboTreatmentlist";
			cboTreatmentlist.Size = new System.Drawing.Size(172, 21);
			cboTreatmentlist.TabIndex = 1;
			cboTreatmentlist.SelectedIndexChanged += new System.EventHandler(cboTreatmentlist_SelectedIndexChanged);

			errorProvider.SetAllowEmpty(cboPricelist, true);
			cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(cboPricelist, OPUS.UI.General.FieldType.Text);
			cboPricelist.FormattingEnabled = true;
			cboPricelist.IntegralHeight = false;
			cboPricelist.Location = new System.Drawing.Point(106, 14);
			errorProvider.SetMaxSize(cboPricelist, 0);
			errorProvider.SetMinSize(cboPricelist, 0);
			cboPricelist.Name = "cboPricelist";
			cboPricelist.Size = new System.Drawing.Size(172, 21);
			cboPricelist.TabIndex = 0;
			cboPricelist.SelectedIndexChanged += new System.EventHandler(cboPricelist_SelectedIndexChanged);

			grpContact.Location = new System.Drawing.Point(6, 81);
			grpContact.Name = "grpContact";
			grpContact.Size = new System.Drawing.Size(388, 77);
			grpContact.TabIndex = 215;
			grpContact.TabStop = false;
			grpContact.Text = "Contact";

			lblRegisteredOffice.BorderColor = System.Drawing.Color.Black;
			lblRegisteredOffice.BorderWidth = 1;
			lblRegisteredOffice.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			lblRegisteredOffice.Location = new System.Drawing.Point(13, 65);
			lblRegisteredOffice.Name = "lblRegisteredOffice";
			lblRegisteredOffice.Size = new System.Drawing.Size(100, 13);
			lblRegisteredOffice.TabIndex = 216;
			lblRegisteredOffice.Text = "Org. Säte";
			lblRegisteredOffice.Visible = false;

			errorProvider.SetAllowEmpty(txtRegisteredOffice, true);
			errorProvider.SetFieldType(txtRegisteredOffice, OPUS.UI.General.FieldType.Text);
			txtRegisteredOffice.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			txtRegisteredOffice.Location = new System.Drawing.Point(111, 62);
			errorProvider.SetMaxSize(txtRegisteredOffice, 0);
			errorProvider.SetMinSize(txtRegisteredOffice, 0);
			txtRegisteredOffice.Name = "txtRegisteredOffice";
			txtRegisteredOffice.Size = new System.Drawing.Size(273, 20);
			txtRegisteredOffice.TabIndex = 3;
			txtRegisteredOffice.Visible = false;

			grpExport.Controls.Add(chkRollbackFeesForCredicare);
			grpExport.Controls.Add(cmdSelectFolder);
			grpExport.Controls.Add(txtExportFilePath);
			grpExport.Controls.Add(chkExportInvoicesForAllBussines);
			grpExport.Controls.Add(gbExportRules);
			grpExport.Controls.Add(cboExportFileType);
			grpExport.Controls.Add(lblExportFileType);
			grpExport.Controls.Add(lblExportFilePath);
			grpExport.Location = new System.Drawing.Point(11, 416);
			grpExport.Name = "grpExport";
			grpExport.Size = new System.Drawing.Size(562, 87);
			grpExport.TabIndex = 215;
			grpExport.TabStop = false;

			chkRollbackFeesForCredicare.AutoSize = true;
			chkRollbackFeesForCredicare.DockingControl = null;
			chkRollbackFeesForCredicare.Enabled = true;
			chkRollbackFeesForCredicare.Location = new System.Drawing.Point(10, 58);
			chkRollbackFeesForCredicare.Name = "chkRollbackFeesForCredicare";
			chkRollbackFeesForCredicare.Size = new System.Drawing.Size(151, 17);
			chkRollbackFeesForCredicare.TabIndex = 1007;
			chkRollbackFeesForCredicare.Text = "RollbackFeesForCredicare";
			chkRollbackFeesForCredicare.UseVisualStyleBackColor = true;
			chkRollbackFeesForCredicare.Visible = false;

			cmdSelectFolder.DockingControl = null;
			cmdSelectFolder.Location = new System.Drawing.Point(257, 15);
			cmdSelectFolder.Name = "cmdSelectFolder";
			cmdSelectFolder.Size = new System.Drawing.Size(21, 19);
			cmdSelectFolder.TabIndex = 1006;
			cmdSelectFolder.Text = "...";
			cmdSelectFolder.UseVisualStyleBackColor = true;
			cmdSelectFolder.Click += new System.EventHandler(cmdSelectFolder_Click);

			errorProvider.SetAllowEmpty(txtExportFilePath, true);
			errorProvider.SetFieldType(txtExportFilePath, OPUS.UI.General.FieldType.Text);
			txtExportFilePath.Location = new System.Drawing.Point(106, 15);
			errorProvider.SetMaxSize(txtExportFilePath, 0);
			errorProvider.SetMinSize(txtExportFilePath, 0);
			txtExportFilePath.Name = "txtExportFilePath";
			txtExportFilePath.Size = new System.Drawing.Size(145, 20);
			txtExportFilePath.TabIndex = 1005;

			chkExportInvoicesForAllBussines.AutoSize = true;
			chkExportInvoicesForAllBussines.Checked = true;
			chkExportInvoicesForAllBussines.CheckState = System.Windows.Forms.CheckState.Checked;
			chkExportInvoicesForAllBussines.DockingControl = null;
			chkExportInvoicesForAllBussines.Enabled = false;
			chkExportInvoicesForAllBussines.Location = new System.Drawing.Point(10, 64);
			chkExportInvoicesForAllBussines.Name = "chkExportInvoicesForAllBussines";
			chkExportInvoicesForAllBussines.Size = new System.Drawing.Size(164, 17);
			chkExportInvoicesForAllBussines.TabIndex = 1003;
			chkExportInvoicesForAllBussines.Text = "ExportInvoicesForAllBussines";
			chkExportInvoicesForAllBussines.UseVisualStyleBackColor = true;

			gbExportRules.Controls.Add(cboExportStatus);
			gbExportRules.Controls.Add(dtpExportInvoiceDate);
			gbExportRules.Controls.Add(chkRollbackFeesForCredicare);
			gbExportRules.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			gbExportRules.Location = new System.Drawing.Point(284, 7);
			gbExportRules.Name = "gbExportRules";
			gbExportRules.Size = new System.Drawing.Size(272, 75);
			gbExportRules.TabIndex = 1002;
			gbExportRules.TabStop = false;
			gbExportRules.Text = "ExportRules";

			errorProvider.SetAllowEmpty(cboExportStatus, true);
			errorProvider.SetFieldType(cboExportStatus, OPUS.UI.General.FieldType.Text);
			cboExportStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			cboExportStatus.FormattingEnabled = true;
			cboExportStatus.IntegralHeight = false;
			cboExportStatus.Location = new System.Drawing.Point(10, 15);
			errorProvider.SetMaxSize(cboExportStatus, 0);
			errorProvider.SetMinSize(cboExportStatus, 0);
			cboExportStatus.Name = "cboExportStatus";
			cboExportStatus.Size = new System.Drawing.Size(256, 21);
			cboExportStatus.TabIndex = 0;
			cboExportStatus.SelectedIndexChanged += new System.EventHandler(cboExportStatus_SelectedIndexChanged);

			dtpExportInvoiceDate.CalendarDimensions = new System.Drawing.Size(3, 2);
			dtpExportInvoiceDate.Location = new System.Drawing.Point(169, 38);
			dtpExportInvoiceDate.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
			dtpExportInvoiceDate.MinDate = new System.DateTime(2016, 1, 1, 0, 0, 0, 0);
			dtpExportInvoiceDate.Name = "dtpExportInvoiceDate";
			dtpExportInvoiceDate.Size = new System.Drawing.Size(97, 20);
			dtpExportInvoiceDate.TabIndex = 1;
			dtpExportInvoiceDate.Value = new System.DateTime(2016, 1, 1, 0, 0, 0, 0);
			dtpExportInvoiceDate.Visible = false;

			errorProvider.SetAllowEmpty(cboExportFileType, true);
			cboExportFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(cboExportFileType, OPUS.UI.General.FieldType.Text);
			cboExportFileType.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			cboExportFileType.IntegralHeight = false;
			cboExportFileType.ItemHeight = 13;
			cboExportFileType.Location = new System.Drawing.Point(106, 38);
			errorProvider.SetMaxSize(cboExportFileType, 0);
			errorProvider.SetMinSize(cboExportFileType, 0);
			cboExportFileType.Name = "cboExportFileType";
			cboExportFileType.Size = new System.Drawing.Size(145, 21);
			cboExportFileType.TabIndex = 303;
			cboExportFileType.SelectedIndexChanged += new System.EventHandler(cboExportFileType_SelectedIndexChanged);

			lblExportFileType.BorderColor = System.Drawing.Color.Black;
			lblExportFileType.BorderWidth = 1;
			lblExportFileType.Location = new System.Drawing.Point(7, 41);
			lblExportFileType.Name = "lblExportFileType";
			lblExportFileType.Size = new System.Drawing.Size(148, 14);
			lblExportFileType.TabIndex = 67;
			lblExportFileType.Text = "ExportFileType";

			lblExportFilePath.BorderColor = System.Drawing.Color.Black;
			lblExportFilePath.BorderWidth = 1;
			lblExportFilePath.Location = new System.Drawing.Point(7, 18);
			lblExportFilePath.Name = "lblExportFilePath";
			lblExportFilePath.Size = new System.Drawing.Size(148, 14);
			lblExportFilePath.TabIndex = 66;
			lblExportFilePath.Text = "ExportFilePath";

			groupBox6.Controls.Add(lblPreblockmodellist);
			groupBox6.Controls.Add(lblBookingmodellistInternet);
			groupBox6.Controls.Add(lblBookingModellist);
			groupBox6.Controls.Add(cboPreblockmodellist);
			groupBox6.Controls.Add(cboBookingmodellistInternet);
			groupBox6.Controls.Add(cboBookingModellist);
			groupBox6.Location = new System.Drawing.Point(150, 4);
			groupBox6.Name = "groupBox6";
			groupBox6.Size = new System.Drawing.Size(421, 92);
			groupBox6.TabIndex = 216;
			groupBox6.TabStop = false;

			lblPreblockmodellist.BorderColor = System.Drawing.Color.Black;
			lblPreblockmodellist.BorderWidth = 1;
			lblPreblockmodellist.Location = new System.Drawing.Point(6, 69);
			lblPreblockmodellist.Name = "lblPreblockmodellist";
			lblPreblockmodellist.Size = new System.Drawing.Size(143, 24);
			lblPreblockmodellist.TabIndex = 3;
			lblPreblockmodellist.Text = "Preblocklist";

			lblBookingmodellistInternet.BorderColor = System.Drawing.Color.Black;
			lblBookingmodellistInternet.BorderWidth = 1;
			lblBookingmodellistInternet.Location = new System.Drawing.Point(6, 42);
			lblBookingmodellistInternet.Name = "lblBookingmodellistInternet";
			lblBookingmodellistInternet.Size = new System.Drawing.Size(143, 24);
			lblBookingmodellistInternet.TabIndex = 3;
			lblBookingmodellistInternet.Text = "Bookinglist web";

			lblBookingModellist.BorderColor = System.Drawing.Color.Black;
			lblBookingModellist.BorderWidth = 1;
			lblBookingModellist.Location = new System.Drawing.Point(6, 16);
			lblBookingModellist.Name = "lblBookingModellist";
			lblBookingModellist.Size = new System.Drawing.Size(133, 24);
			lblBookingModellist.TabIndex = 2;
			lblBookingModellist.Text = "Bookinglist";

			errorProvider.SetAllowEmpty(cboPreblockmodellist, true);
			cboPreblockmodellist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(cboPreblockmodellist, OPUS.UI.General.FieldType.Text);
			cboPreblockmodellist.FormattingEnabled = true;
			cboPreblockmodellist.IntegralHeight = false;
			cboPreblockmodellist.Location = new System.Drawing.Point(155, 66);
			errorProvider.SetMaxSize(cboPreblockmodellist, 0);
			errorProvider.SetMinSize(cboPreblockmodellist, 0);
			cboPreblockmodellist.Name = "cboPreblockmodellist";
			cboPreblockmodellist.Size = new System.Drawing.Size(151, 21);
			cboPreblockmodellist.TabIndex = 1;
			cboPreblockmodellist.SelectedIndexChanged += new System.EventHandler(cboPreblockmodellist_SelectedIndexChanged);

			errorProvider.SetAllowEmpty(cboBookingmodellistInternet, true);
			cboBookingmodellistInternet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(cboBookingmodellistInternet, OPUS.UI.General.FieldType.Text);
			cboBookingmodellistInternet.FormattingEnabled = true;
			cboBookingmodellistInternet.IntegralHeight = false;
			cboBookingmodellistInternet.Location = new System.Drawing.Point(155, 39);
			errorProvider.SetMaxSize(cboBookingmodellistInternet, 0);
			errorProvider.SetMinSize(cboBookingmodellistInternet, 0);
			cboBookingmodellistInternet.Name = "cboBookingmodellistInternet";
			cboBookingmodellistInternet.Size = new System.Drawing.Size(151, 21);
			cboBookingmodellistInternet.TabIndex = 1;
			cboBookingmodellistInternet.SelectedIndexChanged += new System.EventHandler(cboBookingmodellistInternet_SelectedIndexChanged);

			errorProvider.SetAllowEmpty(cboBookingModellist, true);
			cboBookingModellist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(cboBookingModellist, OPUS.UI.General.FieldType.Text);
			cboBookingModellist.FormattingEnabled = true;
			cboBookingModellist.IntegralHeight = false;
			cboBookingModellist.Location = new System.Drawing.Point(155, 14);
			errorProvider.SetMaxSize(cboBookingModellist, 0);
			errorProvider.SetMinSize(cboBookingModellist, 0);
			cboBookingModellist.Name = "cboBookingModellist";
			cboBookingModellist.Size = new System.Drawing.Size(151, 21);
			cboBookingModellist.TabIndex = 0;
			cboBookingModellist.SelectedIndexChanged += new System.EventHandler(cboBookingmodellist_SelectedIndexChanged);

			AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			ClientSize = new System.Drawing.Size(991, 630);
			MaximizeBox = false;
			MinimizeBox = false;
			Name = "frmEnterprise";
			Text = "Enterprise";
			KeyDown += new System.Windows.Forms.KeyEventHandler(frmEnterPrise_KeyDown);

			panel1.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)opusPictureBox1).EndInit();
			opusGroupBox5.ResumeLayout(false);
			opusGroupBox5.PerformLayout();
			panelOther.ResumeLayout(false);
			grpAddress.ResumeLayout(false);
			grpAddress.PerformLayout();
			grbHeader.ResumeLayout(false);
			grbPicture.ResumeLayout(false);
			fraDetails.ResumeLayout(false);
			fraDetails.PerformLayout();
			grbStatus.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)errorProvider).EndInit();
			groupBox2.ResumeLayout(false);
			groupBox2.PerformLayout();
			groupBox3.ResumeLayout(false);
			groupBox3.PerformLayout();
			groupBox5.ResumeLayout(false);
			groupBox5.PerformLayout();
			groupBox1.ResumeLayout(false);
			groupBox1.PerformLayout();
			groupBox4.ResumeLayout(false);
			grpExport.ResumeLayout(false);
			grpExport.PerformLayout();
			gbExportRules.ResumeLayout(false);
			groupBox6.ResumeLayout(false);
			ResumeLayout(false);
			PerformLayout();
		}

		/// <summary>
		/// Only F1 is handled, opening the help topic for this form; every other key is left alone.
		/// </summary>
		private void frmEnterPrise_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			// Help
			if (e.KeyCode == System.Windows.Forms.Keys.F1) 
			{
				HelpActivator.ShowHelp(this,"131");       
			}
		}

        /// <summary>
        /// Invoke is called directly on the event, so a handler must be attached to
        /// cbo_IndexChanged before any combo selection changes, including changes made while the
        /// lists are filled. Otherwise a NullReferenceException escapes, because these forwarders
        /// have no try/catch.
        /// </summary>
        private void cboPricelist_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            cbo_IndexChanged.Invoke(sender, e);
        }
		private void cboBookingmodellist_SelectedIndexChanged(object sender, EventArgs e)
		{
			cbo_IndexChanged.Invoke(sender, e);
		}
		private void cboBookingmodellistInternet_SelectedIndexChanged(object sender, EventArgs e)
		{
			cbo_IndexChanged.Invoke(sender, e);
		}
		private void cboPreblockmodellist_SelectedIndexChanged(object sender, EventArgs e)
		{
			cbo_IndexChanged.Invoke(sender, e);
		}
		private void cboTreatmentlist_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            cbo_IndexChanged.Invoke(sender, e);
        }
		/// <summary>
		/// Keeps the two checkboxes opposite. If chkDirect becomes checked, chkPatDealsWithDentInc
		/// is set to unchecked before the event is raised, so handlers already see both new states.
		/// </summary>
		private void chkDirect_Click(object sender, System.EventArgs e)
		{
			try
			{
				chkPatDealsWithDentInc.Checked = !((OPUS.UI.General.OpusCheckBox)sender).Checked;
				PatDealsWithDentInc_Click(sender, e);
			}
			catch (System.Exception ex){HandleError(ex);}
		}		
		/// <summary>
		/// The event is raised first and chkDirect is flipped afterwards. Handlers therefore still
		/// see chkDirect's old state. For example, checking this box leaves chkDirect checked until
		/// after the handlers return, and only then clears it.
		/// </summary>
		private void chkPatDealsWithDentInc_Click(object sender, System.EventArgs e)
		{
			try
			{
				PatDealsWithDentInc_Click(sender, e);
				chkDirect.Checked = !((OPUS.UI.General.OpusCheckBox)sender).Checked;
			}
			catch (System.Exception ex){HandleError(ex);}
		}
		private void chkPatDoNotDealWithHygInc_Click(object sender, System.EventArgs e)
		{
			try
			{
				PatDoNotDealWithHygInc_Click(sender, e);
			}
			catch (System.Exception ex){HandleError(ex);}
		}		
		private void chkUseAdminFee_Click(object sender, System.EventArgs e)
		{
			try
			{
				UseAdminFee_Click(sender, e);
			}
			catch (System.Exception ex){HandleError(ex);}
		}
		/// <summary>
		/// Uses a null-conditional invoke, so clicking with no subscriber does nothing instead of
		/// throwing.
		/// </summary>
		private void chkPaymentReject_Click(object sender, EventArgs e)
		{
			try
			{
				PaymentReject_Click?.Invoke(sender, e);
			}
			catch (System.Exception ex) { HandleError(ex); }
		}
		/// <summary>
		/// Also guarded with a null-conditional invoke; any handler exception goes to HandleError.
		/// </summary>
		private void dtpPaymentRejectDate_ValueChanged(object sender, EventArgs e)
		{
			try
			{
				PaymentRejectDate_ValueChanged?.Invoke(sender, e);
			}
			catch (System.Exception ex) { HandleError(ex); }
		}
		/// <summary>
		/// The New, Save and Delete buttons are bound to the Service entity with the HasAccess
		/// permission. The payment reject checkbox and date picker are bound to the KEP entity with
		/// the Update permission. Each of these controls is registered through the same three
		/// calls: SetEntity, SetPermission and SetState.
		/// </summary>
		private void SetPermissions()
		{
			//query permission manager and set component properties
			permissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance().Permission, OPUS.Main.Entity.Service, OPUS.Main.Permission.HasAccess);

			//new
			permissionProvider.SetEntity(buttonPanel1.New_Button, OPUS.Main.Entity.Service);
			permissionProvider.SetPermission(buttonPanel1.New_Button, OPUS.Main.Permission.HasAccess);
			permissionProvider.SetState(buttonPanel1.New_Button, true);

			//save
			permissionProvider.SetEntity(buttonPanel1.Save_Button, OPUS.Main.Entity.Service);
			permissionProvider.SetPermission(buttonPanel1.Save_Button, OPUS.Main.Permission.HasAccess);
			permissionProvider.SetState(buttonPanel1.Save_Button, true);

			//delete
			permissionProvider.SetEntity(buttonPanel1.Delete_Button, OPUS.Main.Entity.Service);
			permissionProvider.SetPermission(buttonPanel1.Delete_Button, OPUS.Main.Permission.HasAccess);
			permissionProvider.SetState(buttonPanel1.Delete_Button, true);

			// kep permission - PaymentReject
			PermissionProvider.SetState(chkPaymentReject, true);
			PermissionProvider.SetEntity(chkPaymentReject, OPUS.Main.Entity.KEP);
			PermissionProvider.SetPermission(chkPaymentReject, OPUS.Main.Permission.Update);

			// kep permission - PaymentRejectDate
			PermissionProvider.SetState(dtpPaymentRejectDate, true);
			PermissionProvider.SetEntity(dtpPaymentRejectDate, OPUS.Main.Entity.KEP);
			PermissionProvider.SetPermission(dtpPaymentRejectDate, OPUS.Main.Permission.Update);
		}


		/// <summary>
		/// All assignments share one try block whose catch discards errors. If one resource lookup
		/// throws, that label and every label after it keep their design-time text, while those
		/// already set stay translated.
		/// </summary>
		private void Translate() 
		{
			try 
			{
				lblCompanyName.Text = OPUS.UI.Main.Properties.Resources.frmOrganization_lblEnterpriseName_Text+":"; 
				// GetString receives "Enterprise" as the text to use when the resource key yields
				// nothing.
				this.Text = GetString("ResText_Enterprise", "Enterprise", false);  

				opusLabel7.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblProfession_Text;

                lblPatDealsWithDentInc.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkDirect_Text; 
				lblPatDoNotDealWithHygInc.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblPatDoNotDealWithHygInc_Text_KELA; 

				lblAbsenteeFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblAbsenteeFee_Text;
				lblReminderFee2.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblReminderFee2_Text; 
				lblInvoiceAdminFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkAdmFee_Text;
				lblMinLoss.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblMinLoss_Text;
				lblDaysBeforeInterest.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysBeforeInterest_Text;

				lblMinInterestFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblMinInterestFee_Text;
				lblInterestRate.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblInterestRate_Text;
				   
				lblDeptRecoveryFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDeptRecoveryFee_Text;   			
				lblReminderFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblReminderFee_Text; 
			    lblInvoiceFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblInvoiceFee_Text; 			    
			    lblDaysReminder.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysReminder_Text;     
			    lblDaysToDeptRecovery.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysToDeptRecovery_Text; 
			    lblDaysDueToReminder2.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysDueToReminder2_Text; 
			    lblDaysDueToReminder1.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysDueToReminder1_Text; 
			    lblDaysToDue.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysToDue_Text; 
			  			        						
				lblTreatmentlist.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblTreatmentList_Text; 
			    lblPricelist.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblPriceList_Text; 

			    grpContact.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_grpContact_Text;

			    optPlus.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_optPlus_Text;
				optBank.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_optBank_Text;
				lblCostCenter.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblCostCenter_Text;

				lblExportFilePath.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblExportFilePath_Text;
				lblExportFileType.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblExportFileType_Text;

				gbExportRules.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_gbExportRules_Text;
				chkExportInvoicesForAllBussines.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkExportInvoicesForAllBussines_Text;
				chkRollbackFeesForCredicare.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkRollbackFeesForeCredicare_Text;

				lblBookingModellist.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblBookingModellist_Text;
				lblBookingmodellistInternet.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblBookingmodellistInternet_Text;
				lblPreblockmodellist.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblPreblockmodellist_Text;

				chkAutogenHygien.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_AutogenHygien;
				// The colon is appended here because the resource strings for product number and
				// amount carry none.
				lblAutogenProductNo.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_ProductNo + ":"; 
				lblAutogenAmount.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_Amount + ":"; 
				chkPaymentReject.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_PaymentRejectDate;
			}
			catch
			{
				//Ignore errors
			}
		}

		/// <summary>
		/// Passes the event on unchanged and sends any handler exception to HandleError.
		/// </summary>
		private void optExportInvoiceStatus_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				optExportInvoiceStatus_Click(sender, e);
			}
			catch (System.Exception ex){HandleError(ex);}
		}

		/// <summary>
		/// The dialog result is not checked: the text box takes whatever SelectedPath holds after
		/// the dialog closes. WriteValue then pushes the new text to the data source at once,
		/// rather than waiting for the binding's normal update. Only the first binding is written.
		/// </summary>
		private void cmdSelectFolder_Click(object sender, System.EventArgs e)
		{
			folderBrowserDialog1.SelectedPath = txtExportFilePath.Text;
			folderBrowserDialog1.ShowDialog();
			txtExportFilePath.Text = folderBrowserDialog1.SelectedPath;
			// With no bindings, the path stays only in the text box.
			if (txtExportFilePath.DataBindings.Count > 0)
			{
				txtExportFilePath.DataBindings[0].WriteValue();
			}

		}

		/// <summary>
		/// The subscriber is notified before the controls are adjusted, so it sees the enabled
		/// state of the previous format. The selection is matched by comparing the displayed text
		/// with the resource names of the formats.
		/// </summary>
		private void cboExportFileType_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				cboExportFileType_IndexChanged(sender, e);
				// For Credicare the path is cleared and locked, and the rollback option is
				// offered.
				if (cboExportFileType.Text == OPUS.BusinessLogic.Properties.Resources.ExportFormatCredicare)
				{
					txtExportFilePath.Text = "";
					txtExportFilePath.Enabled = false;
					cmdSelectFolder.Enabled = false;
					// Offer the user to compensate or renormalize actual creditcare fees
					chkRollbackFeesForCredicare.Visible = true;
				}else if (cboExportFileType.Text == OPUS.BusinessLogic.Properties.Resources.ExportFormatSveaFinans || cboExportFileType.Text == OPUS.BusinessLogic.Properties.Resources.ExportFormatPayzmart || cboExportFileType.Text == OPUS.BusinessLogic.Properties.Resources.ExportFormatPayEx || cboExportFileType.Text == OPUS.BusinessLogic.Properties.Resources.ExportFormatRivr)
				{
					txtExportFilePath.Text = "";
					txtExportFilePath.Enabled = false;
					cmdSelectFolder.Enabled = false;
					chkRollbackFeesForCredicare.Visible = false;
				}
				else
				{
					// Any other format unlocks the path but does not restore text cleared by an
					// earlier choice; the user must enter or pick it again.
					txtExportFilePath.Enabled = true;
					cmdSelectFolder.Enabled = true;
					chkRollbackFeesForCredicare.Visible = false;
				}
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void cboExportStatus_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				// A handler must be attached, since the event is invoked without a null check; the
				// resulting exception is caught and passed to HandleError.
				cboExportStatus_IndexChanged(sender, e); 
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		// helper routine, to setup control for org code
		private void SetupOrgCode()
        {
			// org code
			txtInitials.Location = new System.Drawing.Point(340, 39);
			// Reuses the hidden initials box as the org code field: it is moved up beside the org
			// number, limited to 5 characters and shown with its label. txtOrgNo is narrowed to
			// 154 pixels so the two fit on one row.
			txtInitials.MaxLength = 5;
			txtInitials.Visible = true;
			lblInitials.Location = new System.Drawing.Point(277, 42);
			lblInitials.Visible = true;
			lblInitials.Text = OPUS.UI.Main.Properties.Resources.frmEnterPrise_Org_Code;
			txtOrgNo.Size = new System.Drawing.Size(154,20);
		}

	}
}
