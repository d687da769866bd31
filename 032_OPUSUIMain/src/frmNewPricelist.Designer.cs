namespace OPUS.UI.Main
{
	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Web;
	using System.Windows.Forms;
	
	using static OPUS.DataAccess.DBManager;
	using OPUS.UI.General;
	
	public partial class frmNewPricelist : OPUS.UI.General.frmBase
	{
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		private void InitializeComponent()
		{
			this.lblName = new OPUS.UI.General.OpusLabel();
			this.txtName = new OPUS.UI.General.OpusTextBox();
			this.lblStartDate = new OPUS.UI.General.OpusLabel();
			this.dtmStartDate = new OPUS.UI.General.OpusDateTimePicker();
			this.grpSource = new OPUS.UI.General.OpusGroupBox();
			this.txtRounding = new OPUS.UI.General.OpusTextBox();
			this.lblRounding = new OPUS.UI.General.OpusLabel();
			this.txtPercentIncrease = new OPUS.UI.General.OpusTextBox();
			this.cmbSourceList = new OPUS.UI.General.OpusComboBox();
			this.lblIncrease = new OPUS.UI.General.OpusLabel();
			this.lblSourceList = new OPUS.UI.General.OpusLabel();
			this.gprGeneral = new OPUS.UI.General.OpusGroupBox();
			this.cmdOk = new OPUS.UI.General.OpusButton();
			this.cmdCancel = new OPUS.UI.General.OpusButton();
			this.chkOpenPrices = new OPUS.UI.General.OpusCheckBox();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.grpSource.SuspendLayout();
			this.gprGeneral.SuspendLayout();
			this.SuspendLayout();
			// 
			// lblname
			// 
			this.lblName.BorderColor = System.Drawing.Color.Black;
			this.lblName.BorderWidth = 1;
			this.lblName.Location = new System.Drawing.Point(16, 19);
			this.lblName.Name = "lblName";
			this.lblName.Size = new System.Drawing.Size(144, 19);
			this.lblName.TabIndex = 0;
			this.lblName.Text = "Name:";
			// 
			// txtName
			// 
			this.errorProvider.SetAllowEmpty(this.txtName, true);
			this.txtName.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
			this.errorProvider.SetFieldType(this.txtName, OPUS.UI.General.FieldType.StringType);
			this.txtName.Location = new System.Drawing.Point(168, 16);
			this.errorProvider.SetMaxSize(this.txtName, 0);
			this.errorProvider.SetMinSize(this.txtName, 0);
			this.txtName.Name = "txtName";
			this.txtName.Size = new System.Drawing.Size(127, 20);
			this.txtName.TabIndex = 0;
			// 
			// lblStartDate
			// 
			this.lblStartDate.BorderColor = System.Drawing.Color.Black;
			this.lblStartDate.BorderWidth = 1;
			this.lblStartDate.Location = new System.Drawing.Point(16, 47);
			this.lblStartDate.Name = "lblStartDate";
			this.lblStartDate.Size = new System.Drawing.Size(144, 20);
			this.lblStartDate.TabIndex = 2;
			this.lblStartDate.Text = "Startdate:";
			// 
			// dtmStartDate
			// 
			this.dtmStartDate.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
			this.dtmStartDate.CalendarDimensions = new System.Drawing.Size(3, 2);
			this.dtmStartDate.Checked = false;
			this.dtmStartDate.Location = new System.Drawing.Point(168, 45);
			this.dtmStartDate.MaxDate = new System.DateTime(2030, 1, 1, 0, 0, 0, 0);
			this.dtmStartDate.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
			this.dtmStartDate.Name = "dtmStartDate";
			this.dtmStartDate.Size = new System.Drawing.Size(127, 20);
			this.dtmStartDate.TabIndex = 1;
			this.dtmStartDate.KeyDown += new System.Windows.Forms.KeyEventHandler(this.dtmStartDate_KeyDown);
			// 
			// grpSource
			// 
			this.grpSource.Controls.Add(this.txtRounding);
			this.grpSource.Controls.Add(this.lblRounding);
			this.grpSource.Controls.Add(this.txtPercentIncrease);
			this.grpSource.Controls.Add(this.cmbSourceList);
			this.grpSource.Controls.Add(this.lblIncrease);
			this.grpSource.Controls.Add(this.lblSourceList);
			this.grpSource.Location = new System.Drawing.Point(8, 82);
			this.grpSource.Name = "grpSource";
			this.grpSource.Size = new System.Drawing.Size(315, 112);
			this.grpSource.TabIndex = 1;
			this.grpSource.TabStop = false;
			this.grpSource.Text = "Source  for prices";
			// 
			// txtRounding
			// 
			this.errorProvider.SetAllowEmpty(this.txtRounding, true);
			this.txtRounding.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
			this.errorProvider.SetFieldType(this.txtRounding, OPUS.UI.General.FieldType.StringType);
			this.txtRounding.Location = new System.Drawing.Point(168, 81);
			this.errorProvider.SetMaxSize(this.txtRounding, 0);
			this.errorProvider.SetMinSize(this.txtRounding, 0);
			this.txtRounding.Name = "txtRounding";
			this.txtRounding.Size = new System.Drawing.Size(127, 20);
			this.txtRounding.TabIndex = 3;
			// 
			// lblRounding
			// 
			this.lblRounding.BorderColor = System.Drawing.Color.Black;
			this.lblRounding.BorderWidth = 1;
			this.lblRounding.Location = new System.Drawing.Point(16, 83);
			this.lblRounding.Name = "lblRounding";
			this.lblRounding.Size = new System.Drawing.Size(144, 18);
			this.lblRounding.TabIndex = 2;
			this.lblRounding.Text = "Rounding:";
			// 
			// txtPercentIncrease
			// 
			this.errorProvider.SetAllowEmpty(this.txtPercentIncrease, true);
			this.txtPercentIncrease.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
			this.errorProvider.SetFieldType(this.txtPercentIncrease, OPUS.UI.General.FieldType.StringType);
			this.txtPercentIncrease.Location = new System.Drawing.Point(168, 52);
			this.errorProvider.SetMaxSize(this.txtPercentIncrease, 0);
			this.errorProvider.SetMinSize(this.txtPercentIncrease, 0);
			this.txtPercentIncrease.Name = "txtPercentIncrease";
			this.txtPercentIncrease.Size = new System.Drawing.Size(127, 20);
			this.txtPercentIncrease.TabIndex = 1;
			// 
			// cmbSourceList
			// 
			this.errorProvider.SetAllowEmpty(this.cmbSourceList, true);
			this.cmbSourceList.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
			this.errorProvider.SetFieldType(this.cmbSourceList, OPUS.UI.General.FieldType.StringType);
			this.cmbSourceList.IntegralHeight = false;
			this.cmbSourceList.Location = new System.Drawing.Point(168, 23);
			this.errorProvider.SetMaxSize(this.cmbSourceList, 0);
			this.errorProvider.SetMinSize(this.cmbSourceList, 0);
			this.cmbSourceList.Name = "cmbSourceList";
			this.cmbSourceList.Size = new System.Drawing.Size(127, 21);
			this.cmbSourceList.TabIndex = 0;
			// 
			// lblIncrease
			// 
			this.lblIncrease.BorderColor = System.Drawing.Color.Black;
			this.lblIncrease.BorderWidth = 1;
			this.lblIncrease.Location = new System.Drawing.Point(16, 55);
			this.lblIncrease.Name = "lblIncrease";
			this.lblIncrease.Size = new System.Drawing.Size(144, 16);
			this.lblIncrease.TabIndex = 1;
			this.lblIncrease.Text = "% price increase:";
			// 
			// lblSourceList
			// 
			this.lblSourceList.BorderColor = System.Drawing.Color.Black;
			this.lblSourceList.BorderWidth = 1;
			this.lblSourceList.Location = new System.Drawing.Point(16, 26);
			this.lblSourceList.Name = "lblSourceList";
			this.lblSourceList.Size = new System.Drawing.Size(144, 18);
			this.lblSourceList.TabIndex = 0;
			this.lblSourceList.Text = "Pricelist:";
			// 
			// gprGeneral
			// 
			this.gprGeneral.Controls.Add(this.dtmStartDate);
			this.gprGeneral.Controls.Add(this.lblName);
			this.gprGeneral.Controls.Add(this.lblStartDate);
			this.gprGeneral.Controls.Add(this.txtName);
			this.gprGeneral.Location = new System.Drawing.Point(8, 8);
			this.gprGeneral.Name = "gprGeneral";
			this.gprGeneral.Size = new System.Drawing.Size(315, 72);
			this.gprGeneral.TabIndex = 0;
			this.gprGeneral.TabStop = false;
			this.gprGeneral.Text = "General";
			// 
			// cmdOk
			// 
			this.cmdOk.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right);
			this.cmdOk.BackColor = System.Drawing.Color.Transparent;
			this.cmdOk.DockingControl = null;
			this.cmdOk.Location = new System.Drawing.Point(168, 228);
			this.cmdOk.Name = "cmdOk";
			this.cmdOk.Size = new System.Drawing.Size(75, 23);
			this.cmdOk.TabIndex = 2;
			this.cmdOk.Text = "OK";
			this.cmdOk.UseVisualStyleBackColor = false;
			// 
			// cmdCancel
			// 
			this.cmdCancel.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right);
			this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
			this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdCancel.DockingControl = null;
			this.cmdCancel.Location = new System.Drawing.Point(248, 228);
			this.cmdCancel.Name = "cmdCancel";
			this.cmdCancel.Size = new System.Drawing.Size(75, 23);
			this.cmdCancel.TabIndex = 3;
			this.cmdCancel.Text = "Cancel";
			this.cmdCancel.UseVisualStyleBackColor = false;
			// 
			// chkOpenPrices
			// 
			this.chkOpenPrices.DockingControl = null;
			this.chkOpenPrices.Location = new System.Drawing.Point(9, 199);
			this.chkOpenPrices.Name = "chkOpenPrices";
			this.chkOpenPrices.Size = new System.Drawing.Size(313, 27);
			this.chkOpenPrices.TabIndex = 4;
			this.chkOpenPrices.Text = "Manually edit from existing sources (pricelists)";
			this.chkOpenPrices.UseVisualStyleBackColor = true;
			// 
			// frmNewPricelist
			// 
			this.AcceptButton = this.cmdOk;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.CancelButton = this.cmdCancel;
			this.ClientSize = new System.Drawing.Size(334, 258);
			this.Controls.Add(this.chkOpenPrices);
			this.Controls.Add(this.cmdCancel);
			this.Controls.Add(this.cmdOk);
			this.Controls.Add(this.gprGeneral);
			this.Controls.Add(this.grpSource);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.HelpButton = true;
			this.Name = "frmNewPricelist";
			this.Text = "New pricelist";
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.grpSource.ResumeLayout(false);
			this.grpSource.PerformLayout();
			this.gprGeneral.ResumeLayout(false);
			this.gprGeneral.PerformLayout();
			this.ResumeLayout(false);

		}
		private OpusLabel lblName;
		private OpusTextBox txtName;
		private OpusLabel lblStartDate;
		private OpusDateTimePicker dtmStartDate;
		private OpusGroupBox grpSource;
		private OpusLabel lblSourceList;
		private OpusLabel lblIncrease;
		private OpusGroupBox gprGeneral;
		private OpusTextBox txtPercentIncrease;
		private OpusButton cmdOk;
		private OpusButton cmdCancel;
		private OpusComboBox cmbSourceList;
		internal OpusComboBox PriceListCombo {
			get { return this.cmbSourceList; }
		}
		internal OpusButton OkButton {
			get { return this.cmdOk; }
		}
		internal OpusButton CancelButtonEx {
			get { return this.cmdCancel; }
		}
		private OpusTextBox txtRounding;
		private OpusLabel lblRounding;
		internal OpusCheckBox chkOpenPrices;
		internal TextBox TxtName {
			get { return this.txtName; }
		}
		internal DateTimePicker DtmStartDate {
			get { return this.dtmStartDate; }
		}
		internal TextBox TxtPercentIncrease {
			get { return this.txtPercentIncrease; }
		}
		internal TextBox TxtRounding {
			get { return this.txtRounding; }
		}
	}
	
}
