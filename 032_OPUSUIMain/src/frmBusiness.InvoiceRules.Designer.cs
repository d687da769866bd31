using System;
using System.Linq;

namespace OPUS.UI.Main
{
    internal partial class frmBusiness
    {
        private void InitializeComponentPart3()
        {
            this.cboCATType.Name = "cboCATType";
            this.cboCATType.Size = new System.Drawing.Size(152, 21);
            this.cboCATType.TabIndex = 2;
            this.cboCATType.SelectedIndexChanged += new System.EventHandler(this.cboCATType_SelectedIndexChanged);

            this.errorProvider.SetAllowEmpty(this.txtCatShopID, true);
            this.errorProvider.SetFieldType(this.txtCatShopID, OPUS.UI.General.FieldType.String);

            this.txtCatShopID.Location = new System.Drawing.Point(334, 15);
            this.txtCatShopID.MaxLength = 8;
            this.errorProvider.SetMaxSize(this.txtCatShopID, 0);
            this.errorProvider.SetMinSize(this.txtCatShopID, 0);
            this.txtCatShopID.Name = "txtCatShopID";
            this.txtCatShopID.Size = new System.Drawing.Size(68, 20);
            this.txtCatShopID.TabIndex = 1;
            this.txtCatShopID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;

            this.errorProvider.SetAllowEmpty(this.txtCATTermID, true);
            this.errorProvider.SetFieldType(this.txtCATTermID, OPUS.UI.General.FieldType.String);

            this.txtCATTermID.Location = new System.Drawing.Point(485,15);
            this.txtCATTermID.MaxLength = 8;
            this.errorProvider.SetMaxSize(this.txtCATTermID, 0);
            this.errorProvider.SetMinSize(this.txtCATTermID, 0);
            this.txtCATTermID.Name = "txtCATTermID";
            this.txtCATTermID.Size = new System.Drawing.Size(61, 20);
            this.txtCATTermID.TabIndex = 0;
            this.txtCATTermID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;

            this.lblCATShopID.BorderColor = System.Drawing.Color.Black;
            this.lblCATShopID.BorderWidth = 1;
            this.lblCATShopID.Location = new System.Drawing.Point(252, 18);
            this.lblCATShopID.Name = "lblCATShopID";
            this.lblCATShopID.Size = new System.Drawing.Size(81, 16);
            this.lblCATShopID.TabIndex = 5;
            this.lblCATShopID.Text = "Terminal ID";
            this.lblCATShopID.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            
            this.lblCATType.BorderColor = System.Drawing.Color.Black;
            this.lblCATType.BorderWidth = 1;
            this.lblCATType.Location = new System.Drawing.Point(3, 18);
            this.lblCATType.Name = "lblCATType";
            this.lblCATType.Size = new System.Drawing.Size(104, 17);
            this.lblCATType.TabIndex = 3;
            this.lblCATType.Text = "Select pay terminal";
            this.lblCATType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;

            this.lblCATTermID.BorderColor = System.Drawing.Color.Black;
            this.lblCATTermID.BorderWidth = 1;
            this.lblCATTermID.Location = new System.Drawing.Point(408, 18);
            this.lblCATTermID.Name = "lblCATTermID";
            this.lblCATTermID.Size = new System.Drawing.Size(76, 16);
            this.lblCATTermID.TabIndex = 4;
            this.lblCATTermID.Text = "Operator ID";
            this.lblCATTermID.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            
            tableLayoutPanelEconomy.SetColumnSpan(this.groupBox7, 2);
            this.groupBox7.Controls.Add(this.dtpPaymentRejectDate);
            this.groupBox7.Controls.Add(this.chkPaymentReject);
            this.groupBox7.Controls.Add(this.txtAutogenAmount);
            this.groupBox7.Controls.Add(this.lblAutogenAmount);
            this.groupBox7.Controls.Add(this.txtAutogenProductNo);
            this.groupBox7.Controls.Add(this.lblAutogenProductNo);
            this.groupBox7.Controls.Add(this.chkAutogenHygien);
            this.groupBox7.Controls.Add(this.chkUseEKelaWarnings);
            this.groupBox7.Controls.Add(this.lblUseEKelaWarnings);
            this.groupBox7.Controls.Add(this.cboSpecialCounty);
            this.groupBox7.Controls.Add(this.lblSpecialCounty);
            this.groupBox7.Controls.Add(this.lblPatDoNotDealWithHygInc);
            this.groupBox7.Controls.Add(this.chkPatDoNotDealWithHygInc);
            this.groupBox7.Controls.Add(this.chkPatDoNotDealWithHygInc_E);
            this.groupBox7.Controls.Add(this.chkDirect_E);
            this.groupBox7.Controls.Add(this.chkDirect);
            this.groupBox7.Controls.Add(this.lblPatDealsWithDentInc);
            this.groupBox7.Controls.Add(this.lblInvoiceAdminFee);
            this.groupBox7.Controls.Add(this.chkInvoiceAdminfee_E);
            this.groupBox7.Controls.Add(this.chkInvoiceAdminfee);
            this.groupBox7.Controls.Add(this.chkPatDealsWithDentInc);
            this.groupBox7.Controls.Add(this.chkPatDealsWithDentInc_E);
            this.groupBox7.Controls.Add(this.chkInvoiceExtCheck);
            this.groupBox7.Controls.Add(this.lblUseAdminFee);
            this.groupBox7.Controls.Add(this.chkUseAdminFee);
            this.groupBox7.Controls.Add(this.chkUseAdminFee_E);
            this.groupBox7.Location = new System.Drawing.Point(3, 222);
            this.groupBox7.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.groupBox7.Name = "groupBox7";
            this.groupBox7.Size = new System.Drawing.Size(593, 112);
            this.groupBox7.TabIndex = 12;
            this.groupBox7.TabStop = false;


            this.errorProvider.SetAllowEmpty(this.txtAutogenAmount, true);
            this.errorProvider.SetFieldType(this.txtAutogenAmount, OPUS.UI.General.FieldType.String);
            this.txtAutogenAmount.Location = new System.Drawing.Point(500, 70);
            this.errorProvider.SetMaxSize(this.txtAutogenAmount, 0);
            this.errorProvider.SetMinSize(this.txtAutogenAmount, 0);
            this.txtAutogenAmount.Name = "txtAutogenAmount";
            this.txtAutogenAmount.Size = new System.Drawing.Size(80, 20);
            this.txtAutogenAmount.TabIndex = 71;

            // 
            // lblAutogenAmount
            // 
            this.lblAutogenAmount.BorderColor = System.Drawing.Color.Black;
            this.lblAutogenAmount.BorderWidth = 1;
            this.lblAutogenAmount.Location = new System.Drawing.Point(420, 73);
            this.lblAutogenAmount.Name = "lblAutogenAmount";
            this.lblAutogenAmount.Size = new System.Drawing.Size(60, 15);
            this.lblAutogenAmount.TabIndex = 70;
            this.lblAutogenAmount.Text = "Belopp:";

            // 
            // txtAutogenProductNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtAutogenProductNo, true);
            this.errorProvider.SetFieldType(this.txtAutogenProductNo, OPUS.UI.General.FieldType.String);
            this.txtAutogenProductNo.Location = new System.Drawing.Point(300, 70);
            this.errorProvider.SetMaxSize(this.txtAutogenProductNo, 0);
            this.errorProvider.SetMinSize(this.txtAutogenProductNo, 0);
            this.txtAutogenProductNo.Name = "txtAutogenProductNo";
            this.txtAutogenProductNo.Size = new System.Drawing.Size(80, 20);
            this.txtAutogenProductNo.TabIndex = 69;

            // 
            // lblAutogenProductNo
            // 
            this.lblAutogenProductNo.BorderColor = System.Drawing.Color.Black;
            this.lblAutogenProductNo.BorderWidth = 1;
            this.lblAutogenProductNo.Location = new System.Drawing.Point(200, 73);
            this.lblAutogenProductNo.Name = "lblAutogenProductNo";
            this.lblAutogenProductNo.Size = new System.Drawing.Size(100, 15);
            this.lblAutogenProductNo.TabIndex = 68;
            this.lblAutogenProductNo.Text = "Produktnummer:";
            // 
            // chkAutogenHygien
            // 
            this.chkAutogenHygien.DockingControl = null;
            this.chkAutogenHygien.Location = new System.Drawing.Point(9, 72);
            this.chkAutogenHygien.Name = "chkAutogenHygien";
            this.chkAutogenHygien.Size = new System.Drawing.Size(207, 17);
            this.chkAutogenHygien.TabIndex = 67;
            this.chkAutogenHygien.Text = "Autoregistrer oppdekking";
            this.chkAutogenHygien.UseVisualStyleBackColor = true;

            // 
            // chkUseEKelaWarnings
            // 
            this.chkUseEKelaWarnings.DockingControl = null;
            this.chkUseEKelaWarnings.Location = new System.Drawing.Point(367, 54);
            this.chkUseEKelaWarnings.Name = "chkUseEKelaWarnings";
            this.chkUseEKelaWarnings.Size = new System.Drawing.Size(17, 16);
            this.chkUseEKelaWarnings.TabIndex = 66;
            this.chkUseEKelaWarnings.UseVisualStyleBackColor = true;
            // 
            // lblUseEKelaWarnings
            // 
            this.lblUseEKelaWarnings.BorderColor = System.Drawing.Color.Black;
            this.lblUseEKelaWarnings.BorderWidth = 1;
            this.lblUseEKelaWarnings.Location = new System.Drawing.Point(384, 42);
            this.lblUseEKelaWarnings.Name = "lblUseEKelaWarnings";
            this.lblUseEKelaWarnings.Size = new System.Drawing.Size(195, 38);
            this.lblUseEKelaWarnings.TabIndex = 65;
            this.lblUseEKelaWarnings.Text = "InvoiceFee";
            this.lblUseEKelaWarnings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cboSpecialCounty
            // 
            this.errorProvider.SetAllowEmpty(this.cboSpecialCounty, true);
            this.errorProvider.SetFieldType(this.cboSpecialCounty, OPUS.UI.General.FieldType.String);
            this.cboSpecialCounty.FormattingEnabled = true;
            this.cboSpecialCounty.IntegralHeight = false;
            this.cboSpecialCounty.Location = new System.Drawing.Point(125, 50);
            this.errorProvider.SetMaxSize(this.cboSpecialCounty, 0);
            this.errorProvider.SetMinSize(this.cboSpecialCounty, 0);
            this.cboSpecialCounty.Name = "cboSpecialCounty";
            this.cboSpecialCounty.Size = new System.Drawing.Size(174, 21);
            this.cboSpecialCounty.TabIndex = 62;
            this.cboSpecialCounty.Visible = false;
            this.cboSpecialCounty.SelectedIndexChanged += new System.EventHandler(this.cboSpecialCounty_SelectedIndexChanged);
            // 
            // lblSpecialCounty
            // 
            this.lblSpecialCounty.AutoSize = true;
            this.lblSpecialCounty.BorderColor = System.Drawing.Color.Black;
            this.lblSpecialCounty.BorderWidth = 1;
            this.lblSpecialCounty.Location = new System.Drawing.Point(9, 54);
            this.lblSpecialCounty.Name = "lblSpecialCounty";
            this.lblSpecialCounty.Size = new System.Drawing.Size(114, 13);
            this.lblSpecialCounty.TabIndex = 61;
            this.lblSpecialCounty.Text = "Särredovisat landsting:";
            this.lblSpecialCounty.Visible = false;
            // 
            // lblPatDoNotDealWithHygInc
            // 
            this.lblPatDoNotDealWithHygInc.BorderColor = System.Drawing.Color.Black;
            this.lblPatDoNotDealWithHygInc.BorderWidth = 1;
            this.lblPatDoNotDealWithHygInc.Location = new System.Drawing.Point(210, 54);
            this.lblPatDoNotDealWithHygInc.Name = "lblPatDoNotDealWithHygInc";
            this.lblPatDoNotDealWithHygInc.Size = new System.Drawing.Size(209, 15);
            this.lblPatDoNotDealWithHygInc.TabIndex = 59;
            this.lblPatDoNotDealWithHygInc.Text = "Kela authorization dental hygienist";
            this.lblPatDoNotDealWithHygInc.Visible = false;
            // 
            // chkPatDoNotDealWithHygInc
            // 
            this.chkPatDoNotDealWithHygInc.DockingControl = null;
            this.chkPatDoNotDealWithHygInc.Location = new System.Drawing.Point(195, 54);
            this.chkPatDoNotDealWithHygInc.Name = "chkPatDoNotDealWithHygInc";
            this.chkPatDoNotDealWithHygInc.Size = new System.Drawing.Size(17, 17);
            this.chkPatDoNotDealWithHygInc.TabIndex = 59;
            this.chkPatDoNotDealWithHygInc.UseVisualStyleBackColor = true;
            this.chkPatDoNotDealWithHygInc.Visible = false;
            this.chkPatDoNotDealWithHygInc.Click += new System.EventHandler(this.chkPatDoNotDealWithHygInc_Click);
            // 
            // chkPatDoNotDealWithHygInc_E
            // 
            this.chkPatDoNotDealWithHygInc_E.AutoCheck = false;
            this.chkPatDoNotDealWithHygInc_E.AutoSize = true;
            this.chkPatDoNotDealWithHygInc_E.DockingControl = null;
            this.chkPatDoNotDealWithHygInc_E.Location = new System.Drawing.Point(195, 55);
            this.chkPatDoNotDealWithHygInc_E.Name = "chkPatDoNotDealWithHygInc_E";
            this.chkPatDoNotDealWithHygInc_E.Size = new System.Drawing.Size(15, 14);
            this.chkPatDoNotDealWithHygInc_E.TabIndex = 60;
            this.chkPatDoNotDealWithHygInc_E.UseVisualStyleBackColor = true;
            this.chkPatDoNotDealWithHygInc_E.Visible = false;
            // 
            // chkDirect_E
            // 
            this.chkDirect_E.DockingControl = null;
            this.chkDirect_E.Location = new System.Drawing.Point(27, 54);
            this.chkDirect_E.Name = "chkDirect_E";
            this.chkDirect_E.Size = new System.Drawing.Size(14, 17);
            this.chkDirect_E.TabIndex = 56;
            this.chkDirect_E.UseVisualStyleBackColor = true;
            this.chkDirect_E.Visible = false;
            this.chkDirect_E.Click += new System.EventHandler(this.chkDirect_E_Click);
            // 
            // chkDirect
            // 
            this.chkDirect.DockingControl = null;
            this.chkDirect.Location = new System.Drawing.Point(9, 54);
            this.chkDirect.Name = "chkDirect";
            this.chkDirect.Size = new System.Drawing.Size(17, 17);
            this.chkDirect.TabIndex = 50;
            this.chkDirect.UseVisualStyleBackColor = true;
            this.chkDirect.Visible = false;
            this.chkDirect.Click += new System.EventHandler(this.chkDirect_Click);
            // 
            // lblPatDealsWithDentInc
            // 
            this.lblPatDealsWithDentInc.BorderColor = System.Drawing.Color.Black;
            this.lblPatDealsWithDentInc.BorderWidth = 1;
            this.lblPatDealsWithDentInc.Location = new System.Drawing.Point(47, 54);
            this.lblPatDealsWithDentInc.Name = "lblPatDealsWithDentInc";
            this.lblPatDealsWithDentInc.Size = new System.Drawing.Size(209, 15);
            this.lblPatDealsWithDentInc.TabIndex = 58;
            this.lblPatDealsWithDentInc.Text = "Direct reimbursement from social security";
            this.lblPatDealsWithDentInc.Visible = false;
            // 
            // lblInvoiceAdminFee
            // 
            this.lblInvoiceAdminFee.BorderColor = System.Drawing.Color.Black;
            this.lblInvoiceAdminFee.BorderWidth = 1;
            this.lblInvoiceAdminFee.Location = new System.Drawing.Point(47, 33);
            this.lblInvoiceAdminFee.Name = "lblInvoiceAdminFee";
            this.lblInvoiceAdminFee.Size = new System.Drawing.Size(208, 15);
            this.lblInvoiceAdminFee.TabIndex = 57;
            this.lblInvoiceAdminFee.Text = "InvoiceFee";
            // 
            // chkInvoiceAdminfee_E
            // 
            this.chkInvoiceAdminfee_E.AutoCheck = false;
            this.chkInvoiceAdminfee_E.AutoSize = true;
            this.chkInvoiceAdminfee_E.DockingControl = null;
            this.chkInvoiceAdminfee_E.Location = new System.Drawing.Point(27, 34);
            this.chkInvoiceAdminfee_E.Name = "chkInvoiceAdminfee_E";
            this.chkInvoiceAdminfee_E.Size = new System.Drawing.Size(15, 14);
            this.chkInvoiceAdminfee_E.TabIndex = 53;
            this.chkInvoiceAdminfee_E.UseVisualStyleBackColor = true;
            // 
            // chkInvoiceAdminfee
            // 
            this.chkInvoiceAdminfee.DockingControl = null;
            this.chkInvoiceAdminfee.Location = new System.Drawing.Point(9, 33);
            this.chkInvoiceAdminfee.Name = "chkInvoiceAdminfee";
            this.chkInvoiceAdminfee.Size = new System.Drawing.Size(17, 16);
            this.chkInvoiceAdminfee.TabIndex = 47;
            this.chkInvoiceAdminfee.UseVisualStyleBackColor = true;
            // 
            // chkPatDealsWithDentInc
            // 
            this.chkPatDealsWithDentInc.DockingControl = null;
            this.chkPatDealsWithDentInc.Location = new System.Drawing.Point(9, 54);
            this.chkPatDealsWithDentInc.Name = "chkPatDealsWithDentInc";
            this.chkPatDealsWithDentInc.Size = new System.Drawing.Size(17, 17);
            this.chkPatDealsWithDentInc.TabIndex = 59;
            this.chkPatDealsWithDentInc.UseVisualStyleBackColor = true;
            this.chkPatDealsWithDentInc.Visible = false;
            this.chkPatDealsWithDentInc.Click += new System.EventHandler(this.chkPatDealsWithDentInc_Click);
            // 
            // chkPatDealsWithDentInc_E
            // 
            this.chkPatDealsWithDentInc_E.AutoCheck = false;
            this.chkPatDealsWithDentInc_E.AutoSize = true;
            this.chkPatDealsWithDentInc_E.DockingControl = null;
            this.chkPatDealsWithDentInc_E.Location = new System.Drawing.Point(28, 55);
            this.chkPatDealsWithDentInc_E.Name = "chkPatDealsWithDentInc_E";
            this.chkPatDealsWithDentInc_E.Size = new System.Drawing.Size(15, 14);
            this.chkPatDealsWithDentInc_E.TabIndex = 60;
            this.chkPatDealsWithDentInc_E.UseVisualStyleBackColor = true;
            this.chkPatDealsWithDentInc_E.Visible = false;
            this.chkPatDealsWithDentInc_E.Click += new System.EventHandler(this.chkPatDealsWithDentInc_E_Click);
            // 
            // chkInvoiceExtCheck
            // 
            this.chkInvoiceExtCheck.DockingControl = null;
            this.chkInvoiceExtCheck.Location = new System.Drawing.Point(9, 12);
            this.chkInvoiceExtCheck.Name = "chkInvoiceExtCheck";
            this.chkInvoiceExtCheck.Size = new System.Drawing.Size(407, 17);
            this.chkInvoiceExtCheck.TabIndex = 49;
            this.chkInvoiceExtCheck.Text = "InvoiceExtCheck";
            this.chkInvoiceExtCheck.UseVisualStyleBackColor = true;
            // 
            // lblUseAdminFee
            // 
            this.lblUseAdminFee.BorderColor = System.Drawing.Color.Black;
            this.lblUseAdminFee.BorderWidth = 1;
            this.lblUseAdminFee.Location = new System.Drawing.Point(230, 33);
            this.lblUseAdminFee.Name = "lblUseAdminFee";
            this.lblUseAdminFee.Size = new System.Drawing.Size(220, 15);
            this.lblUseAdminFee.TabIndex = 57;
            this.lblUseAdminFee.Text = "UseServiceFee";
            this.lblUseAdminFee.Visible = false;
            // 
            // chkUseAdminFee
            // 
            this.chkUseAdminFee.DockingControl = null;
            this.chkUseAdminFee.Location = new System.Drawing.Point(195, 33);
            this.chkUseAdminFee.Name = "chkUseAdminFee";
            this.chkUseAdminFee.Size = new System.Drawing.Size(17, 17);
            this.chkUseAdminFee.TabIndex = 47;
            this.chkUseAdminFee.UseVisualStyleBackColor = true;
            this.chkUseAdminFee.Visible = false;
            // 
            // chkUseAdminFee_E
            // 
            this.chkUseAdminFee_E.AutoCheck = false;
            this.chkUseAdminFee_E.AutoSize = true;
            this.chkUseAdminFee_E.DockingControl = null;
            this.chkUseAdminFee_E.Location = new System.Drawing.Point(215, 34);
            this.chkUseAdminFee_E.Name = "chkUseAdminFee_E";
            this.chkUseAdminFee_E.Size = new System.Drawing.Size(15, 14);
            this.chkUseAdminFee_E.TabIndex = 53;
            this.chkUseAdminFee_E.UseVisualStyleBackColor = true;
            this.chkUseAdminFee_E.Visible = false;


            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.txtAbsenteeFee_E);
            this.groupBox3.Controls.Add(this.txtMinInterestFee_E);
            this.groupBox3.Controls.Add(this.txtDeptRecoveryFee_E);
            this.groupBox3.Controls.Add(this.txtReminderFee2_E);
            this.groupBox3.Controls.Add(this.txtReminderFee_E);
            this.groupBox3.Controls.Add(this.txtInvoiceFee_E);
            this.groupBox3.Controls.Add(this.txtInvoiceFee);
            this.groupBox3.Controls.Add(this.txtReminderFee);
            this.groupBox3.Controls.Add(this.txtDeptRecoveryFee);
            this.groupBox3.Controls.Add(this.txtMinInterestFee);
            this.groupBox3.Controls.Add(this.txtReminderFee2);
            this.groupBox3.Controls.Add(this.txtAbsenteeFee);
            this.groupBox3.Controls.Add(this.lblAbsenteeFee);
            this.groupBox3.Controls.Add(this.lblMinInterestFee);
            this.groupBox3.Controls.Add(this.lblDeptRecoveryFee);
            this.groupBox3.Controls.Add(this.lblReminderFee2);
            this.groupBox3.Controls.Add(this.lblReminderFee);
            this.groupBox3.Controls.Add(this.lblInvoiceFee);
            this.groupBox3.Controls.Add(this.lblStandardAdminFee);
            this.groupBox3.Controls.Add(this.txtStandardAdminFee);
            this.groupBox3.Controls.Add(this.txtStandardAdminFee_E);
            this.groupBox3.Location = new System.Drawing.Point(330, 0);
            this.groupBox3.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(268, 154);
            this.groupBox3.TabIndex = 7;
            this.groupBox3.TabStop = false;


