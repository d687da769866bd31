namespace OPUS.UI.Main
{
  using OPUS.UI.General;

  partial class frmPivotReport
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
      DevExpress.Utils.SerializableAppearanceObject serializableAppearanceObject1 = new DevExpress.Utils.SerializableAppearanceObject();
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPivotReport));
      this.btnClose = new OpusButton();
      this.devExPopup = new DevExpress.XtraEditors.PopupContainerEdit();
      this.popupContainerControl1 = new DevExpress.XtraEditors.PopupContainerControl();
      this.groupBox2 = new OpusGroupBox();
      this.btnDelete = new OpusButton();
      this.btnNew = new OpusButton();
      this.lstReports = new OpusListBox();
      this.lblSavedReports = new DevExpress.XtraEditors.LabelControl();
      this.cboReportType = new OpusComboBox();
      this.lblReportName = new DevExpress.XtraEditors.LabelControl();
      this.groupBox1 = new OpusGroupBox();
      this.ctrlBusinessUser = new ctrlBusinessUser();
      this.lblSelectParameterText = new OpusLabel();
      this.btnChangeDataFilter = new OpusButton();
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.devExPopup.Properties)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.popupContainerControl1)).BeginInit();
      this.popupContainerControl1.SuspendLayout();
      this.groupBox2.SuspendLayout();
      this.groupBox1.SuspendLayout();
      this.SuspendLayout();
      // 
      // btnClose
      // 
      this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
      this.btnClose.BackColor = System.Drawing.Color.Transparent;
      this.btnClose.DockingControl = null;
      this.btnClose.Location = new System.Drawing.Point(8, 652);
      this.btnClose.Name = "btnClose";
      this.btnClose.Size = new System.Drawing.Size(78, 36);
      this.btnClose.TabIndex = 1;
      this.btnClose.Text = "Close";
      this.btnClose.UseVisualStyleBackColor = false;
      this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
      // 
      // devExPopup
      // 
      this.devExPopup.Location = new System.Drawing.Point(5, 4);
      this.devExPopup.Name = "devExPopup";
      this.devExPopup.Properties.AutoHeight = false;
      this.devExPopup.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat;
      this.devExPopup.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Test", -1, true, true, true, DevExpress.XtraEditors.ImageLocation.MiddleLeft, null, new DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), serializableAppearanceObject1, "TEST", null, null, true)});
      this.devExPopup.Properties.ButtonsStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003;
      this.devExPopup.Properties.CloseOnOuterMouseClick = false;
      this.devExPopup.Properties.LookAndFeel.SkinName = "Blue";
      this.devExPopup.Properties.PopupBorderStyle = DevExpress.XtraEditors.Controls.PopupBorderStyles.Simple;
      this.devExPopup.Properties.PopupControl = this.popupContainerControl1;
      this.devExPopup.Properties.PopupSizeable = false;
      this.devExPopup.Properties.ShowPopupCloseButton = false;
      this.devExPopup.Size = new System.Drawing.Size(308, 21);
      this.devExPopup.TabIndex = 2;
      this.devExPopup.Popup += new System.EventHandler(this.popupContainerEdit_Popup);
      this.devExPopup.Closed += new DevExpress.XtraEditors.Controls.ClosedEventHandler(this.devExPopup_Closed);
      // 
      // popupContainerControl1
      // 
      this.popupContainerControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat;
      this.popupContainerControl1.Controls.Add(this.groupBox2);
      this.popupContainerControl1.Controls.Add(this.groupBox1);
      this.popupContainerControl1.Location = new System.Drawing.Point(606, 119);
      this.popupContainerControl1.LookAndFeel.SkinName = "Blue";
      this.popupContainerControl1.LookAndFeel.UseDefaultLookAndFeel = false;
      this.popupContainerControl1.Name = "popupContainerControl1";
      this.popupContainerControl1.Size = new System.Drawing.Size(338, 458);
      this.popupContainerControl1.TabIndex = 3;
      // 
      // groupBox2
      // 
      this.groupBox2.Controls.Add(this.btnDelete);
      this.groupBox2.Controls.Add(this.btnNew);
      this.groupBox2.Controls.Add(this.lstReports);
      this.groupBox2.Controls.Add(this.lblSavedReports);
      this.groupBox2.Controls.Add(this.cboReportType);
      this.groupBox2.Controls.Add(this.lblReportName);
      this.groupBox2.Location = new System.Drawing.Point(3, 100);
      this.groupBox2.Name = "groupBox2";
      this.groupBox2.Size = new System.Drawing.Size(332, 353);
      this.groupBox2.TabIndex = 6;
      this.groupBox2.TabStop = false;
      // 
      // btnDelete
      // 
      this.btnDelete.DockingControl = null;
      this.btnDelete.Image = ((System.Drawing.Image)(resources.GetObject("btnDelete.Image")));
      this.btnDelete.Location = new System.Drawing.Point(256, 317);
      this.btnDelete.Name = "btnDelete";
      this.btnDelete.Size = new System.Drawing.Size(33, 33);
      this.btnDelete.TabIndex = 3;
      this.btnDelete.UseVisualStyleBackColor = true;
      this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
      // 
      // btnNew
      // 
      this.btnNew.DockingControl = null;
      this.btnNew.Image = ((System.Drawing.Image)(resources.GetObject("btnNew.Image")));
      this.btnNew.Location = new System.Drawing.Point(292, 317);
      this.btnNew.Name = "btnNew";
      this.btnNew.Size = new System.Drawing.Size(33, 33);
      this.btnNew.TabIndex = 3;
      this.btnNew.UseVisualStyleBackColor = true;
      this.btnNew.Click += new System.EventHandler(this.btnNew_Click);
      // 
      // lstReports
      // 
      this.lstReports.FormattingEnabled = true;
      this.lstReports.Location = new System.Drawing.Point(104, 48);
      this.lstReports.Name = "lstReports";
      this.lstReports.Size = new System.Drawing.Size(221, 264);
      this.lstReports.TabIndex = 2;
      this.lstReports.DoubleClick += new System.EventHandler(this.lstReports_DoubleClick);
      // 
      // lblSavedReports
      // 
      this.lblSavedReports.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
      this.lblSavedReports.Location = new System.Drawing.Point(10, 44);
      this.lblSavedReports.Name = "lblSavedReports";
      this.lblSavedReports.Size = new System.Drawing.Size(88, 22);
      this.lblSavedReports.TabIndex = 0;
      this.lblSavedReports.Text = "Saved reports";
      // 
      // cboReportType
      // 
      this.errorProvider.SetAllowEmpty(this.cboReportType, true);
      this.cboReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboReportType, FieldType.Text);
      this.cboReportType.FormattingEnabled = true;
      this.cboReportType.IntegralHeight = false;
      this.cboReportType.Location = new System.Drawing.Point(104, 16);
      this.errorProvider.SetMaxSize(this.cboReportType, 0);
      this.errorProvider.SetMinSize(this.cboReportType, 0);
      this.cboReportType.Name = "cboReportType";
      this.cboReportType.Size = new System.Drawing.Size(221, 21);
      this.cboReportType.TabIndex = 1;
      this.cboReportType.SelectedValueChanged += new System.EventHandler(this.cboReportType_SelectedValueChanged);
      // 
      // lblReportName
      // 
      this.lblReportName.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
      this.lblReportName.Location = new System.Drawing.Point(10, 18);
      this.lblReportName.Name = "lblReportName";
      this.lblReportName.Size = new System.Drawing.Size(88, 21);
      this.lblReportName.TabIndex = 0;
      this.lblReportName.Text = "Report type";
      // 
      // groupBox1
      // 
      this.groupBox1.Controls.Add(this.ctrlBusinessUser);
      this.groupBox1.Location = new System.Drawing.Point(3, 3);
      this.groupBox1.Name = "groupBox1";
      this.groupBox1.Size = new System.Drawing.Size(332, 98);
      this.groupBox1.TabIndex = 5;
      this.groupBox1.TabStop = false;
      this.groupBox1.Text = "groupBox1";
      // 
      // ctrlBusinessUser
      // 
      this.ctrlBusinessUser.BackColor = System.Drawing.Color.Transparent;
      this.ctrlBusinessUser.Location = new System.Drawing.Point(6, 17);
      this.ctrlBusinessUser.Name = "ctrlBusinessUser";
      this.ctrlBusinessUser.Size = new System.Drawing.Size(319, 77);
      this.ctrlBusinessUser.TabIndex = 4;
      // 
      // lblSelectParameterText
      // 
      this.lblSelectParameterText.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
      this.lblSelectParameterText.BorderColor = System.Drawing.Color.Black;
      this.lblSelectParameterText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.lblSelectParameterText.BorderWidth = 1;
      this.lblSelectParameterText.Location = new System.Drawing.Point(329, 4);
      this.lblSelectParameterText.Name = "lblSelectParameterText";
      this.lblSelectParameterText.Size = new System.Drawing.Size(792, 21);
      this.lblSelectParameterText.TabIndex = 4;
      this.lblSelectParameterText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.lblSelectParameterText.TextChanged += new System.EventHandler(this.lblSelectParameterText_TextChanged);
      // 
      // btnChangeDataFilter
      // 
      this.btnChangeDataFilter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
      this.btnChangeDataFilter.DockingControl = null;
      this.btnChangeDataFilter.Location = new System.Drawing.Point(1122, 3);
      this.btnChangeDataFilter.Name = "btnChangeDataFilter";
      this.btnChangeDataFilter.Size = new System.Drawing.Size(23, 23);
      this.btnChangeDataFilter.TabIndex = 5;
      this.btnChangeDataFilter.Text = "...";
      this.btnChangeDataFilter.UseVisualStyleBackColor = true;
      this.btnChangeDataFilter.Click += new System.EventHandler(this.btnChangeDataFilter_Click);
      // 
      // frmPivotReport
      // 
      this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.ClientSize = new System.Drawing.Size(1147, 692);
      this.Controls.Add(this.btnChangeDataFilter);
      this.Controls.Add(this.lblSelectParameterText);
      this.Controls.Add(this.popupContainerControl1);
      this.Controls.Add(this.devExPopup);
      this.Controls.Add(this.btnClose);
      this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
      this.MinimumSize = new System.Drawing.Size(600, 500);
      this.Name = "frmPivotReport";
      this.Text = "PivotReport";
      this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmPivotReport_KeyDown);
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.devExPopup.Properties)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.popupContainerControl1)).EndInit();
      this.popupContainerControl1.ResumeLayout(false);
      this.groupBox2.ResumeLayout(false);
      this.groupBox1.ResumeLayout(false);
      this.ResumeLayout(false);
    }

    private OpusButton btnClose;
    private DevExpress.XtraEditors.PopupContainerEdit devExPopup;
    private DevExpress.XtraEditors.PopupContainerControl popupContainerControl1;
    private DevExpress.XtraEditors.LabelControl lblReportName;
    private ctrlBusinessUser ctrlBusinessUser;
    private OpusListBox lstReports;
    private OpusComboBox cboReportType;
    private OpusGroupBox groupBox1;
    private DevExpress.XtraEditors.LabelControl lblSavedReports;
    private OpusGroupBox groupBox2;
    private OpusButton btnNew;
    private OpusButton btnDelete;
    private OpusLabel lblSelectParameterText;
    private OpusButton btnChangeDataFilter;
  }
}
