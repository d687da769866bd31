namespace OPUS.UI.Scheduler
{
    partial class frmPrintRecallCard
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPrintRecallCard));
            this.grpPrint = new OPUS.UI.General.OpusGroupBox();
            this.lblCardsPrintedAlready = new OPUS.UI.General.OpusLabel();
            this.chkAlreadySent = new OPUS.UI.General.OpusCheckBox();
            this.chkPostagePaid = new OPUS.UI.General.OpusCheckBox();
            this.chkPostage = new OPUS.UI.General.OpusCheckBox();
            this.opusArrowEmail1 = new OPUS.UI.General.OpusPictureBox();
            this.dtpFrom = new OPUS.UI.General.OpusDateTimePicker();
            this.dtpTo = new OPUS.UI.General.OpusDateTimePicker();
            this.lblFrom = new System.Windows.Forms.Label();
            this.lblTo = new System.Windows.Forms.Label();
            this.txtCardHeader = new OPUS.UI.General.OpusTextBox();
            this.txtCardText = new OPUS.UI.General.OpusTextBox();
            this.lblCardHeader = new System.Windows.Forms.Label();
            this.lblCardText = new System.Windows.Forms.Label();
            this.cmdOk = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.optActiveEmployee = new OPUS.UI.General.OpusRadioButton();
            this.grpSelection = new OPUS.UI.General.OpusGroupBox();
            this.optActiveBusiness = new OPUS.UI.General.OpusRadioButton();
            this.grpFormatRecall = new OPUS.UI.General.OpusGroupBox();
            this.lblComTemplate = new System.Windows.Forms.Label();
            this.chkCardAlways = new OPUS.UI.General.OpusCheckBox();
            this.layoutFormat = new System.Windows.Forms.TableLayoutPanel();
            this.chkEmail3DeliveryFailed = new OPUS.UI.General.OpusCheckBox();
            this.opusArrowSMS2 = new OPUS.UI.General.OpusPictureBox();
            this.chkSMS3DeliveryFailed = new OPUS.UI.General.OpusCheckBox();
            this.chkEmailAlways = new OPUS.UI.General.OpusCheckBox();
            this.opusArrowEmail2 = new OPUS.UI.General.OpusPictureBox();
            this.chkSMSAlways = new OPUS.UI.General.OpusCheckBox();
            this.chkSMS2DeliveryFailed = new OPUS.UI.General.OpusCheckBox();
            this.chkEmail2DeliveryFailed = new OPUS.UI.General.OpusCheckBox();
            this.opusArrowSMS1 = new OPUS.UI.General.OpusPictureBox();
            this.chkCheckRecallSetting = new OPUS.UI.General.OpusCheckBox();
            this.cboComTemplate = new System.Windows.Forms.ComboBox();
            this.toolTipChosenMethod = new System.Windows.Forms.ToolTip(this.components);
            this.toolTipCheckRecall = new System.Windows.Forms.ToolTip(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpPrint.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusArrowEmail1)).BeginInit();
            this.grpSelection.SuspendLayout();
            this.grpFormatRecall.SuspendLayout();
            this.layoutFormat.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusArrowSMS2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.opusArrowEmail2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.opusArrowSMS1)).BeginInit();
            this.SuspendLayout();
            // 
            // grpPrint
            // 
            this.grpPrint.Controls.Add(this.lblCardsPrintedAlready);
            this.grpPrint.Controls.Add(this.chkAlreadySent);
            this.grpPrint.Controls.Add(this.chkPostagePaid);
            this.grpPrint.Controls.Add(this.chkPostage);
            this.grpPrint.Location = new System.Drawing.Point(198, 4);
            this.grpPrint.Name = "grpPrint";
            this.grpPrint.Size = new System.Drawing.Size(328, 119);
            this.grpPrint.TabIndex = 0;
            this.grpPrint.TabStop = false;
            this.grpPrint.Text = "Print";
            // 
            // lblCardsPrintedAlready
            // 
            this.lblCardsPrintedAlready.BorderColor = System.Drawing.Color.Black;
            this.lblCardsPrintedAlready.BorderWidth = 1;
            this.lblCardsPrintedAlready.Location = new System.Drawing.Point(28, 18);
            this.lblCardsPrintedAlready.Name = "lblCardsPrintedAlready";
            this.lblCardsPrintedAlready.Size = new System.Drawing.Size(293, 53);
            this.lblCardsPrintedAlready.TabIndex = 17;
            this.lblCardsPrintedAlready.Text = "The cards have been printed / tried to be printed earlier. Uncheck this one ONLY " +
    "IF THE PRINT OUT WAS UNSUCCESSFUL, and print out for the same period again.";
            // 
            // chkAlreadySent
            // 
            this.chkAlreadySent.DockingControl = null;
            this.chkAlreadySent.Location = new System.Drawing.Point(8, 14);
            this.chkAlreadySent.Name = "chkAlreadySent";
            this.chkAlreadySent.Size = new System.Drawing.Size(17, 23);
            this.chkAlreadySent.TabIndex = 16;
            this.chkAlreadySent.UseVisualStyleBackColor = true;
            // 
            // chkPostagePaid
            // 
            this.chkPostagePaid.AutoSize = true;
            this.chkPostagePaid.DockingControl = null;
            this.chkPostagePaid.Location = new System.Drawing.Point(8, 88);
            this.chkPostagePaid.Name = "chkPostagePaid";
            this.chkPostagePaid.Size = new System.Drawing.Size(47, 17);
            this.chkPostagePaid.TabIndex = 2;
            this.chkPostagePaid.Text = "Paid";
            this.chkPostagePaid.UseVisualStyleBackColor = true;
            this.chkPostagePaid.Visible = false;
            // 
            // chkPostage
            // 
            this.chkPostage.AutoSize = true;
            this.chkPostage.DockingControl = null;
            this.chkPostage.Location = new System.Drawing.Point(8, 68);
            this.chkPostage.Name = "chkPostage";
            this.chkPostage.Size = new System.Drawing.Size(65, 17);
            this.chkPostage.TabIndex = 1;
            this.chkPostage.Text = "Postage";
            this.chkPostage.UseVisualStyleBackColor = true;
            // 
            // opusArrowEmail1
            // 
            this.opusArrowEmail1.BackColor = System.Drawing.Color.Transparent;
            this.opusArrowEmail1.Image = OPUS.UI.Scheduler.Properties.Resources.Right;
            this.opusArrowEmail1.Location = new System.Drawing.Point(60, 3);
            this.opusArrowEmail1.Name = "opusArrowEmail1";
            this.opusArrowEmail1.Size = new System.Drawing.Size(25, 17);
            this.opusArrowEmail1.TabIndex = 15;
            this.opusArrowEmail1.TabStop = false;
            this.opusArrowEmail1.Visible = false;
            // 
            // dtpFrom
            // 
            this.dtpFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpFrom.Location = new System.Drawing.Point(66, 24);
            this.dtpFrom.MaxDate = new System.DateTime(2100, 1, 1, 0, 0, 0, 0);
            this.dtpFrom.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpFrom.Name = "dtpFrom";
            this.dtpFrom.Size = new System.Drawing.Size(100, 20);
            this.dtpFrom.TabIndex = 2;
            // 
            // dtpTo
            // 
            this.dtpTo.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpTo.Location = new System.Drawing.Point(66, 59);
            this.dtpTo.MaxDate = new System.DateTime(2100, 1, 1, 0, 0, 0, 0);
            this.dtpTo.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpTo.Name = "dtpTo";
            this.dtpTo.Size = new System.Drawing.Size(100, 20);
            this.dtpTo.TabIndex = 3;
            // 
            // lblFrom
            // 
            this.lblFrom.AutoSize = true;
            this.lblFrom.BackColor = System.Drawing.Color.Transparent;
            this.lblFrom.Location = new System.Drawing.Point(16, 28);
            this.lblFrom.Name = "lblFrom";
            this.lblFrom.Size = new System.Drawing.Size(30, 13);
            this.lblFrom.TabIndex = 4;
            this.lblFrom.Text = "From";
            // 
            // lblTo
            // 
            this.lblTo.AutoSize = true;
            this.lblTo.BackColor = System.Drawing.Color.Transparent;
            this.lblTo.Location = new System.Drawing.Point(16, 63);
            this.lblTo.Name = "lblTo";
            this.lblTo.Size = new System.Drawing.Size(20, 13);
            this.lblTo.TabIndex = 5;
            this.lblTo.Text = "To";
            // 
            // txtCardHeader
            // 
            this.errorProvider.SetAllowEmpty(this.txtCardHeader, true);
            this.errorProvider.SetFieldType(this.txtCardHeader, OPUS.UI.General.FieldType.None);
            this.txtCardHeader.Location = new System.Drawing.Point(12, 255);
            this.errorProvider.SetMaxSize(this.txtCardHeader, 0);
            this.errorProvider.SetMinSize(this.txtCardHeader, 0);
            this.txtCardHeader.Name = "txtCardHeader";
            this.txtCardHeader.Size = new System.Drawing.Size(514, 20);
            this.txtCardHeader.TabIndex = 6;
            // 
            // txtCardText
            // 
            this.errorProvider.SetAllowEmpty(this.txtCardText, true);
            this.errorProvider.SetFieldType(this.txtCardText, OPUS.UI.General.FieldType.None);
            this.txtCardText.Location = new System.Drawing.Point(12, 301);
            this.errorProvider.SetMaxSize(this.txtCardText, 0);
            this.errorProvider.SetMinSize(this.txtCardText, 0);
            this.txtCardText.Multiline = true;
            this.txtCardText.Name = "txtCardText";
            this.txtCardText.Size = new System.Drawing.Size(514, 78);
            this.txtCardText.TabIndex = 7;
            // 
            // lblCardHeader
            // 
            this.lblCardHeader.AutoSize = true;
            this.lblCardHeader.BackColor = System.Drawing.Color.Transparent;
            this.lblCardHeader.Location = new System.Drawing.Point(12, 239);
            this.lblCardHeader.Name = "lblCardHeader";
            this.lblCardHeader.Size = new System.Drawing.Size(42, 13);
            this.lblCardHeader.TabIndex = 8;
            this.lblCardHeader.Text = "Header";
            // 
            // lblCardText
            // 
            this.lblCardText.AutoSize = true;
            this.lblCardText.BackColor = System.Drawing.Color.Transparent;
            this.lblCardText.Location = new System.Drawing.Point(12, 286);
            this.lblCardText.Name = "lblCardText";
            this.lblCardText.Size = new System.Drawing.Size(28, 13);
            this.lblCardText.TabIndex = 9;
            this.lblCardText.Text = "Text";
            // 
            // cmdOk
            // 
            this.cmdOk.BackColor = System.Drawing.Color.Transparent;
            this.cmdOk.DockingControl = null;
            this.cmdOk.Location = new System.Drawing.Point(373, 385);
            this.cmdOk.Name = "cmdOk";
            this.cmdOk.Size = new System.Drawing.Size(75, 23);
            this.cmdOk.TabIndex = 10;
            this.cmdOk.Text = "OK";
            this.cmdOk.UseVisualStyleBackColor = false;
            this.cmdOk.Click += new System.EventHandler(this.cmdOk_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.Location = new System.Drawing.Point(454, 385);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 11;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // optActiveEmployee
            // 
            this.optActiveEmployee.AutoSize = true;
            this.optActiveEmployee.Checked = true;
            this.optActiveEmployee.Location = new System.Drawing.Point(6, 19);
            this.optActiveEmployee.Name = "optActiveEmployee";
            this.optActiveEmployee.Size = new System.Drawing.Size(64, 17);
            this.optActiveEmployee.TabIndex = 12;
            this.optActiveEmployee.TabStop = true;
            this.optActiveEmployee.Text = "Provider";
            this.optActiveEmployee.UseVisualStyleBackColor = true;
            // 
            // grpSelection
            // 
            this.grpSelection.Controls.Add(this.optActiveBusiness);
            this.grpSelection.Controls.Add(this.optActiveEmployee);
            this.grpSelection.Location = new System.Drawing.Point(12, 127);
            this.grpSelection.Name = "grpSelection";
            this.grpSelection.Size = new System.Drawing.Size(180, 80);
            this.grpSelection.TabIndex = 13;
            this.grpSelection.TabStop = false;
            this.grpSelection.Text = "Selection";
            // 
            // optActiveBusiness
            // 
            this.optActiveBusiness.AutoSize = true;
            this.optActiveBusiness.Location = new System.Drawing.Point(6, 42);
            this.optActiveBusiness.Name = "optActiveBusiness";
            this.optActiveBusiness.Size = new System.Drawing.Size(67, 17);
            this.optActiveBusiness.TabIndex = 13;
            this.optActiveBusiness.Text = "Business";
            this.optActiveBusiness.UseVisualStyleBackColor = true;
            // 
            // grpFormatRecall
            // 
            this.grpFormatRecall.Controls.Add(this.lblComTemplate);
            this.grpFormatRecall.Controls.Add(this.chkCardAlways);
            this.grpFormatRecall.Controls.Add(this.layoutFormat);
            this.grpFormatRecall.Controls.Add(this.chkCheckRecallSetting);
            this.grpFormatRecall.Controls.Add(this.cboComTemplate);
            this.grpFormatRecall.Location = new System.Drawing.Point(198, 127);
            this.grpFormatRecall.Name = "grpFormatRecall";
            this.grpFormatRecall.Size = new System.Drawing.Size(328, 122);
            this.grpFormatRecall.TabIndex = 14;
            this.grpFormatRecall.TabStop = false;
            this.grpFormatRecall.Text = "Format";
            // 
            // lblComTemplate
            // 
            this.lblComTemplate.Location = new System.Drawing.Point(67, 17);
            this.lblComTemplate.Name = "lblComTemplate";
            this.lblComTemplate.Size = new System.Drawing.Size(109, 19);
            this.lblComTemplate.TabIndex = 51;
            this.lblComTemplate.Text = "Comm.template";
            this.lblComTemplate.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // chkCardAlways
            // 
            this.chkCardAlways.AutoSize = true;
            this.chkCardAlways.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkCardAlways.DockingControl = null;
            this.chkCardAlways.Location = new System.Drawing.Point(8, 20);
            this.chkCardAlways.Name = "chkCardAlways";
            this.chkCardAlways.Size = new System.Drawing.Size(48, 17);
            this.chkCardAlways.TabIndex = 16;
            this.chkCardAlways.Text = "Card";
            this.chkCardAlways.UseVisualStyleBackColor = true;
            this.chkCardAlways.CheckedChanged += new System.EventHandler(this.validateCheckBox_CheckedChanged);
            this.chkCardAlways.CheckStateChanged += new System.EventHandler(this.chk_CheckedChanged);
            this.chkCardAlways.MouseEnter += new System.EventHandler(this.chkCardAlways_MouseEnter);
            // 
            // layoutFormat
            // 
            this.layoutFormat.ColumnCount = 5;
            this.layoutFormat.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.layoutFormat.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40F));
            this.layoutFormat.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.layoutFormat.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40F));
            this.layoutFormat.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.layoutFormat.Controls.Add(this.chkEmail3DeliveryFailed, 4, 1);
            this.layoutFormat.Controls.Add(this.opusArrowSMS2, 3, 2);
            this.layoutFormat.Controls.Add(this.chkSMS3DeliveryFailed, 4, 2);
            this.layoutFormat.Controls.Add(this.chkEmailAlways, 0, 1);
            this.layoutFormat.Controls.Add(this.opusArrowEmail2, 3, 1);
            this.layoutFormat.Controls.Add(this.chkSMSAlways, 0, 2);
            this.layoutFormat.Controls.Add(this.chkSMS2DeliveryFailed, 2, 2);
            this.layoutFormat.Controls.Add(this.chkEmail2DeliveryFailed, 2, 1);
            this.layoutFormat.Controls.Add(this.opusArrowEmail1, 1, 1);
            this.layoutFormat.Controls.Add(this.opusArrowSMS1, 1, 2);
            this.layoutFormat.Location = new System.Drawing.Point(5, 42);
            this.layoutFormat.Name = "layoutFormat";
            this.layoutFormat.RowCount = 3;
            this.layoutFormat.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.layoutFormat.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.layoutFormat.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.layoutFormat.Size = new System.Drawing.Size(298, 47);
            this.layoutFormat.TabIndex = 49;
            // 
            // chkEmail3DeliveryFailed
            // 
            this.chkEmail3DeliveryFailed.AutoSize = true;
            this.chkEmail3DeliveryFailed.DockingControl = null;
            this.chkEmail3DeliveryFailed.Location = new System.Drawing.Point(197, 3);
            this.chkEmail3DeliveryFailed.Name = "chkEmail3DeliveryFailed";
            this.chkEmail3DeliveryFailed.Size = new System.Drawing.Size(48, 17);
            this.chkEmail3DeliveryFailed.TabIndex = 43;
            this.chkEmail3DeliveryFailed.Text = "Card";
            this.chkEmail3DeliveryFailed.UseVisualStyleBackColor = true;
            this.chkEmail3DeliveryFailed.Visible = false;
            this.chkEmail3DeliveryFailed.CheckedChanged += new System.EventHandler(this.validateCheckBox_CheckedChanged);
            this.chkEmail3DeliveryFailed.MouseEnter += new System.EventHandler(this.chkEmail3DeliveryFailed_MouseEnter);
            // 
            // opusArrowSMS2
            // 
            this.opusArrowSMS2.BackColor = System.Drawing.Color.Transparent;
            this.opusArrowSMS2.Image = OPUS.UI.Scheduler.Properties.Resources.Right;
            this.opusArrowSMS2.Location = new System.Drawing.Point(157, 26);
            this.opusArrowSMS2.Name = "opusArrowSMS2";
            this.opusArrowSMS2.Size = new System.Drawing.Size(25, 17);
            this.opusArrowSMS2.TabIndex = 46;
            this.opusArrowSMS2.TabStop = false;
            this.opusArrowSMS2.Visible = false;
            // 
            // chkSMS3DeliveryFailed
            // 
            this.chkSMS3DeliveryFailed.AutoSize = true;
            this.chkSMS3DeliveryFailed.DockingControl = null;
            this.chkSMS3DeliveryFailed.Location = new System.Drawing.Point(197, 26);
            this.chkSMS3DeliveryFailed.Name = "chkSMS3DeliveryFailed";
            this.chkSMS3DeliveryFailed.Size = new System.Drawing.Size(48, 17);
            this.chkSMS3DeliveryFailed.TabIndex = 44;
            this.chkSMS3DeliveryFailed.Text = "Card";
            this.chkSMS3DeliveryFailed.UseVisualStyleBackColor = true;
            this.chkSMS3DeliveryFailed.Visible = false;
            this.chkSMS3DeliveryFailed.CheckedChanged += new System.EventHandler(this.validateCheckBox_CheckedChanged);
            this.chkSMS3DeliveryFailed.MouseEnter += new System.EventHandler(this.chkSMS3DeliveryFailed_MouseEnter);
            // 
            // chkEmailAlways
            // 
            this.chkEmailAlways.AutoSize = true;
            this.chkEmailAlways.DockingControl = null;
            this.chkEmailAlways.Location = new System.Drawing.Point(3, 3);
            this.chkEmailAlways.Name = "chkEmailAlways";
            this.chkEmailAlways.Size = new System.Drawing.Size(51, 17);
            this.chkEmailAlways.TabIndex = 15;
            this.chkEmailAlways.Text = "Email";
            this.chkEmailAlways.UseVisualStyleBackColor = true;
            this.chkEmailAlways.CheckedChanged += new System.EventHandler(this.validateCheckBox_CheckedChanged);
            this.chkEmailAlways.CheckStateChanged += new System.EventHandler(this.chk_CheckedChanged);
            this.chkEmailAlways.MouseEnter += new System.EventHandler(this.chkEmailAlways_MouseEnter);
            // 
            // opusArrowEmail2
            // 
            this.opusArrowEmail2.BackColor = System.Drawing.Color.Transparent;
            this.opusArrowEmail2.Image = OPUS.UI.Scheduler.Properties.Resources.Right;
            this.opusArrowEmail2.Location = new System.Drawing.Point(157, 3);
            this.opusArrowEmail2.Name = "opusArrowEmail2";
            this.opusArrowEmail2.Size = new System.Drawing.Size(25, 17);
            this.opusArrowEmail2.TabIndex = 45;
            this.opusArrowEmail2.TabStop = false;
            this.opusArrowEmail2.Visible = false;
            // 
            // chkSMSAlways
            // 
            this.chkSMSAlways.AutoSize = true;
            this.chkSMSAlways.DockingControl = null;
            this.chkSMSAlways.Location = new System.Drawing.Point(3, 26);
            this.chkSMSAlways.Name = "chkSMSAlways";
            this.chkSMSAlways.Size = new System.Drawing.Size(49, 17);
            this.chkSMSAlways.TabIndex = 17;
            this.chkSMSAlways.Text = "SMS";
            this.chkSMSAlways.UseVisualStyleBackColor = true;
            this.chkSMSAlways.CheckedChanged += new System.EventHandler(this.validateCheckBox_CheckedChanged);
            this.chkSMSAlways.CheckStateChanged += new System.EventHandler(this.chk_CheckedChanged);
            this.chkSMSAlways.MouseEnter += new System.EventHandler(this.chkSMSAlways_MouseEnter);
            // 
            // chkSMS2DeliveryFailed
            // 
            this.chkSMS2DeliveryFailed.AutoSize = true;
            this.chkSMS2DeliveryFailed.DockingControl = null;
            this.chkSMS2DeliveryFailed.Location = new System.Drawing.Point(100, 26);
            this.chkSMS2DeliveryFailed.Name = "chkSMS2DeliveryFailed";
            this.chkSMS2DeliveryFailed.Size = new System.Drawing.Size(51, 17);
            this.chkSMS2DeliveryFailed.TabIndex = 41;
            this.chkSMS2DeliveryFailed.Text = "Email";
            this.chkSMS2DeliveryFailed.UseVisualStyleBackColor = true;
            this.chkSMS2DeliveryFailed.Visible = false;
            this.chkSMS2DeliveryFailed.CheckedChanged += new System.EventHandler(this.validateCheckBox_CheckedChanged);
            this.chkSMS2DeliveryFailed.MouseEnter += new System.EventHandler(this.chkSMS2DeliveryFailed_MouseEnter);
            // 
            // chkEmail2DeliveryFailed
            // 
            this.chkEmail2DeliveryFailed.AutoSize = true;
            this.chkEmail2DeliveryFailed.DockingControl = null;
            this.chkEmail2DeliveryFailed.Location = new System.Drawing.Point(100, 3);
            this.chkEmail2DeliveryFailed.Name = "chkEmail2DeliveryFailed";
            this.chkEmail2DeliveryFailed.Size = new System.Drawing.Size(49, 17);
            this.chkEmail2DeliveryFailed.TabIndex = 42;
            this.chkEmail2DeliveryFailed.Text = "SMS";
            this.chkEmail2DeliveryFailed.UseVisualStyleBackColor = true;
            this.chkEmail2DeliveryFailed.Visible = false;
            this.chkEmail2DeliveryFailed.CheckedChanged += new System.EventHandler(this.validateCheckBox_CheckedChanged);
            this.chkEmail2DeliveryFailed.MouseEnter += new System.EventHandler(this.chkEmail2DeliveryFailed_MouseEnter);
            // 
            // opusArrowSMS1
            // 
            this.opusArrowSMS1.BackColor = System.Drawing.Color.Transparent;
            this.opusArrowSMS1.Image = OPUS.UI.Scheduler.Properties.Resources.Right;
            this.opusArrowSMS1.Location = new System.Drawing.Point(60, 26);
            this.opusArrowSMS1.Name = "opusArrowSMS1";
            this.opusArrowSMS1.Size = new System.Drawing.Size(25, 17);
            this.opusArrowSMS1.TabIndex = 49;
            this.opusArrowSMS1.TabStop = false;
            this.opusArrowSMS1.Visible = false;
            // 
            // chkCheckRecallSetting
            // 
            this.chkCheckRecallSetting.AutoSize = true;
            this.chkCheckRecallSetting.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkCheckRecallSetting.DockingControl = null;
            this.chkCheckRecallSetting.Location = new System.Drawing.Point(8, 95);
            this.chkCheckRecallSetting.Name = "chkCheckRecallSetting";
            this.chkCheckRecallSetting.Size = new System.Drawing.Size(146, 17);
            this.chkCheckRecallSetting.TabIndex = 40;
            this.chkCheckRecallSetting.Text = "Don\'t check recall setting";
            this.chkCheckRecallSetting.UseVisualStyleBackColor = true;
            this.chkCheckRecallSetting.MouseEnter += new System.EventHandler(this.chkCheckRecallSetting_MouseEnter);
            // 
            // cboComTemplate
            // 
            this.errorProvider.SetAllowEmpty(this.cboComTemplate, true);
            this.cboComTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboComTemplate, OPUS.UI.General.FieldType.None);
            this.cboComTemplate.FormattingEnabled = true;
            this.cboComTemplate.Location = new System.Drawing.Point(181, 15);
            this.errorProvider.SetMaxSize(this.cboComTemplate, 0);
            this.errorProvider.SetMinSize(this.cboComTemplate, 0);
            this.cboComTemplate.Name = "cboComTemplate";
            this.cboComTemplate.Size = new System.Drawing.Size(131, 21);
            this.cboComTemplate.TabIndex = 50;
            // 
            // frmPrintRecallCard
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(541, 420);
            this.Controls.Add(this.grpFormatRecall);
            this.Controls.Add(this.grpSelection);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOk);
            this.Controls.Add(this.txtCardText);
            this.Controls.Add(this.txtCardHeader);
            this.Controls.Add(this.lblTo);
            this.Controls.Add(this.lblFrom);
            this.Controls.Add(this.dtpTo);
            this.Controls.Add(this.dtpFrom);
            this.Controls.Add(this.grpPrint);
            this.Controls.Add(this.lblCardHeader);
            this.Controls.Add(this.lblCardText);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPrintRecallCard";
            this.Text = "Print recall card";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmPrintRecallCard_FormClosed);
            this.Load += new System.EventHandler(this.frmPrintRecallCard_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpPrint.ResumeLayout(false);
            this.grpPrint.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusArrowEmail1)).EndInit();
            this.grpSelection.ResumeLayout(false);
            this.grpSelection.PerformLayout();
            this.grpFormatRecall.ResumeLayout(false);
            this.grpFormatRecall.PerformLayout();
            this.layoutFormat.ResumeLayout(false);
            this.layoutFormat.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusArrowSMS2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.opusArrowEmail2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.opusArrowSMS1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private OPUS.UI.General.OpusGroupBox grpPrint;
        private OPUS.UI.General.OpusCheckBox chkPostagePaid;
        private OPUS.UI.General.OpusCheckBox chkPostage;
        private OPUS.UI.General.OpusDateTimePicker dtpFrom;
        private OPUS.UI.General.OpusDateTimePicker dtpTo;
        private System.Windows.Forms.Label lblFrom;
        private System.Windows.Forms.Label lblTo;
        private OPUS.UI.General.OpusTextBox txtCardHeader;
        private OPUS.UI.General.OpusTextBox txtCardText;
        private System.Windows.Forms.Label lblCardHeader;
        private System.Windows.Forms.Label lblCardText;
        private OPUS.UI.General.OpusButton cmdOk;
        private OPUS.UI.General.OpusButton cmdCancel;
        private OPUS.UI.General.OpusGroupBox grpSelection;
        private OPUS.UI.General.OpusRadioButton optActiveBusiness;
        private OPUS.UI.General.OpusRadioButton optActiveEmployee;
        private OPUS.UI.General.OpusGroupBox grpFormatRecall;
        private OPUS.UI.General.OpusCheckBox chkEmail3DeliveryFailed;
        private System.Windows.Forms.ToolTip toolTipChosenMethod;
        private OPUS.UI.General.OpusCheckBox chkSMSAlways;
        private OPUS.UI.General.OpusCheckBox chkCardAlways;
        private OPUS.UI.General.OpusCheckBox chkSMS3DeliveryFailed;
        private OPUS.UI.General.OpusCheckBox chkEmail2DeliveryFailed;
        private OPUS.UI.General.OpusCheckBox chkSMS2DeliveryFailed;
        private OPUS.UI.General.OpusCheckBox chkEmailAlways;
        private OPUS.UI.General.OpusCheckBox chkCheckRecallSetting;
        private OPUS.UI.General.OpusPictureBox opusArrowEmail1;
        private OPUS.UI.General.OpusPictureBox opusArrowSMS2;
        private OPUS.UI.General.OpusPictureBox opusArrowEmail2;
        private System.Windows.Forms.ToolTip toolTipCheckRecall;
        private System.Windows.Forms.TableLayoutPanel layoutFormat;
        private OPUS.UI.General.OpusPictureBox opusArrowSMS1;
        private OPUS.UI.General.OpusCheckBox chkAlreadySent;
        private OPUS.UI.General.OpusLabel lblCardsPrintedAlready;
        private System.Windows.Forms.ComboBox cboComTemplate;
        private System.Windows.Forms.Label lblComTemplate;
    }
}