            this.errorProvider.SetAllowEmpty(this.txtAbsenteeFee_E, true);
            this.txtAbsenteeFee_E.BackColor = System.Drawing.SystemColors.Window;
            this.txtAbsenteeFee_E.Enabled = false;
            this.errorProvider.SetFieldType(this.txtAbsenteeFee_E, OPUS.UI.General.FieldType.String);
            this.txtAbsenteeFee_E.Location = new System.Drawing.Point(198, 130);
            this.errorProvider.SetMaxSize(this.txtAbsenteeFee_E, 0);
            this.errorProvider.SetMinSize(this.txtAbsenteeFee_E, 0);
            this.txtAbsenteeFee_E.Name = "txtAbsenteeFee_E";
            this.txtAbsenteeFee_E.ReadOnly = true;
            this.txtAbsenteeFee_E.Size = new System.Drawing.Size(58, 20);
            this.txtAbsenteeFee_E.TabIndex = 1000;


            this.errorProvider.SetAllowEmpty(this.txtMinInterestFee_E, true);
            this.txtMinInterestFee_E.BackColor = System.Drawing.SystemColors.Window;
            this.txtMinInterestFee_E.Enabled = false;
            this.errorProvider.SetFieldType(this.txtMinInterestFee_E, OPUS.UI.General.FieldType.String);
            this.txtMinInterestFee_E.Location = new System.Drawing.Point(198, 106);
            this.errorProvider.SetMaxSize(this.txtMinInterestFee_E, 0);
            this.errorProvider.SetMinSize(this.txtMinInterestFee_E, 0);
            this.txtMinInterestFee_E.Name = "txtMinInterestFee_E";
            this.txtMinInterestFee_E.ReadOnly = true;
            this.txtMinInterestFee_E.Size = new System.Drawing.Size(58, 20);
            this.txtMinInterestFee_E.TabIndex = 1000;


