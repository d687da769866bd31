using OPUS.General;

namespace OPUS.UI.General
{
    partial class frmDetailedErrorMessage
    {
        private System.ComponentModel.IContainer components = null;
        private OpusRichTextBox opusRichTextDetailedMessage;
        private OpusButton cmdClose;
        private OpusButton cmdCopy;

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
            this.opusRichTextDetailedMessage = new OpusRichTextBox();
            this.cmdClose = new OpusButton();
            this.cmdCopy = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // opusRichTextDetailedMessage
            // 
            this.opusRichTextDetailedMessage.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.opusRichTextDetailedMessage.Dock = System.Windows.Forms.DockStyle.Top;
            this.opusRichTextDetailedMessage.Location = new System.Drawing.Point(0, 0);
            this.opusRichTextDetailedMessage.Name = "opusRichTextDetailedMessage";
            this.opusRichTextDetailedMessage.Size = new System.Drawing.Size(784, 520);
            this.opusRichTextDetailedMessage.TabIndex = 0;
            this.opusRichTextDetailedMessage.Text = "";
            // 
            // cmdClose
            // 
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(697, 527);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 23);
            this.cmdClose.TabIndex = 1;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdCopy
            // 
            this.cmdCopy.AutoSize = true;
            this.cmdCopy.BackColor = System.Drawing.Color.Transparent;
            this.cmdCopy.DockingControl = null;
            this.cmdCopy.Location = new System.Drawing.Point(616, 527);
            this.cmdCopy.Name = "cmdCopy";
            this.cmdCopy.Size = new System.Drawing.Size(75, 23);
            this.cmdCopy.TabIndex = 2;
            this.cmdCopy.Text = "Copy text";
            this.cmdCopy.UseVisualStyleBackColor = false;
            this.cmdCopy.Click += new System.EventHandler(this.cmdCopy_Click);
            // 
            // frmDetailedErrorMessage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(784, 562);
            this.Controls.Add(this.cmdCopy);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.opusRichTextDetailedMessage);
            this.Name = "frmDetailedErrorMessage";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "frmDetailedErrorMessage";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
