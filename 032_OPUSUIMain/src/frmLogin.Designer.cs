using OPUS.UI.General;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    partial class frmLogin
    {
        public static string LastPKIUsername = "";
        


        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmLogin));
            this.lblUsername = new OPUS.UI.General.OpusLabel();
            this.txtUsername = new OPUS.UI.General.OpusTextBox();
            this.txtPassword = new OPUS.UI.General.OpusTextBox();
            this.lblPassword = new OPUS.UI.General.OpusLabel();
            this.cmdOptions = new OPUS.UI.General.OpusButton();
            this.lblDomain = new OPUS.UI.General.OpusLabel();
            this.lblDatabaseServer = new OPUS.UI.General.OpusLabel();
            this.lblDatabase = new OPUS.UI.General.OpusLabel();
            this.cboDatabase = new OPUS.UI.General.OpusComboBox();
            this.cmdOk = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.grpUserInformation = new OPUS.UI.General.OpusGroupBox();
            this.lblToLoginWithPKIInsertCard = new OPUS.UI.General.OpusLabel();
            this.cboDomain = new OPUS.UI.General.OpusComboBox();
            this.grpServerSettings = new OPUS.UI.General.OpusGroupBox();
            this.cmdGetDatabaseServers = new OPUS.UI.General.OpusButton();
            this.cboDatabaseServer = new OPUS.UI.General.OpusComboBox();
            this.cmdGetDatabases = new OPUS.UI.General.OpusButton();
            this.cmdCreateDB = new OPUS.UI.General.OpusButton();
            this.chkUpdateLicense = new OPUS.UI.General.OpusCheckBox();
            this.statusStrip = new System.Windows.Forms.StatusStrip();
            this.lblServerSettings = new System.Windows.Forms.ToolStripStatusLabel();
            this.chkEmergencyEntrance = new OPUS.UI.General.OpusCheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpUserInformation.SuspendLayout();
            this.grpServerSettings.SuspendLayout();
            this.statusStrip.SuspendLayout();
            this.SuspendLayout();
            // 
            // errorProvider
            // 
            this.errorProvider.ValidateOnLeave = false;
            // 
            // lblUsername
            // 
            this.lblUsername.BorderColor = System.Drawing.Color.Black;
            this.lblUsername.BorderWidth = 1;
            this.lblUsername.Location = new System.Drawing.Point(8, 22);
            this.lblUsername.Name = "lblUsername";
            this.lblUsername.Size = new System.Drawing.Size(112, 16);
            this.lblUsername.TabIndex = 0;
            this.lblUsername.Text = "Username:";
            // 
            // txtUsername
            // 
            this.errorProvider.SetAllowEmpty(this.txtUsername, false);
            this.txtUsername.DataBindings.Add(new System.Windows.Forms.Binding("Text", global::OPUS.UI.Main.Properties.Settings.Default, "frmLogin_txtUsername_Text", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            this.errorProvider.SetFieldType(this.txtUsername, OPUS.UI.General.FieldType.TextBoxBasic);
            this.txtUsername.Location = new System.Drawing.Point(128, 22);
            this.errorProvider.SetMaxSize(this.txtUsername, 50);
            this.errorProvider.SetMinSize(this.txtUsername, 0);
            this.txtUsername.Name = "txtUsername";
            this.txtUsername.Size = new System.Drawing.Size(189, 20);
            this.txtUsername.TabIndex = 1;
            this.txtUsername.Text = global::OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtUsername_Text;
            this.txtUsername.TextChanged += new System.EventHandler(this.txtUsername_TextChanged);
            // 
            // txtPassword
            // 
            this.errorProvider.SetAllowEmpty(this.txtPassword, false);
            this.errorProvider.SetFieldType(this.txtPassword, OPUS.UI.General.FieldType.TextBoxBasic);
            this.txtPassword.Location = new System.Drawing.Point(128, 49);
            this.txtPassword.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtPassword, 50);
            this.errorProvider.SetMinSize(this.txtPassword, 0);
            this.txtPassword.Name = "txtPassword";
            this.txtPassword.Size = new System.Drawing.Size(189, 20);
            this.txtPassword.TabIndex = 3;
            this.txtPassword.UseSystemPasswordChar = true;
            this.txtPassword.TextChanged += new System.EventHandler(this.txtPassword_TextChanged);
            // 
            // lblPassword
            // 
            this.lblPassword.BorderColor = System.Drawing.Color.Black;
            this.lblPassword.BorderWidth = 1;
            this.lblPassword.Location = new System.Drawing.Point(8, 49);
            this.lblPassword.Name = "lblPassword";
            this.lblPassword.Size = new System.Drawing.Size(112, 16);
            this.lblPassword.TabIndex = 2;
            this.lblPassword.Text = "Password:";
            // 
            // cmdOptions
            // 
            this.cmdOptions.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOptions.BackColor = System.Drawing.Color.Transparent;
            this.cmdOptions.DockingControl = null;
            this.cmdOptions.Location = new System.Drawing.Point(8, 362);
            this.cmdOptions.Name = "cmdOptions";
            this.cmdOptions.Size = new System.Drawing.Size(88, 23);
            this.cmdOptions.TabIndex = 3;
            this.cmdOptions.Text = "Options >>";
            this.cmdOptions.UseVisualStyleBackColor = false;
            this.cmdOptions.Click += new System.EventHandler(this.cmdOptions_Click);
            // 
            // lblDomain
            // 
            this.lblDomain.BorderColor = System.Drawing.Color.Black;
            this.lblDomain.BorderWidth = 1;
            this.lblDomain.Location = new System.Drawing.Point(8, 77);
            this.lblDomain.Name = "lblDomain";
            this.lblDomain.Size = new System.Drawing.Size(112, 16);
            this.lblDomain.TabIndex = 4;
            this.lblDomain.Text = "Domain:";
            // 
            // lblDatabaseServer
            // 
            this.lblDatabaseServer.BorderColor = System.Drawing.Color.Black;
            this.lblDatabaseServer.BorderWidth = 1;
            this.lblDatabaseServer.Location = new System.Drawing.Point(8, 30);
            this.lblDatabaseServer.Name = "lblDatabaseServer";
            this.lblDatabaseServer.Size = new System.Drawing.Size(112, 16);
            this.lblDatabaseServer.TabIndex = 0;
            this.lblDatabaseServer.Text = "Database server:";
            // 
            // lblDatabase
            // 
            this.lblDatabase.BorderColor = System.Drawing.Color.Black;
            this.lblDatabase.BorderWidth = 1;
            this.lblDatabase.Location = new System.Drawing.Point(8, 59);
            this.lblDatabase.Name = "lblDatabase";
            this.lblDatabase.Size = new System.Drawing.Size(112, 16);
            this.lblDatabase.TabIndex = 3;
            this.lblDatabase.Text = "Database:";
            // 
            // cboDatabase
            // 
            this.errorProvider.SetAllowEmpty(this.cboDatabase, false);
            this.cboDatabase.DataBindings.Add(new System.Windows.Forms.Binding("Text", global::OPUS.UI.Main.Properties.Settings.Default, "frmLogin_cbDatabase_Text", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            this.errorProvider.SetFieldType(this.cboDatabase, OPUS.UI.General.FieldType.ComboBox);
            this.cboDatabase.IntegralHeight = false;
            this.cboDatabase.Location = new System.Drawing.Point(128, 59);
            this.errorProvider.SetMaxSize(this.cboDatabase, 0);
            this.errorProvider.SetMinSize(this.cboDatabase, 0);
            this.cboDatabase.Name = "cboDatabase";
            this.cboDatabase.Size = new System.Drawing.Size(189, 21);
            this.cboDatabase.TabIndex = 4;
            this.cboDatabase.Text = global::OPUS.UI.Main.Properties.Settings.Default.frmLogin_cbDatabase_Text;
            this.cboDatabase.SelectedIndexChanged += new System.EventHandler(this.cboDatabase_SelectedIndexChanged);
            this.cboDatabase.Leave += new System.EventHandler(this.cboDatabase_Leave);
            // 
            // cmdOk
            // 
            this.cmdOk.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOk.BackColor = System.Drawing.Color.Transparent;
            this.cmdOk.DockingControl = null;
            this.cmdOk.Location = new System.Drawing.Point(198, 362);
            this.cmdOk.Name = "cmdOk";
            this.cmdOk.Size = new System.Drawing.Size(75, 23);
            this.cmdOk.TabIndex = 5;
            this.cmdOk.Text = "OK";
            this.cmdOk.UseVisualStyleBackColor = false;
            this.cmdOk.Click += new System.EventHandler(this.cmdOk_Click);
            this.cmdOk.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdOk_KeyDown);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Abort;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.Location = new System.Drawing.Point(279, 362);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 6;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // grpUserInformation
            // 
            this.grpUserInformation.CausesValidation = false;
            this.grpUserInformation.Controls.Add(this.lblToLoginWithPKIInsertCard);
            this.grpUserInformation.Controls.Add(this.cboDomain);
            this.grpUserInformation.Controls.Add(this.lblUsername);
            this.grpUserInformation.Controls.Add(this.lblDomain);
            this.grpUserInformation.Controls.Add(this.txtPassword);
            this.grpUserInformation.Controls.Add(this.lblPassword);
            this.grpUserInformation.Controls.Add(this.txtUsername);
            this.grpUserInformation.Location = new System.Drawing.Point(8, 16);
            this.grpUserInformation.Name = "grpUserInformation";
            this.grpUserInformation.Size = new System.Drawing.Size(346, 141);
            this.grpUserInformation.TabIndex = 0;
            this.grpUserInformation.TabStop = false;
            this.grpUserInformation.Text = "User information";
            // 
            // lblToLoginWithPKIInsertCard
            // 
            this.lblToLoginWithPKIInsertCard.AutoSize = true;
            this.lblToLoginWithPKIInsertCard.BorderColor = System.Drawing.Color.Black;
            this.lblToLoginWithPKIInsertCard.BorderWidth = 1;
            this.lblToLoginWithPKIInsertCard.Location = new System.Drawing.Point(126, 110);
            this.lblToLoginWithPKIInsertCard.Name = "lblToLoginWithPKIInsertCard";
            this.lblToLoginWithPKIInsertCard.Size = new System.Drawing.Size(148, 13);
            this.lblToLoginWithPKIInsertCard.TabIndex = 6;
            this.lblToLoginWithPKIInsertCard.Text = "To Login With PK IInsert Card";
            // 
            // cboDomain
            // 
            this.errorProvider.SetAllowEmpty(this.cboDomain, true);
            this.cboDomain.DataBindings.Add(new System.Windows.Forms.Binding("Text", global::OPUS.UI.Main.Properties.Settings.Default, "frmLogin_txtDomain_Text", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            this.errorProvider.SetFieldType(this.cboDomain, OPUS.UI.General.FieldType.ComboBox);
            this.cboDomain.IntegralHeight = false;
            this.cboDomain.Location = new System.Drawing.Point(129, 77);
            this.errorProvider.SetMaxSize(this.cboDomain, 0);
            this.errorProvider.SetMinSize(this.cboDomain, 0);
            this.cboDomain.Name = "cboDomain";
            this.cboDomain.Size = new System.Drawing.Size(188, 21);
            this.cboDomain.TabIndex = 5;
            this.cboDomain.Text = global::OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtDomain_Text;
            this.cboDomain.SelectedIndexChanged += new System.EventHandler(this.cboDomain_SelectedIndexChanged);
            // 
            // grpServerSettings
            // 
            this.grpServerSettings.Controls.Add(this.cmdGetDatabaseServers);
            this.grpServerSettings.Controls.Add(this.cboDatabaseServer);
            this.grpServerSettings.Controls.Add(this.cmdGetDatabases);
            this.grpServerSettings.Controls.Add(this.lblDatabaseServer);
            this.grpServerSettings.Controls.Add(this.lblDatabase);
            this.grpServerSettings.Controls.Add(this.cboDatabase);
            this.grpServerSettings.Location = new System.Drawing.Point(8, 175);
            this.grpServerSettings.Name = "grpServerSettings";
            this.grpServerSettings.Size = new System.Drawing.Size(346, 93);
            this.grpServerSettings.TabIndex = 1;
            this.grpServerSettings.TabStop = false;
            this.grpServerSettings.Text = "Server settings";
            // 
            // cmdGetDatabaseServers
            // 
            this.cmdGetDatabaseServers.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdGetDatabaseServers.BackColor = System.Drawing.Color.Transparent;
            this.cmdGetDatabaseServers.DockingControl = null;
            this.cmdGetDatabaseServers.Location = new System.Drawing.Point(320, 30);
            this.cmdGetDatabaseServers.Name = "cmdGetDatabaseServers";
            this.cmdGetDatabaseServers.Size = new System.Drawing.Size(21, 21);
            this.cmdGetDatabaseServers.TabIndex = 2;
            this.cmdGetDatabaseServers.Text = "...";
            this.cmdGetDatabaseServers.UseVisualStyleBackColor = false;
            this.cmdGetDatabaseServers.Click += new System.EventHandler(this.cmdGetDatabaseServers_Click);
            this.cmdGetDatabaseServers.MouseEnter += new System.EventHandler(this.cmdGetDatabaseServers_MouseEnter);
            // 
            // cboDatabaseServer
            // 
            this.errorProvider.SetAllowEmpty(this.cboDatabaseServer, true);
            this.cboDatabaseServer.DataBindings.Add(new System.Windows.Forms.Binding("Text", global::OPUS.UI.Main.Properties.Settings.Default, "frmLogin_txtDatabaseServer_Text", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            this.errorProvider.SetFieldType(this.cboDatabaseServer, OPUS.UI.General.FieldType.ComboBox);
            this.cboDatabaseServer.FormattingEnabled = true;
            this.cboDatabaseServer.IntegralHeight = false;
            this.cboDatabaseServer.Location = new System.Drawing.Point(128, 30);
            this.errorProvider.SetMaxSize(this.cboDatabaseServer, 0);
            this.errorProvider.SetMinSize(this.cboDatabaseServer, 0);
            this.cboDatabaseServer.Name = "cboDatabaseServer";
            this.cboDatabaseServer.Size = new System.Drawing.Size(190, 21);
            this.cboDatabaseServer.Sorted = true;
            this.cboDatabaseServer.TabIndex = 1;
            this.cboDatabaseServer.Text = global::OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtDatabaseServer_Text;
            this.cboDatabaseServer.SelectedIndexChanged += new System.EventHandler(this.cboDatabaseServer_SelectedIndexChanged);
            this.cboDatabaseServer.Leave += new System.EventHandler(this.cboDatabaseServer_Leave);
            // 
            // cmdGetDatabases
            // 
            this.cmdGetDatabases.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdGetDatabases.BackColor = System.Drawing.Color.Transparent;
            this.cmdGetDatabases.DockingControl = null;
            this.cmdGetDatabases.Location = new System.Drawing.Point(320, 59);
            this.cmdGetDatabases.Name = "cmdGetDatabases";
            this.cmdGetDatabases.Size = new System.Drawing.Size(21, 21);
            this.cmdGetDatabases.TabIndex = 5;
            this.cmdGetDatabases.Text = "...";
            this.cmdGetDatabases.UseVisualStyleBackColor = false;
            this.cmdGetDatabases.Click += new System.EventHandler(this.cmdGetDatabases_Click);
            this.cmdGetDatabases.MouseEnter += new System.EventHandler(this.cmdGetDatabases_MouseEnter);
            // 
            // cmdCreateDB
            // 
            this.cmdCreateDB.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCreateDB.BackColor = System.Drawing.Color.Transparent;
            this.cmdCreateDB.DockingControl = null;
            this.cmdCreateDB.Location = new System.Drawing.Point(102, 362);
            this.cmdCreateDB.Name = "cmdCreateDB";
            this.cmdCreateDB.Size = new System.Drawing.Size(90, 23);
            this.cmdCreateDB.TabIndex = 4;
            this.cmdCreateDB.Text = "Create DB";
            this.cmdCreateDB.UseVisualStyleBackColor = false;
            this.cmdCreateDB.Click += new System.EventHandler(this.cmdCreateDB_Click);
            // 
            // chkUpdateLicense
            // 
            this.chkUpdateLicense.DockingControl = null;
            this.chkUpdateLicense.Location = new System.Drawing.Point(19, 274);
            this.chkUpdateLicense.Name = "chkUpdateLicense";
            this.chkUpdateLicense.Size = new System.Drawing.Size(173, 24);
            this.chkUpdateLicense.TabIndex = 2;
            this.chkUpdateLicense.Text = "Update License";
            this.chkUpdateLicense.UseVisualStyleBackColor = false;
            // 
            // statusStrip
            // 
            this.statusStrip.BackColor = System.Drawing.Color.Transparent;
            this.statusStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.lblServerSettings});
            this.statusStrip.Location = new System.Drawing.Point(0, 392);
            this.statusStrip.Name = "statusStrip";
            this.statusStrip.Size = new System.Drawing.Size(363, 22);
            this.statusStrip.SizingGrip = false;
            this.statusStrip.TabIndex = 7;
            this.statusStrip.Text = "statusStrip1";
            // 
            // lblServerSettings
            // 
            this.lblServerSettings.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblServerSettings.Margin = new System.Windows.Forms.Padding(8, 3, 0, 2);
            this.lblServerSettings.Name = "lblServerSettings";
            this.lblServerSettings.Size = new System.Drawing.Size(88, 17);
            this.lblServerSettings.Text = "<ServerSettings>";
            // 
            // chkEmergencyEntrance
            // 
            this.chkEmergencyEntrance.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.chkEmergencyEntrance.DockingControl = null;
            this.chkEmergencyEntrance.Location = new System.Drawing.Point(19, 308);
            this.chkEmergencyEntrance.Name = "chkEmergencyEntrance";
            this.chkEmergencyEntrance.Size = new System.Drawing.Size(173, 24);
            this.chkEmergencyEntrance.TabIndex = 4;
            this.chkEmergencyEntrance.Text = "Emergency entrance";
            this.chkEmergencyEntrance.UseVisualStyleBackColor = false;
            // 
            // frmLogin
            // 
            this.AcceptButton = this.cmdOk;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(363, 414);
            this.Controls.Add(this.chkEmergencyEntrance);
            this.Controls.Add(this.statusStrip);
            this.Controls.Add(this.chkUpdateLicense);
            this.Controls.Add(this.grpUserInformation);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOk);
            this.Controls.Add(this.cmdOptions);
            this.Controls.Add(this.grpServerSettings);            
            this.Controls.Add(this.cmdCreateDB);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmLogin";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Rallavik Dental Login";
            this.Closed += new System.EventHandler(this.frmLogin_Closed);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmLogin_FormClosing);
            this.Load += new System.EventHandler(this.frmLogin_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpUserInformation.ResumeLayout(false);
            this.grpUserInformation.PerformLayout();        	
            this.grpServerSettings.ResumeLayout(false);
            this.statusStrip.ResumeLayout(false);
            this.statusStrip.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private enum SystemMenuID
        {
            ChangeLanguageID = 0x0100 + 1,
            ManageUsersID = 0x0100 + 2,
            SelectDatabasesID = 0x0100 + 3,
            ResetRallavikDatabaseUserID = 0x0100 + 4,
            DbEventsViewerID = 0x0100 + 5,
            CreateDbID = 0x0100 + 6,
            OptionsID = 0x0100 + 7,
            AboutID = 0x0100 + 8,
            InfoChannel = 0x0100 + 9,
            RepairDatabase = 0x0100 + 17,
            ManageRoller = 0x0100 + 18,
            OfficeSettings = 0x0100 + 19,
            HelpServiceBeyondTrust = 0x0100 + 20
        }
    }
}
