namespace OPUS.UI.Main
{
    partial class frmHealthID
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.lblSupportedServices = new OPUS.UI.General.OpusLabel();
            this.lblClientName = new OPUS.UI.General.OpusLabel();
            this.lblUploadedDate = new OPUS.UI.General.OpusLabel();
            this.lblHealthID = new OPUS.UI.General.OpusLabel();
            this.txtHelseID = new OPUS.UI.General.OpusTextBox();
            this.btnHelseID = new OPUS.UI.General.OpusButton();
            this.dlgOpenCertificate = new System.Windows.Forms.OpenFileDialog();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdClose.Location = new System.Drawing.Point(262, 126);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdClose.Size = new System.Drawing.Size(81, 23);
            this.cmdClose.TabIndex = 41;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Enabled = false;
            this.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdSave.Location = new System.Drawing.Point(175, 126);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdSave.Size = new System.Drawing.Size(81, 23);
            this.cmdSave.TabIndex = 40;
            this.cmdSave.Text = "Save";
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // lblSupportedServices
            // 
            this.lblSupportedServices.BorderColor = System.Drawing.Color.Black;
            this.lblSupportedServices.BorderWidth = 1;
            this.lblSupportedServices.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblSupportedServices.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblSupportedServices.Location = new System.Drawing.Point(9, 19);
            this.lblSupportedServices.Name = "lblSupportedServices";
            this.lblSupportedServices.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblSupportedServices.Size = new System.Drawing.Size(334, 13);
            this.lblSupportedServices.TabIndex = 30;
            this.lblSupportedServices.Text = "Supported services:";
            // 
            // lblClientName
            // 
            this.lblClientName.BorderColor = System.Drawing.Color.Black;
            this.lblClientName.BorderWidth = 1;
            this.lblClientName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblClientName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblClientName.Location = new System.Drawing.Point(9, 37);
            this.lblClientName.Name = "lblClientName";
            this.lblClientName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblClientName.Size = new System.Drawing.Size(334, 13);
            this.lblClientName.TabIndex = 32;
            this.lblClientName.Text = "Client name:";
            // 
            // lblUploadedDate
            // 
            this.lblUploadedDate.BorderColor = System.Drawing.Color.Black;
            this.lblUploadedDate.BorderWidth = 1;
            this.lblUploadedDate.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblUploadedDate.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblUploadedDate.Location = new System.Drawing.Point(9, 55);
            this.lblUploadedDate.Name = "lblUploadedDate";
            this.lblUploadedDate.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblUploadedDate.Size = new System.Drawing.Size(334, 13);
            this.lblUploadedDate.TabIndex = 33;
            this.lblUploadedDate.Text = "Uploaded:";
            // 
            // lblHealthID
            // 
            this.lblHealthID.BorderColor = System.Drawing.Color.Black;
            this.lblHealthID.BorderWidth = 1;
            this.lblHealthID.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblHealthID.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblHealthID.Location = new System.Drawing.Point(9, 79);
            this.lblHealthID.Name = "lblHealthID";
            this.lblHealthID.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblHealthID.Size = new System.Drawing.Size(77, 13);
            this.lblHealthID.TabIndex = 31;
            this.lblHealthID.Text = "HelseID:";
            // 
            // txtHelseID
            // 
            this.errorProvider.SetAllowEmpty(this.txtHelseID, true);
            this.errorProvider.SetFieldType(this.txtHelseID, OPUS.UI.General.FieldType.Text);
            this.txtHelseID.Location = new System.Drawing.Point(12, 95);
            this.txtHelseID.MaxLength = 13;
            this.errorProvider.SetMaxSize(this.txtHelseID, 0);
            this.errorProvider.SetMinSize(this.txtHelseID, 0);
            this.txtHelseID.Name = "txtHelseID";
            this.txtHelseID.Size = new System.Drawing.Size(302, 20);
            this.txtHelseID.TabIndex = 20;
            // 
            // btnHelseID
            // 
            this.btnHelseID.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnHelseID.BackColor = System.Drawing.Color.Transparent;
            this.btnHelseID.DockingControl = null;
            this.btnHelseID.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnHelseID.Location = new System.Drawing.Point(320, 94);
            this.btnHelseID.Name = "btnHelseID";
            this.btnHelseID.Size = new System.Drawing.Size(22, 22);
            this.btnHelseID.TabIndex = 21;
            this.btnHelseID.Text = "...";
            this.btnHelseID.UseVisualStyleBackColor = false;
            this.btnHelseID.Click += new System.EventHandler(this.btnHelseID_Click);
            // 
            // frmHealthID
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(351, 161);
            this.Controls.Add(this.btnHelseID);
            this.Controls.Add(this.txtHelseID);
            this.Controls.Add(this.lblHealthID);
            this.Controls.Add(this.lblUploadedDate);
            this.Controls.Add(this.lblClientName);
            this.Controls.Add(this.lblSupportedServices);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.cmdSave);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmHealthID";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "HealthID";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        public OPUS.UI.General.OpusButton cmdClose;
        public OPUS.UI.General.OpusButton cmdSave;
        public OPUS.UI.General.OpusLabel lblSupportedServices;
        public OPUS.UI.General.OpusLabel lblClientName;
        public OPUS.UI.General.OpusLabel lblUploadedDate;
        public OPUS.UI.General.OpusLabel lblHealthID;
        private OPUS.UI.General.OpusTextBox txtHelseID;
        public OPUS.UI.General.OpusButton btnHelseID;
        private System.Windows.Forms.OpenFileDialog dlgOpenCertificate;
    }
}
