namespace OPUS.UI.Main
{
    partial class frmSMSListSent
    {
        private System.ComponentModel.IContainer components;

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSMSListSent));
            this.grpSelection = new OPUS.UI.General.OpusGroupBox();
            this.lblRecipient = new OPUS.UI.General.OpusLabel();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.lblEmployee = new OPUS.UI.General.OpusLabel();
            this.lblSmsStatus = new OPUS.UI.General.OpusLabel();
            this.dtmTo_Created = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmFrom_Scheduled = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmFrom_Sent = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmTo_Scheduled = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmTo_Sent = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmFrom_Replied = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmTo_Replied = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmFrom_Created = new OPUS.UI.General.OpusDateTimePicker();
            this.lblTo = new OPUS.UI.General.OpusLabel();
            this.lblFrom = new OPUS.UI.General.OpusLabel();
            this.chkReplied = new OPUS.UI.General.OpusCheckBox();
            this.chkSent = new OPUS.UI.General.OpusCheckBox();
            this.chkSends = new OPUS.UI.General.OpusCheckBox();
            this.chkCreated = new OPUS.UI.General.OpusCheckBox();
            this.cboSmsStatus = new OPUS.UI.General.OpusComboBox();
            this.cboSmsType = new OPUS.UI.General.OpusComboBox();
            this.lblSmsType = new OPUS.UI.General.OpusLabel();
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            this.cboEmployee = new OPUS.UI.General.OpusComboBox();
            this.cboRecipient = new OPUS.UI.General.OpusComboBox();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdSelect = new OPUS.UI.General.OpusButton();
            this.cmdPrint = new OPUS.UI.General.OpusButton();
            this.lblNumberOf = new OPUS.UI.General.OpusLabel();
            this.txtNumberOf = new OPUS.UI.General.OpusTextBox();
            this.dgvSMSList = new OPUS.UI.General.OpusDataGridView();
            this.colSMSID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colBusinessID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPatientID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colEmployeeNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colMobileNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPatientNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colLastName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colFirstName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colAppointment = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colAllowReply = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colStatus = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colCreated = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSends = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSent = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colReplied = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colExpires = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colMessage = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ExternalId = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.cmsSMSList = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuSelectPatient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCreateSMSReminder = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSendSMSDirectly = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOpenSMS = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDeleteSMS = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuShowReply = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuShowStatus = new System.Windows.Forms.ToolStripMenuItem();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpSelection.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvSMSList)).BeginInit();
            this.cmsSMSList.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpSelection
            // 
            this.grpSelection.Controls.Add(this.lblRecipient);
            this.grpSelection.Controls.Add(this.lblBusiness);
            this.grpSelection.Controls.Add(this.lblEmployee);
            this.grpSelection.Controls.Add(this.lblSmsStatus);
            this.grpSelection.Controls.Add(this.dtmTo_Created);
            this.grpSelection.Controls.Add(this.dtmFrom_Scheduled);
            this.grpSelection.Controls.Add(this.dtmFrom_Sent);
            this.grpSelection.Controls.Add(this.dtmTo_Scheduled);
            this.grpSelection.Controls.Add(this.dtmTo_Sent);
            this.grpSelection.Controls.Add(this.dtmFrom_Replied);
            this.grpSelection.Controls.Add(this.dtmTo_Replied);
            this.grpSelection.Controls.Add(this.dtmFrom_Created);
            this.grpSelection.Controls.Add(this.lblTo);
            this.grpSelection.Controls.Add(this.lblFrom);
            this.grpSelection.Controls.Add(this.chkReplied);
            this.grpSelection.Controls.Add(this.chkSent);
            this.grpSelection.Controls.Add(this.chkSends);
            this.grpSelection.Controls.Add(this.chkCreated);
            this.grpSelection.Controls.Add(this.cboSmsStatus);
            this.grpSelection.Controls.Add(this.cboSmsType);
            this.grpSelection.Controls.Add(this.lblSmsType);
            this.grpSelection.Controls.Add(this.cboBusiness);
            this.grpSelection.Controls.Add(this.cboEmployee);
            this.grpSelection.Controls.Add(this.cboRecipient);
            this.grpSelection.Location = new System.Drawing.Point(5, 0);
            this.grpSelection.Name = "grpSelection";
            this.grpSelection.Size = new System.Drawing.Size(900, 138);
            this.grpSelection.TabIndex = 0;
            this.grpSelection.TabStop = false;
            this.grpSelection.Text = "Selection";
            // 
            // lblRecipient
            // 
            this.lblRecipient.BorderColor = System.Drawing.Color.Black;
            this.lblRecipient.BorderWidth = 1;
            this.lblRecipient.Location = new System.Drawing.Point(6, 35);
            this.lblRecipient.Name = "lblRecipient";
            this.lblRecipient.Size = new System.Drawing.Size(80, 16);
            this.lblRecipient.TabIndex = 24;
            this.lblRecipient.Text = "Recipient:";
            // 
            // lblBusiness
            // 
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Location = new System.Drawing.Point(6, 65);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.Size = new System.Drawing.Size(80, 16);
            this.lblBusiness.TabIndex = 25;
            this.lblBusiness.Text = "Business:";
            // 
            // lblEmployee
            // 
            this.lblEmployee.BorderColor = System.Drawing.Color.Black;
            this.lblEmployee.BorderWidth = 1;
            this.lblEmployee.Location = new System.Drawing.Point(6, 95);
            this.lblEmployee.Name = "lblEmployee";
            this.lblEmployee.Size = new System.Drawing.Size(80, 16);
            this.lblEmployee.TabIndex = 26;
            this.lblEmployee.Text = "Employee:";
            // 
            // lblSmsStatus
            // 
            this.lblSmsStatus.BorderColor = System.Drawing.Color.Black;
            this.lblSmsStatus.BorderWidth = 1;
            this.lblSmsStatus.Location = new System.Drawing.Point(355, 65);
            this.lblSmsStatus.Name = "lblSmsStatus";
            this.lblSmsStatus.Size = new System.Drawing.Size(50, 16);
            this.lblSmsStatus.TabIndex = 8;
            this.lblSmsStatus.Text = "Status:";
            // 
            // dtmTo_Created
            // 
            this.dtmTo_Created.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmTo_Created.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo_Created.Location = new System.Drawing.Point(807, 31);
            this.dtmTo_Created.Name = "dtmTo_Created";
            this.dtmTo_Created.Size = new System.Drawing.Size(87, 20);
            this.dtmTo_Created.TabIndex = 14;
            // 
            // dtmFrom_Scheduled
            // 
            this.dtmFrom_Scheduled.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmFrom_Scheduled.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmFrom_Scheduled.Location = new System.Drawing.Point(714, 57);
            this.dtmFrom_Scheduled.Name = "dtmFrom_Scheduled";
            this.dtmFrom_Scheduled.Size = new System.Drawing.Size(87, 20);
            this.dtmFrom_Scheduled.TabIndex = 16;
            // 
            // dtmFrom_Sent
            // 
            this.dtmFrom_Sent.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmFrom_Sent.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmFrom_Sent.Location = new System.Drawing.Point(714, 83);
            this.dtmFrom_Sent.Name = "dtmFrom_Sent";
            this.dtmFrom_Sent.Size = new System.Drawing.Size(87, 20);
            this.dtmFrom_Sent.TabIndex = 19;
            // 
            // dtmTo_Scheduled
            // 
            this.dtmTo_Scheduled.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmTo_Scheduled.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo_Scheduled.Location = new System.Drawing.Point(807, 57);
            this.dtmTo_Scheduled.Name = "dtmTo_Scheduled";
            this.dtmTo_Scheduled.Size = new System.Drawing.Size(87, 20);
            this.dtmTo_Scheduled.TabIndex = 17;
            // 
            // dtmTo_Sent
            // 
            this.dtmTo_Sent.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmTo_Sent.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo_Sent.Location = new System.Drawing.Point(807, 83);
            this.dtmTo_Sent.Name = "dtmTo_Sent";
            this.dtmTo_Sent.Size = new System.Drawing.Size(87, 20);
            this.dtmTo_Sent.TabIndex = 20;
            // 
            // dtmFrom_Replied
            // 
            this.dtmFrom_Replied.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmFrom_Replied.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmFrom_Replied.Location = new System.Drawing.Point(714, 109);
            this.dtmFrom_Replied.Name = "dtmFrom_Replied";
            this.dtmFrom_Replied.Size = new System.Drawing.Size(87, 20);
            this.dtmFrom_Replied.TabIndex = 22;
            // 
            // dtmTo_Replied
            // 
            this.dtmTo_Replied.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmTo_Replied.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo_Replied.Location = new System.Drawing.Point(807, 109);
            this.dtmTo_Replied.Name = "dtmTo_Replied";
            this.dtmTo_Replied.Size = new System.Drawing.Size(87, 20);
            this.dtmTo_Replied.TabIndex = 23;
            // 
            // dtmFrom_Created
            // 
            this.dtmFrom_Created.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmFrom_Created.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmFrom_Created.Location = new System.Drawing.Point(714, 31);
            this.dtmFrom_Created.Name = "dtmFrom_Created";
            this.dtmFrom_Created.Size = new System.Drawing.Size(87, 20);
            this.dtmFrom_Created.TabIndex = 13;
            // 
            // lblTo
            // 
            this.lblTo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblTo.BorderColor = System.Drawing.Color.Black;
            this.lblTo.BorderWidth = 1;
            this.lblTo.Location = new System.Drawing.Point(804, 10);
            this.lblTo.Name = "lblTo";
            this.lblTo.Size = new System.Drawing.Size(85, 16);
            this.lblTo.TabIndex = 11;
            this.lblTo.Text = "To:";
            // 
            // lblFrom
            // 
            this.lblFrom.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblFrom.BorderColor = System.Drawing.Color.Black;
            this.lblFrom.BorderWidth = 1;
            this.lblFrom.Location = new System.Drawing.Point(712, 10);
            this.lblFrom.Name = "lblFrom";
            this.lblFrom.Size = new System.Drawing.Size(89, 16);
            this.lblFrom.TabIndex = 10;
            this.lblFrom.Text = "From:";
            // 
            // chkReplied
            // 
            this.chkReplied.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.chkReplied.DockingControl = null;
            this.chkReplied.Location = new System.Drawing.Point(625, 111);
            this.chkReplied.Name = "chkReplied";
            this.chkReplied.Size = new System.Drawing.Size(89, 17);
            this.chkReplied.TabIndex = 21;
            this.chkReplied.Text = "Replied";
            this.chkReplied.UseVisualStyleBackColor = true;
            this.chkReplied.CheckedChanged += new System.EventHandler(this.chkReplied_CheckedChanged);
            // 
            // chkSent
            // 
            this.chkSent.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.chkSent.DockingControl = null;
            this.chkSent.Location = new System.Drawing.Point(625, 86);
            this.chkSent.Name = "chkSent";
            this.chkSent.Size = new System.Drawing.Size(89, 17);
            this.chkSent.TabIndex = 18;
            this.chkSent.Text = "Sent";
            this.chkSent.UseVisualStyleBackColor = true;
            this.chkSent.CheckedChanged += new System.EventHandler(this.chkSent_CheckedChanged);
            // 
            // chkSends
            // 
            this.chkSends.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.chkSends.DockingControl = null;
            this.chkSends.Location = new System.Drawing.Point(625, 60);
            this.chkSends.Name = "chkSends";
            this.chkSends.Size = new System.Drawing.Size(89, 17);
            this.chkSends.TabIndex = 15;
            this.chkSends.Text = "Sends";
            this.chkSends.UseVisualStyleBackColor = true;
            this.chkSends.CheckedChanged += new System.EventHandler(this.chkSends_CheckedChanged);
            // 
            // chkCreated
            // 
            this.chkCreated.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.chkCreated.DockingControl = null;
            this.chkCreated.Location = new System.Drawing.Point(625, 34);
            this.chkCreated.Name = "chkCreated";
            this.chkCreated.Size = new System.Drawing.Size(89, 17);
            this.chkCreated.TabIndex = 12;
            this.chkCreated.Text = "Created";
            this.chkCreated.UseVisualStyleBackColor = true;
            this.chkCreated.CheckedChanged += new System.EventHandler(this.chkCreated_CheckedChanged);
            // 
            // cboSmsStatus
            // 
            this.errorProvider.SetAllowEmpty(this.cboSmsStatus, true);
            this.cboSmsStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboSmsStatus, OPUS.UI.General.FieldType.Text);
            this.cboSmsStatus.FormattingEnabled = true;
            this.cboSmsStatus.IntegralHeight = false;
            this.cboSmsStatus.Location = new System.Drawing.Point(410, 63);
            this.errorProvider.SetMaxSize(this.cboSmsStatus, 0);
            this.errorProvider.SetMinSize(this.cboSmsStatus, 0);
            this.cboSmsStatus.Name = "cboSmsStatus";
            this.cboSmsStatus.Size = new System.Drawing.Size(180, 21);
            this.cboSmsStatus.TabIndex = 9;
            this.cboSmsStatus.SelectedIndexChanged += new System.EventHandler(this.cboSmsStatus_SelectedIndexChanged);
            // 
            // cboSmsType
            // 
            this.errorProvider.SetAllowEmpty(this.cboSmsType, true);
            this.cboSmsType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboSmsType, OPUS.UI.General.FieldType.Text);
            this.cboSmsType.FormattingEnabled = true;
            this.cboSmsType.IntegralHeight = false;
            this.cboSmsType.Location = new System.Drawing.Point(410, 33);
            this.errorProvider.SetMaxSize(this.cboSmsType, 0);
            this.errorProvider.SetMinSize(this.cboSmsType, 0);
            this.cboSmsType.Name = "cboSmsType";
            this.cboSmsType.Size = new System.Drawing.Size(180, 21);
            this.cboSmsType.TabIndex = 7;
            this.cboSmsType.SelectedIndexChanged += new System.EventHandler(this.cboSmsType_SelectedIndexChanged);
            // 
            // lblSmsType
            // 
            this.lblSmsType.BorderColor = System.Drawing.Color.Black;
            this.lblSmsType.BorderWidth = 1;
            this.lblSmsType.Location = new System.Drawing.Point(355, 35);
            this.lblSmsType.Name = "lblSmsType";
            this.lblSmsType.Size = new System.Drawing.Size(50, 16);
            this.lblSmsType.TabIndex = 6;
            this.lblSmsType.Text = "Type:";
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.Text);
            this.cboBusiness.FormattingEnabled = true;
            this.cboBusiness.IntegralHeight = false;
            this.cboBusiness.Location = new System.Drawing.Point(90, 63);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(240, 21);
            this.cboBusiness.TabIndex = 3;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // cboEmployee
            // 
            this.errorProvider.SetAllowEmpty(this.cboEmployee, true);
            this.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboEmployee, OPUS.UI.General.FieldType.Text);
            this.cboEmployee.FormattingEnabled = true;
            this.cboEmployee.IntegralHeight = false;
            this.cboEmployee.Location = new System.Drawing.Point(90, 93);
            this.errorProvider.SetMaxSize(this.cboEmployee, 0);
            this.errorProvider.SetMinSize(this.cboEmployee, 0);
            this.cboEmployee.Name = "cboEmployee";
            this.cboEmployee.Size = new System.Drawing.Size(240, 21);
            this.cboEmployee.TabIndex = 5;
            this.cboEmployee.SelectedIndexChanged += new System.EventHandler(this.cboEmployee_SelectedIndexChanged);
            // 
            // cboRecipient
            // 
            this.errorProvider.SetAllowEmpty(this.cboRecipient, true);
            this.cboRecipient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboRecipient, OPUS.UI.General.FieldType.Text);
            this.cboRecipient.FormattingEnabled = true;
            this.cboRecipient.IntegralHeight = false;
            this.cboRecipient.Location = new System.Drawing.Point(90, 33);
            this.errorProvider.SetMaxSize(this.cboRecipient, 0);
            this.errorProvider.SetMinSize(this.cboRecipient, 0);
            this.cboRecipient.Name = "cboRecipient";
            this.cboRecipient.Size = new System.Drawing.Size(240, 21);
            this.cboRecipient.TabIndex = 1;
            this.cboRecipient.SelectedIndexChanged += new System.EventHandler(this.cboRecipient_SelectedIndexChanged);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(831, 530);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 7;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdSelect
            // 
            this.cmdSelect.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSelect.BackColor = System.Drawing.Color.Transparent;
            this.cmdSelect.DockingControl = null;
            this.cmdSelect.Location = new System.Drawing.Point(750, 530);
            this.cmdSelect.Name = "cmdSelect";
            this.cmdSelect.Size = new System.Drawing.Size(75, 32);
            this.cmdSelect.TabIndex = 6;
            this.cmdSelect.Text = "Select";
            this.cmdSelect.UseVisualStyleBackColor = false;
            this.cmdSelect.Click += new System.EventHandler(this.cmdSelect_Click);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Image = global::OPUS.UI.Main.Properties.Resources.Print;
            this.cmdPrint.Location = new System.Drawing.Point(712, 530);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(32, 32);
            this.cmdPrint.TabIndex = 5;
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // lblNumberOf
            // 
            this.lblNumberOf.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblNumberOf.BorderColor = System.Drawing.Color.Black;
            this.lblNumberOf.BorderWidth = 1;
            this.lblNumberOf.Location = new System.Drawing.Point(3, 538);
            this.lblNumberOf.Name = "lblNumberOf";
            this.lblNumberOf.Size = new System.Drawing.Size(103, 17);
            this.lblNumberOf.TabIndex = 2;
            this.lblNumberOf.Text = "Number of:";
            // 
            // txtNumberOf
            // 
            this.errorProvider.SetAllowEmpty(this.txtNumberOf, true);
            this.txtNumberOf.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtNumberOf, OPUS.UI.General.FieldType.Text);
            this.txtNumberOf.Location = new System.Drawing.Point(112, 535);
            this.errorProvider.SetMaxSize(this.txtNumberOf, 0);
            this.errorProvider.SetMinSize(this.txtNumberOf, 0);
            this.txtNumberOf.Name = "txtNumberOf";
            this.txtNumberOf.ReadOnly = true;
            this.txtNumberOf.Size = new System.Drawing.Size(89, 20);
            this.txtNumberOf.TabIndex = 3;
            this.txtNumberOf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // dgvSMSList
            // 
            this.dgvSMSList.AllowUserToAddRows = false;
            this.dgvSMSList.AllowUserToDeleteRows = false;
            this.dgvSMSList.AllowUserToResizeRows = false;
            this.dgvSMSList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvSMSList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvSMSList.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colSMSID,
            this.colBusinessID,
            this.colPatientID,
            this.colEmployeeNo,
            this.colMobileNo,
            this.colPatientNo,
            this.colLastName,
            this.colFirstName,
            this.colAppointment,
            this.colAllowReply,
            this.colType,
            this.colStatus,
            this.colCreated,
            this.colSends,
            this.colSent,
            this.colReplied,
            this.colExpires,
            this.colMessage,
            this.ExternalId});
            this.dgvSMSList.Location = new System.Drawing.Point(5, 144);
            this.dgvSMSList.Name = "dgvSMSList";
            this.dgvSMSList.ReadOnly = true;
            this.dgvSMSList.RowHeadersVisible = false;
            this.dgvSMSList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvSMSList.Size = new System.Drawing.Size(900, 381);
            this.dgvSMSList.TabIndex = 1;
            this.dgvSMSList.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvSMSList_CellClick);
            this.dgvSMSList.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvSMSList_CellDoubleClick);
            this.dgvSMSList.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgvSMSList_CellFormatting);
            this.dgvSMSList.RowContextMenuStripNeeded += new System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventHandler(this.dgvSMSList_RowContextMenuStripNeeded);
            this.dgvSMSList.SelectionChanged += new System.EventHandler(this.dgvSMSList_SelectionChanged);
            // 
            // colSMSID
            // 
            this.colSMSID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colSMSID.FillWeight = 10F;
            this.colSMSID.Frozen = true;
            this.colSMSID.HeaderText = "ID";
            this.colSMSID.Name = "colSMSID";
            this.colSMSID.ReadOnly = true;
            this.colSMSID.ToolTipText = "SMSID";
            this.colSMSID.Width = 43;
            // 
            // colBusinessID
            // 
            this.colBusinessID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colBusinessID.FillWeight = 10F;
            this.colBusinessID.HeaderText = "BusID";
            this.colBusinessID.Name = "colBusinessID";
            this.colBusinessID.ReadOnly = true;
            this.colBusinessID.ToolTipText = "BusinessID";
            this.colBusinessID.Width = 50;
            // 
            // colPatientID
            // 
            this.colPatientID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colPatientID.FillWeight = 10F;
            this.colPatientID.HeaderText = "PatID";
            this.colPatientID.Name = "colPatientID";
            this.colPatientID.ReadOnly = true;
            this.colPatientID.ToolTipText = "PatientID";
            this.colPatientID.Width = 50;
            // 
            // colEmployeeNo
            // 
            this.colEmployeeNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colEmployeeNo.FillWeight = 10F;
            this.colEmployeeNo.HeaderText = "EmpNo";
            this.colEmployeeNo.Name = "colEmployeeNo";
            this.colEmployeeNo.ReadOnly = true;
            this.colEmployeeNo.Width = 50;
            // 
            // colMobileNo
            // 
            this.colMobileNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colMobileNo.FillWeight = 10F;
            this.colMobileNo.HeaderText = "MobileNo";
            this.colMobileNo.Name = "colMobileNo";
            this.colMobileNo.ReadOnly = true;
            this.colMobileNo.Width = 77;
            // 
            // colPatientNo
            // 
            this.colPatientNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colPatientNo.FillWeight = 10F;
            this.colPatientNo.HeaderText = "PatNo";
            this.colPatientNo.Name = "colPatientNo";
            this.colPatientNo.ReadOnly = true;
            this.colPatientNo.Width = 60;
            // 
            // colLastName
            // 
            this.colLastName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colLastName.FillWeight = 10F;
            this.colLastName.HeaderText = "LastName";
            this.colLastName.Name = "colLastName";
            this.colLastName.ReadOnly = true;
            this.colLastName.Width = 80;
            // 
            // colFirstName
            // 
            this.colFirstName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colFirstName.FillWeight = 10F;
            this.colFirstName.HeaderText = "FirstName";
            this.colFirstName.Name = "colFirstName";
            this.colFirstName.ReadOnly = true;
            this.colFirstName.Width = 79;
            // 
            // colAppointment
            // 
            this.colAppointment.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            dataGridViewCellStyle1.Format = "g";
            dataGridViewCellStyle1.NullValue = null;
            this.colAppointment.DefaultCellStyle = dataGridViewCellStyle1;
            this.colAppointment.FillWeight = 10F;
            this.colAppointment.HeaderText = "Appointment";
            this.colAppointment.Name = "colAppointment";
            this.colAppointment.ReadOnly = true;
            this.colAppointment.Width = 91;
            // 
            // colAllowReply
            // 
            this.colAllowReply.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colAllowReply.FillWeight = 10F;
            this.colAllowReply.HeaderText = "A R";
            this.colAllowReply.Name = "colAllowReply";
            this.colAllowReply.ReadOnly = true;
            this.colAllowReply.Width = 50;
            // 
            // colType
            // 
            this.colType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colType.FillWeight = 10F;
            this.colType.HeaderText = "Type";
            this.colType.Name = "colType";
            this.colType.ReadOnly = true;
            this.colType.Width = 50;
            // 
            // colStatus
            // 
            this.colStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colStatus.FillWeight = 10F;
            this.colStatus.HeaderText = "Status";
            this.colStatus.Name = "colStatus";
            this.colStatus.ReadOnly = true;
            this.colStatus.Width = 50;
            // 
            // colCreated
            // 
            this.colCreated.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            dataGridViewCellStyle2.Format = "g";
            dataGridViewCellStyle2.NullValue = null;
            this.colCreated.DefaultCellStyle = dataGridViewCellStyle2;
            this.colCreated.FillWeight = 10F;
            this.colCreated.HeaderText = "Created";
            this.colCreated.Name = "colCreated";
            this.colCreated.ReadOnly = true;
            this.colCreated.Width = 69;
            // 
            // colSends
            // 
            this.colSends.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            dataGridViewCellStyle3.Format = "g";
            dataGridViewCellStyle3.NullValue = null;
            this.colSends.DefaultCellStyle = dataGridViewCellStyle3;
            this.colSends.FillWeight = 10F;
            this.colSends.HeaderText = "Sends";
            this.colSends.Name = "colSends";
            this.colSends.ReadOnly = true;
            this.colSends.Width = 62;
            // 
            // colSent
            // 
            this.colSent.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            dataGridViewCellStyle4.Format = "g";
            dataGridViewCellStyle4.NullValue = null;
            this.colSent.DefaultCellStyle = dataGridViewCellStyle4;
            this.colSent.FillWeight = 10F;
            this.colSent.HeaderText = "Sent";
            this.colSent.Name = "colSent";
            this.colSent.ReadOnly = true;
            this.colSent.Width = 54;
            // 
            // colReplied
            // 
            this.colReplied.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            dataGridViewCellStyle5.Format = "g";
            dataGridViewCellStyle5.NullValue = null;
            this.colReplied.DefaultCellStyle = dataGridViewCellStyle5;
            this.colReplied.FillWeight = 10F;
            this.colReplied.HeaderText = "Replied";
            this.colReplied.Name = "colReplied";
            this.colReplied.ReadOnly = true;
            this.colReplied.Width = 68;
            // 
            // colExpires
            // 
            this.colExpires.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            dataGridViewCellStyle6.Format = "g";
            dataGridViewCellStyle6.NullValue = null;
            this.colExpires.DefaultCellStyle = dataGridViewCellStyle6;
            this.colExpires.FillWeight = 10F;
            this.colExpires.HeaderText = "Expires";
            this.colExpires.Name = "colExpires";
            this.colExpires.ReadOnly = true;
            this.colExpires.Width = 66;
            // 
            // colMessage
            // 
            this.colMessage.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colMessage.FillWeight = 10F;
            this.colMessage.HeaderText = "Message";
            this.colMessage.Name = "colMessage";
            this.colMessage.ReadOnly = true;
            this.colMessage.Width = 75;
            // 
            // ExternalId
            // 
            this.ExternalId.HeaderText = "ExternalId";
            this.ExternalId.Name = "ExternalId";
            this.ExternalId.ReadOnly = true;
            this.ExternalId.Visible = false;
            // 
            // cmsSMSList
            // 
            this.cmsSMSList.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuSelectPatient,
            this.mnuCreateSMSReminder,
            this.mnuSendSMSDirectly,
            this.mnuOpenSMS,
            this.mnuDeleteSMS,
            this.mnuShowReply,
            this.mnuShowStatus});
            this.cmsSMSList.Name = "cmsSMSList";
            this.cmsSMSList.Size = new System.Drawing.Size(186, 136);
            // 
            // mnuSelectPatient
            // 
            this.mnuSelectPatient.Name = "mnuSelectPatient";
            this.mnuSelectPatient.Size = new System.Drawing.Size(185, 22);
            this.mnuSelectPatient.Text = "Select patient";
            this.mnuSelectPatient.Click += new System.EventHandler(this.mnuSelectPatient_Click);
            // 
            // mnuCreateSMSReminder
            // 
            this.mnuCreateSMSReminder.Name = "mnuCreateSMSReminder";
            this.mnuCreateSMSReminder.Size = new System.Drawing.Size(185, 22);
            this.mnuCreateSMSReminder.Text = "Create SMS reminder";
            this.mnuCreateSMSReminder.Click += new System.EventHandler(this.mnuCreateSMSReminder_Click);
            // 
            // mnuSendSMSDirectly
            // 
            this.mnuSendSMSDirectly.Name = "mnuSendSMSDirectly";
            this.mnuSendSMSDirectly.Size = new System.Drawing.Size(185, 22);
            this.mnuSendSMSDirectly.Text = "Send SMS directly";
            this.mnuSendSMSDirectly.Click += new System.EventHandler(this.mnuSendSMSDirectly_Click);
            // 
            // mnuOpenSMS
            // 
            this.mnuOpenSMS.Name = "mnuOpenSMS";
            this.mnuOpenSMS.Size = new System.Drawing.Size(185, 22);
            this.mnuOpenSMS.Text = "Open SMS";
            this.mnuOpenSMS.Click += new System.EventHandler(this.mnuOpenSMS_Click);
            // 
            // mnuDeleteSMS
            // 
            this.mnuDeleteSMS.Name = "mnuDeleteSMS";
            this.mnuDeleteSMS.Size = new System.Drawing.Size(185, 22);
            this.mnuDeleteSMS.Text = "Delete SMS";
            this.mnuDeleteSMS.Click += new System.EventHandler(this.mnuDeleteSMS_Click);
            // 
            // mnuShowReply
            // 
            this.mnuShowReply.Name = "mnuShowReply";
            this.mnuShowReply.Size = new System.Drawing.Size(185, 22);
            this.mnuShowReply.Text = "Show reply";
            this.mnuShowReply.Click += new System.EventHandler(this.mnuShowReply_Click);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDelete.BackColor = System.Drawing.Color.Transparent;
            this.cmdDelete.DockingControl = null;
            this.cmdDelete.Image = global::OPUS.UI.Main.Properties.Resources.Delete;
            this.cmdDelete.Location = new System.Drawing.Point(678, 530);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(32, 32);
            this.cmdDelete.TabIndex = 4;
            this.cmdDelete.UseVisualStyleBackColor = false;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // 
            // mnuShowStatus
            // 
            this.mnuShowStatus.Name = "mnuShowStatus";
            this.mnuShowStatus.Size = new System.Drawing.Size(185, 22);
            this.mnuShowStatus.Text = "Show status";
            this.mnuShowStatus.Click += new System.EventHandler(this.mnuShowStatus_Click);
            // 
            // frmSMSListSent
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(912, 573);
            this.Controls.Add(this.cmdDelete);
            this.Controls.Add(this.dgvSMSList);
            this.Controls.Add(this.txtNumberOf);
            this.Controls.Add(this.lblNumberOf);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.cmdSelect);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.grpSelection);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(920, 600);
            this.Name = "frmSMSListSent";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "SMS List - Sent";
            this.Load += new System.EventHandler(this.frmSMSListSent_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmSMSListSent_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpSelection.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvSMSList)).EndInit();
            this.cmsSMSList.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private OPUS.UI.General.OpusGroupBox grpSelection;
        private OPUS.UI.General.OpusDateTimePicker dtmFrom_Created;
        private OPUS.UI.General.OpusDateTimePicker dtmTo_Created;
        private OPUS.UI.General.OpusDateTimePicker dtmFrom_Scheduled;
        private OPUS.UI.General.OpusDateTimePicker dtmTo_Scheduled;
        private OPUS.UI.General.OpusDateTimePicker dtmFrom_Sent;
        private OPUS.UI.General.OpusDateTimePicker dtmTo_Sent;
        private OPUS.UI.General.OpusDateTimePicker dtmFrom_Replied;
        private OPUS.UI.General.OpusDateTimePicker dtmTo_Replied;
        private OPUS.UI.General.OpusLabel lblTo;
        private OPUS.UI.General.OpusLabel lblFrom;
        private OPUS.UI.General.OpusCheckBox chkReplied;
        private OPUS.UI.General.OpusCheckBox chkSent;
        private OPUS.UI.General.OpusCheckBox chkSends;
        private OPUS.UI.General.OpusCheckBox chkCreated;
        private OPUS.UI.General.OpusLabel lblSmsType;
        private OPUS.UI.General.OpusComboBox cboSmsType;
        private OPUS.UI.General.OpusLabel lblSmsStatus;
        private OPUS.UI.General.OpusComboBox cboSmsStatus;
        private OPUS.UI.General.OpusComboBox cboBusiness;
        private OPUS.UI.General.OpusComboBox cboEmployee;
        private OPUS.UI.General.OpusComboBox cboRecipient;
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusButton cmdSelect;
        private OPUS.UI.General.OpusButton cmdPrint;
        private OPUS.UI.General.OpusLabel lblNumberOf;
        private OPUS.UI.General.OpusTextBox txtNumberOf;
        private OPUS.UI.General.OpusDataGridView dgvSMSList;
        private OPUS.UI.General.OpusLabel lblRecipient;
        private OPUS.UI.General.OpusLabel lblBusiness;
        private OPUS.UI.General.OpusLabel lblEmployee;
        private System.Windows.Forms.ContextMenuStrip cmsSMSList;
        private System.Windows.Forms.ToolStripMenuItem mnuSelectPatient;
        private System.Windows.Forms.ToolStripMenuItem mnuCreateSMSReminder;
        private System.Windows.Forms.ToolStripMenuItem mnuSendSMSDirectly;
        private System.Windows.Forms.ToolStripMenuItem mnuOpenSMS;
        private System.Windows.Forms.ToolStripMenuItem mnuDeleteSMS;
        private System.Windows.Forms.ToolStripMenuItem mnuShowReply;
        private OPUS.UI.General.OpusButton cmdDelete;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSMSID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colBusinessID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPatientID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colEmployeeNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colMobileNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPatientNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colLastName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colFirstName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colAppointment;
        private System.Windows.Forms.DataGridViewTextBoxColumn colAllowReply;
        private System.Windows.Forms.DataGridViewTextBoxColumn colType;
        private System.Windows.Forms.DataGridViewTextBoxColumn colStatus;
        private System.Windows.Forms.DataGridViewTextBoxColumn colCreated;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSends;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSent;
        private System.Windows.Forms.DataGridViewTextBoxColumn colReplied;
        private System.Windows.Forms.DataGridViewTextBoxColumn colExpires;
        private System.Windows.Forms.DataGridViewTextBoxColumn colMessage;
        private System.Windows.Forms.DataGridViewTextBoxColumn ExternalId;
        private System.Windows.Forms.ToolStripMenuItem mnuShowStatus;
    }
}
