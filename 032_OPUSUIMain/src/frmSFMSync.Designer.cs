namespace OPUS.UI.Main
{
    partial class frmSFMSync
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

        private void InitializeComponent()
        {
            this.cmdSync = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.tabSync = new OPUS.UI.General.OpusTabControl();
            this.tabPage1 = new System.Windows.Forms.TabPage();
            this.lblEmployeeCount = new OPUS.UI.General.OpusLabel();
            this.dgvEmployee = new OPUS.UI.General.OpusDataGridView();
            this.colDescriptionEmployee = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lblBusinessCount = new OPUS.UI.General.OpusLabel();
            this.dgvBusiness = new OPUS.UI.General.OpusDataGridView();
            this.colDescriptionBusiness = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lblUserCount = new OPUS.UI.General.OpusLabel();
            this.dgvUser = new OPUS.UI.General.OpusDataGridView();
            this.colDescriptionUser = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lblEmployee = new OPUS.UI.General.OpusLabel();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.lblUser = new OPUS.UI.General.OpusLabel();
            this.tabPage2 = new System.Windows.Forms.TabPage();
            this.lblEmployeeExistingCount = new OPUS.UI.General.OpusLabel();
            this.lblBusinessExistingCount = new OPUS.UI.General.OpusLabel();
            this.lblUserExistingCount = new OPUS.UI.General.OpusLabel();
            this.dgvEmployeeExisting = new OPUS.UI.General.OpusDataGridView();
            this.dgvBusinessExisting = new OPUS.UI.General.OpusDataGridView();
            this.dgvUserExisting = new OPUS.UI.General.OpusDataGridView();
            this.lblEmployeeExisting = new OPUS.UI.General.OpusLabel();
            this.lblBusinessExisting = new OPUS.UI.General.OpusLabel();
            this.lblUserExisting = new OPUS.UI.General.OpusLabel();
            this.colDescriptionUserExisting = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDescriptionBusinessExisting = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDescriptionEmployeeExisting = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.tabSync.SuspendLayout();
            this.tabPage1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvBusiness)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvUser)).BeginInit();
            this.tabPage2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvEmployeeExisting)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvBusinessExisting)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvUserExisting)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdSync
            // 
            this.cmdSync.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSync.BackColor = System.Drawing.Color.Transparent;
            this.cmdSync.DockingControl = null;
            this.cmdSync.Enabled = false;
            this.cmdSync.Location = new System.Drawing.Point(742, 522);
            this.cmdSync.Name = "cmdSync";
            this.cmdSync.Size = new System.Drawing.Size(75, 32);
            this.cmdSync.TabIndex = 10;
            this.cmdSync.Text = "Sync";
            this.cmdSync.UseVisualStyleBackColor = false;
            this.cmdSync.Click += new System.EventHandler(this.cmdSync_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(823, 522);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 6;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // tabSync
            // 
            this.tabSync.Controls.Add(this.tabPage1);
            this.tabSync.Controls.Add(this.tabPage2);
            this.tabSync.Location = new System.Drawing.Point(11, 12);
            this.tabSync.Name = "tabSync";
            this.tabSync.SelectedIndex = 0;
            this.tabSync.Size = new System.Drawing.Size(887, 503);
            this.tabSync.TabIndex = 38;
            // 
            // tabPage1
            // 
            this.tabPage1.Controls.Add(this.lblEmployeeCount);
            this.tabPage1.Controls.Add(this.dgvEmployee);
            this.tabPage1.Controls.Add(this.lblBusinessCount);
            this.tabPage1.Controls.Add(this.dgvBusiness);
            this.tabPage1.Controls.Add(this.lblUserCount);
            this.tabPage1.Controls.Add(this.dgvUser);
            this.tabPage1.Controls.Add(this.lblEmployee);
            this.tabPage1.Controls.Add(this.lblBusiness);
            this.tabPage1.Controls.Add(this.lblUser);
            this.tabPage1.Location = new System.Drawing.Point(4, 22);
            this.tabPage1.Name = "tabPage1";
            this.tabPage1.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage1.Size = new System.Drawing.Size(879, 477);
            this.tabPage1.TabIndex = 0;
            this.tabPage1.Text = "Opus data that SFM admin/superuser has to sync with SFM";
            this.tabPage1.UseVisualStyleBackColor = true;
            // 
            // lblEmployeeCount
            // 
            this.lblEmployeeCount.BorderColor = System.Drawing.Color.Black;
            this.lblEmployeeCount.BorderWidth = 1;
            this.lblEmployeeCount.Location = new System.Drawing.Point(594, 457);
            this.lblEmployeeCount.Name = "lblEmployeeCount";
            this.lblEmployeeCount.Size = new System.Drawing.Size(80, 16);
            this.lblEmployeeCount.TabIndex = 41;
            this.lblEmployeeCount.Text = "Count:";
            // 
            // dgvEmployee
            // 
            this.dgvEmployee.AllowUserToAddRows = false;
            this.dgvEmployee.AllowUserToDeleteRows = false;
            this.dgvEmployee.AllowUserToResizeRows = false;
            this.dgvEmployee.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvEmployee.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvEmployee.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colDescriptionEmployee});
            this.dgvEmployee.Location = new System.Drawing.Point(597, 31);
            this.dgvEmployee.MultiSelect = false;
            this.dgvEmployee.Name = "dgvEmployee";
            this.dgvEmployee.ReadOnly = true;
            this.dgvEmployee.RowHeadersVisible = false;
            this.dgvEmployee.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvEmployee.Size = new System.Drawing.Size(272, 423);
            this.dgvEmployee.TabIndex = 39;
            this.dgvEmployee.TabStop = false;
            // 
            // colDescriptionEmployee
            // 
            this.colDescriptionEmployee.DataPropertyName = "Text";
            this.colDescriptionEmployee.FillWeight = 268F;
            this.colDescriptionEmployee.HeaderText = "Name";
            this.colDescriptionEmployee.Name = "colDescriptionEmployee";
            this.colDescriptionEmployee.ReadOnly = true;
            this.colDescriptionEmployee.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colDescriptionEmployee.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colDescriptionEmployee.Width = 268;
            // 
            // lblBusinessCount
            // 
            this.lblBusinessCount.BorderColor = System.Drawing.Color.Black;
            this.lblBusinessCount.BorderWidth = 1;
            this.lblBusinessCount.Location = new System.Drawing.Point(300, 457);
            this.lblBusinessCount.Name = "lblBusinessCount";
            this.lblBusinessCount.Size = new System.Drawing.Size(80, 16);
            this.lblBusinessCount.TabIndex = 40;
            this.lblBusinessCount.Text = "Count:";
            // 
            // dgvBusiness
            // 
            this.dgvBusiness.AllowUserToAddRows = false;
            this.dgvBusiness.AllowUserToDeleteRows = false;
            this.dgvBusiness.AllowUserToResizeRows = false;
            this.dgvBusiness.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvBusiness.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvBusiness.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colDescriptionBusiness});
            this.dgvBusiness.Location = new System.Drawing.Point(303, 31);
            this.dgvBusiness.MultiSelect = false;
            this.dgvBusiness.Name = "dgvBusiness";
            this.dgvBusiness.ReadOnly = true;
            this.dgvBusiness.RowHeadersVisible = false;
            this.dgvBusiness.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvBusiness.Size = new System.Drawing.Size(272, 423);
            this.dgvBusiness.TabIndex = 36;
            this.dgvBusiness.TabStop = false;
            // 
            // colDescriptionBusiness
            // 
            this.colDescriptionBusiness.DataPropertyName = "Text";
            this.colDescriptionBusiness.FillWeight = 268F;
            this.colDescriptionBusiness.HeaderText = "Name";
            this.colDescriptionBusiness.Name = "colDescriptionBusiness";
            this.colDescriptionBusiness.ReadOnly = true;
            this.colDescriptionBusiness.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colDescriptionBusiness.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colDescriptionBusiness.Width = 268;
            // 
            // lblUserCount
            // 
            this.lblUserCount.BorderColor = System.Drawing.Color.Black;
            this.lblUserCount.BorderWidth = 1;
            this.lblUserCount.Location = new System.Drawing.Point(6, 457);
            this.lblUserCount.Name = "lblUserCount";
            this.lblUserCount.Size = new System.Drawing.Size(80, 16);
            this.lblUserCount.TabIndex = 39;
            this.lblUserCount.Text = "Count:";
            // 
            // dgvUser
            // 
            this.dgvUser.AllowUserToAddRows = false;
            this.dgvUser.AllowUserToDeleteRows = false;
            this.dgvUser.AllowUserToResizeRows = false;
            this.dgvUser.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvUser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvUser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colDescriptionUser});
            this.dgvUser.Location = new System.Drawing.Point(9, 31);
            this.dgvUser.MultiSelect = false;
            this.dgvUser.Name = "dgvUser";
            this.dgvUser.ReadOnly = true;
            this.dgvUser.RowHeadersVisible = false;
            this.dgvUser.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvUser.Size = new System.Drawing.Size(272, 423);
            this.dgvUser.TabIndex = 35;
            this.dgvUser.TabStop = false;
            // 
            // colDescriptionUser
            // 
            this.colDescriptionUser.DataPropertyName = "Text";
            this.colDescriptionUser.FillWeight = 268F;
            this.colDescriptionUser.HeaderText = "Name";
            this.colDescriptionUser.Name = "colDescriptionUser";
            this.colDescriptionUser.ReadOnly = true;
            this.colDescriptionUser.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colDescriptionUser.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colDescriptionUser.Width = 268;
            // 
            // lblEmployee
            // 
            this.lblEmployee.BorderColor = System.Drawing.Color.Black;
            this.lblEmployee.BorderWidth = 1;
            this.lblEmployee.Location = new System.Drawing.Point(594, 12);
            this.lblEmployee.Name = "lblEmployee";
            this.lblEmployee.Size = new System.Drawing.Size(80, 16);
            this.lblEmployee.TabIndex = 34;
            this.lblEmployee.Text = "Employee";
            // 
            // lblBusiness
            // 
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Location = new System.Drawing.Point(300, 12);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.Size = new System.Drawing.Size(80, 16);
            this.lblBusiness.TabIndex = 33;
            this.lblBusiness.Text = "Business";
            // 
            // lblUser
            // 
            this.lblUser.BorderColor = System.Drawing.Color.Black;
            this.lblUser.BorderWidth = 1;
            this.lblUser.Location = new System.Drawing.Point(6, 12);
            this.lblUser.Name = "lblUser";
            this.lblUser.Size = new System.Drawing.Size(80, 16);
            this.lblUser.TabIndex = 32;
            this.lblUser.Text = "Users";
            // 
            // tabPage2
            // 
            this.tabPage2.Controls.Add(this.lblEmployeeExistingCount);
            this.tabPage2.Controls.Add(this.lblBusinessExistingCount);
            this.tabPage2.Controls.Add(this.lblUserExistingCount);
            this.tabPage2.Controls.Add(this.dgvEmployeeExisting);
            this.tabPage2.Controls.Add(this.dgvBusinessExisting);
            this.tabPage2.Controls.Add(this.dgvUserExisting);
            this.tabPage2.Controls.Add(this.lblEmployeeExisting);
            this.tabPage2.Controls.Add(this.lblBusinessExisting);
            this.tabPage2.Controls.Add(this.lblUserExisting);
            this.tabPage2.Location = new System.Drawing.Point(4, 22);
            this.tabPage2.Name = "tabPage2";
            this.tabPage2.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage2.Size = new System.Drawing.Size(879, 477);
            this.tabPage2.TabIndex = 1;
            this.tabPage2.Text = "Opus data synchronized to SFM";
            this.tabPage2.UseVisualStyleBackColor = true;
            // 
            // lblEmployeeExistingCount
            // 
            this.lblEmployeeExistingCount.BorderColor = System.Drawing.Color.Black;
            this.lblEmployeeExistingCount.BorderWidth = 1;
            this.lblEmployeeExistingCount.Location = new System.Drawing.Point(594, 457);
            this.lblEmployeeExistingCount.Name = "lblEmployeeExistingCount";
            this.lblEmployeeExistingCount.Size = new System.Drawing.Size(80, 16);
            this.lblEmployeeExistingCount.TabIndex = 42;
            this.lblEmployeeExistingCount.Text = "Count:";
            // 
            // lblBusinessExistingCount
            // 
            this.lblBusinessExistingCount.BorderColor = System.Drawing.Color.Black;
            this.lblBusinessExistingCount.BorderWidth = 1;
            this.lblBusinessExistingCount.Location = new System.Drawing.Point(300, 457);
            this.lblBusinessExistingCount.Name = "lblBusinessExistingCount";
            this.lblBusinessExistingCount.Size = new System.Drawing.Size(80, 16);
            this.lblBusinessExistingCount.TabIndex = 41;
            this.lblBusinessExistingCount.Text = "Count:";
            // 
            // lblUserExistingCount
            // 
            this.lblUserExistingCount.BorderColor = System.Drawing.Color.Black;
            this.lblUserExistingCount.BorderWidth = 1;
            this.lblUserExistingCount.Location = new System.Drawing.Point(6, 457);
            this.lblUserExistingCount.Name = "lblUserExistingCount";
            this.lblUserExistingCount.Size = new System.Drawing.Size(80, 16);
            this.lblUserExistingCount.TabIndex = 40;
            this.lblUserExistingCount.Text = "Count:";
            // 
            // dgvEmployeeExisting
            // 
            this.dgvEmployeeExisting.AllowUserToAddRows = false;
            this.dgvEmployeeExisting.AllowUserToDeleteRows = false;
            this.dgvEmployeeExisting.AllowUserToResizeRows = false;
            this.dgvEmployeeExisting.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvEmployeeExisting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvEmployeeExisting.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colDescriptionEmployeeExisting});
            this.dgvEmployeeExisting.Location = new System.Drawing.Point(597, 31);
            this.dgvEmployeeExisting.MultiSelect = false;
            this.dgvEmployeeExisting.Name = "dgvEmployeeExisting";
            this.dgvEmployeeExisting.ReadOnly = true;
            this.dgvEmployeeExisting.RowHeadersVisible = false;
            this.dgvEmployeeExisting.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvEmployeeExisting.Size = new System.Drawing.Size(272, 423);
            this.dgvEmployeeExisting.TabIndex = 38;
            this.dgvEmployeeExisting.TabStop = false;
            // 
            // dgvBusinessExisting
            // 
            this.dgvBusinessExisting.AllowUserToAddRows = false;
            this.dgvBusinessExisting.AllowUserToDeleteRows = false;
            this.dgvBusinessExisting.AllowUserToResizeRows = false;
            this.dgvBusinessExisting.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvBusinessExisting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvBusinessExisting.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colDescriptionBusinessExisting});
            this.dgvBusinessExisting.Location = new System.Drawing.Point(303, 31);
            this.dgvBusinessExisting.MultiSelect = false;
            this.dgvBusinessExisting.Name = "dgvBusinessExisting";
            this.dgvBusinessExisting.ReadOnly = true;
            this.dgvBusinessExisting.RowHeadersVisible = false;
            this.dgvBusinessExisting.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvBusinessExisting.Size = new System.Drawing.Size(272, 423);
            this.dgvBusinessExisting.TabIndex = 37;
            this.dgvBusinessExisting.TabStop = false;
            // 
            // dgvUserExisting
            // 
            this.dgvUserExisting.AllowUserToAddRows = false;
            this.dgvUserExisting.AllowUserToDeleteRows = false;
            this.dgvUserExisting.AllowUserToResizeRows = false;
            this.dgvUserExisting.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvUserExisting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvUserExisting.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colDescriptionUserExisting});
            this.dgvUserExisting.Location = new System.Drawing.Point(9, 31);
            this.dgvUserExisting.MultiSelect = false;
            this.dgvUserExisting.Name = "dgvUserExisting";
            this.dgvUserExisting.ReadOnly = true;
            this.dgvUserExisting.RowHeadersVisible = false;
            this.dgvUserExisting.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvUserExisting.Size = new System.Drawing.Size(272, 423);
            this.dgvUserExisting.TabIndex = 36;
            this.dgvUserExisting.TabStop = false;
            // 
            // lblEmployeeExisting
            // 
            this.lblEmployeeExisting.BorderColor = System.Drawing.Color.Black;
            this.lblEmployeeExisting.BorderWidth = 1;
            this.lblEmployeeExisting.Location = new System.Drawing.Point(594, 12);
            this.lblEmployeeExisting.Name = "lblEmployeeExisting";
            this.lblEmployeeExisting.Size = new System.Drawing.Size(80, 16);
            this.lblEmployeeExisting.TabIndex = 35;
            this.lblEmployeeExisting.Text = "Employee";
            // 
            // lblBusinessExisting
            // 
            this.lblBusinessExisting.BorderColor = System.Drawing.Color.Black;
            this.lblBusinessExisting.BorderWidth = 1;
            this.lblBusinessExisting.Location = new System.Drawing.Point(300, 12);
            this.lblBusinessExisting.Name = "lblBusinessExisting";
            this.lblBusinessExisting.Size = new System.Drawing.Size(80, 16);
            this.lblBusinessExisting.TabIndex = 34;
            this.lblBusinessExisting.Text = "Business";
            // 
            // lblUserExisting
            // 
            this.lblUserExisting.BorderColor = System.Drawing.Color.Black;
            this.lblUserExisting.BorderWidth = 1;
            this.lblUserExisting.Location = new System.Drawing.Point(6, 12);
            this.lblUserExisting.Name = "lblUserExisting";
            this.lblUserExisting.Size = new System.Drawing.Size(80, 16);
            this.lblUserExisting.TabIndex = 33;
            this.lblUserExisting.Text = "Users";
            // 
            // colDescriptionUserExisting
            // 
            this.colDescriptionUserExisting.DataPropertyName = "Text";
            this.colDescriptionUserExisting.FillWeight = 268F;
            this.colDescriptionUserExisting.HeaderText = "Name";
            this.colDescriptionUserExisting.Name = "colDescriptionUserExisting";
            this.colDescriptionUserExisting.ReadOnly = true;
            this.colDescriptionUserExisting.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colDescriptionUserExisting.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colDescriptionUserExisting.Width = 268;
            // 
            // colDescriptionBusinessExisting
            // 
            this.colDescriptionBusinessExisting.DataPropertyName = "Text";
            this.colDescriptionBusinessExisting.FillWeight = 268F;
            this.colDescriptionBusinessExisting.HeaderText = "Name";
            this.colDescriptionBusinessExisting.Name = "colDescriptionBusinessExisting";
            this.colDescriptionBusinessExisting.ReadOnly = true;
            this.colDescriptionBusinessExisting.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colDescriptionBusinessExisting.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colDescriptionBusinessExisting.Width = 268;
            // 
            // colDescriptionEmployeeExisting
            // 
            this.colDescriptionEmployeeExisting.DataPropertyName = "Text";
            this.colDescriptionEmployeeExisting.FillWeight = 268F;
            this.colDescriptionEmployeeExisting.HeaderText = "Name";
            this.colDescriptionEmployeeExisting.Name = "colDescriptionEmployeeExisting";
            this.colDescriptionEmployeeExisting.ReadOnly = true;
            this.colDescriptionEmployeeExisting.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colDescriptionEmployeeExisting.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colDescriptionEmployeeExisting.Width = 268;
            // 
            // frmSFMSync
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(906, 562);
            this.Controls.Add(this.tabSync);
            this.Controls.Add(this.cmdSync);
            this.Controls.Add(this.cmdClose);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSFMSync";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "SFM sync";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.tabSync.ResumeLayout(false);
            this.tabPage1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvBusiness)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvUser)).EndInit();
            this.tabPage2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvEmployeeExisting)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvBusinessExisting)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvUserExisting)).EndInit();
            this.ResumeLayout(false);

        }

        private OPUS.UI.General.OpusButton cmdSync;
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusTabControl tabSync;
        private System.Windows.Forms.TabPage tabPage1;
        public OPUS.UI.General.OpusDataGridView dgvEmployee;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDescriptionEmployee;
        public OPUS.UI.General.OpusDataGridView dgvBusiness;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDescriptionBusiness;
        public OPUS.UI.General.OpusDataGridView dgvUser;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDescriptionUser;
        internal OPUS.UI.General.OpusLabel lblEmployee;
        internal OPUS.UI.General.OpusLabel lblBusiness;
        internal OPUS.UI.General.OpusLabel lblUser;
        private System.Windows.Forms.TabPage tabPage2;
        internal OPUS.UI.General.OpusLabel lblEmployeeCount;
        internal OPUS.UI.General.OpusLabel lblBusinessCount;
        internal OPUS.UI.General.OpusLabel lblUserCount;
        internal OPUS.UI.General.OpusLabel lblEmployeeExistingCount;
        internal OPUS.UI.General.OpusLabel lblBusinessExistingCount;
        internal OPUS.UI.General.OpusLabel lblUserExistingCount;
        public OPUS.UI.General.OpusDataGridView dgvEmployeeExisting;
        public OPUS.UI.General.OpusDataGridView dgvBusinessExisting;
        public OPUS.UI.General.OpusDataGridView dgvUserExisting;
        internal OPUS.UI.General.OpusLabel lblEmployeeExisting;
        internal OPUS.UI.General.OpusLabel lblBusinessExisting;
        internal OPUS.UI.General.OpusLabel lblUserExisting;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDescriptionUserExisting;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDescriptionBusinessExisting;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDescriptionEmployeeExisting;
    }
}
