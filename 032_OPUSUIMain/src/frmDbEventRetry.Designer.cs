using System;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    partial class frmDbEventRetry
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
            this.cmdRetry = new OpusButton();
            this.cmdClose = new OpusButton();
            this.lblTargetName = new OpusLabel();
            this.txtTargetName = new General.OpusTextBox();
            this.txtDBEventsID = new General.OpusTextBox();
            this.lblEventSucceed = new OpusLabel();
            this.txtEventSucceed = new General.OpusTextBox();
            this.lblStatus = new OpusLabel();
            this.txtStatus = new General.OpusTextBox();
            this.lblRetries = new OpusLabel();
            this.txtRetries = new General.OpusTextBox();
            this.lblEventInformation = new OpusLabel();
            this.txtEventInformation = new General.OpusTextBox();
            this.lblRowsAffected = new OpusLabel();
            this.txtRowsAffected = new General.OpusTextBox();
            this.lblUpdatedVer = new OpusLabel();
            this.txtUpdatedVer = new General.OpusTextBox();
            this.lblErrorMsg = new OpusLabel();
            this.txtErrorMsg = new General.OpusTextBox();
            this.grpSelect = new OpusGroupBox();
            this.lblEventType = new OpusLabel();
            this.txtEventType = new General.OpusTextBox();
            this.lblEventDescription = new OpusLabel();
            this.txtEventDescription = new General.OpusTextBox();
            this.cmdNext = new OpusButton();
            this.cmdPrevious = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdRetry
            // 
            this.cmdRetry.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdRetry.BackColor = System.Drawing.Color.Transparent;
            this.cmdRetry.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdRetry, OPUS.Main.Entity.NONE);
            this.cmdRetry.Location = new System.Drawing.Point(419, 406);
            this.cmdRetry.Name = "cmdRetry";
            this.permissionProvider.SetPermission(this.cmdRetry, OPUS.Main.Permission.None);
            this.cmdRetry.Size = new System.Drawing.Size(75, 32);
            this.cmdRetry.TabIndex = 22;
            this.cmdRetry.Text = "&Retry";
            this.cmdRetry.UseVisualStyleBackColor = false;
            this.cmdRetry.Click += new System.EventHandler(this.cmdRetry_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdClose, OPUS.Main.Entity.NONE);
            this.cmdClose.Location = new System.Drawing.Point(500, 406);
            this.cmdClose.Name = "cmdClose";
            this.permissionProvider.SetPermission(this.cmdClose, OPUS.Main.Permission.None);
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 23;
            this.cmdClose.Text = "&Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // lblTargetName
            // 
            this.lblTargetName.Location = new System.Drawing.Point(13, 15);
            this.lblTargetName.Name = "lblTargetName";
            this.lblTargetName.Size = new System.Drawing.Size(112, 16);
            this.lblTargetName.TabIndex = 1;
            this.lblTargetName.Text = "TargetName:";
            // 
            // txtTargetName
            // 
            this.errorProvider.SetAllowEmpty(this.txtTargetName, true);
            this.errorProvider.SetFieldType(this.txtTargetName, OPUS.UI.General.FieldType.Text);
            this.txtTargetName.Location = new System.Drawing.Point(170, 15);
            this.errorProvider.SetMaxSize(this.txtTargetName, 100);
            this.errorProvider.SetMinSize(this.txtTargetName, 0);
            this.txtTargetName.Name = "txtTargetName";
            this.txtTargetName.ReadOnly = true;
            this.txtTargetName.Size = new System.Drawing.Size(200, 20);
            this.txtTargetName.TabIndex = 2;
            this.txtTargetName.Text = "<TargetName>";
            // 
            // txtDBEventsID
            // 
            this.errorProvider.SetAllowEmpty(this.txtDBEventsID, true);
            this.errorProvider.SetFieldType(this.txtDBEventsID, OPUS.UI.General.FieldType.Text);
            this.txtDBEventsID.Location = new System.Drawing.Point(429, 15);
            this.errorProvider.SetMaxSize(this.txtDBEventsID, 50);
            this.errorProvider.SetMinSize(this.txtDBEventsID, 0);
            this.txtDBEventsID.Name = "txtDBEventsID";
            this.txtDBEventsID.ReadOnly = true;
            this.txtDBEventsID.Size = new System.Drawing.Size(146, 20);
            this.txtDBEventsID.TabIndex = 0;
            this.txtDBEventsID.Text = "<DBEventsID>";
            this.txtDBEventsID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // lblEventSucceed
            // 
            this.lblEventSucceed.Location = new System.Drawing.Point(13, 75);
            this.lblEventSucceed.Name = "lblEventSucceed";
            this.lblEventSucceed.Size = new System.Drawing.Size(112, 16);
            this.lblEventSucceed.TabIndex = 5;
            this.lblEventSucceed.Text = "EventSucceed:";
            // 
            // txtEventSucceed
            // 
            this.errorProvider.SetAllowEmpty(this.txtEventSucceed, true);
            this.errorProvider.SetFieldType(this.txtEventSucceed, OPUS.UI.General.FieldType.Text);
            this.txtEventSucceed.Location = new System.Drawing.Point(170, 75);
            this.errorProvider.SetMaxSize(this.txtEventSucceed, 50);
            this.errorProvider.SetMinSize(this.txtEventSucceed, 0);
            this.txtEventSucceed.Name = "txtEventSucceed";
            this.txtEventSucceed.ReadOnly = true;
            this.txtEventSucceed.Size = new System.Drawing.Size(200, 20);
            this.txtEventSucceed.TabIndex = 6;
            this.txtEventSucceed.Text = "<EventSucceed>";
            // 
            // lblStatus
            // 
            this.lblStatus.Location = new System.Drawing.Point(13, 105);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(112, 16);
            this.lblStatus.TabIndex = 7;
            this.lblStatus.Text = "Status:";
            // 
            // txtStatus
            // 
            this.errorProvider.SetAllowEmpty(this.txtStatus, true);
            this.errorProvider.SetFieldType(this.txtStatus, OPUS.UI.General.FieldType.Text);
            this.txtStatus.Location = new System.Drawing.Point(170, 105);
            this.errorProvider.SetMaxSize(this.txtStatus, 50);
            this.errorProvider.SetMinSize(this.txtStatus, 0);
            this.txtStatus.Name = "txtStatus";
            this.txtStatus.ReadOnly = true;
            this.txtStatus.Size = new System.Drawing.Size(200, 20);
            this.txtStatus.TabIndex = 8;
            this.txtStatus.Text = "<Status>";
            // 
            // lblRetries
            // 
            this.lblRetries.Location = new System.Drawing.Point(13, 235);
            this.lblRetries.Name = "lblRetries";
            this.lblRetries.Size = new System.Drawing.Size(112, 16);
            this.lblRetries.TabIndex = 13;
            this.lblRetries.Text = "Retries:";
            // 
            // txtRetries
            // 
            this.errorProvider.SetAllowEmpty(this.txtRetries, true);
            this.errorProvider.SetFieldType(this.txtRetries, OPUS.UI.General.FieldType.Text);
            this.txtRetries.Location = new System.Drawing.Point(170, 235);
            this.errorProvider.SetMaxSize(this.txtRetries, 50);
            this.errorProvider.SetMinSize(this.txtRetries, 0);
            this.txtRetries.Name = "txtRetries";
            this.txtRetries.ReadOnly = true;
            this.txtRetries.Size = new System.Drawing.Size(200, 20);
            this.txtRetries.TabIndex = 14;
            this.txtRetries.Text = "<Retries>";
            // 
            // lblEventInformation
            // 
            this.lblEventInformation.Location = new System.Drawing.Point(13, 295);
            this.lblEventInformation.Name = "lblEventInformation";
            this.lblEventInformation.Size = new System.Drawing.Size(112, 16);
            this.lblEventInformation.TabIndex = 17;
            this.lblEventInformation.Text = "EventInformation:";
            // 
            // txtEventInformation
            // 
            this.errorProvider.SetAllowEmpty(this.txtEventInformation, true);
            this.txtEventInformation.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtEventInformation, OPUS.UI.General.FieldType.Text);
            this.txtEventInformation.Location = new System.Drawing.Point(170, 295);
            this.errorProvider.SetMaxSize(this.txtEventInformation, 32767);
            this.errorProvider.SetMinSize(this.txtEventInformation, 0);
            this.txtEventInformation.Multiline = true;
            this.txtEventInformation.Name = "txtEventInformation";
            this.txtEventInformation.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtEventInformation.Size = new System.Drawing.Size(405, 60);
            this.txtEventInformation.TabIndex = 18;
            this.txtEventInformation.Text = "<SqlCommand>\r\n2nd\r\n3rd\r\n4th";
            this.txtEventInformation.TextChanged += new System.EventHandler(this.txtEventInformation_TextChanged);
            // 
            // lblRowsAffected
            // 
            this.lblRowsAffected.Location = new System.Drawing.Point(13, 380);
            this.lblRowsAffected.Name = "lblRowsAffected";
            this.lblRowsAffected.Size = new System.Drawing.Size(140, 16);
            this.lblRowsAffected.TabIndex = 20;
            this.lblRowsAffected.Text = "Number of rows affected:";
            // 
            // txtRowsAffected
            // 
            this.errorProvider.SetAllowEmpty(this.txtRowsAffected, true);
            this.errorProvider.SetFieldType(this.txtRowsAffected, OPUS.UI.General.FieldType.Text);
            this.txtRowsAffected.Location = new System.Drawing.Point(170, 380);
            this.errorProvider.SetMaxSize(this.txtRowsAffected, 50);
            this.errorProvider.SetMinSize(this.txtRowsAffected, 0);
            this.txtRowsAffected.Name = "txtRowsAffected";
            this.txtRowsAffected.ReadOnly = true;
            this.txtRowsAffected.Size = new System.Drawing.Size(200, 20);
            this.txtRowsAffected.TabIndex = 21;
            this.txtRowsAffected.Text = "<# Rows Affected>";
            // 
            // lblUpdatedVer
            // 
            this.lblUpdatedVer.Location = new System.Drawing.Point(13, 205);
            this.lblUpdatedVer.Name = "lblUpdatedVer";
            this.lblUpdatedVer.Size = new System.Drawing.Size(112, 16);
            this.lblUpdatedVer.TabIndex = 11;
            this.lblUpdatedVer.Text = "UpdatedVersion:";
            // 
            // txtUpdatedVer
            // 
            this.errorProvider.SetAllowEmpty(this.txtUpdatedVer, true);
            this.errorProvider.SetFieldType(this.txtUpdatedVer, OPUS.UI.General.FieldType.Text);
            this.txtUpdatedVer.Location = new System.Drawing.Point(170, 205);
            this.errorProvider.SetMaxSize(this.txtUpdatedVer, 15);
            this.errorProvider.SetMinSize(this.txtUpdatedVer, 0);
            this.txtUpdatedVer.Name = "txtUpdatedVer";
            this.txtUpdatedVer.ReadOnly = true;
            this.txtUpdatedVer.Size = new System.Drawing.Size(200, 20);
            this.txtUpdatedVer.TabIndex = 12;
            this.txtUpdatedVer.Text = "<UpdatedVer>";
            // 
            // lblErrorMsg
            // 
            this.lblErrorMsg.Location = new System.Drawing.Point(13, 135);
            this.lblErrorMsg.Name = "lblErrorMsg";
            this.lblErrorMsg.Size = new System.Drawing.Size(112, 16);
            this.lblErrorMsg.TabIndex = 9;
            this.lblErrorMsg.Text = "ErrorMessage:";
            // 
            // txtErrorMsg
            // 
            this.errorProvider.SetAllowEmpty(this.txtErrorMsg, true);
            this.txtErrorMsg.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtErrorMsg, OPUS.UI.General.FieldType.Text);
            this.txtErrorMsg.Location = new System.Drawing.Point(170, 135);
            this.errorProvider.SetMaxSize(this.txtErrorMsg, 32767);
            this.errorProvider.SetMinSize(this.txtErrorMsg, 0);
            this.txtErrorMsg.Multiline = true;
            this.txtErrorMsg.Name = "txtErrorMsg";
            this.txtErrorMsg.ReadOnly = true;
            this.txtErrorMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtErrorMsg.Size = new System.Drawing.Size(405, 60);
            this.txtErrorMsg.TabIndex = 10;
            this.txtErrorMsg.Text = "<ErrorMsg>\r\n2nd\r\n3rd\r\n4th\r\n";
            // 
            // grpSelect
            // 
            this.grpSelect.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpSelect.Location = new System.Drawing.Point(16, 365);
            this.grpSelect.Name = "grpSelect";
            this.grpSelect.Size = new System.Drawing.Size(560, 2);
            this.grpSelect.TabIndex = 19;
            this.grpSelect.TabStop = false;
            // 
            // lblEventType
            // 
            this.lblEventType.Location = new System.Drawing.Point(13, 45);
            this.lblEventType.Name = "lblEventType";
            this.lblEventType.Size = new System.Drawing.Size(112, 16);
            this.lblEventType.TabIndex = 3;
            this.lblEventType.Text = "EventType:";
            // 
            // txtEventType
            // 
            this.errorProvider.SetAllowEmpty(this.txtEventType, true);
            this.errorProvider.SetFieldType(this.txtEventType, OPUS.UI.General.FieldType.Text);
            this.txtEventType.Location = new System.Drawing.Point(170, 45);
            this.errorProvider.SetMaxSize(this.txtEventType, 50);
            this.errorProvider.SetMinSize(this.txtEventType, 0);
            this.txtEventType.Name = "txtEventType";
            this.txtEventType.ReadOnly = true;
            this.txtEventType.Size = new System.Drawing.Size(200, 20);
            this.txtEventType.TabIndex = 4;
            this.txtEventType.Text = "<EventType>";
            // 
            // lblEventDescription
            // 
            this.lblEventDescription.Location = new System.Drawing.Point(13, 265);
            this.lblEventDescription.Name = "lblEventDescription";
            this.lblEventDescription.Size = new System.Drawing.Size(112, 16);
            this.lblEventDescription.TabIndex = 15;
            this.lblEventDescription.Text = "EventDescription:";
            // 
            // txtEventDescription
            // 
            this.errorProvider.SetAllowEmpty(this.txtEventDescription, true);
            this.errorProvider.SetFieldType(this.txtEventDescription, OPUS.UI.General.FieldType.Text);
            this.txtEventDescription.Location = new System.Drawing.Point(170, 265);
            this.errorProvider.SetMaxSize(this.txtEventDescription, 600);
            this.errorProvider.SetMinSize(this.txtEventDescription, 0);
            this.txtEventDescription.Name = "txtEventDescription";
            this.txtEventDescription.ReadOnly = true;
            this.txtEventDescription.Size = new System.Drawing.Size(405, 20);
            this.txtEventDescription.TabIndex = 16;
            this.txtEventDescription.Text = "<EventDescription>";
            // 
            // cmdNext
            // 
            this.cmdNext.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdNext.BackColor = System.Drawing.Color.Transparent;
            this.cmdNext.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdNext, OPUS.Main.Entity.NONE);
            this.cmdNext.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdNext.Image = global::OPUS.UI.Main.Properties.Resources.Right;
            this.cmdNext.Location = new System.Drawing.Point(54, 406);
            this.cmdNext.Name = "cmdNext";
            this.permissionProvider.SetPermission(this.cmdNext, OPUS.Main.Permission.None);
            this.cmdNext.Size = new System.Drawing.Size(32, 32);
            this.cmdNext.TabIndex = 25;
            this.cmdNext.UseVisualStyleBackColor = false;
            this.cmdNext.Click += new System.EventHandler(this.cmdNext_Click);
            // 
            // cmdPrevious
            // 
            this.cmdPrevious.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdPrevious.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrevious.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdPrevious, OPUS.Main.Entity.NONE);
            this.cmdPrevious.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdPrevious.Image = global::OPUS.UI.Main.Properties.Resources.Left;
            this.cmdPrevious.Location = new System.Drawing.Point(16, 406);
            this.cmdPrevious.Name = "cmdPrevious";
            this.permissionProvider.SetPermission(this.cmdPrevious, OPUS.Main.Permission.None);
            this.cmdPrevious.Size = new System.Drawing.Size(32, 32);
            this.cmdPrevious.TabIndex = 24;
            this.cmdPrevious.UseVisualStyleBackColor = false;
            this.cmdPrevious.Click += new System.EventHandler(this.cmdPrevious_Click);
            // 
            // frmDbEventRetry
            // 
            this.AcceptButton = this.cmdRetry;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(592, 446);
            this.Controls.Add(this.cmdNext);
            this.Controls.Add(this.cmdPrevious);
            this.Controls.Add(this.lblEventDescription);
            this.Controls.Add(this.txtEventDescription);
            this.Controls.Add(this.lblEventType);
            this.Controls.Add(this.txtEventType);
            this.Controls.Add(this.grpSelect);
            this.Controls.Add(this.lblErrorMsg);
            this.Controls.Add(this.txtErrorMsg);
            this.Controls.Add(this.lblUpdatedVer);
            this.Controls.Add(this.txtUpdatedVer);
            this.Controls.Add(this.lblRowsAffected);
            this.Controls.Add(this.txtRowsAffected);
            this.Controls.Add(this.lblEventInformation);
            this.Controls.Add(this.txtEventInformation);
            this.Controls.Add(this.lblRetries);
            this.Controls.Add(this.txtRetries);
            this.Controls.Add(this.lblStatus);
            this.Controls.Add(this.txtStatus);
            this.Controls.Add(this.lblEventSucceed);
            this.Controls.Add(this.txtEventSucceed);
            this.Controls.Add(this.txtDBEventsID);
            this.Controls.Add(this.lblTargetName);
            this.Controls.Add(this.txtTargetName);
            this.Controls.Add(this.cmdRetry);
            this.Controls.Add(this.cmdClose);
            this.Name = "frmDbEventRetry";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Details for Database Event";
            this.Activated += new System.EventHandler(this.frmDbEventRetry_Activated);
            this.Load += new System.EventHandler(this.frmDbEventRetry_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private OpusButton cmdRetry;
        private OpusButton cmdClose;
        private General.OpusTextBox txtDBEventsID;
        private OpusLabel lblTargetName;
        private General.OpusTextBox txtTargetName;
        private OpusLabel lblEventSucceed;
        private General.OpusTextBox txtEventSucceed;
        private OpusLabel lblStatus;
        private General.OpusTextBox txtStatus;
        private OpusLabel lblErrorMsg;
        private General.OpusTextBox txtErrorMsg;
        private OpusLabel lblUpdatedVer;
        private General.OpusTextBox txtUpdatedVer;
        private OpusLabel lblRetries;
        private General.OpusTextBox txtRetries;
        private OpusLabel lblEventInformation;
        private General.OpusTextBox txtEventInformation;
        private OpusGroupBox grpSelect;
        private OpusLabel lblRowsAffected;
        private General.OpusTextBox txtRowsAffected;
        private OpusLabel lblEventType;
        private General.OpusTextBox txtEventType;
        private OpusLabel lblEventDescription;
        private General.OpusTextBox txtEventDescription;
        private OpusButton cmdNext;
        private OpusButton cmdPrevious;
    }
}
