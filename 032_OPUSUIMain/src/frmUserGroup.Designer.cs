namespace OPUS.UI.Main
{
    partial class frmUserGroup
    {
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusButton cmdNew;
        private OPUS.UI.General.OpusListBox lstUserGroups;
        private OPUS.UI.General.OpusLabel lblUserGroups;
        private OPUS.UI.General.OpusButton cmdPermissions;
        private OPUS.UI.General.OpusButton cmdDelete;
        private OPUS.UI.General.OpusButton cmdSave;
        private OPUS.UI.General.OpusButton cmdRestoreDefaultUserGroups;
        private OPUS.UI.General.OpusButton cmdUndo;
        private OPUS.UI.General.OpusTextBox txtUserGroupGUID;
        private OPUS.UI.General.OpusLabel lblUsers;
        private OPUS.UI.General.OpusLabel lblDescription;
        private OPUS.UI.General.ctrlAddRemoveLists ctrlUsers;
        private OPUS.UI.General.OpusLabel lblUserGroupName;
        private OPUS.UI.General.OpusTextBox txtDescription;
        private OPUS.UI.General.OpusGroupBox grpUserGroup;
        private OPUS.UI.General.OpusTextBox txtUserGroupName;
        private System.ComponentModel.IContainer components;
        private OPUS.UI.General.OpusCheckBox chkUserGroupExpires;
        private OPUS.UI.General.OpusDateTimePickerNullable dateTimeUserGroupExpires;

        private void InitializeComponent()
        {
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdNew = new OPUS.UI.General.OpusButton();
            this.lstUserGroups = new OPUS.UI.General.OpusListBox();
            this.lblUserGroups = new OPUS.UI.General.OpusLabel();
            this.cmdPermissions = new OPUS.UI.General.OpusButton();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.cmdRestoreDefaultUserGroups = new OPUS.UI.General.OpusButton();
            this.cmdUndo = new OPUS.UI.General.OpusButton();
            this.txtUserGroupGUID = new OPUS.UI.General.OpusTextBox();
            this.lblUsers = new OPUS.UI.General.OpusLabel();
            this.lblDescription = new OPUS.UI.General.OpusLabel();
            this.ctrlUsers = new OPUS.UI.General.ctrlAddRemoveLists();
            this.lblUserGroupName = new OPUS.UI.General.OpusLabel();
            this.txtDescription = new OPUS.UI.General.OpusTextBox();
            this.grpUserGroup = new OPUS.UI.General.OpusGroupBox();
            this.chkUserGroupExpires = new OPUS.UI.General.OpusCheckBox();
            this.dateTimeUserGroupExpires = new OPUS.UI.General.OpusDateTimePickerNullable();
            this.txtUserGroupName = new OPUS.UI.General.OpusTextBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpUserGroup.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(592, 387);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 12;
            this.cmdClose.Text = "&Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdNew
            // 
            this.cmdNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdNew.BackColor = System.Drawing.Color.Transparent;
            this.cmdNew.DockingControl = null;
            this.cmdNew.Image = Properties.Resources.New;
            this.cmdNew.Location = new System.Drawing.Point(451, 387);
            this.cmdNew.Name = "cmdNew";
            this.cmdNew.Size = new System.Drawing.Size(32, 32);
            this.cmdNew.TabIndex = 8;
            this.cmdNew.UseVisualStyleBackColor = false;
            this.cmdNew.Click += new System.EventHandler(this.cmdNew_Click);
            // 
            // lstUserGroups
            // 
            this.lstUserGroups.Location = new System.Drawing.Point(8, 45);
            this.lstUserGroups.Name = "lstUserGroups";
            this.lstUserGroups.Size = new System.Drawing.Size(152, 329);
            this.lstUserGroups.TabIndex = 1;
            this.lstUserGroups.SelectedIndexChanged += new System.EventHandler(this.lstUserGroup_SelectedIndexChanged);
            this.lstUserGroups.Enter += new System.EventHandler(this.lstUserGroups_Enter);
            // 
            // lblUserGroups
            // 
            this.lblUserGroups.BorderColor = System.Drawing.Color.Black;
            this.lblUserGroups.BorderWidth = 1;
            this.lblUserGroups.Location = new System.Drawing.Point(8, 24);
            this.lblUserGroups.Name = "lblUserGroups";
            this.lblUserGroups.Size = new System.Drawing.Size(100, 16);
            this.lblUserGroups.TabIndex = 0;
            this.lblUserGroups.Text = "User groups:";
            // 
            // cmdPermissions
            // 
            this.cmdPermissions.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdPermissions.BackColor = System.Drawing.Color.Transparent;
            this.cmdPermissions.DockingControl = null;
            this.cmdPermissions.Location = new System.Drawing.Point(178, 387);
            this.cmdPermissions.Name = "cmdPermissions";
            this.cmdPermissions.Size = new System.Drawing.Size(80, 32);
            this.cmdPermissions.TabIndex = 7;
            this.cmdPermissions.Text = "&Permissions";
            this.cmdPermissions.UseVisualStyleBackColor = false;
            this.cmdPermissions.Click += new System.EventHandler(this.cmdPermissions_Click);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDelete.BackColor = System.Drawing.Color.Transparent;
            this.cmdDelete.DockingControl = null;
            this.cmdDelete.Image = Properties.Resources.Delete;
            this.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDelete.Location = new System.Drawing.Point(519, 387);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(32, 32);
            this.cmdDelete.TabIndex = 10;
            this.cmdDelete.UseVisualStyleBackColor = false;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Image = Properties.Resources.Save;
            this.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSave.Location = new System.Drawing.Point(485, 387);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(32, 32);
            this.cmdSave.TabIndex = 9;
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // cmdRestoreDefaultUserGroups
            // 
            this.cmdRestoreDefaultUserGroups.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdRestoreDefaultUserGroups.BackColor = System.Drawing.Color.Transparent;
            this.cmdRestoreDefaultUserGroups.DockingControl = null;
            this.cmdRestoreDefaultUserGroups.Location = new System.Drawing.Point(8, 387);
            this.cmdRestoreDefaultUserGroups.Name = "cmdRestoreDefaultUserGroups";
            this.cmdRestoreDefaultUserGroups.Size = new System.Drawing.Size(152, 32);
            this.cmdRestoreDefaultUserGroups.TabIndex = 6;
            this.cmdRestoreDefaultUserGroups.Text = "Restore default usergroups";
            this.cmdRestoreDefaultUserGroups.UseVisualStyleBackColor = false;
            this.cmdRestoreDefaultUserGroups.Click += new System.EventHandler(this.cmdRestoreDefaultUserGroups_Click);
            // 
            // cmdUndo
            // 
            this.cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
            this.cmdUndo.DockingControl = null;
            this.cmdUndo.Image = Properties.Resources.Undo;
            this.cmdUndo.Location = new System.Drawing.Point(554, 387);
            this.cmdUndo.Name = "cmdUndo";
            this.cmdUndo.Size = new System.Drawing.Size(32, 32);
            this.cmdUndo.TabIndex = 11;
            this.cmdUndo.UseVisualStyleBackColor = false;
            this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
            // 
            // txtUserGroupGUID
            // 
            this.errorProvider.SetAllowEmpty(this.txtUserGroupGUID, true);
            this.errorProvider.SetFieldType(this.txtUserGroupGUID, OPUS.UI.General.FieldType.Guid);
            this.txtUserGroupGUID.Location = new System.Drawing.Point(152, -2);
            this.errorProvider.SetMaxSize(this.txtUserGroupGUID, 50);
            this.errorProvider.SetMinSize(this.txtUserGroupGUID, 0);
            this.txtUserGroupGUID.Name = "txtUserGroupGUID";
            this.txtUserGroupGUID.ReadOnly = true;
            this.txtUserGroupGUID.Size = new System.Drawing.Size(215, 20);
            this.txtUserGroupGUID.TabIndex = 0;
            this.txtUserGroupGUID.Text = "2886166F-1236-46C3-B55D-01424705111E";
            // 
            // lblUsers
            // 
            this.lblUsers.BorderColor = System.Drawing.Color.Black;
            this.lblUsers.BorderWidth = 1;
            this.lblUsers.Location = new System.Drawing.Point(202, 171);
            this.lblUsers.Name = "lblUsers";
            this.lblUsers.Size = new System.Drawing.Size(88, 16);
            this.lblUsers.TabIndex = 5;
            this.lblUsers.Text = "Users:";
            // 
            // lblDescription
            // 
            this.lblDescription.BorderColor = System.Drawing.Color.Black;
            this.lblDescription.BorderWidth = 1;
            this.lblDescription.Location = new System.Drawing.Point(24, 55);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.Size = new System.Drawing.Size(88, 16);
            this.lblDescription.TabIndex = 4;
            this.lblDescription.Text = "Description:";
            // 
            // ctrlUsers
            // 
            this.ctrlUsers.Location = new System.Drawing.Point(22, 172);
            this.ctrlUsers.Name = "ctrlUsers";
            this.ctrlUsers.ShowUpDown = false;
            this.ctrlUsers.Size = new System.Drawing.Size(456, 137);
            this.ctrlUsers.TabIndex = 3;
            this.ctrlUsers.AddClick += new OPUS.UI.General.ctrlAddRemoveLists.AddClickDelegate(this.AddClick);
            this.ctrlUsers.RemoveClick += new OPUS.UI.General.ctrlAddRemoveLists.RemoveClickDelegate(this.RemoveClick);
            // 
            // lblUserGroupName
            // 
            this.lblUserGroupName.BorderColor = System.Drawing.Color.Black;
            this.lblUserGroupName.BorderWidth = 1;
            this.lblUserGroupName.Location = new System.Drawing.Point(24, 24);
            this.lblUserGroupName.Name = "lblUserGroupName";
            this.lblUserGroupName.Size = new System.Drawing.Size(110, 16);
            this.lblUserGroupName.TabIndex = 3;
            this.lblUserGroupName.Text = "User group name:";
            // 
            // txtDescription
            // 
            this.errorProvider.SetAllowEmpty(this.txtDescription, true);
            this.errorProvider.SetFieldType(this.txtDescription, OPUS.UI.General.FieldType.Text);
            this.txtDescription.Location = new System.Drawing.Point(152, 55);
            this.errorProvider.SetMaxSize(this.txtDescription, 0);
            this.errorProvider.SetMinSize(this.txtDescription, 0);
            this.txtDescription.Multiline = true;
            this.txtDescription.Name = "txtDescription";
            this.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtDescription.Size = new System.Drawing.Size(288, 64);
            this.txtDescription.TabIndex = 2;
            this.txtDescription.TextChanged += new System.EventHandler(this.txtDescription_TextChanged);
            // 
            // grpUserGroup
            // 
            this.grpUserGroup.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.grpUserGroup.Controls.Add(this.chkUserGroupExpires);
            this.grpUserGroup.Controls.Add(this.dateTimeUserGroupExpires);
            this.grpUserGroup.Controls.Add(this.txtUserGroupName);
            this.grpUserGroup.Controls.Add(this.lblDescription);
            this.grpUserGroup.Controls.Add(this.txtDescription);
            this.grpUserGroup.Controls.Add(this.lblUserGroupName);
            this.grpUserGroup.Controls.Add(this.ctrlUsers);
            this.grpUserGroup.Controls.Add(this.txtUserGroupGUID);
            this.grpUserGroup.Location = new System.Drawing.Point(178, 24);
            this.grpUserGroup.Name = "grpUserGroup";
            this.grpUserGroup.Size = new System.Drawing.Size(488, 350);
            this.grpUserGroup.TabIndex = 2;
            this.grpUserGroup.TabStop = false;
            this.grpUserGroup.Text = "User Group";
            this.grpUserGroup.Enter += new System.EventHandler(this.grpUserGroup_Enter);
            // 
            // chkUserGroupExpires
            // 
            this.chkUserGroupExpires.AutoSize = true;
            this.chkUserGroupExpires.DockingControl = null;
            this.chkUserGroupExpires.Location = new System.Drawing.Point(152, 125);
            this.chkUserGroupExpires.Name = "chkUserGroupExpires";
            this.chkUserGroupExpires.Size = new System.Drawing.Size(63, 17);
            this.chkUserGroupExpires.TabIndex = 6;
            this.chkUserGroupExpires.Text = "Expires:";
            this.chkUserGroupExpires.UseVisualStyleBackColor = true;
            this.chkUserGroupExpires.CheckedChanged += new System.EventHandler(this.chkUserGroupExpires_CheckedChanged);
            // 
            // dateTimeUserGroupExpires
            // 
            this.dateTimeUserGroupExpires.Location = new System.Drawing.Point(221, 125);
            this.dateTimeUserGroupExpires.Name = "dateTimeUserGroupExpires";
            this.dateTimeUserGroupExpires.Size = new System.Drawing.Size(219, 20);
            this.dateTimeUserGroupExpires.TabIndex = 5;
            this.dateTimeUserGroupExpires.TabStop = false;
            this.dateTimeUserGroupExpires.Value = new System.DateTime(2010, 5, 4, 8, 54, 41, 519);
            this.dateTimeUserGroupExpires.ValueChanged += new System.EventHandler(this.dateTimeUserGroupExpires_ValueChanged);
            // 
            // txtUserGroupName
            // 
            this.errorProvider.SetAllowEmpty(this.txtUserGroupName, true);
            this.errorProvider.SetFieldType(this.txtUserGroupName, OPUS.UI.General.FieldType.Text);
            this.txtUserGroupName.Location = new System.Drawing.Point(152, 24);
            this.errorProvider.SetMaxSize(this.txtUserGroupName, 0);
            this.errorProvider.SetMinSize(this.txtUserGroupName, 0);
            this.txtUserGroupName.Name = "txtUserGroupName";
            this.txtUserGroupName.Size = new System.Drawing.Size(289, 20);
            this.txtUserGroupName.TabIndex = 1;
            this.txtUserGroupName.TextChanged += new System.EventHandler(this.txtUserGroupName_TextChanged);
            // 
            // frmUserGroup
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(682, 424);
            this.Controls.Add(this.lblUsers);
            this.Controls.Add(this.grpUserGroup);
            this.Controls.Add(this.cmdUndo);
            this.Controls.Add(this.cmdRestoreDefaultUserGroups);
            this.Controls.Add(this.cmdPermissions);
            this.Controls.Add(this.cmdDelete);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.lblUserGroups);
            this.Controls.Add(this.lstUserGroups);
            this.Controls.Add(this.cmdNew);
            this.Controls.Add(this.cmdClose);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmUserGroup";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "User Group";
            this.Activated += new System.EventHandler(this.frmUserGroup_Activated);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmUserGroup_FormClosing);
            this.Load += new System.EventHandler(this.frmUserGroup_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmUserGroup_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpUserGroup.ResumeLayout(false);
            this.grpUserGroup.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
