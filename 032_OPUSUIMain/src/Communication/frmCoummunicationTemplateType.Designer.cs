namespace OPUS.UI.Main.Communication
{
    partial class frmCoummunicationTemplateType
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmCoummunicationTemplateType));
            this.btnCancel = new OPUS.UI.General.OpusButton();
            this.btnOk = new OPUS.UI.General.OpusButton();
            this.cboTmplType = new OPUS.UI.General.OpusComboBox();
            this.lblTmplType = new OPUS.UI.General.OpusLabel();
            this.txtboInfo = new OPUS.UI.General.OpusRichTextBox();
            this.lblInfo = new OPUS.UI.General.OpusLabel();
            this.SuspendLayout();
            // 
            // btnCancel
            // 
            this.btnCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnCancel.DockingControl = null;
            this.btnCancel.Location = new System.Drawing.Point(387, 231);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 23);
            this.btnCancel.TabIndex = 1;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Clicked);
            // 
            // btnOk
            // 
            this.btnOk.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnOk.DockingControl = null;
            this.btnOk.Location = new System.Drawing.Point(306, 231);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(75, 23);
            this.btnOk.TabIndex = 0;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOK_Clicked);
            // 
            // cboTmplType
            // 
            this.cboTmplType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTmplType.FormattingEnabled = true;
            this.cboTmplType.IntegralHeight = false;
            this.cboTmplType.Location = new System.Drawing.Point(13, 47);
            this.cboTmplType.Name = "cboTmplType";
            this.cboTmplType.Size = new System.Drawing.Size(192, 21);
            this.cboTmplType.TabIndex = 2;
            this.cboTmplType.SelectedIndexChanged += new System.EventHandler(this.cboTmplType_SelectedIndexChanged);
            // 
            // lblTmplType
            // 
            this.lblTmplType.AutoSize = true;
            this.lblTmplType.BorderColor = System.Drawing.Color.Black;
            this.lblTmplType.BorderWidth = 1;
            this.lblTmplType.Location = new System.Drawing.Point(13, 28);
            this.lblTmplType.Name = "lblTmplType";
            this.lblTmplType.Size = new System.Drawing.Size(78, 13);
            this.lblTmplType.TabIndex = 3;
            this.lblTmplType.Text = "Template Type";
            // 
            // txtboInfo
            // 
            this.txtboInfo.Location = new System.Drawing.Point(244, 47);
            this.txtboInfo.Name = "txtboInfo";
            this.txtboInfo.Size = new System.Drawing.Size(218, 167);
            this.txtboInfo.TabIndex = 4;
            this.txtboInfo.Text = "";
            this.txtboInfo.Enabled = false;
            // 
            // lblInfo
            // 
            this.lblInfo.AutoSize = true;
            this.lblInfo.BorderColor = System.Drawing.Color.Black;
            this.lblInfo.BorderWidth = 1;
            this.lblInfo.Location = new System.Drawing.Point(241, 28);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(128, 13);
            this.lblInfo.TabIndex = 5;
            this.lblInfo.Text = "Template type information";
            // 
            // frmCoummunicationTemplateType
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(481, 266);
            this.Controls.Add(this.lblInfo);
            this.Controls.Add(this.txtboInfo);
            this.Controls.Add(this.lblTmplType);
            this.Controls.Add(this.cboTmplType);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOk);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmCoummunicationTemplateType";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "frmCoummunicationTemplateType";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private OPUS.UI.General.OpusButton btnOk;
        private OPUS.UI.General.OpusButton btnCancel;
        private OPUS.UI.General.OpusComboBox cboTmplType;
        private OPUS.UI.General.OpusLabel lblTmplType;
        private OPUS.UI.General.OpusRichTextBox txtboInfo;
        private OPUS.UI.General.OpusLabel lblInfo;
    }
}
