using System.Windows.Forms;
using OPUS.UI.General;
using System.Drawing;
using OPUS.Global;
namespace OPUS.UI.Main
{
    partial class frmSectraPacsSetting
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
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.lblPrefix = new OPUS.UI.General.OpusLabel();
            this.lblStartNumber = new OPUS.UI.General.OpusLabel();
            this.lblAccessionNumber = new OPUS.UI.General.OpusLabel();
            this.txtPrefix = new OPUS.UI.General.OpusTextBox();
            this.txtStartNumber = new OPUS.UI.General.OpusTextBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdCancel.Location = new System.Drawing.Point(179, 106);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdCancel.Size = new System.Drawing.Size(81, 23);
            this.cmdCancel.TabIndex = 4;
            this.cmdCancel.Text = "Avbryt";
            this.cmdCancel.UseVisualStyleBackColor = false;
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdOK.DockingControl = null;
            this.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdOK.Location = new System.Drawing.Point(92, 106);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdOK.Size = new System.Drawing.Size(81, 23);
            this.cmdOK.TabIndex = 3;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // lblPrefix
            // 
            this.lblPrefix.BorderColor = System.Drawing.Color.Black;
            this.lblPrefix.BorderWidth = 1;
            this.lblPrefix.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPrefix.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPrefix.Location = new System.Drawing.Point(9, 19);
            this.lblPrefix.Name = "lblPrefix";
            this.lblPrefix.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPrefix.Size = new System.Drawing.Size(77, 13);
            this.lblPrefix.TabIndex = 30;
            this.lblPrefix.Text = "Prefix";
            // 
            // lblStartNumber
            // 
            this.lblStartNumber.BorderColor = System.Drawing.Color.Black;
            this.lblStartNumber.BorderWidth = 1;
            this.lblStartNumber.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblStartNumber.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblStartNumber.Location = new System.Drawing.Point(9, 43);
            this.lblStartNumber.Name = "lblStartNumber";
            this.lblStartNumber.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblStartNumber.Size = new System.Drawing.Size(77, 13);
            this.lblStartNumber.TabIndex = 31;
            this.lblStartNumber.Text = "Start number";
            // 
            // lblAccessionNumber
            // 
            this.lblAccessionNumber.BorderColor = System.Drawing.Color.Black;
            this.lblAccessionNumber.BorderWidth = 1;
            this.lblAccessionNumber.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblAccessionNumber.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblAccessionNumber.Location = new System.Drawing.Point(9, 70);
            this.lblAccessionNumber.Name = "lblAccessionNumber";
            this.lblAccessionNumber.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblAccessionNumber.Size = new System.Drawing.Size(250, 13);
            this.lblAccessionNumber.TabIndex = 32;
            this.lblAccessionNumber.Text = "Accession number";
            // 
            // txtPrefix
            // 
            this.errorProvider.SetAllowEmpty(this.txtPrefix, true);
            this.errorProvider.SetFieldType(this.txtPrefix, OPUS.UI.General.FieldType.ALPHABETIC_NUMERIC_HYPHEN);
            this.txtPrefix.Location = new System.Drawing.Point(114, 12);
            this.txtPrefix.MaxLength = 7;
            this.errorProvider.SetMaxSize(this.txtPrefix, 0);
            this.errorProvider.SetMinSize(this.txtPrefix, 0);
            this.txtPrefix.Name = "txtPrefix";
            this.txtPrefix.Size = new System.Drawing.Size(66, 20);
            this.txtPrefix.TabIndex = 1;
            this.txtPrefix.TextChanged += new System.EventHandler(this.txtPrefix_TextChanged);
            // 
            // txtStartNumber
            // 
            this.errorProvider.SetAllowEmpty(this.txtStartNumber, true);
            this.errorProvider.SetFieldType(this.txtStartNumber, OPUS.UI.General.FieldType.ALPHABETIC_NUMERIC_HYPHEN);
            this.txtStartNumber.Location = new System.Drawing.Point(114, 40);
            this.txtStartNumber.MaxLength = 13;
            this.errorProvider.SetMaxSize(this.txtStartNumber, 0);
            this.errorProvider.SetMinSize(this.txtStartNumber, 0);
            this.txtStartNumber.Name = "txtStartNumber";
            this.txtStartNumber.Size = new System.Drawing.Size(102, 20);
            this.txtStartNumber.TabIndex = 2;
            this.txtStartNumber.TextChanged += new System.EventHandler(this.txtStartNumber_TextChanged);
            // 
            // frmSectraPacsSetting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(272, 141);
            this.Controls.Add(this.txtStartNumber);
            this.Controls.Add(this.txtPrefix);
            this.Controls.Add(this.lblAccessionNumber);
            this.Controls.Add(this.lblStartNumber);
            this.Controls.Add(this.lblPrefix);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSectraPacsSetting";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Sectra Pacs";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        public OpusButton cmdCancel;
        public OpusButton cmdOK;
        public OpusLabel lblPrefix;
        public OpusLabel lblStartNumber;
        public OpusLabel lblAccessionNumber;
        private OpusTextBox txtPrefix;
        private OpusTextBox txtStartNumber;
    }
}
