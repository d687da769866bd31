/*
 * Lets the user edit two per-user settings fetched from the main web service for the active
 * business's ActorID. Setting 215 is a five-character order string, shown one character per text
 * box. Setting 216 is a bitmask, shown as eight checkboxes. The constructor raises loadingData
 * while the controls are filled, so both change handlers ignore those programmatic updates.
 * Afterwards TextChanged keeps the five order digits distinct and chk_CheckedChanged rebuilds the
 * bitmask. cmdOK_Click writes both settings back and disposes the form.
 */
using System;
using Rallavik.BusinessLogic;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.General;
using System.ComponentModel;
using System.Windows.Forms;
using OPUS.Global;

namespace OPUS.UI.Main
{
    public class frmMaterialToolbox : frmBase
    {
        /// <summary>
        /// True only inside the constructor; while it is set, TextChanged and chk_CheckedChanged
        /// return without doing anything.
        /// </summary>
        private bool loadingData;
        /// <summary>
        /// Bitmask of the checkboxes: 1 ArticleID, 2 ArticleNumber, 4 ArticleName, 8 RegDate, 16
        /// MadeDate, 32 ExpireDate, 64 BatchID, 128 Manufacturer.
        /// </summary>
        private int MaterialData;

        private IContainer components;
        private OpusLabel lblMaterial;
        private OpusTextBox txtMaterial;
        private OpusTextBox txtForing;
        private OpusLabel lblForing;
        private OpusTextBox txtBonding;
        private OpusLabel lblBonding;
        private OpusTextBox txtEts;
        private OpusLabel lblEts;
        private OpusTextBox txtSement;
        private OpusLabel lblSement;
        private OpusButton cmdOK;
        private OpusCheckBox chkArticleID;
        private OpusCheckBox chkArticleName;
        private OpusCheckBox chkRegDate;
        private OpusCheckBox chkMadeDate;
        private OpusCheckBox chkExpireDate;
        private OpusCheckBox chkBatchID;
        private OpusCheckBox chkManufacturer;
        private OpusCheckBox chkArticleNumber;
        private OpusGroupBox grpbox1;
        private OpusGroupBox grpbox2;

        public frmMaterialToolbox()
        {
            // Must be set before InitializeComponent, because the designer's Text assignments and
            // InitData's updates both raise the wired change events.
            this.loadingData = true;
            this.InitializeComponent();
            this.InitData();
            this.Translate();
            this.loadingData = false;
        }

        private void InitData()
        {
            object value = OpusGlobal.Instance().MainWebService.GetRegSetting(OpusGlobal.Instance().ActiveBusiness.ActorID, 215, SettingType.User);
            object Value = OpusGlobal.Instance().MainWebService.GetRegSetting(OpusGlobal.Instance().ActiveBusiness.ActorID, 216, SettingType.User);

            // With no stored order, "42315" fills Material=4, Foring=2, Bonding=3, Ets=1,
            // Sement=5.
            if (value == null)
                value = "42315";
            // The default 2+4+8+128 = 142 checks ArticleNumber, ArticleName, RegDate and
            // Manufacturer; a stored value that is not an integer makes int.Parse throw.
            if (Value == null)
                this.MaterialData = 2 + 4 + 8 + 128;
            else
                this.MaterialData = int.Parse(Value.ToString());

            // Each box takes the character at its position, so a stored string shorter than five
            // characters makes Substring throw.
            this.txtMaterial.Text = value.ToString().Substring(0, 1);
            this.txtForing.Text = value.ToString().Substring(1, 1);
            this.txtBonding.Text = value.ToString().Substring(2, 1);
            this.txtEts.Text = value.ToString().Substring(3, 1);
            this.txtSement.Text = value.ToString().Substring(4, 1);

            // Boxes are only ever set to checked here; the designer leaves them all unchecked, so
            // the result matches the mask.
            if ((this.MaterialData & 1) > 0)
                this.chkArticleID.Checked = true;
            if ((this.MaterialData & 2) > 0)
                this.chkArticleNumber.Checked = true;
            if ((this.MaterialData & 4) > 0)
                this.chkArticleName.Checked = true;
            if ((this.MaterialData & 8) > 0)
                this.chkRegDate.Checked = true;
            if ((this.MaterialData & 16) > 0)
                this.chkMadeDate.Checked = true;
            if ((this.MaterialData & 32) > 0)
                this.chkExpireDate.Checked = true;
            if ((this.MaterialData & 64) > 0)
                this.chkBatchID.Checked = true;
            if ((this.MaterialData & 128) > 0)
                this.chkManufacturer.Checked = true;
        }