            this.errorProvider.SetAllowEmpty(this.txtDeptRecoveryFee_E, true);
            this.txtDeptRecoveryFee_E.BackColor = System.Drawing.SystemColors.Window;
            this.txtDeptRecoveryFee_E.Enabled = false;
            this.errorProvider.SetFieldType(this.txtDeptRecoveryFee_E, OPUS.UI.General.FieldType.String);
            this.txtDeptRecoveryFee_E.Location = new System.Drawing.Point(198, 83);
            this.errorProvider.SetMaxSize(this.txtDeptRecoveryFee_E, 0);
            this.errorProvider.SetMinSize(this.txtDeptRecoveryFee_E, 0);
            this.txtDeptRecoveryFee_E.Name = "txtDeptRecoveryFee_E";
            this.txtDeptRecoveryFee_E.ReadOnly = true;
            this.txtDeptRecoveryFee_E.Size = new System.Drawing.Size(58, 20);
            this.txtDeptRecoveryFee_E.TabIndex = 1000;


            this.errorProvider.SetAllowEmpty(this.txtReminderFee2_E, true);
            this.txtReminderFee2_E.BackColor = System.Drawing.SystemColors.Window;
            this.txtReminderFee2_E.Enabled = false;
            this.errorProvider.SetFieldType(this.txtReminderFee2_E, OPUS.UI.General.FieldType.String);
            this.txtReminderFee2_E.Location = new System.Drawing.Point(198, 60);
            this.errorProvider.SetMaxSize(this.txtReminderFee2_E, 0);
            this.errorProvider.SetMinSize(this.txtReminderFee2_E, 0);
            this.txtReminderFee2_E.Name = "txtReminderFee2_E";
            this.txtReminderFee2_E.ReadOnly = true;
            this.txtReminderFee2_E.Size = new System.Drawing.Size(58, 20);
            this.txtReminderFee2_E.TabIndex = 1000;


