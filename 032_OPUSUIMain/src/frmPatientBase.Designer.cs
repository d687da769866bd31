namespace OPUS.UI.Main
{
    partial class frmPatientBase
    {
        private System.ComponentModel.IContainer components;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.chkInvoice1 = new OPUS.UI.General.OpusCheckBox();
            this.chkPhone1 = new OPUS.UI.General.OpusCheckBox();
            this.chkPhone2 = new OPUS.UI.General.OpusCheckBox();
            this.chkInvoice2 = new OPUS.UI.General.OpusCheckBox();
            this.chkSMS = new OPUS.UI.General.OpusCheckBox();
            this.txtBoxNo = new OPUS.UI.General.OpusTextBox();
            this.opusGroupBox7 = new OPUS.UI.General.OpusGroupBox();
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            this.contextMenu1 = new OPUS.UI.General.OpusContextMenu();
            this.notifyIcon1 = new System.Windows.Forms.NotifyIcon(this.components);
            this.Frame1 = new OPUS.UI.General.OpusGroupBox();
            this.opusDeleteButton1 = new OPUS.UI.General.OpusButton();
            this.opusNewButton1 = new OPUS.UI.General.OpusButton();
            this.lstPatientGroups = new OPUS.UI.General.OpusListBox();
            this.opusGroupBox3 = new OPUS.UI.General.OpusGroupBox();
            this.panelGuardians = new System.Windows.Forms.TableLayoutPanel();
            this.chkGuardianSMS2 = new OPUS.UI.General.OpusCheckBox();
            this.chkGuardianSMS1 = new OPUS.UI.General.OpusCheckBox();
            this.opusLabel5 = new OPUS.UI.General.OpusLabel();
            this.txtForesattPhoneW2 = new OPUS.UI.General.OpusTextBox();
            this.txtForesatt1 = new OPUS.UI.General.OpusTextBox();
            this.txtForesattPhoneH1 = new OPUS.UI.General.OpusTextBox();
            this.txtForesattPhoneW1 = new OPUS.UI.General.OpusTextBox();
            this.txtForesattPhoneH2 = new OPUS.UI.General.OpusTextBox();
            this.cmdForesatt1 = new OPUS.UI.General.OpusButton();
            this.txtForesatt2 = new OPUS.UI.General.OpusTextBox();
            this.cmdForesatt2 = new OPUS.UI.General.OpusButton();
            this.opusLabel6 = new OPUS.UI.General.OpusLabel();
            this.chkGuardianAccess1 = new OPUS.UI.General.OpusCheckBox();
            this.chkGuardianAccess2 = new OPUS.UI.General.OpusCheckBox();
            this.cmdWaitingList = new OPUS.UI.General.OpusButton();
            this.chkQuitted = new OPUS.UI.General.OpusCheckBox();
            this.chkRegDeceased = new OPUS.UI.General.OpusCheckBox();
            this.chkRegMoved = new OPUS.UI.General.OpusCheckBox();
            this.chkAnestesia = new OPUS.UI.General.OpusCheckBox();
            this.chkOBS = new OPUS.UI.General.OpusCheckBox();
            this.chkOrthoRecord = new OPUS.UI.General.OpusCheckBox();
            this.chkOrthoRetention = new OPUS.UI.General.OpusCheckBox();
            this.lblFormerLastname = new OPUS.UI.General.OpusLabel();
            this.txtFormerLastName2 = new OPUS.UI.General.OpusTextBox();
            this.cmdChangeLastName = new OPUS.UI.General.OpusButton();
            this.txtPreLastName = new OPUS.UI.General.OpusTextBox();
            this.lblPreLastName = new OPUS.UI.General.OpusLabel();
            this.grpOrthodontics = new OPUS.UI.General.OpusGroupBox();
            this.chkOrthoActive = new OPUS.UI.General.OpusCheckBox();
            this.lblBoxNo = new OPUS.UI.General.OpusLabel();
            this.cmdUpdate = new OPUS.UI.General.OpusButton();
            this.txtPassportNo = new System.Windows.Forms.TextBox();
            this.txtEUcertificateNo = new System.Windows.Forms.TextBox();
            this.lblPassportNo = new System.Windows.Forms.Label();
            this.lblEUCertificate = new System.Windows.Forms.Label();
            this.grpForeignIdentity = new System.Windows.Forms.GroupBox();
            this.cmdHistory = new OPUS.UI.General.OpusButton();
            this.cmdChangeSSN = new OPUS.UI.General.OpusButton();
            this.lblDiscountGroups = new System.Windows.Forms.Label();
            this.cboDiscountGroups = new System.Windows.Forms.ComboBox();
            this.cmdPrivilixUpdate = new OPUS.UI.General.OpusButton();
            this.chkNhnpatient = new OPUS.UI.General.OpusCheckBox();
            this.btnHomeSection = new OPUS.UI.General.OpusButton();
            this.txtHomeSection = new OPUS.UI.General.OpusTextBox();
            this.lblHomeSection = new OPUS.UI.General.OpusLabel();
            this.lblOrderReference = new OPUS.UI.General.OpusLabel();
            this.txtOrderReference = new OPUS.UI.General.OpusTextBox();
            this.btnAddressSelection = new OPUS.UI.General.OpusButton();
            this.chkMerged = new OPUS.UI.General.OpusCheckBox();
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
            this.opusGroupBox7.SuspendLayout();
            this.Frame1.SuspendLayout();
            this.opusGroupBox3.SuspendLayout();
            this.panelGuardians.SuspendLayout();
            this.grpOrthodontics.SuspendLayout();
            this.grpForeignIdentity.SuspendLayout();
            this.SuspendLayout();
            this.cmdInvoicingRefNo.Click += new System.EventHandler(this.cmdInvoicingRefNo_Click);
            this.Frame3.Location = new System.Drawing.Point(892, 9);
            this.errorProvider.SetAllowEmpty(this.txtNotes, true);
            this.errorProvider.SetFieldType(this.txtNotes, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtNotes, 0);
            this.errorProvider.SetMinSize(this.txtNotes, 0);
            this.txtNotes.Size = new System.Drawing.Size(223, 141);
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.Text);
            this.txtFirstName.Location = new System.Drawing.Point(111, 12);
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            this.txtFirstName.TabIndex = 1;
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.txtLastName.BackColor = System.Drawing.SystemColors.Control;
            this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.Text);
            this.txtLastName.Location = new System.Drawing.Point(111, 34);
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            this.txtLastName.ReadOnly = true;
            this.txtLastName.TabIndex = 2;
            this.errorProvider.SetAllowEmpty(this.cboSex, true);
            this.errorProvider.SetFieldType(this.cboSex, OPUS.UI.General.FieldType.Text);
            this.cboSex.Location = new System.Drawing.Point(111, 80);
            this.errorProvider.SetMaxSize(this.cboSex, 0);
            this.errorProvider.SetMinSize(this.cboSex, 0);
            this.cboSex.TabIndex = 6;
            this.lblSex.Location = new System.Drawing.Point(16, 85);
            this.lblMainActoralNo.Location = new System.Drawing.Point(16, 60);
            this.panel1.Controls.Add(this.Frame1);
            this.panel1.Size = new System.Drawing.Size(417, 587);
            this.panel1.Controls.SetChildIndex(this.Frame1, 0);
            this.panel1.Controls.SetChildIndex(this.opusGroupBox1, 0);
            this.panel1.Controls.SetChildIndex(this.grpAddress, 0);
            this.panel1.Controls.SetChildIndex(this.fraDetails, 0);
            this.panel1.Controls.SetChildIndex(this.opusGroupBox5, 0);
            this.lblFirstName.Location = new System.Drawing.Point(16, 16);
            this.lblLastName.Location = new System.Drawing.Point(16, 38);
            this.lblLine1.Location = new System.Drawing.Point(10, 213);
            this.buttonPanel1.Location = new System.Drawing.Point(430, 652);
            this.buttonPanel1.Size = new System.Drawing.Size(585, 31);
            this.opusGroupBox1.Location = new System.Drawing.Point(6, 396);
            this.opusGroupBox1.Size = new System.Drawing.Size(229, 160);
            this.opusGroupBox5.Controls.Add(this.cmdChangeSSN);
            this.opusGroupBox5.Controls.Add(this.lblPreLastName);
            this.opusGroupBox5.Controls.Add(this.txtPreLastName);
            this.opusGroupBox5.Size = new System.Drawing.Size(400, 132);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblSex, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.cboSex, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblMainActoralNo, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblLastName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblFirstName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtFirstName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtLastName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblTitle, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtTitle, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblInitials, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtInitials, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblCompanyName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtCompanyName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblOrgNo, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtOrgNo, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.opusSSN, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblAge, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtAge, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.txtPreLastName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.lblPreLastName, 0);
            this.opusGroupBox5.Controls.SetChildIndex(this.cmdChangeSSN, 0);
            this.panelOther.Controls.Add(this.txtOrderReference);
            this.panelOther.Controls.Add(this.lblOrderReference);
            this.panelOther.Controls.Add(this.btnHomeSection);
            this.panelOther.Controls.Add(this.txtHomeSection);
            this.panelOther.Controls.Add(this.lblHomeSection);
            this.panelOther.Controls.Add(this.chkNhnpatient);
            this.panelOther.Controls.Add(this.cboDiscountGroups);
            this.panelOther.Controls.Add(this.lblDiscountGroups);
            this.panelOther.Controls.Add(this.grpForeignIdentity);
            this.panelOther.Controls.Add(this.opusGroupBox3);
            this.panelOther.Controls.Add(this.grpOrthodontics);
            this.panelOther.Size = new System.Drawing.Size(585, 576);
            this.panelOther.Controls.SetChildIndex(this.lblBuyersReference, 0);
            this.panelOther.Controls.SetChildIndex(this.txtBuyersReference, 0);
            this.panelOther.Controls.SetChildIndex(this.lblLine1, 0);
            this.panelOther.Controls.SetChildIndex(this.grbPicture, 0);
            this.panelOther.Controls.SetChildIndex(this.grpOrthodontics, 0);
            this.panelOther.Controls.SetChildIndex(this.grbStatus, 0);
            this.panelOther.Controls.SetChildIndex(this.opusGroupBox3, 0);
            this.panelOther.Controls.SetChildIndex(this.grpForeignIdentity, 0);
            this.panelOther.Controls.SetChildIndex(this.lblDiscountGroups, 0);
            this.panelOther.Controls.SetChildIndex(this.cboDiscountGroups, 0);
            this.panelOther.Controls.SetChildIndex(this.chkNhnpatient, 0);
            this.panelOther.Controls.SetChildIndex(this.lblHomeSection, 0);
            this.panelOther.Controls.SetChildIndex(this.txtHomeSection, 0);
            this.panelOther.Controls.SetChildIndex(this.btnHomeSection, 0);
            this.panelOther.Controls.SetChildIndex(this.lblOrderReference, 0);
            this.panelOther.Controls.SetChildIndex(this.txtOrderReference, 0);
            this.grpAddress.Controls.Add(this.btnAddressSelection);
            this.grpAddress.Location = new System.Drawing.Point(6, 134);
            this.grpAddress.TabIndex = 8;
            this.grpAddress.Controls.SetChildIndex(this.txtAddress1, 0);
            this.grpAddress.Controls.SetChildIndex(this.lblAddress1, 0);
            this.grpAddress.Controls.SetChildIndex(this.lblPostalCode, 0);
            this.grpAddress.Controls.SetChildIndex(this.lblCity, 0);
            this.grpAddress.Controls.SetChildIndex(this.txtPostalCode, 0);
            this.grpAddress.Controls.SetChildIndex(this.txtCity, 0);
            this.grpAddress.Controls.SetChildIndex(this.lblAddress2, 0);
            this.grpAddress.Controls.SetChildIndex(this.txtAddress2, 0);
            this.grpAddress.Controls.SetChildIndex(this.lblMunicipality, 0);
            this.grpAddress.Controls.SetChildIndex(this.lblMunicipalityCode, 0);
            this.grpAddress.Controls.SetChildIndex(this.txtMunicipalityCode, 0);
            this.grpAddress.Controls.SetChildIndex(this.chkAddressDiffer, 0);
            this.grpAddress.Controls.SetChildIndex(this.txtMunicipality, 0);
            this.grpAddress.Controls.SetChildIndex(this.cboMunicipalityCode, 0);
            this.grpAddress.Controls.SetChildIndex(this.btnAddressSelection, 0);
            this.txtPostalCode.TabIndex = 11;
            this.errorProvider.SetAllowEmpty(this.txtAddress1, true);
            this.errorProvider.SetFieldType(this.txtAddress1, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtAddress1, 0);
            this.errorProvider.SetMinSize(this.txtAddress1, 0);
            this.txtAddress1.TabIndex = 9;
            this.errorProvider.SetAllowEmpty(this.txtInitials, true);
            this.errorProvider.SetFieldType(this.txtInitials, OPUS.UI.General.FieldType.Text);
            this.txtInitials.Location = new System.Drawing.Point(340, 57);
            this.errorProvider.SetMaxSize(this.txtInitials, 0);
            this.errorProvider.SetMinSize(this.txtInitials, 0);
            this.txtInitials.Visible = false;
            this.errorProvider.SetAllowEmpty(this.txtTitle, true);
            this.errorProvider.SetFieldType(this.txtTitle, OPUS.UI.General.FieldType.Text);
            this.txtTitle.Location = new System.Drawing.Point(111, 57);
            this.errorProvider.SetMaxSize(this.txtTitle, 0);
            this.errorProvider.SetMinSize(this.txtTitle, 0);
            this.txtTitle.Visible = false;
            this.lblTitle.Location = new System.Drawing.Point(16, 61);
            this.lblTitle.Size = new System.Drawing.Size(94, 16);
            this.lblTitle.Visible = false;
            this.Frame4.Location = new System.Drawing.Point(761, 9);
            this.lblInitials.Location = new System.Drawing.Point(271, 59);
            this.lblInitials.Size = new System.Drawing.Size(60, 16);
            this.lblInitials.Visible = false;
            this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
            this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.Text);
            this.txtCompanyName.Location = new System.Drawing.Point(111, 105);
            this.errorProvider.SetMaxSize(this.txtCompanyName, 0);
            this.errorProvider.SetMinSize(this.txtCompanyName, 0);
            this.txtCompanyName.Size = new System.Drawing.Size(140, 20);
            this.txtCompanyName.TabIndex = 7;
            this.lblCompanyName.Location = new System.Drawing.Point(15, 109);
            this.errorProvider.SetAllowEmpty(this.txtOrgNo, true);
            this.errorProvider.SetFieldType(this.txtOrgNo, OPUS.UI.General.FieldType.Text);
            this.txtOrgNo.Location = new System.Drawing.Point(111, 157);
            this.errorProvider.SetMaxSize(this.txtOrgNo, 0);
            this.errorProvider.SetMinSize(this.txtOrgNo, 0);
            this.txtOrgNo.Size = new System.Drawing.Size(73, 20);
            this.txtOrgNo.TabIndex = 10;
            this.txtOrgNo.Visible = false;
            this.lblOrgNo.Location = new System.Drawing.Point(16, 161);
            this.lblOrgNo.Visible = false;
            this.grbHeader.Controls.Add(this.opusGroupBox7);
            this.grbHeader.Location = new System.Drawing.Point(7, 4);
            this.grbHeader.Controls.SetChildIndex(this.opusGroupBox7, 0);
            this.grbHeader.Controls.SetChildIndex(this.Frame4, 0);
            this.grbHeader.Controls.SetChildIndex(this.Frame3, 0);
            this.errorProvider.SetAllowEmpty(this.txtAccountNumber, true);
            this.errorProvider.SetFieldType(this.txtAccountNumber, OPUS.UI.General.FieldType.Text);
            this.txtAccountNumber.Location = new System.Drawing.Point(111, 112);
            this.errorProvider.SetMaxSize(this.txtAccountNumber, 0);
            this.errorProvider.SetMinSize(this.txtAccountNumber, 0);
            this.txtAccountNumber.Size = new System.Drawing.Size(112, 20);
            this.txtAccountNumber.TabIndex = 19;
            this.lblAccount.Location = new System.Drawing.Point(16, 115);
            this.optPlus.Location = new System.Drawing.Point(344, 116);
            this.optPlus.Visible = false;
            this.optBank.Location = new System.Drawing.Point(281, 116);
            this.optBank.Visible = false;
            this.opusSSN.Location = new System.Drawing.Point(111, 57);
            this.opusSSN.TabIndex = 5;
            this.opusSSN.Enter += new System.EventHandler(this.opusSSN_Enter);
            this.errorProvider.SetAllowEmpty(this.txtAge, true);
            this.errorProvider.SetFieldType(this.txtAge, OPUS.UI.General.FieldType.Text);
            this.txtAge.Location = new System.Drawing.Point(340, 57);
            this.errorProvider.SetMaxSize(this.txtAge, 0);
            this.errorProvider.SetMinSize(this.txtAge, 0);
            this.lblAge.Location = new System.Drawing.Point(281, 61);
            this.fraDetails.Location = new System.Drawing.Point(6, 255);
            this.fraDetails.Size = new System.Drawing.Size(400, 139);
            this.fraDetails.TabIndex = 15;
            this.errorProvider.SetAllowEmpty(this.txtEmail, true);
            this.errorProvider.SetFieldType(this.txtEmail, OPUS.UI.General.FieldType.Text);
            this.txtEmail.MaxLength = 254;
            this.errorProvider.SetMaxSize(this.txtEmail, 0);
            this.errorProvider.SetMinSize(this.txtEmail, 0);
            this.txtEmail.TabIndex = 17;
            this.opusPhone1.ShowHomeTel = true;
            this.opusPhone1.TabIndex = 16;
            this.opusPhone1.TxtPhoneValue_TextChanged += new System.EventHandler(this.opusPhone1_TxtPhoneValue_TextChanged);
            this.errorProvider.SetAllowEmpty(this.txtWorkplace, true);
            this.errorProvider.SetFieldType(this.txtWorkplace, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtWorkplace, 0);
            this.errorProvider.SetMinSize(this.txtWorkplace, 0);
            this.txtWorkplace.TabIndex = 18;
            this.errorProvider.SetAllowEmpty(this.txtCity, true);
            this.errorProvider.SetFieldType(this.txtCity, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtCity, 0);
            this.errorProvider.SetMinSize(this.txtCity, 0);
            this.txtCity.TabIndex = 12;
            this.grbStatus.Controls.Add(this.chkMerged);
            this.grbStatus.Controls.Add(this.chkSMS);
            this.grbStatus.Controls.Add(this.chkAnestesia);
            this.grbStatus.Controls.Add(this.chkOBS);
            this.grbStatus.Controls.Add(this.chkRegMoved);
            this.grbStatus.Controls.Add(this.chkQuitted);
            this.grbStatus.Controls.Add(this.chkRegDeceased);
            this.grbStatus.Size = new System.Drawing.Size(295, 91);
            this.grbStatus.TabIndex = 20;
            this.grbStatus.Enter += new System.EventHandler(this.grbStatus_Enter);
            this.grbStatus.MouseMove += new System.Windows.Forms.MouseEventHandler(this.grbStatus_MouseMove);
            this.grbStatus.MouseLeave += new System.EventHandler(this.grbStatus_MouseLeave);
            this.grbStatus.Controls.SetChildIndex(this.chkActive, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkRegDeceased, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkQuitted, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkRegMoved, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkOBS, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkAnestesia, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkSMS, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkMerged, 0);
            this.chkActive.Location = new System.Drawing.Point(8, 12);
            this.chkActive.Size = new System.Drawing.Size(94, 17);
            this.chkActive.TabIndex = 21;
            this.chkActive.CheckedChanged += new System.EventHandler(this.chkActive_CheckedChanged);
            this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
            this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtAddress2, 0);
            this.errorProvider.SetMinSize(this.txtAddress2, 0);
            this.txtAddress2.TabIndex = 10;
            this.errorProvider.SetAllowEmpty(this.txtMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.txtMunicipalityCode, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.txtMunicipalityCode, 0);
            this.txtMunicipalityCode.TabIndex = 13;
            this.errorProvider.SetAllowEmpty(this.txtMunicipality, true);
            this.errorProvider.SetFieldType(this.txtMunicipality, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtMunicipality, 0);
            this.errorProvider.SetMinSize(this.txtMunicipality, 0);
            this.txtMunicipality.TabIndex = 14;
            this.errorProvider.SetAllowEmpty(this.txtEmailPRIVILIX, true);
            this.errorProvider.SetFieldType(this.txtEmailPRIVILIX, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtEmailPRIVILIX, 0);
            this.errorProvider.SetMinSize(this.txtEmailPRIVILIX, 0);
            this.errorProvider.SetAllowEmpty(this.cboMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.cboMunicipalityCode, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.cboMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.cboMunicipalityCode, 0);
            this.errorProvider.SetAllowEmpty(this.txtBuyersReference, true);
            this.errorProvider.SetFieldType(this.txtBuyersReference, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtBuyersReference, 0);
            this.errorProvider.SetMinSize(this.txtBuyersReference, 0);
            // 
            // chkInvoice1
            // 
            this.chkInvoice1.AutoSize = true;
            this.chkInvoice1.DockingControl = null;
            this.chkInvoice1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkInvoice1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkInvoice1.Location = new System.Drawing.Point(71, 26);
            this.chkInvoice1.Name = "chkInvoice1";
            this.chkInvoice1.Size = new System.Drawing.Size(61, 17);
            this.chkInvoice1.TabIndex = 0;
            this.chkInvoice1.TabStop = false;
            this.chkInvoice1.Text = "Invoice";
            this.chkInvoice1.CheckedChanged += new System.EventHandler(this.chkInvoice1_CheckedChanged);
            // 
            // chkPhone1
            // 
            this.chkPhone1.AutoSize = true;
            this.chkPhone1.DockingControl = null;
            this.chkPhone1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkPhone1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkPhone1.Location = new System.Drawing.Point(152, 26);
            this.chkPhone1.Name = "chkPhone1";
            this.chkPhone1.Size = new System.Drawing.Size(57, 17);
            this.chkPhone1.TabIndex = 0;
            this.chkPhone1.TabStop = false;
            this.chkPhone1.Text = "Phone";
            this.chkPhone1.CheckedChanged += new System.EventHandler(this.chkPhone1_CheckedChanged);
            // 
            // chkPhone2
            // 
            this.chkPhone2.AutoSize = true;
            this.chkPhone2.DockingControl = null;
            this.chkPhone2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkPhone2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkPhone2.Location = new System.Drawing.Point(152, 72);
            this.chkPhone2.Name = "chkPhone2";
            this.chkPhone2.Size = new System.Drawing.Size(57, 17);
            this.chkPhone2.TabIndex = 0;
            this.chkPhone2.TabStop = false;
            this.chkPhone2.Text = "Phone";
            this.chkPhone2.CheckedChanged += new System.EventHandler(this.chkPhone2_CheckedChanged);
            // 
            // chkInvoice2
            // 
            this.chkInvoice2.AutoSize = true;
            this.chkInvoice2.DockingControl = null;
            this.chkInvoice2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkInvoice2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkInvoice2.Location = new System.Drawing.Point(71, 72);
            this.chkInvoice2.Name = "chkInvoice2";
            this.chkInvoice2.Size = new System.Drawing.Size(61, 17);
            this.chkInvoice2.TabIndex = 0;
            this.chkInvoice2.TabStop = false;
            this.chkInvoice2.Text = "Invoice";
            this.chkInvoice2.CheckedChanged += new System.EventHandler(this.chkInvoice2_CheckedChanged);
            // 
            // chkSMS
            // 
            this.chkSMS.DockingControl = null;
            this.chkSMS.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkSMS.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkSMS.Location = new System.Drawing.Point(152, 49);
            this.chkSMS.Name = "chkSMS";
            this.chkSMS.Size = new System.Drawing.Size(115, 20);
            this.chkSMS.TabIndex = 142;
            this.chkSMS.Text = "SMS Notification";
            this.chkSMS.Click += new System.EventHandler(this.chkSMS_Click);
            // 
            // txtBoxNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtBoxNo, true);
            this.errorProvider.SetFieldType(this.txtBoxNo, OPUS.UI.General.FieldType.Text);
            this.txtBoxNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.txtBoxNo.Location = new System.Drawing.Point(54, 66);
            this.txtBoxNo.MaxLength = 10;
            this.errorProvider.SetMaxSize(this.txtBoxNo, 0);
            this.errorProvider.SetMinSize(this.txtBoxNo, 0);
            this.txtBoxNo.Name = "txtBoxNo";
            this.txtBoxNo.Size = new System.Drawing.Size(50, 20);
            this.txtBoxNo.TabIndex = 0;
            // 
            // opusGroupBox7
            // 
            this.opusGroupBox7.Controls.Add(this.cboBusiness);
            this.opusGroupBox7.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.opusGroupBox7.Location = new System.Drawing.Point(320, 9);
            this.opusGroupBox7.Name = "opusGroupBox7";
            this.opusGroupBox7.Size = new System.Drawing.Size(187, 43);
            this.opusGroupBox7.TabIndex = 301;
            this.opusGroupBox7.TabStop = false;
            this.opusGroupBox7.Text = "Business";
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.Text);
            this.cboBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboBusiness.IntegralHeight = false;
            this.cboBusiness.ItemHeight = 13;
            this.cboBusiness.Location = new System.Drawing.Point(7, 16);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(176, 21);
            this.cboBusiness.TabIndex = 0;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // notifyIcon1
            // 
            this.notifyIcon1.Text = "notifyIcon1";
            this.notifyIcon1.Visible = true;
            // 
            // Frame1
            // 
            this.Frame1.Controls.Add(this.opusDeleteButton1);
            this.Frame1.Controls.Add(this.opusNewButton1);
            this.Frame1.Controls.Add(this.lstPatientGroups);
            this.Frame1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.Frame1.Location = new System.Drawing.Point(254, 396);
            this.Frame1.Name = "Frame1";
            this.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Frame1.Size = new System.Drawing.Size(152, 160);
            this.Frame1.TabIndex = 5;
            this.Frame1.TabStop = false;
            this.Frame1.Text = "Patientgroups";
            // 
            // opusDeleteButton1
            // 
            this.opusDeleteButton1.BackColor = System.Drawing.Color.Transparent;
            this.opusDeleteButton1.DockingControl = null;
            this.opusDeleteButton1.Font = new System.Drawing.Font("Arial", 12F);
            this.opusDeleteButton1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.opusDeleteButton1.Location = new System.Drawing.Point(116, 45);
            this.opusDeleteButton1.Name = "opusDeleteButton1";
            this.opusDeleteButton1.Size = new System.Drawing.Size(30, 30);
            this.opusDeleteButton1.TabIndex = 0;
            this.opusDeleteButton1.Text = "-";
            this.opusDeleteButton1.UseVisualStyleBackColor = false;
            this.opusDeleteButton1.Click += new System.EventHandler(this.cmdDeletePatientGroup_Click);
            // 
            // opusNewButton1
            // 
            this.opusNewButton1.BackColor = System.Drawing.Color.Transparent;
            this.opusNewButton1.DockingControl = null;
            this.opusNewButton1.Font = new System.Drawing.Font("Arial", 10F);
            this.opusNewButton1.Location = new System.Drawing.Point(116, 15);
            this.opusNewButton1.Name = "opusNewButton1";
            this.opusNewButton1.Size = new System.Drawing.Size(30, 30);
            this.opusNewButton1.TabIndex = 19;
            this.opusNewButton1.Text = "+";
            this.opusNewButton1.UseVisualStyleBackColor = false;
            this.opusNewButton1.Click += new System.EventHandler(this.cmdNewPatientGroup_Click);
            // 
            // lstPatientGroups
            // 
            this.lstPatientGroups.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.lstPatientGroups.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lstPatientGroups.Location = new System.Drawing.Point(3, 15);
            this.lstPatientGroups.Name = "lstPatientGroups";
            this.lstPatientGroups.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended;
            this.lstPatientGroups.Size = new System.Drawing.Size(109, 134);
            this.lstPatientGroups.TabIndex = 0;
            // 
            // opusGroupBox3
            // 
            this.opusGroupBox3.Controls.Add(this.panelGuardians);
            this.opusGroupBox3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.opusGroupBox3.Location = new System.Drawing.Point(11, 97);
            this.opusGroupBox3.Name = "opusGroupBox3";
            this.opusGroupBox3.Size = new System.Drawing.Size(440, 113);
            this.opusGroupBox3.TabIndex = 29;
            this.opusGroupBox3.TabStop = false;
            this.opusGroupBox3.Text = "Guardians";
            // 
            // panelGuardians
            // 
            this.panelGuardians.ColumnCount = 5;
            this.panelGuardians.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.panelGuardians.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.panelGuardians.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.panelGuardians.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.panelGuardians.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.panelGuardians.Controls.Add(this.chkGuardianSMS2, 3, 3);
            this.panelGuardians.Controls.Add(this.chkGuardianSMS1, 3, 1);
            this.panelGuardians.Controls.Add(this.opusLabel5, 0, 0);
            this.panelGuardians.Controls.Add(this.txtForesattPhoneW2, 3, 2);
            this.panelGuardians.Controls.Add(this.txtForesatt1, 1, 0);
            this.panelGuardians.Controls.Add(this.txtForesattPhoneH1, 2, 0);
            this.panelGuardians.Controls.Add(this.txtForesattPhoneW1, 3, 0);
            this.panelGuardians.Controls.Add(this.txtForesattPhoneH2, 2, 2);
            this.panelGuardians.Controls.Add(this.chkPhone2, 2, 3);
            this.panelGuardians.Controls.Add(this.cmdForesatt1, 4, 0);
            this.panelGuardians.Controls.Add(this.chkInvoice1, 1, 1);
            this.panelGuardians.Controls.Add(this.chkInvoice2, 1, 3);
            this.panelGuardians.Controls.Add(this.chkPhone1, 2, 1);
            this.panelGuardians.Controls.Add(this.txtForesatt2, 1, 2);
            this.panelGuardians.Controls.Add(this.cmdForesatt2, 4, 2);
            this.panelGuardians.Controls.Add(this.opusLabel6, 0, 2);
            this.panelGuardians.Controls.Add(this.chkGuardianAccess1, 4, 1);
            this.panelGuardians.Controls.Add(this.chkGuardianAccess2, 4, 3);
            this.panelGuardians.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelGuardians.Enabled = false;
            this.panelGuardians.Location = new System.Drawing.Point(3, 16);
            this.panelGuardians.Name = "panelGuardians";
            this.panelGuardians.RowCount = 4;
            this.panelGuardians.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25F));
            this.panelGuardians.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25F));
            this.panelGuardians.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25F));
            this.panelGuardians.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25F));
            this.panelGuardians.Size = new System.Drawing.Size(434, 94);
            this.panelGuardians.TabIndex = 36;
            // 
            // chkGuardianSMS2
            // 
            this.chkGuardianSMS2.AutoSize = true;
            this.chkGuardianSMS2.DockingControl = null;
            this.chkGuardianSMS2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkGuardianSMS2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkGuardianSMS2.Location = new System.Drawing.Point(233, 72);
            this.chkGuardianSMS2.Name = "chkGuardianSMS2";
            this.chkGuardianSMS2.Size = new System.Drawing.Size(66, 17);
            this.chkGuardianSMS2.TabIndex = 39;
            this.chkGuardianSMS2.TabStop = false;
            this.chkGuardianSMS2.Text = "SMS G2";
            this.chkGuardianSMS2.Visible = false;
            // 
            // chkGuardianSMS1
            // 
            this.chkGuardianSMS1.AutoSize = true;
            this.chkGuardianSMS1.DockingControl = null;
            this.chkGuardianSMS1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkGuardianSMS1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkGuardianSMS1.Location = new System.Drawing.Point(233, 26);
            this.chkGuardianSMS1.Name = "chkGuardianSMS1";
            this.chkGuardianSMS1.Size = new System.Drawing.Size(66, 17);
            this.chkGuardianSMS1.TabIndex = 38;
            this.chkGuardianSMS1.TabStop = false;
            this.chkGuardianSMS1.Text = "SMS G1";
            this.chkGuardianSMS1.Visible = false;
            // 
            // opusLabel5
            // 
            this.opusLabel5.AutoSize = true;
            this.opusLabel5.BorderColor = System.Drawing.Color.Black;
            this.opusLabel5.BorderWidth = 1;
            this.opusLabel5.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.opusLabel5.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.opusLabel5.Location = new System.Drawing.Point(3, 0);
            this.opusLabel5.Name = "opusLabel5";
            this.opusLabel5.Size = new System.Drawing.Size(62, 13);
            this.opusLabel5.TabIndex = 3;
            this.opusLabel5.Text = "Guardian 1:";
            // 
            // txtForesattPhoneW2
            // 
            this.errorProvider.SetAllowEmpty(this.txtForesattPhoneW2, true);
            this.txtForesattPhoneW2.Cursor = System.Windows.Forms.Cursors.Hand;
            this.txtForesattPhoneW2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.errorProvider.SetFieldType(this.txtForesattPhoneW2, OPUS.UI.General.FieldType.Text);
            this.txtForesattPhoneW2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Underline);
            this.txtForesattPhoneW2.Location = new System.Drawing.Point(233, 49);
            this.errorProvider.SetMaxSize(this.txtForesattPhoneW2, 0);
            this.errorProvider.SetMinSize(this.txtForesattPhoneW2, 0);
            this.txtForesattPhoneW2.Name = "txtForesattPhoneW2";
            this.txtForesattPhoneW2.ReadOnly = true;
            this.txtForesattPhoneW2.Size = new System.Drawing.Size(103, 20);
            this.txtForesattPhoneW2.TabIndex = 35;
            this.txtForesattPhoneW2.MouseDown += new System.Windows.Forms.MouseEventHandler(this.txtForesatt1_MouseDown);
            // 
            // txtForesatt1
            // 
            this.errorProvider.SetAllowEmpty(this.txtForesatt1, true);
            this.txtForesatt1.Cursor = System.Windows.Forms.Cursors.Hand;
            this.txtForesatt1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.errorProvider.SetFieldType(this.txtForesatt1, OPUS.UI.General.FieldType.Text);
            this.txtForesatt1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Underline);
            this.txtForesatt1.Location = new System.Drawing.Point(71, 3);
            this.errorProvider.SetMaxSize(this.txtForesatt1, 0);
            this.errorProvider.SetMinSize(this.txtForesatt1, 0);
            this.txtForesatt1.Name = "txtForesatt1";
            this.txtForesatt1.ReadOnly = true;
            this.txtForesatt1.Size = new System.Drawing.Size(75, 20);
            this.txtForesatt1.TabIndex = 30;
            this.txtForesatt1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.txtForesatt1_MouseDown);
            // 
            // txtForesattPhoneH1
            // 
            this.errorProvider.SetAllowEmpty(this.txtForesattPhoneH1, true);
            this.txtForesattPhoneH1.Cursor = System.Windows.Forms.Cursors.Hand;
            this.txtForesattPhoneH1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.errorProvider.SetFieldType(this.txtForesattPhoneH1, OPUS.UI.General.FieldType.Text);
            this.txtForesattPhoneH1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Underline);
            this.txtForesattPhoneH1.Location = new System.Drawing.Point(152, 3);
            this.errorProvider.SetMaxSize(this.txtForesattPhoneH1, 0);
            this.errorProvider.SetMinSize(this.txtForesattPhoneH1, 0);
            this.txtForesattPhoneH1.Name = "txtForesattPhoneH1";
            this.txtForesattPhoneH1.ReadOnly = true;
            this.txtForesattPhoneH1.Size = new System.Drawing.Size(75, 20);
            this.txtForesattPhoneH1.TabIndex = 32;
            this.txtForesattPhoneH1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.txtForesatt1_MouseDown);
            // 
            // txtForesattPhoneW1
            // 
            this.errorProvider.SetAllowEmpty(this.txtForesattPhoneW1, true);
            this.txtForesattPhoneW1.Cursor = System.Windows.Forms.Cursors.Hand;
            this.txtForesattPhoneW1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.errorProvider.SetFieldType(this.txtForesattPhoneW1, OPUS.UI.General.FieldType.Text);
            this.txtForesattPhoneW1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Underline);
            this.txtForesattPhoneW1.Location = new System.Drawing.Point(233, 3);
            this.errorProvider.SetMaxSize(this.txtForesattPhoneW1, 0);
            this.errorProvider.SetMinSize(this.txtForesattPhoneW1, 0);
            this.txtForesattPhoneW1.Name = "txtForesattPhoneW1";
            this.txtForesattPhoneW1.ReadOnly = true;
            this.txtForesattPhoneW1.Size = new System.Drawing.Size(103, 20);
            this.txtForesattPhoneW1.TabIndex = 34;
            this.txtForesattPhoneW1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.txtForesatt1_MouseDown);
            // 
            // txtForesattPhoneH2
            // 
            this.errorProvider.SetAllowEmpty(this.txtForesattPhoneH2, true);
            this.txtForesattPhoneH2.Cursor = System.Windows.Forms.Cursors.Hand;
            this.txtForesattPhoneH2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.errorProvider.SetFieldType(this.txtForesattPhoneH2, OPUS.UI.General.FieldType.Text);
            this.txtForesattPhoneH2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Underline);
            this.txtForesattPhoneH2.Location = new System.Drawing.Point(152, 49);
            this.errorProvider.SetMaxSize(this.txtForesattPhoneH2, 0);
            this.errorProvider.SetMinSize(this.txtForesattPhoneH2, 0);
            this.txtForesattPhoneH2.Name = "txtForesattPhoneH2";
            this.txtForesattPhoneH2.ReadOnly = true;
            this.txtForesattPhoneH2.Size = new System.Drawing.Size(75, 20);
            this.txtForesattPhoneH2.TabIndex = 33;
            this.txtForesattPhoneH2.MouseDown += new System.Windows.Forms.MouseEventHandler(this.txtForesatt1_MouseDown);
            // 
            // cmdForesatt1
            // 
            this.cmdForesatt1.DockingControl = null;
            this.cmdForesatt1.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.cmdForesatt1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdForesatt1.Location = new System.Drawing.Point(342, 3);
            this.cmdForesatt1.Name = "cmdForesatt1";
            this.cmdForesatt1.Size = new System.Drawing.Size(32, 17);
            this.cmdForesatt1.TabIndex = 0;
            this.cmdForesatt1.TabStop = false;
            this.cmdForesatt1.Text = "...";
            this.cmdForesatt1.Click += new System.EventHandler(this.cmdForesatt1_Click);
            // 
            // txtForesatt2
            // 
            this.errorProvider.SetAllowEmpty(this.txtForesatt2, true);
            this.txtForesatt2.Cursor = System.Windows.Forms.Cursors.Hand;
            this.txtForesatt2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.errorProvider.SetFieldType(this.txtForesatt2, OPUS.UI.General.FieldType.Text);
            this.txtForesatt2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Underline);
            this.txtForesatt2.Location = new System.Drawing.Point(71, 49);
            this.errorProvider.SetMaxSize(this.txtForesatt2, 0);
            this.errorProvider.SetMinSize(this.txtForesatt2, 0);
            this.txtForesatt2.Name = "txtForesatt2";
            this.txtForesatt2.ReadOnly = true;
            this.txtForesatt2.Size = new System.Drawing.Size(75, 20);
            this.txtForesatt2.TabIndex = 31;
            this.txtForesatt2.MouseDown += new System.Windows.Forms.MouseEventHandler(this.txtForesatt1_MouseDown);
            // 
            // cmdForesatt2
            // 
            this.cmdForesatt2.DockingControl = null;
            this.cmdForesatt2.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.cmdForesatt2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdForesatt2.Location = new System.Drawing.Point(342, 49);
            this.cmdForesatt2.Name = "cmdForesatt2";
            this.cmdForesatt2.Size = new System.Drawing.Size(33, 17);
            this.cmdForesatt2.TabIndex = 0;
            this.cmdForesatt2.TabStop = false;
            this.cmdForesatt2.Text = "...";
            this.cmdForesatt2.Click += new System.EventHandler(this.cmdForesatt2_Click);
            // 
            // opusLabel6
            // 
            this.opusLabel6.AutoSize = true;
            this.opusLabel6.BorderColor = System.Drawing.Color.Black;
            this.opusLabel6.BorderWidth = 1;
            this.opusLabel6.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.opusLabel6.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.opusLabel6.Location = new System.Drawing.Point(3, 46);
            this.opusLabel6.Name = "opusLabel6";
            this.opusLabel6.Size = new System.Drawing.Size(62, 13);
            this.opusLabel6.TabIndex = 4;
            this.opusLabel6.Text = "Guardian 2:";
            // 
            // chkGuardianAccess1
            // 
            this.chkGuardianAccess1.AutoSize = true;
            this.chkGuardianAccess1.DockingControl = null;
            this.chkGuardianAccess1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkGuardianAccess1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkGuardianAccess1.Location = new System.Drawing.Point(342, 26);
            this.chkGuardianAccess1.Name = "chkGuardianAccess1";
            this.chkGuardianAccess1.Size = new System.Drawing.Size(88, 17);
            this.chkGuardianAccess1.TabIndex = 36;
            this.chkGuardianAccess1.TabStop = false;
            this.chkGuardianAccess1.Text = "Allow access";
            this.toolTip.SetToolTip(this.chkGuardianAccess1, "If the guardian should be able to see the patients bookings through BELSAVEL");
            // 
            // chkGuardianAccess2
            // 
            this.chkGuardianAccess2.AutoSize = true;
            this.chkGuardianAccess2.DockingControl = null;
            this.chkGuardianAccess2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkGuardianAccess2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkGuardianAccess2.Location = new System.Drawing.Point(342, 72);
            this.chkGuardianAccess2.Name = "chkGuardianAccess2";
            this.chkGuardianAccess2.Size = new System.Drawing.Size(88, 17);
            this.chkGuardianAccess2.TabIndex = 37;
            this.chkGuardianAccess2.TabStop = false;
            this.chkGuardianAccess2.Text = "Allow access";
            this.toolTip.SetToolTip(this.chkGuardianAccess2, "If the guardian should be able to see the patients bookings through BELSAVEL");
            // 
            // cmdWaitingList
            // 
            this.cmdWaitingList.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.cmdWaitingList.BackColor = System.Drawing.Color.Transparent;
            this.cmdWaitingList.DockingControl = null;
            this.cmdWaitingList.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdWaitingList.Location = new System.Drawing.Point(553, 654);
            this.cmdWaitingList.Name = "cmdWaitingList";
            this.cmdWaitingList.Size = new System.Drawing.Size(80, 28);
            this.cmdWaitingList.TabIndex = 0;
            this.cmdWaitingList.TabStop = false;
            this.cmdWaitingList.Text = "Waitinglist";
            this.cmdWaitingList.UseVisualStyleBackColor = false;
            this.cmdWaitingList.Click += new System.EventHandler(this.cmdWaitingList_Click);
            // 
            // chkQuitted
            // 
            this.chkQuitted.DockingControl = null;
            this.chkQuitted.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkQuitted.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkQuitted.Location = new System.Drawing.Point(8, 27);
            this.chkQuitted.Name = "chkQuitted";
            this.chkQuitted.Size = new System.Drawing.Size(135, 17);
            this.chkQuitted.TabIndex = 22;
            this.chkQuitted.Text = "Reg quitted";
            this.chkQuitted.Click += new System.EventHandler(this.chkQuitted_Click);
            // 
            // chkRegDeceased
            // 
            this.chkRegDeceased.DockingControl = null;
            this.chkRegDeceased.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkRegDeceased.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkRegDeceased.Location = new System.Drawing.Point(8, 43);
            this.chkRegDeceased.Name = "chkRegDeceased";
            this.chkRegDeceased.Size = new System.Drawing.Size(135, 17);
            this.chkRegDeceased.TabIndex = 23;
            this.chkRegDeceased.Text = "Reg deceased";
            this.chkRegDeceased.Click += new System.EventHandler(this.chkRegDeceased_Click);
            // 
            // chkRegMoved
            // 
            this.chkRegMoved.DockingControl = null;
            this.chkRegMoved.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkRegMoved.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkRegMoved.Location = new System.Drawing.Point(8, 59);
            this.chkRegMoved.Name = "chkRegMoved";
            this.chkRegMoved.Size = new System.Drawing.Size(135, 17);
            this.chkRegMoved.TabIndex = 24;
            this.chkRegMoved.Text = "Reg moved";
            this.chkRegMoved.Click += new System.EventHandler(this.chkRegMoved_Click);
            // 
            // chkAnestesia
            // 
            this.chkAnestesia.DockingControl = null;
            this.chkAnestesia.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkAnestesia.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkAnestesia.Location = new System.Drawing.Point(152, 14);
            this.chkAnestesia.Name = "chkAnestesia";
            this.chkAnestesia.Size = new System.Drawing.Size(121, 20);
            this.chkAnestesia.TabIndex = 25;
            this.chkAnestesia.Text = "Anastecia wanted";
            this.chkAnestesia.Click += new System.EventHandler(this.chkAnestesia_CheckedChanged);
            // 
            // chkOBS
            // 
            this.chkOBS.DockingControl = null;
            this.chkOBS.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkOBS.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkOBS.Location = new System.Drawing.Point(152, 32);
            this.chkOBS.Name = "chkOBS";
            this.chkOBS.Size = new System.Drawing.Size(115, 19);
            this.chkOBS.TabIndex = 26;
            this.chkOBS.Text = "Obs";
            this.chkOBS.Click += new System.EventHandler(this.chkOBS_Click);
            // 
            // chkOrthoRecord
            // 
            this.chkOrthoRecord.DockingControl = null;
            this.chkOrthoRecord.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkOrthoRecord.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkOrthoRecord.Location = new System.Drawing.Point(6, 14);
            this.chkOrthoRecord.Name = "chkOrthoRecord";
            this.chkOrthoRecord.Size = new System.Drawing.Size(135, 19);
            this.chkOrthoRecord.TabIndex = 27;
            this.chkOrthoRecord.Text = "Orthodontics Record";
            this.chkOrthoRecord.Visible = false;
            this.chkOrthoRecord.Click += new System.EventHandler(this.chkOrthoRecord_Click);
            // 
            // chkOrthoRetention
            // 
            this.chkOrthoRetention.DockingControl = null;
            this.chkOrthoRetention.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkOrthoRetention.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkOrthoRetention.Location = new System.Drawing.Point(6, 32);
            this.chkOrthoRetention.Name = "chkOrthoRetention";
            this.chkOrthoRetention.Size = new System.Drawing.Size(176, 19);
            this.chkOrthoRetention.TabIndex = 28;
            this.chkOrthoRetention.Text = "Retention";
            this.chkOrthoRetention.Visible = false;
            this.chkOrthoRetention.Click += new System.EventHandler(this.chkOrthoRetention_Click);
            // 
            // lblFormerLastname
            // 
            this.lblFormerLastname.BorderColor = System.Drawing.Color.Black;
            this.lblFormerLastname.BorderWidth = 1;
            this.lblFormerLastname.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.lblFormerLastname.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblFormerLastname.Location = new System.Drawing.Point(201, 153);
            this.lblFormerLastname.Name = "lblFormerLastname";
            this.lblFormerLastname.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblFormerLastname.Size = new System.Drawing.Size(80, 15);
            this.lblFormerLastname.TabIndex = 35;
            this.lblFormerLastname.Text = "Old lastname:";
            // 
            // txtFormerLastName2
            // 
            this.errorProvider.SetAllowEmpty(this.txtFormerLastName2, true);
            this.txtFormerLastName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtFormerLastName2.Enabled = false;
            this.errorProvider.SetFieldType(this.txtFormerLastName2, OPUS.UI.General.FieldType.Text);
            this.txtFormerLastName2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtFormerLastName2.Location = new System.Drawing.Point(278, 147);
            this.errorProvider.SetMaxSize(this.txtFormerLastName2, 0);
            this.errorProvider.SetMinSize(this.txtFormerLastName2, 0);
            this.txtFormerLastName2.Name = "txtFormerLastName2";
            this.txtFormerLastName2.Size = new System.Drawing.Size(108, 20);
            this.txtFormerLastName2.TabIndex = 36;
            // 
            // cmdChangeLastName
            // 
            this.cmdChangeLastName.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.cmdChangeLastName.BackColor = System.Drawing.Color.Transparent;
            this.cmdChangeLastName.DockingControl = null;
            this.cmdChangeLastName.Enabled = false;
            this.cmdChangeLastName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdChangeLastName.Location = new System.Drawing.Point(14, 654);
            this.cmdChangeLastName.Name = "cmdChangeLastName";
            this.cmdChangeLastName.Size = new System.Drawing.Size(111, 28);
            this.cmdChangeLastName.TabIndex = 305;
            this.cmdChangeLastName.Text = "Endre etternavn";
            this.cmdChangeLastName.UseVisualStyleBackColor = false;
            // 
            // txtPreLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtPreLastName, true);
            this.txtPreLastName.BackColor = System.Drawing.SystemColors.Control;
            this.errorProvider.SetFieldType(this.txtPreLastName, OPUS.UI.General.FieldType.Text);
            this.txtPreLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtPreLastName.Location = new System.Drawing.Point(257, 105);
            this.errorProvider.SetMaxSize(this.txtPreLastName, 0);
            this.errorProvider.SetMinSize(this.txtPreLastName, 0);
            this.txtPreLastName.Name = "txtPreLastName";
            this.txtPreLastName.ReadOnly = true;
            this.txtPreLastName.Size = new System.Drawing.Size(137, 20);
            this.txtPreLastName.TabIndex = 215;
            this.txtPreLastName.Visible = false;
            // 
            // lblPreLastName
            // 
            this.lblPreLastName.BorderColor = System.Drawing.Color.Black;
            this.lblPreLastName.BorderWidth = 1;
            this.lblPreLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblPreLastName.Location = new System.Drawing.Point(256, 90);
            this.lblPreLastName.Name = "lblPreLastName";
            this.lblPreLastName.Size = new System.Drawing.Size(87, 13);
            this.lblPreLastName.TabIndex = 216;
            this.lblPreLastName.Text = "Pre last name";
            this.lblPreLastName.Visible = false;
            // 
            // grpOrthodontics
            // 
            this.grpOrthodontics.Controls.Add(this.txtBoxNo);
            this.grpOrthodontics.Controls.Add(this.chkOrthoActive);
            this.grpOrthodontics.Controls.Add(this.chkOrthoRetention);
            this.grpOrthodontics.Controls.Add(this.chkOrthoRecord);
            this.grpOrthodontics.Controls.Add(this.lblBoxNo);
            this.grpOrthodontics.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.grpOrthodontics.Location = new System.Drawing.Point(312, 3);
            this.grpOrthodontics.Name = "grpOrthodontics";
            this.grpOrthodontics.Size = new System.Drawing.Size(140, 91);
            this.grpOrthodontics.TabIndex = 29;
            this.grpOrthodontics.TabStop = false;
            this.grpOrthodontics.Text = "Orthodontics ";
            // 
            // chkOrthoActive
            // 
            this.chkOrthoActive.AutoSize = true;
            this.chkOrthoActive.DockingControl = null;
            this.chkOrthoActive.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.chkOrthoActive.Location = new System.Drawing.Point(6, 50);
            this.chkOrthoActive.Name = "chkOrthoActive";
            this.chkOrthoActive.Size = new System.Drawing.Size(112, 17);
            this.chkOrthoActive.TabIndex = 29;
            this.chkOrthoActive.Text = "Active orthodontic";
            this.chkOrthoActive.UseVisualStyleBackColor = true;
            this.chkOrthoActive.Visible = false;
            this.chkOrthoActive.Click += new System.EventHandler(this.chkOrthoActive_Click);
            // 
            // lblBoxNo
            // 
            this.lblBoxNo.BorderColor = System.Drawing.Color.Black;
            this.lblBoxNo.BorderWidth = 1;
            this.lblBoxNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblBoxNo.Location = new System.Drawing.Point(4, 70);
            this.lblBoxNo.Name = "lblBoxNo";
            this.lblBoxNo.Size = new System.Drawing.Size(56, 19);
            this.lblBoxNo.TabIndex = 30;
            this.lblBoxNo.Text = "Box no.";
            // 
            // cmdUpdate
            // 
            this.cmdUpdate.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.cmdUpdate.BackColor = System.Drawing.Color.Transparent;
            this.cmdUpdate.DockingControl = null;
            this.cmdUpdate.Enabled = false;
            this.cmdUpdate.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdUpdate.Location = new System.Drawing.Point(301, 654);
            this.cmdUpdate.Name = "cmdUpdate";
            this.cmdUpdate.Size = new System.Drawing.Size(111, 28);
            this.cmdUpdate.TabIndex = 306;
            this.cmdUpdate.Text = "Announcement";
            this.cmdUpdate.UseVisualStyleBackColor = false;
            this.cmdUpdate.Visible = false;
            // 
            // txtPassportNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtPassportNo, true);
            this.errorProvider.SetFieldType(this.txtPassportNo, OPUS.UI.General.FieldType.Text);
            this.txtPassportNo.Location = new System.Drawing.Point(97, 9);
            this.txtPassportNo.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtPassportNo, 0);
            this.errorProvider.SetMinSize(this.txtPassportNo, 0);
            this.txtPassportNo.Name = "txtPassportNo";
            this.txtPassportNo.Size = new System.Drawing.Size(140, 20);
            this.txtPassportNo.TabIndex = 206;
            // 
            // txtEUcertificateNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtEUcertificateNo, true);
            this.errorProvider.SetFieldType(this.txtEUcertificateNo, OPUS.UI.General.FieldType.Text);
            this.txtEUcertificateNo.Location = new System.Drawing.Point(408, 10);
            this.txtEUcertificateNo.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtEUcertificateNo, 0);
            this.errorProvider.SetMinSize(this.txtEUcertificateNo, 0);
            this.txtEUcertificateNo.Name = "txtEUcertificateNo";
            this.txtEUcertificateNo.Size = new System.Drawing.Size(154, 20);
            this.txtEUcertificateNo.TabIndex = 207;
            // 
            // lblPassportNo
            // 
            this.lblPassportNo.Location = new System.Drawing.Point(8, 14);
            this.lblPassportNo.Name = "lblPassportNo";
            this.lblPassportNo.Size = new System.Drawing.Size(100, 17);
            this.lblPassportNo.TabIndex = 208;
            this.lblPassportNo.Text = "Passportnumber:";
            // 
            // lblEUCertificate
            // 
            this.lblEUCertificate.Location = new System.Drawing.Point(280, 15);
            this.lblEUCertificate.Name = "lblEUCertificate";
            this.lblEUCertificate.Size = new System.Drawing.Size(133, 17);
            this.lblEUCertificate.TabIndex = 209;
            this.lblEUCertificate.Text = "EUcertificatenumber:";
            // 
            // grpForeignIdentity
            // 
            this.grpForeignIdentity.Controls.Add(this.txtEUcertificateNo);
            this.grpForeignIdentity.Controls.Add(this.txtPassportNo);
            this.grpForeignIdentity.Controls.Add(this.lblEUCertificate);
            this.grpForeignIdentity.Controls.Add(this.lblPassportNo);
            this.grpForeignIdentity.Location = new System.Drawing.Point(11, 491);
            this.grpForeignIdentity.Name = "grpForeignIdentity";
            this.grpForeignIdentity.Size = new System.Drawing.Size(568, 33);
            this.grpForeignIdentity.TabIndex = 210;
            this.grpForeignIdentity.TabStop = false;
            this.grpForeignIdentity.Visible = false;
            // 
            // cmdHistory
            // 
            this.cmdHistory.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.cmdHistory.BackColor = System.Drawing.Color.Transparent;
            this.cmdHistory.DockingControl = null;
            this.cmdHistory.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdHistory.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdHistory.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdHistory.Location = new System.Drawing.Point(215, 654);
            this.cmdHistory.Name = "cmdHistory";
            this.cmdHistory.Size = new System.Drawing.Size(80, 28);
            this.cmdHistory.TabIndex = 316;
            this.cmdHistory.Text = "History";
            this.cmdHistory.UseVisualStyleBackColor = false;
            this.cmdHistory.Click += new System.EventHandler(this.cmdHistory_Click);
            // 
            // cmdChangeSSN
            // 
            this.cmdChangeSSN.DockingControl = null;
            this.cmdChangeSSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.cmdChangeSSN.Location = new System.Drawing.Point(230, 55);
            this.cmdChangeSSN.Name = "cmdChangeSSN";
            this.cmdChangeSSN.Size = new System.Drawing.Size(48, 23);
            this.cmdChangeSSN.TabIndex = 217;
            this.cmdChangeSSN.Text = "Change";
            this.cmdChangeSSN.UseVisualStyleBackColor = true;
            this.cmdChangeSSN.Visible = false;
            this.cmdChangeSSN.Click += new System.EventHandler(this.cmdChangeSSN_Click);
            // 
            // lblDiscountGroups
            // 
            this.lblDiscountGroups.AutoSize = true;
            this.lblDiscountGroups.Location = new System.Drawing.Point(19, 470);
            this.lblDiscountGroups.Name = "lblDiscountGroups";
            this.lblDiscountGroups.Size = new System.Drawing.Size(79, 13);
            this.lblDiscountGroups.TabIndex = 211;
            this.lblDiscountGroups.Text = "Discount group";
            // 
            // cboDiscountGroups
            // 
            this.errorProvider.SetAllowEmpty(this.cboDiscountGroups, true);
            this.cboDiscountGroups.DisplayMember = "Text";
            this.errorProvider.SetFieldType(this.cboDiscountGroups, OPUS.UI.General.FieldType.Text);
            this.cboDiscountGroups.FormattingEnabled = true;
            this.cboDiscountGroups.Location = new System.Drawing.Point(160, 472);
            this.errorProvider.SetMaxSize(this.cboDiscountGroups, 0);
            this.errorProvider.SetMinSize(this.cboDiscountGroups, 0);
            this.cboDiscountGroups.Name = "cboDiscountGroups";
            this.cboDiscountGroups.Size = new System.Drawing.Size(182, 21);
            this.cboDiscountGroups.TabIndex = 212;
            this.cboDiscountGroups.ValueMember = "Code";
            // 
            // cmdPrivilixUpdate
            // 
            this.cmdPrivilixUpdate.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.cmdPrivilixUpdate.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrivilixUpdate.DockingControl = null;
            this.cmdPrivilixUpdate.Enabled = false;
            this.cmdPrivilixUpdate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdPrivilixUpdate.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdPrivilixUpdate.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPrivilixUpdate.Location = new System.Drawing.Point(300, 6374);
            this.cmdPrivilixUpdate.Name = "cmdPrivilixUpdate";
            this.cmdPrivilixUpdate.Size = new System.Drawing.Size(130, 28);
            this.cmdPrivilixUpdate.TabIndex = 318;
            this.cmdPrivilixUpdate.Text = "Oppd. fra privilixFolkereg";
            this.cmdPrivilixUpdate.UseVisualStyleBackColor = true;
            this.cmdPrivilixUpdate.Visible = false;
            this.cmdPrivilixUpdate.Click += new System.EventHandler(this.cmdPrivilixUpdate_Click);
            // 
            // chkNhnpatient
            // 
            this.chkNhnpatient.AutoSize = true;
            this.chkNhnpatient.DockingControl = null;
            this.chkNhnpatient.Location = new System.Drawing.Point(349, 475);
            this.chkNhnpatient.Name = "chkNhnpatient";
            this.chkNhnpatient.Size = new System.Drawing.Size(139, 17);
            this.chkNhnpatient.TabIndex = 213;
            this.chkNhnpatient.Text = "Ikke oppdat fra folkereg";
            this.chkNhnpatient.UseVisualStyleBackColor = true;
            this.chkNhnpatient.Visible = false;
            this.chkNhnpatient.Click += new System.EventHandler(this.chkPrivilixPatient_Click);
            // 
            // btnHomeSection
            // 
            this.btnHomeSection.DockingControl = null;
            this.btnHomeSection.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnHomeSection.Location = new System.Drawing.Point(383, 447);
            this.btnHomeSection.Name = "btnHomeSection";
            this.btnHomeSection.Size = new System.Drawing.Size(24, 23);
            this.btnHomeSection.TabIndex = 220;
            this.btnHomeSection.Text = "...";
            this.btnHomeSection.Visible = false;
            this.btnHomeSection.Click += new System.EventHandler(this.btnHomeSection_Click);
            // 
            // txtHomeSection
            // 
            this.errorProvider.SetAllowEmpty(this.txtHomeSection, true);
            this.errorProvider.SetFieldType(this.txtHomeSection, OPUS.UI.General.FieldType.Text);
            this.txtHomeSection.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline);
            this.txtHomeSection.Location = new System.Drawing.Point(160, 449);
            this.txtHomeSection.MaxLength = 6;
            this.errorProvider.SetMaxSize(this.txtHomeSection, 0);
            this.errorProvider.SetMinSize(this.txtHomeSection, 0);
            this.txtHomeSection.Name = "txtHomeSection";
            this.txtHomeSection.ReadOnly = true;
            this.txtHomeSection.Size = new System.Drawing.Size(220, 20);
            this.txtHomeSection.TabIndex = 219;
            this.txtHomeSection.Visible = false;
            this.txtHomeSection.MouseClick += new System.Windows.Forms.MouseEventHandler(this.txtHomeSection_MouseClick);
            // 
            // lblHomeSection
            // 
            this.lblHomeSection.BorderColor = System.Drawing.Color.Black;
            this.lblHomeSection.BorderWidth = 1;
            this.lblHomeSection.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblHomeSection.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblHomeSection.Location = new System.Drawing.Point(19, 450);
            this.lblHomeSection.Name = "lblHomeSection";
            this.lblHomeSection.Size = new System.Drawing.Size(110, 16);
            this.lblHomeSection.TabIndex = 218;
            this.lblHomeSection.Text = "Home:";
            this.lblHomeSection.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.lblHomeSection.Visible = false;
            // 
            // lblOrderReference
            // 
            this.lblOrderReference.AutoSize = true;
            this.lblOrderReference.BorderColor = System.Drawing.Color.Black;
            this.lblOrderReference.BorderWidth = 1;
            this.lblOrderReference.Location = new System.Drawing.Point(13, 531);
            this.lblOrderReference.Name = "lblOrderReference";
            this.lblOrderReference.Size = new System.Drawing.Size(89, 13);
            this.lblOrderReference.TabIndex = 221;
            this.lblOrderReference.Text = "Order Reference:";
            this.lblOrderReference.Visible = false;
            // 
            // txtOrderReference
            // 
            this.errorProvider.SetAllowEmpty(this.txtOrderReference, true);
            this.errorProvider.SetFieldType(this.txtOrderReference, OPUS.UI.General.FieldType.Text);
            this.txtOrderReference.Location = new System.Drawing.Point(108, 528);
            this.txtOrderReference.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtOrderReference, 0);
            this.errorProvider.SetMinSize(this.txtOrderReference, 0);
            this.txtOrderReference.Name = "txtOrderReference";
            this.txtOrderReference.Size = new System.Drawing.Size(340, 20);
            this.txtOrderReference.TabIndex = 222;
            this.txtOrderReference.Visible = false;
            // 
            // btnAddressSelection
            // 
            this.btnAddressSelection.DockingControl = null;
            this.btnAddressSelection.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.btnAddressSelection.Location = new System.Drawing.Point(355, 11);
            this.btnAddressSelection.Name = "btnAddressSelection";
            this.btnAddressSelection.Size = new System.Drawing.Size(28, 23);
            this.btnAddressSelection.TabIndex = 218;
            this.btnAddressSelection.Text = "<=>";
            this.btnAddressSelection.UseVisualStyleBackColor = true;
            this.btnAddressSelection.Visible = false;
            this.btnAddressSelection.Click += new System.EventHandler(this.btnAddressSelection_Click);
            // 
            // chkMerged
            // 
            this.chkMerged.AutoSize = true;
            this.chkMerged.DockingControl = null;
            this.chkMerged.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkMerged.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkMerged.Location = new System.Drawing.Point(8, 75);
            this.chkMerged.Name = "chkMerged";
            this.chkMerged.Size = new System.Drawing.Size(62, 17);
            this.chkMerged.TabIndex = 143;
            this.chkMerged.Text = "Merged";
            this.chkMerged.Click += new System.EventHandler(this.chkMerged_Click);
            this.chkMerged.MouseEnter += new System.EventHandler(this.chkMerged_MouseEnter);
            this.chkMerged.MouseLeave += new System.EventHandler(this.chkMerged_MouseLeave);
            // 
            // frmPatientBase
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(1030, 684);
            this.Controls.Add(this.cmdPrivilixUpdate);
            this.Controls.Add(this.cmdWaitingList);
            this.Controls.Add(this.cmdHistory);
            this.Controls.Add(this.cmdUpdate);
            this.Controls.Add(this.cmdChangeLastName);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPatientBase";
            this.Load += new System.EventHandler(this.frmPatient_Load);
            this.Shown += new System.EventHandler(this.frmPatientBase_Shown);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmPatientBase_KeyDown);
            this.Employee_SelectedIndexChanged += new System.EventHandler(this.cboEmployee_SelectedIndexChanged);
            this.Protected_Click += new System.EventHandler(this.chkProtected_Click);
            this.Controls.SetChildIndex(this.grbHeader, 0);
            this.Controls.SetChildIndex(this.panelOther, 0);
            this.Controls.SetChildIndex(this.panel1, 0);
            this.Controls.SetChildIndex(this.buttonPanel1, 0);
            this.Controls.SetChildIndex(this.opusLabel2, 0);
            this.Controls.SetChildIndex(this.cmdChangeLastName, 0);
            this.Controls.SetChildIndex(this.cmdUpdate, 0);
            this.Controls.SetChildIndex(this.cmdHistory, 0);
            this.Controls.SetChildIndex(this.cmdWaitingList, 0);
            this.Controls.SetChildIndex(this.cmdPrivilixUpdate, 0);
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
            this.opusGroupBox7.ResumeLayout(false);
            this.Frame1.ResumeLayout(false);
            this.opusGroupBox3.ResumeLayout(false);
            this.panelGuardians.ResumeLayout(false);
            this.panelGuardians.PerformLayout();
            this.grpOrthodontics.ResumeLayout(false);
            this.grpOrthodontics.PerformLayout();
            this.grpForeignIdentity.ResumeLayout(false);
            this.grpForeignIdentity.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        public OPUS.UI.General.OpusContextMenu contextMenu1;
        private System.Windows.Forms.NotifyIcon notifyIcon1;
        internal OPUS.UI.General.OpusGroupBox opusGroupBox7;
        internal OPUS.UI.General.OpusCheckBox chkSMS;
        public OPUS.UI.General.OpusGroupBox Frame1;
        public OPUS.UI.General.OpusButton opusNewButton1;
        public OPUS.UI.General.OpusButton opusDeleteButton1;
        public OPUS.UI.General.OpusListBox lstPatientGroups;
        public OPUS.UI.General.OpusGroupBox opusGroupBox3;
        public OPUS.UI.General.OpusButton cmdForesatt1;
        internal OPUS.UI.General.OpusLabel opusLabel6;
        internal OPUS.UI.General.OpusLabel opusLabel5;
        public OPUS.UI.General.OpusTextBox txtForesatt2;
        public OPUS.UI.General.OpusTextBox txtForesatt1;
        public OPUS.UI.General.OpusButton cmdForesatt2;
        public OPUS.UI.General.OpusCheckBox chkQuitted;
        public OPUS.UI.General.OpusCheckBox chkRegDeceased;
        public OPUS.UI.General.OpusCheckBox chkRegMoved;
        public OPUS.UI.General.OpusCheckBox chkAnestesia;
        public OPUS.UI.General.OpusCheckBox chkOBS;
        internal OPUS.UI.General.OpusComboBox cboBusiness;
        internal OPUS.UI.General.OpusTextBox txtBoxNo;
        internal OPUS.UI.General.OpusCheckBox chkOrthoRecord;
        internal OPUS.UI.General.OpusCheckBox chkOrthoRetention;
        public OPUS.UI.General.OpusCheckBox chkPhone1;
        public OPUS.UI.General.OpusCheckBox chkInvoice1;
        public OPUS.UI.General.OpusCheckBox chkPhone2;
        public OPUS.UI.General.OpusCheckBox chkInvoice2;
        internal OPUS.UI.General.OpusTextBox txtFormerLastName2;
        private OPUS.UI.General.OpusLabel lblFormerLastname;
        public OPUS.UI.General.OpusTextBox txtPreLastName;
        public OPUS.UI.General.OpusLabel lblPreLastName;
        protected internal OPUS.UI.General.OpusButton cmdChangeLastName;
        internal OPUS.UI.General.OpusGroupBox grpOrthodontics;
        internal OPUS.UI.General.OpusCheckBox chkOrthoActive;
        internal OPUS.UI.General.OpusLabel lblBoxNo;
        protected internal OPUS.UI.General.OpusButton cmdUpdate;
        public OPUS.UI.General.OpusTextBox txtForesattPhoneW2;
        public OPUS.UI.General.OpusTextBox txtForesattPhoneW1;
        public OPUS.UI.General.OpusTextBox txtForesattPhoneH2;
        public OPUS.UI.General.OpusTextBox txtForesattPhoneH1;
        public System.Windows.Forms.GroupBox grpForeignIdentity;
        public System.Windows.Forms.TextBox txtPassportNo;
        public System.Windows.Forms.Label lblEUCertificate;
        public System.Windows.Forms.Label lblPassportNo;
        public System.Windows.Forms.TextBox txtEUcertificateNo;
        internal OPUS.UI.General.OpusButton cmdChangeSSN;
        public System.Windows.Forms.ComboBox cboDiscountGroups;
        public System.Windows.Forms.Label lblDiscountGroups;
        private System.Windows.Forms.TableLayoutPanel panelGuardians;
        public OPUS.UI.General.OpusCheckBox chkGuardianAccess1;
        public OPUS.UI.General.OpusCheckBox chkGuardianAccess2;
        protected internal OPUS.UI.General.OpusButton cmdHistory;
        public OPUS.UI.General.OpusButton cmdWaitingList;
        public OPUS.UI.General.OpusCheckBox chkGuardianSMS2;
        public OPUS.UI.General.OpusCheckBox chkGuardianSMS1;
        protected internal OPUS.UI.General.OpusButton cmdPrivilixUpdate;
        public OPUS.UI.General.OpusCheckBox chkNhnpatient;
        internal OPUS.UI.General.OpusButton btnHomeSection;
        internal OPUS.UI.General.OpusTextBox txtHomeSection;
        internal OPUS.UI.General.OpusLabel lblHomeSection;
        public OPUS.UI.General.OpusTextBox txtOrderReference;
        public OPUS.UI.General.OpusLabel lblOrderReference;
        internal OPUS.UI.General.OpusButton btnAddressSelection;
        public OPUS.UI.General.OpusCheckBox chkMerged;
    }
}
