using System;
using System.Windows.Forms;
using OPUS.UI.General;
using System.ServiceModel;
using OPUS.Global;

namespace OPUS.UI.Main
{
	internal partial class frmBusiness : frmMainActor
	{
		//Required by the Windows Form Designer
		private void InitializeComponentPart4()
		{
            this.optPlus2.CheckedChanged += new System.EventHandler(this.optPlus2_CheckedChanged);
			this.optBank2.AutoSize = true;
			this.optBank2.Location = new System.Drawing.Point(268, 15);
			this.optBank2.Name = "optBank2";
			this.optBank2.Size = new System.Drawing.Size(50, 17);
			this.optBank2.TabIndex = 1001;
			this.optBank2.Text = "Bank";
			this.optBank2.UseVisualStyleBackColor = true;
			this.optBank2.CheckedChanged += new System.EventHandler(this.optBank2_CheckedChanged);
			// 
			// txtOCRID
			// 
			errorProvider.SetAllowEmpty(this.txtOCRID, true);
			errorProvider.SetFieldType(this.txtOCRID, OPUS.UI.General.FieldType.@String);
			this.txtOCRID.Location = new System.Drawing.Point(104, 36);
			this.txtOCRID.MaxLength = 10;
			errorProvider.SetMaxSize(this.txtOCRID, 0);
			errorProvider.SetMinSize(this.txtOCRID, 0);
			this.txtOCRID.Name = "txtOCRID";
			this.txtOCRID.Size = new System.Drawing.Size(144, 20);
			this.txtOCRID.TabIndex = 45;
			// 
			// txtAccountNumber2
			// 
			errorProvider.SetAllowEmpty(this.txtAccountNumber2, true);
			errorProvider.SetFieldType(this.txtAccountNumber2, OPUS.UI.General.FieldType.@String);
			this.txtAccountNumber2.Location = new System.Drawing.Point(104, 13);
			errorProvider.SetMaxSize(this.txtAccountNumber2, 0);
			errorProvider.SetMinSize(this.txtAccountNumber2, 0);
			this.txtAccountNumber2.Name = "txtAccountNumber2";
			this.txtAccountNumber2.Size = new System.Drawing.Size(144, 20);
			this.txtAccountNumber2.TabIndex = 44;
			// 
			// lblAccountNumber2
			// 
			this.lblAccountNumber2.BorderColor = System.Drawing.Color.Black;
			this.lblAccountNumber2.BorderWidth = 1;
			this.lblAccountNumber2.Location = new System.Drawing.Point(3, 16);
			this.lblAccountNumber2.Name = "lblAccountNumber2";
			this.lblAccountNumber2.Size = new System.Drawing.Size(104, 15);
			this.lblAccountNumber2.TabIndex = 31;
			this.lblAccountNumber2.Text = "Account Number";
			// 
			// chkRegistratedCompany
			// 
			this.chkRegistratedCompany.DockingControl = null;
			this.chkRegistratedCompany.Location = new System.Drawing.Point(436, 16);
			this.chkRegistratedCompany.Name = "chkRegistratedCompany";
			this.chkRegistratedCompany.Size = new System.Drawing.Size(148, 17);
			this.chkRegistratedCompany.TabIndex = 48;
			this.chkRegistratedCompany.Text = "Registered company";
			this.chkRegistratedCompany.UseVisualStyleBackColor = true;
			this.chkRegistratedCompany.CheckedChanged += new System.EventHandler(this.chkRegistratedCompany_CheckedChanged);
			// 
			// lblSFNo
			// 
			this.lblSFNo.BorderColor = System.Drawing.Color.Black;
			this.lblSFNo.BorderWidth = 1;
			this.lblSFNo.Location = new System.Drawing.Point(3, 41);
			this.lblSFNo.Name = "lblSFNo";
			this.lblSFNo.Size = new System.Drawing.Size(95, 14);
			this.lblSFNo.TabIndex = 1002;
			this.lblSFNo.Text = "SF number";
			this.lblSFNo.Visible = false;
			// 
			// txtSFNo
			// 
			errorProvider.SetAllowEmpty(this.txtSFNo, true);
			errorProvider.SetFieldType(this.txtSFNo, OPUS.UI.General.FieldType.@String);
			this.txtSFNo.Location = new System.Drawing.Point(104, 36);
			errorProvider.SetMaxSize(this.txtSFNo, 0);
			errorProvider.SetMinSize(this.txtSFNo, 0);
			this.txtSFNo.Name = "txtSFNo";
			this.txtSFNo.Size = new System.Drawing.Size(144, 20);
			this.txtSFNo.TabIndex = 1003;
			this.txtSFNo.Visible = false;
			this.txtSFNo.TextChanged += new System.EventHandler(this.txtSFNo_TextChanged);
			// 
			// pnlMiscFunctions
			// 
			this.pnlMiscFunctions.Controls.Add(this.grpCardType);
			this.pnlMiscFunctions.Controls.Add(this.grpChildAllowance);
			this.pnlMiscFunctions.Location = new System.Drawing.Point(330, 157);
			this.pnlMiscFunctions.Name = "pnlMiscFunctions";
			this.pnlMiscFunctions.Size = new System.Drawing.Size(268, 62);
			this.pnlMiscFunctions.TabIndex = 43;
			// 
			// grpCardType
			// 
			this.grpCardType.Controls.Add(this.optCreditCard);
			this.grpCardType.Controls.Add(this.optDebitCard);
			this.grpCardType.Controls.Add(this.lblDefaultCardPayment);
			this.grpCardType.Location = new System.Drawing.Point(0, 26);
			this.grpCardType.Name = "grpCardType";
			this.grpCardType.Size = new System.Drawing.Size(268, 34);
			this.grpCardType.TabIndex = 44;
			this.grpCardType.TabStop = false;
			this.grpCardType.Visible = false;
			// 
			// optCreditCard
			// 
			this.optCreditCard.AutoSize = true;
			this.optCreditCard.Location = new System.Drawing.Point(202, 12);
			this.optCreditCard.Name = "optCreditCard";
			this.optCreditCard.Size = new System.Drawing.Size(52, 17);
			this.optCreditCard.TabIndex = 2;
			this.optCreditCard.TabStop = true;
			this.optCreditCard.Text = "Credit";
			this.optCreditCard.UseVisualStyleBackColor = true;
			this.optCreditCard.CheckedChanged += new System.EventHandler(this.OptCreditCard_CheckedChanged);
			// 
			// optDebitCard
			// 
			this.optDebitCard.AutoSize = true;
			this.optDebitCard.Location = new System.Drawing.Point(141, 12);
			this.optDebitCard.Name = "optDebitCard";
			this.optDebitCard.Size = new System.Drawing.Size(50, 17);
			this.optDebitCard.TabIndex = 1;
			this.optDebitCard.TabStop = true;
			this.optDebitCard.Text = "Debit";
			this.optDebitCard.UseVisualStyleBackColor = true;
			this.optDebitCard.CheckedChanged += new System.EventHandler(this.OptDebitCard_CheckedChanged);
			// 
			// lblDefaultCardPayment
			// 
			this.lblDefaultCardPayment.AutoSize = true;
			this.lblDefaultCardPayment.BorderColor = System.Drawing.Color.Black;
			this.lblDefaultCardPayment.BorderWidth = 1;
			this.lblDefaultCardPayment.Location = new System.Drawing.Point(3, 14);
			this.lblDefaultCardPayment.Name = "lblDefaultCardPayment";
			this.lblDefaultCardPayment.Size = new System.Drawing.Size(111, 13);
			this.lblDefaultCardPayment.TabIndex = 0;
			this.lblDefaultCardPayment.Text = "Default card payment:";
			// 
			// grpChildAllowance
			// 
			this.grpChildAllowance.Controls.Add(this.txtChildAllowance);
			this.grpChildAllowance.Controls.Add(this.lblChildAllowance);
			this.grpChildAllowance.Location = new System.Drawing.Point(0, 13);
			this.grpChildAllowance.Margin = new System.Windows.Forms.Padding(3, 16, 3, 3);
			this.grpChildAllowance.Name = "grpChildAllowance";
			this.grpChildAllowance.Size = new System.Drawing.Size(268, 36);
			this.grpChildAllowance.TabIndex = 68;
			this.grpChildAllowance.TabStop = false;
			this.grpChildAllowance.Visible = false;
			// 
			// txtChildAllowance
			// 
			errorProvider.SetAllowEmpty(this.txtChildAllowance, true);
			errorProvider.SetFieldType(this.txtChildAllowance, OPUS.UI.General.FieldType.@String);
			this.txtChildAllowance.Location = new System.Drawing.Point(137, 10);
			errorProvider.SetMaxSize(this.txtChildAllowance, 0);
			errorProvider.SetMinSize(this.txtChildAllowance, 0);
			this.txtChildAllowance.Name = "txtChildAllowance";
			this.txtChildAllowance.Size = new System.Drawing.Size(119, 20);
			this.txtChildAllowance.TabIndex = 42;
			this.txtChildAllowance.TextChanged += new System.EventHandler(this.txtChildAllowance_TextChanged);
			// 
			// lblChildAllowance
			// 
			this.lblChildAllowance.BorderColor = System.Drawing.Color.Black;
			this.lblChildAllowance.BorderWidth = 1;
			this.lblChildAllowance.Location = new System.Drawing.Point(4, 13);
			this.lblChildAllowance.Name = "lblChildAllowance";
			this.lblChildAllowance.Size = new System.Drawing.Size(124, 14);
			this.lblChildAllowance.TabIndex = 11;
			this.lblChildAllowance.Text = "Child allowance:";
			// 
			// openFileDialog
			// 
			this.openFileDialog.FileName = "openFileDialog1";
			this.openFileDialog.Filter = "All files (*.*)|*.*";
			// 
			// chkUseEnterpriseSettings
			// 
			this.chkUseEnterpriseSettings.AutoSize = true;
			this.chkUseEnterpriseSettings.DockingControl = null;
			this.chkUseEnterpriseSettings.Location = new System.Drawing.Point(580, 64);
			this.chkUseEnterpriseSettings.Name = "chkUseEnterpriseSettings";
			this.chkUseEnterpriseSettings.Size = new System.Drawing.Size(151, 17);
			this.chkUseEnterpriseSettings.TabIndex = 1000;
			this.chkUseEnterpriseSettings.Text = "Use enterprise ecosettings";
			this.chkUseEnterpriseSettings.UseVisualStyleBackColor = false;
			this.chkUseEnterpriseSettings.CheckedChanged += new System.EventHandler(this.chkUseEnterpriseSettings_CheckedChanged);
			// 
			// groupBox8
			// 
			this.groupBox8.Controls.Add(this.chkEnterpriseTreatmentlist);
			this.groupBox8.Controls.Add(this.chkEnterprisePricelist);
			this.groupBox8.Controls.Add(this.lblTreatmentlist);
			this.groupBox8.Controls.Add(this.lblPricelist);
			this.groupBox8.Controls.Add(this.cboTreatmentlist);
			this.groupBox8.Controls.Add(this.cboPricelist);
			this.groupBox8.Location = new System.Drawing.Point(6, 173);
			this.groupBox8.Name = "groupBox8";
			this.groupBox8.Size = new System.Drawing.Size(579, 70);
			this.groupBox8.TabIndex = 206;
			this.groupBox8.TabStop = false;
			// 
			// chkEnterpriseTreatmentlist
			// 
			this.chkEnterpriseTreatmentlist.DockingControl = null;
			this.chkEnterpriseTreatmentlist.Location = new System.Drawing.Point(285, 45);
			this.chkEnterpriseTreatmentlist.Name = "chkEnterpriseTreatmentlist";
			this.chkEnterpriseTreatmentlist.Size = new System.Drawing.Size(291, 18);
			this.chkEnterpriseTreatmentlist.TabIndex = 5;
			this.chkEnterpriseTreatmentlist.Text = "Use enterprise";
			this.chkEnterpriseTreatmentlist.UseVisualStyleBackColor = true;
			this.chkEnterpriseTreatmentlist.CheckedChanged += new System.EventHandler(this.chkEnterpriseTreatmentlist_CheckedChanged);
			// 
			// chkEnterprisePricelist
			// 
			this.chkEnterprisePricelist.DockingControl = null;
			this.chkEnterprisePricelist.Location = new System.Drawing.Point(285, 18);
			this.chkEnterprisePricelist.Name = "chkEnterprisePricelist";
			this.chkEnterprisePricelist.Size = new System.Drawing.Size(291, 18);
			this.chkEnterprisePricelist.TabIndex = 4;
			this.chkEnterprisePricelist.Text = "Use enterprise";
			this.chkEnterprisePricelist.UseVisualStyleBackColor = true;
			this.chkEnterprisePricelist.CheckedChanged += new System.EventHandler(this.chkEnterprisePricelist_CheckedChanged);
			// 
			// lblTreatmentlist
			// 
			this.lblTreatmentlist.BorderColor = System.Drawing.Color.Black;
			this.lblTreatmentlist.BorderWidth = 1;
			this.lblTreatmentlist.Location = new System.Drawing.Point(4, 44);
			this.lblTreatmentlist.Name = "lblTreatmentlist";
			this.lblTreatmentlist.Size = new System.Drawing.Size(93, 16);
			this.lblTreatmentlist.TabIndex = 3;
			this.lblTreatmentlist.Text = "Treatmentlist";
			// 
			// lblPricelist
			// 
			this.lblPricelist.BorderColor = System.Drawing.Color.Black;
			this.lblPricelist.BorderWidth = 1;
			this.lblPricelist.Location = new System.Drawing.Point(5, 19);
			this.lblPricelist.Name = "lblPricelist";
			this.lblPricelist.Size = new System.Drawing.Size(93, 16);
			this.lblPricelist.TabIndex = 2;
			this.lblPricelist.Text = "Pricelist";
			// 
			// cboTreatmentlist
			// 
			errorProvider.SetAllowEmpty(this.cboTreatmentlist, true);
			this.cboTreatmentlist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(this.cboTreatmentlist, OPUS.UI.General.FieldType.@String);
			this.cboTreatmentlist.FormattingEnabled = true;
			this.cboTreatmentlist.IntegralHeight = false;
			this.cboTreatmentlist.Location = new System.Drawing.Point(121, 41);
			errorProvider.SetMaxSize(this.cboTreatmentlist, 0);
			errorProvider.SetMinSize(this.cboTreatmentlist, 0);
			this.cboTreatmentlist.Name = "cboTreatmentlist";
			this.cboTreatmentlist.Size = new System.Drawing.Size(153, 21);
			this.cboTreatmentlist.TabIndex = 1;
			this.cboTreatmentlist.SelectedIndexChanged += new System.EventHandler(this.cboTreatmentlist_SelectedIndexChanged);
			// 
			// cboPricelist
			// 
			errorProvider.SetAllowEmpty(this.cboPricelist, true);
			this.cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(this.cboPricelist, OPUS.UI.General.FieldType.@String);
			this.cboPricelist.FormattingEnabled = true;
			this.cboPricelist.IntegralHeight = false;
			this.cboPricelist.Location = new System.Drawing.Point(121, 14);
			errorProvider.SetMaxSize(this.cboPricelist, 0);
			errorProvider.SetMinSize(this.cboPricelist, 0);
			this.cboPricelist.Name = "cboPricelist";
			this.cboPricelist.Size = new System.Drawing.Size(153, 21);
			this.cboPricelist.TabIndex = 0;
			this.cboPricelist.SelectedIndexChanged += new System.EventHandler(this.cboPricelist_SelectedIndexChanged);
			// 
			// grpEnterprise
			// 
			this.grpEnterprise.Controls.Add(this.cmdEnterprise);
			this.grpEnterprise.Controls.Add(this.cboEnterprise);
			this.grpEnterprise.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.grpEnterprise.Location = new System.Drawing.Point(15, 7);
			this.grpEnterprise.Name = "grpEnterprise";
			this.grpEnterprise.Size = new System.Drawing.Size(260, 44);
			this.grpEnterprise.TabIndex = 1001;
			this.grpEnterprise.TabStop = false;
			this.grpEnterprise.Text = "Enterprise";
			// 
			// grpEmployee
			// 
			this.grpEmployee.Controls.Add(this.cboEmployee);
			this.grpEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.grpEmployee.Location = new System.Drawing.Point(436, 8);
			this.grpEmployee.Name = "grpEmployee";
			this.grpEmployee.Size = new System.Drawing.Size(292, 43);
			this.grpEmployee.TabIndex = 1002;
			this.grpEmployee.TabStop = false;
			this.grpEmployee.Text = "Employee";
			// 
			// grpContact
			// 
			this.grpContact.Location = new System.Drawing.Point(8, 59);
			this.grpContact.Name = "grpContact";
			this.grpContact.Size = new System.Drawing.Size(386, 82);
			this.grpContact.TabIndex = 215;
			this.grpContact.TabStop = false;
			this.grpContact.Text = "Contact";
			// 
			// grpCertificate
			// 
			this.grpCertificate.Anchor = ((System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
			this.grpCertificate.Controls.Add(this.txtCertificatePasswordKey);
			this.grpCertificate.Controls.Add(this.lblCertificatePasswordKey);
			this.grpCertificate.Controls.Add(this.cmdAddCertificate);
			this.grpCertificate.Controls.Add(this.cmdDeleteCertificate);
			this.grpCertificate.Controls.Add(this.cmdCertificateInfo);
			this.grpCertificate.Controls.Add(this.lblOrderCertificate);
			this.grpCertificate.Controls.Add(this.lblCertificateExist);
			this.grpCertificate.Font = new System.Drawing.Font("Arial", 8F);
			this.grpCertificate.ForeColor = System.Drawing.SystemColors.ControlText;
			this.grpCertificate.Location = new System.Drawing.Point(6, 360);
			this.grpCertificate.Name = "grpCertificate";
			this.grpCertificate.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.grpCertificate.Size = new System.Drawing.Size(580, 68);
			this.grpCertificate.TabIndex = 207;
			this.grpCertificate.TabStop = false;
			this.grpCertificate.Text = "Certificate";
			this.grpCertificate.Visible = false;
			// 
			// txtCertificatePasswordKey
			// 
			this.txtCertificatePasswordKey.AcceptsReturn = true;
			errorProvider.SetAllowEmpty(this.txtCertificatePasswordKey, true);
			this.txtCertificatePasswordKey.Anchor = ((System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
			this.txtCertificatePasswordKey.BackColor = System.Drawing.SystemColors.Window;
			this.txtCertificatePasswordKey.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.txtCertificatePasswordKey.Enabled = false;
			errorProvider.SetFieldType(this.txtCertificatePasswordKey, OPUS.UI.General.FieldType.Password);
			this.txtCertificatePasswordKey.Font = new System.Drawing.Font("Arial", 8F);
			this.txtCertificatePasswordKey.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtCertificatePasswordKey.Location = new System.Drawing.Point(331, 17);
			this.txtCertificatePasswordKey.MaxLength = 0;
			errorProvider.SetMaxSize(this.txtCertificatePasswordKey, 16);
			errorProvider.SetMinSize(this.txtCertificatePasswordKey, 16);
			this.txtCertificatePasswordKey.Name = "txtCertificatePasswordKey";
			this.txtCertificatePasswordKey.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtCertificatePasswordKey.Size = new System.Drawing.Size(237, 20);
			this.txtCertificatePasswordKey.TabIndex = 76;
			this.txtCertificatePasswordKey.UseSystemPasswordChar = true;
			this.txtCertificatePasswordKey.TextChanged += new System.EventHandler(this.txtCertificatePasswordKey_TextChanged);
			// 
			// lblCertificatePasswordKey
			// 
			this.lblCertificatePasswordKey.BorderColor = System.Drawing.Color.Black;
			this.lblCertificatePasswordKey.BorderWidth = 1;
			this.lblCertificatePasswordKey.Cursor = System.Windows.Forms.Cursors.Default;
			this.lblCertificatePasswordKey.Font = new System.Drawing.Font("Arial", 8F);
			this.lblCertificatePasswordKey.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblCertificatePasswordKey.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblCertificatePasswordKey.Location = new System.Drawing.Point(219, 19);
			this.lblCertificatePasswordKey.Name = "lblCertificatePasswordKey";
			this.lblCertificatePasswordKey.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblCertificatePasswordKey.Size = new System.Drawing.Size(106, 16);
			this.lblCertificatePasswordKey.TabIndex = 77;
			this.lblCertificatePasswordKey.Text = "Password Key:";
			this.lblCertificatePasswordKey.TextAlign = System.Drawing.ContentAlignment.TopRight;
			// 
			// cmdAddCertificate
			// 
			this.cmdAddCertificate.Anchor = ((System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdAddCertificate.DockingControl = null;
			this.cmdAddCertificate.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdAddCertificate.Location = new System.Drawing.Point(9, 39);
			this.cmdAddCertificate.Name = "cmdAddCertificate";
			this.cmdAddCertificate.Size = new System.Drawing.Size(32, 23);
			this.cmdAddCertificate.TabIndex = 75;
			this.cmdAddCertificate.Text = "+";
			this.cmdAddCertificate.Click += new System.EventHandler(this.cmdAddCertificate_Click);
			// 
			// cmdDeleteCertificate
			// 
			this.cmdDeleteCertificate.Anchor = ((System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdDeleteCertificate.DockingControl = null;
			this.cmdDeleteCertificate.Enabled = false;
			this.cmdDeleteCertificate.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdDeleteCertificate.Location = new System.Drawing.Point(47, 39);
			this.cmdDeleteCertificate.Name = "cmdDeleteCertificate";
			this.cmdDeleteCertificate.Size = new System.Drawing.Size(32, 23);
			this.cmdDeleteCertificate.TabIndex = 74;
			this.cmdDeleteCertificate.Text = "-";
			this.cmdDeleteCertificate.Click += new System.EventHandler(this.cmdDeleteCertificate_Click);
			// 
			// cmdCertificateInfo
			// 
			this.cmdCertificateInfo.Anchor = ((System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdCertificateInfo.DockingControl = null;
			this.cmdCertificateInfo.Enabled = false;
			this.cmdCertificateInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdCertificateInfo.Location = new System.Drawing.Point(170, 16);
			this.cmdCertificateInfo.Name = "cmdCertificateInfo";
			this.cmdCertificateInfo.Size = new System.Drawing.Size(32, 23);
			this.cmdCertificateInfo.TabIndex = 73;
			this.cmdCertificateInfo.Text = "Info";
			this.cmdCertificateInfo.Click += new System.EventHandler(this.cmdCertificateInfo_Click);
			// 
			// lblOrderCertificate
			// 
			this.lblOrderCertificate.Cursor = System.Windows.Forms.Cursors.Default;
			this.lblOrderCertificate.Font = new System.Drawing.Font("Arial", 8F);
			this.lblOrderCertificate.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblOrderCertificate.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblOrderCertificate.Location = new System.Drawing.Point(245, 47);
			this.lblOrderCertificate.Name = "lblOrderCertificate";
			this.lblOrderCertificate.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
			this.lblOrderCertificate.Size = new System.Drawing.Size(325, 16);
			this.lblOrderCertificate.TabIndex = 30;
			this.lblOrderCertificate.TabStop = true;
			this.lblOrderCertificate.Text = "To order go to Sterias web site";
			this.lblOrderCertificate.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkCertificate_LinkClicked);
			// 
			// lblCertificateExist
			// 
			this.lblCertificateExist.BorderColor = System.Drawing.Color.Black;
			this.lblCertificateExist.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblCertificateExist.BorderWidth = 1;
			this.lblCertificateExist.Cursor = System.Windows.Forms.Cursors.Default;
			this.lblCertificateExist.Font = new System.Drawing.Font("Arial", 8F);
			this.lblCertificateExist.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblCertificateExist.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblCertificateExist.Location = new System.Drawing.Point(9, 19);
			this.lblCertificateExist.Name = "lblCertificateExist";
			this.lblCertificateExist.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
			this.lblCertificateExist.Size = new System.Drawing.Size(154, 16);
			this.lblCertificateExist.TabIndex = 29;
			this.lblCertificateExist.Text = "None certificate";
			this.lblCertificateExist.TextAlign = System.Drawing.ContentAlignment.TopRight;
			// 
			// btnCeckConnectivity
			// 
			this.btnCeckConnectivity.DockingControl = null;
			this.btnCeckConnectivity.Location = new System.Drawing.Point(177, 15);
			this.btnCeckConnectivity.Name = "btnCeckConnectivity";
			this.btnCeckConnectivity.Size = new System.Drawing.Size(75, 23);
			this.btnCeckConnectivity.TabIndex = 1001;
			this.btnCeckConnectivity.Text = "Test";
			this.btnCeckConnectivity.UseVisualStyleBackColor = true;
			this.btnCeckConnectivity.Click += new System.EventHandler(this.btnCeckConnectivity_Click);
			// 
			// btnTestRoundTrip
			// 
			this.btnTestRoundTrip.DockingControl = null;
			this.btnTestRoundTrip.Location = new System.Drawing.Point(177, 44);
			this.btnTestRoundTrip.Name = "btnTestRoundTrip";
			this.btnTestRoundTrip.Size = new System.Drawing.Size(75, 23);
			this.btnTestRoundTrip.TabIndex = 1002;
			this.btnTestRoundTrip.Text = "Send";
			this.btnTestRoundTrip.UseVisualStyleBackColor = true;
			this.btnTestRoundTrip.Click += new System.EventHandler(this.btnTestRoundTrip_Click);
			// 
			// grpTestWebService
			// 
			this.grpTestWebService.Controls.Add(this.lblTestRoundTrip);
			this.grpTestWebService.Controls.Add(this.lblTestConnection);
			this.grpTestWebService.Controls.Add(this.btnCeckConnectivity);
			this.grpTestWebService.Controls.Add(this.btnTestRoundTrip);
			this.grpTestWebService.Location = new System.Drawing.Point(6, 434);
			this.grpTestWebService.Name = "grpTestWebService";
			this.grpTestWebService.Size = new System.Drawing.Size(264, 74);
			this.grpTestWebService.TabIndex = 208;
			this.grpTestWebService.TabStop = false;
			this.grpTestWebService.Visible = false;
			// 
			// lblTestRoundTrip
			// 
			this.lblTestRoundTrip.BorderColor = System.Drawing.Color.Black;
			this.lblTestRoundTrip.BorderWidth = 1;
			this.lblTestRoundTrip.Location = new System.Drawing.Point(11, 49);
			this.lblTestRoundTrip.Name = "lblTestRoundTrip";
			this.lblTestRoundTrip.Size = new System.Drawing.Size(161, 17);
			this.lblTestRoundTrip.TabIndex = 1004;
			this.lblTestRoundTrip.Text = "Send a test-request to Försäkringskassan";
			// 
			// lblTestConnection
			// 
			this.lblTestConnection.BorderColor = System.Drawing.Color.Black;
			this.lblTestConnection.BorderWidth = 1;
			this.lblTestConnection.Location = new System.Drawing.Point(10, 19);
			this.lblTestConnection.Name = "lblTestConnection";
			this.lblTestConnection.Size = new System.Drawing.Size(161, 17);
			this.lblTestConnection.TabIndex = 1003;
			this.lblTestConnection.Text = "Test connection to Försäkringskassan";
			// 
			// grpKelaIdFinland
			// 
			this.grpKelaIdFinland.Controls.Add(this.txtKelaId);
			this.grpKelaIdFinland.Controls.Add(this.lblKelaId);
			this.grpKelaIdFinland.Location = new System.Drawing.Point(6, 370);
			this.grpKelaIdFinland.Name = "grpKelaIdFinland";
			this.grpKelaIdFinland.Size = new System.Drawing.Size(260, 38);
			this.grpKelaIdFinland.TabIndex = 1002;
			this.grpKelaIdFinland.TabStop = false;
			this.grpKelaIdFinland.Visible = false;
			// 
			// txtKelaId
			// 
			errorProvider.SetAllowEmpty(this.txtKelaId, true);
			errorProvider.SetFieldType(this.txtKelaId, OPUS.UI.General.FieldType.@String);
			this.txtKelaId.Location = new System.Drawing.Point(60, 13);
			errorProvider.SetMaxSize(this.txtKelaId, 0);
			errorProvider.SetMinSize(this.txtKelaId, 0);
			this.txtKelaId.Name = "txtKelaId";
			this.txtKelaId.Size = new System.Drawing.Size(190, 20);
			this.txtKelaId.TabIndex = 1;
			this.txtKelaId.TextChanged += new System.EventHandler(this.txtKelaId_TextChanged);
			// 
			// lblKelaId
			// 
			this.lblKelaId.AutoSize = true;
			this.lblKelaId.BorderColor = System.Drawing.Color.Black;
			this.lblKelaId.BorderWidth = 1;
			this.lblKelaId.Location = new System.Drawing.Point(6, 16);
			this.lblKelaId.Name = "lblKelaId";
			this.lblKelaId.Size = new System.Drawing.Size(45, 13);
			this.lblKelaId.TabIndex = 0;
			this.lblKelaId.Text = "Kela ID:";
			// 
			// grpExtendedChildDental
			// 
			this.grpExtendedChildDental.Controls.Add(this.cboExtendedChildDental);
			this.grpExtendedChildDental.Location = new System.Drawing.Point(461, 249);
			this.grpExtendedChildDental.Name = "grpExtendedChildDental";
			this.grpExtendedChildDental.Size = new System.Drawing.Size(126, 65);
			this.grpExtendedChildDental.TabIndex = 209;
			this.grpExtendedChildDental.TabStop = false;
			this.grpExtendedChildDental.Text = "Utökad barntandvård";
			this.grpExtendedChildDental.Visible = false;
			// 
			// cboExtendedChildDental
			// 
			errorProvider.SetAllowEmpty(this.cboExtendedChildDental, true);
			errorProvider.SetFieldType(this.cboExtendedChildDental, OPUS.UI.General.FieldType.@String);
			this.cboExtendedChildDental.FormattingEnabled = true;
			this.cboExtendedChildDental.IntegralHeight = false;
			this.cboExtendedChildDental.Location = new System.Drawing.Point(14, 38);
			errorProvider.SetMaxSize(this.cboExtendedChildDental, 0);
			errorProvider.SetMinSize(this.cboExtendedChildDental, 0);
			this.cboExtendedChildDental.Name = "cboExtendedChildDental";
			this.cboExtendedChildDental.Size = new System.Drawing.Size(99, 21);
			this.cboExtendedChildDental.TabIndex = 0;
			this.cboExtendedChildDental.SelectedIndexChanged += new System.EventHandler(this.cboExtendedChildDental_SelectedIndexChanged);
			// 
			// chkUseCompanySpecificTexts
			// 
			this.chkUseCompanySpecificTexts.AutoSize = true;
			this.chkUseCompanySpecificTexts.DockingControl = null;
			this.chkUseCompanySpecificTexts.Location = new System.Drawing.Point(9, 514);
			this.chkUseCompanySpecificTexts.Name = "chkUseCompanySpecificTexts";
			this.chkUseCompanySpecificTexts.Size = new System.Drawing.Size(185, 17);
			this.chkUseCompanySpecificTexts.TabIndex = 210;
			this.chkUseCompanySpecificTexts.Text = "Use company specific report texts";
			this.chkUseCompanySpecificTexts.UseVisualStyleBackColor = true;
			// 
			// lblNationalRegistryId
			// 
			this.lblNationalRegistryId.AutoSize = true;
			this.lblNationalRegistryId.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblNationalRegistryId.Location = new System.Drawing.Point(9, 540);
			this.lblNationalRegistryId.Name = "lblNationalRegistryId";
			this.lblNationalRegistryId.Size = new System.Drawing.Size(45, 13);
			this.lblNationalRegistryId.TabIndex = 211;
			this.lblNationalRegistryId.Text = "HSA id:";
			this.lblNationalRegistryId.Visible = false;
			// 
			// txtNationalRegistryId
			// 
			errorProvider.SetAllowEmpty(this.txtNationalRegistryId, true);
			errorProvider.SetFieldType(this.txtNationalRegistryId, OPUS.UI.General.FieldType.@String);
			this.txtNationalRegistryId.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtNationalRegistryId.Location = new System.Drawing.Point(100, 537);
			this.txtNationalRegistryId.MaxLength = 31;
			errorProvider.SetMaxSize(this.txtNationalRegistryId, 0);
			errorProvider.SetMinSize(this.txtNationalRegistryId, 0);
			this.txtNationalRegistryId.Name = "txtNationalRegistryId";
			this.txtNationalRegistryId.Size = new System.Drawing.Size(200, 20);
			this.txtNationalRegistryId.TabIndex = 212;
			this.txtNationalRegistryId.Visible = false;
			// 
			// grpDefaultTreatmentLocation
			// 
			this.grpDefaultTreatmentLocation.Controls.Add(this.cboDefaultTreatmentLocation);
			this.grpDefaultTreatmentLocation.Location = new System.Drawing.Point(276, 434);
			this.grpDefaultTreatmentLocation.Name = "grpDefaultTreatmentLocation";
			this.grpDefaultTreatmentLocation.Size = new System.Drawing.Size(309, 74);
			this.grpDefaultTreatmentLocation.TabIndex = 213;
			this.grpDefaultTreatmentLocation.TabStop = false;
			this.grpDefaultTreatmentLocation.Visible = false;
			// 
			// cboDefaultTreatmentLocation
			// 
			errorProvider.SetAllowEmpty(this.cboDefaultTreatmentLocation, true);
			this.cboDefaultTreatmentLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(this.cboDefaultTreatmentLocation, OPUS.UI.General.FieldType.String);
			this.cboDefaultTreatmentLocation.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.cboDefaultTreatmentLocation.FormattingEnabled = true;
			this.cboDefaultTreatmentLocation.IntegralHeight = false;
			this.cboDefaultTreatmentLocation.Location = new System.Drawing.Point(14, 19);
			errorProvider.SetMaxSize(this.cboDefaultTreatmentLocation, 0);
			errorProvider.SetMinSize(this.cboDefaultTreatmentLocation, 0);
			this.cboDefaultTreatmentLocation.Name = "cboDefaultTreatmentLocation";
			this.cboDefaultTreatmentLocation.Size = new System.Drawing.Size(175, 21);
			this.cboDefaultTreatmentLocation.TabIndex = 0;
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.lblPreblockmodellist);
			this.groupBox1.Controls.Add(this.chkEnterpriseBookingmodellistInternet);
			this.groupBox1.Controls.Add(this.chkEnterprisepreblockmodellist);
			this.groupBox1.Controls.Add(this.chkEnterpriseBookingmodellist);
			this.groupBox1.Controls.Add(this.lblBookingmodellistInternet);
			this.groupBox1.Controls.Add(this.lblBookingModellist);
			this.groupBox1.Controls.Add(this.cboPreblockmodellist);
			this.groupBox1.Controls.Add(this.cboBookingmodellistInternet);
			this.groupBox1.Controls.Add(this.cboBookingModellist);
			this.groupBox1.Location = new System.Drawing.Point(9, 50);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(438, 110);
			this.groupBox1.TabIndex = 1001;
			this.groupBox1.TabStop = false;
			// 
			// lblPreblockmodellist
			// 
			this.lblPreblockmodellist.BorderColor = System.Drawing.Color.Black;
			this.lblPreblockmodellist.BorderWidth = 1;
			this.lblPreblockmodellist.Location = new System.Drawing.Point(6, 69);
			this.lblPreblockmodellist.Name = "lblPreblockmodellist";
			this.lblPreblockmodellist.Size = new System.Drawing.Size(114, 24);
			this.lblPreblockmodellist.TabIndex = 3;
			this.lblPreblockmodellist.Text = "Preblocklist";
			// 
			// chkEnterpriseBookingmodellistInternet
			// 
			this.chkEnterpriseBookingmodellistInternet.DockingControl = null;
			this.chkEnterpriseBookingmodellistInternet.Location = new System.Drawing.Point(285, 40);
			this.chkEnterpriseBookingmodellistInternet.Name = "chkEnterpriseBookingmodellistInternet";
			this.chkEnterpriseBookingmodellistInternet.Size = new System.Drawing.Size(149, 27);
			this.chkEnterpriseBookingmodellistInternet.TabIndex = 4;
			this.chkEnterpriseBookingmodellistInternet.Text = "Use enterprise";
			this.chkEnterpriseBookingmodellistInternet.UseVisualStyleBackColor = true;
			this.chkEnterpriseBookingmodellistInternet.CheckedChanged += new System.EventHandler(this.chkEnterpriseBookingmodellistInternet_CheckedChanged);
			// 
			// chkEnterprisepreblockmodellist
			// 
			this.chkEnterprisepreblockmodellist.DockingControl = null;
			this.chkEnterprisepreblockmodellist.Location = new System.Drawing.Point(285, 67);
			this.chkEnterprisepreblockmodellist.Name = "chkEnterprisepreblockmodellist";
			this.chkEnterprisepreblockmodellist.Size = new System.Drawing.Size(149, 27);
			this.chkEnterprisepreblockmodellist.TabIndex = 4;
			this.chkEnterprisepreblockmodellist.Text = "Use enterprise";
			this.chkEnterprisepreblockmodellist.UseVisualStyleBackColor = true;
			this.chkEnterprisepreblockmodellist.CheckedChanged += new System.EventHandler(this.chkEnterprisepreblockmodellist_CheckedChanged);
			// 
			// chkEnterpriseBookingmodellist
			// 
			this.chkEnterpriseBookingmodellist.DockingControl = null;
			this.chkEnterpriseBookingmodellist.Location = new System.Drawing.Point(285, 14);
			this.chkEnterpriseBookingmodellist.Name = "chkEnterpriseBookingmodellist";
			this.chkEnterpriseBookingmodellist.Size = new System.Drawing.Size(149, 27);
			this.chkEnterpriseBookingmodellist.TabIndex = 4;
			this.chkEnterpriseBookingmodellist.Text = "Use enterprise";
			this.chkEnterpriseBookingmodellist.UseVisualStyleBackColor = true;
			this.chkEnterpriseBookingmodellist.CheckedChanged += new System.EventHandler(this.chkEnterpriseBookingmodellist_CheckedChanged);
			// 
			// lblBookingmodellistInternet
			// 
			this.lblBookingmodellistInternet.BorderColor = System.Drawing.Color.Black;
			this.lblBookingmodellistInternet.BorderWidth = 1;
			this.lblBookingmodellistInternet.Location = new System.Drawing.Point(6, 42);
			this.lblBookingmodellistInternet.Name = "lblBookingmodellistInternet";
			this.lblBookingmodellistInternet.Size = new System.Drawing.Size(114, 24);
			this.lblBookingmodellistInternet.TabIndex = 3;
			this.lblBookingmodellistInternet.Text = "Bookinglist web";
			// 
			// lblBookingModellist
			// 
			this.lblBookingModellist.BorderColor = System.Drawing.Color.Black;
			this.lblBookingModellist.BorderWidth = 1;
			this.lblBookingModellist.Location = new System.Drawing.Point(6, 16);
			this.lblBookingModellist.Name = "lblBookingModellist";
			this.lblBookingModellist.Size = new System.Drawing.Size(114, 24);
			this.lblBookingModellist.TabIndex = 2;
			this.lblBookingModellist.Text = "Bookinglist";
			// 
			// cboPreblockmodellist
			// 
			errorProvider.SetAllowEmpty(this.cboPreblockmodellist, true);
			this.cboPreblockmodellist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(this.cboPreblockmodellist, OPUS.UI.General.FieldType.@String);
			this.cboPreblockmodellist.FormattingEnabled = true;
			this.cboPreblockmodellist.IntegralHeight = false;
			this.cboPreblockmodellist.Location = new System.Drawing.Point(121, 66);
			errorProvider.SetMaxSize(this.cboPreblockmodellist, 0);
			errorProvider.SetMinSize(this.cboPreblockmodellist, 0);
			this.cboPreblockmodellist.Name = "cboPreblockmodellist";
			this.cboPreblockmodellist.Size = new System.Drawing.Size(153, 21);
			this.cboPreblockmodellist.TabIndex = 1;
			this.cboPreblockmodellist.SelectedIndexChanged += new System.EventHandler(this.cboPreblockmodellist_SelectedIndexChanged);
			// 
			// cboBookingmodellistInternet
			// 
			errorProvider.SetAllowEmpty(this.cboBookingmodellistInternet, true);
			this.cboBookingmodellistInternet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(this.cboBookingmodellistInternet, OPUS.UI.General.FieldType.@String);
			this.cboBookingmodellistInternet.FormattingEnabled = true;
			this.cboBookingmodellistInternet.IntegralHeight = false;
			this.cboBookingmodellistInternet.Location = new System.Drawing.Point(121, 39);
			errorProvider.SetMaxSize(this.cboBookingmodellistInternet, 0);
			errorProvider.SetMinSize(this.cboBookingmodellistInternet, 0);
			this.cboBookingmodellistInternet.Name = "cboBookingmodellistInternet";
			this.cboBookingmodellistInternet.Size = new System.Drawing.Size(154, 21);
			this.cboBookingmodellistInternet.TabIndex = 1;
			this.cboBookingmodellistInternet.SelectedIndexChanged += new System.EventHandler(this.cboBookingmodellistInternet_SelectedIndexChanged);
			// 
			// cboBookingModellist
			// 
			errorProvider.SetAllowEmpty(this.cboBookingModellist, true);
			this.cboBookingModellist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			errorProvider.SetFieldType(this.cboBookingModellist, OPUS.UI.General.FieldType.@String);
			this.cboBookingModellist.FormattingEnabled = true;
			this.cboBookingModellist.IntegralHeight = false;
			this.cboBookingModellist.Location = new System.Drawing.Point(121, 12);
			errorProvider.SetMaxSize(this.cboBookingModellist, 0);
			errorProvider.SetMinSize(this.cboBookingModellist, 0);
			this.cboBookingModellist.Name = "cboBookingModellist";
			this.cboBookingModellist.Size = new System.Drawing.Size(154, 21);
			this.cboBookingModellist.TabIndex = 0;
			this.cboBookingModellist.SelectedIndexChanged += new System.EventHandler(this.cboBookingModellist_SelectedIndexChanged);


			// 
			// cmdPanelServices
			// 
			this.cmdPanelServices.BackColor = System.Drawing.Color.Transparent;
			this.cmdPanelServices.DockingControl = null;
			this.cmdPanelServices.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.cmdPanelServices.Location = new System.Drawing.Point(565, 60);
			this.cmdPanelServices.Name = "cmdPanelServices";
			this.cmdPanelServices.Size = new System.Drawing.Size(75, 23);
			this.cmdPanelServices.TabIndex = 1001;
			this.cmdPanelServices.Text = "Services";
			this.cmdPanelServices.UseVisualStyleBackColor = false;
			this.cmdPanelServices.Visible = false;
			this.cmdPanelServices.Click += new System.EventHandler(this.cmdPanelServices_Click);
			// 
			// panelServices
			// 
			this.panelServices.BackColor = System.Drawing.Color.Transparent;
			this.panelServices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.panelServices.Controls.Add(this.ctrlBusinessServices);
			this.panelServices.Location = new System.Drawing.Point(417, 82);
			this.panelServices.Name = "panelServices";
			this.panelServices.Size = new System.Drawing.Size(603, 641);
			this.panelServices.TabIndex = 1002;
			// 
			// ctrlBusinessServices
			// 
			this.ctrlBusinessServices.Location = new System.Drawing.Point(0, 0);
			this.ctrlBusinessServices.Name = "ctrlBusinessServices";
			this.ctrlBusinessServices.Size = new System.Drawing.Size(603, 515);
			this.ctrlBusinessServices.TabIndex = 0;
			// 
			// grpSignatureDevice
			// 
			this.grpSignatureDevice.Controls.Add(this.cboSignatureDevice);
			this.grpSignatureDevice.Controls.Add(this.lblSignatureDevice);
			this.grpSignatureDevice.Location = new System.Drawing.Point(6, 543);
			this.grpSignatureDevice.Name = "grpSignatureDevice";
			this.grpSignatureDevice.Size = new System.Drawing.Size(579, 43);
			this.grpSignatureDevice.TabIndex = 1;
		}
	}
}