            this.errorProvider.SetAllowEmpty(this.txtReminderFee_E, true);
            this.txtReminderFee_E.BackColor = System.Drawing.SystemColors.Window;
            this.txtReminderFee_E.Enabled = false;
            this.errorProvider.SetFieldType(this.txtReminderFee_E, OPUS.UI.General.FieldType.String);
            this.txtReminderFee_E.Location = new System.Drawing.Point(198, 37);
            this.errorProvider.SetMaxSize(this.txtReminderFee_E, 0);
            this.errorProvider.SetMinSize(this.txtReminderFee_E, 0);
            this.txtReminderFee_E.Name = "txtReminderFee_E";
            this.txtReminderFee_E.ReadOnly = true;
            this.txtReminderFee_E.Size = new System.Drawing.Size(58, 20);
            this.txtReminderFee_E.TabIndex = 1000;


            this.errorProvider.SetAllowEmpty(this.txtInvoiceFee_E, true);
            this.txtInvoiceFee_E.BackColor = System.Drawing.SystemColors.Window;
            this.txtInvoiceFee_E.Enabled = false;
            this.errorProvider.SetFieldType(this.txtInvoiceFee_E, OPUS.UI.General.FieldType.String);
            this.txtInvoiceFee_E.Location = new System.Drawing.Point(198, 13);
            this.errorProvider.SetMaxSize(this.txtInvoiceFee_E, 0);
            this.errorProvider.SetMinSize(this.txtInvoiceFee_E, 0);
            this.txtInvoiceFee_E.Name = "txtInvoiceFee_E";
            this.txtInvoiceFee_E.ReadOnly = true;
            this.txtInvoiceFee_E.Size = new System.Drawing.Size(58, 20);
            this.txtInvoiceFee_E.TabIndex = 1000;

