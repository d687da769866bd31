using System;
using System.Windows.Forms;
using OPUS.UI.General;
using BusinessLogic = Rallavik.BusinessLogic;

using System.Linq;
using System.Drawing;

using Rallavik.EPrescription.Finnish;
using RestSharp;
using Newtonsoft.Json;
using Rallavik.ERecept;

namespace OPUS.UI.Main
{
    #region Class frmEmployee
    public partial class frmEmployee : frmMainActor
    {
        /// <summary>
        /// Repositions, hides and re-validates inherited actor controls and adds employee controls;
        /// layout stays suspended until the end, and the last SetChildIndex call lands frontmost.
        /// </summary>
        private  void InitializeComponent()
        {
            this.lstBusiness = new OPUS.UI.General.OpusListBox();
            this.lstTeam = new OPUS.UI.General.OpusListBox();
            this.cmdBusiness = new OPUS.UI.General.OpusButton();
            this.cmdTeam = new OPUS.UI.General.OpusButton();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.lblTeam = new OPUS.UI.General.OpusLabel();
            this.grpEmployeeNo = new OPUS.UI.General.OpusGroupBox();
            this.txtEmployeeNo = new OPUS.UI.General.OpusTextBox();
            this.groupBox8 = new OPUS.UI.General.OpusGroupBox();
            this.chkPricelist = new OPUS.UI.General.OpusCheckBox();
            this.cboPricelist = new OPUS.UI.General.OpusComboBox();
            this.lblPricelist = new OPUS.UI.General.OpusLabel();
            this.cboTreatmentlist = new OPUS.UI.General.OpusComboBox();
            this.chkTreatmentlist = new OPUS.UI.General.OpusCheckBox();
            this.lblTreatmentlist = new OPUS.UI.General.OpusLabel();
            this.txtPrescriptionAuthorizationID = new OPUS.UI.General.OpusTextBox();
            this.lblPrescriptionAuthorization = new OPUS.UI.General.OpusLabel();
            this.lstGroup = new OPUS.UI.General.OpusListBox();
            this.lblGroup = new OPUS.UI.General.OpusLabel();
            this.cmdAddGroup = new OPUS.UI.General.OpusButton();
            this.cmdRemoveGroup = new OPUS.UI.General.OpusButton();
            this.lblProviderID = new OPUS.UI.General.OpusLabel();
            this.txtProviderID = new OPUS.UI.General.OpusTextBox();
            this.btnFetchHpr = new OPUS.UI.General.OpusButton();
            this.cmdUndo = new OPUS.UI.General.OpusButton();
            this.cmdPrint = new OPUS.UI.General.OpusButton();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.cmdFirst = new OPUS.UI.General.OpusButton();
            this.cmdLast = new OPUS.UI.General.OpusButton();
            this.cmdPrevious = new OPUS.UI.General.OpusButton();
            this.cmdNext = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.grpSpeciality = new OPUS.UI.General.OpusGroupBox();
            this.chkClinicalDentalTreatment = new OPUS.UI.General.OpusCheckBox();
            this.chkParodontology = new OPUS.UI.General.OpusCheckBox();
            this.chkPediatricDentistry = new OPUS.UI.General.OpusCheckBox();
            this.chkCariologyEndodontology = new OPUS.UI.General.OpusCheckBox();
            this.chkProstheticsStomatognathicPhysiology = new OPUS.UI.General.OpusCheckBox();
            this.chkOrthodontics = new OPUS.UI.General.OpusCheckBox();
            this.chkOralSurgery = new OPUS.UI.General.OpusCheckBox();
            this.txtBudgetedHourlyRevenue = new OPUS.UI.General.OpusTextBox();
            this.chkServiceproducer = new OPUS.UI.General.OpusCheckBox();
            this.cboCountry = new OPUS.UI.General.OpusComboBox();
            this.lblCountry = new OPUS.UI.General.OpusLabel();
            this.txtSSN2 = new OPUS.UI.General.OpusTextBox();
            this.lblSSN2 = new OPUS.UI.General.OpusLabel();
            this.txtEmployeeType = new OPUS.UI.General.OpusTextBox();
            this.grpOptionalEmployeeNo = new OPUS.UI.General.OpusGroupBox();
            this.txtOptionalEmployeeNo = new OPUS.UI.General.OpusTextBox();
            this.cbUseSpecializedReferencePrice = new System.Windows.Forms.CheckBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.lblPreblockmodellist = new OPUS.UI.General.OpusLabel();
            this.chkBookingmodellistInternet = new OPUS.UI.General.OpusCheckBox();
            this.chkPreblockmodellist = new OPUS.UI.General.OpusCheckBox();
            this.chkBookingmodellist = new OPUS.UI.General.OpusCheckBox();
            this.lblBookingmodellistInternet = new OPUS.UI.General.OpusLabel();
            this.lblBookingModellist = new OPUS.UI.General.OpusLabel();
            this.cboPreblockmodellist = new OPUS.UI.General.OpusComboBox();
            this.cboBookingmodellistInternet = new OPUS.UI.General.OpusComboBox();
            this.cboBookingModellist = new OPUS.UI.General.OpusComboBox();
            this.lstEprescriptionUserName = new OPUS.UI.General.OpusListBox();
            this.txtEPrescriptionUserName = new OPUS.UI.General.OpusTextBox();
            this.lblEPrescriptionUserName = new OPUS.UI.General.OpusLabel();
            this.lblBudgetedHourlyRevenue = new OPUS.UI.General.OpusLabel();
            this.chkFiIndependentPractitioner = new OPUS.UI.General.OpusCheckBox();
            this.txtNationalRegistryId = new OPUS.UI.General.OpusTextBox();
            this.lblNationalRegistry = new OPUS.UI.General.OpusLabel();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.lblHerID = new OPUS.UI.General.OpusLabel();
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
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpEmployeeNo.SuspendLayout();
            this.groupBox8.SuspendLayout();
            this.grpSpeciality.SuspendLayout();
            this.grpOptionalEmployeeNo.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // opusGroupBox9
            // 
            this.Frame3.Anchor = ((AnchorStyles.Top | AnchorStyles.Right));
            this.Frame3.Location = new System.Drawing.Point(772, 8);
            // 
            // txtNotes
            // 
            this.errorProvider.SetAllowEmpty(this.txtNotes, true);
            this.errorProvider.SetFieldType(this.txtNotes, OPUS.UI.General.FieldType.StringType);
            this.errorProvider.SetMaxSize(this.txtNotes, 0);
            this.errorProvider.SetMinSize(this.txtNotes, 0);
            this.txtNotes.Size = new System.Drawing.Size(383, 70);
            this.txtNotes.TabIndex = 21;
            // 
            // txtFirstName
            // 
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.txtFirstName.BackColor = System.Drawing.SystemColors.Control;
            this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.StringType);
            this.txtFirstName.Location = new System.Drawing.Point(111, 39);
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            this.txtFirstName.ReadOnly = true;
            // 
            // txtLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.txtLastName.BackColor = System.Drawing.SystemColors.Control;
            this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.StringType);
            this.txtLastName.Location = new System.Drawing.Point(111, 61);
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            this.txtLastName.ReadOnly = true;
            // 
            // cboSex
            // 
            this.errorProvider.SetAllowEmpty(this.cboSex, true);
            this.errorProvider.SetFieldType(this.cboSex, OPUS.UI.General.FieldType.StringType);
            this.cboSex.Location = new System.Drawing.Point(111, 86);
            this.errorProvider.SetMaxSize(this.cboSex, 0);
            this.errorProvider.SetMinSize(this.cboSex, 0);
            this.cboSex.Size = new System.Drawing.Size(108, 21);
            this.cboSex.Visible = false;

