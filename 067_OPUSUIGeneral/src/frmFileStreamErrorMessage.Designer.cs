using OPUS.General;

namespace OPUS.UI.General
{
    partial class frmFileStreamErrorMessage
    {
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.LinkLabel linkLabelURL;
        private System.Windows.Forms.Label lblMessage;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private OpusButton cmdOK;
        private OpusButton cmdShowDetails;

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
            this.linkLabelURL = new System.Windows.Forms.LinkLabel();
            this.lblMessage = new System.Windows.Forms.Label();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.cmdShowDetails = new OpusButton();
            this.cmdOK = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.flowLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // linkLabelURL
            // 
            this.linkLabelURL.AutoSize = true;
            this.linkLabelURL.Location = new System.Drawing.Point(13, 23);
            this.linkLabelURL.Name = "linkLabelURL";
            this.linkLabelURL.Size = new System.Drawing.Size(179, 13);
            this.linkLabelURL.TabIndex = 0;
            this.linkLabelURL.TabStop = true;
            this.linkLabelURL.Text = "Online manual for enabling filestream";
            this.linkLabelURL.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkLabelURL_LinkClicked);
            // 
            // lblMessage
            // 
            this.lblMessage.AutoSize = true;
            this.lblMessage.Location = new System.Drawing.Point(13, 10);
            this.lblMessage.Name = "lblMessage";
            this.lblMessage.Size = new System.Drawing.Size(35, 13);
            this.lblMessage.TabIndex = 1;
            this.lblMessage.Text = "label1";
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.lblMessage);
            this.flowLayoutPanel1.Controls.Add(this.linkLabelURL);
            this.flowLayoutPanel1.Controls.Add(this.cmdShowDetails);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.flowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Padding = new System.Windows.Forms.Padding(10);
            this.flowLayoutPanel1.Size = new System.Drawing.Size(461, 179);
            this.flowLayoutPanel1.TabIndex = 2;
            // 
            // cmdShowDetails
            // 
            this.cmdShowDetails.AutoSize = true;
            this.cmdShowDetails.BackColor = System.Drawing.Color.Transparent;
            this.cmdShowDetails.DockingControl = null;
            this.cmdShowDetails.Location = new System.Drawing.Point(13, 39);
            this.cmdShowDetails.Name = "cmdShowDetails";
            this.cmdShowDetails.Size = new System.Drawing.Size(179, 23);
            this.cmdShowDetails.TabIndex = 3;
            this.cmdShowDetails.Text = "Show details";
            this.cmdShowDetails.UseVisualStyleBackColor = false;
            this.cmdShowDetails.Click += new System.EventHandler(this.cmdShowDetails_Click);
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.cmdOK.DockingControl = null;
            this.cmdOK.Location = new System.Drawing.Point(374, 185);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(75, 23);
            this.cmdOK.TabIndex = 4;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // frmFileStreamErrorMessage
            // 
            this.AcceptButton = this.cmdOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(461, 213);
            this.Controls.Add(this.flowLayoutPanel1);
            this.Controls.Add(this.cmdOK);
            this.Name = "frmFileStreamErrorMessage";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.flowLayoutPanel1.ResumeLayout(false);
            this.flowLayoutPanel1.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
