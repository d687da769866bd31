using OPUS.UI.General;

namespace OPUS.UI.Main {
    partial class frmFMNotifications {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code
        private void InitializeComponent() {
            this.dgvNotifications = new OPUS.UI.General.OpusDataGridView();
            this.grpSelection = new OPUS.UI.General.OpusGroupBox();
            this.lblEmployee = new OPUS.UI.General.OpusLabel();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.chkAdministrationNotifications = new OPUS.UI.General.OpusCheckBox();
            this.cboEmployee = new OPUS.UI.General.OpusComboBox();
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            this.cmdSelect = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.colNotHandled = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colNotification = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPatient = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSsn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSender = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSent = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colCustomerNumber = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvNotifications)).BeginInit();
            this.grpSelection.SuspendLayout();
            this.SuspendLayout();
            // 
            // dgvNotifications
            // 
            this.dgvNotifications.AllowUserToAddRows = false;
            this.dgvNotifications.AllowUserToDeleteRows = false;
            this.dgvNotifications.AllowUserToResizeRows = false;
            this.dgvNotifications.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvNotifications.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvNotifications.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colNotHandled,
            this.colNotification,
            this.colPatient,
            this.colSsn,
            this.colSender,
            this.colSent,
            this.colCustomerNumber});
            this.dgvNotifications.Location = new System.Drawing.Point(5, 74);
            this.dgvNotifications.MultiSelect = false;
            this.dgvNotifications.Name = "dgvNotifications";
            this.dgvNotifications.ReadOnly = true;
            this.dgvNotifications.RowHeadersVisible = false;
            this.dgvNotifications.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvNotifications.Size = new System.Drawing.Size(900, 439);
            this.dgvNotifications.TabIndex = 4;
            this.dgvNotifications.DoubleClick += new System.EventHandler(this.dgvNotifications_DoubleClick);
            // 
            // grpSelection
            // 
            this.grpSelection.Controls.Add(this.lblEmployee);
            this.grpSelection.Controls.Add(this.lblBusiness);
            this.grpSelection.Controls.Add(this.chkAdministrationNotifications);
            this.grpSelection.Controls.Add(this.cboEmployee);
            this.grpSelection.Controls.Add(this.cboBusiness);
            this.grpSelection.Location = new System.Drawing.Point(5, 0);
            this.grpSelection.Name = "grpSelection";
            this.grpSelection.Size = new System.Drawing.Size(900, 68);
            this.grpSelection.TabIndex = 1;
            this.grpSelection.TabStop = false;
            this.grpSelection.Text = "Selection";
            // 
            // lblEmployee
            // 
            this.lblEmployee.BorderColor = System.Drawing.Color.Black;
            this.lblEmployee.BorderWidth = 1;
            this.lblEmployee.Location = new System.Drawing.Point(6, 38);
            this.lblEmployee.Name = "lblEmployee";
            this.lblEmployee.Size = new System.Drawing.Size(80, 16);
            this.lblEmployee.TabIndex = 30;
            this.lblEmployee.Text = "Employee:";
            // 
            // lblBusiness
            // 
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Location = new System.Drawing.Point(7, 14);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.Size = new System.Drawing.Size(80, 16);
            this.lblBusiness.TabIndex = 29;
            this.lblBusiness.Text = "Business:";
            // 
            // chkAdministrationNotifications
            // 
            this.chkAdministrationNotifications.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.chkAdministrationNotifications.DockingControl = null;
            this.chkAdministrationNotifications.Location = new System.Drawing.Point(391, 16);
            this.chkAdministrationNotifications.Name = "chkAdministrationNotifications";
            this.chkAdministrationNotifications.Size = new System.Drawing.Size(314, 20);
            this.chkAdministrationNotifications.TabIndex = 3;
            this.chkAdministrationNotifications.Text = "Administration Notifications";
            this.chkAdministrationNotifications.UseVisualStyleBackColor = true;
            // 
            // cboEmployee
            // 
            this.errorProvider.SetAllowEmpty(this.cboEmployee, true);
            this.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboEmployee, OPUS.UI.General.FieldType.Text);
            this.cboEmployee.FormattingEnabled = true;
            this.cboEmployee.IntegralHeight = false;
            this.cboEmployee.Location = new System.Drawing.Point(97, 35);
            this.errorProvider.SetMaxSize(this.cboEmployee, 0);
            this.errorProvider.SetMinSize(this.cboEmployee, 0);
            this.cboEmployee.Name = "cboEmployee";
            this.cboEmployee.Size = new System.Drawing.Size(240, 21);
            this.cboEmployee.TabIndex = 2;
            this.cboEmployee.SelectedIndexChanged += new System.EventHandler(this.cboEmployee_SelectedIndexChanged);
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.Text);
            this.cboBusiness.FormattingEnabled = true;
            this.cboBusiness.IntegralHeight = false;
            this.cboBusiness.Location = new System.Drawing.Point(97, 11);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(240, 21);
            this.cboBusiness.TabIndex = 1;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // cmdSelect
            // 
            this.cmdSelect.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSelect.BackColor = System.Drawing.Color.Transparent;
            this.cmdSelect.DockingControl = null;
            this.cmdSelect.Location = new System.Drawing.Point(750, 530);
            this.cmdSelect.Name = "cmdSelect";
            this.cmdSelect.Size = new System.Drawing.Size(75, 32);
            this.cmdSelect.TabIndex = 5;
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
            this.cmdClose.Location = new System.Drawing.Point(831, 530);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 6;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // colNotHandled
            // 
            this.colNotHandled.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colNotHandled.FillWeight = 10F;
            this.colNotHandled.Frozen = true;
            this.colNotHandled.HeaderText = "Not handled";
            this.colNotHandled.MinimumWidth = 100;
            this.colNotHandled.Name = "colNotHandled";
            this.colNotHandled.ReadOnly = true;
            this.colNotHandled.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.colNotHandled.Width = 110;
            // 
            // colNotification
            // 
            this.colNotification.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colNotification.FillWeight = 10F;
            this.colNotification.HeaderText = "Notification";
            this.colNotification.MinimumWidth = 200;
            this.colNotification.Name = "colNotification";
            this.colNotification.ReadOnly = true;
            this.colNotification.Width = 310;
            // 
            // colPatient
            // 
            this.colPatient.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colPatient.FillWeight = 10F;
            this.colPatient.HeaderText = "Patient";
            this.colPatient.MinimumWidth = 100;
            this.colPatient.Name = "colPatient";
            this.colPatient.ReadOnly = true;
            this.colPatient.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.colPatient.Width = 140;
            // 
            // colSsn
            // 
            this.colSsn.HeaderText = "SSN";
            this.colSsn.MinimumWidth = 50;
            this.colSsn.Name = "colSsn";
            this.colSsn.ReadOnly = true;
            this.colSsn.Width = 90;
            // 
            // colSender
            // 
            this.colSender.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colSender.FillWeight = 10F;
            this.colSender.HeaderText = "Sender";
            this.colSender.MinimumWidth = 100;
            this.colSender.Name = "colSender";
            this.colSender.ReadOnly = true;
            this.colSender.Width = 130;
            // 
            // colSent
            // 
            this.colSent.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colSent.FillWeight = 10F;
            this.colSent.HeaderText = "Sent";
            this.colSent.MinimumWidth = 100;
            this.colSent.Name = "colSent";
            this.colSent.ReadOnly = true;
            // 
            // colCustomerNumber
            // 
            this.colCustomerNumber.HeaderText = "CustomerNumber";
            this.colCustomerNumber.Name = "colCustomerNumber";
            this.colCustomerNumber.ReadOnly = true;
            this.colCustomerNumber.Visible = false;
            // 
            // frmFMNotifications
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(912, 575);
            this.Controls.Add(this.cmdSelect);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.dgvNotifications);
            this.Controls.Add(this.grpSelection);
            this.Name = "frmFMNotifications";
            this.Text = "frmFMNotifications";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvNotifications)).EndInit();
            this.grpSelection.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        #endregion

        private OPUS.UI.General.OpusGroupBox grpSelection;
        private OPUS.UI.General.OpusCheckBox chkAdministrationNotifications;
        private OPUS.UI.General.OpusComboBox cboEmployee;
        private OPUS.UI.General.OpusComboBox cboBusiness;
        private OPUS.UI.General.OpusDataGridView dgvNotifications;
        private OPUS.UI.General.OpusButton cmdSelect;
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusLabel lblBusiness;
        private OPUS.UI.General.OpusLabel lblEmployee;
        private System.Windows.Forms.DataGridViewTextBoxColumn colNotHandled;
        private System.Windows.Forms.DataGridViewTextBoxColumn colNotification;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPatient;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSsn;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSender;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSent;
        private System.Windows.Forms.DataGridViewTextBoxColumn colCustomerNumber;
    }
}