            this.lblSex.Location = new System.Drawing.Point(18, 90);
            this.lblSex.Size = new System.Drawing.Size(97, 16);
            this.lblSex.TabIndex = 0;
            this.lblSex.Visible = false;
            // 
            // lblMainActoralNo
            // 
            this.lblMainActoralNo.Location = new System.Drawing.Point(18, 86);
            this.lblMainActoralNo.Size = new System.Drawing.Size(89, 16);
            this.lblMainActoralNo.TabIndex = 0;
            // 
            // panel1
            // 
            this.panel1.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Left)));
            this.panel1.Size = new System.Drawing.Size(401, 536);
            // 
            // lblFirstName
            // 
            this.lblFirstName.Location = new System.Drawing.Point(18, 42);
            this.lblFirstName.TabIndex = 0;
            // 
            // lblLastName
            // 
            this.lblLastName.Location = new System.Drawing.Point(18, 64);
            this.lblLastName.TabIndex = 0;
            // 
            // lblLine1
            // 
            this.lblLine1.Anchor = ((AnchorStyles)((AnchorStyles.Left | AnchorStyles.Right)));
            this.lblLine1.Location = new System.Drawing.Point(4, 141);
            this.lblLine1.Size = new System.Drawing.Size(613, 3);
            // 
            // buttonPanel1
            // 
            this.buttonPanel1.Location = new System.Drawing.Point(1, 740);
            this.buttonPanel1.Size = new System.Drawing.Size(1421, 31);
            // 
            // opusGroupBox1
            // 
            this.opusGroupBox1.Location = new System.Drawing.Point(6, 439);
            this.opusGroupBox1.Size = new System.Drawing.Size(389, 89);
            // 
            // opusLabel2
            // 
            this.opusLabel2.Location = new System.Drawing.Point(9, 62);
            // 
            // opusPictureBox1
            // 
            this.opusPictureBox1.Location = new System.Drawing.Point(6, 4);
            // 
            // opusGroupBox5
            // 
            this.opusGroupBox5.Controls.Add(this.txtSSN2);
            this.opusGroupBox5.Controls.Add(this.lblSSN2);
            this.opusGroupBox5.Controls.Add(this.lblCountry);
            this.opusGroupBox5.Controls.Add(this.cboCountry);
            this.opusGroupBox5.Controls.Add(this.txtProviderID);
            this.opusGroupBox5.Controls.Add(this.lblProviderID);
            this.opusGroupBox5.Controls.Add(this.btnFetchHpr);
            this.opusGroupBox5.Controls.Add(this.txtPrescriptionAuthorizationID);
            this.opusGroupBox5.Controls.Add(this.lblPrescriptionAuthorization);
            this.opusGroupBox5.Controls.Add(this.chkServiceproducer);
            this.opusGroupBox5.Size = new System.Drawing.Size(391, 161);
            this.opusGroupBox5.Controls.SetChildIndex(this.chkServiceproducer, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblAge, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblSex, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtAge, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.cboSex, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblMainActoralNo, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.opusSSN, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblOrgNo, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtCompanyName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblCompanyName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtOrgNo, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblPrescriptionAuthorization, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblLastName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblFirstName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtFirstName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtLastName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblTitle, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtTitle, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblInitials, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtInitials, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtPrescriptionAuthorizationID, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblProviderID, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtProviderID, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.btnFetchHpr, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.cboCountry, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblCountry, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblSSN2, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtSSN2, 0);
            // 
            // panelOther
            // 
            this.panelOther.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) 
            | AnchorStyles.Right)));
            this.panelOther.Controls.Add(this.tableLayoutPanel1);
            this.panelOther.Controls.Add(this.chkFiIndependentPractitioner);
            this.panelOther.Controls.Add(this.lstEprescriptionUserName);
            this.panelOther.Controls.Add(this.txtEPrescriptionUserName);
            this.panelOther.Controls.Add(this.lblEPrescriptionUserName);
            this.panelOther.Controls.Add(this.groupBox1);
            this.panelOther.Controls.Add(this.grpSpeciality);
            this.panelOther.Controls.Add(this.cmdRemoveGroup);
            this.panelOther.Controls.Add(this.cmdAddGroup);
            this.panelOther.Controls.Add(this.lblGroup);
            this.panelOther.Controls.Add(this.lstGroup);
            this.panelOther.Controls.Add(this.groupBox8);
            this.panelOther.Controls.Add(this.lblTeam);
            this.panelOther.Controls.Add(this.lblBusiness);
            this.panelOther.Controls.Add(this.cmdBusiness);
            this.panelOther.Controls.Add(this.cmdTeam);
            this.panelOther.Controls.Add(this.lstBusiness);
            this.panelOther.Controls.Add(this.lstTeam);
            this.panelOther.Location = new System.Drawing.Point(403, 68);
            this.panelOther.Size = new System.Drawing.Size(622, 502);
            this.panelOther.TabIndex = 19;
            this.panelOther.Controls.SetChildIndex(this.lstTeam, 0);
            this.panelOther.Controls.SetChildIndex(this.lstBusiness, 0);
            this.panelOther.Controls.SetChildIndex(this.cmdTeam, 0);
            this.panelOther.Controls.SetChildIndex(this.cmdBusiness, 0);
            this.panelOther.Controls.SetChildIndex(this.lblBusiness, 0);
            this.panelOther.Controls.SetChildIndex(this.lblTeam, 0);
            this.panelOther.Controls.SetChildIndex(this.groupBox8, 0);
            this.panelOther.Controls.SetChildIndex(this.lstGroup, 0);
            this.panelOther.Controls.SetChildIndex(this.lblGroup, 0);
            this.panelOther.Controls.SetChildIndex(this.cmdAddGroup, 0);
            this.panelOther.Controls.SetChildIndex(this.cmdRemoveGroup, 0);
            this.panelOther.Controls.SetChildIndex(this.grpSpeciality, 0);
            this.panelOther.Controls.SetChildIndex(this.groupBox1, 0);
            this.panelOther.Controls.SetChildIndex(this.grbPicture, 0);
            this.panelOther.Controls.SetChildIndex(this.lblLine1, 0);
            this.panelOther.Controls.SetChildIndex(this.grbStatus, 0);
            this.panelOther.Controls.SetChildIndex(this.lblEPrescriptionUserName, 0);
            this.panelOther.Controls.SetChildIndex(this.txtEPrescriptionUserName, 0);
            this.panelOther.Controls.SetChildIndex(this.lstEprescriptionUserName, 0);
            this.panelOther.Controls.SetChildIndex(this.chkFiIndependentPractitioner, 0);
            this.panelOther.Controls.SetChildIndex(this.tableLayoutPanel1, 0);
            // 
            // grpAddress
            // 
            this.grpAddress.Location = new System.Drawing.Point(6, 166);
            this.grpAddress.Size = new System.Drawing.Size(391, 124);
            this.grpAddress.TabIndex = 9;
            // 
            // txtPostalCode
            // 
            this.txtPostalCode.TabIndex = 12;
            // 
            // txtAddress1
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress1, true);
            this.errorProvider.SetFieldType(this.txtAddress1, OPUS.UI.General.FieldType.StringType);
            this.errorProvider.SetMaxSize(this.txtAddress1, 0);
            this.errorProvider.SetMinSize(this.txtAddress1, 0);
            this.txtAddress1.TabIndex = 10;
            // 
            // txtInitials
            // 
            this.errorProvider.SetAllowEmpty(this.txtInitials, true);
            this.errorProvider.SetFieldType(this.txtInitials, OPUS.UI.General.FieldType.StringType);
            this.txtInitials.Location = new System.Drawing.Point(341, 17);
            this.errorProvider.SetMaxSize(this.txtInitials, 0);
            this.errorProvider.SetMinSize(this.txtInitials, 0);
            this.txtInitials.Size = new System.Drawing.Size(43, 20);
            // 
            // txtTitle
            // 
            this.errorProvider.SetAllowEmpty(this.txtTitle, true);
            this.txtTitle.BackColor = System.Drawing.SystemColors.Control;
            this.errorProvider.SetFieldType(this.txtTitle, OPUS.UI.General.FieldType.StringType);
            this.txtTitle.Location = new System.Drawing.Point(111, 17);
            this.errorProvider.SetMaxSize(this.txtTitle, 0);
            this.errorProvider.SetMinSize(this.txtTitle, 0);
            this.txtTitle.ReadOnly = true;
            this.txtTitle.Size = new System.Drawing.Size(145, 20);
            // 
            // lblTitle
            // 
            this.lblTitle.Location = new System.Drawing.Point(18, 20);
            this.lblTitle.TabIndex = 0;
            // 
            // opusGroupBox4
            // 
            this.Frame4.Anchor = ((AnchorStyles.Top | AnchorStyles.Right));
            this.Frame4.Location = new System.Drawing.Point(885, 8);
            // 
            // lblInitials
            // 
            this.lblInitials.Location = new System.Drawing.Point(257, 19);
            this.lblInitials.Size = new System.Drawing.Size(85, 16);
            this.lblInitials.TabIndex = 0;
            // 
            // txtCompanyName
            // 
            this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
            this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.StringType);
            this.errorProvider.SetMaxSize(this.txtCompanyName, 0);
            this.errorProvider.SetMinSize(this.txtCompanyName, 0);
            this.txtCompanyName.Visible = false;
            // 
            // lblCompanyName
            // 
            this.lblCompanyName.Location = new System.Drawing.Point(18, 20);
            this.lblCompanyName.TabIndex = 0;
            this.lblCompanyName.Visible = false;
            // 
            // txtOrgNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtOrgNo, true);
            this.errorProvider.SetFieldType(this.txtOrgNo, OPUS.UI.General.FieldType.StringType);
            this.errorProvider.SetMaxSize(this.txtOrgNo, 0);
            this.errorProvider.SetMinSize(this.txtOrgNo, 0);
            this.txtOrgNo.Visible = false;
            // 
            // lblOrgNo
            // 
            this.lblOrgNo.Location = new System.Drawing.Point(18, 41);
            this.lblOrgNo.TabIndex = 0;
            this.lblOrgNo.Visible = false;
            // 
            // grbHeader
            // 
            this.grbHeader.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) 
            | AnchorStyles.Right)));
            this.grbHeader.Controls.Add(this.grpOptionalEmployeeNo);
            this.grbHeader.Size = new System.Drawing.Size(1016, 55);
            this.grbHeader.Controls.SetChildIndex(this.Frame4, 0);
            this.grbHeader.Controls.SetChildIndex(this.Frame3, 0);
            this.grbHeader.Controls.SetChildIndex(this.grpOptionalEmployeeNo, 0);
            // 
            // grbPicture
            // 
            this.grbPicture.Location = new System.Drawing.Point(458, 12);
            this.grbPicture.Visible = false;
            // 
            // txtAccountNumber
            // 
            this.errorProvider.SetAllowEmpty(this.txtAccountNumber, true);
            this.errorProvider.SetFieldType(this.txtAccountNumber, OPUS.UI.General.FieldType.StringType);
            this.txtAccountNumber.Location = new System.Drawing.Point(111, 131);
            this.errorProvider.SetMaxSize(this.txtAccountNumber, 0);
            this.errorProvider.SetMinSize(this.txtAccountNumber, 0);
            this.txtAccountNumber.TabIndex = 10;
            this.txtAccountNumber.Visible = false;
            // 
            // lblAccount
            // 
            this.lblAccount.Location = new System.Drawing.Point(18, 134);
            this.lblAccount.TabIndex = 0;
            this.lblAccount.Visible = false;
            // 
            // optPlus
            // 
            this.optPlus.Location = new System.Drawing.Point(319, 135);
            this.optPlus.TabIndex = 0;
            this.optPlus.TabStop = false;
            this.optPlus.Visible = false;
            // 
            // optBank
            // 
            this.optBank.Location = new System.Drawing.Point(263, 135);
            this.optBank.TabIndex = 0;
            this.optBank.TabStop = false;
            this.optBank.Visible = false;
            // 
            // opusSSN
            // 
            this.opusSSN.Location = new System.Drawing.Point(111, 83);
            // 
            // txtAge
            // 
            this.errorProvider.SetAllowEmpty(this.txtAge, true);
            this.errorProvider.SetFieldType(this.txtAge, OPUS.UI.General.FieldType.StringType);
            this.txtAge.Location = new System.Drawing.Point(339, 84);
            this.errorProvider.SetMaxSize(this.txtAge, 0);
            this.errorProvider.SetMinSize(this.txtAge, 0);
            this.txtAge.TabIndex = 0;
            this.txtAge.TabStop = false;
            // 
            // lblAge
            // 
            this.lblAge.Location = new System.Drawing.Point(277, 88);
            this.lblAge.Size = new System.Drawing.Size(65, 13);
            this.lblAge.TabIndex = 0;
            this.lblAge.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // fraDetails
            // 
            this.fraDetails.Controls.Add(this.lblHerID);
            this.fraDetails.Location = new System.Drawing.Point(6, 292);
            this.fraDetails.Size = new System.Drawing.Size(391, 135);
            this.fraDetails.TabIndex = 16;
            this.fraDetails.Controls.SetChildIndex(this.optPlus, 0);
            this.fraDetails.Controls.SetChildIndex(this.txtEmail, 0);
            this.fraDetails.Controls.SetChildIndex(this.txtAccountNumber, 0);
            this.fraDetails.Controls.SetChildIndex(this._lblContact_5, 0);
            this.fraDetails.Controls.SetChildIndex(this.optBank, 0);
            this.fraDetails.Controls.SetChildIndex(this.opusLabel7, 0);
            this.fraDetails.Controls.SetChildIndex(this.lblAccount, 0);
            this.fraDetails.Controls.SetChildIndex(this.txtWorkplace, 0);
            this.fraDetails.Controls.SetChildIndex(this.opusPhone1, 0);
            this.fraDetails.Controls.SetChildIndex(this.txtEmailPRIVILIX, 0);
            this.fraDetails.Controls.SetChildIndex(this.lblHerID, 0);
            // 
            // txtEmail
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmail, true);
            this.errorProvider.SetFieldType(this.txtEmail, OPUS.UI.General.FieldType.StringType);
            this.errorProvider.SetMaxSize(this.txtEmail, 0);
            this.errorProvider.SetMinSize(this.txtEmail, 0);
            this.txtEmail.TabIndex = 18;
            // 
            // opusPhone1
            // 
            this.opusPhone1.Location = new System.Drawing.Point(9, 14);
            this.opusPhone1.ShowHomeTel = true;
            this.opusPhone1.TabIndex = 17;
            // 
            // txtWorkplace
            // 
            this.errorProvider.SetAllowEmpty(this.txtWorkplace, true);
            this.errorProvider.SetFieldType(this.txtWorkplace, OPUS.UI.General.FieldType.StringType);
            this.txtWorkplace.Location = new System.Drawing.Point(111, 108);
            this.errorProvider.SetMaxSize(this.txtWorkplace, 0);
            this.errorProvider.SetMinSize(this.txtWorkplace, 0);
            this.txtWorkplace.Size = new System.Drawing.Size(272, 20);
            this.txtWorkplace.TabIndex = 19;
            // 
            // opusLabel7
            // 
            this.opusLabel7.Location = new System.Drawing.Point(17, 111);
            // 
            // txtCity
            // 
            this.errorProvider.SetAllowEmpty(this.txtCity, true);
            this.errorProvider.SetFieldType(this.txtCity, OPUS.UI.General.FieldType.StringType);
            this.errorProvider.SetMaxSize(this.txtCity, 0);
            this.errorProvider.SetMinSize(this.txtCity, 0);
            this.txtCity.TabIndex = 13;
            this.txtCity.TabStop = false;
            // 
            // grbStatus
            // 
            this.grbStatus.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) 
            | AnchorStyles.Right)));
            this.grbStatus.Controls.Add(this.cbUseSpecializedReferencePrice);
            this.grbStatus.Controls.Add(this.txtEmployeeType);
            this.grbStatus.Location = new System.Drawing.Point(4, 2);
            this.grbStatus.Size = new System.Drawing.Size(613, 44);
            this.grbStatus.TabIndex = 22;
            this.grbStatus.Controls.SetChildIndex(this.txtEmployeeType, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkActive, 0);
            this.grbStatus.Controls.SetChildIndex(this.cbUseSpecializedReferencePrice, 0);
            // 
            // chkActive
            // 
            this.chkActive.Enabled = false;
            this.chkActive.TabIndex = 22;
            // 
            // txtAddress2
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
            this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.StringType);
            this.errorProvider.SetMaxSize(this.txtAddress2, 0);
            this.errorProvider.SetMinSize(this.txtAddress2, 0);
            this.txtAddress2.TabIndex = 11;
            // 
            // txtMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.txtMunicipalityCode, OPUS.UI.General.FieldType.StringType);
            this.errorProvider.SetMaxSize(this.txtMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.txtMunicipalityCode, 0);
            this.txtMunicipalityCode.TabIndex = 14;
            this.txtMunicipalityCode.TabStop = false;
            // 
            // chkAddressDiffer
            // 
            this.chkAddressDiffer.Location = new System.Drawing.Point(111, 104);
            this.chkAddressDiffer.TabIndex = 0;
            this.chkAddressDiffer.TabStop = false;
            // 
            // txtMunicipality
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipality, true);
            this.errorProvider.SetFieldType(this.txtMunicipality, OPUS.UI.General.FieldType.StringType);
            this.errorProvider.SetMaxSize(this.txtMunicipality, 0);
            this.errorProvider.SetMinSize(this.txtMunicipality, 0);
            this.txtMunicipality.TabIndex = 15;
            this.txtMunicipality.TabStop = false;
            // 
            // txtEmailPRIVILIX
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmailPRIVILIX, true);
            this.errorProvider.SetFieldType(this.txtEmailPRIVILIX, OPUS.UI.General.FieldType.StringType);
            this.txtEmailPRIVILIX.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtEmailPRIVILIX.Location = new System.Drawing.Point(111, 86);
            this.errorProvider.SetMaxSize(this.txtEmailPRIVILIX, 0);
            this.errorProvider.SetMinSize(this.txtEmailPRIVILIX, 0);
            // 
            // cboMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.cboMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.cboMunicipalityCode, OPUS.UI.General.FieldType.StringType);
            this.errorProvider.SetMaxSize(this.cboMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.cboMunicipalityCode, 0);
            // 
            // lstBusiness
            // 
            this.lstBusiness.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) 
            | AnchorStyles.Right)));
            this.lstBusiness.Location = new System.Drawing.Point(144, 147);
            this.lstBusiness.Name = "lstBusiness";
            this.lstBusiness.Size = new System.Drawing.Size(435, 69);
            this.lstBusiness.TabIndex = 0;
            this.lstBusiness.TabStop = false;
            // 
            // lstTeam
            // 
            this.lstTeam.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) 
            | AnchorStyles.Right)));
            this.lstTeam.Location = new System.Drawing.Point(144, 295);
            this.lstTeam.Name = "lstTeam";
            this.lstTeam.Size = new System.Drawing.Size(435, 69);
            this.lstTeam.TabIndex = 0;
            this.lstTeam.TabStop = false;
            this.lstTeam.Visible = false;
            // 
            // cmdBusiness
            // 
            this.cmdBusiness.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Right)));
            this.cmdBusiness.DockingControl = null;
            this.cmdBusiness.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.cmdBusiness.Location = new System.Drawing.Point(585, 196);
            this.cmdBusiness.Name = "cmdBusiness";
            this.cmdBusiness.Size = new System.Drawing.Size(25, 20);
            this.cmdBusiness.TabIndex = 25;
            this.cmdBusiness.Text = "...";
            this.cmdBusiness.Click += new System.EventHandler(this.cmdBusiness_Click);
            // 
            // cmdTeam
            // 
            this.cmdTeam.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Right)));
            this.cmdTeam.DockingControl = null;
            this.cmdTeam.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.cmdTeam.Location = new System.Drawing.Point(585, 343);
            this.cmdTeam.Name = "cmdTeam";
            this.cmdTeam.Size = new System.Drawing.Size(25, 20);
            this.cmdTeam.TabIndex = 26;
            this.cmdTeam.Text = "...";
            this.cmdTeam.Visible = false;
            this.cmdTeam.Click += new System.EventHandler(this.cmdTeam_Click);
            // 
            // lblBusiness
            // 
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.lblBusiness.Location = new System.Drawing.Point(8, 147);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.Size = new System.Drawing.Size(113, 15);
            this.lblBusiness.TabIndex = 208;
            this.lblBusiness.Text = "Works for Business:";
            // 
            // lblTeam
            // 
            this.lblTeam.BorderColor = System.Drawing.Color.Black;
            this.lblTeam.BorderWidth = 1;
            this.lblTeam.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.lblTeam.Location = new System.Drawing.Point(8, 296);
            this.lblTeam.Name = "lblTeam";
            this.lblTeam.Size = new System.Drawing.Size(101, 15);
            this.lblTeam.TabIndex = 209;
            this.lblTeam.Text = "Team:";
            this.lblTeam.Visible = false;
            // 
            // grpEmployeeNo
            // 
            this.grpEmployeeNo.Controls.Add(this.txtEmployeeNo);
            this.grpEmployeeNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpEmployeeNo.Location = new System.Drawing.Point(14, 13);
            this.grpEmployeeNo.Name = "grpEmployeeNo";
            this.grpEmployeeNo.Size = new System.Drawing.Size(122, 43);
            this.grpEmployeeNo.TabIndex = 313;
            this.grpEmployeeNo.TabStop = false;
            this.grpEmployeeNo.Text = "No.";
            // 
            // txtEmployeeNo
            // 
            this.txtEmployeeNo.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtEmployeeNo, true);
            this.txtEmployeeNo.BackColor = System.Drawing.SystemColors.Control;
            this.txtEmployeeNo.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtEmployeeNo, OPUS.UI.General.FieldType.StringType);
            this.txtEmployeeNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtEmployeeNo.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtEmployeeNo.Location = new System.Drawing.Point(5, 17);
            this.txtEmployeeNo.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtEmployeeNo, 0);
            this.errorProvider.SetMinSize(this.txtEmployeeNo, 0);
            this.txtEmployeeNo.Name = "txtEmployeeNo";
            this.txtEmployeeNo.ReadOnly = true;
            this.txtEmployeeNo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtEmployeeNo.Size = new System.Drawing.Size(111, 20);
            this.txtEmployeeNo.TabIndex = 200;
            // 
            // groupBox8
            // 
            this.groupBox8.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) 
            | AnchorStyles.Right)));
            this.groupBox8.Controls.Add(this.chkPricelist);
            this.groupBox8.Controls.Add(this.cboPricelist);
            this.groupBox8.Controls.Add(this.lblPricelist);
            this.groupBox8.Controls.Add(this.cboTreatmentlist);
            this.groupBox8.Controls.Add(this.chkTreatmentlist);
            this.groupBox8.Controls.Add(this.lblTreatmentlist);
            this.groupBox8.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.groupBox8.Location = new System.Drawing.Point(4, 51);
            this.groupBox8.Name = "groupBox8";
            this.groupBox8.Size = new System.Drawing.Size(613, 76);
            this.groupBox8.TabIndex = 23;
            this.groupBox8.TabStop = false;
            // 
            // chkPricelist
            // 
            this.chkPricelist.DockingControl = null;
            this.chkPricelist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.chkPricelist.Location = new System.Drawing.Point(289, 22);
            this.chkPricelist.Name = "chkPricelist";
            this.chkPricelist.Size = new System.Drawing.Size(324, 18);
            this.chkPricelist.TabIndex = 24;
            this.chkPricelist.Text = "Use setting from business";
            this.chkPricelist.UseVisualStyleBackColor = true;
            this.chkPricelist.CheckedChanged += new System.EventHandler(this.chkPricelist_CheckChanged);
            // 
            // cboPricelist
            // 
            this.errorProvider.SetAllowEmpty(this.cboPricelist, true);
            this.errorProvider.SetFieldType(this.cboPricelist, OPUS.UI.General.FieldType.StringType);
            this.cboPricelist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.cboPricelist.FormattingEnabled = true;
            this.cboPricelist.IntegralHeight = false;
            this.cboPricelist.Location = new System.Drawing.Point(141, 20);
            this.errorProvider.SetMaxSize(this.cboPricelist, 0);
            this.errorProvider.SetMinSize(this.cboPricelist, 0);
            this.cboPricelist.Name = "cboPricelist";
            this.cboPricelist.Size = new System.Drawing.Size(134, 21);
            this.cboPricelist.TabIndex = 23;
            this.cboPricelist.SelectedIndexChanged += new System.EventHandler(this.cboPricelist_SelectedIndexChanged);
            // 
            // lblPricelist
            // 
            this.lblPricelist.BorderColor = System.Drawing.Color.Black;
            this.lblPricelist.BorderWidth = 1;
            this.lblPricelist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.lblPricelist.Location = new System.Drawing.Point(5, 26);
            this.lblPricelist.Name = "lblPricelist";
            this.lblPricelist.Size = new System.Drawing.Size(130, 16);
            this.lblPricelist.TabIndex = 0;
            this.lblPricelist.Text = "Pricelist:";
            // 
            // cboTreatmentlist
            // 
            this.errorProvider.SetAllowEmpty(this.cboTreatmentlist, true);
            this.cboTreatmentlist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboTreatmentlist, OPUS.UI.General.FieldType.StringType);
            this.cboTreatmentlist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.cboTreatmentlist.FormattingEnabled = true;
            this.cboTreatmentlist.IntegralHeight = false;
            this.cboTreatmentlist.Location = new System.Drawing.Point(141, 48);
            this.errorProvider.SetMaxSize(this.cboTreatmentlist, 0);
            this.errorProvider.SetMinSize(this.cboTreatmentlist, 0);
            this.cboTreatmentlist.Name = "cboTreatmentlist";
            this.cboTreatmentlist.Size = new System.Drawing.Size(134, 21);
            this.cboTreatmentlist.TabIndex = 26;
            this.cboTreatmentlist.SelectedIndexChanged += new System.EventHandler(this.cboTreatmentlist_SelectedIndexChanged);
            // 
            // chkTreatmentlist
            // 
            this.chkTreatmentlist.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) 
            | AnchorStyles.Right)));
            this.chkTreatmentlist.DockingControl = null;
            this.chkTreatmentlist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.chkTreatmentlist.Location = new System.Drawing.Point(289, 51);
            this.chkTreatmentlist.Name = "chkTreatmentlist";
            this.chkTreatmentlist.Size = new System.Drawing.Size(310, 18);
            this.chkTreatmentlist.TabIndex = 27;
            this.chkTreatmentlist.Text = "Use setting from business";
            this.chkTreatmentlist.UseVisualStyleBackColor = true;
            this.chkTreatmentlist.CheckedChanged += new System.EventHandler(this.chkTreatmentlist_CheckedChanged);
            // 
            // lblTreatmentlist
            // 
            this.lblTreatmentlist.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentlist.BorderWidth = 1;
            this.lblTreatmentlist.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.lblTreatmentlist.Location = new System.Drawing.Point(6, 51);
            this.lblTreatmentlist.Name = "lblTreatmentlist";
            this.lblTreatmentlist.Size = new System.Drawing.Size(100, 16);
            this.lblTreatmentlist.TabIndex = 25;
            this.lblTreatmentlist.Text = "Treatmentlist:";
            // 
            // txtPrescriptionAuthorizationID
            // 
            this.errorProvider.SetAllowEmpty(this.txtPrescriptionAuthorizationID, true);
            this.errorProvider.SetFieldType(this.txtPrescriptionAuthorizationID, OPUS.UI.General.FieldType.StringType);
            this.txtPrescriptionAuthorizationID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtPrescriptionAuthorizationID.Location = new System.Drawing.Point(111, 108);
            this.errorProvider.SetMaxSize(this.txtPrescriptionAuthorizationID, 0);
            this.errorProvider.SetMinSize(this.txtPrescriptionAuthorizationID, 0);
            this.txtPrescriptionAuthorizationID.Name = "txtPrescriptionAuthorizationID";
            this.txtPrescriptionAuthorizationID.Size = new System.Drawing.Size(145, 20);
            this.txtPrescriptionAuthorizationID.TabIndex = 9;
            // 
            // lblPrescriptionAuthorization
            // 
            this.lblPrescriptionAuthorization.BorderColor = System.Drawing.Color.Black;
            this.lblPrescriptionAuthorization.BorderWidth = 1;
            this.lblPrescriptionAuthorization.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblPrescriptionAuthorization.Location = new System.Drawing.Point(18, 111);
            this.lblPrescriptionAuthorization.Name = "lblPrescriptionAuthorization";
            this.lblPrescriptionAuthorization.Size = new System.Drawing.Size(87, 16);
            this.lblPrescriptionAuthorization.TabIndex = 12;
            this.lblPrescriptionAuthorization.Text = "Authorization Id:";
            // 
            // lstGroup
            // 
            this.lstGroup.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) 
            | AnchorStyles.Right)));
            this.lstGroup.FormattingEnabled = true;
            this.lstGroup.Location = new System.Drawing.Point(144, 221);
            this.lstGroup.Name = "lstGroup";
            this.lstGroup.Size = new System.Drawing.Size(435, 69);
            this.lstGroup.TabIndex = 210;
            this.lstGroup.Visible = false;
            // 
            // lblGroup
            // 
            this.lblGroup.BorderColor = System.Drawing.Color.Black;
            this.lblGroup.BorderWidth = 1;
            this.lblGroup.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.lblGroup.Location = new System.Drawing.Point(9, 219);
            this.lblGroup.Name = "lblGroup";
            this.lblGroup.Size = new System.Drawing.Size(129, 18);
            this.lblGroup.TabIndex = 211;
            this.lblGroup.Text = "Group";
            this.lblGroup.Visible = false;
            // 
            // cmdAddGroup
            // 
            this.cmdAddGroup.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Right)));
            this.cmdAddGroup.DockingControl = null;
            this.cmdAddGroup.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.cmdAddGroup.Location = new System.Drawing.Point(585, 246);
            this.cmdAddGroup.Name = "cmdAddGroup";
            this.cmdAddGroup.Size = new System.Drawing.Size(25, 20);
            this.cmdAddGroup.TabIndex = 212;
            this.cmdAddGroup.Text = "+";
            this.cmdAddGroup.UseVisualStyleBackColor = true;
            this.cmdAddGroup.Visible = false;
            this.cmdAddGroup.Click += new System.EventHandler(this.cmdAddGroup_Click);
            // 
            // cmdRemoveGroup
            // 
            this.cmdRemoveGroup.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Right)));
            this.cmdRemoveGroup.DockingControl = null;
            this.cmdRemoveGroup.Font = new System.Drawing.Font("Arial", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.cmdRemoveGroup.Location = new System.Drawing.Point(585, 269);
            this.cmdRemoveGroup.Name = "cmdRemoveGroup";
            this.cmdRemoveGroup.Size = new System.Drawing.Size(25, 20);
            this.cmdRemoveGroup.TabIndex = 213;
            this.cmdRemoveGroup.Text = "-";
            this.cmdRemoveGroup.UseVisualStyleBackColor = true;
            this.cmdRemoveGroup.Visible = false;
            this.cmdRemoveGroup.Click += new System.EventHandler(this.cmdRemoveGroup_Click);
            // 
            // lblProviderID
            // 
            this.lblProviderID.BorderColor = System.Drawing.Color.Black;
            this.lblProviderID.BorderWidth = 1;
            this.lblProviderID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblProviderID.Location = new System.Drawing.Point(18, 133);
            this.lblProviderID.Name = "lblProviderID";
            this.lblProviderID.Size = new System.Drawing.Size(84, 16);
            this.lblProviderID.TabIndex = 13;
            this.lblProviderID.Text = "Provider ID:";
            this.lblProviderID.Visible = false;
            // 
            // txtProviderID
            // 
            this.errorProvider.SetAllowEmpty(this.txtProviderID, true);
            this.errorProvider.SetFieldType(this.txtProviderID, OPUS.UI.General.FieldType.StringType);
            this.txtProviderID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtProviderID.Location = new System.Drawing.Point(111, 130);
            this.txtProviderID.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtProviderID, 0);
            this.errorProvider.SetMinSize(this.txtProviderID, 0);
            this.txtProviderID.Name = "txtProviderID";
            this.txtProviderID.Size = new System.Drawing.Size(145, 20);
            this.txtProviderID.TabIndex = 10;
            this.txtProviderID.Visible = false;
            this.txtProviderID.TextChanged += new System.EventHandler(this.txtProviderID_TextChanged);
            // 
            // btnFetchHpr
            // 
            this.btnFetchHpr.BackColor = System.Drawing.Color.Transparent;
            this.btnFetchHpr.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.btnFetchHpr.Location = new System.Drawing.Point(262, 129);
            this.btnFetchHpr.Name = "btnFetchHpr";
            this.btnFetchHpr.Size = new System.Drawing.Size(120, 23);
            this.btnFetchHpr.TabIndex = 11;
            this.btnFetchHpr.UseVisualStyleBackColor = false;
            this.btnFetchHpr.Visible = false;
            this.btnFetchHpr.Click += new System.EventHandler(this.btnFetchHpr_Click);
            // 
            // cmdUndo
            // 
            this.cmdUndo.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
            this.cmdUndo.DockingControl = null;
            this.cmdUndo.Image = global::OPUS.UI.Main.Properties.Resources.Undo;
            this.cmdUndo.Location = new System.Drawing.Point(861, 572);
            this.cmdUndo.Name = "cmdUndo";
            this.cmdUndo.Size = new System.Drawing.Size(32, 32);
            this.cmdUndo.TabIndex = 319;
            this.cmdUndo.UseVisualStyleBackColor = false;
            this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdPrint.ForeColor = System.Drawing.Color.Navy;
            this.cmdPrint.Image = global::OPUS.UI.Main.Properties.Resources.Print;
            this.cmdPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPrint.Location = new System.Drawing.Point(895, 572);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(32, 32);
            this.cmdPrint.TabIndex = 320;
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdSave.ForeColor = System.Drawing.Color.Navy;
            this.cmdSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
            this.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSave.Location = new System.Drawing.Point(827, 572);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(32, 32);
            this.cmdSave.TabIndex = 318;
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // cmdFirst
            // 
            this.cmdFirst.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdFirst.BackColor = System.Drawing.Color.Transparent;
            this.cmdFirst.DockingControl = null;
            this.cmdFirst.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdFirst.ForeColor = System.Drawing.Color.Navy;
            this.cmdFirst.Image = global::OPUS.UI.Main.Properties.Resources.First;
            this.cmdFirst.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdFirst.Location = new System.Drawing.Point(512, 572);
            this.cmdFirst.Name = "cmdFirst";
            this.cmdFirst.Size = new System.Drawing.Size(32, 32);
            this.cmdFirst.TabIndex = 314;
            this.cmdFirst.UseVisualStyleBackColor = false;
            this.cmdFirst.Visible = false;
            this.cmdFirst.Click += new System.EventHandler(this.cmdFirst_Click);
            // 
            // cmdLast
            // 
            this.cmdLast.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdLast.BackColor = System.Drawing.Color.Transparent;
            this.cmdLast.DockingControl = null;
            this.cmdLast.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdLast.ForeColor = System.Drawing.Color.Navy;
            this.cmdLast.Image = global::OPUS.UI.Main.Properties.Resources.Last;
            this.cmdLast.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdLast.Location = new System.Drawing.Point(608, 572);
            this.cmdLast.Name = "cmdLast";
            this.cmdLast.Size = new System.Drawing.Size(32, 32);
            this.cmdLast.TabIndex = 317;
            this.cmdLast.UseVisualStyleBackColor = false;
            this.cmdLast.Visible = false;
            this.cmdLast.Click += new System.EventHandler(this.cmdLast_Click);
            // 
            // cmdPrevious
            // 
            this.cmdPrevious.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdPrevious.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrevious.DockingControl = null;
            this.cmdPrevious.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdPrevious.ForeColor = System.Drawing.Color.Navy;
            this.cmdPrevious.Image = global::OPUS.UI.Main.Properties.Resources.Left;
            this.cmdPrevious.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPrevious.Location = new System.Drawing.Point(544, 572);
            this.cmdPrevious.Name = "cmdPrevious";
            this.cmdPrevious.Size = new System.Drawing.Size(32, 32);
            this.cmdPrevious.TabIndex = 315;
            this.cmdPrevious.UseVisualStyleBackColor = false;
            this.cmdPrevious.Visible = false;
            this.cmdPrevious.Click += new System.EventHandler(this.cmdPrevious_Click);
            // 
            // cmdNext
            // 
            this.cmdNext.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdNext.BackColor = System.Drawing.Color.Transparent;
            this.cmdNext.DockingControl = null;
            this.cmdNext.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdNext.ForeColor = System.Drawing.Color.Navy;
            this.cmdNext.Image = global::OPUS.UI.Main.Properties.Resources.Right;
            this.cmdNext.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdNext.Location = new System.Drawing.Point(576, 572);
            this.cmdNext.Name = "cmdNext";
            this.cmdNext.Size = new System.Drawing.Size(32, 32);
            this.cmdNext.TabIndex = 316;
            this.cmdNext.UseVisualStyleBackColor = false;
            this.cmdNext.Visible = false;
            this.cmdNext.Click += new System.EventHandler(this.cmdNext_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdClose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdClose.Location = new System.Drawing.Point(933, 572);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(80, 32);
            this.cmdClose.TabIndex = 321;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // grpSpeciality
            // 
            this.grpSpeciality.Controls.Add(this.chkClinicalDentalTreatment);
            this.grpSpeciality.Controls.Add(this.chkParodontology);
            this.grpSpeciality.Controls.Add(this.chkPediatricDentistry);
            this.grpSpeciality.Controls.Add(this.chkCariologyEndodontology);
            this.grpSpeciality.Controls.Add(this.chkProstheticsStomatognathicPhysiology);
            this.grpSpeciality.Controls.Add(this.chkOrthodontics);
            this.grpSpeciality.Controls.Add(this.chkOralSurgery);
            this.grpSpeciality.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpSpeciality.Location = new System.Drawing.Point(145, 216);
            this.grpSpeciality.Name = "grpSpeciality";
            this.grpSpeciality.Size = new System.Drawing.Size(258, 152);
            this.grpSpeciality.TabIndex = 214;
            this.grpSpeciality.TabStop = false;
            this.grpSpeciality.Text = "Speciality";
            this.grpSpeciality.Visible = false;
            // 
            // chkClinicalDentalTreatment
            // 
            this.chkClinicalDentalTreatment.DockingControl = null;
            this.chkClinicalDentalTreatment.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkClinicalDentalTreatment.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkClinicalDentalTreatment.Location = new System.Drawing.Point(8, 53);
            this.chkClinicalDentalTreatment.Name = "chkClinicalDentalTreatment";
            this.chkClinicalDentalTreatment.Size = new System.Drawing.Size(194, 20);
            this.chkClinicalDentalTreatment.TabIndex = 33;
            this.chkClinicalDentalTreatment.Text = "Clinical Dental Treatment";
            this.chkClinicalDentalTreatment.Click += new System.EventHandler(this.Speciality_Click);
            // 
            // chkParodontology
            // 
            this.chkParodontology.DockingControl = null;
            this.chkParodontology.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkParodontology.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkParodontology.Location = new System.Drawing.Point(28, 121);
            this.chkParodontology.Name = "chkParodontology";
            this.chkParodontology.Size = new System.Drawing.Size(194, 20);
            this.chkParodontology.TabIndex = 32;
            this.chkParodontology.Text = "Parodontology";
            this.chkParodontology.Click += new System.EventHandler(this.Speciality_Click);
            // 
            // chkPediatricDentistry
            // 
            this.chkPediatricDentistry.DockingControl = null;
            this.chkPediatricDentistry.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkPediatricDentistry.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkPediatricDentistry.Location = new System.Drawing.Point(28, 104);
            this.chkPediatricDentistry.Name = "chkPediatricDentistry";
            this.chkPediatricDentistry.Size = new System.Drawing.Size(194, 20);
            this.chkPediatricDentistry.TabIndex = 31;
            this.chkPediatricDentistry.Text = "Pediatric dentistry";
            this.chkPediatricDentistry.Click += new System.EventHandler(this.Speciality_Click);
            // 
            // chkCariologyEndodontology
            // 
            this.chkCariologyEndodontology.DockingControl = null;
            this.chkCariologyEndodontology.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkCariologyEndodontology.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkCariologyEndodontology.Location = new System.Drawing.Point(28, 87);
            this.chkCariologyEndodontology.Name = "chkCariologyEndodontology";
            this.chkCariologyEndodontology.Size = new System.Drawing.Size(194, 20);
            this.chkCariologyEndodontology.TabIndex = 30;
            this.chkCariologyEndodontology.Text = "Cariology and Endodontology";
            this.chkCariologyEndodontology.Click += new System.EventHandler(this.Speciality_Click);
            // 
            // chkProstheticsStomatognathicPhysiology
            // 
            this.chkProstheticsStomatognathicPhysiology.DockingControl = null;
            this.chkProstheticsStomatognathicPhysiology.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkProstheticsStomatognathicPhysiology.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkProstheticsStomatognathicPhysiology.Location = new System.Drawing.Point(28, 70);
            this.chkProstheticsStomatognathicPhysiology.Name = "chkProstheticsStomatognathicPhysiology";
            this.chkProstheticsStomatognathicPhysiology.Size = new System.Drawing.Size(239, 20);
            this.chkProstheticsStomatognathicPhysiology.TabIndex = 29;
            this.chkProstheticsStomatognathicPhysiology.Text = "Prosthetics and Stomatognathic Physiology";
            this.chkProstheticsStomatognathicPhysiology.Click += new System.EventHandler(this.Speciality_Click);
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
            this.chkOrthodontics.Click += new System.EventHandler(this.Speciality_Click);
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
            this.chkOralSurgery.Click += new System.EventHandler(this.Speciality_Click);
            // 
            // txtBudgetedHourlyRevenue
            // 
            this.errorProvider.SetAllowEmpty(this.txtBudgetedHourlyRevenue, true);
            this.errorProvider.SetFieldType(this.txtBudgetedHourlyRevenue, OPUS.UI.General.FieldType.StringType);
            this.txtBudgetedHourlyRevenue.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtBudgetedHourlyRevenue.Location = new System.Drawing.Point(144, 3);
            this.txtBudgetedHourlyRevenue.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtBudgetedHourlyRevenue, 0);
            this.errorProvider.SetMinSize(this.txtBudgetedHourlyRevenue, 0);
            this.txtBudgetedHourlyRevenue.Name = "txtBudgetedHourlyRevenue";
            this.txtBudgetedHourlyRevenue.Size = new System.Drawing.Size(102, 20);
            this.txtBudgetedHourlyRevenue.TabIndex = 1010;
            this.txtBudgetedHourlyRevenue.Visible = false;
            this.txtBudgetedHourlyRevenue.TextChanged += new System.EventHandler(this.TextBox_TextChanged);
            // 
            // chkServiceproducer
            // 
            this.chkServiceproducer.DockingControl = null;
            this.chkServiceproducer.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.chkServiceproducer.Location = new System.Drawing.Point(111, 109);
            this.chkServiceproducer.Name = "chkServiceproducer";
            this.chkServiceproducer.Size = new System.Drawing.Size(174, 17);
            this.chkServiceproducer.TabIndex = 1005;
            this.chkServiceproducer.TabStop = false;
            this.chkServiceproducer.Text = "Service producer";
            this.chkServiceproducer.UseVisualStyleBackColor = true;
            this.chkServiceproducer.Visible = false;
            this.chkServiceproducer.Click += new System.EventHandler(this.chkServiceproducer_Click);
            // 
            // cboCountry
            // 
            this.errorProvider.SetAllowEmpty(this.cboCountry, true);
            this.errorProvider.SetFieldType(this.cboCountry, OPUS.UI.General.FieldType.StringType);
            this.cboCountry.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.cboCountry.FormattingEnabled = true;
            this.cboCountry.IntegralHeight = false;
            this.cboCountry.Location = new System.Drawing.Point(111, 130);
            this.errorProvider.SetMaxSize(this.cboCountry, 0);
            this.errorProvider.SetMinSize(this.cboCountry, 0);
            this.cboCountry.Name = "cboCountry";
            this.cboCountry.Size = new System.Drawing.Size(79, 21);
            this.cboCountry.TabIndex = 1006;
            this.cboCountry.Visible = false;
            this.cboCountry.SelectedIndexChanged += new System.EventHandler(this.cboCountry_SelectedIndexChanged);
            // 
            // lblCountry
            // 
            this.lblCountry.BorderColor = System.Drawing.Color.Black;
            this.lblCountry.BorderWidth = 1;
            this.lblCountry.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblCountry.Location = new System.Drawing.Point(18, 132);
            this.lblCountry.Name = "lblCountry";
            this.lblCountry.Size = new System.Drawing.Size(85, 16);
            this.lblCountry.TabIndex = 1007;
            this.lblCountry.Text = "Country:";
            this.lblCountry.Visible = false;
            // 
            // txtSSN2
            // 
            this.errorProvider.SetAllowEmpty(this.txtSSN2, true);
            this.errorProvider.SetFieldType(this.txtSSN2, OPUS.UI.General.FieldType.StringType);
            this.txtSSN2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtSSN2.Location = new System.Drawing.Point(280, 130);
            this.txtSSN2.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtSSN2, 0);
            this.errorProvider.SetMinSize(this.txtSSN2, 0);
            this.txtSSN2.Name = "txtSSN2";
            this.txtSSN2.Size = new System.Drawing.Size(102, 20);
            this.txtSSN2.TabIndex = 1008;
            this.txtSSN2.Visible = false;
            this.txtSSN2.TextChanged += new System.EventHandler(this.txtSSN2_TextChanged);
            // 
            // lblSSN2
            // 
            this.lblSSN2.BorderColor = System.Drawing.Color.Black;
            this.lblSSN2.BorderWidth = 1;
            this.lblSSN2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblSSN2.Location = new System.Drawing.Point(191, 133);
            this.lblSSN2.Name = "lblSSN2";
            this.lblSSN2.Size = new System.Drawing.Size(89, 16);
            this.lblSSN2.TabIndex = 1009;
            this.lblSSN2.Text = "Social security:";
            this.lblSSN2.Visible = false;
            // 
            // txtEmployeeType
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmployeeType, true);
            this.txtEmployeeType.BackColor = System.Drawing.SystemColors.Control;
            this.txtEmployeeType.Enabled = false;
            this.errorProvider.SetFieldType(this.txtEmployeeType, OPUS.UI.General.FieldType.StringType);
            this.txtEmployeeType.Location = new System.Drawing.Point(141, 13);
            this.errorProvider.SetMaxSize(this.txtEmployeeType, 0);
            this.errorProvider.SetMinSize(this.txtEmployeeType, 0);
            this.txtEmployeeType.Name = "txtEmployeeType";
            this.txtEmployeeType.Size = new System.Drawing.Size(202, 20);
            this.txtEmployeeType.TabIndex = 23;
            this.txtEmployeeType.Visible = false;
            // 
            // grpOptionalEmployeeNo
            // 
            this.grpOptionalEmployeeNo.Controls.Add(this.txtOptionalEmployeeNo);
            this.grpOptionalEmployeeNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpOptionalEmployeeNo.Location = new System.Drawing.Point(137, 9);
            this.grpOptionalEmployeeNo.Name = "grpOptionalEmployeeNo";
            this.grpOptionalEmployeeNo.Size = new System.Drawing.Size(200, 43);
            this.grpOptionalEmployeeNo.TabIndex = 1001;
            this.grpOptionalEmployeeNo.TabStop = false;
            this.grpOptionalEmployeeNo.Text = "Optional employee no.";
            this.grpOptionalEmployeeNo.Visible = false;
            // 
            // txtOptionalEmployeeNo
            // 
            this.txtOptionalEmployeeNo.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtOptionalEmployeeNo, true);
            this.txtOptionalEmployeeNo.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) 
            | AnchorStyles.Right)));
            this.txtOptionalEmployeeNo.BackColor = System.Drawing.SystemColors.Window;
            this.txtOptionalEmployeeNo.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtOptionalEmployeeNo, OPUS.UI.General.FieldType.StringType);
            this.txtOptionalEmployeeNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtOptionalEmployeeNo.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtOptionalEmployeeNo.Location = new System.Drawing.Point(5, 17);
            this.txtOptionalEmployeeNo.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtOptionalEmployeeNo, 0);
            this.errorProvider.SetMinSize(this.txtOptionalEmployeeNo, 0);
            this.txtOptionalEmployeeNo.Name = "txtOptionalEmployeeNo";
            this.txtOptionalEmployeeNo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtOptionalEmployeeNo.Size = new System.Drawing.Size(189, 20);
            this.txtOptionalEmployeeNo.TabIndex = 200;
            // 
            // cbUseSpecializedReferencePrice
            // 
            this.cbUseSpecializedReferencePrice.AutoSize = true;
            this.cbUseSpecializedReferencePrice.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cbUseSpecializedReferencePrice.Location = new System.Drawing.Point(140, 17);
            this.cbUseSpecializedReferencePrice.Name = "cbUseSpecializedReferencePrice";
            this.cbUseSpecializedReferencePrice.Size = new System.Drawing.Size(166, 17);
            this.cbUseSpecializedReferencePrice.TabIndex = 24;
            this.cbUseSpecializedReferencePrice.Text = "Använd specialist referenspris";
            this.cbUseSpecializedReferencePrice.UseVisualStyleBackColor = true;
            this.cbUseSpecializedReferencePrice.Visible = false;
            this.cbUseSpecializedReferencePrice.CheckedChanged += new System.EventHandler(this.cbUseSpecializedReferencePrice_CheckedChanged);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.lblPreblockmodellist);
            this.groupBox1.Controls.Add(this.chkBookingmodellistInternet);
            this.groupBox1.Controls.Add(this.chkPreblockmodellist);
            this.groupBox1.Controls.Add(this.chkBookingmodellist);
            this.groupBox1.Controls.Add(this.lblBookingmodellistInternet);
            this.groupBox1.Controls.Add(this.lblBookingModellist);
            this.groupBox1.Controls.Add(this.cboPreblockmodellist);
            this.groupBox1.Controls.Add(this.cboBookingmodellistInternet);
            this.groupBox1.Controls.Add(this.cboBookingModellist);
            this.groupBox1.Location = new System.Drawing.Point(6, 372);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(431, 92);
            this.groupBox1.TabIndex = 1002;
            this.groupBox1.TabStop = false;
            // 
            // lblPreblockmodellist
            // 
            this.lblPreblockmodellist.BorderColor = System.Drawing.Color.Black;
            this.lblPreblockmodellist.BorderWidth = 1;
            this.lblPreblockmodellist.Location = new System.Drawing.Point(6, 66);
            this.lblPreblockmodellist.Name = "lblPreblockmodellist";
            this.lblPreblockmodellist.Size = new System.Drawing.Size(146, 15);
            this.lblPreblockmodellist.TabIndex = 3;
            this.lblPreblockmodellist.Text = "Preblocklist";
            // 
            // chkBookingmodellistInternet
            // 
            this.chkBookingmodellistInternet.DockingControl = null;
            this.chkBookingmodellistInternet.Location = new System.Drawing.Point(307, 40);
            this.chkBookingmodellistInternet.Name = "chkBookingmodellistInternet";
            this.chkBookingmodellistInternet.Size = new System.Drawing.Size(162, 18);
            this.chkBookingmodellistInternet.TabIndex = 4;
            this.chkBookingmodellistInternet.Text = "Use setting from business";
            this.chkBookingmodellistInternet.UseVisualStyleBackColor = true;
            this.chkBookingmodellistInternet.CheckedChanged += new System.EventHandler(this.chkBookingmodellistInternet_CheckChanged);
            // 
            // chkPreblockmodellist
            // 
            this.chkPreblockmodellist.DockingControl = null;
            this.chkPreblockmodellist.Location = new System.Drawing.Point(307, 65);
            this.chkPreblockmodellist.Name = "chkPreblockmodellist";
            this.chkPreblockmodellist.Size = new System.Drawing.Size(162, 18);
            this.chkPreblockmodellist.TabIndex = 4;
            this.chkPreblockmodellist.Text = "Use setting from business";
            this.chkPreblockmodellist.UseVisualStyleBackColor = true;
            this.chkPreblockmodellist.CheckedChanged += new System.EventHandler(this.chkPreblockmodellist_CheckChanged);
            // 
            // chkBookingmodellist
            // 
            this.chkBookingmodellist.DockingControl = null;
            this.chkBookingmodellist.Location = new System.Drawing.Point(307, 15);
            this.chkBookingmodellist.Name = "chkBookingmodellist";
            this.chkBookingmodellist.Size = new System.Drawing.Size(162, 18);
            this.chkBookingmodellist.TabIndex = 4;
            this.chkBookingmodellist.Text = "Use setting from business";
            this.chkBookingmodellist.UseVisualStyleBackColor = true;
            this.chkBookingmodellist.CheckedChanged += new System.EventHandler(this.chkBookingmodellist_CheckChanged);
            // 
            // lblBookingmodellistInternet
            // 
            this.lblBookingmodellistInternet.BorderColor = System.Drawing.Color.Black;
            this.lblBookingmodellistInternet.BorderWidth = 1;
            this.lblBookingmodellistInternet.Location = new System.Drawing.Point(6, 41);
            this.lblBookingmodellistInternet.Name = "lblBookingmodellistInternet";
            this.lblBookingmodellistInternet.Size = new System.Drawing.Size(146, 15);
            this.lblBookingmodellistInternet.TabIndex = 3;
            this.lblBookingmodellistInternet.Text = "Bookinglist web";
            // 
            // lblBookingModellist
            // 
            this.lblBookingModellist.BorderColor = System.Drawing.Color.Black;
            this.lblBookingModellist.BorderWidth = 1;
            this.lblBookingModellist.Location = new System.Drawing.Point(6, 16);
            this.lblBookingModellist.Name = "lblBookingModellist";
            this.lblBookingModellist.Size = new System.Drawing.Size(146, 15);
            this.lblBookingModellist.TabIndex = 2;
            this.lblBookingModellist.Text = "Bookinglist";
            // 
            // cboPreblockmodellist
            // 
            this.errorProvider.SetAllowEmpty(this.cboPreblockmodellist, true);
            this.cboPreblockmodellist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboPreblockmodellist, OPUS.UI.General.FieldType.StringType);
            this.cboPreblockmodellist.FormattingEnabled = true;
            this.cboPreblockmodellist.IntegralHeight = false;
            this.cboPreblockmodellist.Location = new System.Drawing.Point(158, 63);
            this.errorProvider.SetMaxSize(this.cboPreblockmodellist, 0);
            this.errorProvider.SetMinSize(this.cboPreblockmodellist, 0);
            this.cboPreblockmodellist.Name = "cboPreblockmodellist";
            this.cboPreblockmodellist.Size = new System.Drawing.Size(134, 21);
            this.cboPreblockmodellist.TabIndex = 1;
            this.cboPreblockmodellist.SelectedIndexChanged += new System.EventHandler(this.cboPreblockmodellist_SelectedIndexChanged);
            // 
            // cboBookingmodellistInternet
            // 
            this.errorProvider.SetAllowEmpty(this.cboBookingmodellistInternet, true);
            this.cboBookingmodellistInternet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBookingmodellistInternet, OPUS.UI.General.FieldType.StringType);
            this.cboBookingmodellistInternet.FormattingEnabled = true;
            this.cboBookingmodellistInternet.IntegralHeight = false;
            this.cboBookingmodellistInternet.Location = new System.Drawing.Point(158, 38);
            this.errorProvider.SetMaxSize(this.cboBookingmodellistInternet, 0);
            this.errorProvider.SetMinSize(this.cboBookingmodellistInternet, 0);
            this.cboBookingmodellistInternet.Name = "cboBookingmodellistInternet";
            this.cboBookingmodellistInternet.Size = new System.Drawing.Size(134, 21);
            this.cboBookingmodellistInternet.TabIndex = 1;
            this.cboBookingmodellistInternet.SelectedIndexChanged += new System.EventHandler(this.cboBookingmodellistInternet_SelectedIndexChanged);
            // 
            // cboBookingModellist
            // 
            this.errorProvider.SetAllowEmpty(this.cboBookingModellist, true);
            this.cboBookingModellist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBookingModellist, OPUS.UI.General.FieldType.StringType);
            this.cboBookingModellist.FormattingEnabled = true;
            this.cboBookingModellist.IntegralHeight = false;
            this.cboBookingModellist.Location = new System.Drawing.Point(158, 13);
            this.errorProvider.SetMaxSize(this.cboBookingModellist, 0);
            this.errorProvider.SetMinSize(this.cboBookingModellist, 0);
            this.cboBookingModellist.Name = "cboBookingModellist";
            this.cboBookingModellist.Size = new System.Drawing.Size(134, 21);
            this.cboBookingModellist.TabIndex = 0;
            this.cboBookingModellist.SelectedIndexChanged += new System.EventHandler(this.cboBookingModellist_SelectedIndexChanged);
            // 
            // lstEprescriptionUserName
            // 
            this.lstEprescriptionUserName.FormattingEnabled = true;
            this.lstEprescriptionUserName.Location = new System.Drawing.Point(453, 404);
            this.lstEprescriptionUserName.Name = "lstEprescriptionUserName";
            this.lstEprescriptionUserName.Size = new System.Drawing.Size(161, 95);
            this.lstEprescriptionUserName.TabIndex = 1005;
            this.lstEprescriptionUserName.Visible = false;
            this.lstEprescriptionUserName.SelectedIndexChanged += new System.EventHandler(this.lstEprescriptionUserName_SelectedIndexChanged);
            this.lstEprescriptionUserName.GotFocus += new System.EventHandler(this.lstEprescriptionUserName_GotFocus);
            this.lstEprescriptionUserName.LostFocus += new System.EventHandler(this.lstEprescriptionUserName_LostFocus);
            // 
            // txtEPrescriptionUserName
            // 
            this.errorProvider.SetAllowEmpty(this.txtEPrescriptionUserName, true);
            this.errorProvider.SetFieldType(this.txtEPrescriptionUserName, OPUS.UI.General.FieldType.StringType);
            this.txtEPrescriptionUserName.Location = new System.Drawing.Point(453, 384);
            this.txtEPrescriptionUserName.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtEPrescriptionUserName, 0);
            this.errorProvider.SetMinSize(this.txtEPrescriptionUserName, 0);
            this.txtEPrescriptionUserName.Name = "txtEPrescriptionUserName";
            this.txtEPrescriptionUserName.Size = new System.Drawing.Size(162, 20);
            this.txtEPrescriptionUserName.TabIndex = 1004;
            this.txtEPrescriptionUserName.Visible = false;
            this.txtEPrescriptionUserName.TextChanged += new System.EventHandler(this.txtEPrescriptionUserName_TextChanged);
            this.txtEPrescriptionUserName.GotFocus += new System.EventHandler(this.txtEPrescriptionUserName_GotFocus);
            this.txtEPrescriptionUserName.LostFocus += new System.EventHandler(this.txtEPrescriptionUserName_LostFocus);
            // 
            // lblEPrescriptionUserName
            // 
            this.lblEPrescriptionUserName.BorderColor = System.Drawing.Color.Black;
            this.lblEPrescriptionUserName.BorderWidth = 1;
            this.lblEPrescriptionUserName.Location = new System.Drawing.Point(453, 370);
            this.lblEPrescriptionUserName.Name = "lblEPrescriptionUserName";
            this.lblEPrescriptionUserName.Size = new System.Drawing.Size(162, 15);
            this.lblEPrescriptionUserName.TabIndex = 1003;
            this.lblEPrescriptionUserName.Text = "Username:";
            this.lblEPrescriptionUserName.Visible = false;
            // 
            // lblBudgetedHourlyRevenue
            // 
            this.lblBudgetedHourlyRevenue.AutoSize = true;
            this.lblBudgetedHourlyRevenue.BorderColor = System.Drawing.Color.Black;
            this.lblBudgetedHourlyRevenue.BorderWidth = 1;
            this.lblBudgetedHourlyRevenue.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.lblBudgetedHourlyRevenue.Location = new System.Drawing.Point(5, 6);
            this.lblBudgetedHourlyRevenue.Margin = new System.Windows.Forms.Padding(5, 6, 3, 0);
            this.lblBudgetedHourlyRevenue.Name = "lblBudgetedHourlyRevenue";
            this.lblBudgetedHourlyRevenue.Size = new System.Drawing.Size(132, 14);
            this.lblBudgetedHourlyRevenue.TabIndex = 1006;
            this.lblBudgetedHourlyRevenue.Text = "Budgeted hourly revenue:";
            this.lblBudgetedHourlyRevenue.Visible = false;
            // 
            // chkFiIndependentPractitioner
            // 
            this.chkFiIndependentPractitioner.AutoSize = true;
            this.chkFiIndependentPractitioner.DockingControl = null;
            this.chkFiIndependentPractitioner.Location = new System.Drawing.Point(453, 434);
            this.chkFiIndependentPractitioner.Name = "chkFiIndependentPractitioner";
            this.chkFiIndependentPractitioner.Size = new System.Drawing.Size(141, 17);
            this.chkFiIndependentPractitioner.TabIndex = 1011;
            this.chkFiIndependentPractitioner.Text = "Independent practitioner";
            this.chkFiIndependentPractitioner.UseVisualStyleBackColor = true;
            this.chkFiIndependentPractitioner.Visible = false;
            this.chkFiIndependentPractitioner.CheckedChanged += new System.EventHandler(this.chkFiIndependentPractitioner_CheckedChanged);
            this.chkFiIndependentPractitioner.Click += new System.EventHandler(this.chkFiIndependentPractitioner_Click);
            // 
            // txtNationalRegistryId
            // 
            this.errorProvider.SetAllowEmpty(this.txtNationalRegistryId, true);
            this.errorProvider.SetFieldType(this.txtNationalRegistryId, OPUS.UI.General.FieldType.StringOrNullType);
            this.txtNationalRegistryId.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtNationalRegistryId.Location = new System.Drawing.Point(144, 29);
            this.txtNationalRegistryId.MaxLength = 31;
            this.errorProvider.SetMaxSize(this.txtNationalRegistryId, 31);
            this.errorProvider.SetMinSize(this.txtNationalRegistryId, 0);
            this.txtNationalRegistryId.Name = "txtNationalRegistryId";
            this.txtNationalRegistryId.Size = new System.Drawing.Size(200, 20);
            this.txtNationalRegistryId.TabIndex = 1012;
            this.txtNationalRegistryId.Visible = false;
            this.txtNationalRegistryId.TextChanged += new System.EventHandler(this.TextBox_TextChanged);
            // 
            // lblNationalRegistry
            // 
            this.lblNationalRegistry.AutoSize = true;
            this.lblNationalRegistry.BorderColor = System.Drawing.Color.Black;
            this.lblNationalRegistry.BorderWidth = 1;
            this.lblNationalRegistry.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.lblNationalRegistry.Location = new System.Drawing.Point(5, 32);
            this.lblNationalRegistry.Margin = new System.Windows.Forms.Padding(5, 6, 3, 0);
            this.lblNationalRegistry.Name = "lblNationalRegistry";
            this.lblNationalRegistry.Size = new System.Drawing.Size(39, 14);
            this.lblNationalRegistry.TabIndex = 1013;
            this.lblNationalRegistry.Text = "HSA Id";
            this.lblNationalRegistry.Visible = false;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.AutoSize = true;
            this.tableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 141F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.lblBudgetedHourlyRevenue, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.txtNationalRegistryId, 1, 1);
            this.tableLayoutPanel1.Controls.Add(this.lblNationalRegistry, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.txtBudgetedHourlyRevenue, 1, 0);
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 218);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.Size = new System.Drawing.Size(347, 52);
            this.tableLayoutPanel1.TabIndex = 1014;
            // 
            // lblHerID
            // 
            this.lblHerID.AutoSize = true;
            this.lblHerID.BorderColor = System.Drawing.Color.Black;
            this.lblHerID.BorderWidth = 1;
            this.lblHerID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblHerID.Location = new System.Drawing.Point(18, 91);
            this.lblHerID.Name = "lblHerID";
            this.lblHerID.Size = new System.Drawing.Size(47, 13);
            this.lblHerID.TabIndex = 218;
            this.lblHerID.Text = "HER-ID:";
            this.lblHerID.Visible = false;
            // 
            // frmEmployee
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(1028, 608);
            this.Controls.Add(this.grpEmployeeNo);
            this.Controls.Add(this.cmdUndo);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.cmdFirst);
            this.Controls.Add(this.cmdLast);
            this.Controls.Add(this.cmdPrevious);
            this.Controls.Add(this.cmdNext);
            this.Controls.Add(this.cmdClose);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmEmployee";
            this.Text = "Employee";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmEmployee_FormClosing);
            this.Load += new System.EventHandler(this.frmEmployee_Load);
            this.Controls.SetChildIndex(this.cmdClose, 0);
            this.Controls.SetChildIndex(this.cmdNext, 0);
            this.Controls.SetChildIndex(this.cmdPrevious, 0);
            this.Controls.SetChildIndex(this.cmdLast, 0);
            this.Controls.SetChildIndex(this.cmdFirst, 0);
            this.Controls.SetChildIndex(this.cmdSave, 0);
            this.Controls.SetChildIndex(this.cmdPrint, 0);
            this.Controls.SetChildIndex(this.cmdUndo, 0);
            this.Controls.SetChildIndex(this.grpEmployeeNo, 0);
            this.Controls.SetChildIndex(this.grbHeader, 0);
            this.Controls.SetChildIndex(this.panel1, 0);
            this.Controls.SetChildIndex(this.buttonPanel1, 0);
            this.Controls.SetChildIndex(this.opusLabel2, 0);
            this.Controls.SetChildIndex(this.panelOther, 0);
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
            this.grbStatus.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpEmployeeNo.ResumeLayout(false);
            this.grpEmployeeNo.PerformLayout();
            this.groupBox8.ResumeLayout(false);
            this.grpSpeciality.ResumeLayout(false);
            this.grpOptionalEmployeeNo.ResumeLayout(false);
            this.grpOptionalEmployeeNo.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.ResumeLayout(false);
        }
    }
    #endregion
}
