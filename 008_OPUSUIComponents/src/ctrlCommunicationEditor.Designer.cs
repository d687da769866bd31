namespace OPUS.UI.Components
{
    partial class ctrlCommunicationEditor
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

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.rtbHeader = new OPUS.UI.General.OpusFullRichTextBox();
            this.rtbAddress = new OPUS.UI.General.OpusFullRichTextBox();
            this.rtbContent = new OPUS.UI.General.OpusFullRichTextBox();
            this.rtbFooter = new OPUS.UI.General.OpusFullRichTextBox();
            this.grpTmlp = new OPUS.UI.General.OpusGroupBox();
            this.splitContainerFormat = new System.Windows.Forms.SplitContainer();
            this.btnCustomizeFormat = new OPUS.UI.General.OpusButton();
            this.chkInactive = new OPUS.UI.General.OpusCheckBox();
            this.cboTemplateFormat = new OPUS.UI.General.OpusComboBox();
            this.txtTmlpType = new OPUS.UI.General.OpusTextBox();
            this.lblTemplateName = new OPUS.UI.General.OpusLabel();
            this.lblTmplType = new OPUS.UI.General.OpusLabel();
            this.txtTemplateName = new OPUS.UI.General.OpusTextBox();
            this.lblFormatType = new OPUS.UI.General.OpusLabel();
            this.numericFontSize = new OPUS.UI.General.OpusNumericUpDown();
            this.btnShowTemplateInfo = new OPUS.UI.General.OpusButton();
            this.chkStandardFont = new OPUS.UI.General.OpusCheckBox();
            this.cboFontType = new OPUS.UI.General.OpusComboBox();
            this.lblFontStandard = new OPUS.UI.General.OpusLabel();
            this.grpVisibleFor = new OPUS.UI.General.OpusGroupBox();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.lblEmployee = new OPUS.UI.General.OpusLabel();
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            this.cboEmployee = new OPUS.UI.General.OpusComboBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpTmlp.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerFormat)).BeginInit();
            this.splitContainerFormat.Panel1.SuspendLayout();
            this.splitContainerFormat.Panel2.SuspendLayout();
            this.splitContainerFormat.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericFontSize)).BeginInit();
            this.grpVisibleFor.SuspendLayout();
            this.SuspendLayout();
            // 
            // rtbHeader
            // 
            this.rtbHeader.AcceptsTab = true;
            this.rtbHeader.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rtbHeader.Location = new System.Drawing.Point(12, 182);
            this.rtbHeader.Name = "rtbHeader";
            this.rtbHeader.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical;
            this.rtbHeader.Size = new System.Drawing.Size(600, 100);
            this.rtbHeader.TabIndex = 0;
            this.rtbHeader.Text = "";
            this.rtbHeader.TextChanged += new System.EventHandler(this.rtbHeader_TextChanged);
            this.rtbHeader.Enter += new System.EventHandler(this.rtbHeader_Enter);
            // 
            // rtbAddress
            // 
            this.rtbAddress.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rtbAddress.Location = new System.Drawing.Point(12, 288);
            this.rtbAddress.Name = "rtbAddress";
            this.rtbAddress.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical;
            this.rtbAddress.Size = new System.Drawing.Size(300, 100);
            this.rtbAddress.TabIndex = 1;
            this.rtbAddress.Text = "";
            this.rtbAddress.TextChanged += new System.EventHandler(this.rtbAddress_TextChanged);
            this.rtbAddress.Enter += new System.EventHandler(this.rtbAddress_Enter);
            // 
            // rtbContent
            // 
            this.rtbContent.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rtbContent.Location = new System.Drawing.Point(12, 394);
            this.rtbContent.Name = "rtbContent";
            this.rtbContent.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical;
            this.rtbContent.Size = new System.Drawing.Size(600, 170);
            this.rtbContent.TabIndex = 2;
            this.rtbContent.Text = "";
            this.rtbContent.TextChanged += new System.EventHandler(this.rtbContent_TextChanged);
            this.rtbContent.Enter += new System.EventHandler(this.rtbContent_Enter);
            this.rtbContent.KeyDown += new System.Windows.Forms.KeyEventHandler(this.rtbContent_KeyDown);
            // 
            // rtbFooter
            // 
            this.rtbFooter.AcceptsTab = true;
            this.rtbFooter.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rtbFooter.Location = new System.Drawing.Point(12, 570);
            this.rtbFooter.Name = "rtbFooter";
            this.rtbFooter.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical;
            this.rtbFooter.Size = new System.Drawing.Size(600, 103);
            this.rtbFooter.TabIndex = 3;
            this.rtbFooter.Text = "";
            this.rtbFooter.TextChanged += new System.EventHandler(this.rtbFooter_TextChanged);
            this.rtbFooter.Enter += new System.EventHandler(this.rtbFooter_Enter);
            // 
            // grpTmlp
            // 
            this.grpTmlp.Controls.Add(this.splitContainerFormat);
            this.grpTmlp.Location = new System.Drawing.Point(12, 0);
            this.grpTmlp.Name = "grpTmlp";
            this.grpTmlp.Size = new System.Drawing.Size(600, 105);
            this.grpTmlp.TabIndex = 18;
            this.grpTmlp.TabStop = false;
            this.grpTmlp.Text = "Template type, format and name";
            // 
            // splitContainerFormat
            // 
            this.splitContainerFormat.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainerFormat.Location = new System.Drawing.Point(3, 16);
            this.splitContainerFormat.Name = "splitContainerFormat";
            this.splitContainerFormat.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainerFormat.Panel1
            // 
            this.splitContainerFormat.Panel1.Controls.Add(this.btnCustomizeFormat);
            this.splitContainerFormat.Panel1.Controls.Add(this.chkInactive);
            this.splitContainerFormat.Panel1.Controls.Add(this.cboTemplateFormat);
            this.splitContainerFormat.Panel1.Controls.Add(this.txtTmlpType);
            this.splitContainerFormat.Panel1.Controls.Add(this.lblTemplateName);
            this.splitContainerFormat.Panel1.Controls.Add(this.lblTmplType);
            this.splitContainerFormat.Panel1.Controls.Add(this.txtTemplateName);
            this.splitContainerFormat.Panel1.Controls.Add(this.lblFormatType);
            this.splitContainerFormat.Panel1MinSize = 0;
            // 
            // splitContainerFormat.Panel2
            // 
            this.splitContainerFormat.Panel2.Controls.Add(this.numericFontSize);
            this.splitContainerFormat.Panel2.Controls.Add(this.btnShowTemplateInfo);
            this.splitContainerFormat.Panel2.Controls.Add(this.chkStandardFont);
            this.splitContainerFormat.Panel2.Controls.Add(this.cboFontType);
            this.splitContainerFormat.Panel2.Controls.Add(this.lblFontStandard);
            this.splitContainerFormat.Panel2Collapsed = true;
            this.splitContainerFormat.Panel2MinSize = 15;
            this.splitContainerFormat.Size = new System.Drawing.Size(594, 86);
            this.splitContainerFormat.SplitterDistance = 0;
            this.splitContainerFormat.TabIndex = 26;
            // 
            // btnCustomizeFormat
            // 
            this.btnCustomizeFormat.DockingControl = null;
            this.btnCustomizeFormat.Location = new System.Drawing.Point(7, 60);
            this.btnCustomizeFormat.Name = "btnCustomizeFormat";
            this.btnCustomizeFormat.Size = new System.Drawing.Size(100, 23);
            this.btnCustomizeFormat.TabIndex = 26;
            this.btnCustomizeFormat.Text = "Font type";
            this.btnCustomizeFormat.UseVisualStyleBackColor = true;
            this.btnCustomizeFormat.Click += new System.EventHandler(this.btnCustomizeFormat_Click);
            // 
            // chkInactive
            // 
            this.chkInactive.AutoSize = true;
            this.chkInactive.DockingControl = null;
            this.chkInactive.Location = new System.Drawing.Point(120, 64);
            this.chkInactive.Name = "chkInactive";
            this.chkInactive.Size = new System.Drawing.Size(147, 17);
            this.chkInactive.TabIndex = 27;
            this.chkInactive.Text = "Inactive";
            this.chkInactive.UseVisualStyleBackColor = true;
            this.chkInactive.Visible = false;
            this.chkInactive.CheckedChanged += new System.EventHandler(this.chkInactive_CheckedChanged);
            // 
            // cboTemplateFormat
            // 
            this.errorProvider.SetAllowEmpty(this.cboTemplateFormat, true);
            this.cboTemplateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboTemplateFormat, OPUS.UI.General.FieldType.Text);
            this.cboTemplateFormat.FormattingEnabled = true;
            this.cboTemplateFormat.IntegralHeight = false;
            this.cboTemplateFormat.Location = new System.Drawing.Point(264, 26);
            this.errorProvider.SetMaxSize(this.cboTemplateFormat, 0);
            this.errorProvider.SetMinSize(this.cboTemplateFormat, 0);
            this.cboTemplateFormat.Name = "cboTemplateFormat";
            this.cboTemplateFormat.Size = new System.Drawing.Size(157, 21);
            this.cboTemplateFormat.TabIndex = 19;
            this.cboTemplateFormat.SelectedIndexChanged += new System.EventHandler(this.cboFormatType_SelectedIndexChanged);
            // 
            // txtTmlpType
            // 
            this.errorProvider.SetAllowEmpty(this.txtTmlpType, true);
            this.txtTmlpType.Enabled = false;
            this.errorProvider.SetFieldType(this.txtTmlpType, OPUS.UI.General.FieldType.Text);
            this.txtTmlpType.Location = new System.Drawing.Point(444, 26);
            this.errorProvider.SetMaxSize(this.txtTmlpType, 0);
            this.errorProvider.SetMinSize(this.txtTmlpType, 0);
            this.txtTmlpType.Name = "txtTmlpType";
            this.txtTmlpType.Size = new System.Drawing.Size(142, 20);
            this.txtTmlpType.TabIndex = 25;
            // 
            // lblTemplateName
            // 
            this.lblTemplateName.AutoSize = true;
            this.lblTemplateName.BorderColor = System.Drawing.Color.Black;
            this.lblTemplateName.BorderWidth = 1;
            this.lblTemplateName.Location = new System.Drawing.Point(4, 9);
            this.lblTemplateName.Name = "lblTemplateName";
            this.lblTemplateName.Size = new System.Drawing.Size(83, 13);
            this.lblTemplateName.TabIndex = 21;
            this.lblTemplateName.Text = "Template name:";
            // 
            // lblTmplType
            // 
            this.lblTmplType.AutoSize = true;
            this.lblTmplType.BorderColor = System.Drawing.Color.Black;
            this.lblTmplType.BorderWidth = 1;
            this.lblTmplType.Location = new System.Drawing.Point(441, 9);
            this.lblTmplType.Name = "lblTmplType";
            this.lblTmplType.Size = new System.Drawing.Size(77, 13);
            this.lblTmplType.TabIndex = 24;
            this.lblTmplType.Text = "Template type:";
            // 
            // txtTemplateName
            // 
            this.errorProvider.SetAllowEmpty(this.txtTemplateName, true);
            this.errorProvider.SetFieldType(this.txtTemplateName, OPUS.UI.General.FieldType.Text);
            this.txtTemplateName.Location = new System.Drawing.Point(7, 26);
            this.errorProvider.SetMaxSize(this.txtTemplateName, 0);
            this.errorProvider.SetMinSize(this.txtTemplateName, 0);
            this.txtTemplateName.Name = "txtTemplateName";
            this.txtTemplateName.Size = new System.Drawing.Size(240, 20);
            this.txtTemplateName.TabIndex = 22;
            this.txtTemplateName.TextChanged += new System.EventHandler(this.txtTemplateName_TextChanged);
            // 
            // lblFormatType
            // 
            this.lblFormatType.AutoSize = true;
            this.lblFormatType.BorderColor = System.Drawing.Color.Black;
            this.lblFormatType.BorderWidth = 1;
            this.lblFormatType.Location = new System.Drawing.Point(261, 9);
            this.lblFormatType.Name = "lblFormatType";
            this.lblFormatType.Size = new System.Drawing.Size(65, 13);
            this.lblFormatType.TabIndex = 20;
            this.lblFormatType.Text = "Format type:";
            // 
            // numericFontSize
            // 
            this.numericFontSize.Location = new System.Drawing.Point(170, 23);
            this.numericFontSize.Name = "numericFontSize";
            this.numericFontSize.Size = new System.Drawing.Size(47, 20);
            this.numericFontSize.TabIndex = 28;
            this.numericFontSize.Value = new decimal(new int[] {
            12,
            0,
            0,
            0});
            this.numericFontSize.ValueChanged += new System.EventHandler(this.numericFontSize_ValueChanged);
            // 
            // btnShowTemplateInfo
            // 
            this.btnShowTemplateInfo.DockingControl = null;
            this.btnShowTemplateInfo.Location = new System.Drawing.Point(7, 50);
            this.btnShowTemplateInfo.Name = "btnShowTemplateInfo";
            this.btnShowTemplateInfo.Size = new System.Drawing.Size(100, 23);
            this.btnShowTemplateInfo.TabIndex = 27;
            this.btnShowTemplateInfo.Text = "Hide customization";
            this.btnShowTemplateInfo.UseVisualStyleBackColor = true;
            this.btnShowTemplateInfo.Click += new System.EventHandler(this.btnShowTemplateInfo_Click);
            // 
            // chkStandardFont
            // 
            this.chkStandardFont.AutoSize = true;
            this.chkStandardFont.DockingControl = null;
            this.chkStandardFont.Location = new System.Drawing.Point(223, 24);
            this.chkStandardFont.Name = "chkStandardFont";
            this.chkStandardFont.Size = new System.Drawing.Size(147, 17);
            this.chkStandardFont.TabIndex = 24;
            this.chkStandardFont.Text = "Use font type for template";
            this.chkStandardFont.UseVisualStyleBackColor = true;
            this.chkStandardFont.CheckedChanged += new System.EventHandler(this.chkStandardFont_CheckedChanged);
            // 
            // cboFontType
            // 
            this.errorProvider.SetAllowEmpty(this.cboFontType, true);
            this.cboFontType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboFontType, OPUS.UI.General.FieldType.Text);
            this.cboFontType.FormattingEnabled = true;
            this.cboFontType.IntegralHeight = false;
            this.cboFontType.Location = new System.Drawing.Point(7, 23);
            this.errorProvider.SetMaxSize(this.cboFontType, 0);
            this.errorProvider.SetMinSize(this.cboFontType, 0);
            this.cboFontType.Name = "cboFontType";
            this.cboFontType.Size = new System.Drawing.Size(157, 21);
            this.cboFontType.TabIndex = 23;
            this.cboFontType.SelectedIndexChanged += new System.EventHandler(this.cboFontType_SelectedIndexChanged);
            // 
            // lblFontStandard
            // 
            this.lblFontStandard.AutoSize = true;
            this.lblFontStandard.BorderColor = System.Drawing.Color.Black;
            this.lblFontStandard.BorderWidth = 1;
            this.lblFontStandard.Location = new System.Drawing.Point(4, 5);
            this.lblFontStandard.Name = "lblFontStandard";
            this.lblFontStandard.Size = new System.Drawing.Size(74, 13);
            this.lblFontStandard.TabIndex = 22;
            this.lblFontStandard.Text = "Standard font:";
            // 
            // grpVisibleFor
            // 
            this.grpVisibleFor.Controls.Add(this.lblBusiness);
            this.grpVisibleFor.Controls.Add(this.lblEmployee);
            this.grpVisibleFor.Controls.Add(this.cboBusiness);
            this.grpVisibleFor.Controls.Add(this.cboEmployee);
            this.grpVisibleFor.Location = new System.Drawing.Point(12, 108);
            this.grpVisibleFor.Name = "grpVisibleFor";
            this.grpVisibleFor.Size = new System.Drawing.Size(600, 71);
            this.grpVisibleFor.TabIndex = 19;
            this.grpVisibleFor.TabStop = false;
            this.grpVisibleFor.Text = "Visible for";
            this.grpVisibleFor.Enter += new System.EventHandler(this.grpVisibleFor_Enter);
            // 
            // lblBusiness
            // 
            this.lblBusiness.AutoSize = true;
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Location = new System.Drawing.Point(6, 22);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.Size = new System.Drawing.Size(52, 13);
            this.lblBusiness.TabIndex = 28;
            this.lblBusiness.Text = "Business:";
            // 
            // lblEmployee
            // 
            this.lblEmployee.AutoSize = true;
            this.lblEmployee.BorderColor = System.Drawing.Color.Black;
            this.lblEmployee.BorderWidth = 1;
            this.lblEmployee.Location = new System.Drawing.Point(264, 22);
            this.lblEmployee.Name = "lblEmployee";
            this.lblEmployee.Size = new System.Drawing.Size(56, 13);
            this.lblEmployee.TabIndex = 26;
            this.lblEmployee.Text = "Employee:";
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.Text);
            this.cboBusiness.FormattingEnabled = true;
            this.cboBusiness.IntegralHeight = false;
            this.cboBusiness.Location = new System.Drawing.Point(10, 39);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(240, 21);
            this.cboBusiness.TabIndex = 27;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // cboEmployee
            // 
            this.errorProvider.SetAllowEmpty(this.cboEmployee, true);
            this.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboEmployee, OPUS.UI.General.FieldType.Text);
            this.cboEmployee.FormattingEnabled = true;
            this.cboEmployee.IntegralHeight = false;
            this.cboEmployee.Location = new System.Drawing.Point(267, 39);
            this.errorProvider.SetMaxSize(this.cboEmployee, 0);
            this.errorProvider.SetMinSize(this.cboEmployee, 0);
            this.cboEmployee.Name = "cboEmployee";
            this.cboEmployee.Size = new System.Drawing.Size(318, 21);
            this.cboEmployee.TabIndex = 25;
            this.cboEmployee.SelectedIndexChanged += new System.EventHandler(this.cboEmployee_SelectedIndexChanged);
            // 
            // ctrlCommunicationEditor
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Transparent;
            this.Controls.Add(this.grpVisibleFor);
            this.Controls.Add(this.rtbFooter);
            this.Controls.Add(this.rtbContent);
            this.Controls.Add(this.rtbAddress);
            this.Controls.Add(this.rtbHeader);
            this.Controls.Add(this.grpTmlp);
            this.Name = "ctrlCommunicationEditor";
            this.Size = new System.Drawing.Size(620, 700);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpTmlp.ResumeLayout(false);
            this.splitContainerFormat.Panel1.ResumeLayout(false);
            this.splitContainerFormat.Panel1.PerformLayout();
            this.splitContainerFormat.Panel2.ResumeLayout(false);
            this.splitContainerFormat.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerFormat)).EndInit();
            this.splitContainerFormat.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.numericFontSize)).EndInit();
            this.grpVisibleFor.ResumeLayout(false);
            this.grpVisibleFor.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        public OPUS.UI.General.OpusFullRichTextBox rtbHeader;
        public OPUS.UI.General.OpusFullRichTextBox rtbAddress;
        public OPUS.UI.General.OpusFullRichTextBox rtbContent;
        public OPUS.UI.General.OpusFullRichTextBox rtbFooter;
        private OPUS.UI.General.OpusGroupBox grpTmlp;
        private OPUS.UI.General.OpusLabel lblTmplType;
        private OPUS.UI.General.OpusLabel lblFormatType;
        private OPUS.UI.General.OpusComboBox cboTemplateFormat;
        private OPUS.UI.General.OpusTextBox txtTemplateName;
        private OPUS.UI.General.OpusLabel lblTemplateName;
        private OPUS.UI.General.OpusGroupBox grpVisibleFor;
        private OPUS.UI.General.OpusLabel lblBusiness;
        private OPUS.UI.General.OpusLabel lblEmployee;
        private OPUS.UI.General.OpusComboBox cboBusiness;
        private OPUS.UI.General.OpusComboBox cboEmployee;
        private OPUS.UI.General.OpusTextBox txtTmlpType;
        private System.Windows.Forms.SplitContainer splitContainerFormat;
        private OPUS.UI.General.OpusCheckBox chkStandardFont;
        private OPUS.UI.General.OpusComboBox cboFontType;
        private OPUS.UI.General.OpusLabel lblFontStandard;
        private OPUS.UI.General.OpusButton btnCustomizeFormat;
        public OPUS.UI.General.OpusCheckBox chkInactive;
        private OPUS.UI.General.OpusButton btnShowTemplateInfo;
        private OPUS.UI.General.OpusNumericUpDown numericFontSize;
    }
}