            this.errorProvider.SetAllowEmpty(this.txtInvoiceFee, true);
            this.errorProvider.SetFieldType(this.txtInvoiceFee, OPUS.UI.General.FieldType.String);
            this.txtInvoiceFee.Location = new System.Drawing.Point(137, 13);
            this.errorProvider.SetMaxSize(this.txtInvoiceFee, 0);
            this.errorProvider.SetMinSize(this.txtInvoiceFee, 0);
            this.txtInvoiceFee.Name = "txtInvoiceFee";
            this.txtInvoiceFee.Size = new System.Drawing.Size(58, 20);
            this.txtInvoiceFee.TabIndex = 36;

            this.txtReminderFee.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtReminderFee, true);
            this.errorProvider.SetFieldType(this.txtReminderFee, OPUS.UI.General.FieldType.String);
            this.txtReminderFee.Location = new System.Drawing.Point(137, 37);
            this.errorProvider.SetMaxSize(this.txtReminderFee, 0);
            this.errorProvider.SetMinSize(this.txtReminderFee, 0);
            this.txtReminderFee.Name = "txtReminderFee";
            this.txtReminderFee.Size = new System.Drawing.Size(58, 20);
            this.txtReminderFee.TabIndex = 37;

            this.errorProvider.SetAllowEmpty(this.txtDeptRecoveryFee, true);
            this.errorProvider.SetFieldType(this.txtDeptRecoveryFee, OPUS.UI.General.FieldType.String);
            this.txtDeptRecoveryFee.Location = new System.Drawing.Point(137, 83);
            this.errorProvider.SetMaxSize(this.txtDeptRecoveryFee, 0);
            this.errorProvider.SetMinSize(this.txtDeptRecoveryFee, 0);
            this.txtDeptRecoveryFee.Name = "txtDeptRecoveryFee";
            this.txtDeptRecoveryFee.Size = new System.Drawing.Size(58, 20);
            this.txtDeptRecoveryFee.TabIndex = 39;

            this.errorProvider.SetAllowEmpty(this.txtMinInterestFee, true);
            this.errorProvider.SetFieldType(this.txtMinInterestFee, OPUS.UI.General.FieldType.String);
            this.txtMinInterestFee.Location = new System.Drawing.Point(137, 106);
            this.errorProvider.SetMaxSize(this.txtMinInterestFee, 0);
            this.errorProvider.SetMinSize(this.txtMinInterestFee, 0);
            this.txtMinInterestFee.Name = "txtMinInterestFee";
            this.txtMinInterestFee.Size = new System.Drawing.Size(58, 20);
            this.txtMinInterestFee.TabIndex = 40;

