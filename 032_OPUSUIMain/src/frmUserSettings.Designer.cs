namespace OPUS.UI.Main
{
    partial class frmUserSettings
    {
        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmUserSettings));
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.lblDomain = new OPUS.UI.General.OpusLabel();
            this.chkActiveDirectory = new OPUS.UI.General.OpusCheckBox();
            this.upDownExpireMonth = new OPUS.UI.General.OpusDomainUpDown();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.chkPasswordExpires = new OPUS.UI.General.OpusCheckBox();
            this.lblMonth = new OPUS.UI.General.OpusLabel();
            this.chkShortestPeriodPasswordChange = new OPUS.UI.General.OpusCheckBox();
            this.upDownShortestPeriodPasswordChange = new OPUS.UI.General.OpusNumericUpDown();
            this.lblShortestPeriodPasswordChange = new OPUS.UI.General.OpusLabel();
            this.chkLogoutUserInactive = new OPUS.UI.General.OpusCheckBox();
            this.upDownInactivityMinutes = new OPUS.UI.General.OpusNumericUpDown();
            this.lblInactivityMinutes = new OPUS.UI.General.OpusLabel();
            this.chkFailedLogins = new OPUS.UI.General.OpusCheckBox();
            this.upFailedLogins = new OPUS.UI.General.OpusNumericUpDown();
            this.chkUsePKILogin = new OPUS.UI.General.OpusCheckBox();
            this.chkUseStrongPassword = new OPUS.UI.General.OpusCheckBox();
            this.cboDomain = new OPUS.UI.General.OpusComboBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.upDownShortestPeriodPasswordChange)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.upDownInactivityMinutes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.upFailedLogins)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCancel.Location = new System.Drawing.Point(348, 235);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(76, 24);
            this.cmdCancel.TabIndex = 4;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdOK.Location = new System.Drawing.Point(267, 235);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(76, 24);
            this.cmdOK.TabIndex = 3;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // lblDomain
            // 
            this.lblDomain.BorderColor = System.Drawing.Color.Black;
            this.lblDomain.BorderWidth = 1;
            this.lblDomain.Location = new System.Drawing.Point(12, 37);
            this.lblDomain.Name = "lblDomain";
            this.lblDomain.Size = new System.Drawing.Size(116, 16);
            this.lblDomain.TabIndex = 1;
            this.lblDomain.Text = "Domain:";
            // 
            // chkActiveDirectory
            // 
            this.chkActiveDirectory.DockingControl = null;
            this.chkActiveDirectory.Location = new System.Drawing.Point(12, 12);
            this.chkActiveDirectory.Name = "chkActiveDirectory";
            this.chkActiveDirectory.Size = new System.Drawing.Size(116, 17);
            this.chkActiveDirectory.TabIndex = 0;
            this.chkActiveDirectory.Text = "Active Directory";
            this.chkActiveDirectory.CheckedChanged += new System.EventHandler(this.chkActiveDirectory_CheckedChanged);
            // 
            // upDownExpireMonth
            // 
            this.upDownExpireMonth.Location = new System.Drawing.Point(152, 3);
            this.upDownExpireMonth.Name = "upDownExpireMonth";
            this.upDownExpireMonth.Size = new System.Drawing.Size(44, 20);
            this.upDownExpireMonth.TabIndex = 7;
            this.upDownExpireMonth.SelectedItemChanged += new System.EventHandler(this.upDownExpireMonth_SelectedItemChanged);
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.BackColor = System.Drawing.Color.Transparent;
            this.flowLayoutPanel1.Controls.Add(this.chkPasswordExpires);
            this.flowLayoutPanel1.Controls.Add(this.upDownExpireMonth);
            this.flowLayoutPanel1.Controls.Add(this.lblMonth);
            this.flowLayoutPanel1.Controls.Add(this.chkShortestPeriodPasswordChange);
            this.flowLayoutPanel1.Controls.Add(this.upDownShortestPeriodPasswordChange);
            this.flowLayoutPanel1.Controls.Add(this.lblShortestPeriodPasswordChange);
            this.flowLayoutPanel1.Controls.Add(this.chkLogoutUserInactive);
            this.flowLayoutPanel1.Controls.Add(this.upDownInactivityMinutes);
            this.flowLayoutPanel1.Controls.Add(this.lblInactivityMinutes);
            this.flowLayoutPanel1.Controls.Add(this.chkFailedLogins);
            this.flowLayoutPanel1.Controls.Add(this.upFailedLogins);
            this.flowLayoutPanel1.Controls.Add(this.chkUsePKILogin);
            this.flowLayoutPanel1.Location = new System.Drawing.Point(9, 82);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(415, 144);
            this.flowLayoutPanel1.TabIndex = 8;
            // 
            // chkPasswordExpires
            // 
            this.chkPasswordExpires.AutoSize = true;
            this.chkPasswordExpires.DockingControl = null;
            this.chkPasswordExpires.Location = new System.Drawing.Point(3, 3);
            this.chkPasswordExpires.Name = "chkPasswordExpires";
            this.chkPasswordExpires.Size = new System.Drawing.Size(143, 17);
            this.chkPasswordExpires.TabIndex = 6;
            this.chkPasswordExpires.Text = "Use password expires in ";
            this.chkPasswordExpires.UseVisualStyleBackColor = true;
            this.chkPasswordExpires.CheckStateChanged += new System.EventHandler(this.chkPasswordExpires_CheckStateChanged);
            // 
            // lblMonth
            // 
            this.lblMonth.BorderColor = System.Drawing.Color.Black;
            this.lblMonth.BorderWidth = 1;
            this.lblMonth.Location = new System.Drawing.Point(202, 0);
            this.lblMonth.Name = "lblMonth";
            this.lblMonth.Size = new System.Drawing.Size(57, 23);
            this.lblMonth.TabIndex = 9;
            this.lblMonth.Text = "month";
            this.lblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // chkShortestPeriodPasswordChange
            // 
            this.chkShortestPeriodPasswordChange.AutoSize = true;
            this.chkShortestPeriodPasswordChange.DockingControl = null;
            this.chkShortestPeriodPasswordChange.Location = new System.Drawing.Point(3, 29);
            this.chkShortestPeriodPasswordChange.Name = "chkShortestPeriodPasswordChange";
            this.chkShortestPeriodPasswordChange.Size = new System.Drawing.Size(230, 17);
            this.chkShortestPeriodPasswordChange.TabIndex = 16;
            this.chkShortestPeriodPasswordChange.Text = "Shortest period between passwordchanges";
            this.chkShortestPeriodPasswordChange.UseVisualStyleBackColor = true;
            this.chkShortestPeriodPasswordChange.CheckedChanged += new System.EventHandler(this.chkShortestPeriodPasswordChange_CheckedChanged);
            // 
            // upDownShortestPeriodPasswordChange
            // 
            this.upDownShortestPeriodPasswordChange.Location = new System.Drawing.Point(239, 29);
            this.upDownShortestPeriodPasswordChange.Name = "upDownShortestPeriodPasswordChange";
            this.upDownShortestPeriodPasswordChange.Size = new System.Drawing.Size(44, 20);
            this.upDownShortestPeriodPasswordChange.TabIndex = 14;
            this.upDownShortestPeriodPasswordChange.ValueChanged += new System.EventHandler(this.upDownShortestPeriodPasswordChange_ValueChanged);
            // 
            // lblShortestPeriodPasswordChange
            // 
            this.lblShortestPeriodPasswordChange.BorderColor = System.Drawing.Color.Black;
            this.lblShortestPeriodPasswordChange.BorderWidth = 1;
            this.lblShortestPeriodPasswordChange.Location = new System.Drawing.Point(289, 26);
            this.lblShortestPeriodPasswordChange.Name = "lblShortestPeriodPasswordChange";
            this.lblShortestPeriodPasswordChange.Size = new System.Drawing.Size(57, 23);
            this.lblShortestPeriodPasswordChange.TabIndex = 9;
            this.lblShortestPeriodPasswordChange.Text = "days";
            this.lblShortestPeriodPasswordChange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // chkLogoutUserInactive
            // 
            this.chkLogoutUserInactive.AutoSize = true;
            this.chkLogoutUserInactive.DockingControl = null;
            this.chkLogoutUserInactive.Location = new System.Drawing.Point(3, 55);
            this.chkLogoutUserInactive.Name = "chkLogoutUserInactive";
            this.chkLogoutUserInactive.Size = new System.Drawing.Size(200, 17);
            this.chkLogoutUserInactive.TabIndex = 13;
            this.chkLogoutUserInactive.Text = "Logout user after inactivity more than";
            this.chkLogoutUserInactive.UseVisualStyleBackColor = true;
            this.chkLogoutUserInactive.CheckStateChanged += new System.EventHandler(this.chkLogoutUserInactive_CheckedChanged);
            // 
            // upDownInactivityMinutes
            // 
            this.upDownInactivityMinutes.Location = new System.Drawing.Point(209, 55);
            this.upDownInactivityMinutes.Name = "upDownInactivityMinutes";
            this.upDownInactivityMinutes.Size = new System.Drawing.Size(44, 20);
            this.upDownInactivityMinutes.TabIndex = 14;
            this.upDownInactivityMinutes.ValueChanged += new System.EventHandler(this.upDownInactivityMinutes_SelectedItemChanged);
            // 
            // lblInactivityMinutes
            // 
            this.lblInactivityMinutes.BorderColor = System.Drawing.Color.Black;
            this.lblInactivityMinutes.BorderWidth = 1;
            this.lblInactivityMinutes.Location = new System.Drawing.Point(259, 52);
            this.lblInactivityMinutes.Name = "lblInactivityMinutes";
            this.lblInactivityMinutes.Size = new System.Drawing.Size(57, 23);
            this.lblInactivityMinutes.TabIndex = 15;
            this.lblInactivityMinutes.Text = "minutes";
            this.lblInactivityMinutes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // chkFailedLogins
            // 
            this.chkFailedLogins.AutoSize = true;
            this.chkFailedLogins.DockingControl = null;
            this.chkFailedLogins.Location = new System.Drawing.Point(3, 81);
            this.chkFailedLogins.Name = "chkFailedLogins";
            this.chkFailedLogins.Size = new System.Drawing.Size(154, 17);
            this.chkFailedLogins.TabIndex = 13;
            this.chkFailedLogins.Text = "Max amount of failed logins";
            this.chkFailedLogins.UseVisualStyleBackColor = true;
            this.chkFailedLogins.CheckedChanged += new System.EventHandler(this.chkFailedLogins_CheckedChanged);
            this.chkFailedLogins.CheckStateChanged += new System.EventHandler(this.chkLogoutUserInactive_CheckedChanged);
            // 
            // upFailedLogins
            // 
            this.upFailedLogins.Location = new System.Drawing.Point(163, 81);
            this.upFailedLogins.Maximum = new decimal(new int[] {
            10,
            0,
            0,
            0});
            this.upFailedLogins.Name = "upFailedLogins";
            this.upFailedLogins.Size = new System.Drawing.Size(44, 20);
            this.upFailedLogins.TabIndex = 14;
            this.upFailedLogins.ValueChanged += new System.EventHandler(this.upFailedLogins_ValueChanged);
            // 
            // chkUsePKILogin
            // 
            this.chkUsePKILogin.DockingControl = null;
            this.chkUsePKILogin.Location = new System.Drawing.Point(213, 81);
            this.chkUsePKILogin.Name = "chkUsePKILogin";
            this.chkUsePKILogin.Size = new System.Drawing.Size(150, 24);
            this.chkUsePKILogin.TabIndex = 0;
            this.chkUsePKILogin.Text = "Use PKI Login";
            this.chkUsePKILogin.CheckedChanged += new System.EventHandler(this.chkUsePKILogin_CheckedChanged);
            // 
            // chkUseStrongPassword
            // 
            this.chkUseStrongPassword.AutoSize = true;
            this.chkUseStrongPassword.DockingControl = null;
            this.chkUseStrongPassword.Location = new System.Drawing.Point(12, 59);
            this.chkUseStrongPassword.Name = "chkUseStrongPassword";
            this.chkUseStrongPassword.Size = new System.Drawing.Size(125, 17);
            this.chkUseStrongPassword.TabIndex = 5;
            this.chkUseStrongPassword.Text = "Use strong password";
            this.chkUseStrongPassword.UseVisualStyleBackColor = true;
            this.chkUseStrongPassword.CheckStateChanged += new System.EventHandler(this.chkUseStrongPassword_CheckStateChanged);
            // 
            // cboDomain
            // 
            this.errorProvider.SetAllowEmpty(this.cboDomain, true);
            this.cboDomain.DataBindings.Add(new System.Windows.Forms.Binding("Text", global::OPUS.UI.Main.Properties.Settings.Default, "frmLogin_txtDomain_Text", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            this.errorProvider.SetFieldType(this.cboDomain, OPUS.UI.General.FieldType.Text);
            this.cboDomain.IntegralHeight = false;
            this.cboDomain.Location = new System.Drawing.Point(150, 32);
            this.errorProvider.SetMaxSize(this.cboDomain, 0);
            this.errorProvider.SetMinSize(this.cboDomain, 0);
            this.cboDomain.Name = "cboDomain";
            this.cboDomain.Size = new System.Drawing.Size(150, 21);
            this.cboDomain.TabIndex = 2;
            this.cboDomain.Text = global::OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtDomain_Text;
            this.cboDomain.SelectedIndexChanged += new System.EventHandler(this.cboDomain_SelectedIndexChanged);
            // 
            // frmUserSettings
            // 
            this.AcceptButton = this.cmdOK;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(433, 271);
            this.Controls.Add(this.flowLayoutPanel1);
            this.Controls.Add(this.chkUseStrongPassword);
            this.Controls.Add(this.cboDomain);
            this.Controls.Add(this.lblDomain);
            this.Controls.Add(this.chkActiveDirectory);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmUserSettings";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "User settings";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmUserSettings_FormClosing);
            this.Load += new System.EventHandler(this.frmUserSettings_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.flowLayoutPanel1.ResumeLayout(false);
            this.flowLayoutPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.upDownShortestPeriodPasswordChange)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.upDownInactivityMinutes)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.upFailedLogins)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        public OPUS.UI.General.OpusButton cmdOK;
        public OPUS.UI.General.OpusButton cmdCancel;
        private OPUS.UI.General.OpusComboBox cboDomain;
        private OPUS.UI.General.OpusLabel lblDomain;
        private OPUS.UI.General.OpusCheckBox chkActiveDirectory;
        private OPUS.UI.General.OpusCheckBox chkUseStrongPassword;
        private OPUS.UI.General.OpusCheckBox chkPasswordExpires;
        private OPUS.UI.General.OpusDomainUpDown upDownExpireMonth;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private OPUS.UI.General.OpusLabel lblMonth;
        private OPUS.UI.General.OpusCheckBox chkLogoutUserInactive;
        private OPUS.UI.General.OpusLabel lblInactivityMinutes;
        private OPUS.UI.General.OpusNumericUpDown upDownInactivityMinutes;
        private OPUS.UI.General.OpusCheckBox chkUsePKILogin;
        private OPUS.UI.General.OpusCheckBox chkFailedLogins;
        private OPUS.UI.General.OpusNumericUpDown upFailedLogins;
        private OPUS.UI.General.OpusCheckBox chkShortestPeriodPasswordChange;
        private OPUS.UI.General.OpusLabel lblShortestPeriodPasswordChange;
        private OPUS.UI.General.OpusNumericUpDown upDownShortestPeriodPasswordChange;
    }
}
