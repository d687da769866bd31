using System;
using System.Drawing;
using System.Windows.Forms;

using OPUS.UI.General;

using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
    internal class frmTreatment
        :
        OPUS.UI.General.frmBase
    {
        #region public events
        public event EventHandler Cancel_Click;
        public event EventHandler OK_Click;
        public event EventHandler PriceList_SelectedIndexChanged;
        public event EventHandler Surface_SelectedIndexChanged;
        #endregion public events

        #region raise events
        private void cmdCancel_Click(object sender, EventArgs e)
        {
            try { Cancel_Click(sender, e); }
            catch (Exception ex) { HandleError(ex); }
        }
        private void cmdOK_Click(object sender, EventArgs e)
        {
            try { OK_Click(sender, e); }
            catch (Exception ex) { HandleError(ex); }
        }
        private void cboPriceList_SelectedIndexChanged(object sender, EventArgs e)
        {
            try { PriceList_SelectedIndexChanged(sender, e); }
            catch (Exception ex) { HandleError(ex); }
        }
        private void cboSurface_SelectedIndexChanged(object sender, EventArgs e)
        {
            try { Surface_SelectedIndexChanged(sender, e); }
            catch (Exception ex) { HandleError(ex); }
        }
        public event EventHandler Rate_Click;
        private void optRate_Click(object sender, EventArgs e)
        {
            try { Rate_Click(sender, e); }
            catch (Exception ex) { HandleError(ex); }
        }
        #endregion raise events

        #region constructors and destructor
        public frmTreatment()
            :
            base()
        {
            this.InitializeComponent();
            Translate();
        }
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null)) { components.Dispose(); }
            base.Dispose(disposing);
        }
        #endregion constructors and destructor

        #region protected methods
        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.cmdOK = new OPUS.UI.General.OpusButton();

            this.cboPriceList = new OPUS.UI.General.OpusComboBox();
            this.lblPriceList = new OPUS.UI.General.OpusLabel();

            this.cboSurface = new OPUS.UI.General.OpusComboBox();
            this.lblSurface = new OPUS.UI.General.OpusLabel();

            this.grpPrice = new OPUS.UI.General.OpusGroupBox();

            this.cboMinutes = new OPUS.UI.General.OpusComboBox();
            this.lblMinutes = new OPUS.UI.General.OpusLabel();
            this.cboTimedebt = new OPUS.UI.General.OpusComboBox();
            this.optTime = new System.Windows.Forms.RadioButton();

            this.lblOwn = new OPUS.UI.General.OpusLabel();
            this.optOwn = new System.Windows.Forms.RadioButton();
            this.lblHigh = new OPUS.UI.General.OpusLabel();
            this.optHigh = new System.Windows.Forms.RadioButton();
            this.lblMiddle = new OPUS.UI.General.OpusLabel();
            this.optMiddle = new System.Windows.Forms.RadioButton();
            this.lblLow = new OPUS.UI.General.OpusLabel();
            this.optLow = new System.Windows.Forms.RadioButton();

            this.cboNoOf = new OPUS.UI.General.OpusComboBox();
            this.lblNoOf = new OPUS.UI.General.OpusLabel();

            this.lblAmount = new OPUS.UI.General.OpusLabel();
            this.txtAmount = new OPUS.UI.General.OpusTextBox();

            this.lblTreatmentCaption = new OPUS.UI.General.OpusLabel();
            this.lblTreatment = new OPUS.UI.General.OpusLabel();

            this.grpPrice.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right))); this.cmdCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.Tariff);
            this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCancel.Location = new System.Drawing.Point(212, 302);
            this.cmdCancel.Name = "cmdCancel";
            this.permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.None);
            this.cmdCancel.Size = new System.Drawing.Size(76, 24);
            this.cmdCancel.TabIndex = 28;
            this.cmdCancel.Text = "&Cancel";
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right))); this.cmdOK.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdOK, OPUS.Main.Entity.Tariff);
            this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdOK.Location = new System.Drawing.Point(131, 302);
            this.cmdOK.Name = "cmdOK";
            this.permissionProvider.SetPermission(this.cmdOK, OPUS.Main.Permission.None);
            this.cmdOK.Size = new System.Drawing.Size(76, 24);
            this.cmdOK.TabIndex = 27;
            this.cmdOK.Text = "OK";
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cboPriceList
            // 
            this.errorProvider.SetAllowEmpty(this.cboPriceList, true);
            this.cboPriceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboPriceList, OPUS.UI.General.FieldType.Text);
            this.cboPriceList.Location = new System.Drawing.Point(97, 32);
            this.errorProvider.SetMaxSize(this.cboPriceList, 0);
            this.errorProvider.SetMinSize(this.cboPriceList, 0);
            this.cboPriceList.Name = "cboPriceList";
            this.cboPriceList.Size = new System.Drawing.Size(190, 21);
            this.cboPriceList.TabIndex = 30;
            this.cboPriceList.SelectedIndexChanged += new System.EventHandler(this.cboPriceList_SelectedIndexChanged);
            // 
            // lblPriceList
            // 
            this.lblPriceList.Location = new System.Drawing.Point(12, 36);
            this.lblPriceList.Name = "lblPriceList";
            this.lblPriceList.Size = new System.Drawing.Size(77, 15);
            this.lblPriceList.TabIndex = 31;
            this.lblPriceList.Text = "PriceList:";
            // 
            // cboSurface
            // 
            this.errorProvider.SetAllowEmpty(this.cboSurface, true);
            this.cboSurface.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboSurface, OPUS.UI.General.FieldType.Text);
            this.cboSurface.Location = new System.Drawing.Point(97, 57);
            this.errorProvider.SetMaxSize(this.cboSurface, 0);
            this.errorProvider.SetMinSize(this.cboSurface, 0);
            this.cboSurface.Name = "cboSurface";
            this.cboSurface.Size = new System.Drawing.Size(62, 21);
            this.cboSurface.TabIndex = 32;
            this.cboSurface.SelectedIndexChanged += new System.EventHandler(this.cboSurface_SelectedIndexChanged);
            // 
            // lblSurface
            // 
            this.lblSurface.Location = new System.Drawing.Point(12, 59);
            this.lblSurface.Name = "lblSurface";
            this.lblSurface.Size = new System.Drawing.Size(77, 15);
            this.lblSurface.TabIndex = 33;
            this.lblSurface.Text = "Surface:";
            // 
            // grpPrice
            // 
            this.grpPrice.Controls.Add(this.cboMinutes); this.grpPrice.Controls.Add(this.lblMinutes);
            this.grpPrice.Controls.Add(this.cboTimedebt);
            this.grpPrice.Controls.Add(this.optTime);
            this.grpPrice.Controls.Add(this.lblOwn);
            this.grpPrice.Controls.Add(this.optOwn);
            this.grpPrice.Controls.Add(this.lblHigh);
            this.grpPrice.Controls.Add(this.optHigh);
            this.grpPrice.Controls.Add(this.lblMiddle);
            this.grpPrice.Controls.Add(this.optMiddle);
            this.grpPrice.Controls.Add(this.lblLow);
            this.grpPrice.Controls.Add(this.optLow);
            this.grpPrice.Location = new System.Drawing.Point(12, 111);
            this.grpPrice.Name = "grpPrice";
            this.grpPrice.Size = new System.Drawing.Size(274, 156);
            this.grpPrice.TabIndex = 34;
            this.grpPrice.TabStop = false;
            this.grpPrice.Text = "Price";
            // 
            // cboMinutes
            // 
            this.errorProvider.SetAllowEmpty(this.cboMinutes, true);
            this.cboMinutes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboMinutes.Enabled = false;
            this.errorProvider.SetFieldType(this.cboMinutes, OPUS.UI.General.FieldType.Text);
            this.cboMinutes.Location = new System.Drawing.Point(203, 107);
            this.errorProvider.SetMaxSize(this.cboMinutes, 0);
            this.errorProvider.SetMinSize(this.cboMinutes, 0);
            this.cboMinutes.Name = "cboMinutes";
            this.cboMinutes.Size = new System.Drawing.Size(62, 21);
            this.cboMinutes.TabIndex = 35;
            // 
            // lblMinutes
            // 
            this.lblMinutes.Location = new System.Drawing.Point(99, 110);
            this.lblMinutes.Name = "lblMinutes";
            this.lblMinutes.Size = new System.Drawing.Size(100, 15);
            this.lblMinutes.TabIndex = 36;
            this.lblMinutes.Text = "Minutes:";
            this.lblMinutes.TextAlign = ContentAlignment.TopRight;
            // 
            // cboTimedebt
            // 
            this.errorProvider.SetAllowEmpty(this.cboTimedebt, true);
            this.cboTimedebt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTimedebt.Enabled = false;
            this.errorProvider.SetFieldType(this.cboTimedebt, OPUS.UI.General.FieldType.Text);
            this.cboTimedebt.Location = new System.Drawing.Point(11, 129);
            this.errorProvider.SetMaxSize(this.cboTimedebt, 0);
            this.errorProvider.SetMinSize(this.cboTimedebt, 0);
            this.cboTimedebt.Name = "cboTimedebt";
            this.cboTimedebt.Size = new System.Drawing.Size(254, 21);
            this.cboTimedebt.TabIndex = 34;
            // 
            // optTime
            // 
            this.optTime.Location = new System.Drawing.Point(12, 109);
            this.optTime.Name = "optTime";
            this.optTime.Size = new System.Drawing.Size(78, 20);
            this.optTime.TabIndex = 33;
            this.optTime.Text = "Timedebt";
            this.optTime.Click += new System.EventHandler(this.optRate_Click);
            // 
            // lblOwn
            // 
            this.lblOwn.BorderStyle = BorderStyle.Fixed3D;
            this.lblOwn.Location = new System.Drawing.Point(111, 75);
            this.lblOwn.Name = "lblOwn";
            this.lblOwn.Size = new System.Drawing.Size(97, 16);
            this.lblOwn.TabIndex = 32;
            // 
            // optOwn
            // 
            this.optOwn.Location = new System.Drawing.Point(11, 75);
            this.optOwn.Name = "optOwn";
            this.optOwn.Size = new System.Drawing.Size(78, 20);
            this.optOwn.TabIndex = 31;
            this.optOwn.Text = "Own";
            this.optOwn.Click += new System.EventHandler(this.optRate_Click);
            // 
            // lblHigh
            // 
            this.lblHigh.BorderStyle = BorderStyle.Fixed3D;
            this.lblHigh.Location = new System.Drawing.Point(111, 55);
            this.lblHigh.Name = "lblHigh";
            this.lblHigh.Size = new System.Drawing.Size(97, 16);
            this.lblHigh.TabIndex = 30;
            // 
            // optHigh
            // 
            this.optHigh.Location = new System.Drawing.Point(11, 55);
            this.optHigh.Name = "optHigh";
            this.optHigh.Size = new System.Drawing.Size(78, 20);
            this.optHigh.TabIndex = 29;
            this.optHigh.Text = "High";
            this.optHigh.Click += new System.EventHandler(this.optRate_Click);
            // 
            // lblMiddle
            // 
            this.lblMiddle.BorderStyle = BorderStyle.Fixed3D;
            this.lblMiddle.Location = new System.Drawing.Point(111, 35);
            this.lblMiddle.Name = "lblMiddle";
            this.lblMiddle.Size = new System.Drawing.Size(97, 16);
            this.lblMiddle.TabIndex = 28;
            // 
            // optMiddle
            // 
            this.optMiddle.Location = new System.Drawing.Point(11, 35);
            this.optMiddle.Name = "optMiddle";
            this.optMiddle.Size = new System.Drawing.Size(78, 20);
            this.optMiddle.TabIndex = 27;
            this.optMiddle.Text = "Middle";
            this.optMiddle.Click += new System.EventHandler(this.optRate_Click);
            // 
            // lblLow
            // 
            this.lblLow.BorderStyle = BorderStyle.Fixed3D;
            this.lblLow.Location = new System.Drawing.Point(111, 15);
            this.lblLow.Name = "lblLow";
            this.lblLow.Size = new System.Drawing.Size(97, 16);
            this.lblLow.TabIndex = 26;
            // 
            // optLow
            // 
            this.optLow.Location = new System.Drawing.Point(11, 15);
            this.optLow.Name = "optLow";
            this.optLow.Size = new System.Drawing.Size(78, 20);
            this.optLow.TabIndex = 0;
            this.optLow.Text = "Low";
            this.optLow.Click += new System.EventHandler(this.optRate_Click);
            // 
            // cboNoOf
            // 
            this.errorProvider.SetAllowEmpty(this.cboNoOf, true);
            this.cboNoOf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboNoOf, OPUS.UI.General.FieldType.Text);
            this.cboNoOf.Location = new System.Drawing.Point(97, 83);
            this.errorProvider.SetMaxSize(this.cboNoOf, 0);
            this.errorProvider.SetMinSize(this.cboNoOf, 0);
            this.cboNoOf.Name = "cboNoOf";
            this.cboNoOf.Size = new System.Drawing.Size(62, 21);
            this.cboNoOf.TabIndex = 35;
            // 
            // lblNoOf
            // 
            this.lblNoOf.Location = new System.Drawing.Point(12, 84);
            this.lblNoOf.Name = "lblNoOf";
            this.lblNoOf.Size = new System.Drawing.Size(77, 15);
            this.lblNoOf.TabIndex = 36;
            this.lblNoOf.Text = "Number of:";
            // 
            // lblAmount
            // 
            this.lblAmount.Location = new System.Drawing.Point(13, 276);
            this.lblAmount.Name = "lblAmount";
            this.lblAmount.Size = new System.Drawing.Size(160, 15);
            this.lblAmount.TabIndex = 37;
            this.lblAmount.Text = "Amount:";
            this.lblAmount.TextAlign = ContentAlignment.TopRight;
            // 
            // txtAmount
            // 
            this.errorProvider.SetAllowEmpty(this.txtAmount, false);
            this.errorProvider.SetFieldType(this.txtAmount, OPUS.UI.General.FieldType.Currency);
            this.errorProvider.SetIconAlignment(this.txtAmount, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtAmount.Location = new System.Drawing.Point(181, 272);
            this.errorProvider.SetMaxSize(this.txtAmount, 1440);
            this.errorProvider.SetMinSize(this.txtAmount, 5);
            this.txtAmount.Name = "txtAmount";
            this.txtAmount.Size = new System.Drawing.Size(105, 20);
            this.txtAmount.TabIndex = 38;
            this.txtAmount.Text = "";
            // 
            // lblTreatmentCaption
            // 
            this.lblTreatmentCaption.Location = new System.Drawing.Point(12, 10);
            this.lblTreatmentCaption.Name = "lblTreatmentCaption";
            this.lblTreatmentCaption.Size = new System.Drawing.Size(77, 15);
            this.lblTreatmentCaption.TabIndex = 39;
            this.lblTreatmentCaption.Text = "Treatment:";
            // 
            // lblTreatment
            // 
            this.lblTreatment.BorderStyle = BorderStyle.Fixed3D;
            this.lblTreatment.Location = new System.Drawing.Point(97, 10);
            this.lblTreatment.Name = "lblTreatment";
            this.lblTreatment.Size = new System.Drawing.Size(188, 16);
            this.lblTreatment.TabIndex = 40;
            // 
            // frmTreatment
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(296, 333);
            this.Controls.Add(this.lblTreatment);
            this.Controls.Add(this.lblTreatmentCaption);
            this.Controls.Add(this.txtAmount);
            this.Controls.Add(this.lblAmount);
            this.Controls.Add(this.cboNoOf); this.Controls.Add(this.lblNoOf);
            this.Controls.Add(this.grpPrice);
            this.Controls.Add(this.cboSurface);
            this.Controls.Add(this.lblSurface);
            this.Controls.Add(this.cboPriceList);
            this.Controls.Add(this.lblPriceList);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmTreatment";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Treatment";
            this.grpPrice.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        #endregion Windows Form Designer generated code
        #endregion protected methods

        #region private methods
        private void Translate()
        {
            try
            {
                this.cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                this.cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;

                this.lblPriceList.Text = GetString("ResText_PriceList", "PriceList", false) + ":";
                this.lblSurface.Text = Properties.Resources.frmTreatment_lblSurface_Text + ":";

                this.grpPrice.Text = Properties.Resources.frmTreatment_grpPrice_Text;
                this.lblMinutes.Text = Properties.Resources.ResText_Minutes + ":";
                this.optTime.Text = Properties.Resources.frmTreatment_optTime_Text;
                this.optOwn.Text = Properties.Resources.ResText_Own;
                this.optHigh.Text = Properties.Resources.ResText_High;
                this.optMiddle.Text = Properties.Resources.ResText_Middle;
                this.optLow.Text = Properties.Resources.ResText_Low;

                this.lblNoOf.Text = Properties.Resources.frmTreatment_lblNoOf_Text + ":";
                this.lblAmount.Text = GetString("ResText_Amount", "Amount", false) + ":";

                this.lblTreatmentCaption.Text = GetString("ResText_Treatment", "Treatment", false) + ":";
                this.Text = GetString("ResText_Treatment", "Treatment", false);
            }
            catch { }
        }
        #endregion private methods

        #region private properties
        #region Windows Form Designer generated code
        public OPUS.UI.General.OpusButton cmdOK;
        public OPUS.UI.General.OpusButton cmdCancel;

        internal OpusComboBox cboPriceList;
        internal OpusLabel lblPriceList;

        internal OpusComboBox cboSurface;
        internal OpusLabel lblSurface;

        internal OpusGroupBox grpPrice;
        public RadioButton optLow;
        internal OpusLabel lblLow;
        public RadioButton optMiddle;
        public RadioButton optHigh;
        public RadioButton optOwn;
        internal OpusLabel lblHigh;
        internal OpusLabel lblOwn;
        internal OpusLabel lblMiddle;
        public RadioButton optTime;
        internal OpusComboBox cboTimedebt;
        internal OpusComboBox cboMinutes;
        internal OpusLabel lblMinutes;

        internal OpusLabel lblNoOf;
        internal OpusComboBox cboNoOf;

        internal OpusLabel lblAmount;
        internal OpusTextBox txtAmount;

        internal OpusLabel lblTreatmentCaption;
        internal OpusLabel lblTreatment;

        private System.ComponentModel.Container components = null;
        #endregion Windows Form Designer generated code
        #endregion private properties
    }
}
