namespace OPUS.UI.Scheduler
{
    partial class frmSearchBooking
    {
        /// <summary>
        ///  Gets or sets a value indicating whether pride is 5 minutes.
        /// </summary>
        private bool pride5;

        /// <summary>
        ///  The container.
        /// </summary>
        private System.Windows.Forms.SplitContainer splitContainer1;

        /// <summary>
        ///  The lbl pride.
        /// </summary>
        internal General.OpusLabel lblPride;

        /// <summary>
        /// The cbo minutes.
        /// </summary>
        public General.OpusComboBox cboMinutes;

        /// <summary>
        /// The txtPride.
        /// </summary>
        internal General.OpusTextBox txtPride;

        /// <summary>
        /// The opus group box 1.
        /// </summary>
        internal General.OpusGroupBox opusGroupBox1;

        /// <summary>
        ///  The opt all resources.
        /// </summary>
        internal General.OpusRadioButton optAllResources;

        /// <summary>
        /// The opt choose resources.
        /// </summary>
        internal General.OpusRadioButton optChooseResources;

        /// <summary>
        /// The ctrl resources.
        /// </summary>
        private General.ctrlCheckedListBox ctrlResources;

        /// <summary>
        /// The group SMS.
        /// </summary>
        internal General.OpusGroupBox grpSMS;

        /// <summary>
        ///  The op active employee.
        /// </summary>
        internal General.OpusRadioButton opActiveEmployee;

        /// <summary>
        /// The op choose employee.
        /// </summary>
        internal General.OpusRadioButton opChooseEmployee;

        /// <summary>
        /// The ctrl employees.
        /// </summary>
        private General.ctrlCheckedListBox ctrlEmployees;

        /// <summary>
        /// The cmd search free next ten.
        /// </summary>
        public General.OpusButton cmdSearchFreeNextTen;

        /// <summary>
        /// The cmd search free prev ten.
        /// </summary>
        public General.OpusButton cmdSearchFreePrevTen;

        /// <summary>
        /// The cmd book.
        /// </summary>
        public General.OpusButton cmdBook;

        /// <summary>
        /// The cmd find next avail.
        /// </summary>
        public General.OpusButton cmdSearchFreeNext;

        /// <summary>
        /// The cmd find prev avail.
        /// </summary>
        public General.OpusButton cmdSearchFreePrev;

        /// <summary>
        /// The cmd close.
        /// </summary>
        private General.OpusButton cmdClose;

        /// <summary>
        ///  The opt resource active.
        /// </summary>
        internal General.OpusRadioButton optResourceActive;

        /// <summary>
        ///  The cmd search day next.
        /// </summary>
        public General.OpusButton cmdSearchDayNext;

        /// <summary>
        ///  The cmd search day prev.
        /// </summary>
        public General.OpusButton cmdSearchDayPrev;

