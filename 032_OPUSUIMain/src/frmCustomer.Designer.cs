#pragma warning disable 1591

using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using OPUS.Main;

namespace OPUS.UI.Main
{

	internal class frmCustomer : frmCustomerBase
	{
		public OpusGroupBox grpSpeciality;
		internal OpusCheckBox chkOrthodontics;
		internal OpusCheckBox chkPeriodontics;
		internal OpusCheckBox chkOralProsthetics;
		internal OpusCheckBox chkOralRadiology;
		internal OpusCheckBox chkCariology;
		internal GroupBox groupBox1;
		public OpusButton cmdAddGroup;
		public OpusButton cmdRemoveGroup;
		public OpusListBox lstCustomerGroups;
		public OpusTextBox txtSocialSecurityOffice;
		public OpusLabel lblSocialSecurityOfficeNo;
		internal OpusGroupBox grbCTakt;
		private OpusLabel lblCTaktUsername;
		internal OpusTextBox txtCTaktUsername;
		private OpusGroupBox groupBox2;
		internal OpusButton btnSocialsecurityOffice;
		public OpusTextBox txtHPRNumber;
		internal OpusLabel lblHPRNumber;
		internal OpusGroupBox grpBoxHPRNumber;
		internal OpusGroupBox grpCountySettings;
		internal OpusLabel lblDentistFee;
		internal OpusLabel lblCountyPriceList;
		internal OpusTextBox txtHygienistFee;
		internal OpusLabel lblHygienistFee;
		internal OpusTextBox txtDentistFee;
		internal OpusLabel lblCountyTreatmentListHygienist;
		internal OpusLabel lblCountyTreatmentListDentist;
		internal OpusCheckBox chkCheckCertificateNr;
		internal OpusCheckBox chkDemandCertificateNr;
		internal OpusLabel lblRegExCertificateNr;
		internal OpusTextBox txtRegExCertificateNr;
		internal OpusLabel lblWarningLevel;
		internal OpusLabel lblPreliminaryAssessmentLevel;
		internal OpusTextBox txtWarningLevel;
		internal OpusTextBox txtPreliminaryAssessmentLevel;
		internal OpusLabel lblPeriodStart;
		internal OpusRadioButton radioLastUS;
		internal OpusRadioButton radioStartOfYear;
		internal OpusComboBox cboCountyTreatmentListHygienist;
		internal OpusComboBox cboCountyTreatmentListDentist;
		internal OpusComboBox cboCountyPriceList;
		private OpusGroupBox grpNumberOfCertificate;
		private OpusGroupBox grpPrelAss;
		internal OpusCheckBox chkEndodontics;
		public OpusGroupBox grpInvoiceExport;
		public OpusRadioButton radioTaxa;
		public OpusRadioButton radioPriceCode;
		public OpusRadioButton radioProductID;
		internal OpusCheckBox chkDemandSpecialCondition;
		internal OpusGroupBox grpCareModel;
		internal OpusComboBox cboCareModel;
		public OpusCheckBox chkMarkPatientInvoicesAsFinal;
		internal OpusGroupBox grpMunter;
		public OpusTextBox txtMunterMotivationCodes;
		private OpusLabel lblMunterMotivationCodes;
		internal OpusCheckBox chkOralSurgery;
		private System.ComponentModel.IContainer components;
		private OpusLabel lblHerID;
        public OpusCheckBox chkIncludeHsaID;
        internal ctrlCommunicationParty ctrlCommunicationParty;

		public event System.EventHandler Speciality_Click;
		public event System.EventHandler AddGroup_Click;
		public event System.EventHandler RemoveGroup_Click;
		public event System.EventHandler CTaktUsername_Changed;
		public event System.EventHandler SocialsecurityOffice_Click;
		public event System.EventHandler InvoicingRefNo_Click;
		#region  Windows Form Designer generated code 

		public frmCustomer()
		{
            
			InitializeComponent();
            this.lblHerID.Visible = true;
			Translate();
			permissionProvider.SetEntity(buttonPanel1.New_Button, Entity.Customer);
			permissionProvider.SetPermission(buttonPanel1.New_Button, Permission.Create);
			permissionProvider.SetState(buttonPanel1.New_Button, true);

			var country = OPUS.Global.OpusGlobal.Instance().App.Country;
			if (country != OpusCountry.Sweden && country == OpusCountry.NorwayWithLSF)
			{
				lblHPRNumber.AutoSize = true;
				lblHPRNumber.Text = Properties.Resources.SFNumber;
				txtHPRNumber.SizeChanged += TxtHprNumberOnSizeChanged;
				grpBoxHPRNumber.SizeChanged += TxtHprNumberOnSizeChanged;
				var width = grpBoxHPRNumber.Width;
				width = width - (grpBoxHPRNumber.Padding.Left + grpBoxHPRNumber.Padding.Right);
				width = width - (lblHPRNumber.Margin.Left + lblHPRNumber.Margin.Right +
					txtHPRNumber.Margin.Right +
					txtHPRNumber.Margin.Left);
				width = width - lblHPRNumber.Width;
				txtHPRNumber.Width = width;
				txtHPRNumber.Left = lblHPRNumber.Right + lblHPRNumber.Margin.Right;
			}
		}

		void TxtHprNumberOnSizeChanged(object sender, System.EventArgs eventArgs)
		{
		}

		private void Translate()
		{
			grpSpeciality.Text = Properties.Resources.frmCustomer_grpSpeciality_Text;
			chkOralRadiology.Text = Properties.Resources.frmCustomer_chkOralRadiology_Text;
			chkCariology.Text = Properties.Resources.frmCustomer_chkCariology_Text;
			chkPeriodontics.Text = Properties.Resources.frmCustomer_chkPeriodontics_Text;
			chkOralProsthetics.Text = Properties.Resources.frmCustomer_chkOralProsthetics_Text;
			chkOrthodontics.Text = Properties.Resources.frmCustomer_chkOrthodontics_Text;
			chkOralSurgery.Text = Properties.Resources.frmCustomer_chkOralSurgery_Text;
			lblSocialSecurityOfficeNo.Text = Properties.Resources.frmCustomer_lblSocialSecurityOfficeNo_Text;
			opusLabel7.Text = Resources.frmBusiness_lblProfession_Text;
			groupBox1.Text = Resources.frmPatientBase_Frame1_Text;
			lblCTaktUsername.Text = Properties.Resources.frmCustomer_lblCTaktUsername_Text;
			groupBox2.Text = Resources.frmBusiness_grpContact_Text;
			chkEndodontics.Text = Properties.Resources.frmCustomer_chkEndodontics_Text;
			chkIncludeHsaID.Text = Properties.Resources.frmCustomer_chkIncludeHsaID;
			grpPrelAss.Text = "Förhandsbedömning";
			grpNumberOfCertificate.Text = "Intygsnummer";
			grpCountySettings.Text = "Nödvändig tandvård";
		}

		internal void FillCboCareModel()
		{
			cboCareModel.Items.Clear();

			var strCombo = new[] { "",
				  "1, Stationär klinik",
				  "2, Fullt utrustad mobil klinik",
					  "3, Hemtandvård" ,
					  "4, Akut hemtandvård"
					   };
			cboCareModel.Items.AddRange(strCombo);
		}

