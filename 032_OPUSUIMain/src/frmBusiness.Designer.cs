using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	internal partial class frmBusiness : frmMainActor
	{
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.

		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmBusiness));
			this.cboEmployee = new OPUS.UI.General.OpusComboBox();
			this.grpSMS = new OPUS.UI.General.OpusGroupBox();
			this.pnlSmsLinkMobility = new OPUS.UI.General.OpusPanel();
			this.txtLinkMobilityUserName = new OPUS.UI.General.OpusTextBox();
			this.txtLinkMobilityServiceId = new OPUS.UI.General.OpusTextBox();
			this.txtLinkMobilityPassword = new OPUS.UI.General.OpusTextBox();
			this.lblLinkMobilityPassword = new OPUS.UI.General.OpusLabel();
			this.lblLinkMobilityServiceId = new OPUS.UI.General.OpusLabel();
			this.lblLinkMobilityUserName = new OPUS.UI.General.OpusLabel();
			this.cboSmsSupplier = new OPUS.UI.General.OpusComboBox();
			this.lblSmsSupplier = new OPUS.UI.General.OpusLabel();
			this.cmdSMSTool = new OPUS.UI.General.OpusButton();
			this.chkSMS = new OPUS.UI.General.OpusCheckBox();
			this.linkSMSInfo = new System.Windows.Forms.LinkLabel();
			this.lblSenderID = new OPUS.UI.General.OpusLabel();
			this.txtSenderID = new OPUS.UI.General.OpusTextBox();
			this.lblSMSInfo = new OPUS.UI.General.OpusLabel();
			this.cmdEnterprise = new OPUS.UI.General.OpusButton();
			this.cboEnterprise = new OPUS.UI.General.OpusComboBox();
			this.cmdPanelEconomy = new OPUS.UI.General.OpusButton();
			this.cmdPanel2 = new OPUS.UI.General.OpusButton();
			this.panelEconomy = new OPUS.UI.General.OpusPanel();
			this.tableLayoutPanelEconomy = new System.Windows.Forms.TableLayoutPanel();
			this.grpDimension = new OPUS.UI.General.OpusGroupBox();
			this.lblDimensionCostCenter = new OPUS.UI.General.OpusLabel();
			this.txtBellarenCostCenter = new OPUS.UI.General.OpusTextBox();
			this.lblBellarenCostCenter = new OPUS.UI.General.OpusLabel();
			this.cboDimensionCostCenter = new OPUS.UI.General.OpusComboBox();
			this.grpExport = new OPUS.UI.General.OpusGroupBox();
			this.cmdSelectFolder = new OPUS.UI.General.OpusButton();
			this.txtExportFilePath = new OPUS.UI.General.OpusTextBox();
			this.gbExportRules = new OPUS.UI.General.OpusGroupBox();
			this.chkRollbackFeesForCredicare = new OPUS.UI.General.OpusCheckBox();
			this.cboInvoiceExportStatus = new OPUS.UI.General.OpusComboBox();
			this.dtpExportInvoiceDate = new OPUS.UI.General.OpusDateTimePicker();
			this.cboExportFileType = new OPUS.UI.General.OpusComboBox();
			this.lblExportFileType = new OPUS.UI.General.OpusLabel();
			this.lblExportFilePath = new OPUS.UI.General.OpusLabel();
			this.groupBox2 = new OPUS.UI.General.OpusGroupBox();
			this.txtDaysToDeptRecovery_E = new OPUS.UI.General.OpusTextBox();
			this.txtDaysToDue_E = new OPUS.UI.General.OpusTextBox();
			this.txtDaysDueToReminder1_E = new OPUS.UI.General.OpusTextBox();
			this.txtDaysBeforeInterest_E = new OPUS.UI.General.OpusTextBox();
			this.txtDaysReminder_E = new OPUS.UI.General.OpusTextBox();
			this.txtDaysDueToReminder2_E = new OPUS.UI.General.OpusTextBox();
			this.txtDaysToDue = new OPUS.UI.General.OpusTextBox();
			this.txtDaysDueToReminder1 = new OPUS.UI.General.OpusTextBox();
			this.txtDaysDueToReminder2 = new OPUS.UI.General.OpusTextBox();
			this.txtDaysToDeptRecovery = new OPUS.UI.General.OpusTextBox();
			this.txtDaysReminder = new OPUS.UI.General.OpusTextBox();
			this.txtDaysBeforeInterest = new OPUS.UI.General.OpusTextBox();
			this.lblDaysToDue = new OPUS.UI.General.OpusLabel();
			this.lblDaysDueToReminder1 = new OPUS.UI.General.OpusLabel();
			this.lblDaysDueToReminder2 = new OPUS.UI.General.OpusLabel();
			this.lblDaysToDeptRecovery = new OPUS.UI.General.OpusLabel();
			this.lblDaysBeforeInterest = new OPUS.UI.General.OpusLabel();
			this.lblDaysReminder = new OPUS.UI.General.OpusLabel();
			this.groupBox4 = new OPUS.UI.General.OpusGroupBox();
			this.txtMunterClinicId = new OPUS.UI.General.OpusTextBox();
			this.lblMunterClinicId = new OPUS.UI.General.OpusLabel();
			this.txtResponsibility = new OPUS.UI.General.OpusTextBox();
			this.txtIBAN = new OPUS.UI.General.OpusTextBox();
			this.lblResponsibility = new OPUS.UI.General.OpusLabel();
			this.txtBIC = new OPUS.UI.General.OpusTextBox();
			this.txtClinicNo = new OPUS.UI.General.OpusTextBox();
			this.lblBIC = new OPUS.UI.General.OpusLabel();
			this.txtCostCenter = new OPUS.UI.General.OpusTextBox();
			this.lblIBAN = new OPUS.UI.General.OpusLabel();
			this.lblCostCenter = new OPUS.UI.General.OpusLabel();
			this.lblClinicNo = new OPUS.UI.General.OpusLabel();
			this.txtSupplierNo = new OPUS.UI.General.OpusTextBox();
			this.lblSupplierNo = new OPUS.UI.General.OpusLabel();
			this.groupBoxPayTerminal = new OPUS.UI.General.OpusGroupBox();
			this.cboAvailablePT = new OPUS.UI.General.OpusComboBox();
			this.cmdCATTermID = new OPUS.UI.General.OpusButton();
			this.cboCATType = new OPUS.UI.General.OpusComboBox();
			this.txtCatShopID = new OPUS.UI.General.OpusTextBox();
			this.txtCATTermID = new OPUS.UI.General.OpusTextBox();
			this.lblCATShopID = new OPUS.UI.General.OpusLabel();
			this.lblCATType = new OPUS.UI.General.OpusLabel();
			this.lblCATTermID = new OPUS.UI.General.OpusLabel();
			this.groupBox7 = new OPUS.UI.General.OpusGroupBox();
			this.txtAutogenAmount = new OPUS.UI.General.OpusTextBox();
			this.lblAutogenAmount = new OPUS.UI.General.OpusLabel();
			this.txtAutogenProductNo = new OPUS.UI.General.OpusTextBox();
			this.lblAutogenProductNo = new OPUS.UI.General.OpusLabel();
			this.chkAutogenHygien = new OPUS.UI.General.OpusCheckBox();
			this.chkUseEKelaWarnings = new OPUS.UI.General.OpusCheckBox();
			this.lblUseEKelaWarnings = new OPUS.UI.General.OpusLabel();
			this.cboSpecialCounty = new OPUS.UI.General.OpusComboBox();
			this.lblSpecialCounty = new OPUS.UI.General.OpusLabel();
			this.lblPatDoNotDealWithHygInc = new OPUS.UI.General.OpusLabel();
			this.chkPatDoNotDealWithHygInc = new OPUS.UI.General.OpusCheckBox();
			this.chkPatDoNotDealWithHygInc_E = new OPUS.UI.General.OpusCheckBox();
			this.chkDirect_E = new OPUS.UI.General.OpusCheckBox();
			this.chkDirect = new OPUS.UI.General.OpusCheckBox();
			this.lblPatDealsWithDentInc = new OPUS.UI.General.OpusLabel();
			this.lblInvoiceAdminFee = new OPUS.UI.General.OpusLabel();
			this.chkInvoiceAdminfee_E = new OPUS.UI.General.OpusCheckBox();
			this.chkInvoiceAdminfee = new OPUS.UI.General.OpusCheckBox();
			this.chkPatDealsWithDentInc = new OPUS.UI.General.OpusCheckBox();
			this.chkPatDealsWithDentInc_E = new OPUS.UI.General.OpusCheckBox();
			this.chkInvoiceExtCheck = new OPUS.UI.General.OpusCheckBox();
			this.lblUseAdminFee = new OPUS.UI.General.OpusLabel();
			this.chkUseAdminFee = new OPUS.UI.General.OpusCheckBox();
			this.chkUseAdminFee_E = new OPUS.UI.General.OpusCheckBox();
			this.groupBox3 = new OPUS.UI.General.OpusGroupBox();
			this.txtAbsenteeFee_E = new OPUS.UI.General.OpusTextBox();
			this.txtMinInterestFee_E = new OPUS.UI.General.OpusTextBox();
			this.txtDeptRecoveryFee_E = new OPUS.UI.General.OpusTextBox();
			this.txtReminderFee2_E = new OPUS.UI.General.OpusTextBox();
			this.txtReminderFee_E = new OPUS.UI.General.OpusTextBox();
			this.txtInvoiceFee_E = new OPUS.UI.General.OpusTextBox();
			this.txtInvoiceFee = new OPUS.UI.General.OpusTextBox();
			this.txtReminderFee = new OPUS.UI.General.OpusTextBox();
			this.txtDeptRecoveryFee = new OPUS.UI.General.OpusTextBox();
			this.txtMinInterestFee = new OPUS.UI.General.OpusTextBox();
			this.txtReminderFee2 = new OPUS.UI.General.OpusTextBox();
			this.txtAbsenteeFee = new OPUS.UI.General.OpusTextBox();
			this.lblAbsenteeFee = new OPUS.UI.General.OpusLabel();
			this.lblMinInterestFee = new OPUS.UI.General.OpusLabel();
			this.lblDeptRecoveryFee = new OPUS.UI.General.OpusLabel();
			this.lblReminderFee2 = new OPUS.UI.General.OpusLabel();
			this.lblReminderFee = new OPUS.UI.General.OpusLabel();
			this.lblInvoiceFee = new OPUS.UI.General.OpusLabel();
			this.lblStandardAdminFee = new OPUS.UI.General.OpusLabel();
			this.txtStandardAdminFee = new OPUS.UI.General.OpusTextBox();
			this.txtStandardAdminFee_E = new OPUS.UI.General.OpusTextBox();
			this.groupBox6 = new OPUS.UI.General.OpusGroupBox();
			this.lblPaymReceiver = new OPUS.UI.General.OpusLabel();
			this.cboPaymReceiver = new OPUS.UI.General.OpusComboBox();
			this.groupBox5 = new OPUS.UI.General.OpusGroupBox();
			this.txtMinLoss_E = new OPUS.UI.General.OpusTextBox();
			this.txtInterestRate_E = new OPUS.UI.General.OpusTextBox();
			this.txtInterestRate = new OPUS.UI.General.OpusTextBox();
			this.txtMinLoss = new OPUS.UI.General.OpusTextBox();
			this.txteKelaAmount = new OPUS.UI.General.OpusTextBox();
			this.txteKelaAmount_E = new OPUS.UI.General.OpusTextBox();
			this.lblMinLoss = new OPUS.UI.General.OpusLabel();
			this.lblInterestRate = new OPUS.UI.General.OpusLabel();
			this.lbleKelaAmount = new OPUS.UI.General.OpusLabel();
			this.gbAccountType = new OPUS.UI.General.OpusGroupBox();
			this.chkNorwegianRegisteredCompany = new OPUS.UI.General.OpusCheckBox();
			this.lblOCRID = new OPUS.UI.General.OpusLabel();
			this.chkUseOCR = new OPUS.UI.General.OpusCheckBox();
			this.optPlus2 = new OPUS.UI.General.OpusRadioButton();
			this.optBank2 = new OPUS.UI.General.OpusRadioButton();
			this.txtOCRID = new OPUS.UI.General.OpusTextBox();
			this.txtAccountNumber2 = new OPUS.UI.General.OpusTextBox();
			this.lblAccountNumber2 = new OPUS.UI.General.OpusLabel();
			this.chkRegistratedCompany = new OPUS.UI.General.OpusCheckBox();
			this.lblSFNo = new OPUS.UI.General.OpusLabel();
			this.txtSFNo = new OPUS.UI.General.OpusTextBox();
			this.pnlMiscFunctions = new OPUS.UI.General.OpusPanel();
			this.grpCardType = new OPUS.UI.General.OpusGroupBox();
			this.optCreditCard = new OPUS.UI.General.OpusRadioButton();
			this.optDebitCard = new OPUS.UI.General.OpusRadioButton();
			this.lblDefaultCardPayment = new OPUS.UI.General.OpusLabel();
			this.grpChildAllowance = new OPUS.UI.General.OpusGroupBox();
			this.txtChildAllowance = new OPUS.UI.General.OpusTextBox();
			this.lblChildAllowance = new OPUS.UI.General.OpusLabel();
			this.openFileDialog = new System.Windows.Forms.OpenFileDialog();
			this.chkUseEnterpriseSettings = new OPUS.UI.General.OpusCheckBox();
			this.groupBox8 = new OPUS.UI.General.OpusGroupBox();
			this.chkEnterpriseTreatmentlist = new OPUS.UI.General.OpusCheckBox();
			this.chkEnterprisePricelist = new OPUS.UI.General.OpusCheckBox();
			this.lblTreatmentlist = new OPUS.UI.General.OpusLabel();
			this.lblPricelist = new OPUS.UI.General.OpusLabel();
			this.cboTreatmentlist = new OPUS.UI.General.OpusComboBox();
			this.cboPricelist = new OPUS.UI.General.OpusComboBox();
			this.grpEnterprise = new OPUS.UI.General.OpusGroupBox();
			this.grpEmployee = new OPUS.UI.General.OpusGroupBox();
			this.grpContact = new OPUS.UI.General.OpusGroupBox();
			this.grpCertificate = new OPUS.UI.General.OpusGroupBox();
			this.txtCertificatePasswordKey = new OPUS.UI.General.OpusTextBox();
			this.lblCertificatePasswordKey = new OPUS.UI.General.OpusLabel();
			this.cmdAddCertificate = new OPUS.UI.General.OpusButton();
			this.cmdDeleteCertificate = new OPUS.UI.General.OpusButton();
			this.cmdCertificateInfo = new OPUS.UI.General.OpusButton();
			this.lblOrderCertificate = new System.Windows.Forms.LinkLabel();
			this.lblCertificateExist = new OPUS.UI.General.OpusLabel();
			this.btnCeckConnectivity = new OPUS.UI.General.OpusButton();
			this.btnTestRoundTrip = new OPUS.UI.General.OpusButton();
			this.grpTestWebService = new OPUS.UI.General.OpusGroupBox();
			this.lblTestRoundTrip = new OPUS.UI.General.OpusLabel();
			this.lblTestConnection = new OPUS.UI.General.OpusLabel();
			this.grpKelaIdFinland = new OPUS.UI.General.OpusGroupBox();
			this.txtKelaId = new OPUS.UI.General.OpusTextBox();
			this.lblKelaId = new OPUS.UI.General.OpusLabel();
			this.folderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
			this.grpExtendedChildDental = new OPUS.UI.General.OpusGroupBox();
			this.cboExtendedChildDental = new OPUS.UI.General.OpusComboBox();
			this.chkUseCompanySpecificTexts = new OPUS.UI.General.OpusCheckBox();
			this.lblNationalRegistryId = new OPUS.UI.General.OpusLabel();
			this.txtNationalRegistryId = new OPUS.UI.General.OpusTextBox();
			this.grpDefaultTreatmentLocation = new OPUS.UI.General.OpusGroupBox();
			this.cboDefaultTreatmentLocation = new OPUS.UI.General.OpusComboBox();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.lblPreblockmodellist = new OPUS.UI.General.OpusLabel();
			this.chkEnterpriseBookingmodellistInternet = new OPUS.UI.General.OpusCheckBox();
			this.chkEnterprisepreblockmodellist = new OPUS.UI.General.OpusCheckBox();
			this.chkEnterpriseBookingmodellist = new OPUS.UI.General.OpusCheckBox();
			this.lblBookingmodellistInternet = new OPUS.UI.General.OpusLabel();
			this.lblBookingModellist = new OPUS.UI.General.OpusLabel();
			this.cboPreblockmodellist = new OPUS.UI.General.OpusComboBox();
			this.cboBookingmodellistInternet = new OPUS.UI.General.OpusComboBox();
			this.cboBookingModellist = new OPUS.UI.General.OpusComboBox();
			this.cmdPanelServices = new OPUS.UI.General.OpusButton();
			this.panelServices = new OPUS.UI.General.OpusPanel();
			this.ctrlBusinessServices = new OPUS.UI.Main.ctrlBusinessServices();
			this.grpSignatureDevice = new OPUS.UI.General.OpusGroupBox();
			this.cboSignatureDevice = new OPUS.UI.General.OpusComboBox();
			this.lblSignatureDevice = new OPUS.UI.General.OpusLabel();
			this.lblHerID = new OPUS.UI.General.OpusLabel();
			this.txtSubunitNumber = new OPUS.UI.General.OpusTextBox();
			this.lblSubunitNumber = new OPUS.UI.General.OpusLabel();
			this.chkSFM = new OPUS.UI.General.OpusCheckBox();
			this.lblOrgNrHealthID = new OPUS.UI.General.OpusLabel();
			this.txtOrgNrHealthID = new OPUS.UI.General.OpusTextBox();
			this.chkPaymentReject = new OPUS.UI.General.OpusCheckBox();
			this.dtpPaymentRejectDate = new OPUS.UI.General.OpusDateTimePickerNullable();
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
			this.grpSMS.SuspendLayout();
			this.pnlSmsLinkMobility.SuspendLayout();
			this.panelEconomy.SuspendLayout();
			this.tableLayoutPanelEconomy.SuspendLayout();
			this.grpDimension.SuspendLayout();
			this.grpExport.SuspendLayout();
			this.gbExportRules.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.groupBox4.SuspendLayout();
			this.groupBoxPayTerminal.SuspendLayout();
			this.groupBox7.SuspendLayout();
			this.groupBox3.SuspendLayout();
			this.groupBox6.SuspendLayout();
			this.groupBox5.SuspendLayout();
			this.gbAccountType.SuspendLayout();
			this.pnlMiscFunctions.SuspendLayout();
			this.grpCardType.SuspendLayout();
			this.grpChildAllowance.SuspendLayout();
			this.groupBox8.SuspendLayout();
			this.grpEnterprise.SuspendLayout();
			this.grpEmployee.SuspendLayout();
			this.grpCertificate.SuspendLayout();
			this.grpTestWebService.SuspendLayout();
			this.grpKelaIdFinland.SuspendLayout();
			this.grpExtendedChildDental.SuspendLayout();
			this.grpDefaultTreatmentLocation.SuspendLayout();
			this.groupBox1.SuspendLayout();
			this.panelServices.SuspendLayout();
			this.grpSignatureDevice.SuspendLayout();
			this.SuspendLayout();
			//
			//Frame3
			//
			this.Frame3.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
			this.Frame3.Location = new System.Drawing.Point(752, 8);
			//
			//txtNotes
			//
			this.errorProvider.SetAllowEmpty(this.txtNotes, true);
			this.errorProvider.SetFieldType(this.txtNotes, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtNotes, 0);
			this.errorProvider.SetMinSize(this.txtNotes, 0);
			this.txtNotes.Size = new System.Drawing.Size(394, 168);
			this.txtNotes.TabIndex = 21;
			//
			//txtFirstName
			//
			this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
			this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.None);
			this.txtFirstName.Location = new System.Drawing.Point(111, 95);
			this.errorProvider.SetMaxSize(this.txtFirstName, 0);
			this.errorProvider.SetMinSize(this.txtFirstName, 0);
			//
			//txtLastName
			//
			this.errorProvider.SetAllowEmpty(this.txtLastName, true);
			this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.None);
			this.txtLastName.Location = new System.Drawing.Point(111, 117);
			this.errorProvider.SetMaxSize(this.txtLastName, 0);
			this.errorProvider.SetMinSize(this.txtLastName, 0);
			//
			//cboSex
			//
			this.errorProvider.SetAllowEmpty(this.cboSex, true);
			this.errorProvider.SetFieldType(this.cboSex, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.cboSex, 0);
			this.errorProvider.SetMinSize(this.cboSex, 0);
			this.cboSex.Visible = false;
			//
			//lblSex
			//
			this.lblSex.Location = new System.Drawing.Point(19, 156);
			this.lblSex.Visible = false;
			//
			//lblMainActoralNo
			//
			this.lblMainActoralNo.Location = new System.Drawing.Point(18, 133);
			this.lblMainActoralNo.Visible = false;
			//
			//panel1
			//
			this.panel1.Location = new System.Drawing.Point(6, 57);
			this.panel1.Size = new System.Drawing.Size(408, 630);
			//
			//lblFirstName
			//
			this.lblFirstName.Location = new System.Drawing.Point(16, 97);
			//
			//lblLastName
			//
			this.lblLastName.Location = new System.Drawing.Point(16, 120);
			//
			//lblLine1
			//
			this.lblLine1.Location = new System.Drawing.Point(10, 164);
			//
			//buttonPanel1
			//
			this.buttonPanel1.Location = new System.Drawing.Point(417, 728);
			this.buttonPanel1.Size = new System.Drawing.Size(598, 31);
			//
			//opusGroupBox1
			//
			this.opusGroupBox1.Location = new System.Drawing.Point(6, 438);
			this.opusGroupBox1.Size = new System.Drawing.Size(400, 187);
			this.opusGroupBox1.TabIndex = 20;
			//
			//opusLabel2
			//
			this.opusLabel2.Location = new System.Drawing.Point(4, 54);
			this.opusLabel2.Size = new System.Drawing.Size(525, 10);
			this.opusLabel2.Text = "";
			this.opusLabel2.Visible = false;
			//
			//opusPictureBox1
			//
			this.opusPictureBox1.Location = new System.Drawing.Point(6, 8);
			this.opusPictureBox1.Visible = true;
			//
			//opusGroupBox5
			//
			this.opusGroupBox5.Controls.Add(this.grpContact);
			this.opusGroupBox5.Size = new System.Drawing.Size(400, 146);
			this.opusGroupBox5.Controls.SetChildIndex(this.opusSSN, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.grpContact, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.lblSex, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.cboSex, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.lblMainActoralNo, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.lblTitle, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.txtTitle, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.lblInitials, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.txtInitials, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.lblCompanyName, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.txtCompanyName, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.lblOrgNo, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.txtOrgNo, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.lblAge, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.txtAge, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.lblLastName, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.lblFirstName, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.txtFirstName, 0);
			this.opusGroupBox5.Controls.SetChildIndex(this.txtLastName, 0);
			//
			//cmdChangePicture
			//
			this.cmdChangePicture.BackColor = System.Drawing.Color.Transparent;
			this.cmdChangePicture.Location = new System.Drawing.Point(88, 123);
			this.cmdChangePicture.UseVisualStyleBackColor = false;
			this.cmdChangePicture.Visible = true;
			//
			//panelOther
			//
			this.panelOther.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.panelOther.Controls.Add(this.chkSFM);
			this.panelOther.Controls.Add(this.grpSignatureDevice);
			this.panelOther.Controls.Add(this.grpKelaIdFinland);
			this.panelOther.Controls.Add(this.groupBox1);
			this.panelOther.Controls.Add(this.chkUseCompanySpecificTexts);
			this.panelOther.Controls.Add(this.lblNationalRegistryId);
			this.panelOther.Controls.Add(this.txtNationalRegistryId);
			this.panelOther.Controls.Add(this.grpDefaultTreatmentLocation);
			this.panelOther.Controls.Add(this.grpExtendedChildDental);
			this.panelOther.Controls.Add(this.grpTestWebService);
			this.panelOther.Controls.Add(this.grpCertificate);
			this.panelOther.Controls.Add(this.groupBox8);
			this.panelOther.Controls.Add(this.grpSMS);
			this.panelOther.Location = new System.Drawing.Point(417, 82);
			this.panelOther.Size = new System.Drawing.Size(603, 641);
			this.panelOther.Controls.SetChildIndex(this.lblBuyersReference, 0);
			this.panelOther.Controls.SetChildIndex(this.txtBuyersReference, 0);
			this.panelOther.Controls.SetChildIndex(this.grpSMS, 0);
			this.panelOther.Controls.SetChildIndex(this.groupBox8, 0);
			this.panelOther.Controls.SetChildIndex(this.grbPicture, 0);
			this.panelOther.Controls.SetChildIndex(this.grbStatus, 0);
			this.panelOther.Controls.SetChildIndex(this.lblLine1, 0);
			this.panelOther.Controls.SetChildIndex(this.grpCertificate, 0);
			this.panelOther.Controls.SetChildIndex(this.grpTestWebService, 0);
			this.panelOther.Controls.SetChildIndex(this.grpExtendedChildDental, 0);
			this.panelOther.Controls.SetChildIndex(this.chkUseCompanySpecificTexts, 0);
			this.panelOther.Controls.SetChildIndex(this.lblNationalRegistryId, 0);
			this.panelOther.Controls.SetChildIndex(this.txtNationalRegistryId, 0);
			this.panelOther.Controls.SetChildIndex(this.grpDefaultTreatmentLocation, 0);
			this.panelOther.Controls.SetChildIndex(this.groupBox1, 0);
			this.panelOther.Controls.SetChildIndex(this.grpKelaIdFinland, 0);
			this.panelOther.Controls.SetChildIndex(this.grpSignatureDevice, 0);
			this.panelOther.Controls.SetChildIndex(this.chkSFM, 0);
			//
			//grpAddress
			//
			this.grpAddress.Location = new System.Drawing.Point(6, 154);
			this.grpAddress.Size = new System.Drawing.Size(400, 101);
			this.grpAddress.TabIndex = 7;
			//
			//txtPostalCode
			//
			this.txtPostalCode.TabIndex = 10;
			//
			//txtAddress1
			//
			this.errorProvider.SetAllowEmpty(this.txtAddress1, true);
			this.errorProvider.SetFieldType(this.txtAddress1, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtAddress1, 0);
			this.errorProvider.SetMinSize(this.txtAddress1, 0);
			this.txtAddress1.TabIndex = 8;
			//
			//txtInitials
			//
			this.errorProvider.SetAllowEmpty(this.txtInitials, true);
			this.errorProvider.SetFieldType(this.txtInitials, OPUS.UI.General.FieldType.None);
			this.txtInitials.Location = new System.Drawing.Point(340, 73);
			this.txtInitials.MaxLength = 3;
			this.errorProvider.SetMaxSize(this.txtInitials, 0);
			this.errorProvider.SetMinSize(this.txtInitials, 0);
			//
			//txtTitle
			//
			this.errorProvider.SetAllowEmpty(this.txtTitle, true);
			this.errorProvider.SetFieldType(this.txtTitle, OPUS.UI.General.FieldType.None);
			this.txtTitle.Location = new System.Drawing.Point(111, 73);
			this.errorProvider.SetMaxSize(this.txtTitle, 0);
			this.errorProvider.SetMinSize(this.txtTitle, 0);
			//
			//lblTitle
			//
			this.lblTitle.Location = new System.Drawing.Point(16, 77);
			//
			//Frame4
			//
			this.Frame4.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
			this.Frame4.Location = new System.Drawing.Point(886, 8);
			//
			//lblInitials
			//
			this.lblInitials.Location = new System.Drawing.Point(277, 75);
			this.lblInitials.Size = new System.Drawing.Size(68, 16);
			//
			//txtCompanyName
			//
			this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
			this.txtCompanyName.BackColor = System.Drawing.SystemColors.Window;
			this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtCompanyName, 0);
			this.errorProvider.SetMinSize(this.txtCompanyName, 0);
			this.txtCompanyName.ReadOnly = true;
			//
			//txtOrgNo
			//
			this.errorProvider.SetAllowEmpty(this.txtOrgNo, true);
			this.errorProvider.SetFieldType(this.txtOrgNo, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtOrgNo, 0);
			this.errorProvider.SetMinSize(this.txtOrgNo, 0);
			//
			//cmdRemovePicture
			//
			this.cmdRemovePicture.Location = new System.Drawing.Point(57, 123);
			this.cmdRemovePicture.Visible = true;
			//
			//grbHeader
			//
			this.grbHeader.Controls.Add(this.grpEmployee);
			this.grbHeader.Controls.Add(this.grpEnterprise);
			this.grbHeader.Location = new System.Drawing.Point(6, 0);
			this.grbHeader.Size = new System.Drawing.Size(1014, 57);
			this.grbHeader.Controls.SetChildIndex(this.Frame4, 0);
			this.grbHeader.Controls.SetChildIndex(this.Frame3, 0);
			this.grbHeader.Controls.SetChildIndex(this.grpEnterprise, 0);
			this.grbHeader.Controls.SetChildIndex(this.grpEmployee, 0);
			//
			//grbPicture
			//
			this.grbPicture.Location = new System.Drawing.Point(461, 3);
			this.grbPicture.Size = new System.Drawing.Size(124, 158);
			//
			//txtAccountNumber
			//
			this.errorProvider.SetAllowEmpty(this.txtAccountNumber, true);
			this.errorProvider.SetFieldType(this.txtAccountNumber, OPUS.UI.General.FieldType.None);
			this.txtAccountNumber.Location = new System.Drawing.Point(111, 152);
			this.errorProvider.SetMaxSize(this.txtAccountNumber, 0);
			this.errorProvider.SetMinSize(this.txtAccountNumber, 0);
			this.txtAccountNumber.TabIndex = 19;
			this.txtAccountNumber.Visible = false;
			//
			//lblAccount
			//
			this.lblAccount.Location = new System.Drawing.Point(17, 156);
			this.lblAccount.Visible = false;
			//
			//optPlus
			//
			this.optPlus.Location = new System.Drawing.Point(331, 155);
			this.optPlus.Visible = false;
			//
			//optBank
			//
			this.optBank.Location = new System.Drawing.Point(265, 155);
			this.optBank.TabIndex = 20;
			this.optBank.Visible = false;
			//
			//opusSSN
			//
			this.opusSSN.Visible = false;
			//
			//txtAge
			//
			this.errorProvider.SetAllowEmpty(this.txtAge, true);
			this.errorProvider.SetFieldType(this.txtAge, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtAge, 0);
			this.errorProvider.SetMinSize(this.txtAge, 0);
			//
			//fraDetails
			//
			this.fraDetails.Controls.Add(this.txtOrgNrHealthID);
			this.fraDetails.Controls.Add(this.lblOrgNrHealthID);
			this.fraDetails.Controls.Add(this.lblSubunitNumber);
			this.fraDetails.Controls.Add(this.txtSubunitNumber);
			this.fraDetails.Controls.Add(this.lblHerID);
			this.fraDetails.Location = new System.Drawing.Point(5, 260);
			this.fraDetails.Size = new System.Drawing.Size(400, 178);
			this.fraDetails.TabIndex = 13;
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
			this.fraDetails.Controls.SetChildIndex(this.txtSubunitNumber, 0);
			this.fraDetails.Controls.SetChildIndex(this.lblSubunitNumber, 0);
			this.fraDetails.Controls.SetChildIndex(this.lblOrgNrHealthID, 0);
			this.fraDetails.Controls.SetChildIndex(this.txtOrgNrHealthID, 0);
			//
			//txtEmail
			//
			this.errorProvider.SetAllowEmpty(this.txtEmail, true);
			this.errorProvider.SetFieldType(this.txtEmail, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtEmail, 0);
			this.errorProvider.SetMinSize(this.txtEmail, 0);
			this.txtEmail.TabIndex = 15;
			//
			//opusPhone1
			//
			this.opusPhone1.ShowHomeTel = true;
			this.opusPhone1.TabIndex = 14;
			//
			//txtWorkplace
			//
			this.errorProvider.SetAllowEmpty(this.txtWorkplace, true);
			this.errorProvider.SetFieldType(this.txtWorkplace, OPUS.UI.General.FieldType.None);
			this.txtWorkplace.Location = new System.Drawing.Point(111, 130);
			this.errorProvider.SetMaxSize(this.txtWorkplace, 0);
			this.errorProvider.SetMinSize(this.txtWorkplace, 0);
			this.txtWorkplace.TabIndex = 18;
			//
			//opusLabel7
			//
			this.opusLabel7.Location = new System.Drawing.Point(17, 134);
			//
			//txtCity
			//
			this.errorProvider.SetAllowEmpty(this.txtCity, true);
			this.errorProvider.SetFieldType(this.txtCity, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtCity, 0);
			this.errorProvider.SetMinSize(this.txtCity, 0);
			this.txtCity.TabIndex = 11;
			this.txtCity.TabStop = false;
			//
			//grbStatus
			//
			this.grbStatus.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
						| System.Windows.Forms.AnchorStyles.Right)));
			this.grbStatus.Location = new System.Drawing.Point(6, 8);
			this.grbStatus.Size = new System.Drawing.Size(442, 41);
			//
			//chkActive
			//
			this.chkActive.Enabled = false;
			//
			//txtAddress2
			//
			this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
			this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtAddress2, 0);
			this.errorProvider.SetMinSize(this.txtAddress2, 0);
			this.txtAddress2.TabIndex = 9;
			//
			//txtMunicipalityCode
			//
			this.errorProvider.SetAllowEmpty(this.txtMunicipalityCode, true);
			this.errorProvider.SetFieldType(this.txtMunicipalityCode, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtMunicipalityCode, 0);
			this.errorProvider.SetMinSize(this.txtMunicipalityCode, 0);
			this.txtMunicipalityCode.Visible = false;
			//
			//chkAddressDiffer
			//
			this.chkAddressDiffer.Location = new System.Drawing.Point(111, 79);
			this.chkAddressDiffer.TabStop = false;
			//
			//txtMunicipality
			//
			this.errorProvider.SetAllowEmpty(this.txtMunicipality, true);
			this.errorProvider.SetFieldType(this.txtMunicipality, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtMunicipality, 0);
			this.errorProvider.SetMinSize(this.txtMunicipality, 0);
			this.txtMunicipality.TabIndex = 12;
			this.txtMunicipality.TabStop = false;
			this.txtMunicipality.Visible = false;
			//
			//lblMunicipalityCode
			//
			this.lblMunicipalityCode.Visible = false;
			//
			//lblMunicipality
			//
			this.lblMunicipality.Visible = false;
			//
			//txtEmailPRIVILIX
			//
			this.errorProvider.SetAllowEmpty(this.txtEmailPRIVILIX, true);
			this.errorProvider.SetFieldType(this.txtEmailPRIVILIX, OPUS.UI.General.FieldType.None);
			this.txtEmailPRIVILIX.Location = new System.Drawing.Point(111, 108);
			this.errorProvider.SetMaxSize(this.txtEmailPRIVILIX, 0);
			this.errorProvider.SetMinSize(this.txtEmailPRIVILIX, 0);
			this.txtEmailPRIVILIX.TabIndex = 17;
			//
			//cboMunicipalityCode
			//
			this.errorProvider.SetAllowEmpty(this.cboMunicipalityCode, true);
			this.errorProvider.SetFieldType(this.cboMunicipalityCode, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.cboMunicipalityCode, 0);
			this.errorProvider.SetMinSize(this.cboMunicipalityCode, 0);
			//
			//txtBuyersReference
			//
			this.errorProvider.SetAllowEmpty(this.txtBuyersReference, true);
			this.errorProvider.SetFieldType(this.txtBuyersReference, OPUS.UI.General.FieldType.None);
			this.errorProvider.SetMaxSize(this.txtBuyersReference, 0);
			this.errorProvider.SetMinSize(this.txtBuyersReference, 0);
			//
			//errorProvider
			//
			this.errorProvider.ValidateOnLeave = false;
			//
			//cboEmployee
			//
			this.errorProvider.SetAllowEmpty(this.cboEmployee, true);
			this.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.errorProvider.SetFieldType(this.cboEmployee, OPUS.UI.General.FieldType.None);
			this.cboEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.cboEmployee.IntegralHeight = false;
			this.cboEmployee.ItemHeight = 13;
			this.cboEmployee.Location = new System.Drawing.Point(6, 16);
			this.errorProvider.SetMaxSize(this.cboEmployee, 0);
			this.errorProvider.SetMinSize(this.cboEmployee, 0);
			this.cboEmployee.Name = "cboEmployee";
			this.cboEmployee.Size = new System.Drawing.Size(277, 21);
			this.cboEmployee.TabIndex = 144;
			this.cboEmployee.SelectedIndexChanged += new System.EventHandler(this.cboEmployee_SelectedIndexChanged);
			//
			//grpSMS
			//
			this.grpSMS.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
						| System.Windows.Forms.AnchorStyles.Right)));
			this.grpSMS.Controls.Add(this.pnlSmsLinkMobility);
			this.grpSMS.Controls.Add(this.cboSmsSupplier);
			this.grpSMS.Controls.Add(this.lblSmsSupplier);
			this.grpSMS.Controls.Add(this.cmdSMSTool);
			this.grpSMS.Controls.Add(this.chkSMS);
			this.grpSMS.Controls.Add(this.linkSMSInfo);
			this.grpSMS.Controls.Add(this.lblSenderID);
			this.grpSMS.Controls.Add(this.txtSenderID);
			this.grpSMS.Controls.Add(this.lblSMSInfo);
			this.grpSMS.Font = new System.Drawing.Font("Arial", 8F);
			this.grpSMS.ForeColor = System.Drawing.SystemColors.ControlText;
			this.grpSMS.Location = new System.Drawing.Point(6, 249);
			this.grpSMS.Name = "grpSMS";
			this.grpSMS.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.grpSMS.Size = new System.Drawing.Size(449, 108);
			this.grpSMS.TabIndex = 204;
			this.grpSMS.TabStop = false;
			this.grpSMS.Text = "SMS";
			//
			//pnlSmsLinkMobility
			//
			this.pnlSmsLinkMobility.Controls.Add(this.txtLinkMobilityUserName);
			this.pnlSmsLinkMobility.Controls.Add(this.txtLinkMobilityServiceId);
			this.pnlSmsLinkMobility.Controls.Add(this.txtLinkMobilityPassword);
			this.pnlSmsLinkMobility.Controls.Add(this.lblLinkMobilityPassword);
			this.pnlSmsLinkMobility.Controls.Add(this.lblLinkMobilityServiceId);
			this.pnlSmsLinkMobility.Controls.Add(this.lblLinkMobilityUserName);
			this.pnlSmsLinkMobility.Location = new System.Drawing.Point(4, 60);
			this.pnlSmsLinkMobility.Name = "pnlSmsLinkMobility";
			this.pnlSmsLinkMobility.Size = new System.Drawing.Size(401, 48);
			this.pnlSmsLinkMobility.TabIndex = 81;
			this.pnlSmsLinkMobility.Visible = false;
			//
			//txtLinkMobilityUserName
			//
			this.txtLinkMobilityUserName.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtLinkMobilityUserName, true);
			this.txtLinkMobilityUserName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
						| System.Windows.Forms.AnchorStyles.Right));
			this.txtLinkMobilityUserName.BackColor = System.Drawing.SystemColors.Window;
			this.txtLinkMobilityUserName.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtLinkMobilityUserName, OPUS.UI.General.FieldType.Text);
			this.txtLinkMobilityUserName.Font = new System.Drawing.Font("Arial", 8F);
			this.txtLinkMobilityUserName.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtLinkMobilityUserName.Location = new System.Drawing.Point(245, 4);
			this.txtLinkMobilityUserName.MaxLength = 0;
			this.errorProvider.SetMaxSize(this.txtLinkMobilityUserName, 16);
			this.errorProvider.SetMinSize(this.txtLinkMobilityUserName, 16);
			this.txtLinkMobilityUserName.Name = "txtLinkMobilityUserName";
			this.txtLinkMobilityUserName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtLinkMobilityUserName.Size = new System.Drawing.Size(140, 20);
			this.txtLinkMobilityUserName.TabIndex = 80;
			//
			//txtLinkMobilityServiceId
			//
			this.txtLinkMobilityServiceId.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtLinkMobilityServiceId, true);
			this.txtLinkMobilityServiceId.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
						| System.Windows.Forms.AnchorStyles.Right));
			this.txtLinkMobilityServiceId.BackColor = System.Drawing.SystemColors.Window;
			this.txtLinkMobilityServiceId.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtLinkMobilityServiceId, OPUS.UI.General.FieldType.Text);
			this.txtLinkMobilityServiceId.Font = new System.Drawing.Font("Arial", 8F);
			this.txtLinkMobilityServiceId.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtLinkMobilityServiceId.Location = new System.Drawing.Point(72, 4);
			this.txtLinkMobilityServiceId.MaxLength = 0;
			this.errorProvider.SetMaxSize(this.txtLinkMobilityServiceId, 16);
			this.errorProvider.SetMinSize(this.txtLinkMobilityServiceId, 16);
			this.txtLinkMobilityServiceId.Name = "txtLinkMobilityServiceId";
			this.txtLinkMobilityServiceId.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtLinkMobilityServiceId.Size = new System.Drawing.Size(61, 20);
			this.txtLinkMobilityServiceId.TabIndex = 78;
			//
			//txtLinkMobilityPassword
			//
			this.txtLinkMobilityPassword.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtLinkMobilityPassword, true);
			this.txtLinkMobilityPassword.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
						| System.Windows.Forms.AnchorStyles.Right));
			this.txtLinkMobilityPassword.BackColor = System.Drawing.SystemColors.Window;
			this.txtLinkMobilityPassword.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtLinkMobilityPassword, OPUS.UI.General.FieldType.Text);
			this.txtLinkMobilityPassword.Font = new System.Drawing.Font("Arial", 8F);
			this.txtLinkMobilityPassword.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtLinkMobilityPassword.Location = new System.Drawing.Point(245, 27);
			this.txtLinkMobilityPassword.MaxLength = 0;
			this.errorProvider.SetMaxSize(this.txtLinkMobilityPassword, 16);
			this.errorProvider.SetMinSize(this.txtLinkMobilityPassword, 16);
			this.txtLinkMobilityPassword.Name = "txtLinkMobilityPassword";
			this.txtLinkMobilityPassword.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtLinkMobilityPassword.Size = new System.Drawing.Size(140, 20);
			this.txtLinkMobilityPassword.TabIndex = 82;
			this.txtLinkMobilityPassword.UseSystemPasswordChar = true;
			//
			//lblLinkMobilityPassword
			//
			this.lblLinkMobilityPassword.BorderColor = System.Drawing.Color.Black;
			this.lblLinkMobilityPassword.BorderWidth = 1;
			this.lblLinkMobilityPassword.Cursor = System.Windows.Forms.Cursors.Default;
			this.lblLinkMobilityPassword.Font = new System.Drawing.Font("Arial", 8F);
			this.lblLinkMobilityPassword.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblLinkMobilityPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblLinkMobilityPassword.Location = new System.Drawing.Point(157, 30);
			this.lblLinkMobilityPassword.Name = "lblLinkMobilityPassword";
			this.lblLinkMobilityPassword.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblLinkMobilityPassword.Size = new System.Drawing.Size(75, 16);
			this.lblLinkMobilityPassword.TabIndex = 81;
			this.lblLinkMobilityPassword.Text = "Password:";
			//
			//lblLinkMobilityServiceId
			//
			this.lblLinkMobilityServiceId.BorderColor = System.Drawing.Color.Black;
			this.lblLinkMobilityServiceId.BorderWidth = 1;
			this.lblLinkMobilityServiceId.Cursor = System.Windows.Forms.Cursors.Default;
			this.lblLinkMobilityServiceId.Font = new System.Drawing.Font("Arial", 8F);
			this.lblLinkMobilityServiceId.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblLinkMobilityServiceId.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblLinkMobilityServiceId.Location = new System.Drawing.Point(4, 7);
			this.lblLinkMobilityServiceId.Name = "lblLinkMobilityServiceId";
			this.lblLinkMobilityServiceId.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblLinkMobilityServiceId.Size = new System.Drawing.Size(74, 16);
			this.lblLinkMobilityServiceId.TabIndex = 77;
			this.lblLinkMobilityServiceId.Text = "Service ID:";
			//
			//lblLinkMobilityUserName
			//
			this.lblLinkMobilityUserName.BorderColor = System.Drawing.Color.Black;
			this.lblLinkMobilityUserName.BorderWidth = 1;
			this.lblLinkMobilityUserName.Cursor = System.Windows.Forms.Cursors.Default;
			this.lblLinkMobilityUserName.Font = new System.Drawing.Font("Arial", 8F);
			this.lblLinkMobilityUserName.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblLinkMobilityUserName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblLinkMobilityUserName.Location = new System.Drawing.Point(157, 8);
			this.lblLinkMobilityUserName.Name = "lblLinkMobilityUserName";
			this.lblLinkMobilityUserName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblLinkMobilityUserName.Size = new System.Drawing.Size(90, 16);
			this.lblLinkMobilityUserName.TabIndex = 79;
			this.lblLinkMobilityUserName.Text = "User name:";
			//
			//cboSmsSupplier
			//
			this.errorProvider.SetAllowEmpty(this.cboSmsSupplier, true);
			this.cboSmsSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.errorProvider.SetFieldType(this.cboSmsSupplier, OPUS.UI.General.FieldType.None);
			this.cboSmsSupplier.FormattingEnabled = true;
			this.cboSmsSupplier.IntegralHeight = false;
			this.cboSmsSupplier.Location = new System.Drawing.Point(170, 36);
			this.errorProvider.SetMaxSize(this.cboSmsSupplier, 0);
			this.errorProvider.SetMinSize(this.cboSmsSupplier, 0);
			this.cboSmsSupplier.Name = "cboSmsSupplier";
			this.cboSmsSupplier.Size = new System.Drawing.Size(153, 22);
			this.cboSmsSupplier.TabIndex = 76;
			this.cboSmsSupplier.SelectedIndexChanged += new System.EventHandler(this.cboSmsSupplier_SelectedIndexChanged);
			//
			//lblSmsSupplier
			//
			this.lblSmsSupplier.BorderColor = System.Drawing.Color.Black;
			this.lblSmsSupplier.BorderWidth = 1;
			this.lblSmsSupplier.Location = new System.Drawing.Point(71, 41);
			this.lblSmsSupplier.Name = "lblSmsSupplier";
			this.lblSmsSupplier.Size = new System.Drawing.Size(93, 16);
			this.lblSmsSupplier.TabIndex = 75;
			this.lblSmsSupplier.Text = "SMS Supplier:";
			//
			//cmdSMSTool
			//
			this.cmdSMSTool.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdSMSTool.DockingControl = ((System.Windows.Forms.Control)null);
			this.cmdSMSTool.Image = ((System.Drawing.Image)(resources.GetObject("cmdSMSTool.Image")));
			this.cmdSMSTool.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdSMSTool.Location = new System.Drawing.Point(406, 36);
			this.cmdSMSTool.Name = "cmdSMSTool";
			this.cmdSMSTool.Size = new System.Drawing.Size(32, 23);
			this.cmdSMSTool.TabIndex = 73;
			this.cmdSMSTool.Click += new System.EventHandler(this.cmdSMSTool_Click);
			//
			//chkSMS
			//
			this.chkSMS.DockingControl = ((System.Windows.Forms.Control)null);
			this.chkSMS.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkSMS.Location = new System.Drawing.Point(9, 39);
			this.chkSMS.Name = "chkSMS";
			this.chkSMS.Size = new System.Drawing.Size(51, 20);
			this.chkSMS.TabIndex = 49;
			this.chkSMS.Text = "SMS";
			this.chkSMS.Click += new System.EventHandler(this.chkSMS_Click);
			//
			//linkSMSInfo
			//
			this.linkSMSInfo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.linkSMSInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.linkSMSInfo.Location = new System.Drawing.Point(343, 16);
			this.linkSMSInfo.Name = "linkSMSInfo";
			this.linkSMSInfo.Size = new System.Drawing.Size(93, 19);
			this.linkSMSInfo.TabIndex = 31;
			this.linkSMSInfo.TabStop = true;
			this.linkSMSInfo.Text = "General Wireless";
			this.linkSMSInfo.Visible = false;
			//
			//lblSenderID
			//
			this.lblSenderID.BorderColor = System.Drawing.Color.Black;
			this.lblSenderID.BorderWidth = 1;
			this.lblSenderID.Cursor = System.Windows.Forms.Cursors.Default;
			this.lblSenderID.Font = new System.Drawing.Font("Arial", 8F);
			this.lblSenderID.ForeColor = System.Drawing.SystemColors.ControlText;
		    InitializeComponentPart2();
		    InitializeComponentPart3();
		    InitializeComponentPart4(); 
		    InitializeComponentPart5();
		}
	}
}