        /// <summary>
        /// The timer minutes changed.
        /// </summary>
        private System.Windows.Forms.Timer timerMinutesChanged;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// The chk active business.
        /// </summary>
        private General.OpusCheckBox chkActiveBusiness;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">
        /// true if managed resources should be disposed; otherwise, false.
        /// </param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSearchBooking));
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.lblPride = new OPUS.UI.General.OpusLabel();
            this.cboMinutes = new OPUS.UI.General.OpusComboBox();
            this.txtPride = new OPUS.UI.General.OpusTextBox();
            this.opusGroupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.optResourceActive = new OPUS.UI.General.OpusRadioButton();
            this.optAllResources = new OPUS.UI.General.OpusRadioButton();
            this.optChooseResources = new OPUS.UI.General.OpusRadioButton();
            this.ctrlResources = new OPUS.UI.General.ctrlCheckedListBox();
            this.grpSMS = new OPUS.UI.General.OpusGroupBox();
            this.opActiveEmployee = new OPUS.UI.General.OpusRadioButton();
            this.opChooseEmployee = new OPUS.UI.General.OpusRadioButton();
            this.ctrlEmployees = new OPUS.UI.General.ctrlCheckedListBox();
            this.cmdSearchDayNext = new OPUS.UI.General.OpusButton();
            this.cmdSearchDayPrev = new OPUS.UI.General.OpusButton();
            this.cmdSearchFreeNextTen = new OPUS.UI.General.OpusButton();
            this.cmdSearchFreePrevTen = new OPUS.UI.General.OpusButton();
            this.cmdBook = new OPUS.UI.General.OpusButton();
            this.cmdSearchFreeNext = new OPUS.UI.General.OpusButton();
            this.cmdSearchFreePrev = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.timerMinutesChanged = new System.Windows.Forms.Timer(this.components);
            this.chkActiveBusiness = new OPUS.UI.General.OpusCheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.opusGroupBox1.SuspendLayout();
            this.grpSMS.SuspendLayout();
            this.SuspendLayout();
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.lblPride);
            this.splitContainer1.Panel1.Controls.Add(this.cboMinutes);
            this.splitContainer1.Panel1.Controls.Add(this.txtPride);
            this.splitContainer1.Panel1.Controls.Add(this.opusGroupBox1);
            this.splitContainer1.Panel1.Controls.Add(this.grpSMS);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.cmdSearchDayNext);
            this.splitContainer1.Panel2.Controls.Add(this.cmdSearchDayPrev);
            this.splitContainer1.Panel2.Controls.Add(this.cmdSearchFreeNextTen);
            this.splitContainer1.Panel2.Controls.Add(this.cmdSearchFreePrevTen);
            this.splitContainer1.Panel2.Controls.Add(this.cmdBook);
            this.splitContainer1.Panel2.Controls.Add(this.cmdSearchFreeNext);
            this.splitContainer1.Panel2.Controls.Add(this.cmdSearchFreePrev);
            this.splitContainer1.Panel2.Controls.Add(this.cmdClose);
            this.splitContainer1.Size = new System.Drawing.Size(496, 373);
            this.splitContainer1.SplitterDistance = 316;
            this.splitContainer1.TabIndex = 49;
            // 
            // lblPride
            // 
            this.lblPride.BorderColor = System.Drawing.Color.Black;
            this.lblPride.BorderWidth = 1;
            this.lblPride.Location = new System.Drawing.Point(80, 14);
            this.lblPride.Name = "lblPride";
            this.lblPride.Size = new System.Drawing.Size(51, 15);
            this.lblPride.TabIndex = 47;
            this.lblPride.Text = "Pride";
            this.lblPride.Visible = false;
            // 
            // cboMinutes
            // 
            this.errorProvider.SetAllowEmpty(this.cboMinutes, true);
            this.errorProvider.SetFieldType(this.cboMinutes, OPUS.UI.General.FieldType.Enum);
            this.cboMinutes.IntegralHeight = false;
            this.cboMinutes.Location = new System.Drawing.Point(23, 10);
            this.errorProvider.SetMaxSize(this.cboMinutes, 0);
            this.errorProvider.SetMinSize(this.cboMinutes, 0);
            this.cboMinutes.Name = "cboMinutes";
            this.cboMinutes.Size = new System.Drawing.Size(48, 21);
            this.cboMinutes.TabIndex = 0;
            this.cboMinutes.Text = "10";
            this.cboMinutes.SelectedIndexChanged += new System.EventHandler(this.cboMinutes_SelectedIndexChanged);
            this.cboMinutes.TextChanged += new System.EventHandler(this.cboMinutes_TextChanged);
            this.cboMinutes.Leave += new System.EventHandler(this.cboMinutes_Leave);
            // 
            // txtPride
            // 
            this.errorProvider.SetAllowEmpty(this.txtPride, true);
            this.txtPride.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtPride.BackColor = System.Drawing.SystemColors.Window;
            this.errorProvider.SetFieldType(this.txtPride, OPUS.UI.General.FieldType.Enum);
            this.txtPride.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.txtPride.Location = new System.Drawing.Point(133, 13);
            this.errorProvider.SetMaxSize(this.txtPride, 0);
            this.errorProvider.SetMinSize(this.txtPride, 0);
            this.txtPride.Multiline = true;
            this.txtPride.Name = "txtPride";
            this.txtPride.Size = new System.Drawing.Size(355, 18);
            this.txtPride.TabIndex = 45;
            this.txtPride.Leave += new System.EventHandler(this.txtPride_Leave);
            // 
            // opusGroupBox1
            // 
            this.opusGroupBox1.Controls.Add(this.optResourceActive);
            this.opusGroupBox1.Controls.Add(this.optAllResources);
            this.opusGroupBox1.Controls.Add(this.optChooseResources);
            this.opusGroupBox1.Controls.Add(this.ctrlResources);
            this.opusGroupBox1.Location = new System.Drawing.Point(259, 38);
            this.opusGroupBox1.Name = "opusGroupBox1";
            this.opusGroupBox1.Size = new System.Drawing.Size(230, 272);
            this.opusGroupBox1.TabIndex = 26;
            this.opusGroupBox1.TabStop = false;
            this.opusGroupBox1.Text = "Resources in current planner";
            // 
            // optResourceActive
            // 
            this.optResourceActive.Checked = true;
            this.optResourceActive.Location = new System.Drawing.Point(17, 19);
            this.optResourceActive.Name = "optResourceActive";
            this.optResourceActive.Size = new System.Drawing.Size(201, 17);
            this.optResourceActive.TabIndex = 26;
            this.optResourceActive.TabStop = true;
            this.optResourceActive.Text = "Resources for active provider";
            // 
            // optAllResources
            // 
            this.optAllResources.Location = new System.Drawing.Point(17, 42);
            this.optAllResources.Name = "optAllResources";
            this.optAllResources.Size = new System.Drawing.Size(189, 17);
            this.optAllResources.TabIndex = 25;
            this.optAllResources.Text = "All resources";
            this.optAllResources.Visible = false;
            this.optAllResources.Click += new System.EventHandler(this.optAllResources_Click);
            // 
            // optChooseResources
            // 
            this.optChooseResources.Location = new System.Drawing.Point(17, 65);
            this.optChooseResources.Name = "optChooseResources";
            this.optChooseResources.Size = new System.Drawing.Size(189, 19);
            this.optChooseResources.TabIndex = 24;
            this.optChooseResources.Text = "Choose resources";
            this.optChooseResources.Click += new System.EventHandler(this.optChooseResources_Click);
            // 
            // ctrlResources
            // 
            this.ctrlResources.CheckOnClick = true;
            this.ctrlResources.Enabled = false;
            this.ctrlResources.Location = new System.Drawing.Point(17, 89);
            this.ctrlResources.Name = "ctrlResources";
            this.ctrlResources.Size = new System.Drawing.Size(201, 169);
            this.ctrlResources.TabIndex = 21;
            this.ctrlResources.Click += new System.EventHandler(this.ctrlResources_Click);
            // 
            // grpSMS
            // 
            this.grpSMS.Controls.Add(this.chkActiveBusiness);
            this.grpSMS.Controls.Add(this.opActiveEmployee);
            this.grpSMS.Controls.Add(this.opChooseEmployee);
            this.grpSMS.Controls.Add(this.ctrlEmployees);
            this.grpSMS.Location = new System.Drawing.Point(23, 38);
            this.grpSMS.Name = "grpSMS";
            this.grpSMS.Size = new System.Drawing.Size(230, 272);
            this.grpSMS.TabIndex = 25;
            this.grpSMS.TabStop = false;
            // 
            // opActiveEmployee
            // 
            this.opActiveEmployee.Checked = true;
            this.opActiveEmployee.Location = new System.Drawing.Point(17, 43);
            this.opActiveEmployee.Name = "opActiveEmployee";
            this.opActiveEmployee.Size = new System.Drawing.Size(189, 17);
            this.opActiveEmployee.TabIndex = 25;
            this.opActiveEmployee.TabStop = true;
            this.opActiveEmployee.Text = "Active provider";
            this.opActiveEmployee.Click += new System.EventHandler(this.opActiveEmployee_Click);
            // 
            // opChooseEmployee
            // 
            this.opChooseEmployee.Location = new System.Drawing.Point(17, 66);
            this.opChooseEmployee.Name = "opChooseEmployee";
            this.opChooseEmployee.Size = new System.Drawing.Size(189, 19);
            this.opChooseEmployee.TabIndex = 24;
            this.opChooseEmployee.Text = "Choose providers";
            this.opChooseEmployee.Visible = false;
            this.opChooseEmployee.Click += new System.EventHandler(this.opChooseEmployee_Click);
            // 
            // ctrlEmployees
            // 
            this.ctrlEmployees.CheckOnClick = true;
            this.ctrlEmployees.Enabled = false;
            this.ctrlEmployees.Location = new System.Drawing.Point(17, 90);
            this.ctrlEmployees.Name = "ctrlEmployees";
            this.ctrlEmployees.Size = new System.Drawing.Size(201, 169);
            this.ctrlEmployees.TabIndex = 21;
            this.ctrlEmployees.Visible = false;
            this.ctrlEmployees.Click += new System.EventHandler(this.ctrlEmployees_Click);
            // 
            // cmdSearchDayNext
            // 
            this.cmdSearchDayNext.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSearchDayNext.BackColor = System.Drawing.Color.Transparent;
            this.cmdSearchDayNext.DockingControl = null;
            this.cmdSearchDayNext.Location = new System.Drawing.Point(230, 17);
            this.cmdSearchDayNext.Name = "cmdSearchDayNext";
            this.cmdSearchDayNext.Size = new System.Drawing.Size(38, 20);
            this.cmdSearchDayNext.TabIndex = 55;
            this.cmdSearchDayNext.Text = "D >";
            this.cmdSearchDayNext.UseVisualStyleBackColor = false;
            this.cmdSearchDayNext.Click += new System.EventHandler(this.cmdSearchDayNext_Click);
            // 
            // cmdSearchDayPrev
            // 
            this.cmdSearchDayPrev.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSearchDayPrev.BackColor = System.Drawing.Color.Transparent;
            this.cmdSearchDayPrev.DockingControl = null;
            this.cmdSearchDayPrev.Location = new System.Drawing.Point(186, 17);
            this.cmdSearchDayPrev.Name = "cmdSearchDayPrev";
            this.cmdSearchDayPrev.Size = new System.Drawing.Size(38, 20);
            this.cmdSearchDayPrev.TabIndex = 54;
            this.cmdSearchDayPrev.Text = "< D";
            this.cmdSearchDayPrev.UseVisualStyleBackColor = false;
            this.cmdSearchDayPrev.Click += new System.EventHandler(this.cmdSearchDayPrev_Click);
            // 
            // cmdSearchFreeNextTen
            // 
            this.cmdSearchFreeNextTen.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSearchFreeNextTen.BackColor = System.Drawing.Color.Transparent;
            this.cmdSearchFreeNextTen.DockingControl = null;
            this.cmdSearchFreeNextTen.Location = new System.Drawing.Point(54, 17);
            this.cmdSearchFreeNextTen.Name = "cmdSearchFreeNextTen";
            this.cmdSearchFreeNextTen.Size = new System.Drawing.Size(38, 20);
            this.cmdSearchFreeNextTen.TabIndex = 53;
            this.cmdSearchFreeNextTen.Text = "10 >";
            this.cmdSearchFreeNextTen.UseVisualStyleBackColor = false;
            this.cmdSearchFreeNextTen.Click += new System.EventHandler(this.cmdSearchFreeNextTen_Click);
            // 
            // cmdSearchFreePrevTen
            // 
            this.cmdSearchFreePrevTen.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSearchFreePrevTen.BackColor = System.Drawing.Color.Transparent;
            this.cmdSearchFreePrevTen.DockingControl = null;
            this.cmdSearchFreePrevTen.Location = new System.Drawing.Point(10, 17);
            this.cmdSearchFreePrevTen.Name = "cmdSearchFreePrevTen";
            this.cmdSearchFreePrevTen.Size = new System.Drawing.Size(38, 20);
            this.cmdSearchFreePrevTen.TabIndex = 52;
            this.cmdSearchFreePrevTen.Text = "< 10";
            this.cmdSearchFreePrevTen.UseVisualStyleBackColor = false;
            this.cmdSearchFreePrevTen.Click += new System.EventHandler(this.cmdSearchFreePrevTen_Click);
            // 
            // cmdBook
            // 
            this.cmdBook.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdBook.BackColor = System.Drawing.Color.Transparent;
            this.cmdBook.DockingControl = null;
            this.cmdBook.Location = new System.Drawing.Point(276, 17);
            this.cmdBook.Name = "cmdBook";
            this.cmdBook.Size = new System.Drawing.Size(81, 20);
            this.cmdBook.TabIndex = 51;
            this.cmdBook.Text = "Book";
            this.cmdBook.UseVisualStyleBackColor = false;
            this.cmdBook.Visible = false;
            this.cmdBook.Click += new System.EventHandler(this.cmdBook_Click);
            // 
            // cmdSearchFreeNext
            // 
            this.cmdSearchFreeNext.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSearchFreeNext.BackColor = System.Drawing.Color.Transparent;
            this.cmdSearchFreeNext.DockingControl = null;
            this.cmdSearchFreeNext.Location = new System.Drawing.Point(142, 17);
            this.cmdSearchFreeNext.Name = "cmdSearchFreeNext";
            this.cmdSearchFreeNext.Size = new System.Drawing.Size(38, 20);
            this.cmdSearchFreeNext.TabIndex = 51;
            this.cmdSearchFreeNext.Text = "60 >";
            this.cmdSearchFreeNext.UseVisualStyleBackColor = false;
            this.cmdSearchFreeNext.Click += new System.EventHandler(this.cmdSearchFreeNext_Click);
            // 
            // cmdSearchFreePrev
            // 
            this.cmdSearchFreePrev.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSearchFreePrev.BackColor = System.Drawing.Color.Transparent;
            this.cmdSearchFreePrev.DockingControl = null;
            this.cmdSearchFreePrev.Location = new System.Drawing.Point(98, 17);
            this.cmdSearchFreePrev.Name = "cmdSearchFreePrev";
            this.cmdSearchFreePrev.Size = new System.Drawing.Size(38, 20);
            this.cmdSearchFreePrev.TabIndex = 50;
            this.cmdSearchFreePrev.Text = "< 60";
            this.cmdSearchFreePrev.UseVisualStyleBackColor = false;
            this.cmdSearchFreePrev.Click += new System.EventHandler(this.cmdSearchFreePrev_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(413, 15);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 24);
            this.cmdClose.TabIndex = 49;
            this.cmdClose.Text = "&Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            // 
            // timerMinutesChanged
            // 
            this.timerMinutesChanged.Interval = 1500;
            this.timerMinutesChanged.Tick += new System.EventHandler(this.timerMinutesChanged_Tick);
            // 
            // chkActiveBusiness
            // 
            this.chkActiveBusiness.AutoSize = true;
            this.chkActiveBusiness.Checked = true;
            this.chkActiveBusiness.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkActiveBusiness.DockingControl = null;
            this.chkActiveBusiness.Location = new System.Drawing.Point(17, 19);
            this.chkActiveBusiness.Name = "chkActiveBusiness";
            this.chkActiveBusiness.Size = new System.Drawing.Size(100, 17);
            this.chkActiveBusiness.TabIndex = 26;
            this.chkActiveBusiness.Text = "Active business";
            this.chkActiveBusiness.UseVisualStyleBackColor = true;
            // 
            // frmSearchBooking
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange;
            this.ClientSize = new System.Drawing.Size(496, 373);
            this.Controls.Add(this.splitContainer1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSearchBooking";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Search available time";
            this.Load += new System.EventHandler(this.frmSearchBooking_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.PerformLayout();
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.opusGroupBox1.ResumeLayout(false);
            this.grpSMS.ResumeLayout(false);
            this.grpSMS.PerformLayout();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