		//Required by the Windows Form Designer
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            this.grpSpeciality = new OpusGroupBox();
            this.chkEndodontics = new OpusCheckBox();
            this.chkOralRadiology = new OpusCheckBox();
            this.chkCariology = new OpusCheckBox();
            this.chkPeriodontics = new OpusCheckBox();
            this.chkOralProsthetics = new OpusCheckBox();
            this.chkOrthodontics = new OpusCheckBox();
            this.chkOralSurgery = new OpusCheckBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.lstCustomerGroups = new OpusListBox();
            this.cmdRemoveGroup = new OpusButton();
            this.cmdAddGroup = new OpusButton();
            this.txtSocialSecurityOffice = new OpusTextBox();
            this.lblSocialSecurityOfficeNo = new OpusLabel();
            this.grbCTakt = new OpusGroupBox();
            this.txtCTaktUsername = new OpusTextBox();
            this.lblCTaktUsername = new OpusLabel();
            this.groupBox2 = new OpusGroupBox();
            this.btnSocialsecurityOffice = new OpusButton();
            this.txtHPRNumber = new OpusTextBox();
            this.lblHPRNumber = new OpusLabel();
            this.grpBoxHPRNumber = new OpusGroupBox();
            this.grpCountySettings = new OpusGroupBox();
            this.grpNumberOfCertificate = new OpusGroupBox();
            this.chkDemandSpecialCondition = new OpusCheckBox();
            this.chkDemandCertificateNr = new OpusCheckBox();
            this.txtRegExCertificateNr = new OpusTextBox();
            this.chkCheckCertificateNr = new OpusCheckBox();
            this.lblRegExCertificateNr = new OpusLabel();
            this.cboCountyTreatmentListHygienist = new OpusComboBox();
            this.cboCountyTreatmentListDentist = new OpusComboBox();
            this.cboCountyPriceList = new OpusComboBox();
            this.lblCountyTreatmentListHygienist = new OpusLabel();
            this.lblCountyTreatmentListDentist = new OpusLabel();
            this.lblCountyPriceList = new OpusLabel();
            this.grpPrelAss = new OpusGroupBox();
            this.lblPreliminaryAssessmentLevel = new OpusLabel();
            this.txtPreliminaryAssessmentLevel = new OpusTextBox();
            this.txtWarningLevel = new OpusTextBox();
            this.lblWarningLevel = new OpusLabel();
            this.lblPeriodStart = new OpusLabel();
            this.radioStartOfYear = new OpusRadioButton();
            this.radioLastUS = new OpusRadioButton();
            this.txtHygienistFee = new OpusTextBox();
            this.lblHygienistFee = new OpusLabel();
            this.txtDentistFee = new OpusTextBox();
            this.lblDentistFee = new OpusLabel();
            this.grpInvoiceExport = new OpusGroupBox();
            this.radioTaxa = new OpusRadioButton();
            this.radioPriceCode = new OpusRadioButton();
            this.radioProductID = new OpusRadioButton();
            this.grpCareModel = new OpusGroupBox();
            this.cboCareModel = new OpusComboBox();
            this.chkMarkPatientInvoicesAsFinal = new OpusCheckBox();
            this.grpMunter = new OpusGroupBox();
            this.txtMunterMotivationCodes = new OpusTextBox();
            this.lblMunterMotivationCodes = new OpusLabel();
            this.ctrlCommunicationParty = new OPUS.UI.Main.ctrlCommunicationParty();
            this.lblHerID = new OpusLabel();
            this.chkIncludeHsaID = new OpusCheckBox();
            this.panel1.SuspendLayout();
            this.opusGroupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).BeginInit();
            this.opusGroupBox5.SuspendLayout();
            this.panelOther.SuspendLayout();
            this.grpAddress.SuspendLayout();
            this.grbHeader.SuspendLayout();
            this.grbPicture.SuspendLayout();
            this.fraDetails.SuspendLayout();
            this.grbStatus.SuspendLayout();
            (this.errorProvider as System.ComponentModel.ISupportInitialize).BeginInit();
            this.grpSpeciality.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.grbCTakt.SuspendLayout();
            this.grpBoxHPRNumber.SuspendLayout();
            this.grpCountySettings.SuspendLayout();
            this.grpNumberOfCertificate.SuspendLayout();
            this.grpPrelAss.SuspendLayout();
            this.grpInvoiceExport.SuspendLayout();
            this.grpCareModel.SuspendLayout();
            this.grpMunter.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdInvoicingRefNo
            // 
            this.cmdInvoicingRefNo.Location = new System.Drawing.Point(285, 111);
            this.cmdInvoicingRefNo.Click += new System.EventHandler(this.cmdInvoicingRefNo_Click);
            // 
            // txtNotes
            // 
            this.errorProvider.SetAllowEmpty(this.txtNotes, true);
            this.errorProvider.SetFieldType(this.txtNotes, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtNotes, 0);
            this.errorProvider.SetMinSize(this.txtNotes, 0);
            this.txtNotes.Size = new System.Drawing.Size(224, 80);
            this.txtNotes.TabIndex = 21;
            // 
            // txtFirstName
            // 
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.String);
            this.txtFirstName.Location = new System.Drawing.Point(111, 93);
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            // 
            // txtLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.String);
            this.txtLastName.Location = new System.Drawing.Point(111, 115);
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            // 
            // cboSex
            // 
            this.errorProvider.SetAllowEmpty(this.cboSex, true);
            this.errorProvider.SetFieldType(this.cboSex, OPUS.UI.General.FieldType.String);
            this.cboSex.Location = new System.Drawing.Point(111, 164);
            this.errorProvider.SetMaxSize(this.cboSex, 0);
            this.errorProvider.SetMinSize(this.cboSex, 0);
            this.cboSex.Visible = false;
            // 
            // lblSex
            // 
            this.lblSex.Location = new System.Drawing.Point(16, 166);
            this.lblSex.Visible = false;
            // 
            // lblMainActoralNo
            // 
            this.lblMainActoralNo.Location = new System.Drawing.Point(16, 170);
            this.lblMainActoralNo.Size = new System.Drawing.Size(98, 16);
            this.lblMainActoralNo.Visible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.groupBox1);
            this.panel1.Controls.SetChildIndex(this.grpAddress, 0);
            this.panel1.Controls.SetChildIndex(this.groupBox1, 0);
            this.panel1.Controls.SetChildIndex(this.opusGroupBox1, 0);
            this.panel1.Controls.SetChildIndex(this.fraDetails, 0);
            this.panel1.Controls.SetChildIndex(this.opusGroupBox5, 0);
            // 
            // lblFirstName
            // 
            this.lblFirstName.Location = new System.Drawing.Point(16, 95);
            // 
            // lblLastName
            // 
            this.lblLastName.Location = new System.Drawing.Point(16, 118);
            // 
            // lblLine1
            // 
            this.lblLine1.TabIndex = 0;
            // 
            // opusGroupBox1
            // 
            this.opusGroupBox1.Location = new System.Drawing.Point(6, 423);
            this.opusGroupBox1.Size = new System.Drawing.Size(230, 99);
            this.opusGroupBox1.TabIndex = 20;
            // 
            // opusGroupBox5
            // 
            this.opusGroupBox5.Controls.Add(this.lblSocialSecurityOfficeNo);
            this.opusGroupBox5.Controls.Add(this.txtSocialSecurityOffice);
            this.opusGroupBox5.Controls.Add(this.btnSocialsecurityOffice);
            this.opusGroupBox5.Controls.Add(this.groupBox2);
            this.opusGroupBox5.Size = new System.Drawing.Size(400, 167);
            this.opusGroupBox5.Controls.SetChildIndex(this.groupBox2, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblTitle, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblSex, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblMainActoralNo, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.cboSex, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.opusSSN, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblLastName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblFirstName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtFirstName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtLastName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtTitle, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblInitials, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtInitials, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblCompanyName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtCompanyName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblOrgNo, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtOrgNo, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblAge, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.btnSocialsecurityOffice, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtSocialSecurityOffice, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblSocialSecurityOfficeNo, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtAge, 0);
            // 
            // panelOther
            // 
            this.panelOther.Controls.Add(this.grpMunter);
            this.panelOther.Controls.Add(this.grpCareModel);
            this.panelOther.Controls.Add(this.grpInvoiceExport);
            this.panelOther.Controls.Add(this.grbCTakt);
            this.panelOther.Controls.Add(this.grpSpeciality);
            this.panelOther.Controls.Add(this.grpBoxHPRNumber);
            this.panelOther.Controls.Add(this.grpCountySettings);
            this.panelOther.Controls.Add(this.ctrlCommunicationParty);
            this.panelOther.Size = new System.Drawing.Size(585, 494);
            this.panelOther.Controls.SetChildIndex(this.lblBuyersReference, 0);
            this.panelOther.Controls.SetChildIndex(this.txtBuyersReference, 0);
            this.panelOther.Controls.SetChildIndex(this.ctrlCommunicationParty, 0);
            this.panelOther.Controls.SetChildIndex(this.grpCountySettings, 0);
            this.panelOther.Controls.SetChildIndex(this.grpBoxHPRNumber, 0);
            this.panelOther.Controls.SetChildIndex(this.grpSpeciality, 0);
            this.panelOther.Controls.SetChildIndex(this.grbCTakt, 0);
            this.panelOther.Controls.SetChildIndex(this.lblLine1, 0);
            this.panelOther.Controls.SetChildIndex(this.grbPicture, 0);
            this.panelOther.Controls.SetChildIndex(this.grbStatus, 0);
            this.panelOther.Controls.SetChildIndex(this.grpInvoiceExport, 0);
            this.panelOther.Controls.SetChildIndex(this.grpCareModel, 0);
            this.panelOther.Controls.SetChildIndex(this.grpMunter, 0);
            // 
            // grpAddress
            // 
            this.grpAddress.Location = new System.Drawing.Point(6, 311);
            this.grpAddress.Size = new System.Drawing.Size(400, 104);
            this.grpAddress.TabIndex = 14;
            // 
            // txtPostalCode
            // 
            this.txtPostalCode.TabIndex = 17;
            // 
            // txtAddress1
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress1, true);
            this.errorProvider.SetFieldType(this.txtAddress1, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtAddress1, 0);
            this.errorProvider.SetMinSize(this.txtAddress1, 0);
            this.txtAddress1.TabIndex = 15;
            // 
            // txtInitials
            // 
            this.errorProvider.SetAllowEmpty(this.txtInitials, true);
            this.errorProvider.SetFieldType(this.txtInitials, OPUS.UI.General.FieldType.String);
            this.txtInitials.Location = new System.Drawing.Point(340, 71);
            this.errorProvider.SetMaxSize(this.txtInitials, 0);
            this.errorProvider.SetMinSize(this.txtInitials, 0);
            this.txtInitials.Visible = false;
            // 
            // txtTitle
            // 
            this.errorProvider.SetAllowEmpty(this.txtTitle, true);
            this.errorProvider.SetFieldType(this.txtTitle, OPUS.UI.General.FieldType.String);
            this.txtTitle.Location = new System.Drawing.Point(111, 71);
            this.errorProvider.SetMaxSize(this.txtTitle, 0);
            this.errorProvider.SetMinSize(this.txtTitle, 0);
            // 
            // lblTitle
            // 
            this.lblTitle.Location = new System.Drawing.Point(16, 72);
            // 
            // lblInitials
            // 
            this.lblInitials.Location = new System.Drawing.Point(277, 71);
            this.lblInitials.Visible = false;
            // 
            // txtCompanyName
            // 
            this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
            this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtCompanyName, 0);
            this.errorProvider.SetMinSize(this.txtCompanyName, 0);
            // 
            // txtOrgNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtOrgNo, true);
            this.errorProvider.SetFieldType(this.txtOrgNo, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtOrgNo, 0);
            this.errorProvider.SetMinSize(this.txtOrgNo, 0);
            // 
            // txtAccountNumber
            // 
            this.errorProvider.SetAllowEmpty(this.txtAccountNumber, true);
            this.errorProvider.SetFieldType(this.txtAccountNumber, OPUS.UI.General.FieldType.String);
            this.txtAccountNumber.Location = new System.Drawing.Point(111, 108);
            this.errorProvider.SetMaxSize(this.txtAccountNumber, 0);
            this.errorProvider.SetMinSize(this.txtAccountNumber, 0);
            this.txtAccountNumber.TabIndex = 11;
            // 
            // lblAccount
            // 
            this.lblAccount.Location = new System.Drawing.Point(17, 112);
            this.lblAccount.Size = new System.Drawing.Size(92, 16);
            // 
            // optPlus
            // 
            this.optPlus.Location = new System.Drawing.Point(331, 111);
            this.optPlus.TabIndex = 13;
            this.optPlus.TabStop = false;
            // 
            // optBank
            // 
            this.optBank.Location = new System.Drawing.Point(264, 111);
            this.optBank.TabIndex = 12;
            this.optBank.TabStop = false;
            // 
            // opusSSN
            // 
            this.opusSSN.Location = new System.Drawing.Point(111, 165);
            this.opusSSN.Visible = false;
            // 
            // txtAge
            // 
            this.errorProvider.SetAllowEmpty(this.txtAge, true);
            this.errorProvider.SetFieldType(this.txtAge, OPUS.UI.General.FieldType.String);
            this.txtAge.Location = new System.Drawing.Point(339, 163);
            this.errorProvider.SetMaxSize(this.txtAge, 0);
            this.errorProvider.SetMinSize(this.txtAge, 0);
            this.txtAge.TabIndex = 0;
            this.txtAge.TabStop = false;
            // 
            // lblAge
            // 
            this.lblAge.Location = new System.Drawing.Point(276, 165);
            // 
            // fraDetails
            // 
            this.fraDetails.Controls.Add(this.lblHerID);
            this.fraDetails.Location = new System.Drawing.Point(6, 170);
            this.fraDetails.Size = new System.Drawing.Size(400, 135);
            this.fraDetails.TabIndex = 8;
            this.fraDetails.Controls.SetChildIndex(this.txtEmailPRIVILIX, 0);
            this.fraDetails.Controls.SetChildIndex(this.optPlus, 0);
            this.fraDetails.Controls.SetChildIndex(this.txtEmail, 0);
            this.fraDetails.Controls.SetChildIndex(this.txtAccountNumber, 0);
            this.fraDetails.Controls.SetChildIndex(this._lblContact_5, 0);
            this.fraDetails.Controls.SetChildIndex(this.optBank, 0);
            this.fraDetails.Controls.SetChildIndex(this.opusLabel7, 0);
            this.fraDetails.Controls.SetChildIndex(this.lblAccount, 0);
            this.fraDetails.Controls.SetChildIndex(this.txtWorkplace, 0);
            this.fraDetails.Controls.SetChildIndex(this.opusPhone1, 0);
            this.fraDetails.Controls.SetChildIndex(this.cmdInvoicingRefNo, 0);
            this.fraDetails.Controls.SetChildIndex(this.lblHerID, 0);
            // 
            // _lblContact_5
            // 
            this._lblContact_5.Location = new System.Drawing.Point(18, 62);
            // 
            // txtEmail
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmail, true);
            this.errorProvider.SetFieldType(this.txtEmail, OPUS.UI.General.FieldType.String);
            this.txtEmail.Location = new System.Drawing.Point(111, 62);
            this.errorProvider.SetMaxSize(this.txtEmail, 0);
            this.errorProvider.SetMinSize(this.txtEmail, 0);
            this.txtEmail.TabIndex = 10;
            // 
            // opusPhone1
            // 
            this.opusPhone1.Location = new System.Drawing.Point(9, 14);
            this.opusPhone1.ShowHomeTel = true;
            this.opusPhone1.TabIndex = 9;
            // 
            // txtWorkplace
            // 
            this.errorProvider.SetAllowEmpty(this.txtWorkplace, true);
            this.errorProvider.SetFieldType(this.txtWorkplace, OPUS.UI.General.FieldType.String);
            this.txtWorkplace.Location = new System.Drawing.Point(111, 108);
            this.errorProvider.SetMaxSize(this.txtWorkplace, 0);
            this.errorProvider.SetMinSize(this.txtWorkplace, 0);
            this.txtWorkplace.Size = new System.Drawing.Size(138, 20);
            this.txtWorkplace.TabIndex = 11;
            this.txtWorkplace.Visible = false;
            // 
            // opusLabel7
            // 
            this.opusLabel7.Location = new System.Drawing.Point(17, 112);
            this.opusLabel7.Visible = false;
            // 
            // txtCity
            // 
            this.errorProvider.SetAllowEmpty(this.txtCity, true);
            this.errorProvider.SetFieldType(this.txtCity, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtCity, 0);
            this.errorProvider.SetMinSize(this.txtCity, 0);
            this.txtCity.TabIndex = 18;
            this.txtCity.TabStop = false;
            // 
            // grbStatus
            // 
            this.grbStatus.TabIndex = 23;
            // 
            // chkActive
            // 
            this.chkActive.TabIndex = 25;
            // 
            // txtAddress2
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
            this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtAddress2, 0);
            this.errorProvider.SetMinSize(this.txtAddress2, 0);
            this.txtAddress2.TabIndex = 16;
            // 
            // txtMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.txtMunicipalityCode, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.txtMunicipalityCode, 0);
            // 
            // chkAddressDiffer
            // 
            this.chkAddressDiffer.Location = new System.Drawing.Point(111, 80);
            this.chkAddressDiffer.TabStop = false;
            // 
            // txtMunicipality
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipality, true);
            this.errorProvider.SetFieldType(this.txtMunicipality, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtMunicipality, 0);
            this.errorProvider.SetMinSize(this.txtMunicipality, 0);
            this.txtMunicipality.TabIndex = 19;
            this.txtMunicipality.TabStop = false;
            this.txtMunicipality.Visible = false;
            // 
            // lblMunicipalityCode
            // 
            this.lblMunicipalityCode.Visible = false;
            // 
            // lblMunicipality
            // 
            this.lblMunicipality.Visible = false;
            // 
            // txtEmailPRIVILIX
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmailPRIVILIX, true);
            this.errorProvider.SetFieldType(this.txtEmailPRIVILIX, OPUS.UI.General.FieldType.String);
            this.txtEmailPRIVILIX.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtEmailPRIVILIX.Location = new System.Drawing.Point(111, 84);
            this.errorProvider.SetMaxSize(this.txtEmailPRIVILIX, 0);
            this.errorProvider.SetMinSize(this.txtEmailPRIVILIX, 0);
            // 
            // cboMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.cboMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.cboMunicipalityCode, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.cboMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.cboMunicipalityCode, 0);
            // 
            // txtBuyersReference
            // 
            this.errorProvider.SetAllowEmpty(this.txtBuyersReference, true);
            this.errorProvider.SetFieldType(this.txtBuyersReference, OPUS.UI.General.FieldType.String);
            this.errorProvider.SetMaxSize(this.txtBuyersReference, 0);
            this.errorProvider.SetMinSize(this.txtBuyersReference, 0);
            // 
            // grpSpeciality
            // 
            this.grpSpeciality.Controls.Add(this.chkEndodontics);
            this.grpSpeciality.Controls.Add(this.chkOralRadiology);
            this.grpSpeciality.Controls.Add(this.chkCariology);
            this.grpSpeciality.Controls.Add(this.chkPeriodontics);
            this.grpSpeciality.Controls.Add(this.chkOralProsthetics);
            this.grpSpeciality.Controls.Add(this.chkOrthodontics);
            this.grpSpeciality.Controls.Add(this.chkOralSurgery);
            this.grpSpeciality.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpSpeciality.Location = new System.Drawing.Point(7, 250);
            this.grpSpeciality.Name = "grpSpeciality";
            this.grpSpeciality.Size = new System.Drawing.Size(206, 143);
            this.grpSpeciality.TabIndex = 26;
            this.grpSpeciality.TabStop = false;
            this.grpSpeciality.Text = "Speciality";
            this.grpSpeciality.Visible = false;
            // 
            // chkEndodontics
            // 
            this.chkEndodontics.DockingControl = null;
            this.chkEndodontics.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkEndodontics.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkEndodontics.Location = new System.Drawing.Point(8, 121);
            this.chkEndodontics.Name = "chkEndodontics";
            this.chkEndodontics.Size = new System.Drawing.Size(194, 20);
            this.chkEndodontics.TabIndex = 33;
            this.chkEndodontics.Text = "Endodontics";
            this.chkEndodontics.Click += new System.EventHandler(this.chkEndodontics_Click);
            // 
            // chkOralRadiology
            // 
            this.chkOralRadiology.DockingControl = null;
            this.chkOralRadiology.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkOralRadiology.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkOralRadiology.Location = new System.Drawing.Point(8, 104);
            this.chkOralRadiology.Name = "chkOralRadiology";
            this.chkOralRadiology.Size = new System.Drawing.Size(194, 20);
            this.chkOralRadiology.TabIndex = 32;
            this.chkOralRadiology.Text = "Oral radiology";
            this.chkOralRadiology.Click += new System.EventHandler(this.chkOralRadiology_Click);
            // 
            // chkCariology
            // 
            this.chkCariology.DockingControl = null;
            this.chkCariology.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkCariology.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkCariology.Location = new System.Drawing.Point(8, 87);
            this.chkCariology.Name = "chkCariology";
            this.chkCariology.Size = new System.Drawing.Size(194, 20);
            this.chkCariology.TabIndex = 31;
            this.chkCariology.Text = "Cariology";
            this.chkCariology.Click += new System.EventHandler(this.chkCariology_Click);
            // 
            // chkPeriodontics
            // 
            this.chkPeriodontics.DockingControl = null;
            this.chkPeriodontics.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkPeriodontics.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkPeriodontics.Location = new System.Drawing.Point(8, 70);
            this.chkPeriodontics.Name = "chkPeriodontics";
            this.chkPeriodontics.Size = new System.Drawing.Size(194, 20);
            this.chkPeriodontics.TabIndex = 30;
            this.chkPeriodontics.Text = "Periodontics";
            this.chkPeriodontics.Click += new System.EventHandler(this.chkPeriodontics_Click);
            // 
            // chkOralProsthetics
            // 
            this.chkOralProsthetics.DockingControl = null;
            this.chkOralProsthetics.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkOralProsthetics.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkOralProsthetics.Location = new System.Drawing.Point(8, 53);
            this.chkOralProsthetics.Name = "chkOralProsthetics";
            this.chkOralProsthetics.Size = new System.Drawing.Size(194, 20);
            this.chkOralProsthetics.TabIndex = 29;
            this.chkOralProsthetics.Text = "Oral prosthetics";
            this.chkOralProsthetics.Click += new System.EventHandler(this.chkOralProsthetics_Click);
            // 
            // chkOrthodontics
            // 
            this.chkOrthodontics.DockingControl = null;
            this.chkOrthodontics.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkOrthodontics.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkOrthodontics.Location = new System.Drawing.Point(8, 36);
            this.chkOrthodontics.Name = "chkOrthodontics";
            this.chkOrthodontics.Size = new System.Drawing.Size(194, 20);
            this.chkOrthodontics.TabIndex = 28;
            this.chkOrthodontics.Text = "Orthodontics";
            this.chkOrthodontics.Click += new System.EventHandler(this.chkOrthodontics_Click);
            // 
            // chkOralSurgery
            // 
            this.chkOralSurgery.DockingControl = null;
            this.chkOralSurgery.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkOralSurgery.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkOralSurgery.Location = new System.Drawing.Point(8, 19);
            this.chkOralSurgery.Name = "chkOralSurgery";
            this.chkOralSurgery.Size = new System.Drawing.Size(194, 20);
            this.chkOralSurgery.TabIndex = 27;
            this.chkOralSurgery.Text = "Oral surgery";
            this.chkOralSurgery.Click += new System.EventHandler(this.chkOralSurgery_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.lstCustomerGroups);
            this.groupBox1.Controls.Add(this.cmdRemoveGroup);
            this.groupBox1.Controls.Add(this.cmdAddGroup);
            this.groupBox1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.groupBox1.Location = new System.Drawing.Point(242, 423);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(164, 99);
            this.groupBox1.TabIndex = 22;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Groups";
            // 
            // lstCustomerGroups
            // 
            this.lstCustomerGroups.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lstCustomerGroups.Font = new System.Drawing.Font("Arial", 8F);
            this.lstCustomerGroups.ItemHeight = 14;
            this.lstCustomerGroups.Location = new System.Drawing.Point(7, 17);
            this.lstCustomerGroups.Name = "lstCustomerGroups";
            this.lstCustomerGroups.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended;
            this.lstCustomerGroups.Size = new System.Drawing.Size(109, 74);
            this.lstCustomerGroups.TabIndex = 23;
            this.lstCustomerGroups.TabStop = false;
            // 
            // cmdRemoveGroup
            // 
            this.cmdRemoveGroup.BackColor = System.Drawing.Color.Transparent;
            this.cmdRemoveGroup.DockingControl = null;
            this.cmdRemoveGroup.Font = new System.Drawing.Font("Arial", 12F);
            this.cmdRemoveGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdRemoveGroup.Location = new System.Drawing.Point(122, 48);
            this.cmdRemoveGroup.Name = "cmdRemoveGroup";
            this.cmdRemoveGroup.Size = new System.Drawing.Size(30, 30);
            this.cmdRemoveGroup.TabIndex = 25;
            this.cmdRemoveGroup.TabStop = false;
            this.cmdRemoveGroup.Text = "-";
            this.cmdRemoveGroup.UseVisualStyleBackColor = false;
            this.cmdRemoveGroup.Click += new System.EventHandler(this.cmdRemoveGroup_Click);
            // 
            // cmdAddGroup
            // 
            this.cmdAddGroup.BackColor = System.Drawing.Color.Transparent;
            this.cmdAddGroup.DockingControl = null;
            this.cmdAddGroup.Font = new System.Drawing.Font("Arial", 10F);
            this.cmdAddGroup.Location = new System.Drawing.Point(122, 18);
            this.cmdAddGroup.Name = "cmdAddGroup";
            this.cmdAddGroup.Size = new System.Drawing.Size(30, 30);
            this.cmdAddGroup.TabIndex = 24;
            this.cmdAddGroup.TabStop = false;
            this.cmdAddGroup.Text = "+";
            this.cmdAddGroup.UseVisualStyleBackColor = false;
            this.cmdAddGroup.Click += new System.EventHandler(this.cmdAddGroup_Click);
            // 
            // txtSocialSecurityOffice
            // 
            this.errorProvider.SetAllowEmpty(this.txtSocialSecurityOffice, true);
            this.errorProvider.SetFieldType(this.txtSocialSecurityOffice, OPUS.UI.General.FieldType.String);
            this.txtSocialSecurityOffice.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtSocialSecurityOffice.Location = new System.Drawing.Point(111, 143);
            this.errorProvider.SetMaxSize(this.txtSocialSecurityOffice, 0);
            this.errorProvider.SetMinSize(this.txtSocialSecurityOffice, 0);
            this.txtSocialSecurityOffice.Name = "txtSocialSecurityOffice";
            this.txtSocialSecurityOffice.Size = new System.Drawing.Size(54, 20);
            this.txtSocialSecurityOffice.TabIndex = 214;
            this.txtSocialSecurityOffice.TabStop = false;
            this.txtSocialSecurityOffice.Visible = false;
            // 
            // lblSocialSecurityOfficeNo
            // 
            this.lblSocialSecurityOfficeNo.BorderColor = System.Drawing.Color.Black;
            this.lblSocialSecurityOfficeNo.BorderWidth = 1;
            this.lblSocialSecurityOfficeNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblSocialSecurityOfficeNo.Location = new System.Drawing.Point(16, 146);
            this.lblSocialSecurityOfficeNo.Name = "lblSocialSecurityOfficeNo";
            this.lblSocialSecurityOfficeNo.Size = new System.Drawing.Size(93, 13);
            this.lblSocialSecurityOfficeNo.TabIndex = 215;
            this.lblSocialSecurityOfficeNo.Text = "Socialsecurityoff.";
            this.lblSocialSecurityOfficeNo.Visible = false;
            // 
            // grbCTakt
            // 
            this.grbCTakt.Controls.Add(this.txtCTaktUsername);
            this.grbCTakt.Controls.Add(this.lblCTaktUsername);
            this.grbCTakt.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.grbCTakt.Location = new System.Drawing.Point(11, 65);
            this.grbCTakt.Name = "grbCTakt";
            this.grbCTakt.Size = new System.Drawing.Size(441, 42);
            this.grbCTakt.TabIndex = 206;
            this.grbCTakt.TabStop = false;
            this.grbCTakt.Visible = false;
            // 
            // txtCTaktUsername
            // 
            this.errorProvider.SetAllowEmpty(this.txtCTaktUsername, true);
            this.errorProvider.SetFieldType(this.txtCTaktUsername, OPUS.UI.General.FieldType.String);
            this.txtCTaktUsername.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.txtCTaktUsername.Location = new System.Drawing.Point(92, 14);
            this.errorProvider.SetMaxSize(this.txtCTaktUsername, 0);
            this.errorProvider.SetMinSize(this.txtCTaktUsername, 0);
            this.txtCTaktUsername.Name = "txtCTaktUsername";
            this.txtCTaktUsername.Size = new System.Drawing.Size(149, 20);
            this.txtCTaktUsername.TabIndex = 0;
            this.txtCTaktUsername.TextChanged += new System.EventHandler(this.txtCTaktUsername_TextChanged);
            // 
            // lblCTaktUsername
            // 
            this.lblCTaktUsername.BorderColor = System.Drawing.Color.Black;
            this.lblCTaktUsername.BorderWidth = 1;
            this.lblCTaktUsername.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblCTaktUsername.Location = new System.Drawing.Point(6, 19);
            this.lblCTaktUsername.Name = "lblCTaktUsername";
            this.lblCTaktUsername.Size = new System.Drawing.Size(96, 16);
            this.lblCTaktUsername.TabIndex = 1;
            this.lblCTaktUsername.Text = "C-takt user id";
            // 
            // groupBox2
            // 
            this.groupBox2.Location = new System.Drawing.Point(9, 57);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(385, 82);
            this.groupBox2.TabIndex = 216;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Contact";
            // 
            // btnSocialsecurityOffice
            // 
            this.btnSocialsecurityOffice.DockingControl = null;
            this.btnSocialsecurityOffice.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.btnSocialsecurityOffice.Location = new System.Drawing.Point(165, 142);
            this.btnSocialsecurityOffice.Name = "btnSocialsecurityOffice";
            this.btnSocialsecurityOffice.Size = new System.Drawing.Size(23, 23);
            this.btnSocialsecurityOffice.TabIndex = 7;
            this.btnSocialsecurityOffice.Text = "...";
            this.btnSocialsecurityOffice.UseVisualStyleBackColor = true;
            this.btnSocialsecurityOffice.Visible = false;
            this.btnSocialsecurityOffice.Click += new System.EventHandler(this.btnSocialsecurityOffice_Click);
            // 
            // txtHPRNumber
            // 
            this.errorProvider.SetAllowEmpty(this.txtHPRNumber, true);
            this.errorProvider.SetFieldType(this.txtHPRNumber, OPUS.UI.General.FieldType.String);
            this.txtHPRNumber.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.txtHPRNumber.Location = new System.Drawing.Point(45, 13);
            this.errorProvider.SetMaxSize(this.txtHPRNumber, 0);
            this.errorProvider.SetMinSize(this.txtHPRNumber, 0);
            this.txtHPRNumber.Name = "txtHPRNumber";
            this.txtHPRNumber.Size = new System.Drawing.Size(155, 20);
            this.txtHPRNumber.TabIndex = 2;
            this.txtHPRNumber.TextChanged += new System.EventHandler(this.txtHPRNumber_TextChanged);
            // 
            // lblHPRNumber
            // 
            this.lblHPRNumber.AutoSize = true;
            this.lblHPRNumber.BorderColor = System.Drawing.Color.Black;
            this.lblHPRNumber.BorderWidth = 1;
            this.lblHPRNumber.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblHPRNumber.Location = new System.Drawing.Point(6, 17);
            this.lblHPRNumber.Name = "lblHPRNumber";
            this.lblHPRNumber.Size = new System.Drawing.Size(33, 13);
            this.lblHPRNumber.TabIndex = 3;
            this.lblHPRNumber.Text = "HPR:";
            // 
            // grpBoxHPRNumber
            // 
            this.grpBoxHPRNumber.Controls.Add(this.txtHPRNumber);
            this.grpBoxHPRNumber.Controls.Add(this.lblHPRNumber);
            this.grpBoxHPRNumber.Location = new System.Drawing.Point(7, 202);
            this.grpBoxHPRNumber.Name = "grpBoxHPRNumber";
            this.grpBoxHPRNumber.Size = new System.Drawing.Size(206, 42);
            this.grpBoxHPRNumber.TabIndex = 207;
            this.grpBoxHPRNumber.TabStop = false;
            this.grpBoxHPRNumber.Visible = false;
            // 
            // grpCountySettings
            // 
            this.grpCountySettings.Controls.Add(this.grpNumberOfCertificate);
            this.grpCountySettings.Controls.Add(this.cboCountyTreatmentListHygienist);
            this.grpCountySettings.Controls.Add(this.cboCountyTreatmentListDentist);
            this.grpCountySettings.Controls.Add(this.cboCountyPriceList);
            this.grpCountySettings.Controls.Add(this.lblCountyTreatmentListHygienist);
            this.grpCountySettings.Controls.Add(this.lblCountyTreatmentListDentist);
            this.grpCountySettings.Controls.Add(this.lblCountyPriceList);
            this.grpCountySettings.Controls.Add(this.grpPrelAss);
            this.grpCountySettings.Controls.Add(this.txtHygienistFee);
            this.grpCountySettings.Controls.Add(this.lblHygienistFee);
            this.grpCountySettings.Controls.Add(this.txtDentistFee);
            this.grpCountySettings.Controls.Add(this.lblDentistFee);
            this.grpCountySettings.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.grpCountySettings.Location = new System.Drawing.Point(219, 169);
            this.grpCountySettings.Name = "grpCountySettings";
            this.grpCountySettings.Size = new System.Drawing.Size(355, 313);
            this.grpCountySettings.TabIndex = 208;
            this.grpCountySettings.TabStop = false;
            this.grpCountySettings.Text = "Necessary dental care";
            // 
            // grpNumberOfCertificate
            // 
            this.grpNumberOfCertificate.Controls.Add(this.chkDemandSpecialCondition);
            this.grpNumberOfCertificate.Controls.Add(this.chkDemandCertificateNr);
            this.grpNumberOfCertificate.Controls.Add(this.txtRegExCertificateNr);
            this.grpNumberOfCertificate.Controls.Add(this.chkCheckCertificateNr);
            this.grpNumberOfCertificate.Controls.Add(this.lblRegExCertificateNr);
            this.grpNumberOfCertificate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.grpNumberOfCertificate.Location = new System.Drawing.Point(4, 125);
            this.grpNumberOfCertificate.Margin = new System.Windows.Forms.Padding(1);
            this.grpNumberOfCertificate.Name = "grpNumberOfCertificate";
            this.grpNumberOfCertificate.Size = new System.Drawing.Size(347, 90);
            this.grpNumberOfCertificate.TabIndex = 209;
            this.grpNumberOfCertificate.TabStop = false;
            this.grpNumberOfCertificate.Text = "Number of cetrificate";
            // 
            // chkDemandSpecialCondition
            // 
            this.chkDemandSpecialCondition.AutoSize = true;
            this.chkDemandSpecialCondition.DockingControl = null;
            this.chkDemandSpecialCondition.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.chkDemandSpecialCondition.Location = new System.Drawing.Point(187, 19);
            this.chkDemandSpecialCondition.Name = "chkDemandSpecialCondition";
            this.chkDemandSpecialCondition.Size = new System.Drawing.Size(121, 17);
            this.chkDemandSpecialCondition.TabIndex = 6;
            this.chkDemandSpecialCondition.Text = "Kräv patientkategori";
            this.chkDemandSpecialCondition.UseVisualStyleBackColor = true;
            this.chkDemandSpecialCondition.CheckedChanged += new System.EventHandler(this.chkDemandSpecialCondition_CheckedChanged);
            // 
            // chkDemandCertificateNr
            // 
            this.chkDemandCertificateNr.AutoSize = true;
            this.chkDemandCertificateNr.DockingControl = null;
            this.chkDemandCertificateNr.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.chkDemandCertificateNr.Location = new System.Drawing.Point(6, 19);
            this.chkDemandCertificateNr.Name = "chkDemandCertificateNr";
            this.chkDemandCertificateNr.Size = new System.Drawing.Size(115, 17);
            this.chkDemandCertificateNr.TabIndex = 6;
            this.chkDemandCertificateNr.Text = "Kräv intygsnummer";
            this.chkDemandCertificateNr.UseVisualStyleBackColor = true;
            this.chkDemandCertificateNr.CheckedChanged += new System.EventHandler(this.chkDemandCertificateNr_CheckedChanged);
            // 
            // txtRegExCertificateNr
            // 
            this.errorProvider.SetAllowEmpty(this.txtRegExCertificateNr, true);
            this.errorProvider.SetFieldType(this.txtRegExCertificateNr, OPUS.UI.General.FieldType.String);
            this.txtRegExCertificateNr.Location = new System.Drawing.Point(185, 62);
            this.errorProvider.SetMaxSize(this.txtRegExCertificateNr, 0);
            this.errorProvider.SetMinSize(this.txtRegExCertificateNr, 0);
            this.txtRegExCertificateNr.Name = "txtRegExCertificateNr";
            this.txtRegExCertificateNr.Size = new System.Drawing.Size(151, 20);
            this.txtRegExCertificateNr.TabIndex = 8;
            // 
            // chkCheckCertificateNr
            // 
            this.chkCheckCertificateNr.AutoSize = true;
            this.chkCheckCertificateNr.DockingControl = null;
            this.chkCheckCertificateNr.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.chkCheckCertificateNr.Location = new System.Drawing.Point(6, 41);
            this.chkCheckCertificateNr.Name = "chkCheckCertificateNr";
            this.chkCheckCertificateNr.Size = new System.Drawing.Size(190, 17);
            this.chkCheckCertificateNr.TabIndex = 7;
            this.chkCheckCertificateNr.Text = "Kontrollera format på intygsnummer";
            this.chkCheckCertificateNr.UseVisualStyleBackColor = true;
            this.chkCheckCertificateNr.CheckedChanged += new System.EventHandler(this.chkCheckCertificateNr_CheckedChanged);
            // 
            // lblRegExCertificateNr
            // 
            this.lblRegExCertificateNr.AutoSize = true;
            this.lblRegExCertificateNr.BorderColor = System.Drawing.Color.Black;
            this.lblRegExCertificateNr.BorderWidth = 1;
            this.lblRegExCertificateNr.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblRegExCertificateNr.Location = new System.Drawing.Point(6, 65);
            this.lblRegExCertificateNr.Name = "lblRegExCertificateNr";
            this.lblRegExCertificateNr.Size = new System.Drawing.Size(121, 13);
            this.lblRegExCertificateNr.TabIndex = 9;
            this.lblRegExCertificateNr.Text = "RegEx för intygsnummer";
            // 
            // cboCountyTreatmentListHygienist
            // 
            this.errorProvider.SetAllowEmpty(this.cboCountyTreatmentListHygienist, true);
            this.errorProvider.SetFieldType(this.cboCountyTreatmentListHygienist, OPUS.UI.General.FieldType.String);
            this.cboCountyTreatmentListHygienist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.cboCountyTreatmentListHygienist.FormattingEnabled = true;
            this.cboCountyTreatmentListHygienist.IntegralHeight = false;
            this.cboCountyTreatmentListHygienist.Location = new System.Drawing.Point(191, 101);
            this.errorProvider.SetMaxSize(this.cboCountyTreatmentListHygienist, 0);
            this.errorProvider.SetMinSize(this.cboCountyTreatmentListHygienist, 0);
            this.cboCountyTreatmentListHygienist.Name = "cboCountyTreatmentListHygienist";
            this.cboCountyTreatmentListHygienist.Size = new System.Drawing.Size(152, 21);
            this.cboCountyTreatmentListHygienist.TabIndex = 5;
            this.cboCountyTreatmentListHygienist.SelectedIndexChanged += new System.EventHandler(this.cboCountyTreatmentListHygienist_SelectedIndexChanged);
            // 
            // cboCountyTreatmentListDentist
            // 
            this.errorProvider.SetAllowEmpty(this.cboCountyTreatmentListDentist, true);
            this.errorProvider.SetFieldType(this.cboCountyTreatmentListDentist, OPUS.UI.General.FieldType.String);
            this.cboCountyTreatmentListDentist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.cboCountyTreatmentListDentist.FormattingEnabled = true;
            this.cboCountyTreatmentListDentist.IntegralHeight = false;
            this.cboCountyTreatmentListDentist.Location = new System.Drawing.Point(191, 78);
            this.errorProvider.SetMaxSize(this.cboCountyTreatmentListDentist, 0);
            this.errorProvider.SetMinSize(this.cboCountyTreatmentListDentist, 0);
            this.cboCountyTreatmentListDentist.Name = "cboCountyTreatmentListDentist";
            this.cboCountyTreatmentListDentist.Size = new System.Drawing.Size(152, 21);
            this.cboCountyTreatmentListDentist.TabIndex = 4;
            this.cboCountyTreatmentListDentist.SelectedIndexChanged += new System.EventHandler(this.cboCountyTreatmentListDentist_SelectedIndexChanged);
            // 
            // cboCountyPriceList
            // 
            this.errorProvider.SetAllowEmpty(this.cboCountyPriceList, true);
            this.errorProvider.SetFieldType(this.cboCountyPriceList, OPUS.UI.General.FieldType.String);
            this.cboCountyPriceList.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.cboCountyPriceList.FormattingEnabled = true;
            this.cboCountyPriceList.IntegralHeight = false;
            this.cboCountyPriceList.Location = new System.Drawing.Point(191, 55);
            this.errorProvider.SetMaxSize(this.cboCountyPriceList, 0);
            this.errorProvider.SetMinSize(this.cboCountyPriceList, 0);
            this.cboCountyPriceList.Name = "cboCountyPriceList";
            this.cboCountyPriceList.Size = new System.Drawing.Size(152, 21);
            this.cboCountyPriceList.TabIndex = 3;
            this.cboCountyPriceList.SelectedIndexChanged += new System.EventHandler(this.cboCountyPriceList_SelectedIndexChanged);
            // 
            // lblCountyTreatmentListHygienist
            // 
            this.lblCountyTreatmentListHygienist.AutoSize = true;
            this.lblCountyTreatmentListHygienist.BorderColor = System.Drawing.Color.Black;
            this.lblCountyTreatmentListHygienist.BorderWidth = 1;
            this.lblCountyTreatmentListHygienist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblCountyTreatmentListHygienist.Location = new System.Drawing.Point(6, 105);
            this.lblCountyTreatmentListHygienist.Name = "lblCountyTreatmentListHygienist";
            this.lblCountyTreatmentListHygienist.Size = new System.Drawing.Size(148, 13);
            this.lblCountyTreatmentListHygienist.TabIndex = 6;
            this.lblCountyTreatmentListHygienist.Text = "Behandlingslista tandhygienist";
            // 
            // lblCountyTreatmentListDentist
            // 
            this.lblCountyTreatmentListDentist.AutoSize = true;
            this.lblCountyTreatmentListDentist.BorderColor = System.Drawing.Color.Black;
            this.lblCountyTreatmentListDentist.BorderWidth = 1;
            this.lblCountyTreatmentListDentist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblCountyTreatmentListDentist.Location = new System.Drawing.Point(6, 83);
            this.lblCountyTreatmentListDentist.Name = "lblCountyTreatmentListDentist";
            this.lblCountyTreatmentListDentist.Size = new System.Drawing.Size(136, 13);
            this.lblCountyTreatmentListDentist.TabIndex = 5;
            this.lblCountyTreatmentListDentist.Text = "Behandlingslista tandläkare";
            // 
            // lblCountyPriceList
            // 
            this.lblCountyPriceList.AutoSize = true;
            this.lblCountyPriceList.BorderColor = System.Drawing.Color.Black;
            this.lblCountyPriceList.BorderWidth = 1;
            this.lblCountyPriceList.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblCountyPriceList.Location = new System.Drawing.Point(6, 62);
            this.lblCountyPriceList.Name = "lblCountyPriceList";
            this.lblCountyPriceList.Size = new System.Drawing.Size(92, 13);
            this.lblCountyPriceList.TabIndex = 4;
            this.lblCountyPriceList.Text = "Landstingsprislista";
            // 
            // grpPrelAss
            // 
            this.grpPrelAss.Controls.Add(this.lblPreliminaryAssessmentLevel);
            this.grpPrelAss.Controls.Add(this.txtPreliminaryAssessmentLevel);
            this.grpPrelAss.Controls.Add(this.txtWarningLevel);
            this.grpPrelAss.Controls.Add(this.lblWarningLevel);
            this.grpPrelAss.Controls.Add(this.lblPeriodStart);
            this.grpPrelAss.Controls.Add(this.radioStartOfYear);
            this.grpPrelAss.Controls.Add(this.radioLastUS);
            this.grpPrelAss.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.grpPrelAss.Location = new System.Drawing.Point(4, 220);
            this.grpPrelAss.Margin = new System.Windows.Forms.Padding(1);
            this.grpPrelAss.Name = "grpPrelAss";
            this.grpPrelAss.Size = new System.Drawing.Size(347, 89);
            this.grpPrelAss.TabIndex = 210;
            this.grpPrelAss.TabStop = false;
            this.grpPrelAss.Text = "Preliminary assessment";
            // 
            // lblPreliminaryAssessmentLevel
            // 
            this.lblPreliminaryAssessmentLevel.AutoSize = true;
            this.lblPreliminaryAssessmentLevel.BorderColor = System.Drawing.Color.Black;
            this.lblPreliminaryAssessmentLevel.BorderWidth = 1;
            this.lblPreliminaryAssessmentLevel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblPreliminaryAssessmentLevel.Location = new System.Drawing.Point(6, 20);
            this.lblPreliminaryAssessmentLevel.Name = "lblPreliminaryAssessmentLevel";
            this.lblPreliminaryAssessmentLevel.Size = new System.Drawing.Size(128, 13);
            this.lblPreliminaryAssessmentLevel.TabIndex = 9;
            this.lblPreliminaryAssessmentLevel.Text = "Förhandsbedömningsnivå";
            // 
            // txtPreliminaryAssessmentLevel
            // 
            this.errorProvider.SetAllowEmpty(this.txtPreliminaryAssessmentLevel, true);
            this.errorProvider.SetFieldType(this.txtPreliminaryAssessmentLevel, OPUS.UI.General.FieldType.String);
            this.txtPreliminaryAssessmentLevel.Location = new System.Drawing.Point(185, 17);
            this.errorProvider.SetMaxSize(this.txtPreliminaryAssessmentLevel, 0);
            this.errorProvider.SetMinSize(this.txtPreliminaryAssessmentLevel, 0);
            this.txtPreliminaryAssessmentLevel.Name = "txtPreliminaryAssessmentLevel";
            this.txtPreliminaryAssessmentLevel.Size = new System.Drawing.Size(151, 20);
            this.txtPreliminaryAssessmentLevel.TabIndex = 9;
            // 
            // txtWarningLevel
            // 
            this.errorProvider.SetAllowEmpty(this.txtWarningLevel, true);
            this.errorProvider.SetFieldType(this.txtWarningLevel, OPUS.UI.General.FieldType.String);
            this.txtWarningLevel.Location = new System.Drawing.Point(185, 39);
            this.errorProvider.SetMaxSize(this.txtWarningLevel, 0);
            this.errorProvider.SetMinSize(this.txtWarningLevel, 0);
            this.txtWarningLevel.Name = "txtWarningLevel";
            this.txtWarningLevel.Size = new System.Drawing.Size(151, 20);
            this.txtWarningLevel.TabIndex = 10;
            // 
            // lblWarningLevel
            // 
            this.lblWarningLevel.AutoSize = true;
            this.lblWarningLevel.BorderColor = System.Drawing.Color.Black;
            this.lblWarningLevel.BorderWidth = 1;
            this.lblWarningLevel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblWarningLevel.Location = new System.Drawing.Point(6, 42);
            this.lblWarningLevel.Name = "lblWarningLevel";
            this.lblWarningLevel.Size = new System.Drawing.Size(82, 13);
            this.lblWarningLevel.TabIndex = 9;
            this.lblWarningLevel.Text = "Nivå för varning";
            // 
            // lblPeriodStart
            // 
            this.lblPeriodStart.AutoSize = true;
            this.lblPeriodStart.BorderColor = System.Drawing.Color.Black;
            this.lblPeriodStart.BorderWidth = 1;
            this.lblPeriodStart.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblPeriodStart.Location = new System.Drawing.Point(6, 68);
            this.lblPeriodStart.Name = "lblPeriodStart";
            this.lblPeriodStart.Size = new System.Drawing.Size(158, 13);
            this.lblPeriodStart.TabIndex = 12;
            this.lblPeriodStart.Text = "Beräkna upparbetat arvode från";
            // 
            // radioStartOfYear
            // 
            this.radioStartOfYear.AutoSize = true;
            this.radioStartOfYear.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.radioStartOfYear.Location = new System.Drawing.Point(186, 66);
            this.radioStartOfYear.Name = "radioStartOfYear";
            this.radioStartOfYear.Size = new System.Drawing.Size(68, 17);
            this.radioStartOfYear.TabIndex = 11;
            this.radioStartOfYear.TabStop = true;
            this.radioStartOfYear.Text = "Årsskiftet";
            this.radioStartOfYear.UseVisualStyleBackColor = true;
            this.radioStartOfYear.CheckedChanged += new System.EventHandler(this.radioStartOfYear_CheckedChanged);
            // 
            // radioLastUS
            // 
            this.radioLastUS.AutoSize = true;
            this.radioLastUS.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.radioLastUS.Location = new System.Drawing.Point(259, 66);
            this.radioLastUS.Name = "radioLastUS";
            this.radioLastUS.Size = new System.Drawing.Size(82, 17);
            this.radioLastUS.TabIndex = 12;
            this.radioLastUS.TabStop = true;
            this.radioLastUS.Text = "Senaste US";
            this.radioLastUS.UseVisualStyleBackColor = true;
            this.radioLastUS.CheckedChanged += new System.EventHandler(this.radioLastUS_CheckedChanged);
            // 
            // txtHygienistFee
            // 
            this.errorProvider.SetAllowEmpty(this.txtHygienistFee, true);
            this.errorProvider.SetFieldType(this.txtHygienistFee, OPUS.UI.General.FieldType.String);
            this.txtHygienistFee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.txtHygienistFee.Location = new System.Drawing.Point(191, 34);
            this.errorProvider.SetMaxSize(this.txtHygienistFee, 0);
            this.errorProvider.SetMinSize(this.txtHygienistFee, 0);
            this.txtHygienistFee.Name = "txtHygienistFee";
            this.txtHygienistFee.Size = new System.Drawing.Size(152, 20);
            this.txtHygienistFee.TabIndex = 2;
            // 
            // lblHygienistFee
            // 
            this.lblHygienistFee.AutoSize = true;
            this.lblHygienistFee.BorderColor = System.Drawing.Color.Black;
            this.lblHygienistFee.BorderWidth = 1;
            this.lblHygienistFee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblHygienistFee.Location = new System.Drawing.Point(6, 41);
            this.lblHygienistFee.Name = "lblHygienistFee";
            this.lblHygienistFee.Size = new System.Drawing.Size(131, 13);
            this.lblHygienistFee.TabIndex = 2;
            this.lblHygienistFee.Text = "Patientavgift tandhygienist";
            this.lblHygienistFee.Click += new System.EventHandler(this.lblHygienistFee_Click);
            // 
            // txtDentistFee
            // 
            this.errorProvider.SetAllowEmpty(this.txtDentistFee, true);
            this.errorProvider.SetFieldType(this.txtDentistFee, OPUS.UI.General.FieldType.String);
            this.txtDentistFee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.txtDentistFee.Location = new System.Drawing.Point(191, 12);
            this.errorProvider.SetMaxSize(this.txtDentistFee, 0);
            this.errorProvider.SetMinSize(this.txtDentistFee, 0);
            this.txtDentistFee.Name = "txtDentistFee";
            this.txtDentistFee.Size = new System.Drawing.Size(152, 20);
            this.txtDentistFee.TabIndex = 1;
            // 
            // lblDentistFee
            // 
            this.lblDentistFee.AutoSize = true;
            this.lblDentistFee.BorderColor = System.Drawing.Color.Black;
            this.lblDentistFee.BorderWidth = 1;
            this.lblDentistFee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblDentistFee.Location = new System.Drawing.Point(6, 19);
            this.lblDentistFee.Name = "lblDentistFee";
            this.lblDentistFee.Size = new System.Drawing.Size(119, 13);
            this.lblDentistFee.TabIndex = 0;
            this.lblDentistFee.Text = "Patientavgift tandläkare";
            // 
            // grpInvoiceExport
            // 
            this.grpInvoiceExport.Controls.Add(this.radioTaxa);
            this.grpInvoiceExport.Controls.Add(this.radioPriceCode);
            this.grpInvoiceExport.Controls.Add(this.radioProductID);
            this.grpInvoiceExport.Location = new System.Drawing.Point(11, 273);
            this.grpInvoiceExport.Name = "grpInvoiceExport";
            this.grpInvoiceExport.Size = new System.Drawing.Size(200, 89);
            this.grpInvoiceExport.TabIndex = 209;
            this.grpInvoiceExport.TabStop = false;
            this.grpInvoiceExport.Text = "Fakturaexport";
            // 
            // radioTaxa
            // 
            this.radioTaxa.AutoSize = true;
            this.radioTaxa.Location = new System.Drawing.Point(8, 60);
            this.radioTaxa.Name = "radioTaxa";
            this.radioTaxa.Size = new System.Drawing.Size(154, 17);
            this.radioTaxa.TabIndex = 2;
            this.radioTaxa.TabStop = true;
            this.radioTaxa.Text = "Använd taxa (åtg.nr enl FK)";
            this.radioTaxa.UseVisualStyleBackColor = true;
            this.radioTaxa.CheckedChanged += new System.EventHandler(this.radioTaxa_CheckedChanged);
            // 
            // radioPriceCode
            // 
            this.radioPriceCode.AutoSize = true;
            this.radioPriceCode.Location = new System.Drawing.Point(9, 40);
            this.radioPriceCode.Name = "radioPriceCode";
            this.radioPriceCode.Size = new System.Drawing.Size(99, 17);
            this.radioPriceCode.TabIndex = 1;
            this.radioPriceCode.TabStop = true;
            this.radioPriceCode.Text = "Använd priskod";
            this.radioPriceCode.UseVisualStyleBackColor = true;
            this.radioPriceCode.CheckedChanged += new System.EventHandler(this.radioPriceCode_CheckedChanged);
            // 
            // radioProductID
            // 
            this.radioProductID.AutoSize = true;
            this.radioProductID.Location = new System.Drawing.Point(9, 16);
            this.radioProductID.Name = "radioProductID";
            this.radioProductID.Size = new System.Drawing.Size(115, 17);
            this.radioProductID.TabIndex = 0;
            this.radioProductID.TabStop = true;
            this.radioProductID.Text = "Använd produkt-ID";
            this.radioProductID.UseVisualStyleBackColor = true;
            this.radioProductID.CheckedChanged += new System.EventHandler(this.radioProductID_CheckedChanged);
            // 
            // grpCareModel
            // 
            this.grpCareModel.Controls.Add(this.cboCareModel);
            this.grpCareModel.Location = new System.Drawing.Point(11, 389);
            this.grpCareModel.Name = "grpCareModel";
            this.grpCareModel.Size = new System.Drawing.Size(200, 55);
            this.grpCareModel.TabIndex = 210;
            this.grpCareModel.TabStop = false;
            this.grpCareModel.Text = "Generell vårdmodell";
            // 
            // cboCareModel
            // 
            this.errorProvider.SetAllowEmpty(this.cboCareModel, true);
            this.errorProvider.SetFieldType(this.cboCareModel, OPUS.UI.General.FieldType.String);
            this.cboCareModel.FormattingEnabled = true;
            this.cboCareModel.IntegralHeight = false;
            this.cboCareModel.Location = new System.Drawing.Point(8, 20);
            this.errorProvider.SetMaxSize(this.cboCareModel, 0);
            this.errorProvider.SetMinSize(this.cboCareModel, 0);
            this.cboCareModel.Name = "cboCareModel";
            this.cboCareModel.Size = new System.Drawing.Size(186, 21);
            this.cboCareModel.TabIndex = 0;
            this.cboCareModel.SelectedIndexChanged += new System.EventHandler(this.cboCareModel_SelectedIndexChanged);
            // 
            // chkMarkPatientInvoicesAsFinal
            // 
            this.chkMarkPatientInvoicesAsFinal.AutoSize = true;
            this.chkMarkPatientInvoicesAsFinal.DockingControl = null;
            this.chkMarkPatientInvoicesAsFinal.Location = new System.Drawing.Point(9, 55);
            this.chkMarkPatientInvoicesAsFinal.Name = "chkMarkPatientInvoicesAsFinal";
            this.chkMarkPatientInvoicesAsFinal.Size = new System.Drawing.Size(165, 30);
            this.chkMarkPatientInvoicesAsFinal.TabIndex = 211;
            this.chkMarkPatientInvoicesAsFinal.Text = "Fråga om patientfaktura är en\r\nslutfaktura";
            this.chkMarkPatientInvoicesAsFinal.UseVisualStyleBackColor = true;
            // 
            // grpMunter
            // 
            this.grpMunter.Controls.Add(this.chkIncludeHsaID);
            this.grpMunter.Controls.Add(this.chkMarkPatientInvoicesAsFinal);
            this.grpMunter.Controls.Add(this.txtMunterMotivationCodes);
            this.grpMunter.Controls.Add(this.lblMunterMotivationCodes);
            this.grpMunter.Location = new System.Drawing.Point(103, 186);
            this.grpMunter.Name = "grpMunter";
            this.grpMunter.Size = new System.Drawing.Size(200, 119);
            this.grpMunter.TabIndex = 208;
            this.grpMunter.TabStop = false;
            this.grpMunter.Visible = false;
            // 
            // txtMunterMotivationCodes
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunterMotivationCodes, true);
            this.errorProvider.SetFieldType(this.txtMunterMotivationCodes, OPUS.UI.General.FieldType.String);
            this.txtMunterMotivationCodes.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.txtMunterMotivationCodes.Location = new System.Drawing.Point(8, 33);
            this.errorProvider.SetMaxSize(this.txtMunterMotivationCodes, 0);
            this.errorProvider.SetMinSize(this.txtMunterMotivationCodes, 0);
            this.txtMunterMotivationCodes.Name = "txtMunterMotivationCodes";
            this.txtMunterMotivationCodes.Size = new System.Drawing.Size(186, 20);
            this.txtMunterMotivationCodes.TabIndex = 2;
            // 
            // lblMunterMotivationCodes
            // 
            this.lblMunterMotivationCodes.AutoSize = true;
            this.lblMunterMotivationCodes.BorderColor = System.Drawing.Color.Black;
            this.lblMunterMotivationCodes.BorderWidth = 1;
            this.lblMunterMotivationCodes.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblMunterMotivationCodes.Location = new System.Drawing.Point(8, 17);
            this.lblMunterMotivationCodes.Name = "lblMunterMotivationCodes";
            this.lblMunterMotivationCodes.Size = new System.Drawing.Size(177, 13);
            this.lblMunterMotivationCodes.TabIndex = 3;
            this.lblMunterMotivationCodes.Text = "Motivering: (anges 1000, 1001, osv)";
            // 
            // ctrlCommunicationParty
            // 
            this.ctrlCommunicationParty.BackColor = System.Drawing.Color.Transparent;
            this.ctrlCommunicationParty.Location = new System.Drawing.Point(3, 3);
            this.ctrlCommunicationParty.Name = "ctrlCommunicationParty";
            this.ctrlCommunicationParty.Size = new System.Drawing.Size(570, 220);
            this.ctrlCommunicationParty.TabIndex = 0;
            // 
            // lblHerID
            // 
            this.lblHerID.AutoSize = true;
            this.lblHerID.BorderColor = System.Drawing.Color.Black;
            this.lblHerID.BorderWidth = 1;
            this.lblHerID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblHerID.Location = new System.Drawing.Point(19, 90);
            this.lblHerID.Name = "lblHerID";
            this.lblHerID.Size = new System.Drawing.Size(47, 13);
            this.lblHerID.TabIndex = 218;
            this.lblHerID.Text = "HER-ID:";
            this.lblHerID.Visible = false;
            // 
            // chkIncludeHsaID
            // 
            this.chkIncludeHsaID.AutoSize = true;
            this.chkIncludeHsaID.DockingControl = null;
            this.chkIncludeHsaID.Location = new System.Drawing.Point(9, 87);
            this.chkIncludeHsaID.Name = "chkIncludeHsaID";
            this.chkIncludeHsaID.Size = new System.Drawing.Size(178, 17);
            this.chkIncludeHsaID.TabIndex = 212;
            this.chkIncludeHsaID.Text = "Ta med HSA ID för behandlaren";
            this.chkIncludeHsaID.UseVisualStyleBackColor = true;
            // 
            // frmCustomer
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(1030, 608);
            this.Name = "frmCustomer";
            this.panel1.ResumeLayout(false);
            this.opusGroupBox1.ResumeLayout(false);
            this.opusGroupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).EndInit();
            this.opusGroupBox5.ResumeLayout(false);
            this.opusGroupBox5.PerformLayout();
            this.panelOther.ResumeLayout(false);
            this.panelOther.PerformLayout();
            this.grpAddress.ResumeLayout(false);
            this.grpAddress.PerformLayout();
            this.grbHeader.ResumeLayout(false);
            this.grbPicture.ResumeLayout(false);
            this.fraDetails.ResumeLayout(false);
            this.fraDetails.PerformLayout();
            this.grbStatus.ResumeLayout(false);
            (this.errorProvider as System.ComponentModel.ISupportInitialize).EndInit();
            this.grpSpeciality.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.grbCTakt.ResumeLayout(false);
            this.grbCTakt.PerformLayout();
            this.grpBoxHPRNumber.ResumeLayout(false);
            this.grpBoxHPRNumber.PerformLayout();
            this.grpCountySettings.ResumeLayout(false);
            this.grpCountySettings.PerformLayout();
            this.grpNumberOfCertificate.ResumeLayout(false);
            this.grpNumberOfCertificate.PerformLayout();
            this.grpPrelAss.ResumeLayout(false);
            this.grpPrelAss.PerformLayout();
            this.grpInvoiceExport.ResumeLayout(false);
            this.grpInvoiceExport.PerformLayout();
            this.grpCareModel.ResumeLayout(false);
            this.grpMunter.ResumeLayout(false);
            this.grpMunter.PerformLayout();
            this.ResumeLayout(false);
        }

		#endregion
		private void chkOralSurgery_Click(object sender, EventArgs e)
		{
			try
			{
				Speciality_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}
		private void chkOrthodontics_Click(object sender, EventArgs e)
		{
			try
			{
				Speciality_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}
		private void chkOralProsthetics_Click(object sender, EventArgs e)
		{
			try
			{
				Speciality_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}
		private void chkPeriodontics_Click(object sender, EventArgs e)
		{
			try
			{
				Speciality_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}
		private void chkCariology_Click(object sender, EventArgs e)
		{
			try
			{
				Speciality_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}
		private void chkOralRadiology_Click(object sender, EventArgs e)
		{
			try
			{
				Speciality_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void chkEndodontics_Click(object sender, System.EventArgs e)
		{
			try
			{
				Speciality_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void cmdAddGroup_Click(object sender, System.EventArgs e)
		{
			try
			{
				AddGroup_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void cmdRemoveGroup_Click(object sender, System.EventArgs e)
		{
			try
			{
				RemoveGroup_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}
		private void txtCTaktUsername_TextChanged(object sender, System.EventArgs e)
		{
			try
			{
				CTaktUsername_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void btnSocialsecurityOffice_Click(object sender, System.EventArgs e)
		{
			try
			{
				SocialsecurityOffice_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void cmdInvoicingRefNo_Click(object sender, System.EventArgs e)
		{
			try
			{
				InvoicingRefNo_Click(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}
		public event System.EventHandler CountyPriceList_Changed;
		public event System.EventHandler CountyTreatmentListDentist_Changed;
		public event System.EventHandler CountyTreatmentListHygienistChanged;
		public event System.EventHandler DemandCertificateNr_Changed;
		public event System.EventHandler CheckCertificateNr_Changed;
		public event System.EventHandler PeriodStart_Changed;
		public event System.EventHandler InvoiceExportType_Changed;
		public event System.EventHandler DemandSpecialCondition_Changed;
		public event System.EventHandler CountyCareModel_Changed;
		public event System.EventHandler MarkPatientInvoicesAsFinal_Changed;
		public event System.EventHandler HPRNumber_TextChanged;
		private void cboCountyPriceList_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				CountyPriceList_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void cboCountyTreatmentListDentist_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				CountyTreatmentListDentist_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void cboCountyTreatmentListHygienist_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				CountyTreatmentListHygienistChanged(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void chkDemandCertificateNr_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				DemandCertificateNr_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void chkDemandSpecialCondition_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				DemandSpecialCondition_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void chkCheckCertificateNr_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				CheckCertificateNr_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void radioStartOfYear_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				PeriodStart_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void radioLastUS_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				PeriodStart_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void cboCareModel_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				CountyCareModel_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void lblHygienistFee_Click(object sender, EventArgs e)
		{

		}

		private void radioProductID_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				InvoiceExportType_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void radioPriceCode_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				InvoiceExportType_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void radioTaxa_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				InvoiceExportType_Changed(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}

		private void txtHPRNumber_TextChanged(object sender, EventArgs e)
		{
			try
			{
				HPRNumber_TextChanged(sender, e);
			}
			catch (System.Exception ex)
			{
				HandleError(ex);
			}
		}
	}
}
