namespace OPUS.UI.Main
{
    partial class frmSMSListReceived
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSMSListReceived));
            this.grpSelection = new OPUS.UI.General.OpusGroupBox();
            this.lblEmployee = new OPUS.UI.General.OpusLabel();
            this.cboEmployee = new OPUS.UI.General.OpusComboBox();
            this.dtmTo_Registered = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmFrom_Replied = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmTo_Replied = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmFrom_Registered = new OPUS.UI.General.OpusDateTimePicker();
            this.lblTo = new OPUS.UI.General.OpusLabel();
            this.lblFrom = new OPUS.UI.General.OpusLabel();
            this.chkReplied = new OPUS.UI.General.OpusCheckBox();
            this.chkRegistered = new OPUS.UI.General.OpusCheckBox();
            this.lblSmsRead = new OPUS.UI.General.OpusLabel();
            this.cboSmsRead = new OPUS.UI.General.OpusComboBox();
            this.lblSmsRecipient = new OPUS.UI.General.OpusLabel();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            this.cboSmsRecipient = new OPUS.UI.General.OpusComboBox();
            this.cboSmsFollowUp = new OPUS.UI.General.OpusComboBox();
            this.lblSmsFollowUp = new OPUS.UI.General.OpusLabel();
            this.grpSMS = new OPUS.UI.General.OpusGroupBox();
            this.txtMessage = new OPUS.UI.General.OpusTextBox();
            this.txtRegDate = new OPUS.UI.General.OpusTextBox();
            this.lblRegistered = new OPUS.UI.General.OpusLabel();
            this.lblMessage = new OPUS.UI.General.OpusLabel();
            this.txtPatientNo = new OPUS.UI.General.OpusTextBox();
            this.lblPatientNo = new OPUS.UI.General.OpusLabel();
            this.txtName = new OPUS.UI.General.OpusTextBox();
            this.lblName = new OPUS.UI.General.OpusLabel();
            this.txtMobile = new OPUS.UI.General.OpusTextBox();
            this.lblMobile = new OPUS.UI.General.OpusLabel();
            this.cmdExcel = new OPUS.UI.General.OpusButton();
            this.txtNumberOf = new OPUS.UI.General.OpusTextBox();
            this.lblNumberOf = new OPUS.UI.General.OpusLabel();
            this.cmdPrint = new OPUS.UI.General.OpusButton();
            this.cmdSelect = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.dgvSMSList = new OPUS.UI.General.OpusDataGridView();
            this.cmsSMSList = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuMarkAsRead = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuMarkAsUnread = new System.Windows.Forms.ToolStripMenuItem();
            this.menuSmsFollowUp = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSmsFollowUpNo = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSmsFollowUpYes = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDeleteSMS = new System.Windows.Forms.ToolStripMenuItem();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            this.colSMSID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colEmployeeID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colBusinessID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPatientID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSmsRead = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSmsFollowUp = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colMobileNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPatientNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colLastName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colFirstName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colReplied = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colRegistered = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colMessage = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpSelection.SuspendLayout();
            this.grpSMS.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvSMSList)).BeginInit();
            this.cmsSMSList.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpSelection
            // 
            this.grpSelection.Controls.Add(this.lblEmployee);
            this.grpSelection.Controls.Add(this.cboEmployee);
            this.grpSelection.Controls.Add(this.dtmTo_Registered);
            this.grpSelection.Controls.Add(this.dtmFrom_Replied);
            this.grpSelection.Controls.Add(this.dtmTo_Replied);
            this.grpSelection.Controls.Add(this.dtmFrom_Registered);
            this.grpSelection.Controls.Add(this.lblTo);
            this.grpSelection.Controls.Add(this.lblFrom);
            this.grpSelection.Controls.Add(this.chkReplied);
            this.grpSelection.Controls.Add(this.chkRegistered);
            this.grpSelection.Controls.Add(this.lblSmsRead);
            this.grpSelection.Controls.Add(this.cboSmsRead);
            this.grpSelection.Controls.Add(this.lblSmsRecipient);
            this.grpSelection.Controls.Add(this.lblBusiness);
            this.grpSelection.Controls.Add(this.cboBusiness);
            this.grpSelection.Controls.Add(this.cboSmsRecipient);
            this.grpSelection.Controls.Add(this.cboSmsFollowUp);
            this.grpSelection.Controls.Add(this.lblSmsFollowUp);
            this.grpSelection.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpSelection.Location = new System.Drawing.Point(5, 0);
            this.grpSelection.Name = "grpSelection";
            this.grpSelection.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.grpSelection.Size = new System.Drawing.Size(900, 138);
            this.grpSelection.TabIndex = 0;
            this.grpSelection.TabStop = false;
            this.grpSelection.Text = "Selection";
            // 
            // lblEmployee
            // 
            this.lblEmployee.BorderColor = System.Drawing.Color.Black;
            this.lblEmployee.BorderWidth = 1;
            this.lblEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblEmployee.Location = new System.Drawing.Point(6, 95);
            this.lblEmployee.Name = "lblEmployee";
            this.lblEmployee.Size = new System.Drawing.Size(80, 16);
            this.lblEmployee.TabIndex = 4;
            this.lblEmployee.Text = "Employee:";
            // 
            // cboEmployee
            // 
            this.errorProvider.SetAllowEmpty(this.cboEmployee, true);
            this.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboEmployee, OPUS.UI.General.FieldType.NotEvaluated);
            this.cboEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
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
            // dtmTo_Registered
            // 
            this.dtmTo_Registered.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmTo_Registered.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo_Registered.CalendarFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.dtmTo_Registered.Location = new System.Drawing.Point(797, 62);
            this.dtmTo_Registered.Name = "dtmTo_Registered";
            this.dtmTo_Registered.Size = new System.Drawing.Size(87, 20);
            this.dtmTo_Registered.TabIndex = 17;
            // 
            // dtmFrom_Replied
            // 
            this.dtmFrom_Replied.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmFrom_Replied.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmFrom_Replied.CalendarFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.dtmFrom_Replied.Location = new System.Drawing.Point(704, 33);
            this.dtmFrom_Replied.Name = "dtmFrom_Replied";
            this.dtmFrom_Replied.Size = new System.Drawing.Size(87, 20);
            this.dtmFrom_Replied.TabIndex = 13;
            // 
            // dtmTo_Replied
            // 
            this.dtmTo_Replied.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmTo_Replied.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo_Replied.CalendarFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.dtmTo_Replied.Location = new System.Drawing.Point(797, 33);
            this.dtmTo_Replied.Name = "dtmTo_Replied";
            this.dtmTo_Replied.Size = new System.Drawing.Size(87, 20);
            this.dtmTo_Replied.TabIndex = 14;
            // 
            // dtmFrom_Registered
            // 
            this.dtmFrom_Registered.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmFrom_Registered.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmFrom_Registered.CalendarFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.dtmFrom_Registered.Location = new System.Drawing.Point(704, 62);
            this.dtmFrom_Registered.Name = "dtmFrom_Registered";
            this.dtmFrom_Registered.Size = new System.Drawing.Size(87, 20);
            this.dtmFrom_Registered.TabIndex = 16;
            // 
            // lblTo
            // 
            this.lblTo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblTo.BorderColor = System.Drawing.Color.Black;
            this.lblTo.BorderWidth = 1;
            this.lblTo.Location = new System.Drawing.Point(794, 10);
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
            this.lblFrom.Location = new System.Drawing.Point(702, 10);
            this.lblFrom.Name = "lblFrom";
            this.lblFrom.Size = new System.Drawing.Size(89, 16);
            this.lblFrom.TabIndex = 10;
            this.lblFrom.Text = "From:";
            // 
            // chkReplied
            // 
            this.chkReplied.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.chkReplied.DockingControl = null;
            this.chkReplied.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkReplied.Location = new System.Drawing.Point(615, 35);
            this.chkReplied.Name = "chkReplied";
            this.chkReplied.Size = new System.Drawing.Size(89, 17);
            this.chkReplied.TabIndex = 12;
            this.chkReplied.Text = "Replied";
            this.chkReplied.UseVisualStyleBackColor = true;
            this.chkReplied.CheckedChanged += new System.EventHandler(this.chkReplied_CheckedChanged);
            // 
            // chkRegistered
            // 
            this.chkRegistered.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.chkRegistered.DockingControl = null;
            this.chkRegistered.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkRegistered.Location = new System.Drawing.Point(615, 65);
            this.chkRegistered.Name = "chkRegistered";
            this.chkRegistered.Size = new System.Drawing.Size(89, 17);
            this.chkRegistered.TabIndex = 15;
            this.chkRegistered.Text = "Registered";
            this.chkRegistered.UseVisualStyleBackColor = true;
            this.chkRegistered.CheckedChanged += new System.EventHandler(this.chkRegistered_CheckedChanged);
            // 
            // lblSmsRead
            // 
            this.lblSmsRead.BorderColor = System.Drawing.Color.Black;
            this.lblSmsRead.BorderWidth = 1;
            this.lblSmsRead.Location = new System.Drawing.Point(340, 35);
            this.lblSmsRead.Name = "lblSmsRead";
            this.lblSmsRead.Size = new System.Drawing.Size(70, 16);
            this.lblSmsRead.TabIndex = 6;
            this.lblSmsRead.Text = "Read:";
            // 
            // cboSmsRead
            // 
            this.errorProvider.SetAllowEmpty(this.cboSmsRead, true);
            this.cboSmsRead.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboSmsRead, OPUS.UI.General.FieldType.NotEvaluated);
            this.cboSmsRead.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboSmsRead.FormattingEnabled = true;
            this.cboSmsRead.IntegralHeight = false;
            this.cboSmsRead.Location = new System.Drawing.Point(415, 33);
            this.errorProvider.SetMaxSize(this.cboSmsRead, 0);
            this.errorProvider.SetMinSize(this.cboSmsRead, 0);
            this.cboSmsRead.Name = "cboSmsRead";
            this.cboSmsRead.Size = new System.Drawing.Size(180, 21);
            this.cboSmsRead.TabIndex = 7;
            this.cboSmsRead.SelectedIndexChanged += new System.EventHandler(this.cboSmsRead_SelectedIndexChanged);
            // 
            // lblSmsRecipient
            // 
            this.lblSmsRecipient.BorderColor = System.Drawing.Color.Black;
            this.lblSmsRecipient.BorderWidth = 1;
            this.lblSmsRecipient.Location = new System.Drawing.Point(6, 35);
            this.lblSmsRecipient.Name = "lblSmsRecipient";
            this.lblSmsRecipient.Size = new System.Drawing.Size(80, 16);
            this.lblSmsRecipient.TabIndex = 0;
            this.lblSmsRecipient.Text = "SmsRecipient:";
            // 
            // lblBusiness
            // 
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Location = new System.Drawing.Point(6, 65);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.Size = new System.Drawing.Size(80, 16);
            this.lblBusiness.TabIndex = 2;
            this.lblBusiness.Text = "Business:";
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.NotEvaluated);
            this.cboBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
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
            // cboSmsRecipient
            // 
            this.errorProvider.SetAllowEmpty(this.cboSmsRecipient, true);
            this.cboSmsRecipient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboSmsRecipient, OPUS.UI.General.FieldType.NotEvaluated);
            this.cboSmsRecipient.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboSmsRecipient.FormattingEnabled = true;
            this.cboSmsRecipient.IntegralHeight = false;
            this.cboSmsRecipient.Location = new System.Drawing.Point(90, 33);
            this.errorProvider.SetMaxSize(this.cboSmsRecipient, 0);
            this.errorProvider.SetMinSize(this.cboSmsRecipient, 0);
            this.cboSmsRecipient.Name = "cboSmsRecipient";
            this.cboSmsRecipient.Size = new System.Drawing.Size(240, 21);
            this.cboSmsRecipient.TabIndex = 1;
            this.cboSmsRecipient.SelectedIndexChanged += new System.EventHandler(this.cboSmsRecipient_SelectedIndexChanged);
            // 
            // cboSmsFollowUp
            // 
            this.errorProvider.SetAllowEmpty(this.cboSmsFollowUp, true);
            this.cboSmsFollowUp.BackColor = System.Drawing.SystemColors.Window;
            this.cboSmsFollowUp.Cursor = System.Windows.Forms.Cursors.Default;
            this.cboSmsFollowUp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboSmsFollowUp, OPUS.UI.General.FieldType.NotEvaluated);
            this.cboSmsFollowUp.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboSmsFollowUp.ForeColor = System.Drawing.SystemColors.WindowText;
            this.cboSmsFollowUp.IntegralHeight = false;
            this.cboSmsFollowUp.Location = new System.Drawing.Point(415, 63);
            this.errorProvider.SetMaxSize(this.cboSmsFollowUp, 0);
            this.errorProvider.SetMinSize(this.cboSmsFollowUp, 0);
            this.cboSmsFollowUp.Name = "cboSmsFollowUp";
            this.cboSmsFollowUp.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cboSmsFollowUp.Size = new System.Drawing.Size(180, 21);
            this.cboSmsFollowUp.TabIndex = 9;
            this.cboSmsFollowUp.SelectedIndexChanged += new System.EventHandler(this.cboSmsFollowUp_SelectedIndexChanged);
            // 
            // lblSmsFollowUp
            // 
            this.lblSmsFollowUp.BorderColor = System.Drawing.Color.Black;
            this.lblSmsFollowUp.BorderWidth = 1;
            this.lblSmsFollowUp.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblSmsFollowUp.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSmsFollowUp.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblSmsFollowUp.Location = new System.Drawing.Point(340, 65);
            this.lblSmsFollowUp.Name = "lblSmsFollowUp";
            this.lblSmsFollowUp.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblSmsFollowUp.Size = new System.Drawing.Size(70, 17);
            this.lblSmsFollowUp.TabIndex = 8;
            this.lblSmsFollowUp.Text = "Follow up:";
            // 
            // grpSMS
            // 
            this.grpSMS.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.grpSMS.Controls.Add(this.txtMessage);
            this.grpSMS.Controls.Add(this.txtRegDate);
            this.grpSMS.Controls.Add(this.lblRegistered);
            this.grpSMS.Controls.Add(this.lblMessage);
            this.grpSMS.Controls.Add(this.txtPatientNo);
            this.grpSMS.Controls.Add(this.lblPatientNo);
            this.grpSMS.Controls.Add(this.txtName);
            this.grpSMS.Controls.Add(this.lblName);
            this.grpSMS.Controls.Add(this.txtMobile);
            this.grpSMS.Controls.Add(this.lblMobile);
            this.grpSMS.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpSMS.Location = new System.Drawing.Point(6, 428);
            this.grpSMS.Name = "grpSMS";
            this.grpSMS.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.grpSMS.Size = new System.Drawing.Size(900, 95);
            this.grpSMS.TabIndex = 4;
            this.grpSMS.TabStop = false;
            this.grpSMS.Text = "SMS";
            // 
            // txtMessage
            // 
            this.txtMessage.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtMessage, true);
            this.txtMessage.BackColor = System.Drawing.SystemColors.Window;
            this.txtMessage.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtMessage, OPUS.UI.General.FieldType.NotEvaluated);
            this.txtMessage.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtMessage.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtMessage.Location = new System.Drawing.Point(360, 15);
            this.txtMessage.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtMessage, 0);
            this.errorProvider.SetMinSize(this.txtMessage, 0);
            this.txtMessage.Multiline = true;
            this.txtMessage.Name = "txtMessage";
            this.txtMessage.ReadOnly = true;
            this.txtMessage.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtMessage.Size = new System.Drawing.Size(530, 65);
            this.txtMessage.TabIndex = 9;
            // 
            // txtRegDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtRegDate, true);
            this.txtRegDate.Cursor = System.Windows.Forms.Cursors.Default;
            this.errorProvider.SetFieldType(this.txtRegDate, OPUS.UI.General.FieldType.NotEvaluated);
            this.txtRegDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtRegDate.ForeColor = System.Drawing.SystemColors.ControlText;
            this.txtRegDate.Location = new System.Drawing.Point(80, 67);
            this.errorProvider.SetMaxSize(this.txtRegDate, 0);
            this.errorProvider.SetMinSize(this.txtRegDate, 0);
            this.txtRegDate.Name = "txtRegDate";
            this.txtRegDate.ReadOnly = true;
            this.txtRegDate.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtRegDate.Size = new System.Drawing.Size(200, 20);
            this.txtRegDate.TabIndex = 7;
            // 
            // lblRegistered
            // 
            this.lblRegistered.BorderColor = System.Drawing.Color.Black;
            this.lblRegistered.BorderWidth = 1;
            this.lblRegistered.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblRegistered.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblRegistered.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblRegistered.Location = new System.Drawing.Point(8, 68);
            this.lblRegistered.Name = "lblRegistered";
            this.lblRegistered.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblRegistered.Size = new System.Drawing.Size(67, 15);
            this.lblRegistered.TabIndex = 6;
            this.lblRegistered.Text = "Registered:";
            // 
            // lblMessage
            // 
            this.lblMessage.BorderColor = System.Drawing.Color.Black;
            this.lblMessage.BorderWidth = 1;
            this.lblMessage.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblMessage.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblMessage.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblMessage.Location = new System.Drawing.Point(288, 16);
            this.lblMessage.Name = "lblMessage";
            this.lblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblMessage.Size = new System.Drawing.Size(70, 15);
            this.lblMessage.TabIndex = 8;
            this.lblMessage.Text = "Message:";
            // 
            // txtPatientNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtPatientNo, true);
            this.txtPatientNo.Cursor = System.Windows.Forms.Cursors.Default;
            this.errorProvider.SetFieldType(this.txtPatientNo, OPUS.UI.General.FieldType.NotEvaluated);
            this.txtPatientNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtPatientNo.ForeColor = System.Drawing.SystemColors.ControlText;
            this.txtPatientNo.Location = new System.Drawing.Point(80, 11);
            this.errorProvider.SetMaxSize(this.txtPatientNo, 0);
            this.errorProvider.SetMinSize(this.txtPatientNo, 0);
            this.txtPatientNo.Name = "txtPatientNo";
            this.txtPatientNo.ReadOnly = true;
            this.txtPatientNo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtPatientNo.Size = new System.Drawing.Size(200, 20);
            this.txtPatientNo.TabIndex = 1;
            // 
            // lblPatientNo
            // 
            this.lblPatientNo.BorderColor = System.Drawing.Color.Black;
            this.lblPatientNo.BorderWidth = 1;
            this.lblPatientNo.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPatientNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPatientNo.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPatientNo.Location = new System.Drawing.Point(8, 16);
            this.lblPatientNo.Name = "lblPatientNo";
            this.lblPatientNo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPatientNo.Size = new System.Drawing.Size(67, 15);
            this.lblPatientNo.TabIndex = 0;
            this.lblPatientNo.Text = "PatientNo:";
            // 
            // txtName
            // 
            this.errorProvider.SetAllowEmpty(this.txtName, true);
            this.txtName.Cursor = System.Windows.Forms.Cursors.Default;
            this.errorProvider.SetFieldType(this.txtName, OPUS.UI.General.FieldType.NotEvaluated);
            this.txtName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.txtName.Location = new System.Drawing.Point(80, 30);
            this.errorProvider.SetMaxSize(this.txtName, 0);
            this.errorProvider.SetMinSize(this.txtName, 0);
            this.txtName.Name = "txtName";
            this.txtName.ReadOnly = true;
            this.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtName.Size = new System.Drawing.Size(200, 20);
            this.txtName.TabIndex = 3;
            // 
            // lblName
            // 
            this.lblName.BorderColor = System.Drawing.Color.Black;
            this.lblName.BorderWidth = 1;
            this.lblName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblName.Location = new System.Drawing.Point(8, 34);
            this.lblName.Name = "lblName";
            this.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblName.Size = new System.Drawing.Size(67, 15);
            this.lblName.TabIndex = 2;
            this.lblName.Text = "Name:";
            // 
            // txtMobile
            // 
            this.errorProvider.SetAllowEmpty(this.txtMobile, true);
            this.txtMobile.Cursor = System.Windows.Forms.Cursors.Default;
            this.errorProvider.SetFieldType(this.txtMobile, OPUS.UI.General.FieldType.NotEvaluated);
            this.txtMobile.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtMobile.ForeColor = System.Drawing.SystemColors.ControlText;
            this.txtMobile.Location = new System.Drawing.Point(80, 49);
            this.errorProvider.SetMaxSize(this.txtMobile, 0);
            this.errorProvider.SetMinSize(this.txtMobile, 0);
            this.txtMobile.Name = "txtMobile";
            this.txtMobile.ReadOnly = true;
            this.txtMobile.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtMobile.Size = new System.Drawing.Size(200, 20);
            this.txtMobile.TabIndex = 5;
            // 
            // lblMobile
            // 
            this.lblMobile.BorderColor = System.Drawing.Color.Black;
            this.lblMobile.BorderWidth = 1;
            this.lblMobile.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblMobile.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblMobile.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblMobile.Location = new System.Drawing.Point(8, 51);
            this.lblMobile.Name = "lblMobile";
            this.lblMobile.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblMobile.Size = new System.Drawing.Size(67, 15);
            this.lblMobile.TabIndex = 4;
            this.lblMobile.Text = "Mobile:";
            // 
            // cmdExcel
            // 
            this.cmdExcel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdExcel.BackColor = System.Drawing.Color.Transparent;
            this.cmdExcel.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdExcel.DockingControl = null;
            this.cmdExcel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdExcel.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdExcel.Image = global::OPUS.UI.Main.Properties.Resources.Excel;
            this.cmdExcel.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.ImageLeftText;
            this.cmdExcel.Location = new System.Drawing.Point(644, 532);
            this.cmdExcel.Name = "cmdExcel";
            this.cmdExcel.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdExcel.Size = new System.Drawing.Size(32, 32);
            this.cmdExcel.TabIndex = 5;
            this.cmdExcel.UseVisualStyleBackColor = false;
            this.cmdExcel.Click += new System.EventHandler(this.cmdExcel_Click);
            // 
            // txtNumberOf
            // 
            this.errorProvider.SetAllowEmpty(this.txtNumberOf, true);
            this.txtNumberOf.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtNumberOf, OPUS.UI.General.FieldType.NotEvaluated);
            this.txtNumberOf.Location = new System.Drawing.Point(117, 402);
            this.errorProvider.SetMaxSize(this.txtNumberOf, 0);
            this.errorProvider.SetMinSize(this.txtNumberOf, 0);
            this.txtNumberOf.Name = "txtNumberOf";
            this.txtNumberOf.ReadOnly = true;
            this.txtNumberOf.Size = new System.Drawing.Size(89, 20);
            this.txtNumberOf.TabIndex = 3;
            this.txtNumberOf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // lblNumberOf
            // 
            this.lblNumberOf.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblNumberOf.BorderColor = System.Drawing.Color.Black;
            this.lblNumberOf.BorderWidth = 1;
            this.lblNumberOf.Location = new System.Drawing.Point(12, 405);
            this.lblNumberOf.Name = "lblNumberOf";
            this.lblNumberOf.Size = new System.Drawing.Size(106, 17);
            this.lblNumberOf.TabIndex = 2;
            this.lblNumberOf.Text = "Number of:";
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Image = global::OPUS.UI.Main.Properties.Resources.Print;
            this.cmdPrint.Location = new System.Drawing.Point(712, 532);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(32, 32);
            this.cmdPrint.TabIndex = 7;
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // cmdSelect
            // 
            this.cmdSelect.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSelect.BackColor = System.Drawing.Color.Transparent;
            this.cmdSelect.DockingControl = null;
            this.cmdSelect.Location = new System.Drawing.Point(750, 532);
            this.cmdSelect.Name = "cmdSelect";
            this.cmdSelect.Size = new System.Drawing.Size(75, 32);
            this.cmdSelect.TabIndex = 8;
            this.cmdSelect.Text = "Select";
            this.cmdSelect.UseVisualStyleBackColor = false;
            this.cmdSelect.Click += new System.EventHandler(this.cmdSelect_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(831, 532);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 9;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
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
            this.colEmployeeID,
            this.colBusinessID,
            this.colPatientID,
            this.colSmsRead,
            this.colSmsFollowUp,
            this.colMobileNo,
            this.colPatientNo,
            this.colLastName,
            this.colFirstName,
            this.colReplied,
            this.colRegistered,
            this.colMessage});
            this.dgvSMSList.Location = new System.Drawing.Point(5, 144);
            this.dgvSMSList.Name = "dgvSMSList";
            this.dgvSMSList.ReadOnly = true;
            this.dgvSMSList.RowHeadersVisible = false;
            this.dgvSMSList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvSMSList.Size = new System.Drawing.Size(900, 245);
            this.dgvSMSList.TabIndex = 1;
            this.dgvSMSList.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvSMSList_CellClick);
            this.dgvSMSList.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgvSMSList_CellFormatting);
            this.dgvSMSList.RowContextMenuStripNeeded += new System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventHandler(this.dgvSMSList_RowContextMenuStripNeeded);
            // 
            // cmsSMSList
            // 
            this.cmsSMSList.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuMarkAsRead,
            this.mnuMarkAsUnread,
            this.menuSmsFollowUp,
            this.mnuDeleteSMS});
            this.cmsSMSList.Name = "cmsSMSList";
            this.cmsSMSList.Size = new System.Drawing.Size(169, 92);
            // 
            // mnuMarkAsRead
            // 
            this.mnuMarkAsRead.Name = "mnuMarkAsRead";
            this.mnuMarkAsRead.Size = new System.Drawing.Size(168, 22);
            this.mnuMarkAsRead.Text = "Mark as read";
            this.mnuMarkAsRead.Click += new System.EventHandler(this.mnuMarkAsRead_Click);
            // 
            // mnuMarkAsUnread
            // 
            this.mnuMarkAsUnread.Name = "mnuMarkAsUnread";
            this.mnuMarkAsUnread.Size = new System.Drawing.Size(168, 22);
            this.mnuMarkAsUnread.Text = "Mark as unread";
            this.mnuMarkAsUnread.Click += new System.EventHandler(this.mnuMarkAsUnread_Click);
            // 
            // menuSmsFollowUp
            // 
            this.menuSmsFollowUp.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuSmsFollowUpNo,
            this.mnuSmsFollowUpYes});
            this.menuSmsFollowUp.Name = "menuSmsFollowUp";
            this.menuSmsFollowUp.Size = new System.Drawing.Size(168, 22);
            this.menuSmsFollowUp.Text = "Change follow up";
            // 
            // mnuSmsFollowUpNo
            // 
            this.mnuSmsFollowUpNo.Name = "mnuSmsFollowUpNo";
            this.mnuSmsFollowUpNo.Size = new System.Drawing.Size(92, 22);
            this.mnuSmsFollowUpNo.Text = "No";
            this.mnuSmsFollowUpNo.Click += new System.EventHandler(this.mnuSmsFollowUpNo_Click);
            // 
            // mnuSmsFollowUpYes
            // 
            this.mnuSmsFollowUpYes.Name = "mnuSmsFollowUpYes";
            this.mnuSmsFollowUpYes.Size = new System.Drawing.Size(92, 22);
            this.mnuSmsFollowUpYes.Text = "Yes";
            this.mnuSmsFollowUpYes.Click += new System.EventHandler(this.mnuSmsFollowUpYes_Click);
            // 
            // mnuDeleteSMS
            // 
            this.mnuDeleteSMS.Name = "mnuDeleteSMS";
            this.mnuDeleteSMS.Size = new System.Drawing.Size(168, 22);
            this.mnuDeleteSMS.Text = "Delete SMS";
            this.mnuDeleteSMS.Click += new System.EventHandler(this.mnuDeleteSMS_Click);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDelete.BackColor = System.Drawing.Color.Transparent;
            this.cmdDelete.DockingControl = null;
            this.cmdDelete.Image = global::OPUS.UI.Main.Properties.Resources.Delete;
            this.cmdDelete.Location = new System.Drawing.Point(678, 532);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(32, 32);
            this.cmdDelete.TabIndex = 6;
            this.cmdDelete.UseVisualStyleBackColor = false;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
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
            // colEmployeeID
            // 
            this.colEmployeeID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colEmployeeID.FillWeight = 10F;
            this.colEmployeeID.HeaderText = "EmpID";
            this.colEmployeeID.Name = "colEmployeeID";
            this.colEmployeeID.ReadOnly = true;
            this.colEmployeeID.ToolTipText = "EmployeeID";
            this.colEmployeeID.Width = 50;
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
            // colSmsRead
            // 
            this.colSmsRead.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colSmsRead.FillWeight = 10F;
            this.colSmsRead.HeaderText = "Read";
            this.colSmsRead.Name = "colSmsRead";
            this.colSmsRead.ReadOnly = true;
            this.colSmsRead.Width = 50;
            // 
            // colSmsFollowUp
            // 
            this.colSmsFollowUp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colSmsFollowUp.FillWeight = 10F;
            this.colSmsFollowUp.HeaderText = "Follow up";
            this.colSmsFollowUp.Name = "colSmsFollowUp";
            this.colSmsFollowUp.ReadOnly = true;
            this.colSmsFollowUp.Width = 50;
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
            // colReplied
            // 
            this.colReplied.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            dataGridViewCellStyle1.Format = "g";
            this.colReplied.DefaultCellStyle = dataGridViewCellStyle1;
            this.colReplied.FillWeight = 10F;
            this.colReplied.HeaderText = "Replied";
            this.colReplied.Name = "colReplied";
            this.colReplied.ReadOnly = true;
            this.colReplied.Width = 68;
            // 
            // colRegistered
            // 
            this.colRegistered.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            dataGridViewCellStyle2.Format = "g";
            this.colRegistered.DefaultCellStyle = dataGridViewCellStyle2;
            this.colRegistered.FillWeight = 10F;
            this.colRegistered.HeaderText = "Registered";
            this.colRegistered.Name = "colRegistered";
            this.colRegistered.ReadOnly = true;
            this.colRegistered.Width = 83;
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
            // frmSMSListReceived
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(912, 566);
            this.Controls.Add(this.cmdDelete);
            this.Controls.Add(this.dgvSMSList);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.cmdSelect);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.txtNumberOf);
            this.Controls.Add(this.lblNumberOf);
            this.Controls.Add(this.cmdExcel);
            this.Controls.Add(this.grpSelection);
            this.Controls.Add(this.grpSMS);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(920, 600);
            this.Name = "frmSMSListReceived";
            this.Text = "SMS list - Recieved";
            this.Load += new System.EventHandler(this.frmSMSListReceived_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmSMSListReceived_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpSelection.ResumeLayout(false);
            this.grpSMS.ResumeLayout(false);
            this.grpSMS.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvSMSList)).EndInit();
            this.cmsSMSList.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Data.DataSet _dsSMSList;

        private int _lastContextMenuRowIndex = -1;
        private string _resDeleteSMS = "";
        private string _resSaveFailed = "";
        private string _resDeleteFailed = "";
        private string _resUndoFailed = "";

        private bool _updatingData;

        private OPUS.UI.General.OpusGroupBox grpSelection;
        private OPUS.UI.General.OpusComboBox cboSmsFollowUp;
        private OPUS.UI.General.OpusLabel lblSmsFollowUp;
        private OPUS.UI.General.OpusGroupBox grpSMS;
        private OPUS.UI.General.OpusTextBox txtMessage;
        private OPUS.UI.General.OpusTextBox txtRegDate;
        private OPUS.UI.General.OpusLabel lblRegistered;
        private OPUS.UI.General.OpusLabel lblMessage;
        private OPUS.UI.General.OpusTextBox txtPatientNo;
        private OPUS.UI.General.OpusLabel lblPatientNo;
        private OPUS.UI.General.OpusTextBox txtName;
        private OPUS.UI.General.OpusLabel lblName;
        private OPUS.UI.General.OpusTextBox txtMobile;
        private OPUS.UI.General.OpusLabel lblMobile;
        private OPUS.UI.General.OpusButton cmdExcel;
        private OPUS.UI.General.OpusLabel lblSmsRecipient;
        private OPUS.UI.General.OpusLabel lblBusiness;
        private OPUS.UI.General.OpusComboBox cboBusiness;
        private OPUS.UI.General.OpusComboBox cboSmsRecipient;
        private OPUS.UI.General.OpusLabel lblSmsRead;
        private OPUS.UI.General.OpusComboBox cboSmsRead;
        private OPUS.UI.General.OpusTextBox txtNumberOf;
        private OPUS.UI.General.OpusLabel lblNumberOf;
        private OPUS.UI.General.OpusButton cmdPrint;
        private OPUS.UI.General.OpusButton cmdSelect;
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusDataGridView dgvSMSList;
        private OPUS.UI.General.OpusDateTimePicker dtmTo_Registered;
        private OPUS.UI.General.OpusDateTimePicker dtmFrom_Replied;
        private OPUS.UI.General.OpusDateTimePicker dtmTo_Replied;
        private OPUS.UI.General.OpusDateTimePicker dtmFrom_Registered;
        private OPUS.UI.General.OpusLabel lblTo;
        private OPUS.UI.General.OpusLabel lblFrom;
        private OPUS.UI.General.OpusCheckBox chkReplied;
        private OPUS.UI.General.OpusCheckBox chkRegistered;
        private OPUS.UI.General.OpusLabel lblEmployee;
        private OPUS.UI.General.OpusComboBox cboEmployee;
        private OPUS.UI.General.OpusButton cmdDelete;
        private System.Windows.Forms.ContextMenuStrip cmsSMSList;
        private System.Windows.Forms.ToolStripMenuItem mnuMarkAsRead;
        private System.Windows.Forms.ToolStripMenuItem mnuMarkAsUnread;
        private System.Windows.Forms.ToolStripMenuItem menuSmsFollowUp;
        private System.Windows.Forms.ToolStripMenuItem mnuDeleteSMS;
        private System.Windows.Forms.ToolStripMenuItem mnuSmsFollowUpNo;
        private System.Windows.Forms.ToolStripMenuItem mnuSmsFollowUpYes;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSMSID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colEmployeeID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colBusinessID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPatientID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSmsRead;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSmsFollowUp;
        private System.Windows.Forms.DataGridViewTextBoxColumn colMobileNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPatientNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colLastName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colFirstName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colReplied;
        private System.Windows.Forms.DataGridViewTextBoxColumn colRegistered;
        private System.Windows.Forms.DataGridViewTextBoxColumn colMessage;
    }
}