            this.errorProvider.SetAllowEmpty(this.txtReminderFee2, true);
            this.errorProvider.SetFieldType(this.txtReminderFee2, OPUS.UI.General.FieldType.String);
            this.txtReminderFee2.Location = new System.Drawing.Point(137, 60);
            this.errorProvider.SetMaxSize(this.txtReminderFee2, 0);
            this.errorProvider.SetMinSize(this.txtReminderFee2, 0);
            this.txtReminderFee2.Name = "txtReminderFee2";
            this.txtReminderFee2.Size = new System.Drawing.Size(58, 20);
            this.txtReminderFee2.TabIndex = 38;

            this.errorProvider.SetAllowEmpty(this.txtAbsenteeFee, true);
            this.errorProvider.SetFieldType(this.txtAbsenteeFee, OPUS.UI.General.FieldType.String);
            this.txtAbsenteeFee.Location = new System.Drawing.Point(137, 130);
            this.errorProvider.SetMaxSize(this.txtAbsenteeFee, 0);
            this.errorProvider.SetMinSize(this.txtAbsenteeFee, 0);
            this.txtAbsenteeFee.Name = "txtAbsenteeFee";
            this.txtAbsenteeFee.Size = new System.Drawing.Size(58, 20);
            this.txtAbsenteeFee.TabIndex = 41;

            this.lblAbsenteeFee.BorderColor = System.Drawing.Color.Black;
            this.lblAbsenteeFee.BorderWidth = 1;
            this.lblAbsenteeFee.Location = new System.Drawing.Point(4, 134);
            this.lblAbsenteeFee.Name = "lblAbsenteeFee";
            this.lblAbsenteeFee.Size = new System.Drawing.Size(183, 14);
            this.lblAbsenteeFee.TabIndex = 33;
            this.lblAbsenteeFee.Text = "AbsenteeFee";

            this.lblMinInterestFee.BorderColor = System.Drawing.Color.Black;
            this.lblMinInterestFee.BorderWidth = 1;
            this.lblMinInterestFee.Location = new System.Drawing.Point(4, 110);
            this.lblMinInterestFee.Name = "lblMinInterestFee";
            this.lblMinInterestFee.Size = new System.Drawing.Size(183, 14);
            this.lblMinInterestFee.TabIndex = 12;
            this.lblMinInterestFee.Text = "MinInterestFee";

            this.lblDeptRecoveryFee.BorderColor = System.Drawing.Color.Black;
            this.lblDeptRecoveryFee.BorderWidth = 1;
            this.lblDeptRecoveryFee.Location = new System.Drawing.Point(4, 87);
            this.lblDeptRecoveryFee.Name = "lblDeptRecoveryFee";
            this.lblDeptRecoveryFee.Size = new System.Drawing.Size(183, 14);
            this.lblDeptRecoveryFee.TabIndex = 10;
            this.lblDeptRecoveryFee.Text = "DeptRecoveryFee";

            this.lblReminderFee2.BorderColor = System.Drawing.Color.Black;
            this.lblReminderFee2.BorderWidth = 1;
            this.lblReminderFee2.Location = new System.Drawing.Point(4, 64);
            this.lblReminderFee2.Name = "lblReminderFee2";
            this.lblReminderFee2.Size = new System.Drawing.Size(183, 14);
            this.lblReminderFee2.TabIndex = 16;
            this.lblReminderFee2.Text = "ReminderFee2";

            this.lblReminderFee.BorderColor = System.Drawing.Color.Black;
            this.lblReminderFee.BorderWidth = 1;
            this.lblReminderFee.Location = new System.Drawing.Point(4, 41);
            this.lblReminderFee.Name = "lblReminderFee";
            this.lblReminderFee.Size = new System.Drawing.Size(184, 14);
            this.lblReminderFee.TabIndex = 9;
            this.lblReminderFee.Text = "ReminderFee";

            this.lblInvoiceFee.BorderColor = System.Drawing.Color.Black;
            this.lblInvoiceFee.BorderWidth = 1;
            this.lblInvoiceFee.Location = new System.Drawing.Point(4, 17);
            this.lblInvoiceFee.Name = "lblInvoiceFee";
            this.lblInvoiceFee.Size = new System.Drawing.Size(184, 14);
            this.lblInvoiceFee.TabIndex = 8;
            this.lblInvoiceFee.Text = "InvoiceFee";

            this.lblStandardAdminFee.BorderColor = System.Drawing.Color.Black;
            this.lblStandardAdminFee.BorderWidth = 1;
            this.lblStandardAdminFee.Location = new System.Drawing.Point(4, 156);
            this.lblStandardAdminFee.Name = "lblStandardAdminFee";
            this.lblStandardAdminFee.Size = new System.Drawing.Size(130, 14);
            this.lblStandardAdminFee.TabIndex = 33;
            this.lblStandardAdminFee.Text = "StandardServiceFee";
            this.lblStandardAdminFee.Visible = false;

            this.errorProvider.SetAllowEmpty(this.txtStandardAdminFee, true);
            this.errorProvider.SetFieldType(this.txtStandardAdminFee, OPUS.UI.General.FieldType.String);
            this.txtStandardAdminFee.Location = new System.Drawing.Point(137, 154);
            this.errorProvider.SetMaxSize(this.txtStandardAdminFee, 0);
            this.errorProvider.SetMinSize(this.txtStandardAdminFee, 0);
            this.txtStandardAdminFee.Name = "txtStandardAdminFee";
            this.txtStandardAdminFee.Size = new System.Drawing.Size(58, 20);
            this.txtStandardAdminFee.TabIndex = 41;
            this.txtStandardAdminFee.Visible = false;

