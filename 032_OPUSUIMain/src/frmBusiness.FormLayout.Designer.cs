namespace OPUS.UI.Main
{
    partial class frmBusiness
    {
        private void InitializeComponentPart5()
        {
            this.grpSignatureDevice.TabStop = false;
            this.grpSignatureDevice.Visible = false;
            this.errorProvider.SetAllowEmpty(this.cboSignatureDevice, true);
            this.errorProvider.SetFieldType(this.cboSignatureDevice, OPUS.UI.General.FieldType.LargeMaxLength);
            this.cboSignatureDevice.FormattingEnabled = true;
            this.cboSignatureDevice.IntegralHeight = false;
            this.cboSignatureDevice.Location = new System.Drawing.Point(101, 14);
            this.errorProvider.SetMaxSize(this.cboSignatureDevice, 0);
            this.errorProvider.SetMinSize(this.cboSignatureDevice, 0);
            this.cboSignatureDevice.Name = "cboSignatureDevice";
            this.cboSignatureDevice.Size = new System.Drawing.Size(305, 21);
            this.cboSignatureDevice.TabIndex = 1;
            // 
            // lblSignatureDevice
            // 
            this.lblSignatureDevice.AutoSize = true;
            this.lblSignatureDevice.BorderColor = System.Drawing.Color.Black;
            this.lblSignatureDevice.BorderWidth = 1;
            this.lblSignatureDevice.Location = new System.Drawing.Point(3, 18);
            this.lblSignatureDevice.Name = "lblSignatureDevice";
            this.lblSignatureDevice.Size = new System.Drawing.Size(77, 13);
            this.lblSignatureDevice.TabIndex = 0;
            this.lblSignatureDevice.Text = "Signature Pad:";
            // 
            // lblHerID
            // 
            this.lblHerID.AutoSize = true;
            this.lblHerID.BorderColor = System.Drawing.Color.Black;
            this.lblHerID.BorderWidth = 1;
            this.lblHerID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblHerID.Location = new System.Drawing.Point(17, 113);
            this.lblHerID.Name = "lblHerID";
            this.lblHerID.Size = new System.Drawing.Size(47, 13);
            this.lblHerID.TabIndex = 219;
            this.lblHerID.Text = "HER-ID:";
            this.lblHerID.Visible = false;
            // 
            // txtSubunitNumber
            // 
            this.errorProvider.SetAllowEmpty(this.txtSubunitNumber, true);
            this.errorProvider.SetFieldType(this.txtSubunitNumber, OPUS.UI.General.FieldType.LargeMaxLength);
            this.txtSubunitNumber.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtSubunitNumber.Location = new System.Drawing.Point(111, 86);
            this.txtSubunitNumber.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtSubunitNumber, 0);
            this.errorProvider.SetMinSize(this.txtSubunitNumber, 0);
            this.txtSubunitNumber.Name = "txtSubunitNumber";
            this.txtSubunitNumber.Size = new System.Drawing.Size(80, 20);
            this.txtSubunitNumber.TabIndex = 16;
            this.txtSubunitNumber.Visible = false;
            // 
            // lblSubunitNumber
            // 
            this.lblSubunitNumber.AutoSize = true;
            this.lblSubunitNumber.BorderColor = System.Drawing.Color.Black;
            this.lblSubunitNumber.BorderWidth = 1;
            this.lblSubunitNumber.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblSubunitNumber.Location = new System.Drawing.Point(18, 92);
            this.lblSubunitNumber.Name = "lblSubunitNumber";
            this.lblSubunitNumber.Size = new System.Drawing.Size(84, 13);
            this.lblSubunitNumber.TabIndex = 221;
            this.lblSubunitNumber.Text = "Subunit number:";
            this.lblSubunitNumber.Visible = false;
            // 
            // chkSFM
            // 
            this.chkSFM.AutoSize = true;
            this.chkSFM.DockingControl = null;
            this.chkSFM.Location = new System.Drawing.Point(9, 533);
            this.chkSFM.Name = "chkSFM";
            this.chkSFM.Size = new System.Drawing.Size(70, 17);
            this.chkSFM.TabIndex = 1003;
            this.chkSFM.Text = "Use SFM";
            this.chkSFM.UseVisualStyleBackColor = true;
            this.chkSFM.Visible = false;
            this.chkSFM.Click += new System.EventHandler(this.chkSFM_Click);
            // 
            // lblOrgNrHealthID
            // 
            this.lblOrgNrHealthID.AutoSize = true;
            this.lblOrgNrHealthID.BorderColor = System.Drawing.Color.Black;
            this.lblOrgNrHealthID.BorderWidth = 1;
            this.lblOrgNrHealthID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblOrgNrHealthID.Location = new System.Drawing.Point(191, 92);
            this.lblOrgNrHealthID.Name = "lblOrgNrHealthID";
            this.lblOrgNrHealthID.Size = new System.Drawing.Size(80, 13);
            this.lblOrgNrHealthID.TabIndex = 222;
            this.lblOrgNrHealthID.Text = "Org.nr HelseID:";
            this.lblOrgNrHealthID.Visible = false;
            // 
            // txtOrgNrHealthID
            // 
            this.errorProvider.SetAllowEmpty(this.txtOrgNrHealthID, true);
            this.errorProvider.SetFieldType(this.txtOrgNrHealthID, OPUS.UI.General.FieldType.LargeMaxLength);
            this.txtOrgNrHealthID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtOrgNrHealthID.Location = new System.Drawing.Point(273, 86);
            this.txtOrgNrHealthID.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtOrgNrHealthID, 0);
            this.errorProvider.SetMinSize(this.txtOrgNrHealthID, 0);
            this.txtOrgNrHealthID.Name = "txtOrgNrHealthID";
            this.txtOrgNrHealthID.Size = new System.Drawing.Size(110, 20);
            this.txtOrgNrHealthID.TabIndex = 223;
            this.txtOrgNrHealthID.Visible = false;
            // 
            // chkPaymentReject
            // 
            this.chkPaymentReject.DockingControl = null;
            this.chkPaymentReject.Location = new System.Drawing.Point(9, 90);
            this.chkPaymentReject.Name = "chkPaymentReject";
            this.chkPaymentReject.Size = new System.Drawing.Size(207, 17);
            this.chkPaymentReject.TabIndex = 1018;
            this.chkPaymentReject.Text = "Payment reject";
            this.chkPaymentReject.UseVisualStyleBackColor = true;
            // 
            // dtpPaymentRejectDate
            // 
            this.dtpPaymentRejectDate.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.dtpPaymentRejectDate.Location = new System.Drawing.Point(203, 90);
            this.dtpPaymentRejectDate.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
            this.dtpPaymentRejectDate.MinDate = new System.DateTime(2024, 1, 1, 0, 0, 0, 0);
            this.dtpPaymentRejectDate.Name = "dtpPaymentRejectDate";
            this.dtpPaymentRejectDate.Size = new System.Drawing.Size(97, 20);
            this.dtpPaymentRejectDate.TabIndex = 1017;
            this.dtpPaymentRejectDate.Value = new System.DateTime(2025, 1, 1, 0, 0, 0, 0);
            // 
            // frmBusiness
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.ClientSize = new System.Drawing.Size(1024, 768);
            this.Controls.Add(this.cmdPanelEconomy);
            this.Controls.Add(this.panelEconomy);
            this.Controls.Add(this.panelServices);
            this.Controls.Add(this.cmdPanelServices);
            this.Controls.Add(this.chkUseEnterpriseSettings);
            this.Controls.Add(this.cmdPanel2);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmBusiness";
            this.Text = "Business";
            this.Load += new System.EventHandler(this.form_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmBusiness_KeyDown);
            this.Controls.SetChildIndex(this.cmdPanel2, 0);
            this.Controls.SetChildIndex(this.chkUseEnterpriseSettings, 0);
            this.Controls.SetChildIndex(this.opusLabel2, 0);
            this.Controls.SetChildIndex(this.buttonPanel1, 0);
            this.Controls.SetChildIndex(this.panel1, 0);
            this.Controls.SetChildIndex(this.grbHeader, 0);
            this.Controls.SetChildIndex(this.cmdPanelServices, 0);
            this.Controls.SetChildIndex(this.panelServices, 0);
            this.Controls.SetChildIndex(this.panelEconomy, 0);
            this.Controls.SetChildIndex(this.cmdPanelEconomy, 0);
            this.Controls.SetChildIndex(this.panelOther, 0);
            this.panel1.ResumeLayout(false);
            this.opusGroupBox1.ResumeLayout(false);
            this.opusGroupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).EndInit();
            this.opusGroupBox5.ResumeLayout(false);
            this.opusGroupBox5.PerformLayout();
            this.panelOther.ResumeLayout(false);
            this.panelOther.PerformLayout();
            this.grpAddress.ResumeLayout(false);
            this.grpAddress.PerformLayout();
            this.grbHeader.ResumeLayout(false);
            this.grbPicture.ResumeLayout(false);
            this.fraDetails.ResumeLayout(false);
            this.fraDetails.PerformLayout();
            this.grbStatus.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpSMS.ResumeLayout(false);
            this.grpSMS.PerformLayout();
            this.pnlSmsLinkMobility.ResumeLayout(false);
            this.pnlSmsLinkMobility.PerformLayout();
            this.panelEconomy.ResumeLayout(false);
            this.tableLayoutPanelEconomy.ResumeLayout(false);
            this.grpDimension.ResumeLayout(false);
            this.grpDimension.PerformLayout();
            this.grpExport.ResumeLayout(false);
            this.grpExport.PerformLayout();
            this.gbExportRules.ResumeLayout(false);
            this.gbExportRules.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.groupBoxPayTerminal.ResumeLayout(false);
            this.groupBoxPayTerminal.PerformLayout();
            this.groupBox7.ResumeLayout(false);
            this.groupBox7.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.groupBox6.ResumeLayout(false);
            this.groupBox5.ResumeLayout(false);
            this.groupBox5.PerformLayout();
            this.gbAccountType.ResumeLayout(false);
            this.gbAccountType.PerformLayout();
            this.pnlMiscFunctions.ResumeLayout(false);
            this.grpCardType.ResumeLayout(false);
            this.grpCardType.PerformLayout();
            this.grpChildAllowance.ResumeLayout(false);
            this.grpChildAllowance.PerformLayout();
            this.groupBox8.ResumeLayout(false);
            this.grpEnterprise.ResumeLayout(false);
            this.grpEmployee.ResumeLayout(false);
            this.grpCertificate.ResumeLayout(false);
            this.grpCertificate.PerformLayout();
            this.grpTestWebService.ResumeLayout(false);
            this.grpKelaIdFinland.ResumeLayout(false);
            this.grpKelaIdFinland.PerformLayout();
            this.grpExtendedChildDental.ResumeLayout(false);
            this.grpDefaultTreatmentLocation.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.panelServices.ResumeLayout(false);
            this.grpSignatureDevice.ResumeLayout(false);
            this.grpSignatureDevice.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
