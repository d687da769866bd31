namespace OPUS.UI.Main
{
    partial class frmSendMailList
    {
        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            this.grpSelection = new OPUS.UI.General.OpusGroupBox();
            this.lblRecipient = new OPUS.UI.General.OpusLabel();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.lblEmployee = new OPUS.UI.General.OpusLabel();
            this.lblStatus = new OPUS.UI.General.OpusLabel();
            this.dtmTo_Created = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmFrom_Scheduled = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmTo_Scheduled = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmFrom_Created = new OPUS.UI.General.OpusDateTimePicker();
            this.lblTo = new OPUS.UI.General.OpusLabel();
            this.lblFrom = new OPUS.UI.General.OpusLabel();
            this.chkSent = new OPUS.UI.General.OpusCheckBox();
            this.chkCreated = new OPUS.UI.General.OpusCheckBox();
            this.cboStatus = new OPUS.UI.General.OpusComboBox();
            this.cboType = new OPUS.UI.General.OpusComboBox();
            this.lblType = new OPUS.UI.General.OpusLabel();
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            this.cboEmployee = new OPUS.UI.General.OpusComboBox();
            this.cboRecipient = new OPUS.UI.General.OpusComboBox();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdSelect = new OPUS.UI.General.OpusButton();
            this.lblNumberOf = new OPUS.UI.General.OpusLabel();
            this.txtNumberOf = new OPUS.UI.General.OpusTextBox();
            this.dgvEmailList = new OPUS.UI.General.OpusDataGridView();
            this.colID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colBusinessID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPatientID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colEmployeeNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colReceiver = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPatientNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colLastName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colFirstName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colAppointment = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colStatus = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colCreated = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSent = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSubject = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colMessage = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colAttachments = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.cmsEmailList = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuSelectPatient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOpenEmail = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDeleteEmail = new System.Windows.Forms.ToolStripMenuItem();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpSelection.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvEmailList)).BeginInit();
            this.cmsEmailList.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpSelection
            // 
            this.grpSelection.Controls.Add(this.lblRecipient);
            this.grpSelection.Controls.Add(this.lblBusiness);
            this.grpSelection.Controls.Add(this.lblEmployee);
            this.grpSelection.Controls.Add(this.lblStatus);
            this.grpSelection.Controls.Add(this.dtmTo_Created);
            this.grpSelection.Controls.Add(this.dtmFrom_Scheduled);
            this.grpSelection.Controls.Add(this.dtmTo_Scheduled);
            this.grpSelection.Controls.Add(this.dtmFrom_Created);
            this.grpSelection.Controls.Add(this.lblTo);
            this.grpSelection.Controls.Add(this.lblFrom);
            this.grpSelection.Controls.Add(this.chkSent);
            this.grpSelection.Controls.Add(this.chkCreated);
            this.grpSelection.Controls.Add(this.cboStatus);
            this.grpSelection.Controls.Add(this.cboType);
            this.grpSelection.Controls.Add(this.lblType);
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
            // lblStatus
            // 
            this.lblStatus.BorderColor = System.Drawing.Color.Black;
            this.lblStatus.BorderWidth = 1;
            this.lblStatus.Location = new System.Drawing.Point(355, 65);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(50, 16);
            this.lblStatus.TabIndex = 8;
            this.lblStatus.Text = "Status:";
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
            // dtmTo_Scheduled
            // 
            this.dtmTo_Scheduled.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmTo_Scheduled.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo_Scheduled.Location = new System.Drawing.Point(807, 57);
            this.dtmTo_Scheduled.Name = "dtmTo_Scheduled";
            this.dtmTo_Scheduled.Size = new System.Drawing.Size(87, 20);
            this.dtmTo_Scheduled.TabIndex = 17;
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
            // chkSent
            // 
            this.chkSent.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.chkSent.DockingControl = null;
            this.chkSent.Location = new System.Drawing.Point(625, 60);
            this.chkSent.Name = "chkSent";
            this.chkSent.Size = new System.Drawing.Size(89, 17);
            this.chkSent.TabIndex = 15;
            this.chkSent.Text = "Sent";
            this.chkSent.UseVisualStyleBackColor = true;
            this.chkSent.CheckedChanged += new System.EventHandler(this.chkSent_CheckedChanged);
            // 
            // chkCreated
            // 
            this.chkCreated.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.chkCreated.Checked = true;
            this.chkCreated.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkCreated.DockingControl = null;
            this.chkCreated.Location = new System.Drawing.Point(625, 34);
            this.chkCreated.Name = "chkCreated";
            this.chkCreated.Size = new System.Drawing.Size(89, 17);
            this.chkCreated.TabIndex = 12;
            this.chkCreated.Text = "Created";
            this.chkCreated.UseVisualStyleBackColor = true;
            this.chkCreated.CheckedChanged += new System.EventHandler(this.chkCreated_CheckedChanged);
            // 
            // cboStatus
            // 
            this.errorProvider.SetAllowEmpty(this.cboStatus, true);
            this.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboStatus, OPUS.UI.General.FieldType.Code);
            this.cboStatus.FormattingEnabled = true;
            this.cboStatus.IntegralHeight = false;
            this.cboStatus.Location = new System.Drawing.Point(410, 63);
            this.errorProvider.SetMaxSize(this.cboStatus, 0);
            this.errorProvider.SetMinSize(this.cboStatus, 0);
            this.cboStatus.Name = "cboStatus";
            this.cboStatus.Size = new System.Drawing.Size(180, 21);
            this.cboStatus.TabIndex = 9;
            // 
            // cboType
            // 
            this.errorProvider.SetAllowEmpty(this.cboType, true);
            this.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboType, OPUS.UI.General.FieldType.Code);
            this.cboType.FormattingEnabled = true;
            this.cboType.IntegralHeight = false;
            this.cboType.Location = new System.Drawing.Point(410, 33);
            this.errorProvider.SetMaxSize(this.cboType, 0);
            this.errorProvider.SetMinSize(this.cboType, 0);
            this.cboType.Name = "cboType";
            this.cboType.Size = new System.Drawing.Size(180, 21);
            this.cboType.TabIndex = 7;
            // 
            // lblType
            // 
            this.lblType.BorderColor = System.Drawing.Color.Black;
            this.lblType.BorderWidth = 1;
            this.lblType.Location = new System.Drawing.Point(355, 35);
            this.lblType.Name = "lblType";
            this.lblType.Size = new System.Drawing.Size(50, 16);
            this.lblType.TabIndex = 6;
            this.lblType.Text = "Type:";
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.Code);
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
            this.errorProvider.SetFieldType(this.cboEmployee, OPUS.UI.General.FieldType.Code);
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
            this.errorProvider.SetFieldType(this.cboRecipient, OPUS.UI.General.FieldType.Code);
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
            this.errorProvider.SetFieldType(this.txtNumberOf, OPUS.UI.General.FieldType.Code);
            this.txtNumberOf.Location = new System.Drawing.Point(112, 535);
            this.errorProvider.SetMaxSize(this.txtNumberOf, 0);
            this.errorProvider.SetMinSize(this.txtNumberOf, 0);
            this.txtNumberOf.Name = "txtNumberOf";
            this.txtNumberOf.ReadOnly = true;
            this.txtNumberOf.Size = new System.Drawing.Size(89, 20);
            this.txtNumberOf.TabIndex = 3;
            this.txtNumberOf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // dgvEmailList
            // 
            this.dgvEmailList.AllowUserToAddRows = false;
            this.dgvEmailList.AllowUserToDeleteRows = false;
            this.dgvEmailList.AllowUserToResizeRows = false;
            this.dgvEmailList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvEmailList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvEmailList.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colID,
            this.colBusinessID,
            this.colPatientID,
            this.colEmployeeNo,
            this.colReceiver,
            this.colPatientNo,
            this.colLastName,
            this.colFirstName,
            this.colAppointment,
            this.colType,
            this.colStatus,
            this.colCreated,
            this.colSent,
            this.colSubject,
            this.colMessage,
            this.colAttachments});
            this.dgvEmailList.Location = new System.Drawing.Point(5, 144);
            this.dgvEmailList.Name = "dgvEmailList";
            this.dgvEmailList.ReadOnly = true;
            this.dgvEmailList.RowHeadersVisible = false;
            this.dgvEmailList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvEmailList.Size = new System.Drawing.Size(900, 381);
            this.dgvEmailList.TabIndex = 1;
            this.dgvEmailList.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvEmailList_CellClick);
            this.dgvEmailList.RowContextMenuStripNeeded += new System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventHandler(this.dgvEmailList_RowContextMenuStripNeeded);
            this.dgvEmailList.SelectionChanged += new System.EventHandler(this.dgvEmailList_SelectionChanged);
            // 
            // colID
            // 
            this.colID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colID.FillWeight = 10F;
            this.colID.Frozen = true;
            this.colID.HeaderText = "ID";
            this.colID.Name = "colID";
            this.colID.ReadOnly = true;
            this.colID.ToolTipText = "EmailID";
            this.colID.Width = 43;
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
            // colReceiver
            // 
            this.colReceiver.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colReceiver.FillWeight = 10F;
            this.colReceiver.HeaderText = "Receiver";
            this.colReceiver.Name = "colReceiver";
            this.colReceiver.ReadOnly = true;
            this.colReceiver.Width = 150;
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
            // colSent
            // 
            this.colSent.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            dataGridViewCellStyle3.Format = "g";
            dataGridViewCellStyle3.NullValue = null;
            this.colSent.DefaultCellStyle = dataGridViewCellStyle3;
            this.colSent.FillWeight = 10F;
            this.colSent.HeaderText = "Sent";
            this.colSent.Name = "colSent";
            this.colSent.ReadOnly = true;
            this.colSent.Width = 54;
            // 
            // colSubject
            // 
            this.colSubject.HeaderText = "Subject";
            this.colSubject.Name = "colSubject";
            this.colSubject.ReadOnly = true;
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
            // colAttachments
            // 
            this.colAttachments.HeaderText = "Attachments";
            this.colAttachments.Name = "colAttachments";
            this.colAttachments.ReadOnly = true;
            // 
            // cmsEmailList
            // 
            this.cmsEmailList.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuSelectPatient,
            this.mnuOpenEmail,
            this.mnuDeleteEmail});
            this.cmsEmailList.Name = "cmsEmailList";
            this.cmsEmailList.Size = new System.Drawing.Size(146, 70);
            // 
            // mnuSelectPatient
            // 
            this.mnuSelectPatient.Name = "mnuSelectPatient";
            this.mnuSelectPatient.Size = new System.Drawing.Size(145, 22);
            this.mnuSelectPatient.Text = "Select patient";
            this.mnuSelectPatient.Click += new System.EventHandler(this.mnuSelectPatient_Click);
            // 
            // mnuOpenEmail
            // 
            this.mnuOpenEmail.Name = "mnuOpenEmail";
            this.mnuOpenEmail.Size = new System.Drawing.Size(145, 22);
            this.mnuOpenEmail.Text = "Open email";
            this.mnuOpenEmail.Click += new System.EventHandler(this.mnuOpenEmail_Click);
            // 
            // mnuDeleteEmail
            // 
            this.mnuDeleteEmail.Name = "mnuDeleteEmail";
            this.mnuDeleteEmail.Size = new System.Drawing.Size(145, 22);
            this.mnuDeleteEmail.Text = "Delete email";
            this.mnuDeleteEmail.Click += new System.EventHandler(this.mnuDeleteEmail_Click);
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
            // frmSendMailList
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(912, 573);
            this.Controls.Add(this.cmdDelete);
            this.Controls.Add(this.dgvEmailList);
            this.Controls.Add(this.txtNumberOf);
            this.Controls.Add(this.lblNumberOf);
            this.Controls.Add(this.cmdSelect);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.grpSelection);
            this.MinimumSize = new System.Drawing.Size(920, 600);
            this.Name = "frmSendMailList";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "E-mail list - Sent";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmSendMailList_FormClosed);
            this.Load += new System.EventHandler(this.frmSendMailList_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpSelection.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvEmailList)).EndInit();
            this.cmsEmailList.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private OPUS.UI.General.OpusGroupBox grpSelection;
        private OPUS.UI.General.OpusDateTimePicker dtmFrom_Created;
        private OPUS.UI.General.OpusDateTimePicker dtmTo_Created;
        private OPUS.UI.General.OpusDateTimePicker dtmFrom_Scheduled;
        private OPUS.UI.General.OpusDateTimePicker dtmTo_Scheduled;
        private OPUS.UI.General.OpusLabel lblTo;
        private OPUS.UI.General.OpusLabel lblFrom;
        private OPUS.UI.General.OpusCheckBox chkSent;
        private OPUS.UI.General.OpusCheckBox chkCreated;
        private OPUS.UI.General.OpusLabel lblType;
        private OPUS.UI.General.OpusComboBox cboType;
        private OPUS.UI.General.OpusLabel lblStatus;
        private OPUS.UI.General.OpusComboBox cboStatus;
        private OPUS.UI.General.OpusComboBox cboBusiness;
        private OPUS.UI.General.OpusComboBox cboEmployee;
        private OPUS.UI.General.OpusComboBox cboRecipient;
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusButton cmdSelect;
        private OPUS.UI.General.OpusLabel lblNumberOf;
        private OPUS.UI.General.OpusTextBox txtNumberOf;
        private OPUS.UI.General.OpusDataGridView dgvEmailList;
        private OPUS.UI.General.OpusLabel lblRecipient;
        private OPUS.UI.General.OpusLabel lblBusiness;
        private OPUS.UI.General.OpusLabel lblEmployee;
        private System.Windows.Forms.ContextMenuStrip cmsEmailList;
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.ToolStripMenuItem mnuSelectPatient;
        private System.Windows.Forms.ToolStripMenuItem mnuOpenEmail;
        private System.Windows.Forms.ToolStripMenuItem mnuDeleteEmail;
        private OPUS.UI.General.OpusButton cmdDelete;
        private System.Windows.Forms.DataGridViewTextBoxColumn colID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colBusinessID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPatientID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colEmployeeNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colReceiver;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPatientNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colLastName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colFirstName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colAppointment;
        private System.Windows.Forms.DataGridViewTextBoxColumn colType;
        private System.Windows.Forms.DataGridViewTextBoxColumn colStatus;
        private System.Windows.Forms.DataGridViewTextBoxColumn colCreated;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSent;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSubject;
        private System.Windows.Forms.DataGridViewTextBoxColumn colMessage;
        private System.Windows.Forms.DataGridViewTextBoxColumn colAttachments;
    }
}
