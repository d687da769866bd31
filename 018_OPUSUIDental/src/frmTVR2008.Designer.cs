using OPUS.UI.General;
using System.Windows.Forms;

namespace OPUS.UI.Dental {
    partial class frmTVR2008 {
        private OpusGroupBox grpPatient;
        private OpusLabel lblPersonalNo;
        private OpusLabel lblPatientname;
        private PictureBox picPatWarning;
        private PictureBox picATBWarning;
        private OpusLabel lblCity;
        private OpusLabel lblPostalCode;
        private OpusLabel lblAddress1;
        private OpusLabel lblTeethCount;
        private OpusTextBox txtTeethCount;
        private OpusLabel lblUntreatedTeethCount;
        private OpusTextBox txtUntreatedTeethCount;
        private OpusLabel lblProviderSocialInsuranceNo;
        private OpusCheckBox chkValidated;
        private OpusCheckBox chkATB1;
        private OpusCheckBox chkATB2;
        private OpusDataGridView gridTVRRows;
        private OpusButton btnClose;
        private OpusGroupBox grpFKStatus;
        private OpusButton btnAction;
        private OpusCheckBox chkSent;
        private OpusButton cmdSave;
        private OpusButton cmdSavePreassessment;
        private OpusTextBox txtPreassessmentResponse;
        private OpusPanel panel1;
        private OpusTextBox txtRefPriceInClaim;
        private OpusLabel lblRefPriceAmount;
        private OpusGroupBox grpFKResponse;
        private OpusTextBox txtFKResponseMessage;
        private OpusTextBox txtClaimID;
        private OpusTextBox txtClaimAmountResult;
        private OpusTextBox txtClaimAmount;
        private OpusLabel label4;
        private OpusCheckBox chkFKResponse;
        private OpusLabel label3;
        private OpusLabel label1;
        private OpusGroupBox grpHighCostAmount;
        private OpusTextBox ttxtFKHighCostAmount;
        private OpusLabel lblFKHighCostAmount;
        private OpusTextBox txtOpusHighCostAmount;
        private OpusLabel lblOpusHighCostAmount;
        private OpusGroupBox groupBox3;
        private OpusLabel lblATB;
        private OpusLabel lblNotes;
        private OpusTextBox txtNotes;
        private OpusButton btnEditNotes;
        private OpusButton btnAttachment;
        private OpusButton cmdGetMessage;
        private OpusButton cmdSuperValidateTVR;
        private OpusButton btnSubmitClaim;
        private OpusButton btnValidateRequest;
        private OpusButton cmdSubmitPreassessment;
        private OpusButton cmdValidatePreassessment;
        private OpusDateTimePicker dtpPlannedTreatmentDate;
        private OpusLabel lblPlannedTreatmentDate;
        private global::System.Windows.Forms.GroupBox grpFKFileStatus;
        private global::System.Windows.Forms.PictureBox pictureBoxFKFilesStatusLock;
        private OpusButton btnFKFileStatusInfo;
        private global::System.Windows.Forms.Label lblFileStatusInformation;
        private OpusGroupBox grbNotes;
        private OpusGroupBox grbLatereason;
        private OpusCheckBox chkResult;
        private OpusTextBox txtLateSendingReason;
        private OpusLabel lblLateSendingReason;
        private OpusCheckBox chkHighcostResetflag;
        private System.Windows.Forms.GroupBox gbSTB;
        private System.Windows.Forms.Label lblSTBPatientAmount;
        private System.Windows.Forms.Label lblSTBPatient;
        private System.Windows.Forms.Label lblSTBMaxAmount;
        private System.Windows.Forms.Label lblSTBMax;
        private OpusComboBox cboSTBPatientGroup;
        private OpusLabel lblSTBUsed;
        private System.Windows.Forms.Label lblSTBPatientGroup;
        private System.Windows.Forms.TextBox txtSTBAmount;
        private System.Windows.Forms.Label lblSTBAmount;
        private System.Windows.Forms.CheckBox cbUseSTB;
        private OpusGroupBox gbReason;
        private OpusTextBox txtPreAssessmentReason;
        private OpusGroupBox grpLocation;
        private OpusComboBox cboTreatmentLocation;
        private OpusGroupBox grpProviderRole;
        private OpusComboBox cboProviderRole;

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmTVR2008));
            this.grpPatient = new OpusGroupBox();
            this.picPatWarning = new System.Windows.Forms.PictureBox();
            this.lblCity = new OpusLabel();
            this.lblPostalCode = new OpusLabel();
            this.lblAddress1 = new OpusLabel();
            this.lblPersonalNo = new OpusLabel();
            this.lblPatientname = new OpusLabel();
            this.grbNotes = new OpusGroupBox();
            this.btnEditNotes = new OpusButton();
            this.txtNotes = new OpusTextBox();
            this.lblNotes = new OpusLabel();
            this.txtLateSendingReason = new OpusTextBox();
            this.lblLateSendingReason = new OpusLabel();
            this.grpHighCostAmount = new OpusGroupBox();
            this.chkHighcostResetflag = new OpusCheckBox();
            this.ttxtFKHighCostAmount = new OpusTextBox();
            this.lblFKHighCostAmount = new OpusLabel();
            this.txtOpusHighCostAmount = new OpusTextBox();
            this.lblOpusHighCostAmount = new OpusLabel();
            this.groupBox3 = new OpusGroupBox();
            this.picATBWarning = new System.Windows.Forms.PictureBox();
            this.txtTeethCount = new OpusTextBox();
            this.chkATB1 = new OpusCheckBox();
            this.chkATB2 = new OpusCheckBox();
            this.txtUntreatedTeethCount = new OpusTextBox();
            this.lblTeethCount = new OpusLabel();
            this.lblUntreatedTeethCount = new OpusLabel();
            this.lblATB = new OpusLabel();
            this.dtpPlannedTreatmentDate = new OpusDateTimePicker();
            this.lblPlannedTreatmentDate = new OpusLabel();
            this.lblProviderSocialInsuranceNo = new OpusLabel();
            this.chkValidated = new OpusCheckBox();
            this.gridTVRRows = new OpusDataGridView();
            this.btnClose = new OpusButton();
            this.grpFKStatus = new OpusGroupBox();
            this.chkResult = new OpusCheckBox();
            this.btnAction = new OpusButton();
            this.chkSent = new OpusCheckBox();
            this.cmdSave = new OpusButton();
            this.cmdSavePreassessment = new OpusButton();
            this.txtPreassessmentResponse = new OpusTextBox();
            this.panel1 = new OpusPanel();
            this.txtRefPriceInClaim = new OpusTextBox();
            this.lblRefPriceAmount = new OpusLabel();
            this.grpFKResponse = new OpusGroupBox();
            this.txtFKResponseMessage = new OpusTextBox();
            this.txtClaimID = new OpusTextBox();
            this.txtClaimAmountResult = new OpusTextBox();
            this.txtClaimAmount = new OpusTextBox();
            this.label4 = new OpusLabel();
            this.chkFKResponse = new OpusCheckBox();
            this.label3 = new OpusLabel();
            this.label1 = new OpusLabel();
            this.grpFKFileStatus = new System.Windows.Forms.GroupBox();
            this.pictureBoxFKFilesStatusLock = new System.Windows.Forms.PictureBox();
            this.btnFKFileStatusInfo = new OpusButton();
            this.lblFileStatusInformation = new System.Windows.Forms.Label();
            this.grbLatereason = new OpusGroupBox();
            this.btnAttachment = new OpusButton();
            this.cmdGetMessage = new OpusButton();
            this.cmdSuperValidateTVR = new OpusButton();
            this.btnSubmitClaim = new OpusButton();
            this.btnValidateRequest = new OpusButton();
            this.cmdSubmitPreassessment = new OpusButton();
            this.cmdValidatePreassessment = new OpusButton();
            this.gbSTB = new System.Windows.Forms.GroupBox();
            this.lblSTBPatientAmount = new System.Windows.Forms.Label();
            this.lblSTBPatient = new System.Windows.Forms.Label();
            this.lblSTBMaxAmount = new System.Windows.Forms.Label();
            this.lblSTBMax = new System.Windows.Forms.Label();
            this.cboSTBPatientGroup = new OpusComboBox();
            this.lblSTBUsed = new OpusLabel();
            this.lblSTBPatientGroup = new System.Windows.Forms.Label();
            this.txtSTBAmount = new System.Windows.Forms.TextBox();
            this.lblSTBAmount = new System.Windows.Forms.Label();
            this.cbUseSTB = new System.Windows.Forms.CheckBox();
            this.gbReason = new OpusGroupBox();
            this.txtPreAssessmentReason = new OpusTextBox();
            this.grpLocation = new OpusGroupBox();
            this.cboTreatmentLocation = new OpusComboBox();
            this.grpProviderRole = new OpusGroupBox();
            this.cboProviderRole = new OpusComboBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpPatient.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picPatWarning)).BeginInit();
            this.grbNotes.SuspendLayout();
            this.grpHighCostAmount.SuspendLayout();
            this.groupBox3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picATBWarning)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridTVRRows)).BeginInit();
            this.grpFKStatus.SuspendLayout();
            this.panel1.SuspendLayout();
            this.grpFKResponse.SuspendLayout();
            this.grpFKFileStatus.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxFKFilesStatusLock)).BeginInit();
            this.grbLatereason.SuspendLayout();
            this.gbSTB.SuspendLayout();
            this.gbReason.SuspendLayout();
            this.grpLocation.SuspendLayout();
            this.grpProviderRole.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpPatient
            // 
            this.grpPatient.Controls.Add(this.picPatWarning);
            this.grpPatient.Controls.Add(this.lblCity);
            this.grpPatient.Controls.Add(this.lblPostalCode);
            this.grpPatient.Controls.Add(this.lblAddress1);
            this.grpPatient.Controls.Add(this.lblPersonalNo);
            this.grpPatient.Controls.Add(this.lblPatientname);
            this.grpPatient.Location = new System.Drawing.Point(2, 2);
            this.grpPatient.Name = "grpPatient";
            this.grpPatient.Size = new System.Drawing.Size(216, 90);
            this.grpPatient.TabIndex = 0;
            this.grpPatient.TabStop = false;
            this.grpPatient.Text = "Patient";
            // 
            // picPatWarning
            // 
            this.picPatWarning.Image = ((System.Drawing.Image)(resources.GetObject("picPatWarning.Image")));
            this.picPatWarning.Location = new System.Drawing.Point(188, 12);
            this.picPatWarning.Name = "picPatWarning";
            this.picPatWarning.Size = new System.Drawing.Size(19, 20);
            this.picPatWarning.TabIndex = 7;
            this.picPatWarning.TabStop = false;
            this.toolTip.SetToolTip(this.picPatWarning, "Vid inrapportering kommer ärendet handläggas manuellt för att fastställa om patie" +
                    "nten har rätt till statligt tandvårdsstöd.");
            this.picPatWarning.Visible = false;
            // 
            // lblCity
            // 
            this.lblCity.BorderColor = System.Drawing.Color.Black;
            this.lblCity.BorderWidth = 1;
            this.lblCity.Location = new System.Drawing.Point(59, 64);
            this.lblCity.Name = "lblCity";
            this.lblCity.Size = new System.Drawing.Size(160, 18);
            this.lblCity.TabIndex = 4;
            this.lblCity.Text = "Exempelstad";
            // 
            // lblPostalCode
            // 
            this.lblPostalCode.BorderColor = System.Drawing.Color.Black;
            this.lblPostalCode.BorderWidth = 1;
            this.lblPostalCode.Location = new System.Drawing.Point(5, 65);
            this.lblPostalCode.Name = "lblPostalCode";
            this.lblPostalCode.Size = new System.Drawing.Size(56, 18);
            this.lblPostalCode.TabIndex = 3;
            this.lblPostalCode.Text = "000 00";
            // 
            // lblAddress1
            // 
            this.lblAddress1.BorderColor = System.Drawing.Color.Black;
            this.lblAddress1.BorderWidth = 1;
            this.lblAddress1.Location = new System.Drawing.Point(5, 49);
            this.lblAddress1.Name = "lblAddress1";
            this.lblAddress1.Size = new System.Drawing.Size(190, 18);
            this.lblAddress1.TabIndex = 2;
            this.lblAddress1.Text = "Exempelvägen 1";
            // 
            // lblPersonalNo
            // 
            this.lblPersonalNo.BorderColor = System.Drawing.Color.Black;
            this.lblPersonalNo.BorderWidth = 1;
            this.lblPersonalNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPersonalNo.Location = new System.Drawing.Point(5, 16);
            this.lblPersonalNo.Name = "lblPersonalNo";
            this.lblPersonalNo.Size = new System.Drawing.Size(100, 18);
            this.lblPersonalNo.TabIndex = 1;
            this.lblPersonalNo.Text = "000000-0000";
            // 
            // lblPatientname
            // 
            this.lblPatientname.BorderColor = System.Drawing.Color.Black;
            this.lblPatientname.BorderWidth = 1;
            this.lblPatientname.Location = new System.Drawing.Point(5, 33);
            this.lblPatientname.Name = "lblPatientname";
            this.lblPatientname.Size = new System.Drawing.Size(173, 18);
            this.lblPatientname.TabIndex = 0;
            this.lblPatientname.Text = "Anna Exempel";
            // 
            // grbNotes
            // 
            this.grbNotes.Controls.Add(this.btnEditNotes);
            this.grbNotes.Controls.Add(this.txtNotes);
            this.grbNotes.Controls.Add(this.lblNotes);
            this.grbNotes.Location = new System.Drawing.Point(442, 95);
            this.grbNotes.Name = "grbNotes";
            this.grbNotes.Size = new System.Drawing.Size(223, 123);
            this.grbNotes.TabIndex = 17;
            this.grbNotes.TabStop = false;
            this.grbNotes.Visible = false;
            // 
            // btnEditNotes
            // 
            this.btnEditNotes.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Left)));
            this.btnEditNotes.DockingControl = null;
            this.btnEditNotes.Enabled = false;
            this.btnEditNotes.Location = new System.Drawing.Point(164, 100);
            this.btnEditNotes.Name = "btnEditNotes";
            this.btnEditNotes.Size = new System.Drawing.Size(49, 20);
            this.btnEditNotes.TabIndex = 25;
            this.btnEditNotes.Text = "Ändra";
            this.btnEditNotes.UseVisualStyleBackColor = true;
            this.btnEditNotes.Click += new System.EventHandler(this.btnEditNotes_Click);
            // 
            // txtNotes
            // 
            this.errorProvider.SetAllowEmpty(this.txtNotes, true);
            this.errorProvider.SetFieldType(this.txtNotes, OPUS.UI.General.FieldType.Text);
            this.txtNotes.Location = new System.Drawing.Point(6, 23);
            this.errorProvider.SetMaxSize(this.txtNotes, 0);
            this.errorProvider.SetMinSize(this.txtNotes, 0);
            this.txtNotes.Multiline = true;
            this.txtNotes.Name = "txtNotes";
            this.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtNotes.Size = new System.Drawing.Size(207, 76);
            this.txtNotes.TabIndex = 16;
            this.txtNotes.TextChanged += new System.EventHandler(this.txtNotes_TextChanged);
            // 
            // lblNotes
            // 
            this.lblNotes.BorderColor = System.Drawing.Color.Black;
            this.lblNotes.BorderWidth = 1;
            this.lblNotes.Location = new System.Drawing.Point(5, 9);
            this.lblNotes.Name = "lblNotes";
            this.lblNotes.Size = new System.Drawing.Size(208, 16);
            this.lblNotes.TabIndex = 17;
            this.lblNotes.Text = "Notes:";
            // 
            // txtLateSendingReason
            // 
            this.errorProvider.SetAllowEmpty(this.txtLateSendingReason, true);
            this.txtLateSendingReason.Enabled = false;
            this.errorProvider.SetFieldType(this.txtLateSendingReason, OPUS.UI.General.FieldType.Text);
            this.txtLateSendingReason.Location = new System.Drawing.Point(7, 23);
            this.errorProvider.SetMaxSize(this.txtLateSendingReason, 0);
            this.errorProvider.SetMinSize(this.txtLateSendingReason, 0);
            this.txtLateSendingReason.Multiline = true;
            this.txtLateSendingReason.Name = "txtLateSendingReason";
            this.txtLateSendingReason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtLateSendingReason.Size = new System.Drawing.Size(271, 75);
            this.txtLateSendingReason.TabIndex = 16;
            this.txtLateSendingReason.Visible = false;
            this.txtLateSendingReason.TextChanged += new System.EventHandler(this.txtLateReason_TextChanged);
            // 
            // lblLateSendingReason
            // 
            this.lblLateSendingReason.BorderColor = System.Drawing.Color.Black;
            this.lblLateSendingReason.BorderWidth = 1;
            this.lblLateSendingReason.Location = new System.Drawing.Point(6, 9);
            this.lblLateSendingReason.Name = "lblLateSendingReason";
            this.lblLateSendingReason.Size = new System.Drawing.Size(284, 19);
            this.lblLateSendingReason.TabIndex = 18;
            this.lblLateSendingReason.Text = "Late sending reason:";
            this.lblLateSendingReason.Visible = false;
            // 
            // grpHighCostAmount
            // 
            this.grpHighCostAmount.Controls.Add(this.chkHighcostResetflag);
            this.grpHighCostAmount.Controls.Add(this.ttxtFKHighCostAmount);
            this.grpHighCostAmount.Controls.Add(this.lblFKHighCostAmount);
            this.grpHighCostAmount.Controls.Add(this.txtOpusHighCostAmount);
            this.grpHighCostAmount.Controls.Add(this.lblOpusHighCostAmount);
            this.grpHighCostAmount.Location = new System.Drawing.Point(2, 94);
            this.grpHighCostAmount.Name = "grpHighCostAmount";
            this.grpHighCostAmount.Size = new System.Drawing.Size(216, 124);
            this.grpHighCostAmount.TabIndex = 15;
            this.grpHighCostAmount.TabStop = false;
            this.grpHighCostAmount.Text = "Ingående högkostnadsskydd";
            // 
            // chkHighcostResetflag
            // 
            this.chkHighcostResetflag.DockingControl = null;
            this.chkHighcostResetflag.Location = new System.Drawing.Point(6, 19);
            this.chkHighcostResetflag.Name = "chkHighcostResetflag";
            this.chkHighcostResetflag.Size = new System.Drawing.Size(207, 35);
            this.chkHighcostResetflag.TabIndex = 4;
            this.chkHighcostResetflag.Text = "Highcost resetflag";
            this.chkHighcostResetflag.UseVisualStyleBackColor = true;
            // 
            // ttxtFKHighCostAmount
            // 
            this.errorProvider.SetAllowEmpty(this.ttxtFKHighCostAmount, true);
            this.ttxtFKHighCostAmount.BackColor = System.Drawing.SystemColors.Control;
            this.errorProvider.SetFieldType(this.ttxtFKHighCostAmount, OPUS.UI.General.FieldType.Text);
            this.ttxtFKHighCostAmount.Location = new System.Drawing.Point(106, 81);
            this.errorProvider.SetMaxSize(this.ttxtFKHighCostAmount, 0);
            this.errorProvider.SetMinSize(this.ttxtFKHighCostAmount, 0);
            this.ttxtFKHighCostAmount.Name = "ttxtFKHighCostAmount";
            this.ttxtFKHighCostAmount.Size = new System.Drawing.Size(105, 20);
            this.ttxtFKHighCostAmount.TabIndex = 13;
            this.ttxtFKHighCostAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // lblFKHighCostAmount
            // 
            this.lblFKHighCostAmount.BorderColor = System.Drawing.Color.Black;
            this.lblFKHighCostAmount.BorderWidth = 1;
            this.lblFKHighCostAmount.Location = new System.Drawing.Point(104, 65);
            this.lblFKHighCostAmount.Name = "lblFKHighCostAmount";
            this.lblFKHighCostAmount.Size = new System.Drawing.Size(103, 19);
            this.lblFKHighCostAmount.TabIndex = 14;
            this.lblFKHighCostAmount.Text = "Försäkringskassans ";
            // 
            // txtOpusHighCostAmount
            // 
            this.errorProvider.SetAllowEmpty(this.txtOpusHighCostAmount, true);
            this.txtOpusHighCostAmount.BackColor = System.Drawing.SystemColors.Control;
            this.errorProvider.SetFieldType(this.txtOpusHighCostAmount, OPUS.UI.General.FieldType.Text);
            this.txtOpusHighCostAmount.Location = new System.Drawing.Point(7, 81);
            this.errorProvider.SetMaxSize(this.txtOpusHighCostAmount, 0);
            this.errorProvider.SetMinSize(this.txtOpusHighCostAmount, 0);
            this.txtOpusHighCostAmount.Name = "txtOpusHighCostAmount";
            this.txtOpusHighCostAmount.Size = new System.Drawing.Size(93, 20);
            this.txtOpusHighCostAmount.TabIndex = 11;
            this.txtOpusHighCostAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // lblOpusHighCostAmount
            // 
            this.lblOpusHighCostAmount.BorderColor = System.Drawing.Color.Black;
            this.lblOpusHighCostAmount.BorderWidth = 1;
            this.lblOpusHighCostAmount.Location = new System.Drawing.Point(5, 65);
            this.lblOpusHighCostAmount.Name = "lblOpusHighCostAmount";
            this.lblOpusHighCostAmount.Size = new System.Drawing.Size(103, 16);
            this.lblOpusHighCostAmount.TabIndex = 12;
            this.lblOpusHighCostAmount.Text = "Lokalt i Opus";
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.picATBWarning);
            this.groupBox3.Controls.Add(this.txtTeethCount);
            this.groupBox3.Controls.Add(this.chkATB1);
            this.groupBox3.Controls.Add(this.chkATB2);
            this.groupBox3.Controls.Add(this.txtUntreatedTeethCount);
            this.groupBox3.Controls.Add(this.lblTeethCount);
            this.groupBox3.Controls.Add(this.lblUntreatedTeethCount);
            this.groupBox3.Controls.Add(this.lblATB);
            this.groupBox3.Location = new System.Drawing.Point(221, 95);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(215, 123);
            this.groupBox3.TabIndex = 6;
            this.groupBox3.TabStop = false;
            // 
            // picATBWarning
            // 
            this.picATBWarning.Image = ((System.Drawing.Image)(resources.GetObject("picATBWarning.Image")));
            this.picATBWarning.Location = new System.Drawing.Point(196, 13);
            this.picATBWarning.Name = "picATBWarning";
            this.picATBWarning.Size = new System.Drawing.Size(19, 20);
            this.picATBWarning.TabIndex = 7;
            this.picATBWarning.TabStop = false;
            this.toolTip.SetToolTip(this.picATBWarning, "Vid inrapportering kommer ärendet handläggas manuellt för att fastställa om patie" +
                    "nten har rätt till statligt tandvårdsstöd.");
            this.picATBWarning.Visible = false;
            // 
            // txtTeethCount
            // 
            this.errorProvider.SetAllowEmpty(this.txtTeethCount, true);
            this.txtTeethCount.Enabled = false;
            this.errorProvider.SetFieldType(this.txtTeethCount, OPUS.UI.General.FieldType.Text);
            this.txtTeethCount.Location = new System.Drawing.Point(140, 55);
            this.txtTeethCount.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.txtTeethCount, 0);
            this.errorProvider.SetMinSize(this.txtTeethCount, 0);
            this.txtTeethCount.Name = "txtTeethCount";
            this.txtTeethCount.Size = new System.Drawing.Size(47, 20);
            this.txtTeethCount.TabIndex = 3;
            this.txtTeethCount.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtTeeth_KeyPress);
            // 
            // chkATB1
            // 
            this.chkATB1.DockingControl = null;
            this.chkATB1.Enabled = false;
            this.chkATB1.Location = new System.Drawing.Point(5, 14);
            this.chkATB1.Name = "chkATB1";
            this.chkATB1.Size = new System.Drawing.Size(203, 19);
            this.chkATB1.TabIndex = 4;
            this.chkATB1.Text = "ATB 1";
            this.chkATB1.UseVisualStyleBackColor = true;
            this.chkATB1.CheckedChanged += new System.EventHandler(this.chkATB_CheckedChanged);
            // 
            // chkATB2
            // 
            this.chkATB2.DockingControl = null;
            this.chkATB2.Enabled = false;
            this.chkATB2.Location = new System.Drawing.Point(5, 34);
            this.chkATB2.Name = "chkATB2";
            this.chkATB2.Size = new System.Drawing.Size(209, 19);
            this.chkATB2.TabIndex = 5;
            this.chkATB2.Text = "ATB 2";
            this.chkATB2.UseVisualStyleBackColor = true;
            this.chkATB2.CheckedChanged += new System.EventHandler(this.chkATB_CheckedChanged);
            // 
            // txtUntreatedTeethCount
            // 
            this.errorProvider.SetAllowEmpty(this.txtUntreatedTeethCount, true);
            this.txtUntreatedTeethCount.Enabled = false;
            this.errorProvider.SetFieldType(this.txtUntreatedTeethCount, OPUS.UI.General.FieldType.Text);
            this.txtUntreatedTeethCount.Location = new System.Drawing.Point(140, 78);
            this.txtUntreatedTeethCount.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.txtUntreatedTeethCount, 0);
            this.errorProvider.SetMinSize(this.txtUntreatedTeethCount, 0);
            this.txtUntreatedTeethCount.Name = "txtUntreatedTeethCount";
            this.txtUntreatedTeethCount.Size = new System.Drawing.Size(47, 20);
            this.txtUntreatedTeethCount.TabIndex = 3;
            this.txtUntreatedTeethCount.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtTeeth_KeyPress);
            // 
            // lblTeethCount
            // 
            this.lblTeethCount.BorderColor = System.Drawing.Color.Black;
            this.lblTeethCount.BorderWidth = 1;
            this.lblTeethCount.Location = new System.Drawing.Point(5, 61);
            this.lblTeethCount.Name = "lblTeethCount";
            this.lblTeethCount.Size = new System.Drawing.Size(131, 18);
            this.lblTeethCount.TabIndex = 0;
            this.lblTeethCount.Text = "Teeth count";
            // 
            // lblUntreatedTeethCount
            // 
            this.lblUntreatedTeethCount.BorderColor = System.Drawing.Color.Black;
            this.lblUntreatedTeethCount.BorderWidth = 1;
            this.lblUntreatedTeethCount.Location = new System.Drawing.Point(5, 83);
            this.lblUntreatedTeethCount.Name = "lblUntreatedTeethCount";
            this.lblUntreatedTeethCount.Size = new System.Drawing.Size(131, 18);
            this.lblUntreatedTeethCount.TabIndex = 0;
            this.lblUntreatedTeethCount.Text = "Untreated teethcount";
            // 
            // lblATB
            // 
            this.lblATB.BorderColor = System.Drawing.Color.Black;
            this.lblATB.BorderWidth = 1;
            this.lblATB.Location = new System.Drawing.Point(9, 26);
            this.lblATB.Name = "lblATB";
            this.lblATB.Size = new System.Drawing.Size(200, 19);
            this.lblATB.TabIndex = 6;
            this.lblATB.Visible = false;
            // 
            // dtpPlannedTreatmentDate
            // 
            this.dtpPlannedTreatmentDate.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Right)));
            this.dtpPlannedTreatmentDate.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpPlannedTreatmentDate.Checked = false;
            this.dtpPlannedTreatmentDate.Location = new System.Drawing.Point(902, 101);
            this.dtpPlannedTreatmentDate.MaxDate = new global::System.DateTime(2100, 1, 1, 0, 0, 0, 0);
            this.dtpPlannedTreatmentDate.MinDate = new global::System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpPlannedTreatmentDate.Name = "dtpPlannedTreatmentDate";
            this.dtpPlannedTreatmentDate.Size = new System.Drawing.Size(100, 20);
            this.dtpPlannedTreatmentDate.TabIndex = 10;
            this.dtpPlannedTreatmentDate.Visible = false;
            // 
            // lblPlannedTreatmentDate
            // 
            this.lblPlannedTreatmentDate.BorderColor = System.Drawing.Color.Black;
            this.lblPlannedTreatmentDate.BorderWidth = 1;
            this.lblPlannedTreatmentDate.Location = new System.Drawing.Point(718, 104);
            this.lblPlannedTreatmentDate.Name = "lblPlannedTreatmentDate";
            this.lblPlannedTreatmentDate.Size = new System.Drawing.Size(163, 16);
            this.lblPlannedTreatmentDate.TabIndex = 9;
            this.lblPlannedTreatmentDate.Text = "Planerat behandlingsdatum";
            this.lblPlannedTreatmentDate.Visible = false;
            // 
            // lblProviderSocialInsuranceNo
            // 
            this.lblProviderSocialInsuranceNo.BorderColor = System.Drawing.Color.Black;
            this.lblProviderSocialInsuranceNo.BorderWidth = 1;
            this.lblProviderSocialInsuranceNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblProviderSocialInsuranceNo.Location = new System.Drawing.Point(4, 222);
            this.lblProviderSocialInsuranceNo.Name = "lblProviderSocialInsuranceNo";
            this.lblProviderSocialInsuranceNo.Size = new System.Drawing.Size(734, 18);
            this.lblProviderSocialInsuranceNo.TabIndex = 0;
            // 
            // chkValidated
            // 
            this.chkValidated.AutoCheck = false;
            this.chkValidated.DockingControl = null;
            this.chkValidated.Location = new System.Drawing.Point(6, 18);
            this.chkValidated.Name = "chkValidated";
            this.chkValidated.Size = new System.Drawing.Size(195, 18);
            this.chkValidated.TabIndex = 4;
            this.chkValidated.Text = "Validated";
            this.chkValidated.UseVisualStyleBackColor = true;
            // 
            // gridTVRRows
            // 
            this.gridTVRRows.AllowUserToAddRows = false;
            this.gridTVRRows.AllowUserToDeleteRows = false;
            this.gridTVRRows.Anchor = ((AnchorStyles)((((AnchorStyles.Top | AnchorStyles.Bottom) 
                        | AnchorStyles.Left) 
                        | AnchorStyles.Right)));
            this.gridTVRRows.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridTVRRows.Location = new System.Drawing.Point(3, 290);
            this.gridTVRRows.MultiSelect = false;
            this.gridTVRRows.Name = "gridTVRRows";
            this.gridTVRRows.ReadOnly = true;
            this.gridTVRRows.RowHeadersVisible = false;
            this.gridTVRRows.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridTVRRows.Size = new System.Drawing.Size(1000, 252);
            this.gridTVRRows.TabIndex = 2;
            this.gridTVRRows.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.gridTVRRows_CellClick);
            this.gridTVRRows.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.gridTVRRows_CellDoubleClick);
            this.gridTVRRows.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridTVRRows_CellFormatting);
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.btnClose.BackColor = System.Drawing.Color.Transparent;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(927, 575);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 23);
            this.btnClose.TabIndex = 3;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = false;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // grpFKStatus
            // 
            this.grpFKStatus.Controls.Add(this.chkResult);
            this.grpFKStatus.Controls.Add(this.btnAction);
            this.grpFKStatus.Controls.Add(this.chkValidated);
            this.grpFKStatus.Controls.Add(this.chkSent);
            this.grpFKStatus.Location = new System.Drawing.Point(394, 2);
            this.grpFKStatus.Name = "grpFKStatus";
            this.grpFKStatus.Size = new System.Drawing.Size(194, 90);
            this.grpFKStatus.TabIndex = 5;
            this.grpFKStatus.TabStop = false;
            this.grpFKStatus.Text = "FK Status";
            // 
            // chkResult
            // 
            this.chkResult.AutoCheck = false;
            this.chkResult.DockingControl = null;
            this.chkResult.Location = new System.Drawing.Point(6, 61);
            this.chkResult.Name = "chkResult";
            this.chkResult.Size = new System.Drawing.Size(125, 18);
            this.chkResult.TabIndex = 4;
            this.chkResult.Text = "Result";
            this.chkResult.UseVisualStyleBackColor = true;
            // 
            // btnAction
            // 
            this.btnAction.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.btnAction.BackColor = System.Drawing.Color.Transparent;
            this.btnAction.DockingControl = null;
            this.btnAction.Location = new System.Drawing.Point(134, 64);
            this.btnAction.Name = "btnAction";
            this.btnAction.Size = new System.Drawing.Size(54, 18);
            this.btnAction.TabIndex = 3;
            this.btnAction.Text = "Handle";
            this.btnAction.UseVisualStyleBackColor = false;
            this.btnAction.Visible = false;
            // 
            // chkSent
            // 
            this.chkSent.AutoCheck = false;
            this.chkSent.DockingControl = null;
            this.chkSent.Location = new System.Drawing.Point(6, 39);
            this.chkSent.Name = "chkSent";
            this.chkSent.Size = new System.Drawing.Size(195, 18);
            this.chkSent.TabIndex = 4;
            this.chkSent.Text = "Sent";
            this.chkSent.UseVisualStyleBackColor = true;
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Left)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Location = new System.Drawing.Point(3, 575);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(99, 23);
            this.cmdSave.TabIndex = 12;
            this.cmdSave.Text = "Spara (skickas ej)";
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // cmdSavePreassessment
            // 
            this.cmdSavePreassessment.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Left)));
            this.cmdSavePreassessment.BackColor = System.Drawing.Color.Transparent;
            this.cmdSavePreassessment.DockingControl = null;
            this.cmdSavePreassessment.Location = new System.Drawing.Point(2, 575);
            this.cmdSavePreassessment.Name = "cmdSavePreassessment";
            this.cmdSavePreassessment.Size = new System.Drawing.Size(131, 23);
            this.cmdSavePreassessment.TabIndex = 14;
            this.cmdSavePreassessment.Text = "Spara FHP (skickas ej)";
            this.cmdSavePreassessment.UseVisualStyleBackColor = false;
            this.cmdSavePreassessment.Visible = false;
            this.cmdSavePreassessment.Click += new System.EventHandler(this.cmdSavePreassessment_Click);
            // 
            // txtPreassessmentResponse
            // 
            this.errorProvider.SetAllowEmpty(this.txtPreassessmentResponse, true);
            this.txtPreassessmentResponse.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtPreassessmentResponse, OPUS.UI.General.FieldType.Text);
            this.txtPreassessmentResponse.Location = new System.Drawing.Point(273, 546);
            this.errorProvider.SetMaxSize(this.txtPreassessmentResponse, 0);
            this.errorProvider.SetMinSize(this.txtPreassessmentResponse, 0);
            this.txtPreassessmentResponse.Name = "txtPreassessmentResponse";
            this.txtPreassessmentResponse.ReadOnly = true;
            this.txtPreassessmentResponse.Size = new System.Drawing.Size(538, 20);
            this.txtPreassessmentResponse.TabIndex = 15;
            this.txtPreassessmentResponse.Text = "FHP är ännu inte godkänd och kan därför inte göras till en tvr";
            this.txtPreassessmentResponse.WordWrap = false;
            // 
            // panel1
            // 
            this.panel1.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Left)));
            this.panel1.BackColor = System.Drawing.Color.Transparent;
            this.panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel1.Controls.Add(this.txtRefPriceInClaim);
            this.panel1.Controls.Add(this.lblRefPriceAmount);
            this.panel1.Location = new System.Drawing.Point(3, 541);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(226, 28);
            this.panel1.TabIndex = 23;
            // 
            // txtRefPriceInClaim
            // 
            this.errorProvider.SetAllowEmpty(this.txtRefPriceInClaim, true);
            this.errorProvider.SetFieldType(this.txtRefPriceInClaim, OPUS.UI.General.FieldType.Text);
            this.txtRefPriceInClaim.Location = new System.Drawing.Point(154, 3);
            this.errorProvider.SetMaxSize(this.txtRefPriceInClaim, 0);
            this.errorProvider.SetMinSize(this.txtRefPriceInClaim, 0);
            this.txtRefPriceInClaim.Name = "txtRefPriceInClaim";
            this.txtRefPriceInClaim.Size = new System.Drawing.Size(60, 20);
            this.txtRefPriceInClaim.TabIndex = 23;
            this.txtRefPriceInClaim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // lblRefPriceAmount
            // 
            this.lblRefPriceAmount.BorderColor = System.Drawing.Color.Black;
            this.lblRefPriceAmount.BorderWidth = 1;
            this.lblRefPriceAmount.Location = new System.Drawing.Point(3, 6);
            this.lblRefPriceAmount.Name = "lblRefPriceAmount";
            this.lblRefPriceAmount.Size = new System.Drawing.Size(162, 17);
            this.lblRefPriceAmount.TabIndex = 22;
            this.lblRefPriceAmount.Text = "Ersättningsgrundande belopp:";
            // 
            // grpFKResponse
            // 
            this.grpFKResponse.Controls.Add(this.txtFKResponseMessage);
            this.grpFKResponse.Controls.Add(this.txtClaimID);
            this.grpFKResponse.Controls.Add(this.txtClaimAmountResult);
            this.grpFKResponse.Controls.Add(this.txtClaimAmount);
            this.grpFKResponse.Controls.Add(this.label4);
            this.grpFKResponse.Controls.Add(this.chkFKResponse);
            this.grpFKResponse.Controls.Add(this.label3);
            this.grpFKResponse.Controls.Add(this.label1);
            this.grpFKResponse.Location = new System.Drawing.Point(588, 2);
            this.grpFKResponse.Name = "grpFKResponse";
            this.grpFKResponse.Size = new System.Drawing.Size(415, 90);
            this.grpFKResponse.TabIndex = 24;
            this.grpFKResponse.TabStop = false;
            this.grpFKResponse.Text = "FK Status";
            // 
            // txtFKResponseMessage
            // 
            this.errorProvider.SetAllowEmpty(this.txtFKResponseMessage, true);
            this.txtFKResponseMessage.BackColor = System.Drawing.SystemColors.ControlLight;
            this.errorProvider.SetFieldType(this.txtFKResponseMessage, OPUS.UI.General.FieldType.Text);
            this.txtFKResponseMessage.Location = new System.Drawing.Point(9, 35);
            this.errorProvider.SetMaxSize(this.txtFKResponseMessage, 0);
            this.errorProvider.SetMinSize(this.txtFKResponseMessage, 0);
            this.txtFKResponseMessage.Multiline = true;
            this.txtFKResponseMessage.Name = "txtFKResponseMessage";
            this.txtFKResponseMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtFKResponseMessage.Size = new System.Drawing.Size(200, 50);
            this.txtFKResponseMessage.TabIndex = 10;
            // 
            // txtClaimID
            // 
            this.errorProvider.SetAllowEmpty(this.txtClaimID, true);
            this.txtClaimID.BackColor = System.Drawing.SystemColors.ControlLight;
            this.errorProvider.SetFieldType(this.txtClaimID, OPUS.UI.General.FieldType.Text);
            this.txtClaimID.Location = new System.Drawing.Point(310, 16);
            this.errorProvider.SetMaxSize(this.txtClaimID, 0);
            this.errorProvider.SetMinSize(this.txtClaimID, 0);
            this.txtClaimID.Name = "txtClaimID";
            this.txtClaimID.Size = new System.Drawing.Size(93, 20);
            this.txtClaimID.TabIndex = 9;
            // 
            // txtClaimAmountResult
            // 
            this.errorProvider.SetAllowEmpty(this.txtClaimAmountResult, true);
            this.txtClaimAmountResult.BackColor = System.Drawing.SystemColors.ControlLight;
            this.errorProvider.SetFieldType(this.txtClaimAmountResult, OPUS.UI.General.FieldType.Text);
            this.txtClaimAmountResult.Location = new System.Drawing.Point(310, 62);
            this.errorProvider.SetMaxSize(this.txtClaimAmountResult, 0);
            this.errorProvider.SetMinSize(this.txtClaimAmountResult, 0);
            this.txtClaimAmountResult.Name = "txtClaimAmountResult";
            this.txtClaimAmountResult.Size = new System.Drawing.Size(93, 20);
            this.txtClaimAmountResult.TabIndex = 8;
            // 
            // txtClaimAmount
            // 
            this.errorProvider.SetAllowEmpty(this.txtClaimAmount, true);
            this.txtClaimAmount.BackColor = System.Drawing.SystemColors.ControlLight;
            this.errorProvider.SetFieldType(this.txtClaimAmount, OPUS.UI.General.FieldType.Text);
            this.txtClaimAmount.Location = new System.Drawing.Point(310, 39);
            this.errorProvider.SetMaxSize(this.txtClaimAmount, 0);
            this.errorProvider.SetMinSize(this.txtClaimAmount, 0);
            this.txtClaimAmount.Name = "txtClaimAmount";
            this.txtClaimAmount.Size = new System.Drawing.Size(93, 20);
            this.txtClaimAmount.TabIndex = 7;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.BorderColor = System.Drawing.Color.Black;
            this.label4.BorderWidth = 1;
            this.label4.Location = new System.Drawing.Point(218, 65);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(86, 13);
            this.label4.TabIndex = 6;
            this.label4.Text = "Godkänt belopp:";
            // 
            // chkFKResponse
            // 
            this.chkFKResponse.AutoCheck = false;
            this.chkFKResponse.DockingControl = null;
            this.chkFKResponse.Location = new System.Drawing.Point(9, 14);
            this.chkFKResponse.Name = "chkFKResponse";
            this.chkFKResponse.Size = new System.Drawing.Size(200, 18);
            this.chkFKResponse.TabIndex = 5;
            this.chkFKResponse.Text = "Svarat datum: 2008-08-08";
            this.chkFKResponse.UseVisualStyleBackColor = true;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.BorderColor = System.Drawing.Color.Black;
            this.label3.BorderWidth = 1;
            this.label3.Location = new System.Drawing.Point(218, 42);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(76, 13);
            this.label3.TabIndex = 2;
            this.label3.Text = "Begärt belopp:";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.BorderColor = System.Drawing.Color.Black;
            this.label1.BorderWidth = 1;
            this.label1.Location = new System.Drawing.Point(218, 19);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(49, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Claim ID:";
            // 
            // grpFKFileStatus
            // 
            this.grpFKFileStatus.BackColor = System.Drawing.Color.Transparent;
            this.grpFKFileStatus.Controls.Add(this.pictureBoxFKFilesStatusLock);
            this.grpFKFileStatus.Controls.Add(this.btnFKFileStatusInfo);
            this.grpFKFileStatus.Controls.Add(this.lblFileStatusInformation);
            this.grpFKFileStatus.Location = new System.Drawing.Point(588, 2);
            this.grpFKFileStatus.Name = "grpFKFileStatus";
            this.grpFKFileStatus.Size = new System.Drawing.Size(397, 90);
            this.grpFKFileStatus.TabIndex = 34;
            this.grpFKFileStatus.TabStop = false;
            this.grpFKFileStatus.Text = "FK Filstatus";
            // 
            // pictureBoxFKFilesStatusLock
            // 
            this.pictureBoxFKFilesStatusLock.Location = new System.Drawing.Point(11, 17);
            this.pictureBoxFKFilesStatusLock.Name = "pictureBoxFKFilesStatusLock";
            this.pictureBoxFKFilesStatusLock.Size = new System.Drawing.Size(32, 32);
            this.pictureBoxFKFilesStatusLock.TabIndex = 3;
            this.pictureBoxFKFilesStatusLock.TabStop = false;
            // 
            // btnFKFileStatusInfo
            // 
            this.btnFKFileStatusInfo.DockingControl = null;
            this.btnFKFileStatusInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnFKFileStatusInfo.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btnFKFileStatusInfo.Location = new System.Drawing.Point(11, 51);
            this.btnFKFileStatusInfo.Margin = new System.Windows.Forms.Padding(0);
            this.btnFKFileStatusInfo.Name = "btnFKFileStatusInfo";
            this.btnFKFileStatusInfo.Size = new System.Drawing.Size(32, 32);
            this.btnFKFileStatusInfo.TabIndex = 2;
            this.btnFKFileStatusInfo.TabStop = false;
            this.btnFKFileStatusInfo.UseVisualStyleBackColor = true;
            this.btnFKFileStatusInfo.Click += new System.EventHandler(this.btnFKFileStatusInfo_Click);
            // 
            // lblFileStatusInformation
            // 
            this.lblFileStatusInformation.BackColor = System.Drawing.Color.Transparent;
            this.lblFileStatusInformation.Location = new System.Drawing.Point(51, 16);
            this.lblFileStatusInformation.Name = "lblFileStatusInformation";
            this.lblFileStatusInformation.Size = new System.Drawing.Size(279, 67);
            this.lblFileStatusInformation.TabIndex = 0;
            this.lblFileStatusInformation.Text = "Status: Låst. Antal skickade filer {0}.  Datum: {1}";
            // 
            // grbLatereason
            // 
            this.grbLatereason.Controls.Add(this.txtLateSendingReason);
            this.grbLatereason.Controls.Add(this.lblLateSendingReason);
            this.grbLatereason.Location = new System.Drawing.Point(671, 95);
            this.grbLatereason.Name = "grbLatereason";
            this.grbLatereason.Size = new System.Drawing.Size(296, 123);
            this.grbLatereason.TabIndex = 25;
            this.grbLatereason.TabStop = false;
            this.grbLatereason.Visible = false;
            // 
            // btnAttachment
            // 
            this.btnAttachment.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.btnAttachment.BackColor = System.Drawing.Color.Transparent;
            this.btnAttachment.DockingControl = null;
            this.btnAttachment.Location = new System.Drawing.Point(837, 575);
            this.btnAttachment.Name = "btnAttachment";
            this.btnAttachment.Size = new System.Drawing.Size(84, 23);
            this.btnAttachment.TabIndex = 27;
            this.btnAttachment.Text = "Bifoga filer";
            this.btnAttachment.UseVisualStyleBackColor = false;
            this.btnAttachment.Visible = false;
            this.btnAttachment.Click += new System.EventHandler(this.btnAttachment_Click);
            // 
            // cmdGetMessage
            // 
            this.cmdGetMessage.BackColor = System.Drawing.Color.Transparent;
            this.cmdGetMessage.DockingControl = null;
            this.cmdGetMessage.Location = new System.Drawing.Point(449, 575);
            this.cmdGetMessage.Name = "cmdGetMessage";
            this.cmdGetMessage.Size = new System.Drawing.Size(164, 23);
            this.cmdGetMessage.TabIndex = 33;
            this.cmdGetMessage.Text = "Sök efter svar från FK";
            this.cmdGetMessage.UseVisualStyleBackColor = false;
            this.cmdGetMessage.Visible = false;
            this.cmdGetMessage.Click += new System.EventHandler(this.cmdGetMessage_Click);
            // 
            // cmdSuperValidateTVR
            // 
            this.cmdSuperValidateTVR.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdSuperValidateTVR.BackColor = System.Drawing.Color.Transparent;
            this.cmdSuperValidateTVR.DockingControl = null;
            this.cmdSuperValidateTVR.Location = new System.Drawing.Point(448, 575);
            this.cmdSuperValidateTVR.Name = "cmdSuperValidateTVR";
            this.cmdSuperValidateTVR.Size = new System.Drawing.Size(164, 23);
            this.cmdSuperValidateTVR.TabIndex = 32;
            this.cmdSuperValidateTVR.Text = "Kontrollera, skicka och stäng";
            this.cmdSuperValidateTVR.UseVisualStyleBackColor = false;
            this.cmdSuperValidateTVR.Click += new System.EventHandler(this.cmdSuperValidateTVR_Click);
            // 
            // btnSubmitClaim
            // 
            this.btnSubmitClaim.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.btnSubmitClaim.BackColor = System.Drawing.Color.Transparent;
            this.btnSubmitClaim.DockingControl = null;
            this.btnSubmitClaim.Location = new System.Drawing.Point(748, 575);
            this.btnSubmitClaim.Name = "btnSubmitClaim";
            this.btnSubmitClaim.Size = new System.Drawing.Size(82, 23);
            this.btnSubmitClaim.TabIndex = 29;
            this.btnSubmitClaim.Text = "Skicka ";
            this.btnSubmitClaim.UseVisualStyleBackColor = false;
            this.btnSubmitClaim.Click += new System.EventHandler(this.btnSubmitClaim_Click);
            // 
            // btnValidateRequest
            // 
            this.btnValidateRequest.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.btnValidateRequest.BackColor = System.Drawing.Color.Transparent;
            this.btnValidateRequest.DockingControl = null;
            this.btnValidateRequest.Location = new System.Drawing.Point(655, 575);
            this.btnValidateRequest.Name = "btnValidateRequest";
            this.btnValidateRequest.Size = new System.Drawing.Size(85, 23);
            this.btnValidateRequest.TabIndex = 28;
            this.btnValidateRequest.Text = "Kontrollera";
            this.btnValidateRequest.UseVisualStyleBackColor = false;
            this.btnValidateRequest.Click += new System.EventHandler(this.btnValidateRequest_Click);
            // 
            // cmdSubmitPreassessment
            // 
            this.cmdSubmitPreassessment.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Left)));
            this.cmdSubmitPreassessment.BackColor = System.Drawing.Color.Transparent;
            this.cmdSubmitPreassessment.DockingControl = null;
            this.cmdSubmitPreassessment.Location = new System.Drawing.Point(709, 575);
            this.cmdSubmitPreassessment.Name = "cmdSubmitPreassessment";
            this.cmdSubmitPreassessment.Size = new System.Drawing.Size(86, 23);
            this.cmdSubmitPreassessment.TabIndex = 30;
            this.cmdSubmitPreassessment.Text = "Skicka FHP";
            this.cmdSubmitPreassessment.UseVisualStyleBackColor = false;
            this.cmdSubmitPreassessment.Visible = false;
            this.cmdSubmitPreassessment.Click += new System.EventHandler(this.cmdSubmitPreassessment_Click);
            // 
            // cmdValidatePreassessment
            // 
            this.cmdValidatePreassessment.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdValidatePreassessment.BackColor = System.Drawing.Color.Transparent;
            this.cmdValidatePreassessment.DockingControl = null;
            this.cmdValidatePreassessment.Location = new System.Drawing.Point(654, 575);
            this.cmdValidatePreassessment.Name = "cmdValidatePreassessment";
            this.cmdValidatePreassessment.Size = new System.Drawing.Size(87, 23);
            this.cmdValidatePreassessment.TabIndex = 31;
            this.cmdValidatePreassessment.Text = "Validera FHP";
            this.cmdValidatePreassessment.UseVisualStyleBackColor = false;
            this.cmdValidatePreassessment.Visible = false;
            this.cmdValidatePreassessment.Click += new System.EventHandler(this.cmdValidatePreassessment_Click);
            // 
            // gbSTB
            // 
            this.gbSTB.Controls.Add(this.lblSTBPatientAmount);
            this.gbSTB.Controls.Add(this.lblSTBPatient);
            this.gbSTB.Controls.Add(this.lblSTBMaxAmount);
            this.gbSTB.Controls.Add(this.lblSTBMax);
            this.gbSTB.Controls.Add(this.cboSTBPatientGroup);
            this.gbSTB.Controls.Add(this.lblSTBUsed);
            this.gbSTB.Controls.Add(this.lblSTBPatientGroup);
            this.gbSTB.Controls.Add(this.txtSTBAmount);
            this.gbSTB.Controls.Add(this.lblSTBAmount);
            this.gbSTB.Controls.Add(this.cbUseSTB);
            this.gbSTB.Location = new System.Drawing.Point(221, 3);
            this.gbSTB.Name = "gbSTB";
            this.gbSTB.Size = new System.Drawing.Size(167, 89);
            this.gbSTB.TabIndex = 34;
            this.gbSTB.TabStop = false;
            this.gbSTB.Visible = false;
            // 
            // lblSTBPatientAmount
            // 
            this.lblSTBPatientAmount.AutoSize = true;
            this.lblSTBPatientAmount.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.lblSTBPatientAmount.Location = new System.Drawing.Point(52, 50);
            this.lblSTBPatientAmount.Name = "lblSTBPatientAmount";
            this.lblSTBPatientAmount.Size = new System.Drawing.Size(0, 13);
            this.lblSTBPatientAmount.TabIndex = 10;
            // 
            // lblSTBPatient
            // 
            this.lblSTBPatient.AutoSize = true;
            this.lblSTBPatient.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.lblSTBPatient.Location = new System.Drawing.Point(6, 50);
            this.lblSTBPatient.Name = "lblSTBPatient";
            this.lblSTBPatient.Size = new System.Drawing.Size(43, 13);
            this.lblSTBPatient.TabIndex = 9;
            this.lblSTBPatient.Text = "Patient:";
            // 
            // lblSTBMaxAmount
            // 
            this.lblSTBMaxAmount.AutoSize = true;
            this.lblSTBMaxAmount.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.lblSTBMaxAmount.Location = new System.Drawing.Point(127, 32);
            this.lblSTBMaxAmount.Name = "lblSTBMaxAmount";
            this.lblSTBMaxAmount.Size = new System.Drawing.Size(0, 13);
            this.lblSTBMaxAmount.TabIndex = 8;
            // 
            // lblSTBMax
            // 
            this.lblSTBMax.AutoSize = true;
            this.lblSTBMax.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.lblSTBMax.Location = new System.Drawing.Point(93, 32);
            this.lblSTBMax.Name = "lblSTBMax";
            this.lblSTBMax.Size = new System.Drawing.Size(30, 13);
            this.lblSTBMax.TabIndex = 7;
            this.lblSTBMax.Text = "Max:";
            // 
            // cboSTBPatientGroup
            // 
            this.errorProvider.SetAllowEmpty(this.cboSTBPatientGroup, true);
            this.cboSTBPatientGroup.DisplayMember = "Text";
            this.errorProvider.SetFieldType(this.cboSTBPatientGroup, OPUS.UI.General.FieldType.Text);
            this.cboSTBPatientGroup.FormattingEnabled = true;
            this.cboSTBPatientGroup.IntegralHeight = false;
            this.cboSTBPatientGroup.Location = new System.Drawing.Point(103, 65);
            this.errorProvider.SetMaxSize(this.cboSTBPatientGroup, 0);
            this.errorProvider.SetMinSize(this.cboSTBPatientGroup, 0);
            this.cboSTBPatientGroup.Name = "cboSTBPatientGroup";
            this.cboSTBPatientGroup.Size = new System.Drawing.Size(52, 21);
            this.cboSTBPatientGroup.TabIndex = 6;
            // 
            // lblSTBUsed
            // 
            this.lblSTBUsed.AutoSize = true;
            this.lblSTBUsed.BorderColor = System.Drawing.Color.Black;
            this.lblSTBUsed.BorderWidth = 1;
            this.lblSTBUsed.Enabled = false;
            this.lblSTBUsed.Location = new System.Drawing.Point(6, 14);
            this.lblSTBUsed.Name = "lblSTBUsed";
            this.lblSTBUsed.Size = new System.Drawing.Size(0, 13);
            this.lblSTBUsed.TabIndex = 5;
            // 
            // lblSTBPatientGroup
            // 
            this.lblSTBPatientGroup.AutoSize = true;
            this.lblSTBPatientGroup.Location = new System.Drawing.Point(6, 69);
            this.lblSTBPatientGroup.Name = "lblSTBPatientGroup";
            this.lblSTBPatientGroup.Size = new System.Drawing.Size(91, 13);
            this.lblSTBPatientGroup.TabIndex = 4;
            this.lblSTBPatientGroup.Text = "STB Patientgrupp";
            // 
            // txtSTBAmount
            // 
            this.errorProvider.SetAllowEmpty(this.txtSTBAmount, true);
            this.errorProvider.SetFieldType(this.txtSTBAmount, OPUS.UI.General.FieldType.Text);
            this.txtSTBAmount.Location = new System.Drawing.Point(52, 29);
            this.errorProvider.SetMaxSize(this.txtSTBAmount, 0);
            this.errorProvider.SetMinSize(this.txtSTBAmount, 0);
            this.txtSTBAmount.Name = "txtSTBAmount";
            this.txtSTBAmount.Size = new System.Drawing.Size(41, 20);
            this.txtSTBAmount.TabIndex = 2;
            this.txtSTBAmount.TextChanged += new System.EventHandler(this.txtSTBAmount_TextChanged);
            this.txtSTBAmount.Leave += new System.EventHandler(this.txtSTBAmount_Leave);
            // 
            // lblSTBAmount
            // 
            this.lblSTBAmount.AutoSize = true;
            this.lblSTBAmount.Location = new System.Drawing.Point(6, 31);
            this.lblSTBAmount.Name = "lblSTBAmount";
            this.lblSTBAmount.Size = new System.Drawing.Size(40, 13);
            this.lblSTBAmount.TabIndex = 1;
            this.lblSTBAmount.Text = "Belopp";
            // 
            // cbUseSTB
            // 
            this.cbUseSTB.AutoSize = true;
            this.cbUseSTB.Location = new System.Drawing.Point(9, 9);
            this.cbUseSTB.Name = "cbUseSTB";
            this.cbUseSTB.Size = new System.Drawing.Size(90, 17);
            this.cbUseSTB.TabIndex = 0;
            this.cbUseSTB.Text = "Använd STB ";
            this.cbUseSTB.UseVisualStyleBackColor = true;
            this.cbUseSTB.CheckedChanged += new System.EventHandler(this.cbUseSTB_CheckedChanged);
            // 
            // gbReason
            // 
            this.gbReason.Controls.Add(this.txtPreAssessmentReason);
            this.gbReason.Location = new System.Drawing.Point(671, 123);
            this.gbReason.Name = "gbReason";
            this.gbReason.Size = new System.Drawing.Size(331, 95);
            this.gbReason.TabIndex = 35;
            this.gbReason.TabStop = false;
            this.gbReason.Text = "Orsak till förhandsprövning";
            this.gbReason.Visible = false;
            // 
            // txtPreAssessmentReason
            // 
            this.errorProvider.SetAllowEmpty(this.txtPreAssessmentReason, true);
            this.errorProvider.SetFieldType(this.txtPreAssessmentReason, OPUS.UI.General.FieldType.Text);
            this.txtPreAssessmentReason.Location = new System.Drawing.Point(6, 19);
            this.errorProvider.SetMaxSize(this.txtPreAssessmentReason, 0);
            this.errorProvider.SetMinSize(this.txtPreAssessmentReason, 0);
            this.txtPreAssessmentReason.Multiline = true;
            this.txtPreAssessmentReason.Name = "txtPreAssessmentReason";
            this.txtPreAssessmentReason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtPreAssessmentReason.Size = new System.Drawing.Size(319, 70);
            this.txtPreAssessmentReason.TabIndex = 0;
            // 
            // grpLocation
            // 
            this.grpLocation.Controls.Add(this.cboTreatmentLocation);
            this.grpLocation.Location = new System.Drawing.Point(671, 222);
            this.grpLocation.Name = "grpLocation";
            this.grpLocation.Size = new System.Drawing.Size(222, 44);
            this.grpLocation.TabIndex = 36;
            this.grpLocation.TabStop = false;
            this.grpLocation.Text = "Behandlingsplats:";
            // 
            // cboTreatmentLocation
            // 
            this.errorProvider.SetAllowEmpty(this.cboTreatmentLocation, true);
            this.errorProvider.SetFieldType(this.cboTreatmentLocation, OPUS.UI.General.FieldType.Text);
            this.cboTreatmentLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTreatmentLocation.FormattingEnabled = true;
            this.cboTreatmentLocation.IntegralHeight = false;
            this.cboTreatmentLocation.Location = new System.Drawing.Point(6, 17);
            this.errorProvider.SetMaxSize(this.cboTreatmentLocation, 0);
            this.errorProvider.SetMinSize(this.cboTreatmentLocation, 0);
            this.cboTreatmentLocation.Name = "cboTreatmentLocation";
            this.cboTreatmentLocation.Size = new System.Drawing.Size(209, 21);
            this.cboTreatmentLocation.TabIndex = 0;
            // 
            // grpProviderRole
            // 
            this.grpProviderRole.Controls.Add(this.cboProviderRole);
            this.grpProviderRole.Location = new System.Drawing.Point(443, 222);
            this.grpProviderRole.Name = "grpProviderRole";
            this.grpProviderRole.Size = new System.Drawing.Size(222, 44);
            this.grpProviderRole.TabIndex = 37;
            this.grpProviderRole.TabStop = false;
            this.grpProviderRole.Text = "Behandlarroll:";
            // 
            // cboProviderRole
            // 
            this.errorProvider.SetAllowEmpty(this.cboProviderRole, true);
            this.errorProvider.SetFieldType(this.cboProviderRole, OPUS.UI.General.FieldType.Text);
            this.cboProviderRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboProviderRole.FormattingEnabled = true;
            this.cboProviderRole.IntegralHeight = false;
            this.cboProviderRole.Location = new System.Drawing.Point(6, 17);
            this.errorProvider.SetMaxSize(this.cboProviderRole, 0);
            this.errorProvider.SetMinSize(this.cboProviderRole, 0);
            this.cboProviderRole.Name = "cboProviderRole";
            this.cboProviderRole.Size = new System.Drawing.Size(209, 21);
            this.cboProviderRole.TabIndex = 0;
            // 
            // frmTVR2008
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1008, 604);
            this.Controls.Add(this.grpProviderRole);
            this.Controls.Add(this.grpLocation);
            this.Controls.Add(this.grpFKFileStatus);
            this.Controls.Add(this.gbReason);
            this.Controls.Add(this.gbSTB);
            this.Controls.Add(this.cmdGetMessage);
            this.Controls.Add(this.cmdSuperValidateTVR);
            this.Controls.Add(this.btnSubmitClaim);
            this.Controls.Add(this.btnValidateRequest);
            this.Controls.Add(this.cmdSubmitPreassessment);
            this.Controls.Add(this.cmdValidatePreassessment);
            this.Controls.Add(this.btnAttachment);
            this.Controls.Add(this.grbLatereason);
            this.Controls.Add(this.grbNotes);
            this.Controls.Add(this.grpFKResponse);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.grpHighCostAmount);
            this.Controls.Add(this.lblProviderSocialInsuranceNo);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.dtpPlannedTreatmentDate);
            this.Controls.Add(this.lblPlannedTreatmentDate);
            this.Controls.Add(this.txtPreassessmentResponse);
            this.Controls.Add(this.grpFKStatus);
            this.Controls.Add(this.grpPatient);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.gridTVRRows);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.cmdSavePreassessment);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmTVR2008";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "TVR 2008";
            this.Activated += new System.EventHandler(this.frmTVR2008_Activated);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpPatient.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picPatWarning)).EndInit();
            this.grbNotes.ResumeLayout(false);
            this.grbNotes.PerformLayout();
            this.grpHighCostAmount.ResumeLayout(false);
            this.grpHighCostAmount.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picATBWarning)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridTVRRows)).EndInit();
            this.grpFKStatus.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.grpFKResponse.ResumeLayout(false);
            this.grpFKResponse.PerformLayout();
            this.grpFKFileStatus.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxFKFilesStatusLock)).EndInit();
            this.grbLatereason.ResumeLayout(false);
            this.grbLatereason.PerformLayout();
            this.gbSTB.ResumeLayout(false);
            this.gbSTB.PerformLayout();
            this.gbReason.ResumeLayout(false);
            this.gbReason.PerformLayout();
            this.grpLocation.ResumeLayout(false);
            this.grpProviderRole.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
