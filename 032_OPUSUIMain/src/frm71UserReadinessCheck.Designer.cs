namespace OPUS.UI.Main
{
    partial class frm71UserReadinessCheck
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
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
            cmdClose = new OPUS.UI.General.OpusButton();
            dgvUser = new OPUS.UI.General.OpusDataGridView();
            colExternalUser = new System.Windows.Forms.DataGridViewTextBoxColumn();
            colUsername = new System.Windows.Forms.DataGridViewTextBoxColumn();
            colShortname = new System.Windows.Forms.DataGridViewTextBoxColumn();
            colFullname = new System.Windows.Forms.DataGridViewTextBoxColumn();
            colDefaultEmployee = new System.Windows.Forms.DataGridViewTextBoxColumn();
            colUserGroups = new System.Windows.Forms.DataGridViewTextBoxColumn();
            colActive = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            colPersonalIdentityNumber = new System.Windows.Forms.DataGridViewTextBoxColumn();
            colEmail = new System.Windows.Forms.DataGridViewTextBoxColumn();
            colForceUpdatePassword = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            colExpires = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            colExpiryDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            colAnonymizedTimebook = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            colUsePKILogin = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            colIsOnlineBooking = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            colSfmAdmin = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            colSfmAssistant = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            colAD = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            colWarning = new System.Windows.Forms.DataGridViewTextBoxColumn();
            chkHideInactive = new System.Windows.Forms.CheckBox();
            chkHideSystemUsers = new System.Windows.Forms.CheckBox();
            chkShowOnlyWarnings = new System.Windows.Forms.CheckBox();
            lblApprovedUsers = new OPUS.UI.General.OpusLabel();
            lblUserWarnings = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)errorProvider).BeginInit();
            ((System.ComponentModel.ISupportInitialize)dgvUser).BeginInit();
            SuspendLayout();
            // 
            // cmdClose
            // 
            cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            cmdClose.BackColor = System.Drawing.Color.Transparent;
            cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            cmdClose.DockingControl = null;
            cmdClose.Location = new System.Drawing.Point(1198, 503);
            cmdClose.Name = "cmdClose";
            cmdClose.Size = new System.Drawing.Size(75, 32);
            cmdClose.TabIndex = 6;
            cmdClose.Text = "Close";
            cmdClose.UseVisualStyleBackColor = false;
            cmdClose.Click += cmdClose_Click;
            // 
            // dgvUser
            // 
            dgvUser.AllowUserToAddRows = false;
            dgvUser.AllowUserToDeleteRows = false;
            dgvUser.AllowUserToResizeRows = false;
            dgvUser.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            dgvUser.AutoGenerateColumns = false;
            dgvUser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dgvUser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { colExternalUser, colUsername, colShortname, colFullname, colDefaultEmployee, colUserGroups, colActive, colPersonalIdentityNumber, colEmail, colForceUpdatePassword, colExpires, colExpiryDate, colAnonymizedTimebook, colUsePKILogin, colIsOnlineBooking, colSfmAdmin, colSfmAssistant, colAD, colWarning });
            dgvUser.Location = new System.Drawing.Point(12, 12);
            dgvUser.MultiSelect = false;
            dgvUser.Name = "dgvUser";
            dgvUser.ReadOnly = true;
            dgvUser.RowHeadersVisible = false;
            dgvUser.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            dgvUser.Size = new System.Drawing.Size(1261, 435);
            dgvUser.TabIndex = 41;
            dgvUser.TabStop = false;
            dgvUser.DataBindingComplete += dgvUser_DataBindingComplete;
            // 
            // colExternalUser
            // 
            colExternalUser.DataPropertyName = "ExternalUser";
            colExternalUser.HeaderText = "External user";
            colExternalUser.Name = "colExternalUser";
            colExternalUser.ReadOnly = true;
            colExternalUser.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colExternalUser.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colExternalUser.Width = 80;
            // 
            // colUsername
            // 
            colUsername.DataPropertyName = "Username";
            colUsername.HeaderText = "Username";
            colUsername.Name = "colUsername";
            colUsername.ReadOnly = true;
            colUsername.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colUsername.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colUsername.Width = 80;
            // 
            // colShortname
            // 
            colShortname.DataPropertyName = "Shortname";
            colShortname.HeaderText = "Short Name";
            colShortname.Name = "colShortname";
            colShortname.ReadOnly = true;
            colShortname.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colShortname.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colShortname.Width = 80;
            // 
            // colFullname
            // 
            colFullname.DataPropertyName = "Fullname";
            colFullname.HeaderText = "Full Name";
            colFullname.Name = "colFullname";
            colFullname.ReadOnly = true;
            colFullname.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colFullname.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colFullname.Width = 130;
            // 
            // colDefaultEmployee
            // 
            colDefaultEmployee.DataPropertyName = "Employee";
            colDefaultEmployee.HeaderText = "Default provider";
            colDefaultEmployee.Name = "colDefaultEmployee";
            colDefaultEmployee.ReadOnly = true;
            colDefaultEmployee.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colDefaultEmployee.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colDefaultEmployee.Width = 130;
            // 
            // colUserGroups
            // 
            colUserGroups.DataPropertyName = "UserGroups";
            colUserGroups.HeaderText = "Groups";
            colUserGroups.Name = "colUserGroups";
            colUserGroups.ReadOnly = true;
            colUserGroups.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colUserGroups.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colUserGroups.Width = 150;
            // 
            // colActive
            // 
            colActive.DataPropertyName = "Active";
            colActive.HeaderText = "Active";
            colActive.Name = "colActive";
            colActive.ReadOnly = true;
            colActive.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colActive.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colActive.Width = 50;
            // 
            // colPersonalIdentityNumber
            // 
            colPersonalIdentityNumber.DataPropertyName = "PersonalIdentityNumber";
            colPersonalIdentityNumber.HeaderText = "Personal Identity No.";
            colPersonalIdentityNumber.Name = "colPersonalIdentityNumber";
            colPersonalIdentityNumber.ReadOnly = true;
            colPersonalIdentityNumber.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colPersonalIdentityNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colPersonalIdentityNumber.Width = 120;
            // 
            // colEmail
            // 
            colEmail.DataPropertyName = "Email";
            colEmail.HeaderText = "Email";
            colEmail.Name = "colEmail";
            colEmail.ReadOnly = true;
            colEmail.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colEmail.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colEmail.Width = 120;
            // 
            // colForceUpdatePassword
            // 
            colForceUpdatePassword.DataPropertyName = "ForceUpdatePassword";
            colForceUpdatePassword.HeaderText = "Force new card on next login";
            colForceUpdatePassword.Name = "colForceUpdatePassword";
            colForceUpdatePassword.ReadOnly = true;
            colForceUpdatePassword.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colForceUpdatePassword.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colForceUpdatePassword.Width = 50;
            // 
            // colExpires
            // 
            colExpires.DataPropertyName = "Expires";
            colExpires.HeaderText = "Expires";
            colExpires.Name = "colExpires";
            colExpires.ReadOnly = true;
            colExpires.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colExpires.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colExpires.Width = 50;
            // 
            // colExpiryDate
            // 
            colExpiryDate.DataPropertyName = "ExpiryDate";
            colExpiryDate.HeaderText = "Expiry date";
            colExpiryDate.Name = "colExpiryDate";
            colExpiryDate.ReadOnly = true;
            colExpiryDate.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colExpiryDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colExpiryDate.Width = 80;
            // 
            // colAnonymizedTimebook
            // 
            colAnonymizedTimebook.DataPropertyName = "AnonymizedTimebook";
            colAnonymizedTimebook.HeaderText = "Anonymized timebook";
            colAnonymizedTimebook.Name = "colAnonymizedTimebook";
            colAnonymizedTimebook.ReadOnly = true;
            colAnonymizedTimebook.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colAnonymizedTimebook.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colAnonymizedTimebook.Width = 50;
            // 
            // colUsePKILogin
            // 
            colUsePKILogin.DataPropertyName = "UsePKILogin";
            colUsePKILogin.HeaderText = "PKI Login";
            colUsePKILogin.Name = "colUsePKILogin";
            colUsePKILogin.ReadOnly = true;
            colUsePKILogin.Visible = false;
            // 
            // colIsOnlineBooking
            // 
            colIsOnlineBooking.DataPropertyName = "IsOnlineBooking";
            colIsOnlineBooking.HeaderText = "IsOnlineBooking";
            colIsOnlineBooking.Name = "colIsOnlineBooking";
            colIsOnlineBooking.ReadOnly = true;
            colIsOnlineBooking.Visible = false;
            // 
            // colSfmAdmin
            // 
            colSfmAdmin.DataPropertyName = "SfmAdmin";
            colSfmAdmin.HeaderText = "SFM Admin";
            colSfmAdmin.Name = "colSfmAdmin";
            colSfmAdmin.ReadOnly = true;
            colSfmAdmin.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colSfmAdmin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colSfmAdmin.Width = 50;
            // 
            // colSfmAssistant
            // 
            colSfmAssistant.DataPropertyName = "SfmAssistant";
            colSfmAssistant.HeaderText = "SFM Assistant";
            colSfmAssistant.Name = "colSfmAssistant";
            colSfmAssistant.ReadOnly = true;
            colSfmAssistant.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colSfmAssistant.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colSfmAssistant.Width = 50;
            // 
            // colAD
            // 
            colAD.DataPropertyName = "AD";
            colAD.HeaderText = "AD";
            colAD.Name = "colAD";
            colAD.ReadOnly = true;
            colAD.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colAD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colAD.Width = 50;
            // 
            // colWarning
            // 
            colWarning.HeaderText = "Warning";
            colWarning.Name = "colWarning";
            colWarning.ReadOnly = true;
            colWarning.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            colWarning.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            colWarning.Width = 200;
            // 
            // chkHideInactive
            // 
            chkHideInactive.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            chkHideInactive.AutoSize = true;
            chkHideInactive.BackColor = System.Drawing.Color.Transparent;
            chkHideInactive.Location = new System.Drawing.Point(9, 453);
            chkHideInactive.Name = "chkHideInactive";
            chkHideInactive.Size = new System.Drawing.Size(116, 17);
            chkHideInactive.TabIndex = 43;
            chkHideInactive.Text = "Hide inactive users";
            chkHideInactive.UseVisualStyleBackColor = false;
            chkHideInactive.CheckedChanged += chkHideInactive_CheckedChanged;
            // 
            // chkHideSystemUsers
            // 
            chkHideSystemUsers.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            chkHideSystemUsers.AutoSize = true;
            chkHideSystemUsers.BackColor = System.Drawing.Color.Transparent;
            chkHideSystemUsers.Location = new System.Drawing.Point(9, 475);
            chkHideSystemUsers.Name = "chkHideSystemUsers";
            chkHideSystemUsers.Size = new System.Drawing.Size(111, 17);
            chkHideSystemUsers.TabIndex = 46;
            chkHideSystemUsers.Text = "Hide system users";
            chkHideSystemUsers.UseVisualStyleBackColor = false;
            chkHideSystemUsers.CheckedChanged += chkHideSystemUsers_CheckedChanged;
            // 
            // chkShowOnlyWarnings
            // 
            chkShowOnlyWarnings.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            chkShowOnlyWarnings.AutoSize = true;
            chkShowOnlyWarnings.BackColor = System.Drawing.Color.Transparent;
            chkShowOnlyWarnings.Location = new System.Drawing.Point(9, 497);
            chkShowOnlyWarnings.Name = "chkShowOnlyWarnings";
            chkShowOnlyWarnings.Size = new System.Drawing.Size(130, 17);
            chkShowOnlyWarnings.TabIndex = 47;
            chkShowOnlyWarnings.Text = "Show only warnings";
            chkShowOnlyWarnings.UseVisualStyleBackColor = false;
            chkShowOnlyWarnings.CheckedChanged += chkShowOnlyWarnings_CheckedChanged;
            // 
            // lblApprovedUsers
            // 
            lblApprovedUsers.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            lblApprovedUsers.BorderColor = System.Drawing.Color.Black;
            lblApprovedUsers.BorderWidth = 1;
            lblApprovedUsers.Location = new System.Drawing.Point(210, 454);
            lblApprovedUsers.Name = "lblApprovedUsers";
            lblApprovedUsers.Size = new System.Drawing.Size(150, 16);
            lblApprovedUsers.TabIndex = 44;
            lblApprovedUsers.Text = "Approved users";
            // 
            // lblUserWarnings
            // 
            lblUserWarnings.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            lblUserWarnings.BorderColor = System.Drawing.Color.Black;
            lblUserWarnings.BorderWidth = 1;
            lblUserWarnings.Location = new System.Drawing.Point(210, 476);
            lblUserWarnings.Name = "lblUserWarnings";
            lblUserWarnings.Size = new System.Drawing.Size(150, 16);
            lblUserWarnings.TabIndex = 45;
            lblUserWarnings.Text = "User warnings";
            // 
            // frm71UserReadinessCheck
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            CancelButton = cmdClose;
            ClientSize = new System.Drawing.Size(1281, 543);
            Controls.Add(chkHideInactive);
            Controls.Add(chkHideSystemUsers);
            Controls.Add(chkShowOnlyWarnings);
            Controls.Add(lblApprovedUsers);
            Controls.Add(lblUserWarnings);
            Controls.Add(dgvUser);
            Controls.Add(cmdClose);
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frm71UserReadinessCheck";
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            Text = "User readiness check";
            ((System.ComponentModel.ISupportInitialize)errorProvider).EndInit();
            ((System.ComponentModel.ISupportInitialize)dgvUser).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }

        #endregion
        private OPUS.UI.General.OpusButton cmdClose;
        public OPUS.UI.General.OpusDataGridView dgvUser;
        private System.Windows.Forms.CheckBox chkHideInactive;
        private System.Windows.Forms.CheckBox chkHideSystemUsers;
        private System.Windows.Forms.CheckBox chkShowOnlyWarnings;
        internal OPUS.UI.General.OpusLabel lblApprovedUsers;
        internal OPUS.UI.General.OpusLabel lblUserWarnings;
        private System.Windows.Forms.DataGridViewTextBoxColumn colExternalUser;
        private System.Windows.Forms.DataGridViewTextBoxColumn colUsername;
        private System.Windows.Forms.DataGridViewTextBoxColumn colShortname;
        private System.Windows.Forms.DataGridViewTextBoxColumn colFullname;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDefaultEmployee;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPersonalIdentityNumber;
        private System.Windows.Forms.DataGridViewTextBoxColumn colUserGroups;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colActive;
        private System.Windows.Forms.DataGridViewTextBoxColumn colEmail;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colForceUpdatePassword;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colExpires;
        private System.Windows.Forms.DataGridViewTextBoxColumn colExpiryDate;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colAnonymizedTimebook;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colUsePKILogin;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colIsOnlineBooking;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colSfmAdmin;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colSfmAssistant;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colAD;
        private System.Windows.Forms.DataGridViewTextBoxColumn colWarning;
    }
}
