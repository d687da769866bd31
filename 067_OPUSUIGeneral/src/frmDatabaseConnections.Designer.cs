using OPUS.General;
using OPUS.Main;

namespace OPUS.UI.General
{
    partial class frmDatabaseConnections
    {
        private OpusDataGridView dgvConnectionList;
        private OpusTextBox txtNumberOf;
        private OpusLabel lblNumberOf;
        private OpusButton cmdClose;
        private OpusButton cmdRefresh;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDBID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDatabaseName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colProgramName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colHostName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colIPAddress;
        private System.Windows.Forms.DataGridViewTextBoxColumn colLoginName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDomain;
        private System.Windows.Forms.DataGridViewTextBoxColumn colUserName;

        private void InitializeComponent()
        {
            this.dgvConnectionList = new OpusDataGridView();
            this.colDBID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDatabaseName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colProgramName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colHostName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colIPAddress = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colLoginName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDomain = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colUserName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.txtNumberOf = new OpusTextBox();
            this.lblNumberOf = new OpusLabel();
            this.cmdClose = new OpusButton();
            this.cmdRefresh = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvConnectionList)).BeginInit();
            this.SuspendLayout();
            // 
            // dgvConnectionList
            // 
            this.dgvConnectionList.AllowUserToAddRows = false;
            this.dgvConnectionList.AllowUserToDeleteRows = false;
            this.dgvConnectionList.AllowUserToResizeRows = false;
            this.dgvConnectionList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvConnectionList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvConnectionList.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colDBID,
            this.colDatabaseName,
            this.colProgramName,
            this.colHostName,
            this.colIPAddress,
            this.colLoginName,
            this.colDomain,
            this.colUserName});
            this.dgvConnectionList.Location = new System.Drawing.Point(12, 12);
            this.dgvConnectionList.Name = "dgvConnectionList";
            this.dgvConnectionList.ReadOnly = true;
            this.dgvConnectionList.RowHeadersVisible = false;
            this.dgvConnectionList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvConnectionList.Size = new System.Drawing.Size(648, 320);
            this.dgvConnectionList.TabIndex = 0;
            this.dgvConnectionList.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgvConnectionList_CellFormatting);
            // 
            // colDBID
            // 
            this.colDBID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colDBID.FillWeight = 10F;
            this.colDBID.Frozen = true;
            this.colDBID.HeaderText = "ID";
            this.colDBID.Name = "colDBID";
            this.colDBID.ReadOnly = true;
            this.colDBID.ToolTipText = "DBID";
            this.colDBID.Width = 43;
            // 
            // colDatabaseName
            // 
            this.colDatabaseName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colDatabaseName.FillWeight = 10F;
            this.colDatabaseName.HeaderText = "DatabaseName";
            this.colDatabaseName.Name = "colDatabaseName";
            this.colDatabaseName.ReadOnly = true;
            this.colDatabaseName.Width = 106;
            // 
            // colProgramName
            // 
            this.colProgramName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colProgramName.FillWeight = 10F;
            this.colProgramName.HeaderText = "ProgramName";
            this.colProgramName.Name = "colProgramName";
            this.colProgramName.ReadOnly = true;
            this.colProgramName.Width = 99;
            // 
            // colHostName
            // 
            this.colHostName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colHostName.FillWeight = 10F;
            this.colHostName.HeaderText = "HostName";
            this.colHostName.Name = "colHostName";
            this.colHostName.ReadOnly = true;
            this.colHostName.Width = 82;
            // 
            // colIPAddress
            // 
            this.colIPAddress.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colIPAddress.FillWeight = 10F;
            this.colIPAddress.HeaderText = "IPAddress";
            this.colIPAddress.Name = "colIPAddress";
            this.colIPAddress.ReadOnly = true;
            this.colIPAddress.Width = 80;
            // 
            // colLoginName
            // 
            this.colLoginName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colLoginName.FillWeight = 10F;
            this.colLoginName.HeaderText = "LoginName";
            this.colLoginName.Name = "colLoginName";
            this.colLoginName.ReadOnly = true;
            this.colLoginName.Width = 86;
            // 
            // colDomain
            // 
            this.colDomain.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colDomain.FillWeight = 10F;
            this.colDomain.HeaderText = "Domain";
            this.colDomain.Name = "colDomain";
            this.colDomain.ReadOnly = true;
            this.colDomain.Width = 68;
            // 
            // colUserName
            // 
            this.colUserName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colUserName.FillWeight = 10F;
            this.colUserName.HeaderText = "UserName";
            this.colUserName.Name = "colUserName";
            this.colUserName.ReadOnly = true;
            this.colUserName.Width = 82;
            // 
            // txtNumberOf
            // 
            this.errorProvider.SetAllowEmpty(this.txtNumberOf, true);
            this.txtNumberOf.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtNumberOf, FieldType.General);
            this.txtNumberOf.Location = new System.Drawing.Point(76, 345);
            this.errorProvider.SetMaxSize(this.txtNumberOf, 0);
            this.errorProvider.SetMinSize(this.txtNumberOf, 0);
            this.txtNumberOf.Name = "txtNumberOf";
            this.txtNumberOf.ReadOnly = true;
            this.txtNumberOf.Size = new System.Drawing.Size(89, 20);
            this.txtNumberOf.TabIndex = 2;
            this.txtNumberOf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // lblNumberOf
            // 
            this.lblNumberOf.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblNumberOf.Location = new System.Drawing.Point(10, 349);
            this.lblNumberOf.Name = "lblNumberOf";
            this.lblNumberOf.Size = new System.Drawing.Size(60, 17);
            this.lblNumberOf.TabIndex = 1;
            this.lblNumberOf.Text = "Number of:";
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdClose, Entity.None);
            this.cmdClose.HasAccess = true;
            this.cmdClose.Location = new System.Drawing.Point(585, 342);
            this.cmdClose.Name = "cmdClose";
            this.permissionProvider.SetPermission(this.cmdClose, Permission.None);
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 4;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdRefresh
            // 
            this.cmdRefresh.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdRefresh.BackColor = System.Drawing.Color.Transparent;
            this.cmdRefresh.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdRefresh.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdRefresh, Entity.None);
            this.cmdRefresh.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdRefresh.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdRefresh.HasAccess = true;
            this.cmdRefresh.Image = global::OPUS.UI.General.Properties.Resources.Refresh;
            this.cmdRefresh.Location = new System.Drawing.Point(547, 342);
            this.cmdRefresh.Name = "cmdRefresh";
            this.permissionProvider.SetPermission(this.cmdRefresh, Permission.None);
            this.cmdRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdRefresh.Size = new System.Drawing.Size(32, 32);
            this.cmdRefresh.TabIndex = 3;
            this.cmdRefresh.UseVisualStyleBackColor = false;
            this.cmdRefresh.Click += new System.EventHandler(this.cmdRefresh_Click);
            // 
            // frmDatabaseConnections
            // 
            this.AcceptButton = this.cmdRefresh;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(672, 386);
            this.Controls.Add(this.cmdRefresh);
            this.Controls.Add(this.dgvConnectionList);
            this.Controls.Add(this.txtNumberOf);
            this.Controls.Add(this.lblNumberOf);
            this.Controls.Add(this.cmdClose);
            this.MinimumSize = new System.Drawing.Size(340, 210);
            this.Name = "frmDatabaseConnections";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Database connections";
            this.Load += new System.EventHandler(this.frmDatabaseConnections_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvConnectionList)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
