namespace OPUS.UI.Main
{
    partial class frmReprintReconciliation
    {
        private System.ComponentModel.IContainer components;

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.grpSelection = new OPUS.UI.General.OpusGroupBox();
            this.dtmTo_Created = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmFrom_Created = new OPUS.UI.General.OpusDateTimePicker();
            this.lblTo = new OPUS.UI.General.OpusLabel();
            this.lblFrom = new OPUS.UI.General.OpusLabel();
            this.cboTerminalType = new OPUS.UI.General.OpusComboBox();
            this.lblTerminalType = new OPUS.UI.General.OpusLabel();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdSelect = new OPUS.UI.General.OpusButton();
            this.dgvReconciliationList = new OPUS.UI.General.OpusDataGridView();
            this.colID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colTerminalType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colReceipt = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.cmsEmailList = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.cmdPrint = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpSelection.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvReconciliationList)).BeginInit();
            this.SuspendLayout();
            // 
            // grpSelection
            // 
            this.grpSelection.Controls.Add(this.dtmTo_Created);
            this.grpSelection.Controls.Add(this.dtmFrom_Created);
            this.grpSelection.Controls.Add(this.lblTo);
            this.grpSelection.Controls.Add(this.lblFrom);
            this.grpSelection.Controls.Add(this.cboTerminalType);
            this.grpSelection.Controls.Add(this.lblTerminalType);
            this.grpSelection.Location = new System.Drawing.Point(5, 0);
            this.grpSelection.Name = "grpSelection";
            this.grpSelection.Size = new System.Drawing.Size(900, 68);
            this.grpSelection.TabIndex = 0;
            this.grpSelection.TabStop = false;
            this.grpSelection.Text = "Selection";
            // 
            // dtmTo_Created
            // 
            this.dtmTo_Created.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmTo_Created.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo_Created.Location = new System.Drawing.Point(210, 33);
            this.dtmTo_Created.Name = "dtmTo_Created";
            this.dtmTo_Created.Size = new System.Drawing.Size(87, 20);
            this.dtmTo_Created.TabIndex = 14;
            // 
            // dtmFrom_Created
            // 
            this.dtmFrom_Created.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.dtmFrom_Created.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmFrom_Created.Location = new System.Drawing.Point(60, 33);
            this.dtmFrom_Created.Name = "dtmFrom_Created";
            this.dtmFrom_Created.Size = new System.Drawing.Size(87, 20);
            this.dtmFrom_Created.TabIndex = 13;
            // 
            // lblTo
            // 
            this.lblTo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblTo.BorderColor = System.Drawing.Color.Black;
            this.lblTo.BorderWidth = 1;
            this.lblTo.Location = new System.Drawing.Point(160, 35);
            this.lblTo.Name = "lblTo";
            this.lblTo.Size = new System.Drawing.Size(50, 16);
            this.lblTo.TabIndex = 11;
            this.lblTo.Text = "To:";
            // 
            // lblFrom
            // 
            this.lblFrom.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblFrom.BorderColor = System.Drawing.Color.Black;
            this.lblFrom.BorderWidth = 1;
            this.lblFrom.Location = new System.Drawing.Point(6, 35);
            this.lblFrom.Name = "lblFrom";
            this.lblFrom.Size = new System.Drawing.Size(50, 16);
            this.lblFrom.TabIndex = 10;
            this.lblFrom.Text = "From:";
            // 
            // cboTerminalType
            // 
            this.errorProvider.SetAllowEmpty(this.cboTerminalType, true);
            this.cboTerminalType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboTerminalType, OPUS.UI.General.FieldType.Text);
            this.cboTerminalType.FormattingEnabled = true;
            this.cboTerminalType.IntegralHeight = false;
            this.cboTerminalType.Location = new System.Drawing.Point(400, 33);
            this.errorProvider.SetMaxSize(this.cboTerminalType, 0);
            this.errorProvider.SetMinSize(this.cboTerminalType, 0);
            this.cboTerminalType.Name = "cboTerminalType";
            this.cboTerminalType.Size = new System.Drawing.Size(180, 21);
            this.cboTerminalType.TabIndex = 7;
            // 
            // lblTerminalType
            // 
            this.lblTerminalType.BorderColor = System.Drawing.Color.Black;
            this.lblTerminalType.BorderWidth = 1;
            this.lblTerminalType.Location = new System.Drawing.Point(310, 35);
            this.lblTerminalType.Name = "lblTerminalType";
            this.lblTerminalType.Size = new System.Drawing.Size(90, 16);
            this.lblTerminalType.TabIndex = 6;
            this.lblTerminalType.Text = "Terminal type:";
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
            // dgvReconciliationList
            // 
            this.dgvReconciliationList.AllowUserToAddRows = false;
            this.dgvReconciliationList.AllowUserToDeleteRows = false;
            this.dgvReconciliationList.AllowUserToResizeRows = false;
            this.dgvReconciliationList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvReconciliationList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvReconciliationList.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colID,
            this.colDate,
            this.colTerminalType,
            this.colReceipt});
            this.dgvReconciliationList.Location = new System.Drawing.Point(5, 74);
            this.dgvReconciliationList.Name = "dgvReconciliationList";
            this.dgvReconciliationList.ReadOnly = true;
            this.dgvReconciliationList.RowHeadersVisible = false;
            this.dgvReconciliationList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvReconciliationList.Size = new System.Drawing.Size(900, 451);
            this.dgvReconciliationList.TabIndex = 1;
            this.dgvReconciliationList.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvReconciliationList_CellClick);
            // 
            // colID
            // 
            this.colID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colID.FillWeight = 10F;
            this.colID.Frozen = true;
            this.colID.HeaderText = "ID";
            this.colID.Name = "colID";
            this.colID.ReadOnly = true;
            this.colID.ToolTipText = "EmailID";
            this.colID.Width = 43;
            // 
            // colDate
            // 
            this.colDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colDate.FillWeight = 10F;
            this.colDate.HeaderText = "Date";
            this.colDate.Name = "colDate";
            this.colDate.ReadOnly = true;
            this.colDate.Width = 120;
            // 
            // colTerminalType
            // 
            this.colTerminalType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colTerminalType.FillWeight = 10F;
            this.colTerminalType.HeaderText = "Type";
            this.colTerminalType.Name = "colTerminalType";
            this.colTerminalType.ReadOnly = true;
            this.colTerminalType.Width = 150;
            // 
            // colReceipt
            // 
            this.colReceipt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colReceipt.FillWeight = 10F;
            this.colReceipt.HeaderText = "Receipt";
            this.colReceipt.Name = "colReceipt";
            this.colReceipt.ReadOnly = true;
            this.colReceipt.Width = 300;
            // 
            // cmsEmailList
            // 
            this.cmsEmailList.Name = "cmsEmailList";
            this.cmsEmailList.Size = new System.Drawing.Size(61, 4);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Enabled = false;
            this.cmdPrint.Image = global::OPUS.UI.Main.Properties.Resources.Print;
            this.cmdPrint.Location = new System.Drawing.Point(678, 530);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(32, 32);
            this.cmdPrint.TabIndex = 4;
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // frmReprintReconciliation
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(912, 573);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.dgvReconciliationList);
            this.Controls.Add(this.cmdSelect);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.grpSelection);
            this.MinimumSize = new System.Drawing.Size(920, 600);
            this.Name = "frmReprintReconciliation";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "E-mail list - Sent";
            this.Load += new System.EventHandler(this.frmReprintReconciliation_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpSelection.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvReconciliationList)).EndInit();
            this.ResumeLayout(false);
        }

        private OPUS.UI.General.OpusGroupBox grpSelection;
        private OPUS.UI.General.OpusDateTimePicker dtmFrom_Created;
        private OPUS.UI.General.OpusDateTimePicker dtmTo_Created;
        private OPUS.UI.General.OpusLabel lblTo;
        private OPUS.UI.General.OpusLabel lblFrom;
        private OPUS.UI.General.OpusLabel lblTerminalType;
        private OPUS.UI.General.OpusComboBox cboTerminalType;
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusButton cmdSelect;
        private OPUS.UI.General.OpusDataGridView dgvReconciliationList;
        private System.Windows.Forms.ContextMenuStrip cmsEmailList;
        private OPUS.UI.General.OpusButton cmdPrint;
        private System.Windows.Forms.DataGridViewTextBoxColumn colID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn colTerminalType;
        private System.Windows.Forms.DataGridViewTextBoxColumn colReceipt;
    }
}
