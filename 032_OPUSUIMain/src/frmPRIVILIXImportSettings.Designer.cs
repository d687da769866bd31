namespace OPUS.UI.Main {
    partial class frmPRIVILIXImportSettings {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose( bool disposing ) {
            if ( disposing && ( components != null ) ) {
                components.Dispose();
            }
            base.Dispose( disposing );
        }

        #region Windows Form Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent() {
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPRIVILIXImportSettings));
            this.Picture1 = new System.Windows.Forms.Panel();
            this.cmdManualFullSync = new OPUS.UI.General.OpusButton();
            this.cmdSave = new OPUS.UI.General.OpusSaveButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.frmPRIVILIXImport = new System.Windows.Forms.GroupBox();
            this.chkAutoDeleteGuardians = new System.Windows.Forms.CheckBox();
            this.lblUpdateInfo = new System.Windows.Forms.Label();
            this.chkNewPatient = new System.Windows.Forms.CheckBox();
            this.chkEnableFullSync = new System.Windows.Forms.CheckBox();
            this.cboServiceTime = new System.Windows.Forms.ComboBox();
            this.lblStartTime = new System.Windows.Forms.Label();
            this.chkSunday = new System.Windows.Forms.CheckBox();
            this.chkSaturday = new System.Windows.Forms.CheckBox();
            this.chkFriday = new System.Windows.Forms.CheckBox();
            this.chkWednesday = new System.Windows.Forms.CheckBox();
            this.chkThursday = new System.Windows.Forms.CheckBox();
            this.chkTuesday = new System.Windows.Forms.CheckBox();
            this.chkMonday = new System.Windows.Forms.CheckBox();
            this.chkAutomaticImport = new System.Windows.Forms.CheckBox();
            this.grpInfo = new System.Windows.Forms.GroupBox();
            this.grpAgeGroup = new System.Windows.Forms.GroupBox();
            this.txtMaxAge = new System.Windows.Forms.TextBox();
            this.txtMinAge = new System.Windows.Forms.TextBox();
            this.lblTo = new System.Windows.Forms.Label();
            this.optAge = new System.Windows.Forms.RadioButton();
            this.optAll = new System.Windows.Forms.RadioButton();
            this.lblFullSync = new System.Windows.Forms.Label();
            this.lblFullSyncText = new System.Windows.Forms.Label();
            this.lblServiceEnd = new System.Windows.Forms.Label();
            this.lblServiceEndText = new System.Windows.Forms.Label();
            this.lblServiceStart = new System.Windows.Forms.Label();
            this.lblServiceStartText = new System.Windows.Forms.Label();
            this.btnViewErrors = new OPUS.UI.General.OpusButton();
            this.btnClearErrors = new OPUS.UI.General.OpusButton();
            this.btnStopSync = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.Picture1.SuspendLayout();
            this.frmPRIVILIXImport.SuspendLayout();
            this.grpInfo.SuspendLayout();
            this.grpAgeGroup.SuspendLayout();
            this.SuspendLayout();
            // 
            // Picture1
            // 
            this.Picture1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.Picture1.BackColor = System.Drawing.Color.Transparent;
            this.Picture1.Controls.Add(this.cmdManualFullSync);
            this.Picture1.Controls.Add(this.cmdSave);
            this.Picture1.Controls.Add(this.cmdClose);
            this.Picture1.Cursor = System.Windows.Forms.Cursors.Default;
            this.Picture1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Picture1.Location = new System.Drawing.Point(8, 299);
            this.Picture1.Name = "Picture1";
            this.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Picture1.Size = new System.Drawing.Size(517, 37);
            this.Picture1.TabIndex = 22;
            this.Picture1.TabStop = true;
            // 
            // cmdManualFullSync
            // 
            this.cmdManualFullSync.BackColor = System.Drawing.Color.Transparent;
            this.cmdManualFullSync.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdManualFullSync.DockingControl = null;
            this.cmdManualFullSync.Enabled = false;
            this.cmdManualFullSync.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdManualFullSync.Location = new System.Drawing.Point(9, 5);
            this.cmdManualFullSync.Name = "cmdManualFullSync";
            this.cmdManualFullSync.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdManualFullSync.Size = new System.Drawing.Size(190, 25);
            this.cmdManualFullSync.TabIndex = 30;
            this.cmdManualFullSync.Text = "Start full synkronisering manuelt";
            this.cmdManualFullSync.UseVisualStyleBackColor = false;
            this.cmdManualFullSync.Click += new System.EventHandler(this.cmdManualFullSync_Click);
            // 
            // cmdSave
            // 
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Image = ((System.Drawing.Image)(resources.GetObject("cmdSave.Image")));
            this.cmdSave.Location = new System.Drawing.Point(297, 1);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(32, 32);
            this.cmdSave.TabIndex = 31;
            this.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdSave.UseVisualStyleBackColor = true;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdClose.Location = new System.Drawing.Point(444, 5);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdClose.Size = new System.Drawing.Size(73, 25);
            this.cmdClose.TabIndex = 33;
            this.cmdClose.Text = "Lukk";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // frmPRIVILIXImport
            // 
            this.frmPRIVILIXImport.BackColor = System.Drawing.Color.Transparent;
            this.frmPRIVILIXImport.Controls.Add(this.chkAutoDeleteGuardians);
            this.frmPRIVILIXImport.Controls.Add(this.lblUpdateInfo);
            this.frmPRIVILIXImport.Controls.Add(this.chkNewPatient);
            this.frmPRIVILIXImport.Controls.Add(this.chkEnableFullSync);
            this.frmPRIVILIXImport.Controls.Add(this.cboServiceTime);
            this.frmPRIVILIXImport.Controls.Add(this.lblStartTime);
            this.frmPRIVILIXImport.Controls.Add(this.chkSunday);
            this.frmPRIVILIXImport.Controls.Add(this.chkSaturday);
            this.frmPRIVILIXImport.Controls.Add(this.chkFriday);
            this.frmPRIVILIXImport.Controls.Add(this.chkWednesday);
            this.frmPRIVILIXImport.Controls.Add(this.chkThursday);
            this.frmPRIVILIXImport.Controls.Add(this.chkTuesday);
            this.frmPRIVILIXImport.Controls.Add(this.chkMonday);
            this.frmPRIVILIXImport.Location = new System.Drawing.Point(8, 8);
            this.frmPRIVILIXImport.Name = "frmPRIVILIXImport";
            this.frmPRIVILIXImport.Size = new System.Drawing.Size(528, 145);
            this.frmPRIVILIXImport.TabIndex = 24;
            this.frmPRIVILIXImport.TabStop = false;
            // 
            // chkAutoDeleteGuardians
            // 
            this.chkAutoDeleteGuardians.AutoSize = true;
            this.chkAutoDeleteGuardians.Location = new System.Drawing.Point(161, 116);
            this.chkAutoDeleteGuardians.Name = "chkAutoDeleteGuardians";
            this.chkAutoDeleteGuardians.Size = new System.Drawing.Size(220, 17);
            this.chkAutoDeleteGuardians.TabIndex = 43;
            this.chkAutoDeleteGuardians.Tag = "1";
            this.chkAutoDeleteGuardians.Text = "Automatisk slett foresatte etter fylte 16 år.";
            this.chkAutoDeleteGuardians.UseVisualStyleBackColor = true;
            this.chkAutoDeleteGuardians.Visible = false;
            this.chkAutoDeleteGuardians.CheckedChanged += new System.EventHandler(this.chkAutoDeleteGuardians_CheckedChanged);
            // 
            // lblUpdateInfo
            // 
            this.lblUpdateInfo.AutoSize = true;
            this.lblUpdateInfo.Location = new System.Drawing.Point(158, 72);
            this.lblUpdateInfo.Name = "lblUpdateInfo";
            this.lblUpdateInfo.Size = new System.Drawing.Size(105, 13);
            this.lblUpdateInfo.TabIndex = 42;
            this.lblUpdateInfo.Text = "Oppdatering skjer på";
            // 
            // chkNewPatient
            // 
            this.chkNewPatient.AutoSize = true;
            this.chkNewPatient.Location = new System.Drawing.Point(161, 93);
            this.chkNewPatient.Name = "chkNewPatient";
            this.chkNewPatient.Size = new System.Drawing.Size(76, 17);
            this.chkNewPatient.TabIndex = 9;
            this.chkNewPatient.Tag = "1";
            this.chkNewPatient.Text = "Ny pasient";
            this.chkNewPatient.UseVisualStyleBackColor = true;
            this.chkNewPatient.CheckedChanged += new System.EventHandler(this.chkNewPatient_CheckedChanged);
            // 
            // chkEnableFullSync
            // 
            this.chkEnableFullSync.AutoSize = true;
            this.chkEnableFullSync.Location = new System.Drawing.Point(297, 93);
            this.chkEnableFullSync.Name = "chkEnableFullSync";
            this.chkEnableFullSync.Size = new System.Drawing.Size(107, 17);
            this.chkEnableFullSync.TabIndex = 11;
            this.chkEnableFullSync.Tag = "16";
            this.chkEnableFullSync.Text = "Automatic resync";
            this.chkEnableFullSync.UseVisualStyleBackColor = true;
            this.chkEnableFullSync.CheckedChanged += new System.EventHandler(this.chkEnableFullSync_CheckedChanged);
            // 
            // cboServiceTime
            // 
            this.errorProvider.SetAllowEmpty(this.cboServiceTime, true);
            this.cboServiceTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboServiceTime, OPUS.UI.General.FieldType.CheckBox);
            this.cboServiceTime.FormattingEnabled = true;
            this.cboServiceTime.Location = new System.Drawing.Point(62, 68);
            this.errorProvider.SetMaxSize(this.cboServiceTime, 0);
            this.errorProvider.SetMinSize(this.cboServiceTime, 0);
            this.cboServiceTime.Name = "cboServiceTime";
            this.cboServiceTime.Size = new System.Drawing.Size(66, 21);
            this.cboServiceTime.TabIndex = 8;
            this.cboServiceTime.SelectedIndexChanged += new System.EventHandler(this.cboServiceTime_SelectedIndexChanged);
            // 
            // lblStartTime
            // 
            this.lblStartTime.AutoSize = true;
            this.lblStartTime.Location = new System.Drawing.Point(9, 72);
            this.lblStartTime.Name = "lblStartTime";
            this.lblStartTime.Size = new System.Drawing.Size(51, 13);
            this.lblStartTime.TabIndex = 8;
            this.lblStartTime.Text = "Start time";
            // 
            // chkSunday
            // 
            this.chkSunday.AutoSize = true;
            this.chkSunday.Location = new System.Drawing.Point(97, 42);
            this.chkSunday.Name = "chkSunday";
            this.chkSunday.Size = new System.Drawing.Size(62, 17);
            this.chkSunday.TabIndex = 7;
            this.chkSunday.Tag = "64";
            this.chkSunday.Text = "Sunday";
            this.chkSunday.UseVisualStyleBackColor = true;
            this.chkSunday.CheckedChanged += new System.EventHandler(this.ScheduledDaysCheckedChanged);
            // 
            // chkSaturday
            // 
            this.chkSaturday.AutoSize = true;
            this.chkSaturday.Location = new System.Drawing.Point(9, 42);
            this.chkSaturday.Name = "chkSaturday";
            this.chkSaturday.Size = new System.Drawing.Size(68, 17);
            this.chkSaturday.TabIndex = 6;
            this.chkSaturday.Tag = "32";
            this.chkSaturday.Text = "Saturday";
            this.chkSaturday.UseVisualStyleBackColor = true;
            this.chkSaturday.CheckedChanged += new System.EventHandler(this.ScheduledDaysCheckedChanged);
            // 
            // chkFriday
            // 
            this.chkFriday.AutoSize = true;
            this.chkFriday.Location = new System.Drawing.Point(375, 19);
            this.chkFriday.Name = "chkFriday";
            this.chkFriday.Size = new System.Drawing.Size(54, 17);
            this.chkFriday.TabIndex = 5;
            this.chkFriday.Tag = "16";
            this.chkFriday.Text = "Friday";
            this.chkFriday.UseVisualStyleBackColor = true;
            this.chkFriday.CheckedChanged += new System.EventHandler(this.ScheduledDaysCheckedChanged);
            // 
            // chkWednesday
            // 
            this.chkWednesday.AutoSize = true;
            this.chkWednesday.Location = new System.Drawing.Point(180, 19);
            this.chkWednesday.Name = "chkWednesday";
            this.chkWednesday.Size = new System.Drawing.Size(83, 17);
            this.chkWednesday.TabIndex = 3;
            this.chkWednesday.Tag = "4";
            this.chkWednesday.Text = "Wednesday";
            this.chkWednesday.UseVisualStyleBackColor = true;
            this.chkWednesday.CheckedChanged += new System.EventHandler(this.ScheduledDaysCheckedChanged);
            // 
            // chkThursday
            // 
            this.chkThursday.AutoSize = true;
            this.chkThursday.Location = new System.Drawing.Point(279, 19);
            this.chkThursday.Name = "chkThursday";
            this.chkThursday.Size = new System.Drawing.Size(70, 17);
            this.chkThursday.TabIndex = 4;
            this.chkThursday.Tag = "8";
            this.chkThursday.Text = "Thursday";
            this.chkThursday.UseVisualStyleBackColor = true;
            this.chkThursday.CheckedChanged += new System.EventHandler(this.ScheduledDaysCheckedChanged);
            // 
            // chkTuesday
            // 
            this.chkTuesday.AutoSize = true;
            this.chkTuesday.Location = new System.Drawing.Point(97, 19);
            this.chkTuesday.Name = "chkTuesday";
            this.chkTuesday.Size = new System.Drawing.Size(67, 17);
            this.chkTuesday.TabIndex = 2;
            this.chkTuesday.Tag = "2";
            this.chkTuesday.Text = "Tuesday";
            this.chkTuesday.UseVisualStyleBackColor = true;
            this.chkTuesday.CheckedChanged += new System.EventHandler(this.ScheduledDaysCheckedChanged);
            // 
            // chkMonday
            // 
            this.chkMonday.AutoSize = true;
            this.chkMonday.Location = new System.Drawing.Point(9, 19);
            this.chkMonday.Name = "chkMonday";
            this.chkMonday.Size = new System.Drawing.Size(64, 17);
            this.chkMonday.TabIndex = 1;
            this.chkMonday.Tag = "1";
            this.chkMonday.Text = "Monday";
            this.chkMonday.UseVisualStyleBackColor = true;
            this.chkMonday.CheckedChanged += new System.EventHandler(this.ScheduledDaysCheckedChanged);
            // 
            // chkAutomaticImport
            // 
            this.chkAutomaticImport.AutoSize = true;
            this.chkAutomaticImport.Location = new System.Drawing.Point(17, 8);
            this.chkAutomaticImport.Name = "chkAutomaticImport";
            this.chkAutomaticImport.Size = new System.Drawing.Size(226, 17);
            this.chkAutomaticImport.TabIndex = 0;
            this.chkAutomaticImport.Text = "Automatic søk i folkeregisteret - Innstilinger";
            this.chkAutomaticImport.UseVisualStyleBackColor = true;
            this.chkAutomaticImport.CheckedChanged += new System.EventHandler(this.chkAutomaticImport_CheckedChanged);
            // 
            // grpInfo
            // 
            this.grpInfo.BackColor = System.Drawing.Color.Transparent;
            this.grpInfo.Controls.Add(this.grpAgeGroup);
            this.grpInfo.Controls.Add(this.lblFullSync);
            this.grpInfo.Controls.Add(this.lblFullSyncText);
            this.grpInfo.Controls.Add(this.lblServiceEnd);
            this.grpInfo.Controls.Add(this.lblServiceEndText);
            this.grpInfo.Controls.Add(this.lblServiceStart);
            this.grpInfo.Controls.Add(this.lblServiceStartText);
            this.grpInfo.Location = new System.Drawing.Point(8, 160);
            this.grpInfo.Name = "grpInfo";
            this.grpInfo.Size = new System.Drawing.Size(528, 102);
            this.grpInfo.TabIndex = 43;
            this.grpInfo.TabStop = false;
            this.grpInfo.Text = "State of the Persontjenesten service";
            // 
            // grpAgeGroup
            // 
            this.grpAgeGroup.BackColor = System.Drawing.Color.Transparent;
            this.grpAgeGroup.Controls.Add(this.txtMaxAge);
            this.grpAgeGroup.Controls.Add(this.txtMinAge);
            this.grpAgeGroup.Controls.Add(this.lblTo);
            this.grpAgeGroup.Controls.Add(this.optAge);
            this.grpAgeGroup.Controls.Add(this.optAll);
            this.grpAgeGroup.ForeColor = System.Drawing.SystemColors.ControlText;
            this.grpAgeGroup.Location = new System.Drawing.Point(300, 13);
            this.grpAgeGroup.Name = "grpAgeGroup";
            this.grpAgeGroup.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.grpAgeGroup.Size = new System.Drawing.Size(220, 73);
            this.grpAgeGroup.TabIndex = 15;
            this.grpAgeGroup.TabStop = false;
            this.grpAgeGroup.Text = "Age group";
            // 
            // txtMaxAge
            // 
            this.errorProvider.SetAllowEmpty(this.txtMaxAge, true);
            this.txtMaxAge.Enabled = false;
            this.errorProvider.SetFieldType(this.txtMaxAge, OPUS.UI.General.FieldType.CheckBox);
            this.txtMaxAge.Location = new System.Drawing.Point(148, 38);
            this.txtMaxAge.MaxLength = 3;
            this.errorProvider.SetMaxSize(this.txtMaxAge, 0);
            this.errorProvider.SetMinSize(this.txtMaxAge, 0);
            this.txtMaxAge.Name = "txtMaxAge";
            this.txtMaxAge.Size = new System.Drawing.Size(31, 20);
            this.txtMaxAge.TabIndex = 19;
            this.txtMaxAge.TextChanged += new System.EventHandler(this.txtMaxAge_TextChanged);
            // 
            // txtMinAge
            // 
            this.errorProvider.SetAllowEmpty(this.txtMinAge, true);
            this.txtMinAge.Enabled = false;
            this.errorProvider.SetFieldType(this.txtMinAge, OPUS.UI.General.FieldType.CheckBox);
            this.txtMinAge.Location = new System.Drawing.Point(93, 38);
            this.txtMinAge.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.txtMinAge, 0);
            this.errorProvider.SetMinSize(this.txtMinAge, 0);
            this.txtMinAge.Name = "txtMinAge";
            this.txtMinAge.Size = new System.Drawing.Size(31, 20);
            this.txtMinAge.TabIndex = 18;
            this.txtMinAge.TextChanged += new System.EventHandler(this.txtMinAge_TextChanged);
            // 
            // lblTo
            // 
            this.lblTo.AutoSize = true;
            this.lblTo.Location = new System.Drawing.Point(128, 41);
            this.lblTo.Name = "lblTo";
            this.lblTo.Size = new System.Drawing.Size(16, 13);
            this.lblTo.TabIndex = 9;
            this.lblTo.Text = "to";
            // 
            // optAge
            // 
            this.optAge.BackColor = System.Drawing.Color.Transparent;
            this.optAge.Cursor = System.Windows.Forms.Cursors.Default;
            this.optAge.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optAge.Location = new System.Drawing.Point(8, 41);
            this.optAge.Name = "optAge";
            this.optAge.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optAge.Size = new System.Drawing.Size(85, 17);
            this.optAge.TabIndex = 17;
            this.optAge.TabStop = true;
            this.optAge.Text = "Include from";
            this.optAge.UseVisualStyleBackColor = false;
            this.optAge.CheckedChanged += new System.EventHandler(this.opt_CheckedChanged);
            // 
            // optAll
            // 
            this.optAll.BackColor = System.Drawing.Color.Transparent;
            this.optAll.Checked = true;
            this.optAll.Cursor = System.Windows.Forms.Cursors.Default;
            this.optAll.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optAll.Location = new System.Drawing.Point(8, 16);
            this.optAll.Name = "optAll";
            this.optAll.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optAll.Size = new System.Drawing.Size(73, 17);
            this.optAll.TabIndex = 16;
            this.optAll.TabStop = true;
            this.optAll.Text = "All";
            this.optAll.UseVisualStyleBackColor = false;
            this.optAll.CheckedChanged += new System.EventHandler(this.opt_CheckedChanged);
            // 
            // lblFullSync
            // 
            this.lblFullSync.AutoSize = true;
            this.lblFullSync.Location = new System.Drawing.Point(90, 78);
            this.lblFullSync.Name = "lblFullSync";
            this.lblFullSync.Size = new System.Drawing.Size(0, 13);
            this.lblFullSync.TabIndex = 13;
            // 
            // lblFullSyncText
            // 
            this.lblFullSyncText.AutoSize = true;
            this.lblFullSyncText.Location = new System.Drawing.Point(9, 78);
            this.lblFullSyncText.Name = "lblFullSyncText";
            this.lblFullSyncText.Size = new System.Drawing.Size(54, 13);
            this.lblFullSyncText.TabIndex = 12;
            this.lblFullSyncText.Text = "Full sync.:";
            // 
            // lblServiceEnd
            // 
            this.lblServiceEnd.AutoSize = true;
            this.lblServiceEnd.Location = new System.Drawing.Point(80, 46);
            this.lblServiceEnd.MaximumSize = new System.Drawing.Size(215, 26);
            this.lblServiceEnd.MinimumSize = new System.Drawing.Size(215, 26);
            this.lblServiceEnd.Name = "lblServiceEnd";
            this.lblServiceEnd.Size = new System.Drawing.Size(215, 26);
            this.lblServiceEnd.TabIndex = 11;
            // 
            // lblServiceEndText
            // 
            this.lblServiceEndText.AutoSize = true;
            this.lblServiceEndText.Location = new System.Drawing.Point(9, 46);
            this.lblServiceEndText.Name = "lblServiceEndText";
            this.lblServiceEndText.Size = new System.Drawing.Size(51, 13);
            this.lblServiceEndText.TabIndex = 10;
            this.lblServiceEndText.Text = "Last end:";
            // 
            // lblServiceStart
            // 
            this.lblServiceStart.AutoSize = true;
            this.lblServiceStart.Location = new System.Drawing.Point(80, 19);
            this.lblServiceStart.Name = "lblServiceStart";
            this.lblServiceStart.Size = new System.Drawing.Size(0, 13);
            this.lblServiceStart.TabIndex = 9;
            // 
            // lblServiceStartText
            // 
            this.lblServiceStartText.AutoSize = true;
            this.lblServiceStartText.Location = new System.Drawing.Point(9, 19);
            this.lblServiceStartText.Name = "lblServiceStartText";
            this.lblServiceStartText.Size = new System.Drawing.Size(53, 13);
            this.lblServiceStartText.TabIndex = 8;
            this.lblServiceStartText.Text = "Last start:";
            // 
            // btnViewErrors
            // 
            this.btnViewErrors.DockingControl = null;
            this.btnViewErrors.Enabled = false;
            this.btnViewErrors.Location = new System.Drawing.Point(130, 270);
            this.btnViewErrors.Name = "btnViewErrors";
            this.btnViewErrors.Size = new System.Drawing.Size(107, 23);
            this.btnViewErrors.TabIndex = 44;
            this.btnViewErrors.Text = "View Errors";
            this.btnViewErrors.UseVisualStyleBackColor = true;
            this.btnViewErrors.Click += new System.EventHandler(this.btnViewErrors_Click);
            // 
            // btnClearErrors
            // 
            this.btnClearErrors.DockingControl = null;
            this.btnClearErrors.Enabled = false;
            this.btnClearErrors.Location = new System.Drawing.Point(240, 270);
            this.btnClearErrors.Name = "btnClearErrors";
            this.btnClearErrors.Size = new System.Drawing.Size(107, 23);
            this.btnClearErrors.TabIndex = 45;
            this.btnClearErrors.Text = "Clear errors";
            this.btnClearErrors.UseVisualStyleBackColor = true;
            this.btnClearErrors.Click += new System.EventHandler(this.btnClearErrors_Click);
            // 
            // btnStopSync
            // 
            this.btnStopSync.DockingControl = null;
            this.btnStopSync.Enabled = false;
            this.btnStopSync.Location = new System.Drawing.Point(20, 270);
            this.btnStopSync.Name = "btnStopSync";
            this.btnStopSync.Size = new System.Drawing.Size(107, 23);
            this.btnStopSync.TabIndex = 46;
            this.btnStopSync.Text = "Stop Sync.";
            this.btnStopSync.UseVisualStyleBackColor = true;
            this.btnStopSync.Click += new System.EventHandler(this.btnStopSync_Click);
            // 
            // frmPRIVILIXImportSettings
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(546, 341);
            this.Controls.Add(this.btnStopSync);
            this.Controls.Add(this.btnClearErrors);
            this.Controls.Add(this.btnViewErrors);
            this.Controls.Add(this.grpInfo);
            this.Controls.Add(this.chkAutomaticImport);
            this.Controls.Add(this.frmPRIVILIXImport);
            this.Controls.Add(this.Picture1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPRIVILIXImportSettings";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "frmPRIVILIXFolkeregisterSettings";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmPRIVILIXImportSettings_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.Picture1.ResumeLayout(false);
            this.frmPRIVILIXImport.ResumeLayout(false);
            this.frmPRIVILIXImport.PerformLayout();
            this.grpInfo.ResumeLayout(false);
            this.grpInfo.PerformLayout();
            this.grpAgeGroup.ResumeLayout(false);
            this.grpAgeGroup.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        public System.Windows.Forms.Panel Picture1;
        public OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusSaveButton cmdSave;
        private System.Windows.Forms.GroupBox frmPRIVILIXImport;
        private System.Windows.Forms.CheckBox chkSunday;
        private System.Windows.Forms.CheckBox chkSaturday;
        private System.Windows.Forms.CheckBox chkFriday;
        private System.Windows.Forms.CheckBox chkWednesday;
        private System.Windows.Forms.CheckBox chkThursday;
        private System.Windows.Forms.CheckBox chkTuesday;
        private System.Windows.Forms.CheckBox chkMonday;
        private System.Windows.Forms.CheckBox chkAutomaticImport;
        private System.Windows.Forms.Label lblStartTime;
        private System.Windows.Forms.ComboBox cboServiceTime;
        private System.Windows.Forms.CheckBox chkEnableFullSync;
        private System.Windows.Forms.CheckBox chkNewPatient;
        private System.Windows.Forms.Label lblUpdateInfo;
        private System.Windows.Forms.GroupBox grpInfo;
        private System.Windows.Forms.Label lblFullSync;
        private System.Windows.Forms.Label lblFullSyncText;
        private System.Windows.Forms.Label lblServiceEnd;
        private System.Windows.Forms.Label lblServiceEndText;
        private System.Windows.Forms.Label lblServiceStart;
        private System.Windows.Forms.Label lblServiceStartText;
        public OPUS.UI.General.OpusButton cmdManualFullSync;
        public System.Windows.Forms.GroupBox grpAgeGroup;
        public System.Windows.Forms.RadioButton optAge;
        public System.Windows.Forms.RadioButton optAll;
        private System.Windows.Forms.Label lblTo;
        private System.Windows.Forms.TextBox txtMaxAge;
        private System.Windows.Forms.TextBox txtMinAge;
        private OPUS.UI.General.OpusButton btnViewErrors;
        private OPUS.UI.General.OpusButton btnClearErrors;
        private OPUS.UI.General.OpusButton btnStopSync;
        private System.Windows.Forms.CheckBox chkAutoDeleteGuardians;
    }
}