        private void TextChanged(object sender, EventArgs e)
        {
            if (!this.loadingData)
            {
                int tmpTal;
                // A parsed digit clears any other box holding the same text. For example, typing 1
                // in Bonding while Material shows 1 empties Material. Clearing raises TextChanged
                // again, but empty text fails TryParse and its zero length skips the message, so
                // the change does not cascade. Non-empty text that isn't a number shows an
                // information message.
                if (int.TryParse(((OpusTextBox)sender).Text, out tmpTal))
                {
                    if (((OpusTextBox)sender) != this.txtMaterial && tmpTal.ToString() == this.txtMaterial.Text)
                        this.txtMaterial.Text = "";
                    if (((OpusTextBox)sender) != this.txtForing && tmpTal.ToString() == this.txtForing.Text)
                        this.txtForing.Text = "";
                    if (((OpusTextBox)sender) != this.txtBonding && tmpTal.ToString() == this.txtBonding.Text)
                        this.txtBonding.Text = "";
                    if (((OpusTextBox)sender) != this.txtEts && tmpTal.ToString() == this.txtEts.Text)
                        this.txtEts.Text = "";
                    if (((OpusTextBox)sender) != this.txtSement && tmpTal.ToString() == this.txtSement.Text)
                        this.txtSement.Text = "";
                }
                else if (((OpusTextBox)sender).Text.Length > 0)
                    UserMessage.ShowInformation("Man kan endast skriva siffror i detta fält");
            }
        }

        private void chk_CheckedChanged(object sender, EventArgs e)
        {
            if (!this.loadingData)
            {
                // The mask is rebuilt from all eight boxes rather than toggling one bit, so it
                // always equals the current checkbox state whichever box fired.
                this.MaterialData = 0;
                if (chkArticleID.Checked) this.MaterialData += 1;
                if (chkArticleNumber.Checked) this.MaterialData += 2;
                if (chkArticleName.Checked) this.MaterialData += 4;
                if (chkRegDate.Checked) this.MaterialData += 8;
                if (chkMadeDate.Checked) this.MaterialData += 16;
                if (chkExpireDate.Checked) this.MaterialData += 32;
                if (chkBatchID.Checked) this.MaterialData += 64;
                if (chkManufacturer.Checked) this.MaterialData += 128;
            }
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            // Uses the same box order InitData reads back by position.
            string strOrder = this.txtMaterial.Text + this.txtForing.Text + this.txtBonding.Text + this.txtEts.Text + this.txtSement.Text;

            // Every box accepts at most one character, so a length of 5 means all boxes are
            // filled. Only then are both settings saved and the form disposed; otherwise the form
            // stays open with a message.
            if (strOrder.Length == 5)
            {
                OpusGlobal.Instance().MainWebService.UpdateRegSetting(OpusGlobal.Instance().ActiveBusiness.ActorID, 215, SettingType.User, strOrder);
                OpusGlobal.Instance().MainWebService.UpdateRegSetting(OpusGlobal.Instance().ActiveBusiness.ActorID, 216, SettingType.User, this.MaterialData.ToString());
                this.Dispose();
            }
            else
            {
                UserMessage.ShowInformation("Du måste fylla i siffror i alla rutor under ordningsföljd");
            }
        }

