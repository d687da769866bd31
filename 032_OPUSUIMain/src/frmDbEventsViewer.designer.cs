namespace OPUS.UI.Main
{
    partial class frmDbEventsViewer : OPUS.UI.General.frmBase
    {
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusButton cmdSolve;
        private OPUS.UI.General.OpusButton cmdRetry;
        private OPUS.UI.General.OpusButton cmdCheckDb;
        private OPUS.UI.General.OpusLabel lblDatabaseVersion;
        private OPUS.UI.General.OpusTextBox txtDatabaseLanguage;
        private OPUS.UI.General.OpusLabel lblDatabaseLanguage;
        private OPUS.UI.General.OpusTextBox txtDatabaseVersion;
        private OPUS.UI.General.OpusCheckBox chkFilterErrors;
        private System.Windows.Forms.DataGridView dgvDbGenerate;
        private System.Windows.Forms.DataGridView dgvDbEvents;
        private OPUS.UI.General.OpusLabel lblDatabaseServer;
        private OPUS.UI.General.OpusTextBox txtDatabase;
        private OPUS.UI.General.OpusLabel lblDatabase;
        private OPUS.UI.General.OpusTextBox txtDatabaseServer;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDBEventsID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colEventType;
        private System.Windows.Forms.DataGridViewTextBoxColumn colTargetName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colEventSucceed;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDBEventsStatus;
        private System.Windows.Forms.DataGridViewTextBoxColumn colRetries;
        private System.Windows.Forms.DataGridViewTextBoxColumn colErrorMsg;
        private System.Windows.Forms.DataGridViewTextBoxColumn colEventInformation;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDBEventsAppDbVer;
        private System.Windows.Forms.DataGridViewTextBoxColumn colUpdatedVer;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDBGenerateID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colRevDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDBGenerateAppDbVer;
        private System.Windows.Forms.DataGridViewTextBoxColumn colProgVer;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDBGenerateStatus;
        private System.Windows.Forms.DataGridViewTextBoxColumn colLocked;
        private int _currentDbVersion = -1;
        private OPUS.UI.General.OpusButton cmdUnsolve;
        private OPUS.UI.General.OpusButton cmdUnlock;
        private OPUS.UI.General.OpusButton cmdLock;
        private string _resRetryFailed = "";
        private string _resSolveFailed = "";
        private string _resUnsolveFailed = "";
        private string _resLockFailed = "";
        private string _resUnlockFailed = "";

        private void InitializeComponent()
        {
            this.dgvDbGenerate = new System.Windows.Forms.DataGridView();
            this.colDBGenerateID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colRevDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDBGenerateAppDbVer = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colProgVer = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDBGenerateStatus = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colLocked = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdSolve = new OPUS.UI.General.OpusButton();
            this.cmdRetry = new OPUS.UI.General.OpusButton();
            this.dgvDbEvents = new System.Windows.Forms.DataGridView();
            this.colDBEventsID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colEventType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colTargetName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colEventSucceed = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDBEventsStatus = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colRetries = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colErrorMsg = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colEventInformation = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDBEventsAppDbVer = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colUpdatedVer = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.cmdCheckDb = new OPUS.UI.General.OpusButton();
            this.lblDatabaseVersion = new OPUS.UI.General.OpusLabel();
            this.txtDatabaseLanguage = new OPUS.UI.General.OpusTextBox();
            this.lblDatabaseLanguage = new OPUS.UI.General.OpusLabel();
            this.txtDatabaseVersion = new OPUS.UI.General.OpusTextBox();
            this.chkFilterErrors = new OPUS.UI.General.OpusCheckBox();
            this.lblDatabaseServer = new OPUS.UI.General.OpusLabel();
            this.txtDatabase = new OPUS.UI.General.OpusTextBox();
            this.lblDatabase = new OPUS.UI.General.OpusLabel();
            this.txtDatabaseServer = new OPUS.UI.General.OpusTextBox();
            this.cmdUnsolve = new OPUS.UI.General.OpusButton();
            this.cmdUnlock = new OPUS.UI.General.OpusButton();
            this.cmdLock = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvDbGenerate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvDbEvents)).BeginInit();
            this.SuspendLayout();
            // 
            // dgvDbGenerate
            // 
            this.dgvDbGenerate.AllowUserToAddRows = false;
            this.dgvDbGenerate.AllowUserToDeleteRows = false;
            this.dgvDbGenerate.AllowUserToResizeRows = false;
            this.dgvDbGenerate.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.dgvDbGenerate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvDbGenerate.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colDBGenerateID,
            this.colRevDate,
            this.colDBGenerateAppDbVer,
            this.colProgVer,
            this.colDBGenerateStatus,
            this.colLocked});
            this.dgvDbGenerate.Location = new System.Drawing.Point(22, 54);
            this.dgvDbGenerate.MultiSelect = false;
            this.dgvDbGenerate.Name = "dgvDbGenerate";
            this.dgvDbGenerate.ReadOnly = true;
            this.dgvDbGenerate.RowHeadersVisible = false;
            this.dgvDbGenerate.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvDbGenerate.Size = new System.Drawing.Size(317, 261);
            this.dgvDbGenerate.TabIndex = 9;
            this.dgvDbGenerate.CellMouseUp += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgvDbGenerate_CellMouseUp);
            this.dgvDbGenerate.Sorted += new System.EventHandler(this.dgvDbGenerate_Sorted);
            this.dgvDbGenerate.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvDbGenerate_CellDoubleClick);
            this.dgvDbGenerate.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgvDbGenerate_CellFormatting);
            this.dgvDbGenerate.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvDbGenerate_CellClick);
            // 
            // colDBGenerateID
            // 
            this.colDBGenerateID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colDBGenerateID.FillWeight = 10F;
            this.colDBGenerateID.Frozen = true;
            this.colDBGenerateID.HeaderText = "ID";
            this.colDBGenerateID.Name = "colDBGenerateID";
            this.colDBGenerateID.ReadOnly = true;
            this.colDBGenerateID.ToolTipText = "DbGenerateID";
            this.colDBGenerateID.Width = 43;
            // 
            // colRevDate
            // 
            this.colRevDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colRevDate.FillWeight = 10F;
            this.colRevDate.HeaderText = "Date";
            this.colRevDate.Name = "colRevDate";
            this.colRevDate.ReadOnly = true;
            this.colRevDate.ToolTipText = "Date";
            this.colRevDate.Width = 55;
            // 
            // colDBGenerateAppDbVer
            // 
            this.colDBGenerateAppDbVer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colDBGenerateAppDbVer.FillWeight = 10F;
            this.colDBGenerateAppDbVer.HeaderText = "DbVersion";
            this.colDBGenerateAppDbVer.Name = "colDBGenerateAppDbVer";
            this.colDBGenerateAppDbVer.ReadOnly = true;
            this.colDBGenerateAppDbVer.ToolTipText = "Database Version";
            this.colDBGenerateAppDbVer.Width = 81;
            // 
            // colProgVer
            // 
            this.colProgVer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colProgVer.FillWeight = 10F;
            this.colProgVer.HeaderText = "ProgVersion";
            this.colProgVer.Name = "colProgVer";
            this.colProgVer.ReadOnly = true;
            this.colProgVer.ToolTipText = "Program Version";
            this.colProgVer.Width = 89;
            // 
            // colDBGenerateStatus
            // 
            this.colDBGenerateStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colDBGenerateStatus.FillWeight = 10F;
            this.colDBGenerateStatus.HeaderText = "Status";
            this.colDBGenerateStatus.Name = "colDBGenerateStatus";
            this.colDBGenerateStatus.ReadOnly = true;
            this.colDBGenerateStatus.ToolTipText = "Status";
            this.colDBGenerateStatus.Width = 62;
            // 
            // colLocked
            // 
            this.colLocked.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colLocked.FillWeight = 10F;
            this.colLocked.HeaderText = "Locked";
            this.colLocked.Name = "colLocked";
            this.colLocked.ReadOnly = true;
            this.colLocked.ToolTipText = "Locked";
            this.colLocked.Width = 68;
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(740, 321);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 17;
            this.cmdClose.Text = "&Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdSolve
            // 
            this.cmdSolve.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSolve.BackColor = System.Drawing.Color.Transparent;
            this.cmdSolve.DockingControl = null;
            this.cmdSolve.Location = new System.Drawing.Point(578, 321);
            this.cmdSolve.Name = "cmdSolve";
            this.cmdSolve.Size = new System.Drawing.Size(75, 32);
            this.cmdSolve.TabIndex = 15;
            this.cmdSolve.Text = "&Solve";
            this.cmdSolve.UseVisualStyleBackColor = false;
            this.cmdSolve.Click += new System.EventHandler(this.cmdSolve_Click);
            // 
            // cmdRetry
            // 
            this.cmdRetry.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdRetry.BackColor = System.Drawing.Color.Transparent;
            this.cmdRetry.DockingControl = null;
            this.cmdRetry.Location = new System.Drawing.Point(497, 321);
            this.cmdRetry.Name = "cmdRetry";
            this.cmdRetry.Size = new System.Drawing.Size(75, 32);
            this.cmdRetry.TabIndex = 14;
            this.cmdRetry.Text = "&Details";
            this.cmdRetry.UseVisualStyleBackColor = false;
            this.cmdRetry.Click += new System.EventHandler(this.cmdRetry_Click);
            // 
            // dgvDbEvents
            // 
            this.dgvDbEvents.AllowUserToAddRows = false;
            this.dgvDbEvents.AllowUserToDeleteRows = false;
            this.dgvDbEvents.AllowUserToResizeRows = false;
            this.dgvDbEvents.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvDbEvents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvDbEvents.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colDBEventsID,
            this.colEventType,
            this.colTargetName,
            this.colEventSucceed,
            this.colDBEventsStatus,
            this.colRetries,
            this.colErrorMsg,
            this.colEventInformation,
            this.colDBEventsAppDbVer,
            this.colUpdatedVer});
            this.dgvDbEvents.Location = new System.Drawing.Point(357, 54);
            this.dgvDbEvents.Name = "dgvDbEvents";
            this.dgvDbEvents.ReadOnly = true;
            this.dgvDbEvents.RowHeadersVisible = false;
            this.dgvDbEvents.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvDbEvents.Size = new System.Drawing.Size(458, 261);
            this.dgvDbEvents.TabIndex = 10;
            this.dgvDbEvents.Sorted += new System.EventHandler(this.dgvDbEvents_Sorted);
            this.dgvDbEvents.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvDbEvents_CellDoubleClick);
            this.dgvDbEvents.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgvDbEvents_CellFormatting);
            this.dgvDbEvents.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvDbEvents_CellClick);
            // 
            // colDBEventsID
            // 
            this.colDBEventsID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colDBEventsID.FillWeight = 10F;
            this.colDBEventsID.Frozen = true;
            this.colDBEventsID.HeaderText = "ID";
            this.colDBEventsID.Name = "colDBEventsID";
            this.colDBEventsID.ReadOnly = true;
            this.colDBEventsID.ToolTipText = "DbEventsID";
            this.colDBEventsID.Width = 43;
            // 
            // colEventType
            // 
            this.colEventType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colEventType.FillWeight = 10F;
            this.colEventType.HeaderText = "Type";
            this.colEventType.Name = "colEventType";
            this.colEventType.ReadOnly = true;
            this.colEventType.ToolTipText = "Event Type";
            this.colEventType.Width = 56;
            // 
            // colTargetName
            // 
            this.colTargetName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colTargetName.FillWeight = 10F;
            this.colTargetName.HeaderText = "TargetName";
            this.colTargetName.Name = "colTargetName";
            this.colTargetName.ReadOnly = true;
            this.colTargetName.ToolTipText = "Target Name";
            this.colTargetName.Width = 91;
            // 
            // colEventSucceed
            // 
            this.colEventSucceed.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colEventSucceed.FillWeight = 10F;
            this.colEventSucceed.HeaderText = "Succeed";
            this.colEventSucceed.Name = "colEventSucceed";
            this.colEventSucceed.ReadOnly = true;
            this.colEventSucceed.ToolTipText = "Event Succeed";
            this.colEventSucceed.Width = 75;
            // 
            // colDBEventsStatus
            // 
            this.colDBEventsStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colDBEventsStatus.FillWeight = 10F;
            this.colDBEventsStatus.HeaderText = "Status";
            this.colDBEventsStatus.Name = "colDBEventsStatus";
            this.colDBEventsStatus.ReadOnly = true;
            this.colDBEventsStatus.ToolTipText = "Status";
            this.colDBEventsStatus.Width = 62;
            // 
            // colRetries
            // 
            this.colRetries.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colRetries.FillWeight = 10F;
            this.colRetries.HeaderText = "Retries";
            this.colRetries.Name = "colRetries";
            this.colRetries.ReadOnly = true;
            this.colRetries.ToolTipText = "Retries";
            this.colRetries.Width = 65;
            // 
            // colErrorMsg
            // 
            this.colErrorMsg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colErrorMsg.FillWeight = 10F;
            this.colErrorMsg.HeaderText = "ErrorMsg";
            this.colErrorMsg.Name = "colErrorMsg";
            this.colErrorMsg.ReadOnly = true;
            this.colErrorMsg.ToolTipText = "Error Message";
            this.colErrorMsg.Width = 74;
            // 
            // colEventInformation
            // 
            this.colEventInformation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            this.colEventInformation.FillWeight = 10F;
            this.colEventInformation.HeaderText = "Information";
            this.colEventInformation.Name = "colEventInformation";
            this.colEventInformation.ReadOnly = true;
            this.colEventInformation.ToolTipText = "Event Information";
            this.colEventInformation.Width = 84;
            // 
            // colDBEventsAppDbVer
            // 
            this.colDBEventsAppDbVer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colDBEventsAppDbVer.FillWeight = 10F;
            this.colDBEventsAppDbVer.HeaderText = "DbVersion";
            this.colDBEventsAppDbVer.Name = "colDBEventsAppDbVer";
            this.colDBEventsAppDbVer.ReadOnly = true;
            this.colDBEventsAppDbVer.ToolTipText = "Database Version";
            this.colDBEventsAppDbVer.Width = 81;
            // 
            // colUpdatedVer
            // 
            this.colUpdatedVer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colUpdatedVer.FillWeight = 10F;
            this.colUpdatedVer.HeaderText = "UpdatedVer";
            this.colUpdatedVer.Name = "colUpdatedVer";
            this.colUpdatedVer.ReadOnly = true;
            this.colUpdatedVer.ToolTipText = "Updated Version";
            this.colUpdatedVer.Width = 89;
            // 
            // cmdCheckDb
            // 
            this.cmdCheckDb.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCheckDb.BackColor = System.Drawing.Color.Transparent;
            this.cmdCheckDb.DockingControl = null;
            this.cmdCheckDb.Location = new System.Drawing.Point(416, 321);
            this.cmdCheckDb.Name = "cmdCheckDb";
            this.cmdCheckDb.Size = new System.Drawing.Size(75, 32);
            this.cmdCheckDb.TabIndex = 13;
            this.cmdCheckDb.Text = "&Check DB";
            this.cmdCheckDb.UseVisualStyleBackColor = false;
            this.cmdCheckDb.Click += new System.EventHandler(this.cmdCheckDb_Click);
            // 
            // lblDatabaseVersion
            // 
            this.lblDatabaseVersion.Location = new System.Drawing.Point(354, 6);
            this.lblDatabaseVersion.Name = "lblDatabaseVersion";
            this.lblDatabaseVersion.Size = new System.Drawing.Size(112, 16);
            this.lblDatabaseVersion.TabIndex = 4;
            this.lblDatabaseVersion.Text = "Database version:";
            // 
            // txtDatabaseLanguage
            // 
            this.errorProvider.SetAllowEmpty(this.txtDatabaseLanguage, true);
            this.errorProvider.SetFieldType(this.txtDatabaseLanguage, OPUS.UI.General.FieldType.TextBox);
            this.txtDatabaseLanguage.Location = new System.Drawing.Point(474, 30);
            this.errorProvider.SetMaxSize(this.txtDatabaseLanguage, 50);
            this.errorProvider.SetMinSize(this.txtDatabaseLanguage, 0);
            this.txtDatabaseLanguage.Name = "txtDatabaseLanguage";
            this.txtDatabaseLanguage.ReadOnly = true;
            this.txtDatabaseLanguage.Size = new System.Drawing.Size(200, 20);
            this.txtDatabaseLanguage.TabIndex = 7;
            this.txtDatabaseLanguage.Text = "<Database Language>";
            // 
            // lblDatabaseLanguage
            // 
            this.lblDatabaseLanguage.Location = new System.Drawing.Point(354, 30);
            this.lblDatabaseLanguage.Name = "lblDatabaseLanguage";
            this.lblDatabaseLanguage.Size = new System.Drawing.Size(112, 16);
            this.lblDatabaseLanguage.TabIndex = 6;
            this.lblDatabaseLanguage.Text = "Database language:";
            // 
            // txtDatabaseVersion
            // 
            this.errorProvider.SetAllowEmpty(this.txtDatabaseVersion, true);
            this.errorProvider.SetFieldType(this.txtDatabaseVersion, OPUS.UI.General.FieldType.TextBox);
            this.txtDatabaseVersion.Location = new System.Drawing.Point(474, 6);
            this.errorProvider.SetMaxSize(this.txtDatabaseVersion, 50);
            this.errorProvider.SetMinSize(this.txtDatabaseVersion, 0);
            this.txtDatabaseVersion.Name = "txtDatabaseVersion";
            this.txtDatabaseVersion.ReadOnly = true;
            this.txtDatabaseVersion.Size = new System.Drawing.Size(200, 20);
            this.txtDatabaseVersion.TabIndex = 5;
            this.txtDatabaseVersion.Text = "<Database Version>";
            // 
            // chkFilterErrors
            // 
            this.chkFilterErrors.Appearance = System.Windows.Forms.Appearance.Button;
            this.chkFilterErrors.DockingControl = null;
            this.chkFilterErrors.Image = global::OPUS.UI.Main.Properties.Resources.Zoom;
            this.chkFilterErrors.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.chkFilterErrors.Location = new System.Drawing.Point(740, 12);
            this.chkFilterErrors.Name = "chkFilterErrors";
            this.chkFilterErrors.Size = new System.Drawing.Size(75, 32);
            this.chkFilterErrors.TabIndex = 8;
            this.chkFilterErrors.Text = "Errors";
            this.chkFilterErrors.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.chkFilterErrors.UseVisualStyleBackColor = false;
            this.chkFilterErrors.CheckedChanged += new System.EventHandler(this.chkFilterErrors_CheckedChanged);
            // 
            // lblDatabaseServer
            // 
            this.lblDatabaseServer.Location = new System.Drawing.Point(19, 6);
            this.lblDatabaseServer.Name = "lblDatabaseServer";
            this.lblDatabaseServer.Size = new System.Drawing.Size(112, 16);
            this.lblDatabaseServer.TabIndex = 0;
            this.lblDatabaseServer.Text = "Database server:";
            // 
            // txtDatabase
            // 
            this.errorProvider.SetAllowEmpty(this.txtDatabase, true);
            this.errorProvider.SetFieldType(this.txtDatabase, OPUS.UI.General.FieldType.TextBox);
            this.txtDatabase.Location = new System.Drawing.Point(139, 30);
            this.errorProvider.SetMaxSize(this.txtDatabase, 50);
            this.errorProvider.SetMinSize(this.txtDatabase, 0);
            this.txtDatabase.Name = "txtDatabase";
            this.txtDatabase.ReadOnly = true;
            this.txtDatabase.Size = new System.Drawing.Size(200, 20);
            this.txtDatabase.TabIndex = 3;
            this.txtDatabase.Text = "<Database>";
            // 
            // lblDatabase
            // 
            this.lblDatabase.Location = new System.Drawing.Point(19, 30);
            this.lblDatabase.Name = "lblDatabase";
            this.lblDatabase.Size = new System.Drawing.Size(112, 16);
            this.lblDatabase.TabIndex = 2;
            this.lblDatabase.Text = "Database:";
            // 
            // txtDatabaseServer
            // 
            this.errorProvider.SetAllowEmpty(this.txtDatabaseServer, true);
            this.errorProvider.SetFieldType(this.txtDatabaseServer, OPUS.UI.General.FieldType.TextBox);
            this.txtDatabaseServer.Location = new System.Drawing.Point(139, 6);
            this.errorProvider.SetMaxSize(this.txtDatabaseServer, 50);
            this.errorProvider.SetMinSize(this.txtDatabaseServer, 0);
            this.txtDatabaseServer.Name = "txtDatabaseServer";
            this.txtDatabaseServer.ReadOnly = true;
            this.txtDatabaseServer.Size = new System.Drawing.Size(200, 20);
            this.txtDatabaseServer.TabIndex = 1;
            this.txtDatabaseServer.Text = "<Database Server>";
            // 
            // cmdUnsolve
            // 
            this.cmdUnsolve.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdUnsolve.BackColor = System.Drawing.Color.Transparent;
            this.cmdUnsolve.DockingControl = null;
            this.cmdUnsolve.Location = new System.Drawing.Point(659, 321);
            this.cmdUnsolve.Name = "cmdUnsolve";
            this.cmdUnsolve.Size = new System.Drawing.Size(75, 32);
            this.cmdUnsolve.TabIndex = 16;
            this.cmdUnsolve.Text = "U&nsolve";
            this.cmdUnsolve.UseVisualStyleBackColor = false;
            this.cmdUnsolve.Click += new System.EventHandler(this.cmdUnsolve_Click);
            // 
            // cmdUnlock
            // 
            this.cmdUnlock.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdUnlock.BackColor = System.Drawing.Color.Transparent;
            this.cmdUnlock.DockingControl = null;
            this.cmdUnlock.Location = new System.Drawing.Point(103, 321);
            this.cmdUnlock.Name = "cmdUnlock";
            this.cmdUnlock.Size = new System.Drawing.Size(75, 32);
            this.cmdUnlock.TabIndex = 12;
            this.cmdUnlock.Text = "&Unlock";
            this.cmdUnlock.UseVisualStyleBackColor = false;
            this.cmdUnlock.Click += new System.EventHandler(this.cmdUnlock_Click);
            // 
            // cmdLock
            // 
            this.cmdLock.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdLock.BackColor = System.Drawing.Color.Transparent;
            this.cmdLock.DockingControl = null;
            this.cmdLock.Location = new System.Drawing.Point(22, 321);
            this.cmdLock.Name = "cmdLock";
            this.cmdLock.Size = new System.Drawing.Size(75, 32);
            this.cmdLock.TabIndex = 11;
            this.cmdLock.Text = "&Lock";
            this.cmdLock.UseVisualStyleBackColor = false;
            this.cmdLock.Click += new System.EventHandler(this.cmdLock_Click);
            // 
            // frmDbEventsViewer
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(827, 365);
            this.Controls.Add(this.cmdUnlock);
            this.Controls.Add(this.cmdLock);
            this.Controls.Add(this.cmdUnsolve);
            this.Controls.Add(this.lblDatabaseServer);
            this.Controls.Add(this.txtDatabase);
            this.Controls.Add(this.lblDatabase);
            this.Controls.Add(this.txtDatabaseServer);
            this.Controls.Add(this.chkFilterErrors);
            this.Controls.Add(this.lblDatabaseVersion);
            this.Controls.Add(this.txtDatabaseLanguage);
            this.Controls.Add(this.lblDatabaseLanguage);
            this.Controls.Add(this.txtDatabaseVersion);
            this.Controls.Add(this.cmdCheckDb);
            this.Controls.Add(this.cmdRetry);
            this.Controls.Add(this.cmdSolve);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.dgvDbGenerate);
            this.Controls.Add(this.dgvDbEvents);
            this.Name = "frmDbEventsViewer";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Database Events Viewer";
            this.Load += new System.EventHandler(this.frmDbEvents_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvDbGenerate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvDbEvents)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