            this.errorProvider.SetAllowEmpty(this.txtStandardAdminFee_E, true);
            this.txtStandardAdminFee_E.BackColor = System.Drawing.SystemColors.Window;
            this.txtStandardAdminFee_E.Enabled = false;
            this.errorProvider.SetFieldType(this.txtStandardAdminFee_E, OPUS.UI.General.FieldType.String);
            this.txtStandardAdminFee_E.Location = new System.Drawing.Point(198, 154);
            this.errorProvider.SetMaxSize(this.txtStandardAdminFee_E, 0);
            this.errorProvider.SetMinSize(this.txtStandardAdminFee_E, 0);
            this.txtStandardAdminFee_E.Name = "txtStandardAdminFee_E";
            this.txtStandardAdminFee_E.ReadOnly = true;
            this.txtStandardAdminFee_E.Size = new System.Drawing.Size(58, 20);
            this.txtStandardAdminFee_E.TabIndex = 1000;
            this.txtStandardAdminFee_E.Visible = false;
            // 
            // groupBox6
            //
            tableLayoutPanelEconomy.SetColumnSpan(this.groupBox6, 2);
            this.groupBox6.Controls.Add(this.lblPaymReceiver);
            this.groupBox6.Controls.Add(this.cboPaymReceiver);
            this.groupBox6.Location = new System.Drawing.Point(3, 399);
            this.groupBox6.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(594, 45);
            this.groupBox6.TabIndex = 11;
            this.groupBox6.TabStop = false;

            this.lblPaymReceiver.BorderColor = System.Drawing.Color.Black;
            this.lblPaymReceiver.BorderWidth = 1;
            this.lblPaymReceiver.Location = new System.Drawing.Point(3, 20);
            this.lblPaymReceiver.Name = "lblPaymReceiver";
            this.lblPaymReceiver.Size = new System.Drawing.Size(241, 14);
            this.lblPaymReceiver.TabIndex = 29;
            this.lblPaymReceiver.Text = "PaymReceiver";