        /// <summary>
        /// Runs after InitData and replaces the designer's fixed captions with resource strings.
        /// </summary>
        private void Translate()
        {
            this.Text = Properties.Resources.MaterialSettings;
            this.grpbox1.Text = Properties.Resources.MaterialOrder;
            this.grpbox2.Text = Properties.Resources.MaterialData;
            this.lblMaterial.Text = Properties.Resources.frmMaterials_Tab_Material;
            this.lblForing.Text = Properties.Resources.frmMaterials_Tab_Liner;
            this.lblBonding.Text = Properties.Resources.frmMaterial_Tab_Bonding;
            this.lblEts.Text = Properties.Resources.frmMaterial_Tab_Etch;
            this.lblSement.Text = Properties.Resources.frmMaterials_Tab_Cement;
            this.chkArticleID.Text = Properties.Resources.frmMaterialArticleIDHeader;
            this.chkArticleNumber.Text = Properties.Resources.frmMaterialArticleNumberHeader;
            this.chkArticleName.Text = Properties.Resources.frmMaterialArticleNameHeader;
            this.chkRegDate.Text = Properties.Resources.frmMaterialOpusRegDateHeader;
            this.chkMadeDate.Text = Properties.Resources.frmMaterialManufacturingDateHeader;
            this.chkExpireDate.Text = Properties.Resources.frmMaterialExpireDateHeader;
            this.chkBatchID.Text = Properties.Resources.frmMaterialBatchIDHeader;
            this.chkManufacturer.Text = Properties.Resources.frmMaterialManufacturerHeader;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
                this.components.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>
        /// Each order box has MaxLength 1 and is wired to TextChanged, and every checkbox is wired
        /// to chk_CheckedChanged. The inherited errorProvider is set to leave these boxes
        /// unvalidated and allow them to be empty.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblMaterial = new OPUS.UI.General.OpusLabel();
            this.txtMaterial = new OPUS.UI.General.OpusTextBox();
            this.txtForing = new OPUS.UI.General.OpusTextBox();
            this.lblForing = new OPUS.UI.General.OpusLabel();
            this.txtBonding = new OPUS.UI.General.OpusTextBox();
            this.lblBonding = new OPUS.UI.General.OpusLabel();
            this.txtEts = new OPUS.UI.General.OpusTextBox();
            this.lblEts = new OPUS.UI.General.OpusLabel();
            this.txtSement = new OPUS.UI.General.OpusTextBox();
            this.lblSement = new OPUS.UI.General.OpusLabel();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.chkArticleID = new OPUS.UI.General.OpusCheckBox();
            this.chkArticleName = new OPUS.UI.General.OpusCheckBox();
            this.chkRegDate = new OPUS.UI.General.OpusCheckBox();
            this.chkMadeDate = new OPUS.UI.General.OpusCheckBox();
            this.chkExpireDate = new OPUS.UI.General.OpusCheckBox();
            this.chkBatchID = new OPUS.UI.General.OpusCheckBox();
            this.chkManufacturer = new OPUS.UI.General.OpusCheckBox();
            this.chkArticleNumber = new OPUS.UI.General.OpusCheckBox();
            this.grpbox1 = new OPUS.UI.General.OpusGroupBox();
            this.grpbox2 = new OPUS.UI.General.OpusGroupBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpbox1.SuspendLayout();
            this.grpbox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblMaterial
            // 
            this.lblMaterial.AutoSize = true;
            this.lblMaterial.Location = new System.Drawing.Point(8, 25);
            this.lblMaterial.Name = "lblMaterial";
            this.lblMaterial.Size = new System.Drawing.Size(47, 13);
            this.lblMaterial.TabIndex = 0;
            this.lblMaterial.Text = "Material:";
            // 
            // txtMaterial
            // 
            this.errorProvider.SetAllowEmpty(this.txtMaterial, true);
            this.errorProvider.SetFieldType(this.txtMaterial, OPUS.UI.General.FieldType.NoValidate);
            this.txtMaterial.Location = new System.Drawing.Point(105, 22);
            this.txtMaterial.MaxLength = 1;
            this.errorProvider.SetMaxSize(this.txtMaterial, 0);
            this.errorProvider.SetMinSize(this.txtMaterial, 0);
            this.txtMaterial.Name = "txtMaterial";
            this.txtMaterial.Size = new System.Drawing.Size(16, 20);
            this.txtMaterial.TabIndex = 1;
            this.txtMaterial.Text = "1";
            this.txtMaterial.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // txtForing
            // 
            this.errorProvider.SetAllowEmpty(this.txtForing, true);
            this.errorProvider.SetFieldType(this.txtForing, OPUS.UI.General.FieldType.NoValidate);
            this.txtForing.Location = new System.Drawing.Point(105, 47);
            this.txtForing.MaxLength = 1;
            this.errorProvider.SetMaxSize(this.txtForing, 0);
            this.errorProvider.SetMinSize(this.txtForing, 0);
            this.txtForing.Name = "txtForing";
            this.txtForing.Size = new System.Drawing.Size(16, 20);
            this.txtForing.TabIndex = 3;
            this.txtForing.Text = "2";
            this.txtForing.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // lblForing
            // 
            this.lblForing.AutoSize = true;
            this.lblForing.Location = new System.Drawing.Point(8, 50);
            this.lblForing.Name = "lblForing";
            this.lblForing.Size = new System.Drawing.Size(39, 13);
            this.lblForing.TabIndex = 2;
            this.lblForing.Text = "Foring:";
            // 
            // txtBonding
            // 
            this.errorProvider.SetAllowEmpty(this.txtBonding, true);
            this.errorProvider.SetFieldType(this.txtBonding, OPUS.UI.General.FieldType.NoValidate);
            this.txtBonding.Location = new System.Drawing.Point(105, 72);
            this.txtBonding.MaxLength = 1;
            this.errorProvider.SetMaxSize(this.txtBonding, 0);
            this.errorProvider.SetMinSize(this.txtBonding, 0);
            this.txtBonding.Name = "txtBonding";
            this.txtBonding.Size = new System.Drawing.Size(16, 20);
            this.txtBonding.TabIndex = 5;
            this.txtBonding.Text = "3";
            this.txtBonding.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // lblBonding
            // 
            this.lblBonding.AutoSize = true;
            this.lblBonding.Location = new System.Drawing.Point(8, 75);
            this.lblBonding.Name = "lblBonding";
            this.lblBonding.Size = new System.Drawing.Size(49, 13);
            this.lblBonding.TabIndex = 4;
            this.lblBonding.Text = "Bonding:";
            // 
            // txtEts
            // 
            this.errorProvider.SetAllowEmpty(this.txtEts, true);
            this.errorProvider.SetFieldType(this.txtEts, OPUS.UI.General.FieldType.NoValidate);
            this.txtEts.Location = new System.Drawing.Point(105, 97);
            this.txtEts.MaxLength = 1;
            this.errorProvider.SetMaxSize(this.txtEts, 0);
            this.errorProvider.SetMinSize(this.txtEts, 0);
            this.txtEts.Name = "txtEts";
            this.txtEts.Size = new System.Drawing.Size(16, 20);
            this.txtEts.TabIndex = 7;
            this.txtEts.Text = "4";
            this.txtEts.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // lblEts
            // 
            this.lblEts.AutoSize = true;
            this.lblEts.Location = new System.Drawing.Point(8, 100);
            this.lblEts.Name = "lblEts";
            this.lblEts.Size = new System.Drawing.Size(42, 13);
            this.lblEts.TabIndex = 6;
            this.lblEts.Text = "Syreets";
            // 
            // txtSement
            // 
            this.errorProvider.SetAllowEmpty(this.txtSement, true);
            this.errorProvider.SetFieldType(this.txtSement, OPUS.UI.General.FieldType.NoValidate);
            this.txtSement.Location = new System.Drawing.Point(105, 122);
            this.txtSement.MaxLength = 1;
            this.errorProvider.SetMaxSize(this.txtSement, 0);
            this.errorProvider.SetMinSize(this.txtSement, 0);
            this.txtSement.Name = "txtSement";
            this.txtSement.Size = new System.Drawing.Size(16, 20);
            this.txtSement.TabIndex = 9;
            this.txtSement.Text = "5";
            this.txtSement.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // lblSement
            // 
            this.lblSement.AutoSize = true;
            this.lblSement.Location = new System.Drawing.Point(8, 125);
            this.lblSement.Name = "lblSement";
            this.lblSement.Size = new System.Drawing.Size(46, 13);
            this.lblSement.TabIndex = 8;
            this.lblSement.Text = "Sement:";
            // 
            // cmdOK
            // 
            this.cmdOK.DockingControl = null;
            this.cmdOK.Location = new System.Drawing.Point(241, 215);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(75, 23);
            this.cmdOK.TabIndex = 11;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = true;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // chkArticleID
            // 
            this.chkArticleID.AutoSize = true;
            this.chkArticleID.DockingControl = null;
            this.chkArticleID.Location = new System.Drawing.Point(6, 25);
            this.chkArticleID.Name = "chkArticleID";
            this.chkArticleID.Size = new System.Drawing.Size(69, 17);
            this.chkArticleID.TabIndex = 19;
            this.chkArticleID.Text = "Artikel ID";
            this.chkArticleID.UseVisualStyleBackColor = true;
            this.chkArticleID.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // chkArticleName
            // 
            this.chkArticleName.AutoSize = true;
            this.chkArticleName.DockingControl = null;
            this.chkArticleName.Location = new System.Drawing.Point(6, 75);
            this.chkArticleName.Name = "chkArticleName";
            this.chkArticleName.Size = new System.Drawing.Size(83, 17);
            this.chkArticleName.TabIndex = 20;
            this.chkArticleName.Text = "ArtikelNamn";
            this.chkArticleName.UseVisualStyleBackColor = true;
            this.chkArticleName.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // chkRegDate
            // 
            this.chkRegDate.AutoSize = true;
            this.chkRegDate.DockingControl = null;
            this.chkRegDate.Location = new System.Drawing.Point(6, 100);
            this.chkRegDate.Name = "chkRegDate";
            this.chkRegDate.Size = new System.Drawing.Size(108, 17);
            this.chkRegDate.TabIndex = 21;
            this.chkRegDate.Text = "Opus.Reg.Datum";
            this.chkRegDate.UseVisualStyleBackColor = true;
            this.chkRegDate.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // chkMadeDate
            // 
            this.chkMadeDate.AutoSize = true;
            this.chkMadeDate.DockingControl = null;
            this.chkMadeDate.Location = new System.Drawing.Point(6, 125);
            this.chkMadeDate.Name = "chkMadeDate";
            this.chkMadeDate.Size = new System.Drawing.Size(114, 17);
            this.chkMadeDate.TabIndex = 22;
            this.chkMadeDate.Text = "Tillverkningsdatum";
            this.chkMadeDate.UseVisualStyleBackColor = true;
            this.chkMadeDate.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // chkExpireDate
            // 
            this.chkExpireDate.AutoSize = true;
            this.chkExpireDate.DockingControl = null;
            this.chkExpireDate.Location = new System.Drawing.Point(6, 150);
            this.chkExpireDate.Name = "chkExpireDate";
            this.chkExpireDate.Size = new System.Drawing.Size(95, 17);
            this.chkExpireDate.TabIndex = 23;
            this.chkExpireDate.Text = "Utgångsdatum";
            this.chkExpireDate.UseVisualStyleBackColor = true;
            this.chkExpireDate.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // chkBatchID
            // 
            this.chkBatchID.AutoSize = true;
            this.chkBatchID.DockingControl = null;
            this.chkBatchID.Location = new System.Drawing.Point(6, 175);
            this.chkBatchID.Name = "chkBatchID";
            this.chkBatchID.Size = new System.Drawing.Size(65, 17);
            this.chkBatchID.TabIndex = 24;
            this.chkBatchID.Text = "BatchID";
            this.chkBatchID.UseVisualStyleBackColor = true;
            this.chkBatchID.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // chkManufacturer
            // 
            this.chkManufacturer.AutoSize = true;
            this.chkManufacturer.DockingControl = null;
            this.chkManufacturer.Location = new System.Drawing.Point(6, 200);
            this.chkManufacturer.Name = "chkManufacturer";
            this.chkManufacturer.Size = new System.Drawing.Size(75, 17);
            this.chkManufacturer.TabIndex = 25;
            this.chkManufacturer.Text = "Tillverkare";
            this.chkManufacturer.UseVisualStyleBackColor = true;
            this.chkManufacturer.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // chkArticleNumber
            // 
            this.chkArticleNumber.AutoSize = true;
            this.chkArticleNumber.DockingControl = null;
            this.chkArticleNumber.Location = new System.Drawing.Point(6, 50);
            this.chkArticleNumber.Name = "chkArticleNumber";
            this.chkArticleNumber.Size = new System.Drawing.Size(94, 17);
            this.chkArticleNumber.TabIndex = 27;
            this.chkArticleNumber.Text = "ArtikelNummer";
            this.chkArticleNumber.UseVisualStyleBackColor = true;
            this.chkArticleNumber.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // grpbox1
            // 
            this.grpbox1.Controls.Add(this.lblMaterial);
            this.grpbox1.Controls.Add(this.txtMaterial);
            this.grpbox1.Controls.Add(this.lblForing);
            this.grpbox1.Controls.Add(this.txtForing);
            this.grpbox1.Controls.Add(this.lblBonding);
            this.grpbox1.Controls.Add(this.txtBonding);
            this.grpbox1.Controls.Add(this.lblEts);
            this.grpbox1.Controls.Add(this.txtEts);
            this.grpbox1.Controls.Add(this.lblSement);
            this.grpbox1.Controls.Add(this.txtSement);
            this.grpbox1.Location = new System.Drawing.Point(164, 12);
            this.grpbox1.Name = "grpbox1";
            this.grpbox1.Size = new System.Drawing.Size(152, 158);
            this.grpbox1.TabIndex = 28;
            this.grpbox1.TabStop = false;
            this.grpbox1.Text = "Ordningsföljd";
            // 
            // grpbox2
            // 
            this.grpbox2.Controls.Add(this.chkArticleID);
            this.grpbox2.Controls.Add(this.chkArticleName);
            this.grpbox2.Controls.Add(this.chkArticleNumber);
            this.grpbox2.Controls.Add(this.chkRegDate);
            this.grpbox2.Controls.Add(this.chkMadeDate);
            this.grpbox2.Controls.Add(this.chkExpireDate);
            this.grpbox2.Controls.Add(this.chkManufacturer);
            this.grpbox2.Controls.Add(this.chkBatchID);
            this.grpbox2.Location = new System.Drawing.Point(12, 12);
            this.grpbox2.Name = "grpbox2";
            this.grpbox2.Size = new System.Drawing.Size(146, 226);
            this.grpbox2.TabIndex = 29;
            this.grpbox2.TabStop = false;
            this.grpbox2.Text = "Materialdata";
            // 
            // frmMaterialToolbox
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(327, 250);
            this.Controls.Add(this.grpbox2);
            this.Controls.Add(this.grpbox1);
            this.Controls.Add(this.cmdOK);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmMaterialToolbox";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "MaterialSettings";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpbox1.ResumeLayout(false);
            this.grpbox1.PerformLayout();
            this.grpbox2.ResumeLayout(false);
            this.grpbox2.PerformLayout();
            this.ResumeLayout(false);

        }
    }
}
