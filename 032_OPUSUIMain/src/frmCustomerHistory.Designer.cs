namespace OPUS.UI.Main
{
	public partial class frmCustomerHistory : OPUS.UI.General.frmBase
	{
		private void InitializeComponent()
		{
			txtLastName = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
			txtFirstName = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
			lblFirstName = new OPUS.UI.General.OpusLabel();
			lblLastName = new OPUS.UI.General.OpusLabel();
			lblSSN = new OPUS.UI.General.OpusLabel();
			txtAddress2 = new OPUS.UI.General.OpusTextBox();
			lblAddress2 = new OPUS.UI.General.OpusLabel();
			txtCity = new OPUS.UI.General.OpusTextBox();
			txtPostalCode = new System.Windows.Forms.MaskedTextBox();
			lblCity = new OPUS.UI.General.OpusLabel();
			lblPostalCode = new OPUS.UI.General.OpusLabel();
			lblAddress1 = new OPUS.UI.General.OpusLabel();
			txtAddress1 = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
			chkSMS = new OPUS.UI.General.OpusCheckBox();
			chkAnestesia = new OPUS.UI.General.OpusCheckBox();
			chkOBS = new OPUS.UI.General.OpusCheckBox();
			chkRegMoved = new OPUS.UI.General.OpusCheckBox();
			chkQuitted = new OPUS.UI.General.OpusCheckBox();
			chkRegDeceased = new OPUS.UI.General.OpusCheckBox();
			grpGuardian1 = new OPUS.UI.General.OpusGroupBox();
			lblG1Mobile = new OPUS.UI.General.OpusLabel();
			txtG1Mobile = new OPUS.UI.General.OpusTextBox();
			lblG1Email = new OPUS.UI.General.OpusLabel();
			txtG1Email = new OPUS.UI.General.OpusTextBox();
			chkG1ParentalResponsibility = new OPUS.UI.General.OpusCheckBox();
			tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
			chkGuardian1HasAccess = new OPUS.UI.General.OpusCheckBox();
			chkGuardianSMS1 = new OPUS.UI.General.OpusCheckBox();
			chkInvoice1 = new OPUS.UI.General.OpusCheckBox();
			chkPhone1 = new OPUS.UI.General.OpusCheckBox();
			txtG1Home = new OPUS.UI.General.OpusTextBox();
			lblG1Home = new OPUS.UI.General.OpusLabel();
			txtG1Work = new OPUS.UI.General.OpusTextBox();
			lblG1Work = new OPUS.UI.General.OpusLabel();
			txtG1SSN = new OPUS.UI.General.OpusTextBox();
			txtG1Address2 = new OPUS.UI.General.OpusTextBox();
			lblG1Address2 = new OPUS.UI.General.OpusLabel();
			txtG1City = new OPUS.UI.General.OpusTextBox();
			txtG1PostalCode = new System.Windows.Forms.MaskedTextBox();
			lblG1City = new OPUS.UI.General.OpusLabel();
			lblG1PostalCode = new OPUS.UI.General.OpusLabel();
			lblG1Address1 = new OPUS.UI.General.OpusLabel();
			txtG1Address1 = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
			txtG1LastName = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
			txtG1FirstName = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
			lblG1FirstName = new OPUS.UI.General.OpusLabel();
			lblG1LastName = new OPUS.UI.General.OpusLabel();
			lblG1SSN = new OPUS.UI.General.OpusLabel();
			txtSSN = new OPUS.UI.General.OpusTextBox();
			grpGuardian2 = new OPUS.UI.General.OpusGroupBox();
			lblG2Mobile = new OPUS.UI.General.OpusLabel();
			txtG2Mobile = new OPUS.UI.General.OpusTextBox();
			lblG2Email = new OPUS.UI.General.OpusLabel();
			txtG2Email = new OPUS.UI.General.OpusTextBox();
			chkG2ParentalResponsibility = new OPUS.UI.General.OpusCheckBox();
			tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
			chkGuardian2HasAccess = new OPUS.UI.General.OpusCheckBox();
			chkGuardianSMS2 = new OPUS.UI.General.OpusCheckBox();
			chkInvoice2 = new OPUS.UI.General.OpusCheckBox();
			chkPhone2 = new OPUS.UI.General.OpusCheckBox();
			txtG2Home = new OPUS.UI.General.OpusTextBox();
			lblG2Home = new OPUS.UI.General.OpusLabel();
			txtG2Work = new OPUS.UI.General.OpusTextBox();
			lblG2Work = new OPUS.UI.General.OpusLabel();
			txtG2SSN = new OPUS.UI.General.OpusTextBox();
			txtG2Address2 = new OPUS.UI.General.OpusTextBox();
			lblG2Address2 = new OPUS.UI.General.OpusLabel();
			txtG2City = new OPUS.UI.General.OpusTextBox();
			txtG2PostalCode = new System.Windows.Forms.MaskedTextBox();
			lblG2City = new OPUS.UI.General.OpusLabel();
			lblG2PostalCode = new OPUS.UI.General.OpusLabel();
			lblG2Address1 = new OPUS.UI.General.OpusLabel();
			txtG2Address1 = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
			txtG2LastName = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
			txtG2FirstName = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
			lblG2FirstName = new OPUS.UI.General.OpusLabel();
			lblG2LastName = new OPUS.UI.General.OpusLabel();
			lblG2SSN = new OPUS.UI.General.OpusLabel();
			cmdClose = new OPUS.UI.General.OpusButton();
			lstDate = new OPUS.UI.General.OpusListBox();
			lblHealthGroup = new OPUS.UI.General.OpusLabel();
			txtHome = new OPUS.UI.General.OpusTextBox();
			lblHome = new OPUS.UI.General.OpusLabel();
			txtWork = new OPUS.UI.General.OpusTextBox();
			lblWork = new OPUS.UI.General.OpusLabel();
			txtFax = new OPUS.UI.General.OpusTextBox();
			lblFax = new OPUS.UI.General.OpusLabel();
			lblEmail = new OPUS.UI.General.OpusLabel();
			txtEmail = new OPUS.UI.General.OpusTextBox();
			txtMobile = new OPUS.UI.General.OpusTextBox();
			lblMobile = new OPUS.UI.General.OpusLabel();
			cboHealthGroup = new OPUS.UI.General.OpusComboBox();
			lblCompanyName = new OPUS.UI.General.OpusLabel();
			txtCompanyName = new OPUS.UI.General.OpusTextBox();
			lblEmployee = new OPUS.UI.General.OpusLabel();
			txtEmployee = new OPUS.UI.General.OpusTextBox();
			lblBusiness = new OPUS.UI.General.OpusLabel();
			txtBusiness = new OPUS.UI.General.OpusTextBox();
			chkActive = new OPUS.UI.General.OpusCheckBox();
			txtSchool = new OPUS.UI.General.OpusTextBox();
			lblSchool = new OPUS.UI.General.OpusLabel();
			tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
			chkConsentToMarketing = new OPUS.UI.General.OpusCheckBox();
			dpFreeCardDate = new OPUS.UI.General.OpusDateTimePickerNullable();
			lblFreeCardDate = new OPUS.UI.General.OpusLabel();
			tableLayoutPanel4 = new System.Windows.Forms.TableLayoutPanel();
			txtParentalResponsibility = new OPUS.UI.General.OpusTextBox();
			lblParentalResponsibility = new OPUS.UI.General.OpusLabel();
			((System.ComponentModel.ISupportInitialize)this.errorProvider).BeginInit();
			this.grpGuardian1.SuspendLayout();
			this.tableLayoutPanel1.SuspendLayout();
			this.grpGuardian2.SuspendLayout();
			this.tableLayoutPanel2.SuspendLayout();
			this.tableLayoutPanel3.SuspendLayout();
			this.tableLayoutPanel4.SuspendLayout();
			this.SuspendLayout();
			// 
			// txtLastName
			// 
			this.txtLastName.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtLastName, true);
			this.txtLastName.BackColor = System.Drawing.SystemColors.Control;
			this.tableLayoutPanel4.SetColumnSpan(this.txtLastName, 3);
			this.txtLastName.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.txtLastName.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.TextBox);
			this.txtLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtLastName.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtLastName.Location = new System.Drawing.Point(89, 28);
			this.txtLastName.MaxLength = 50;
			this.errorProvider.SetMaxSize(this.txtLastName, 0);
			this.errorProvider.SetMinSize(this.txtLastName, 0);
			this.txtLastName.Name = "txtLastName";
			this.txtLastName.ReadOnly = true;
			this.txtLastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtLastName.Size = new System.Drawing.Size(271, 20);
			this.txtLastName.TabIndex = 35;
			this.txtLastName.UppercaseOff = false;
			this.txtLastName.UppercaseOnlyFirstWord = false;
			// 
			// txtFirstName
			// 
			this.txtFirstName.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
			this.txtFirstName.BackColor = System.Drawing.SystemColors.Control;
			this.tableLayoutPanel4.SetColumnSpan(this.txtFirstName, 3);
			this.txtFirstName.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.txtFirstName.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.TextBox);
			this.txtFirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtFirstName.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtFirstName.Location = new System.Drawing.Point(89, 3);
			this.txtFirstName.MaxLength = 50;
			this.errorProvider.SetMaxSize(this.txtFirstName, 0);
			this.errorProvider.SetMinSize(this.txtFirstName, 0);
			this.txtFirstName.Name = "txtFirstName";
			this.txtFirstName.ReadOnly = true;
			this.txtFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtFirstName.Size = new System.Drawing.Size(271, 20);
			this.txtFirstName.TabIndex = 34;
			this.txtFirstName.UppercaseOff = false;
			this.txtFirstName.UppercaseOnlyFirstWord = false;
			// 
			// lblFirstName
			// 
			this.lblFirstName.AutoSize = true;
			this.lblFirstName.BorderColor = System.Drawing.Color.Black;
			this.lblFirstName.BorderWidth = 1;
			this.lblFirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblFirstName.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblFirstName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblFirstName.Location = new System.Drawing.Point(3, 6);
			this.lblFirstName.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblFirstName.Name = "lblFirstName";
			this.lblFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblFirstName.Size = new System.Drawing.Size(58, 13);
			this.lblFirstName.TabIndex = 38;
			this.lblFirstName.Text = "First name:";
			// 
			// lblLastName
			// 
			this.lblLastName.AutoSize = true;
			this.lblLastName.BorderColor = System.Drawing.Color.Black;
			this.lblLastName.BorderWidth = 1;
			this.lblLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblLastName.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblLastName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblLastName.Location = new System.Drawing.Point(3, 31);
			this.lblLastName.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblLastName.Name = "lblLastName";
			this.lblLastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblLastName.Size = new System.Drawing.Size(59, 13);
			this.lblLastName.TabIndex = 37;
			this.lblLastName.Text = "Last name:";
			// 
			// lblSSN
			// 
			this.lblSSN.AutoSize = true;
			this.lblSSN.BorderColor = System.Drawing.Color.Black;
			this.lblSSN.BorderWidth = 1;
			this.lblSSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblSSN.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblSSN.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblSSN.Location = new System.Drawing.Point(3, 56);
			this.lblSSN.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblSSN.Name = "lblSSN";
			this.lblSSN.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblSSN.Size = new System.Drawing.Size(32, 13);
			this.lblSSN.TabIndex = 39;
			this.lblSSN.Text = "SSN:";
			this.lblSSN.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtAddress2
			// 
			this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
			this.tableLayoutPanel4.SetColumnSpan(this.txtAddress2, 3);
			this.txtAddress2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.TextBox);
			this.txtAddress2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtAddress2.Location = new System.Drawing.Point(89, 103);
			this.errorProvider.SetMaxSize(this.txtAddress2, 0);
			this.errorProvider.SetMinSize(this.txtAddress2, 0);
			this.txtAddress2.Name = "txtAddress2";
			this.txtAddress2.ReadOnly = true;
			this.txtAddress2.Size = new System.Drawing.Size(271, 20);
			this.txtAddress2.TabIndex = 44;
			// 
			// lblAddress2
			// 
			this.lblAddress2.AutoSize = true;
			this.lblAddress2.BorderColor = System.Drawing.Color.Black;
			this.lblAddress2.BorderWidth = 1;
			this.lblAddress2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblAddress2.Location = new System.Drawing.Point(3, 106);
			this.lblAddress2.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblAddress2.Name = "lblAddress2";
			this.lblAddress2.Size = new System.Drawing.Size(57, 13);
			this.lblAddress2.TabIndex = 47;
			this.lblAddress2.Text = "Address 2:";
			// 
			// txtCity
			// 
			this.errorProvider.SetAllowEmpty(this.txtCity, true);
			this.txtCity.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtCity, OPUS.UI.General.FieldType.TextBox);
			this.txtCity.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtCity.Location = new System.Drawing.Point(184, 126);
			this.errorProvider.SetMaxSize(this.txtCity, 0);
			this.errorProvider.SetMinSize(this.txtCity, 0);
			this.txtCity.Name = "txtCity";
			this.txtCity.ReadOnly = true;
			this.txtCity.Size = new System.Drawing.Size(176, 20);
			this.txtCity.TabIndex = 46;
			// 
			// txtPostalCode
			// 
			this.txtPostalCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtPostalCode.Location = new System.Drawing.Point(89, 126);
			this.txtPostalCode.Name = "txtPostalCode";
			this.txtPostalCode.ReadOnly = true;
			this.txtPostalCode.Size = new System.Drawing.Size(54, 20);
			this.txtPostalCode.TabIndex = 45;
			// 
			// lblCity
			// 
			this.lblCity.AutoSize = true;
			this.lblCity.BorderColor = System.Drawing.Color.Black;
			this.lblCity.BorderWidth = 1;
			this.lblCity.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblCity.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblCity.Location = new System.Drawing.Point(149, 129);
			this.lblCity.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblCity.Name = "lblCity";
			this.lblCity.Size = new System.Drawing.Size(29, 13);
			this.lblCity.TabIndex = 42;
			this.lblCity.Text = "Sted";
			// 
			// lblPostalCode
			// 
			this.lblPostalCode.AutoSize = true;
			this.lblPostalCode.BorderColor = System.Drawing.Color.Black;
			this.lblPostalCode.BorderWidth = 1;
			this.lblPostalCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblPostalCode.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblPostalCode.Location = new System.Drawing.Point(3, 129);
			this.lblPostalCode.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblPostalCode.Name = "lblPostalCode";
			this.lblPostalCode.Size = new System.Drawing.Size(58, 13);
			this.lblPostalCode.TabIndex = 41;
			this.lblPostalCode.Text = "Post code:";
			// 
			// lblAddress1
			// 
			this.lblAddress1.AutoSize = true;
			this.lblAddress1.BorderColor = System.Drawing.Color.Black;
			this.lblAddress1.BorderWidth = 1;
			this.lblAddress1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblAddress1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblAddress1.Location = new System.Drawing.Point(3, 81);
			this.lblAddress1.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblAddress1.Name = "lblAddress1";
			this.lblAddress1.Size = new System.Drawing.Size(57, 13);
			this.lblAddress1.TabIndex = 40;
			this.lblAddress1.Text = "Address 1:";
			// 
			// txtAddress1
			// 
			this.errorProvider.SetAllowEmpty(this.txtAddress1, true);
			this.tableLayoutPanel4.SetColumnSpan(this.txtAddress1, 3);
			this.txtAddress1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtAddress1, OPUS.UI.General.FieldType.TextBox);
			this.txtAddress1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtAddress1.Location = new System.Drawing.Point(89, 78);
			this.txtAddress1.MaxLength = 50;
			this.errorProvider.SetMaxSize(this.txtAddress1, 0);
			this.errorProvider.SetMinSize(this.txtAddress1, 0);
			this.txtAddress1.Multiline = true;
			this.txtAddress1.Name = "txtAddress1";
			this.txtAddress1.ReadOnly = true;
			this.txtAddress1.Size = new System.Drawing.Size(271, 19);
			this.txtAddress1.TabIndex = 43;
			this.txtAddress1.UppercaseOff = false;
			this.txtAddress1.UppercaseOnlyFirstWord = false;
			// 
			// chkSMS
			// 
			this.chkSMS.AutoSize = true;
			this.chkSMS.DockingControl = null;
			this.chkSMS.Enabled = false;
			this.chkSMS.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkSMS.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkSMS.Location = new System.Drawing.Point(0, 160);
			this.chkSMS.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
			this.chkSMS.Name = "chkSMS";
			this.chkSMS.Size = new System.Drawing.Size(105, 17);
			this.chkSMS.TabIndex = 148;
			this.chkSMS.Text = "SMS Notification";
			// 
			// chkAnestesia
			// 
			this.chkAnestesia.AutoSize = true;
			this.chkAnestesia.DockingControl = null;
			this.chkAnestesia.Enabled = false;
			this.chkAnestesia.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkAnestesia.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkAnestesia.Location = new System.Drawing.Point(0, 111);
			this.chkAnestesia.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
			this.chkAnestesia.Name = "chkAnestesia";
			this.chkAnestesia.Size = new System.Drawing.Size(111, 17);
			this.chkAnestesia.TabIndex = 146;
			this.chkAnestesia.Text = "Anastecia wanted";
			// 
			// chkOBS
			// 
			this.chkOBS.AutoSize = true;
			this.chkOBS.DockingControl = null;
			this.chkOBS.Enabled = false;
			this.chkOBS.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkOBS.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkOBS.Location = new System.Drawing.Point(0, 137);
			this.chkOBS.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
			this.chkOBS.Name = "chkOBS";
			this.chkOBS.Size = new System.Drawing.Size(45, 17);
			this.chkOBS.TabIndex = 147;
			this.chkOBS.Text = "Obs";
			// 
			// chkRegMoved
			// 
			this.chkRegMoved.AutoSize = true;
			this.chkRegMoved.DockingControl = null;
			this.chkRegMoved.Enabled = false;
			this.chkRegMoved.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkRegMoved.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkRegMoved.Location = new System.Drawing.Point(0, 85);
			this.chkRegMoved.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
			this.chkRegMoved.Name = "chkRegMoved";
			this.chkRegMoved.Size = new System.Drawing.Size(81, 17);
			this.chkRegMoved.TabIndex = 145;
			this.chkRegMoved.Text = "Reg moved";
			// 
			// chkQuitted
			// 
			this.chkQuitted.AutoSize = true;
			this.chkQuitted.DockingControl = null;
			this.chkQuitted.Enabled = false;
			this.chkQuitted.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkQuitted.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkQuitted.Location = new System.Drawing.Point(0, 33);
			this.chkQuitted.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
			this.chkQuitted.Name = "chkQuitted";
			this.chkQuitted.Size = new System.Drawing.Size(81, 17);
			this.chkQuitted.TabIndex = 143;
			this.chkQuitted.Text = "Reg quitted";
			// 
			// chkRegDeceased
			// 
			this.chkRegDeceased.AutoSize = true;
			this.chkRegDeceased.DockingControl = null;
			this.chkRegDeceased.Enabled = false;
			this.chkRegDeceased.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkRegDeceased.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkRegDeceased.Location = new System.Drawing.Point(0, 59);
			this.chkRegDeceased.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
			this.chkRegDeceased.Name = "chkRegDeceased";
			this.chkRegDeceased.Size = new System.Drawing.Size(96, 17);
			this.chkRegDeceased.TabIndex = 144;
			this.chkRegDeceased.Text = "Reg deceased";
			// 
			// grpGuardian1
			// 
			this.grpGuardian1.Controls.Add(this.lblG1Mobile);
			this.grpGuardian1.Controls.Add(this.txtG1Mobile);
			this.grpGuardian1.Controls.Add(this.lblG1Email);
			this.grpGuardian1.Controls.Add(this.txtG1Email);
			this.grpGuardian1.Controls.Add(this.chkG1ParentalResponsibility);
			this.grpGuardian1.Controls.Add(this.tableLayoutPanel1);
			this.grpGuardian1.Controls.Add(this.txtG1Home);
			this.grpGuardian1.Controls.Add(this.lblG1Home);
			this.grpGuardian1.Controls.Add(this.txtG1Work);
			this.grpGuardian1.Controls.Add(this.lblG1Work);
			this.grpGuardian1.Controls.Add(this.txtG1SSN);
			this.grpGuardian1.Controls.Add(this.txtG1Address2);
			this.grpGuardian1.Controls.Add(this.lblG1Address2);
			this.grpGuardian1.Controls.Add(this.txtG1City);
			this.grpGuardian1.Controls.Add(this.txtG1PostalCode);
			this.grpGuardian1.Controls.Add(this.lblG1City);
			this.grpGuardian1.Controls.Add(this.lblG1PostalCode);
			this.grpGuardian1.Controls.Add(this.lblG1Address1);
			this.grpGuardian1.Controls.Add(this.txtG1Address1);
			this.grpGuardian1.Controls.Add(this.txtG1LastName);
			this.grpGuardian1.Controls.Add(this.txtG1FirstName);
			this.grpGuardian1.Controls.Add(this.lblG1FirstName);
			this.grpGuardian1.Controls.Add(this.lblG1LastName);
			this.grpGuardian1.Controls.Add(this.lblG1SSN);
			this.grpGuardian1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
			this.grpGuardian1.Location = new System.Drawing.Point(408, 5);
			this.grpGuardian1.Name = "grpGuardian1";
			this.grpGuardian1.Size = new System.Drawing.Size(440, 261);
			this.grpGuardian1.TabIndex = 149;
			this.grpGuardian1.TabStop = false;
			this.grpGuardian1.Text = "Guardian 1";
			// 
			// lblG1Mobile
			// 
			this.lblG1Mobile.BorderColor = System.Drawing.Color.Black;
			this.lblG1Mobile.BorderWidth = 1;
			this.lblG1Mobile.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1Mobile.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG1Mobile.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG1Mobile.Location = new System.Drawing.Point(15, 207);
			this.lblG1Mobile.Name = "lblG1Mobile";
			this.lblG1Mobile.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG1Mobile.Size = new System.Drawing.Size(68, 16);
			this.lblG1Mobile.TabIndex = 159;
			this.lblG1Mobile.Text = "SSN:";
			this.lblG1Mobile.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtG1Mobile
			// 
			this.errorProvider.SetAllowEmpty(this.txtG1Mobile, true);
			this.errorProvider.SetFieldType(this.txtG1Mobile, OPUS.UI.General.FieldType.TextBox);
			this.txtG1Mobile.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtG1Mobile.Location = new System.Drawing.Point(110, 207);
			this.txtG1Mobile.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtG1Mobile, 0);
			this.errorProvider.SetMinSize(this.txtG1Mobile, 0);
			this.txtG1Mobile.Name = "txtG1Mobile";
			this.txtG1Mobile.ReadOnly = true;
			this.txtG1Mobile.Size = new System.Drawing.Size(127, 20);
			this.txtG1Mobile.TabIndex = 160;
			// 
			// lblG1Email
			// 
			this.lblG1Email.BorderColor = System.Drawing.Color.Black;
			this.lblG1Email.BorderWidth = 1;
			this.lblG1Email.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1Email.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG1Email.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG1Email.Location = new System.Drawing.Point(15, 229);
			this.lblG1Email.Name = "lblG1Email";
			this.lblG1Email.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG1Email.Size = new System.Drawing.Size(68, 16);
			this.lblG1Email.TabIndex = 172;
			this.lblG1Email.Text = "E-mail:";
			this.lblG1Email.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// chkG1ParentalResponsibility
			// 
			this.chkG1ParentalResponsibility.AutoSize = true;
			this.chkG1ParentalResponsibility.DockingControl = null;
			this.chkG1ParentalResponsibility.Enabled = false;
			this.chkG1ParentalResponsibility.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkG1ParentalResponsibility.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkG1ParentalResponsibility.Location = new System.Drawing.Point(250, 72);
			this.chkG1ParentalResponsibility.Name = "chkG1ParentalResponsibility";
			this.chkG1ParentalResponsibility.Size = new System.Drawing.Size(130, 17);
			this.chkG1ParentalResponsibility.TabIndex = 178;
			this.chkG1ParentalResponsibility.TabStop = false;
			this.chkG1ParentalResponsibility.Text = "Parental responsibility";
			this.chkG1ParentalResponsibility.ThreeState = true;
			this.chkG1ParentalResponsibility.Visible = false;
			// 
			// txtG1Email
			// 
			this.errorProvider.SetAllowEmpty(this.txtG1Email, true);
			this.errorProvider.SetFieldType(this.txtG1Email, OPUS.UI.General.FieldType.TextBox);
			this.txtG1Email.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtG1Email.Location = new System.Drawing.Point(110, 229);
			this.errorProvider.SetMaxSize(this.txtG1Email, 0);
			this.errorProvider.SetMinSize(this.txtG1Email, 0);
			this.txtG1Email.Name = "txtG1Email";
			this.txtG1Email.ReadOnly = true;
			this.txtG1Email.Size = new System.Drawing.Size(272, 20);
			this.txtG1Email.TabIndex = 173;
			// 
			// tableLayoutPanel1
			// 
			this.tableLayoutPanel1.ColumnCount = 2;
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableLayoutPanel1.Controls.Add(this.chkGuardian1HasAccess, 1, 0);
			this.tableLayoutPanel1.Controls.Add(this.chkInvoice1, 0, 0);
			this.tableLayoutPanel1.Controls.Add(this.chkPhone1, 0, 1);
			this.tableLayoutPanel1.Controls.Add(this.chkGuardianSMS1, 1, 1);
			this.tableLayoutPanel1.Location = new System.Drawing.Point(243, 162);
			this.tableLayoutPanel1.Name = "tableLayoutPanel1";
			this.tableLayoutPanel1.RowCount = 2;
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel1.Size = new System.Drawing.Size(191, 42);
			this.tableLayoutPanel1.TabIndex = 158;
			// 
			// chkGuardian1HasAccess
			// 
			this.chkGuardian1HasAccess.AutoSize = true;
			this.chkGuardian1HasAccess.DockingControl = null;
			this.chkGuardian1HasAccess.Enabled = false;
			this.chkGuardian1HasAccess.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkGuardian1HasAccess.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkGuardian1HasAccess.Location = new System.Drawing.Point(70, 3);
			this.chkGuardian1HasAccess.Name = "chkGuardian1HasAccess";
			this.chkGuardian1HasAccess.Size = new System.Drawing.Size(82, 15);
			this.chkGuardian1HasAccess.TabIndex = 158;
			this.chkGuardian1HasAccess.TabStop = false;
			this.chkGuardian1HasAccess.Text = "Has access";
			// 
			// chkGuardianSMS1
			// 
			this.chkGuardianSMS1.AutoSize = true;
			this.chkGuardianSMS1.DockingControl = null;
			this.chkGuardianSMS1.Enabled = false;
			this.chkGuardianSMS1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkGuardianSMS1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkGuardianSMS1.Location = new System.Drawing.Point(70, 24);
			this.chkGuardianSMS1.Name = "chkGuardianSMS1";
			this.chkGuardianSMS1.Size = new System.Drawing.Size(49, 15);
			this.chkGuardianSMS1.TabIndex = 159;
			this.chkGuardianSMS1.TabStop = false;
			this.chkGuardianSMS1.Text = "SMS";
			// 
			// chkInvoice1
			// 
			this.chkInvoice1.AutoSize = true;
			this.chkInvoice1.DockingControl = null;
			this.chkInvoice1.Enabled = false;
			this.chkInvoice1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkInvoice1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkInvoice1.Location = new System.Drawing.Point(3, 3);
			this.chkInvoice1.Name = "chkInvoice1";
			this.chkInvoice1.Size = new System.Drawing.Size(61, 15);
			this.chkInvoice1.TabIndex = 156;
			this.chkInvoice1.TabStop = false;
			this.chkInvoice1.Text = "Invoice";
			// 
			// chkPhone1
			// 
			this.chkPhone1.AutoSize = true;
			this.chkPhone1.DockingControl = null;
			this.chkPhone1.Enabled = false;
			this.chkPhone1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkPhone1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkPhone1.Location = new System.Drawing.Point(3, 24);
			this.chkPhone1.Name = "chkPhone1";
			this.chkPhone1.Size = new System.Drawing.Size(57, 15);
			this.chkPhone1.TabIndex = 157;
			this.chkPhone1.TabStop = false;
			this.chkPhone1.Text = "Phone";
			// 
			// txtG1Home
			// 
			this.errorProvider.SetAllowEmpty(this.txtG1Home, true);
			this.errorProvider.SetFieldType(this.txtG1Home, OPUS.UI.General.FieldType.TextBox);
			this.txtG1Home.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtG1Home.Location = new System.Drawing.Point(110, 184);
			this.txtG1Home.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtG1Home, 0);
			this.errorProvider.SetMinSize(this.txtG1Home, 0);
			this.txtG1Home.Name = "txtG1Home";
			this.txtG1Home.ReadOnly = true;
			this.txtG1Home.Size = new System.Drawing.Size(127, 20);
			this.txtG1Home.TabIndex = 155;
			// 
			// lblG1Home
			// 
			this.lblG1Home.BorderColor = System.Drawing.Color.Black;
			this.lblG1Home.BorderWidth = 1;
			this.lblG1Home.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1Home.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG1Home.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG1Home.Location = new System.Drawing.Point(15, 184);
			this.lblG1Home.Name = "lblG1Home";
			this.lblG1Home.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG1Home.Size = new System.Drawing.Size(68, 16);
			this.lblG1Home.TabIndex = 154;
			this.lblG1Home.Text = "SSN:";
			this.lblG1Home.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtG1Work
			// 
			this.errorProvider.SetAllowEmpty(this.txtG1Work, true);
			this.errorProvider.SetFieldType(this.txtG1Work, OPUS.UI.General.FieldType.TextBox);
			this.txtG1Work.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtG1Work.Location = new System.Drawing.Point(110, 162);
			this.txtG1Work.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtG1Work, 0);
			this.errorProvider.SetMinSize(this.txtG1Work, 0);
			this.txtG1Work.Name = "txtG1Work";
			this.txtG1Work.ReadOnly = true;
			this.txtG1Work.Size = new System.Drawing.Size(127, 20);
			this.txtG1Work.TabIndex = 153;
			// 
			// lblG1Work
			// 
			this.lblG1Work.BorderColor = System.Drawing.Color.Black;
			this.lblG1Work.BorderWidth = 1;
			this.lblG1Work.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1Work.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG1Work.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG1Work.Location = new System.Drawing.Point(15, 162);
			this.lblG1Work.Name = "lblG1Work";
			this.lblG1Work.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG1Work.Size = new System.Drawing.Size(68, 16);
			this.lblG1Work.TabIndex = 152;
			this.lblG1Work.Text = "SSN:";
			this.lblG1Work.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtG1SSN
			// 
			this.errorProvider.SetAllowEmpty(this.txtG1SSN, true);
			this.errorProvider.SetFieldType(this.txtG1SSN, OPUS.UI.General.FieldType.TextBox);
			this.txtG1SSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtG1SSN.Location = new System.Drawing.Point(110, 70);
			this.txtG1SSN.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtG1SSN, 0);
			this.errorProvider.SetMinSize(this.txtG1SSN, 0);
			this.txtG1SSN.Name = "txtG1SSN";
			this.txtG1SSN.ReadOnly = true;
			this.txtG1SSN.Size = new System.Drawing.Size(127, 20);
			this.txtG1SSN.TabIndex = 151;
			// 
			// txtG1Address2
			// 
			this.errorProvider.SetAllowEmpty(this.txtG1Address2, true);
			this.errorProvider.SetFieldType(this.txtG1Address2, OPUS.UI.General.FieldType.TextBox);
			this.txtG1Address2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG1Address2.Location = new System.Drawing.Point(110, 116);
			this.errorProvider.SetMaxSize(this.txtG1Address2, 0);
			this.errorProvider.SetMinSize(this.txtG1Address2, 0);
			this.txtG1Address2.Name = "txtG1Address2";
			this.txtG1Address2.ReadOnly = true;
			this.txtG1Address2.Size = new System.Drawing.Size(272, 20);
			this.txtG1Address2.TabIndex = 58;
			// 
			// lblG1Address2
			// 
			this.lblG1Address2.BorderColor = System.Drawing.Color.Black;
			this.lblG1Address2.BorderWidth = 1;
			this.lblG1Address2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1Address2.Location = new System.Drawing.Point(15, 121);
			this.lblG1Address2.Name = "lblG1Address2";
			this.lblG1Address2.Size = new System.Drawing.Size(87, 13);
			this.lblG1Address2.TabIndex = 61;
			this.lblG1Address2.Text = "Address 2:";
			// 
			// txtG1City
			// 
			this.errorProvider.SetAllowEmpty(this.txtG1City, true);
			this.errorProvider.SetFieldType(this.txtG1City, OPUS.UI.General.FieldType.TextBox);
			this.txtG1City.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG1City.Location = new System.Drawing.Point(234, 138);
			this.errorProvider.SetMaxSize(this.txtG1City, 0);
			this.errorProvider.SetMinSize(this.txtG1City, 0);
			this.txtG1City.Name = "txtG1City";
			this.txtG1City.ReadOnly = true;
			this.txtG1City.Size = new System.Drawing.Size(148, 20);
			this.txtG1City.TabIndex = 60;
			// 
			// txtG1PostalCode
			// 
			this.txtG1PostalCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG1PostalCode.Location = new System.Drawing.Point(110, 138);
			this.txtG1PostalCode.Name = "txtG1PostalCode";
			this.txtG1PostalCode.ReadOnly = true;
			this.txtG1PostalCode.Size = new System.Drawing.Size(54, 20);
			this.txtG1PostalCode.TabIndex = 59;
			// 
			// lblG1City
			// 
			this.lblG1City.BorderColor = System.Drawing.Color.Black;
			this.lblG1City.BorderWidth = 1;
			this.lblG1City.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1City.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG1City.Location = new System.Drawing.Point(173, 143);
			this.lblG1City.Name = "lblG1City";
			this.lblG1City.Size = new System.Drawing.Size(85, 17);
			this.lblG1City.TabIndex = 56;
			this.lblG1City.Text = "Sted";
			// 
			// lblG1PostalCode
			// 
			this.lblG1PostalCode.BorderColor = System.Drawing.Color.Black;
			this.lblG1PostalCode.BorderWidth = 1;
			this.lblG1PostalCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1PostalCode.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG1PostalCode.Location = new System.Drawing.Point(15, 142);
			this.lblG1PostalCode.Name = "lblG1PostalCode";
			this.lblG1PostalCode.Size = new System.Drawing.Size(85, 17);
			this.lblG1PostalCode.TabIndex = 55;
			this.lblG1PostalCode.Text = "Post code:";
			// 
			// lblG1Address1
			// 
			this.lblG1Address1.BorderColor = System.Drawing.Color.Black;
			this.lblG1Address1.BorderWidth = 1;
			this.lblG1Address1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1Address1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG1Address1.Location = new System.Drawing.Point(15, 98);
			this.lblG1Address1.Name = "lblG1Address1";
			this.lblG1Address1.Size = new System.Drawing.Size(72, 16);
			this.lblG1Address1.TabIndex = 54;
			this.lblG1Address1.Text = "Address 1:";
			// 
			// txtG1Address1
			// 
			this.errorProvider.SetAllowEmpty(this.txtG1Address1, true);
			this.errorProvider.SetFieldType(this.txtG1Address1, OPUS.UI.General.FieldType.TextBox);
			this.txtG1Address1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG1Address1.Location = new System.Drawing.Point(110, 94);
			this.txtG1Address1.MaxLength = 50;
			this.errorProvider.SetMaxSize(this.txtG1Address1, 0);
			this.errorProvider.SetMinSize(this.txtG1Address1, 0);
			this.txtG1Address1.Multiline = true;
			this.txtG1Address1.Name = "txtG1Address1";
			this.txtG1Address1.ReadOnly = true;
			this.txtG1Address1.Size = new System.Drawing.Size(272, 20);
			this.txtG1Address1.TabIndex = 57;
			this.txtG1Address1.UppercaseOff = false;
			this.txtG1Address1.UppercaseOnlyFirstWord = false;
			// 
			// txtG1LastName
			// 
			this.txtG1LastName.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtG1LastName, true);
			this.txtG1LastName.Anchor = ((System.Windows.Forms.AnchorStyles) (((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtG1LastName.BackColor = System.Drawing.SystemColors.Control;
			this.txtG1LastName.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtG1LastName, OPUS.UI.General.FieldType.TextBox);
			this.txtG1LastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG1LastName.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtG1LastName.Location = new System.Drawing.Point(110, 45);
			this.txtG1LastName.MaxLength = 50;
			this.errorProvider.SetMaxSize(this.txtG1LastName, 0);
			this.errorProvider.SetMinSize(this.txtG1LastName, 0);
			this.txtG1LastName.Name = "txtG1LastName";
			this.txtG1LastName.ReadOnly = true;
			this.txtG1LastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtG1LastName.Size = new System.Drawing.Size(272, 20);
			this.txtG1LastName.TabIndex = 49;
			this.txtG1LastName.UppercaseOff = false;
			this.txtG1LastName.UppercaseOnlyFirstWord = false;
			// 
			// txtG1FirstName
			// 
			this.txtG1FirstName.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtG1FirstName, true);
			this.txtG1FirstName.Anchor = ((System.Windows.Forms.AnchorStyles) (((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtG1FirstName.BackColor = System.Drawing.SystemColors.Control;
			this.txtG1FirstName.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtG1FirstName, OPUS.UI.General.FieldType.TextBox);
			this.txtG1FirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG1FirstName.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtG1FirstName.Location = new System.Drawing.Point(110, 23);
			this.txtG1FirstName.MaxLength = 50;
			this.errorProvider.SetMaxSize(this.txtG1FirstName, 0);
			this.errorProvider.SetMinSize(this.txtG1FirstName, 0);
			this.txtG1FirstName.Name = "txtG1FirstName";
			this.txtG1FirstName.ReadOnly = true;
			this.txtG1FirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtG1FirstName.Size = new System.Drawing.Size(272, 20);
			this.txtG1FirstName.TabIndex = 48;
			this.txtG1FirstName.UppercaseOff = false;
			this.txtG1FirstName.UppercaseOnlyFirstWord = false;
			// 
			// lblG1FirstName
			// 
			this.lblG1FirstName.BorderColor = System.Drawing.Color.Black;
			this.lblG1FirstName.BorderWidth = 1;
			this.lblG1FirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1FirstName.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG1FirstName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG1FirstName.Location = new System.Drawing.Point(15, 25);
			this.lblG1FirstName.Name = "lblG1FirstName";
			this.lblG1FirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG1FirstName.Size = new System.Drawing.Size(100, 16);
			this.lblG1FirstName.TabIndex = 52;
			this.lblG1FirstName.Text = "First name:";
			// 
			// lblG1LastName
			// 
			this.lblG1LastName.BorderColor = System.Drawing.Color.Black;
			this.lblG1LastName.BorderWidth = 1;
			this.lblG1LastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1LastName.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG1LastName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG1LastName.Location = new System.Drawing.Point(15, 48);
			this.lblG1LastName.Name = "lblG1LastName";
			this.lblG1LastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG1LastName.Size = new System.Drawing.Size(100, 16);
			this.lblG1LastName.TabIndex = 51;
			this.lblG1LastName.Text = "Last name:";
			// 
			// lblG1SSN
			// 
			this.lblG1SSN.BorderColor = System.Drawing.Color.Black;
			this.lblG1SSN.BorderWidth = 1;
			this.lblG1SSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG1SSN.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG1SSN.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG1SSN.Location = new System.Drawing.Point(15, 71);
			this.lblG1SSN.Name = "lblG1SSN";
			this.lblG1SSN.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG1SSN.Size = new System.Drawing.Size(95, 16);
			this.lblG1SSN.TabIndex = 53;
			this.lblG1SSN.Text = "SSN:";
			this.lblG1SSN.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtSSN
			// 
			this.errorProvider.SetAllowEmpty(this.txtSSN, true);
			this.tableLayoutPanel4.SetColumnSpan(this.txtSSN, 3);
			this.txtSSN.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtSSN, OPUS.UI.General.FieldType.TextBox);
			this.txtSSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtSSN.Location = new System.Drawing.Point(89, 53);
			this.txtSSN.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtSSN, 0);
			this.errorProvider.SetMinSize(this.txtSSN, 0);
			this.txtSSN.Name = "txtSSN";
			this.txtSSN.ReadOnly = true;
			this.txtSSN.Size = new System.Drawing.Size(271, 20);
			this.txtSSN.TabIndex = 150;
			// 
			// grpGuardian2
			// 
			this.grpGuardian2.Controls.Add(this.lblG2Mobile);
			this.grpGuardian2.Controls.Add(this.txtG2Mobile);
			this.grpGuardian2.Controls.Add(this.lblG2Email);
			this.grpGuardian2.Controls.Add(this.txtG2Email);
			this.grpGuardian2.Controls.Add(this.chkG2ParentalResponsibility);
			this.grpGuardian2.Controls.Add(this.tableLayoutPanel2);
			this.grpGuardian2.Controls.Add(this.txtG2Home);
			this.grpGuardian2.Controls.Add(this.lblG2Home);
			this.grpGuardian2.Controls.Add(this.txtG2Work);
			this.grpGuardian2.Controls.Add(this.lblG2Work);
			this.grpGuardian2.Controls.Add(this.txtG2SSN);
			this.grpGuardian2.Controls.Add(this.txtG2Address2);
			this.grpGuardian2.Controls.Add(this.lblG2Address2);
			this.grpGuardian2.Controls.Add(this.txtG2City);
			this.grpGuardian2.Controls.Add(this.txtG2PostalCode);
			this.grpGuardian2.Controls.Add(this.lblG2City);
			this.grpGuardian2.Controls.Add(this.lblG2PostalCode);
			this.grpGuardian2.Controls.Add(this.lblG2Address1);
			this.grpGuardian2.Controls.Add(this.txtG2Address1);
			this.grpGuardian2.Controls.Add(this.txtG2LastName);
			this.grpGuardian2.Controls.Add(this.txtG2FirstName);
			this.grpGuardian2.Controls.Add(this.lblG2FirstName);
			this.grpGuardian2.Controls.Add(this.lblG2LastName);
			this.grpGuardian2.Controls.Add(this.lblG2SSN);
			this.grpGuardian2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
			this.grpGuardian2.Location = new System.Drawing.Point(408, 268);
			this.grpGuardian2.Name = "grpGuardian2";
			this.grpGuardian2.Size = new System.Drawing.Size(440, 261);
			this.grpGuardian2.TabIndex = 151;
			this.grpGuardian2.TabStop = false;
			this.grpGuardian2.Text = "Guardian 2";
			// 
			// lblG2Mobile
			// 
			this.lblG2Mobile.BorderColor = System.Drawing.Color.Black;
			this.lblG2Mobile.BorderWidth = 1;
			this.lblG2Mobile.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2Mobile.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG2Mobile.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG2Mobile.Location = new System.Drawing.Point(15, 207);
			this.lblG2Mobile.Name = "lblG2Mobile";
			this.lblG2Mobile.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG2Mobile.Size = new System.Drawing.Size(68, 16);
			this.lblG2Mobile.TabIndex = 160;
			this.lblG2Mobile.Text = "SSN:";
			this.lblG2Mobile.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtG2Mobile
			// 
			this.errorProvider.SetAllowEmpty(this.txtG2Mobile, true);
			this.errorProvider.SetFieldType(this.txtG2Mobile, OPUS.UI.General.FieldType.TextBox);
			this.txtG2Mobile.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtG2Mobile.Location = new System.Drawing.Point(110, 207);
			this.txtG2Mobile.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtG2Mobile, 0);
			this.errorProvider.SetMinSize(this.txtG2Mobile, 0);
			this.txtG2Mobile.Name = "txtG2Mobile";
			this.txtG2Mobile.ReadOnly = true;
			this.txtG2Mobile.Size = new System.Drawing.Size(127, 20);
			this.txtG2Mobile.TabIndex = 159;
			// 
			// lblG2Email
			// 
			this.lblG2Email.BorderColor = System.Drawing.Color.Black;
			this.lblG2Email.BorderWidth = 1;
			this.lblG2Email.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2Email.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG2Email.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG2Email.Location = new System.Drawing.Point(15, 229);
			this.lblG2Email.Name = "lblG2Email";
			this.lblG2Email.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG2Email.Size = new System.Drawing.Size(68, 16);
			this.lblG2Email.TabIndex = 174;
			this.lblG2Email.Text = "E-mail:";
			this.lblG2Email.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// chkG2ParentalResponsibility
			// 
			this.chkG2ParentalResponsibility.AutoSize = true;
			this.chkG2ParentalResponsibility.DockingControl = null;
			this.chkG2ParentalResponsibility.Enabled = false;
			this.chkG2ParentalResponsibility.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkG2ParentalResponsibility.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkG2ParentalResponsibility.Location = new System.Drawing.Point(250, 72);
			this.chkG2ParentalResponsibility.Name = "chkG2ParentalResponsibility";
			this.chkG2ParentalResponsibility.Size = new System.Drawing.Size(130, 17);
			this.chkG2ParentalResponsibility.TabIndex = 179;
			this.chkG2ParentalResponsibility.TabStop = false;
			this.chkG2ParentalResponsibility.Text = "Parental responsibility";
			this.chkG2ParentalResponsibility.ThreeState = true;
			this.chkG2ParentalResponsibility.Visible = false;
			// 
			// txtG2Email
			// 
			this.errorProvider.SetAllowEmpty(this.txtG2Email, true);
			this.errorProvider.SetFieldType(this.txtG2Email, OPUS.UI.General.FieldType.TextBox);
			this.txtG2Email.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtG2Email.Location = new System.Drawing.Point(110, 229);
			this.errorProvider.SetMaxSize(this.txtG2Email, 0);
			this.errorProvider.SetMinSize(this.txtG2Email, 0);
			this.txtG2Email.Name = "txtG2Email";
			this.txtG2Email.ReadOnly = true;
			this.txtG2Email.Size = new System.Drawing.Size(272, 20);
			this.txtG2Email.TabIndex = 175;
			// 
			// tableLayoutPanel2
			// 
			this.tableLayoutPanel2.ColumnCount = 2;
			this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableLayoutPanel2.Controls.Add(this.chkGuardian2HasAccess, 1, 0);
			this.tableLayoutPanel2.Controls.Add(this.chkInvoice2, 0, 0);
			this.tableLayoutPanel2.Controls.Add(this.chkPhone2, 0, 1);
			this.tableLayoutPanel2.Controls.Add(this.chkGuardianSMS2, 1, 1);
			this.tableLayoutPanel2.Location = new System.Drawing.Point(243, 162);
			this.tableLayoutPanel2.Name = "tableLayoutPanel2";
			this.tableLayoutPanel2.RowCount = 2;
			this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.tableLayoutPanel2.Size = new System.Drawing.Size(191, 42);
			this.tableLayoutPanel2.TabIndex = 158;
			// 
			// chkGuardian2HasAccess
			// 
			this.chkGuardian2HasAccess.AutoSize = true;
			this.chkGuardian2HasAccess.DockingControl = null;
			this.chkGuardian2HasAccess.Enabled = false;
			this.chkGuardian2HasAccess.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkGuardian2HasAccess.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkGuardian2HasAccess.Location = new System.Drawing.Point(70, 3);
			this.chkGuardian2HasAccess.Name = "chkGuardian2HasAccess";
			this.chkGuardian2HasAccess.Size = new System.Drawing.Size(82, 15);
			this.chkGuardian2HasAccess.TabIndex = 158;
			this.chkGuardian2HasAccess.TabStop = false;
			this.chkGuardian2HasAccess.Text = "Has access";
			// 
			// chkGuardianSMS2
			// 
			this.chkGuardianSMS2.AutoSize = true;
			this.chkGuardianSMS2.DockingControl = null;
			this.chkGuardianSMS2.Enabled = false;
			this.chkGuardianSMS2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkGuardianSMS2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkGuardianSMS2.Location = new System.Drawing.Point(70, 24);
			this.chkGuardianSMS2.Name = "chkGuardianSMS2";
			this.chkGuardianSMS2.Size = new System.Drawing.Size(49, 15);
			this.chkGuardianSMS2.TabIndex = 159;
			this.chkGuardianSMS2.TabStop = false;
			this.chkGuardianSMS2.Text = "SMS";
			// 
			// chkInvoice2
			// 
			this.chkInvoice2.AutoSize = true;
			this.chkInvoice2.DockingControl = null;
			this.chkInvoice2.Enabled = false;
			this.chkInvoice2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkInvoice2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkInvoice2.Location = new System.Drawing.Point(3, 3);
			this.chkInvoice2.Name = "chkInvoice2";
			this.chkInvoice2.Size = new System.Drawing.Size(61, 15);
			this.chkInvoice2.TabIndex = 156;
			this.chkInvoice2.TabStop = false;
			this.chkInvoice2.Text = "Invoice";
			// 
			// chkPhone2
			// 
			this.chkPhone2.AutoSize = true;
			this.chkPhone2.DockingControl = null;
			this.chkPhone2.Enabled = false;
			this.chkPhone2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkPhone2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkPhone2.Location = new System.Drawing.Point(3, 24);
			this.chkPhone2.Name = "chkPhone2";
			this.chkPhone2.Size = new System.Drawing.Size(57, 15);
			this.chkPhone2.TabIndex = 157;
			this.chkPhone2.TabStop = false;
			this.chkPhone2.Text = "Phone";
			// 
			// txtG2Home
			// 
			this.errorProvider.SetAllowEmpty(this.txtG2Home, true);
			this.errorProvider.SetFieldType(this.txtG2Home, OPUS.UI.General.FieldType.TextBox);
			this.txtG2Home.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtG2Home.Location = new System.Drawing.Point(110, 185);
			this.txtG2Home.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtG2Home, 0);
			this.errorProvider.SetMinSize(this.txtG2Home, 0);
			this.txtG2Home.Name = "txtG2Home";
			this.txtG2Home.ReadOnly = true;
			this.txtG2Home.Size = new System.Drawing.Size(127, 20);
			this.txtG2Home.TabIndex = 155;
			// 
			// lblG2Home
			// 
			this.lblG2Home.BorderColor = System.Drawing.Color.Black;
			this.lblG2Home.BorderWidth = 1;
			this.lblG2Home.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2Home.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG2Home.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG2Home.Location = new System.Drawing.Point(15, 185);
			this.lblG2Home.Name = "lblG2Home";
			this.lblG2Home.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG2Home.Size = new System.Drawing.Size(68, 16);
			this.lblG2Home.TabIndex = 154;
			this.lblG2Home.Text = "SSN:";
			this.lblG2Home.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtG2Work
			// 
			this.errorProvider.SetAllowEmpty(this.txtG2Work, true);
			this.errorProvider.SetFieldType(this.txtG2Work, OPUS.UI.General.FieldType.TextBox);
			this.txtG2Work.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtG2Work.Location = new System.Drawing.Point(110, 162);
			this.txtG2Work.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtG2Work, 0);
			this.errorProvider.SetMinSize(this.txtG2Work, 0);
			this.txtG2Work.Name = "txtG2Work";
			this.txtG2Work.ReadOnly = true;
			this.txtG2Work.Size = new System.Drawing.Size(127, 20);
			this.txtG2Work.TabIndex = 153;
			// 
			// lblG2Work
			// 
			this.lblG2Work.BorderColor = System.Drawing.Color.Black;
			this.lblG2Work.BorderWidth = 1;
			this.lblG2Work.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2Work.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG2Work.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG2Work.Location = new System.Drawing.Point(15, 162);
			this.lblG2Work.Name = "lblG2Work";
			this.lblG2Work.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG2Work.Size = new System.Drawing.Size(68, 16);
			this.lblG2Work.TabIndex = 152;
			this.lblG2Work.Text = "SSN:";
			this.lblG2Work.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtG2SSN
			// 
			this.errorProvider.SetAllowEmpty(this.txtG2SSN, true);
			this.errorProvider.SetFieldType(this.txtG2SSN, OPUS.UI.General.FieldType.TextBox);
			this.txtG2SSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtG2SSN.Location = new System.Drawing.Point(110, 70);
			this.txtG2SSN.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtG2SSN, 0);
			this.errorProvider.SetMinSize(this.txtG2SSN, 0);
			this.txtG2SSN.Name = "txtG2SSN";
			this.txtG2SSN.ReadOnly = true;
			this.txtG2SSN.Size = new System.Drawing.Size(127, 20);
			this.txtG2SSN.TabIndex = 151;
			// 
			// txtG2Address2
			// 
			this.errorProvider.SetAllowEmpty(this.txtG2Address2, true);
			this.errorProvider.SetFieldType(this.txtG2Address2, OPUS.UI.General.FieldType.TextBox);
			this.txtG2Address2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG2Address2.Location = new System.Drawing.Point(110, 116);
			this.errorProvider.SetMaxSize(this.txtG2Address2, 0);
			this.errorProvider.SetMinSize(this.txtG2Address2, 0);
			this.txtG2Address2.Name = "txtG2Address2";
			this.txtG2Address2.ReadOnly = true;
			this.txtG2Address2.Size = new System.Drawing.Size(272, 20);
			this.txtG2Address2.TabIndex = 58;
			// 
			// lblG2Address2
			// 
			this.lblG2Address2.BorderColor = System.Drawing.Color.Black;
			this.lblG2Address2.BorderWidth = 1;
			this.lblG2Address2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2Address2.Location = new System.Drawing.Point(15, 121);
			this.lblG2Address2.Name = "lblG2Address2";
			this.lblG2Address2.Size = new System.Drawing.Size(87, 13);
			this.lblG2Address2.TabIndex = 61;
			this.lblG2Address2.Text = "Address 2:";
			// 
			// txtG2City
			// 
			this.errorProvider.SetAllowEmpty(this.txtG2City, true);
			this.errorProvider.SetFieldType(this.txtG2City, OPUS.UI.General.FieldType.TextBox);
			this.txtG2City.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG2City.Location = new System.Drawing.Point(234, 138);
			this.errorProvider.SetMaxSize(this.txtG2City, 0);
			this.errorProvider.SetMinSize(this.txtG2City, 0);
			this.txtG2City.Name = "txtG2City";
			this.txtG2City.ReadOnly = true;
			this.txtG2City.Size = new System.Drawing.Size(148, 20);
			this.txtG2City.TabIndex = 60;
			// 
			// txtG2PostalCode
			// 
			this.txtG2PostalCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG2PostalCode.Location = new System.Drawing.Point(110, 138);
			this.txtG2PostalCode.Name = "txtG2PostalCode";
			this.txtG2PostalCode.ReadOnly = true;
			this.txtG2PostalCode.Size = new System.Drawing.Size(54, 20);
			this.txtG2PostalCode.TabIndex = 59;
			// 
			// lblG2City
			// 
			this.lblG2City.BorderColor = System.Drawing.Color.Black;
			this.lblG2City.BorderWidth = 1;
			this.lblG2City.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2City.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG2City.Location = new System.Drawing.Point(173, 143);
			this.lblG2City.Name = "lblG2City";
			this.lblG2City.Size = new System.Drawing.Size(85, 17);
			this.lblG2City.TabIndex = 56;
			this.lblG2City.Text = "Sted";
			// 
			// lblG2PostalCode
			// 
			this.lblG2PostalCode.BorderColor = System.Drawing.Color.Black;
			this.lblG2PostalCode.BorderWidth = 1;
			this.lblG2PostalCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2PostalCode.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG2PostalCode.Location = new System.Drawing.Point(15, 142);
			this.lblG2PostalCode.Name = "lblG2PostalCode";
			this.lblG2PostalCode.Size = new System.Drawing.Size(85, 17);
			this.lblG2PostalCode.TabIndex = 55;
			this.lblG2PostalCode.Text = "Post code:";
			// 
			// lblG2Address1
			// 
			this.lblG2Address1.BorderColor = System.Drawing.Color.Black;
			this.lblG2Address1.BorderWidth = 1;
			this.lblG2Address1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2Address1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG2Address1.Location = new System.Drawing.Point(15, 98);
			this.lblG2Address1.Name = "lblG2Address1";
			this.lblG2Address1.Size = new System.Drawing.Size(72, 16);
			this.lblG2Address1.TabIndex = 54;
			this.lblG2Address1.Text = "Address 1:";
			// 
			// txtG2Address1
			// 
			this.errorProvider.SetAllowEmpty(this.txtG2Address1, true);
			this.errorProvider.SetFieldType(this.txtG2Address1, OPUS.UI.General.FieldType.TextBox);
			this.txtG2Address1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG2Address1.Location = new System.Drawing.Point(110, 94);
			this.txtG2Address1.MaxLength = 50;
			this.errorProvider.SetMaxSize(this.txtG2Address1, 0);
			this.errorProvider.SetMinSize(this.txtG2Address1, 0);
			this.txtG2Address1.Multiline = true;
			this.txtG2Address1.Name = "txtG2Address1";
			this.txtG2Address1.ReadOnly = true;
			this.txtG2Address1.Size = new System.Drawing.Size(272, 20);
			this.txtG2Address1.TabIndex = 57;
			this.txtG2Address1.UppercaseOff = false;
			this.txtG2Address1.UppercaseOnlyFirstWord = false;
			// 
			// txtG2LastName
			// 
			this.txtG2LastName.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtG2LastName, true);
			this.txtG2LastName.Anchor = ((System.Windows.Forms.AnchorStyles) (((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtG2LastName.BackColor = System.Drawing.SystemColors.Control;
			this.txtG2LastName.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtG2LastName, OPUS.UI.General.FieldType.TextBox);
			this.txtG2LastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG2LastName.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtG2LastName.Location = new System.Drawing.Point(110, 45);
			this.txtG2LastName.MaxLength = 50;
			this.errorProvider.SetMaxSize(this.txtG2LastName, 0);
			this.errorProvider.SetMinSize(this.txtG2LastName, 0);
			this.txtG2LastName.Name = "txtG2LastName";
			this.txtG2LastName.ReadOnly = true;
			this.txtG2LastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtG2LastName.Size = new System.Drawing.Size(272, 20);
			this.txtG2LastName.TabIndex = 49;
			this.txtG2LastName.UppercaseOff = false;
			this.txtG2LastName.UppercaseOnlyFirstWord = false;
			// 
			// txtG2FirstName
			// 
			this.txtG2FirstName.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtG2FirstName, true);
			this.txtG2FirstName.Anchor = ((System.Windows.Forms.AnchorStyles) (((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtG2FirstName.BackColor = System.Drawing.SystemColors.Control;
			this.txtG2FirstName.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtG2FirstName, OPUS.UI.General.FieldType.TextBox);
			this.txtG2FirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtG2FirstName.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtG2FirstName.Location = new System.Drawing.Point(110, 23);
			this.txtG2FirstName.MaxLength = 50;
			this.errorProvider.SetMaxSize(this.txtG2FirstName, 0);
			this.errorProvider.SetMinSize(this.txtG2FirstName, 0);
			this.txtG2FirstName.Name = "txtG2FirstName";
			this.txtG2FirstName.ReadOnly = true;
			this.txtG2FirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtG2FirstName.Size = new System.Drawing.Size(272, 20);
			this.txtG2FirstName.TabIndex = 48;
			this.txtG2FirstName.UppercaseOff = false;
			this.txtG2FirstName.UppercaseOnlyFirstWord = false;
			// 
			// lblG2FirstName
			// 
			this.lblG2FirstName.BorderColor = System.Drawing.Color.Black;
			this.lblG2FirstName.BorderWidth = 1;
			this.lblG2FirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2FirstName.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG2FirstName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG2FirstName.Location = new System.Drawing.Point(15, 25);
			this.lblG2FirstName.Name = "lblG2FirstName";
			this.lblG2FirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG2FirstName.Size = new System.Drawing.Size(100, 16);
			this.lblG2FirstName.TabIndex = 52;
			this.lblG2FirstName.Text = "First name:";
			// 
			// lblG2LastName
			// 
			this.lblG2LastName.BorderColor = System.Drawing.Color.Black;
			this.lblG2LastName.BorderWidth = 1;
			this.lblG2LastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2LastName.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG2LastName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG2LastName.Location = new System.Drawing.Point(15, 48);
			this.lblG2LastName.Name = "lblG2LastName";
			this.lblG2LastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG2LastName.Size = new System.Drawing.Size(100, 16);
			this.lblG2LastName.TabIndex = 51;
			this.lblG2LastName.Text = "Last name:";
			// 
			// lblG2SSN
			// 
			this.lblG2SSN.BorderColor = System.Drawing.Color.Black;
			this.lblG2SSN.BorderWidth = 1;
			this.lblG2SSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblG2SSN.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblG2SSN.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblG2SSN.Location = new System.Drawing.Point(15, 71);
			this.lblG2SSN.Name = "lblG2SSN";
			this.lblG2SSN.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblG2SSN.Size = new System.Drawing.Size(95, 16);
			this.lblG2SSN.TabIndex = 53;
			this.lblG2SSN.Text = "SSN:";
			this.lblG2SSN.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// cmdClose
			// 
			this.cmdClose.BackColor = System.Drawing.Color.Transparent;
			this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdClose.DockingControl = null;
			this.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText;
			this.cmdClose.Location = new System.Drawing.Point(783, 567);
			this.cmdClose.Name = "cmdClose";
			this.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cmdClose.Size = new System.Drawing.Size(65, 22);
			this.cmdClose.TabIndex = 152;
			this.cmdClose.Text = "&Stäng";
			this.cmdClose.UseVisualStyleBackColor = false;
			this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
			// 
			// lstDate
			// 
			this.lstDate.Anchor = ((System.Windows.Forms.AnchorStyles) ((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left))));
			this.lstDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lstDate.Location = new System.Drawing.Point(16, 440);
			this.lstDate.Name = "lstDate";
			this.lstDate.Size = new System.Drawing.Size(367, 147);
			this.lstDate.TabIndex = 153;
			this.lstDate.SelectedIndexChanged += new System.EventHandler(this.lstDate_SelectedIndexChanged);
			// 
			// lblHealthGroup
			// 
			this.lblHealthGroup.AutoSize = true;
			this.lblHealthGroup.BorderColor = System.Drawing.Color.Black;
			this.lblHealthGroup.BorderWidth = 1;
			this.lblHealthGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblHealthGroup.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblHealthGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblHealthGroup.Location = new System.Drawing.Point(114, 6);
			this.lblHealthGroup.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblHealthGroup.Name = "lblHealthGroup";
			this.lblHealthGroup.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblHealthGroup.Size = new System.Drawing.Size(70, 13);
			this.lblHealthGroup.TabIndex = 154;
			this.lblHealthGroup.Text = "HealthGroup:";
			this.lblHealthGroup.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			this.lblHealthGroup.Visible = false;
			// 
			// txtHome
			// 
			this.errorProvider.SetAllowEmpty(this.txtHome, true);
			this.errorProvider.SetFieldType(this.txtHome, OPUS.UI.General.FieldType.TextBox);
			this.txtHome.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtHome.Location = new System.Drawing.Point(69, 204);
			this.txtHome.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtHome, 0);
			this.errorProvider.SetMinSize(this.txtHome, 0);
			this.txtHome.Name = "txtHome";
			this.txtHome.ReadOnly = true;
			this.txtHome.Size = new System.Drawing.Size(127, 20);
			this.txtHome.TabIndex = 159;
			// 
			// lblHome
			// 
			this.lblHome.BorderColor = System.Drawing.Color.Black;
			this.lblHome.BorderWidth = 1;
			this.lblHome.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblHome.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblHome.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblHome.Location = new System.Drawing.Point(12, 204);
			this.lblHome.Name = "lblHome";
			this.lblHome.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblHome.Size = new System.Drawing.Size(68, 16);
			this.lblHome.TabIndex = 158;
			this.lblHome.Text = "SSN:";
			this.lblHome.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtWork
			// 
			this.errorProvider.SetAllowEmpty(this.txtWork, true);
			this.errorProvider.SetFieldType(this.txtWork, OPUS.UI.General.FieldType.TextBox);
			this.txtWork.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtWork.Location = new System.Drawing.Point(69, 182);
			this.txtWork.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtWork, 0);
			this.errorProvider.SetMinSize(this.txtWork, 0);
			this.txtWork.Name = "txtWork";
			this.txtWork.ReadOnly = true;
			this.txtWork.Size = new System.Drawing.Size(127, 20);
			this.txtWork.TabIndex = 157;
			// 
			// lblWork
			// 
			this.lblWork.BorderColor = System.Drawing.Color.Black;
			this.lblWork.BorderWidth = 1;
			this.lblWork.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblWork.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblWork.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblWork.Location = new System.Drawing.Point(12, 182);
			this.lblWork.Name = "lblWork";
			this.lblWork.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblWork.Size = new System.Drawing.Size(68, 16);
			this.lblWork.TabIndex = 156;
			this.lblWork.Text = "SSN:";
			this.lblWork.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtFax
			// 
			this.errorProvider.SetAllowEmpty(this.txtFax, true);
			this.errorProvider.SetFieldType(this.txtFax, OPUS.UI.General.FieldType.TextBox);
			this.txtFax.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtFax.Location = new System.Drawing.Point(252, 204);
			this.txtFax.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtFax, 0);
			this.errorProvider.SetMinSize(this.txtFax, 0);
			this.txtFax.Name = "txtFax";
			this.txtFax.ReadOnly = true;
			this.txtFax.Size = new System.Drawing.Size(127, 20);
			this.txtFax.TabIndex = 163;
			// 
			// lblFax
			// 
			this.lblFax.BorderColor = System.Drawing.Color.Black;
			this.lblFax.BorderWidth = 1;
			this.lblFax.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblFax.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblFax.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblFax.Location = new System.Drawing.Point(202, 204);
			this.lblFax.Name = "lblFax";
			this.lblFax.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblFax.Size = new System.Drawing.Size(68, 16);
			this.lblFax.TabIndex = 162;
			this.lblFax.Text = "SSN:";
			this.lblFax.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// lblEmail
			// 
			this.lblEmail.BorderColor = System.Drawing.Color.Black;
			this.lblEmail.BorderWidth = 1;
			this.lblEmail.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblEmail.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblEmail.Location = new System.Drawing.Point(12, 226);
			this.lblEmail.Name = "lblEmail";
			this.lblEmail.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblEmail.Size = new System.Drawing.Size(68, 16);
			this.lblEmail.TabIndex = 176;
			this.lblEmail.Text = "E-mail:";
			this.lblEmail.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtEmail
			// 
			this.errorProvider.SetAllowEmpty(this.txtEmail, true);
			this.errorProvider.SetFieldType(this.txtEmail, OPUS.UI.General.FieldType.TextBox);
			this.txtEmail.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtEmail.Location = new System.Drawing.Point(69, 226);
			this.errorProvider.SetMaxSize(this.txtEmail, 0);
			this.errorProvider.SetMinSize(this.txtEmail, 0);
			this.txtEmail.Name = "txtEmail";
			this.txtEmail.ReadOnly = true;
			this.txtEmail.Size = new System.Drawing.Size(310, 20);
			this.txtEmail.TabIndex = 177;
			// 
			// txtMobile
			// 
			this.errorProvider.SetAllowEmpty(this.txtMobile, true);
			this.errorProvider.SetFieldType(this.txtMobile, OPUS.UI.General.FieldType.TextBox);
			this.txtMobile.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtMobile.Location = new System.Drawing.Point(252, 182);
			this.txtMobile.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtMobile, 0);
			this.errorProvider.SetMinSize(this.txtMobile, 0);
			this.txtMobile.Name = "txtMobile";
			this.txtMobile.ReadOnly = true;
			this.txtMobile.Size = new System.Drawing.Size(127, 20);
			this.txtMobile.TabIndex = 161;
			// 
			// lblMobile
			// 
			this.lblMobile.BorderColor = System.Drawing.Color.Black;
			this.lblMobile.BorderWidth = 1;
			this.lblMobile.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblMobile.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblMobile.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblMobile.Location = new System.Drawing.Point(202, 182);
			this.lblMobile.Name = "lblMobile";
			this.lblMobile.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblMobile.Size = new System.Drawing.Size(68, 16);
			this.lblMobile.TabIndex = 160;
			this.lblMobile.Text = "SSN:";
			this.lblMobile.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// cboHealthGroup
			// 
			this.errorProvider.SetAllowEmpty(this.cboHealthGroup, true);
			this.cboHealthGroup.Dock = System.Windows.Forms.DockStyle.Fill;
			this.cboHealthGroup.Enabled = false;
			this.errorProvider.SetFieldType(this.cboHealthGroup, OPUS.UI.General.FieldType.TextBox);
			this.cboHealthGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.cboHealthGroup.IntegralHeight = false;
			this.cboHealthGroup.ItemHeight = 13;
			this.cboHealthGroup.Location = new System.Drawing.Point(202, 3);
			this.errorProvider.SetMaxSize(this.cboHealthGroup, 0);
			this.errorProvider.SetMinSize(this.cboHealthGroup, 0);
			this.cboHealthGroup.Name = "cboHealthGroup";
			this.cboHealthGroup.Size = new System.Drawing.Size(158, 21);
			this.cboHealthGroup.TabIndex = 164;
			this.cboHealthGroup.Visible = false;
			// 
			// lblCompanyName
			// 
			this.lblCompanyName.AutoSize = true;
			this.lblCompanyName.BorderColor = System.Drawing.Color.Black;
			this.lblCompanyName.BorderWidth = 1;
			this.lblCompanyName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblCompanyName.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblCompanyName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblCompanyName.Location = new System.Drawing.Point(114, 59);
			this.lblCompanyName.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblCompanyName.Name = "lblCompanyName";
			this.lblCompanyName.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblCompanyName.Size = new System.Drawing.Size(82, 13);
			this.lblCompanyName.TabIndex = 156;
			this.lblCompanyName.Text = "CompanyName:";
			this.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtCompanyName
			// 
			this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
			this.txtCompanyName.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.TextBox);
			this.txtCompanyName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtCompanyName.Location = new System.Drawing.Point(202, 56);
			this.txtCompanyName.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtCompanyName, 0);
			this.errorProvider.SetMinSize(this.txtCompanyName, 0);
			this.txtCompanyName.Name = "txtCompanyName";
			this.txtCompanyName.ReadOnly = true;
			this.txtCompanyName.Size = new System.Drawing.Size(158, 20);
			this.txtCompanyName.TabIndex = 157;
			// 
			// lblEmployee
			// 
			this.lblEmployee.AutoSize = true;
			this.lblEmployee.BorderColor = System.Drawing.Color.Black;
			this.lblEmployee.BorderWidth = 1;
			this.lblEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblEmployee.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblEmployee.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblEmployee.Location = new System.Drawing.Point(114, 85);
			this.lblEmployee.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblEmployee.Name = "lblEmployee";
			this.lblEmployee.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblEmployee.Size = new System.Drawing.Size(56, 13);
			this.lblEmployee.TabIndex = 156;
			this.lblEmployee.Text = "Employee:";
			this.lblEmployee.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtEmployee
			// 
			this.errorProvider.SetAllowEmpty(this.txtEmployee, true);
			this.txtEmployee.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtEmployee, OPUS.UI.General.FieldType.TextBox);
			this.txtEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtEmployee.Location = new System.Drawing.Point(202, 82);
			this.txtEmployee.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtEmployee, 0);
			this.errorProvider.SetMinSize(this.txtEmployee, 0);
			this.txtEmployee.Name = "txtEmployee";
			this.txtEmployee.ReadOnly = true;
			this.txtEmployee.Size = new System.Drawing.Size(158, 20);
			this.txtEmployee.TabIndex = 157;
			// 
			// lblBusiness
			// 
			this.lblBusiness.AutoSize = true;
			this.lblBusiness.BorderColor = System.Drawing.Color.Black;
			this.lblBusiness.BorderWidth = 1;
			this.lblBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblBusiness.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblBusiness.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblBusiness.Location = new System.Drawing.Point(114, 111);
			this.lblBusiness.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblBusiness.Name = "lblBusiness";
			this.lblBusiness.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblBusiness.Size = new System.Drawing.Size(52, 13);
			this.lblBusiness.TabIndex = 156;
			this.lblBusiness.Text = "Business:";
			this.lblBusiness.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// txtBusiness
			// 
			this.errorProvider.SetAllowEmpty(this.txtBusiness, true);
			this.txtBusiness.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtBusiness, OPUS.UI.General.FieldType.TextBox);
			this.txtBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtBusiness.Location = new System.Drawing.Point(202, 108);
			this.txtBusiness.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtBusiness, 0);
			this.errorProvider.SetMinSize(this.txtBusiness, 0);
			this.txtBusiness.Name = "txtBusiness";
			this.txtBusiness.ReadOnly = true;
			this.txtBusiness.Size = new System.Drawing.Size(158, 20);
			this.txtBusiness.TabIndex = 157;
			// 
			// chkActive
			// 
			this.chkActive.AutoSize = true;
			this.chkActive.DockingControl = null;
			this.chkActive.Enabled = false;
			this.chkActive.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkActive.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkActive.Location = new System.Drawing.Point(0, 6);
			this.chkActive.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
			this.chkActive.Name = "chkActive";
			this.chkActive.Size = new System.Drawing.Size(56, 17);
			this.chkActive.TabIndex = 165;
			this.chkActive.Text = "Active";
			// 
			// txtSchool
			// 
			this.errorProvider.SetAllowEmpty(this.txtSchool, true);
			this.txtSchool.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtSchool, OPUS.UI.General.FieldType.TextBox);
			this.txtSchool.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.txtSchool.Location = new System.Drawing.Point(202, 30);
			this.txtSchool.MaxLength = 6;
			this.errorProvider.SetMaxSize(this.txtSchool, 0);
			this.errorProvider.SetMinSize(this.txtSchool, 0);
			this.txtSchool.Name = "txtSchool";
			this.txtSchool.ReadOnly = true;
			this.txtSchool.Size = new System.Drawing.Size(158, 20);
			this.txtSchool.TabIndex = 167;
			// 
			// lblSchool
			// 
			this.lblSchool.AutoSize = true;
			this.lblSchool.BorderColor = System.Drawing.Color.Black;
			this.lblSchool.BorderWidth = 1;
			this.lblSchool.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblSchool.ForeColor = System.Drawing.SystemColors.ControlText;
			this.lblSchool.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.lblSchool.Location = new System.Drawing.Point(114, 33);
			this.lblSchool.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblSchool.Name = "lblSchool";
			this.lblSchool.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.lblSchool.Size = new System.Drawing.Size(43, 13);
			this.lblSchool.TabIndex = 166;
			this.lblSchool.Text = "School:";
			this.lblSchool.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
			// 
			// tableLayoutPanel3
			// 
			this.tableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.tableLayoutPanel3.BackColor = System.Drawing.Color.Transparent;
			this.tableLayoutPanel3.ColumnCount = 3;
			this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel3.Controls.Add(this.chkActive, 0, 0);
			this.tableLayoutPanel3.Controls.Add(this.txtSchool, 2, 1);
			this.tableLayoutPanel3.Controls.Add(this.chkQuitted, 0, 1);
			this.tableLayoutPanel3.Controls.Add(this.lblSchool, 1, 1);
			this.tableLayoutPanel3.Controls.Add(this.chkRegDeceased, 0, 2);
			this.tableLayoutPanel3.Controls.Add(this.cboHealthGroup, 2, 0);
			this.tableLayoutPanel3.Controls.Add(this.txtCompanyName, 2, 2);
			this.tableLayoutPanel3.Controls.Add(this.chkRegMoved, 0, 3);
			this.tableLayoutPanel3.Controls.Add(this.chkAnestesia, 0, 4);
			this.tableLayoutPanel3.Controls.Add(this.chkOBS, 0, 5);
			this.tableLayoutPanel3.Controls.Add(this.chkSMS, 0, 6);
			this.tableLayoutPanel3.Controls.Add(this.lblHealthGroup, 1, 0);
			this.tableLayoutPanel3.Controls.Add(this.lblCompanyName, 1, 2);
			this.tableLayoutPanel3.Controls.Add(this.lblEmployee, 1, 3);
			this.tableLayoutPanel3.Controls.Add(this.txtEmployee, 2, 3);
			this.tableLayoutPanel3.Controls.Add(this.lblBusiness, 1, 4);
			this.tableLayoutPanel3.Controls.Add(this.txtBusiness, 2, 4);
			this.tableLayoutPanel3.Controls.Add(this.chkConsentToMarketing, 2, 5);
			this.tableLayoutPanel3.Controls.Add(this.dpFreeCardDate, 2, 6);
			this.tableLayoutPanel3.Controls.Add(this.lblFreeCardDate, 1, 6);
			this.tableLayoutPanel3.Location = new System.Drawing.Point(15, 252);
			this.tableLayoutPanel3.Name = "tableLayoutPanel3";
			this.tableLayoutPanel3.RowCount = 7;
			this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.tableLayoutPanel3.Size = new System.Drawing.Size(363, 180);
			this.tableLayoutPanel3.TabIndex = 168;
			// 
			// chkConsentToMarketing
			// 
			this.chkConsentToMarketing.AutoSize = true;
			this.chkConsentToMarketing.DockingControl = null;
			this.chkConsentToMarketing.Enabled = false;
			this.chkConsentToMarketing.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.chkConsentToMarketing.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.chkConsentToMarketing.Location = new System.Drawing.Point(202, 137);
			this.chkConsentToMarketing.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.chkConsentToMarketing.Name = "chkConsentToMarketing";
			this.chkConsentToMarketing.Size = new System.Drawing.Size(126, 17);
			this.chkConsentToMarketing.TabIndex = 168;
			this.chkConsentToMarketing.Text = "Consent to marketing";
			// 
			// dpFreeCardDate
			// 
			this.dpFreeCardDate.CalendarFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte) (0)));
			this.dpFreeCardDate.Enabled = false;
			this.dpFreeCardDate.Format = System.Windows.Forms.DateTimePickerFormat.Short;
			this.dpFreeCardDate.Location = new System.Drawing.Point(202, 157);
			this.dpFreeCardDate.MinDate = new System.DateTime(2021, 1, 1, 0, 0, 0, 0);
			this.dpFreeCardDate.Name = "dpFreeCardDate";
			this.dpFreeCardDate.Size = new System.Drawing.Size(100, 20);
			this.dpFreeCardDate.TabIndex = 170;
			this.dpFreeCardDate.Value = new System.DateTime(2021, 10, 5, 14, 1, 51, 436);
			this.dpFreeCardDate.Visible = false;
			// 
			// lblFreeCardDate
			// 
			this.lblFreeCardDate.AutoSize = true;
			this.lblFreeCardDate.BorderColor = System.Drawing.Color.Black;
			this.lblFreeCardDate.BorderWidth = 1;
			this.lblFreeCardDate.Location = new System.Drawing.Point(114, 161);
			this.lblFreeCardDate.Margin = new System.Windows.Forms.Padding(3, 7, 3, 0);
			this.lblFreeCardDate.Name = "lblFreeCardDate";
			this.lblFreeCardDate.Size = new System.Drawing.Size(76, 13);
			this.lblFreeCardDate.TabIndex = 171;
			this.lblFreeCardDate.Text = "Freecard date:";
			this.lblFreeCardDate.Visible = false;
			// 
			// tableLayoutPanel4
			// 
			this.tableLayoutPanel4.BackColor = System.Drawing.Color.Transparent;
			this.tableLayoutPanel4.ColumnCount = 4;
			this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel4.Controls.Add(this.txtParentalResponsibility, 1, 6);
			this.tableLayoutPanel4.Controls.Add(this.lblFirstName, 0, 0);
			this.tableLayoutPanel4.Controls.Add(this.lblLastName, 0, 1);
			this.tableLayoutPanel4.Controls.Add(this.lblSSN, 0, 2);
			this.tableLayoutPanel4.Controls.Add(this.lblAddress1, 0, 3);
			this.tableLayoutPanel4.Controls.Add(this.lblAddress2, 0, 4);
			this.tableLayoutPanel4.Controls.Add(this.lblPostalCode, 0, 5);
			this.tableLayoutPanel4.Controls.Add(this.txtFirstName, 1, 0);
			this.tableLayoutPanel4.Controls.Add(this.txtLastName, 1, 1);
			this.tableLayoutPanel4.Controls.Add(this.txtSSN, 1, 2);
			this.tableLayoutPanel4.Controls.Add(this.txtAddress1, 1, 3);
			this.tableLayoutPanel4.Controls.Add(this.txtAddress2, 1, 4);
			this.tableLayoutPanel4.Controls.Add(this.txtPostalCode, 1, 5);
			this.tableLayoutPanel4.Controls.Add(this.lblCity, 2, 5);
			this.tableLayoutPanel4.Controls.Add(this.txtCity, 3, 5);
			this.tableLayoutPanel4.Controls.Add(this.lblParentalResponsibility, 0, 6);
			this.tableLayoutPanel4.Location = new System.Drawing.Point(15, 0);
			this.tableLayoutPanel4.Name = "tableLayoutPanel4";
			this.tableLayoutPanel4.RowCount = 7;
			this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.33963F));
			this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.33963F));
			this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.33963F));
			this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.71699F));
			this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.58491F));
			this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.33963F));
			this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.33956F));
			this.tableLayoutPanel4.Size = new System.Drawing.Size(363, 176);
			this.tableLayoutPanel4.TabIndex = 169;
			// 
			// txtParentalResponsibility
			// 
			this.errorProvider.SetAllowEmpty(this.txtParentalResponsibility, true);
			this.tableLayoutPanel4.SetColumnSpan(this.txtParentalResponsibility, 3);
			this.txtParentalResponsibility.Dock = System.Windows.Forms.DockStyle.Fill;
			this.errorProvider.SetFieldType(this.txtParentalResponsibility, OPUS.UI.General.FieldType.TextBox);
			this.txtParentalResponsibility.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.txtParentalResponsibility.Location = new System.Drawing.Point(89, 151);
			this.errorProvider.SetMaxSize(this.txtParentalResponsibility, 0);
			this.errorProvider.SetMinSize(this.txtParentalResponsibility, 0);
			this.txtParentalResponsibility.Name = "txtParentalResponsibility";
			this.txtParentalResponsibility.ReadOnly = true;
			this.txtParentalResponsibility.Size = new System.Drawing.Size(271, 20);
			this.txtParentalResponsibility.TabIndex = 152;
			this.txtParentalResponsibility.Visible = false;
			// 
			// lblParentalResponsibility
			// 
			this.lblParentalResponsibility.AutoSize = true;
			this.lblParentalResponsibility.BorderColor = System.Drawing.Color.Black;
			this.lblParentalResponsibility.BorderWidth = 1;
			this.lblParentalResponsibility.Location = new System.Drawing.Point(3, 154);
			this.lblParentalResponsibility.Margin = new System.Windows.Forms.Padding(3, 6, 3, 0);
			this.lblParentalResponsibility.Name = "lblParentalResponsibility";
			this.lblParentalResponsibility.Size = new System.Drawing.Size(80, 13);
			this.lblParentalResponsibility.TabIndex = 151;
			this.lblParentalResponsibility.Text = "Foreldreansvar:";
			this.lblParentalResponsibility.Visible = false;
			// 
			// frmCustomerHistory
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.CancelButton = this.cmdClose;
			this.ClientSize = new System.Drawing.Size(860, 601);
			this.Controls.Add(this.txtEmail);
			this.Controls.Add(this.tableLayoutPanel4);
			this.Controls.Add(this.txtFax);
			this.Controls.Add(this.lblFax);
			this.Controls.Add(this.lblEmail);
			this.Controls.Add(this.txtMobile);
			this.Controls.Add(this.lblMobile);
			this.Controls.Add(this.txtHome);
			this.Controls.Add(this.lblHome);
			this.Controls.Add(this.txtWork);
			this.Controls.Add(this.lblWork);
			this.Controls.Add(this.lstDate);
			this.Controls.Add(this.cmdClose);
			this.Controls.Add(this.grpGuardian2);
			this.Controls.Add(this.grpGuardian1);
			this.Controls.Add(this.tableLayoutPanel3);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.MaximizeBox = false;
			this.Name = "frmCustomerHistory";
			this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "CustomerHistory";
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.grpGuardian1.ResumeLayout(false);
			this.grpGuardian1.PerformLayout();
			this.tableLayoutPanel1.ResumeLayout(false);
			this.tableLayoutPanel1.PerformLayout();
			this.grpGuardian2.ResumeLayout(false);
			this.grpGuardian2.PerformLayout();
			this.tableLayoutPanel2.ResumeLayout(false);
			this.tableLayoutPanel2.PerformLayout();
			this.tableLayoutPanel3.ResumeLayout(false);
			this.tableLayoutPanel3.PerformLayout();
			this.tableLayoutPanel4.ResumeLayout(false);
			this.tableLayoutPanel4.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
	}
}