            this.errorProvider.SetAllowEmpty(this.cboPaymReceiver, true);
            this.errorProvider.SetFieldType(this.cboPaymReceiver, OPUS.UI.General.FieldType.String);
            this.cboPaymReceiver.FormattingEnabled = true;
            this.cboPaymReceiver.IntegralHeight = false;
            this.cboPaymReceiver.Location = new System.Drawing.Point(250, 14);
            this.errorProvider.SetMaxSize(this.cboPaymReceiver, 0);
            this.errorProvider.SetMinSize(this.cboPaymReceiver, 0);
            this.cboPaymReceiver.Name = "cboPaymReceiver";
            this.cboPaymReceiver.Size = new System.Drawing.Size(144, 21);
            this.cboPaymReceiver.TabIndex = 46;
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.txtMinLoss_E);
            this.groupBox5.Controls.Add(this.txtInterestRate_E);
            this.groupBox5.Controls.Add(this.txtInterestRate);
            this.groupBox5.Controls.Add(this.txtMinLoss);
            this.groupBox5.Controls.Add(this.txteKelaAmount);
            this.groupBox5.Controls.Add(this.txteKelaAmount_E);
            this.groupBox5.Controls.Add(this.lblMinLoss);
            this.groupBox5.Controls.Add(this.lblInterestRate);
            this.groupBox5.Controls.Add(this.lbleKelaAmount);
            this.groupBox5.Location = new System.Drawing.Point(3, 154);
            this.groupBox5.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(321, 65);
            this.groupBox5.TabIndex = 8;
            this.groupBox5.TabStop = false;
      
            this.errorProvider.SetAllowEmpty(this.txtMinLoss_E, true);
            this.txtMinLoss_E.BackColor = System.Drawing.SystemColors.Window;
            this.txtMinLoss_E.Enabled = false;
            this.errorProvider.SetFieldType(this.txtMinLoss_E, OPUS.UI.General.FieldType.String);
            this.txtMinLoss_E.Location = new System.Drawing.Point(257, 38);
            this.errorProvider.SetMaxSize(this.txtMinLoss_E, 0);
            this.errorProvider.SetMinSize(this.txtMinLoss_E, 0);
            this.txtMinLoss_E.Name = "txtMinLoss_E";
            this.txtMinLoss_E.ReadOnly = true;
            this.txtMinLoss_E.Size = new System.Drawing.Size(62, 20);
            this.txtMinLoss_E.TabIndex = 27;

            this.errorProvider.SetAllowEmpty(this.txtInterestRate_E, true);
            this.txtInterestRate_E.BackColor = System.Drawing.SystemColors.Window;
            this.txtInterestRate_E.Enabled = false;
            this.errorProvider.SetFieldType(this.txtInterestRate_E, OPUS.UI.General.FieldType.String);
            this.txtInterestRate_E.Location = new System.Drawing.Point(257, 14);
            this.errorProvider.SetMaxSize(this.txtInterestRate_E, 0);
            this.errorProvider.SetMinSize(this.txtInterestRate_E, 0);
            this.txtInterestRate_E.Name = "txtInterestRate_E";
            this.txtInterestRate_E.ReadOnly = true;
            this.txtInterestRate_E.Size = new System.Drawing.Size(62, 20);
            this.txtInterestRate_E.TabIndex = 26;

            this.errorProvider.SetAllowEmpty(this.txtInterestRate, true);
            this.errorProvider.SetFieldType(this.txtInterestRate, OPUS.UI.General.FieldType.String);
            this.txtInterestRate.Location = new System.Drawing.Point(193, 14);
            this.errorProvider.SetMaxSize(this.txtInterestRate, 0);
            this.errorProvider.SetMinSize(this.txtInterestRate, 0);
            this.txtInterestRate.Name = "txtInterestRate";
            this.txtInterestRate.Size = new System.Drawing.Size(62, 20);
            this.txtInterestRate.TabIndex = 42;

            this.errorProvider.SetAllowEmpty(this.txtMinLoss, true);
            this.errorProvider.SetFieldType(this.txtMinLoss, OPUS.UI.General.FieldType.String);
            this.txtMinLoss.Location = new System.Drawing.Point(193, 38);
            this.errorProvider.SetMaxSize(this.txtMinLoss, 0);
            this.errorProvider.SetMinSize(this.txtMinLoss, 0);
            this.txtMinLoss.Name = "txtMinLoss";
            this.txtMinLoss.Size = new System.Drawing.Size(62, 20);
            this.txtMinLoss.TabIndex = 43;


            this.errorProvider.SetAllowEmpty(this.txteKelaAmount, true);
            this.errorProvider.SetFieldType(this.txteKelaAmount, OPUS.UI.General.FieldType.String);
            this.txteKelaAmount.Location = new System.Drawing.Point(193, 62);
            this.errorProvider.SetMaxSize(this.txteKelaAmount, 0);
            this.errorProvider.SetMinSize(this.txteKelaAmount, 0);
            this.txteKelaAmount.Name = "txteKelaAmount";
            this.txteKelaAmount.Size = new System.Drawing.Size(62, 20);
            this.txteKelaAmount.TabIndex = 43;
            this.txteKelaAmount.Visible = false;



            this.errorProvider.SetAllowEmpty(this.txteKelaAmount_E, true);
            this.txteKelaAmount_E.Enabled = false;
            this.errorProvider.SetFieldType(this.txteKelaAmount_E, OPUS.UI.General.FieldType.String);
            this.txteKelaAmount_E.Location = new System.Drawing.Point(257, 62);
            this.errorProvider.SetMaxSize(this.txteKelaAmount_E, 0);
            this.errorProvider.SetMinSize(this.txteKelaAmount_E, 0);
            this.txteKelaAmount_E.Name = "txteKelaAmount_E";
            this.txteKelaAmount_E.ReadOnly = true;
            this.txteKelaAmount_E.Size = new System.Drawing.Size(62, 20);
            this.txteKelaAmount_E.TabIndex = 43;
            this.txteKelaAmount_E.Visible = false;
            // 
            // lblMinLoss
            // 
            this.lblMinLoss.BorderColor = System.Drawing.Color.Black;
            this.lblMinLoss.BorderWidth = 1;
            this.lblMinLoss.Location = new System.Drawing.Point(6, 41);
            this.lblMinLoss.Name = "lblMinLoss";
            this.lblMinLoss.Size = new System.Drawing.Size(183, 14);
            this.lblMinLoss.TabIndex = 14;
            this.lblMinLoss.Text = "MinLoss";
            // 
            // lblInterestRate
            // 
            this.lblInterestRate.BorderColor = System.Drawing.Color.Black;
            this.lblInterestRate.BorderWidth = 1;
            this.lblInterestRate.Location = new System.Drawing.Point(7, 20);
            this.lblInterestRate.Name = "lblInterestRate";
            this.lblInterestRate.Size = new System.Drawing.Size(183, 14);
            this.lblInterestRate.TabIndex = 11;
            this.lblInterestRate.Text = "InterestRate";
            // 
            // lbleKelaAmount
            // 
            this.lbleKelaAmount.BorderColor = System.Drawing.Color.Black;
            this.lbleKelaAmount.BorderWidth = 1;
            this.lbleKelaAmount.Location = new System.Drawing.Point(6, 62);
            this.lbleKelaAmount.Name = "lbleKelaAmount";
            this.lbleKelaAmount.Size = new System.Drawing.Size(183, 14);
            this.lbleKelaAmount.TabIndex = 14;
            this.lbleKelaAmount.Text = "e-Kela Amount";
            this.lbleKelaAmount.Visible = false;
            // 
            // gbAccountType
            //
            tableLayoutPanelEconomy.SetColumnSpan(this.gbAccountType, 2);
            this.gbAccountType.Controls.Add(this.chkNorwegianRegisteredCompany);
            this.gbAccountType.Controls.Add(this.lblOCRID);
            this.gbAccountType.Controls.Add(this.chkUseOCR);
            this.gbAccountType.Controls.Add(this.optPlus2);
            this.gbAccountType.Controls.Add(this.optBank2);
            this.gbAccountType.Controls.Add(this.txtOCRID);
            this.gbAccountType.Controls.Add(this.txtAccountNumber2);
            this.gbAccountType.Controls.Add(this.lblAccountNumber2);
            this.gbAccountType.Controls.Add(this.chkRegistratedCompany);
            this.gbAccountType.Controls.Add(this.lblSFNo);
            this.gbAccountType.Controls.Add(this.txtSFNo);
            this.gbAccountType.Location = new System.Drawing.Point(3, 334);
            this.gbAccountType.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.gbAccountType.Name = "gbAccountType";
            this.gbAccountType.Size = new System.Drawing.Size(594, 65);
            this.gbAccountType.TabIndex = 9;
            this.gbAccountType.TabStop = false;

            // 
            // chkNorwegianRegisteredCompany
            // 
            this.chkNorwegianRegisteredCompany.AutoSize = true;
            this.chkNorwegianRegisteredCompany.DockingControl = null;
            this.chkNorwegianRegisteredCompany.Location = new System.Drawing.Point(436, 40);
            this.chkNorwegianRegisteredCompany.Name = "chkNorwegianRegisteredCompany";
            this.chkNorwegianRegisteredCompany.Size = new System.Drawing.Size(172, 17);
            this.chkNorwegianRegisteredCompany.TabIndex = 1004;
            this.chkNorwegianRegisteredCompany.Text = "Norwegian registered company";
            this.chkNorwegianRegisteredCompany.UseVisualStyleBackColor = true;
            this.chkNorwegianRegisteredCompany.Visible = false;
            // 
            // lblOCRID
            // 
            this.lblOCRID.BorderColor = System.Drawing.Color.Black;
            this.lblOCRID.BorderWidth = 1;
            this.lblOCRID.Location = new System.Drawing.Point(3, 41);
            this.lblOCRID.Name = "lblOCRID";
            this.lblOCRID.Size = new System.Drawing.Size(95, 14);
            this.lblOCRID.TabIndex = 28;
            this.lblOCRID.Text = "OCRID";
            // 
            // chkUseOCR
            // 
            this.chkUseOCR.DockingControl = null;
            this.chkUseOCR.Location = new System.Drawing.Point(268, 40);
            this.chkUseOCR.Name = "chkUseOCR";
            this.chkUseOCR.Size = new System.Drawing.Size(162, 17);
            this.chkUseOCR.TabIndex = 1000;
            this.chkUseOCR.TabStop = false;
            this.chkUseOCR.Text = "Use OCR";
            this.chkUseOCR.UseVisualStyleBackColor = true;
            this.chkUseOCR.CheckedChanged += new System.EventHandler(this.chkUseOCR_CheckedChanged);
            // 
            // optPlus2
            // 
            this.optPlus2.AutoSize = true;
            this.optPlus2.Location = new System.Drawing.Point(347, 15);
            this.optPlus2.Name = "optPlus2";
            this.optPlus2.Size = new System.Drawing.Size(62, 17);
            this.optPlus2.TabIndex = 1000;
            this.optPlus2.Text = "Plusgiro";
            this.optPlus2.UseVisualStyleBackColor = true;

        }
    }
}
