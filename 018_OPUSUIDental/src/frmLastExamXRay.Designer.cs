// Designer part written with frmLastExamXRay.cs (see there): one label and one read-only date box per examination kind.
namespace OPUS.UI.Dental
{
    partial class frmLastExamXRay
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
                components.Dispose();
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.lblLastExam = new System.Windows.Forms.Label();
            this.txtLastExam = new System.Windows.Forms.TextBox();
            this.lblLastXray = new System.Windows.Forms.Label();
            this.txtLastXray = new System.Windows.Forms.TextBox();
            this.lblLastOPG = new System.Windows.Forms.Label();
            this.txtLastOPG = new System.Windows.Forms.TextBox();
            this.lblLastBW = new System.Windows.Forms.Label();
            this.txtLastBW = new System.Windows.Forms.TextBox();
            this.lblLastCEPH = new System.Windows.Forms.Label();
            this.txtLastCEPH = new System.Windows.Forms.TextBox();
            this.cmdClose = new System.Windows.Forms.Button();
            this.SuspendLayout();
            this.lblLastExam.AutoSize = true;
            this.lblLastExam.Location = new System.Drawing.Point(12, 18);
            this.lblLastExam.Name = "lblLastExam";
            this.lblLastExam.Text = OPUS.UI.Dental.Properties.Resources.frmLastExamXRay_lblLastExam_Text;
            this.txtLastExam.Location = new System.Drawing.Point(160, 15);
            this.txtLastExam.Name = "txtLastExam";
            this.txtLastExam.ReadOnly = true;
            this.txtLastExam.Size = new System.Drawing.Size(100, 20);
            this.txtLastExam.TabStop = false;
            this.lblLastXray.AutoSize = true;
            this.lblLastXray.Location = new System.Drawing.Point(12, 46);
            this.lblLastXray.Name = "lblLastXray";
            this.lblLastXray.Text = OPUS.UI.Dental.Properties.Resources.frmLastExamXRay_lblLastXray_Text;
            this.txtLastXray.Location = new System.Drawing.Point(160, 43);
            this.txtLastXray.Name = "txtLastXray";
            this.txtLastXray.ReadOnly = true;
            this.txtLastXray.Size = new System.Drawing.Size(100, 20);
            this.txtLastXray.TabStop = false;
            this.lblLastOPG.AutoSize = true;
            this.lblLastOPG.Location = new System.Drawing.Point(12, 74);
            this.lblLastOPG.Name = "lblLastOPG";
            this.lblLastOPG.Text = OPUS.UI.Dental.Properties.Resources.frmLastExamXRay_lblLastOPG_Text;
            this.txtLastOPG.Location = new System.Drawing.Point(160, 71);
            this.txtLastOPG.Name = "txtLastOPG";
            this.txtLastOPG.ReadOnly = true;
            this.txtLastOPG.Size = new System.Drawing.Size(100, 20);
            this.txtLastOPG.TabStop = false;
            this.lblLastBW.AutoSize = true;
            this.lblLastBW.Location = new System.Drawing.Point(12, 102);
            this.lblLastBW.Name = "lblLastBW";
            this.lblLastBW.Text = OPUS.UI.Dental.Properties.Resources.frmLastExamXRay_lblLastBW_Text;
            this.txtLastBW.Location = new System.Drawing.Point(160, 99);
            this.txtLastBW.Name = "txtLastBW";
            this.txtLastBW.ReadOnly = true;
            this.txtLastBW.Size = new System.Drawing.Size(100, 20);
            this.txtLastBW.TabStop = false;
            this.lblLastCEPH.AutoSize = true;
            this.lblLastCEPH.Location = new System.Drawing.Point(12, 130);
            this.lblLastCEPH.Name = "lblLastCEPH";
            this.lblLastCEPH.Text = OPUS.UI.Dental.Properties.Resources.frmLastExamXRay_lblLastCEPH_Text;
            this.txtLastCEPH.Location = new System.Drawing.Point(160, 127);
            this.txtLastCEPH.Name = "txtLastCEPH";
            this.txtLastCEPH.ReadOnly = true;
            this.txtLastCEPH.Size = new System.Drawing.Size(100, 20);
            this.txtLastCEPH.TabStop = false;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.Location = new System.Drawing.Point(185, 160);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 23);
            this.cmdClose.Text = "OK";
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(275, 195);
            this.Controls.Add(this.lblLastExam);
            this.Controls.Add(this.txtLastExam);
            this.Controls.Add(this.lblLastXray);
            this.Controls.Add(this.txtLastXray);
            this.Controls.Add(this.lblLastOPG);
            this.Controls.Add(this.txtLastOPG);
            this.Controls.Add(this.lblLastBW);
            this.Controls.Add(this.txtLastBW);
            this.Controls.Add(this.lblLastCEPH);
            this.Controls.Add(this.txtLastCEPH);
            this.Controls.Add(this.cmdClose);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmLastExamXRay";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = OPUS.UI.Dental.Properties.Resources.frmLastExamXRay_Text_Text;
            this.Load += new System.EventHandler(this.frmLastExamXRay_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.Label lblLastExam;
        private System.Windows.Forms.TextBox txtLastExam;
        private System.Windows.Forms.Label lblLastXray;
        private System.Windows.Forms.TextBox txtLastXray;
        private System.Windows.Forms.Label lblLastOPG;
        private System.Windows.Forms.TextBox txtLastOPG;
        private System.Windows.Forms.Label lblLastBW;
        private System.Windows.Forms.TextBox txtLastBW;
        private System.Windows.Forms.Label lblLastCEPH;
        private System.Windows.Forms.TextBox txtLastCEPH;
        private System.Windows.Forms.Button cmdClose;
    }
}
