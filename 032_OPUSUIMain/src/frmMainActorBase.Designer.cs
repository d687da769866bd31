namespace OPUS.UI.Main
{
    partial class frmMainActorBase
    {
        public OPUS.UI.General.OpusGroupBox Frame3;
        internal OPUS.UI.General.OpusLabel lblRegDate;
        public OPUS.UI.Components.FirstLetterUpperCaseTextBox txtNotes;
        public OPUS.UI.Components.FirstLetterUpperCaseTextBox txtFirstName;
        public OPUS.UI.Components.FirstLetterUpperCaseTextBox txtLastName;
        public OPUS.UI.General.OpusComboBox cboSex;
        public OPUS.UI.General.OpusLabel lblSex;
        public OPUS.UI.General.OpusLabel lblMainActoralNo;
        public OPUS.UI.General.OpusPanel panel1;
        public OPUS.UI.General.OpusLabel lblFirstName;
        public OPUS.UI.General.OpusLabel lblLastName;
        public OPUS.UI.General.OpusLabel lblLine1;
        public OPUS.UI.General.ButtonPanel buttonPanel1;
        public OPUS.UI.General.OpusGroupBox opusGroupBox1;
        protected OPUS.UI.General.OpusLabel opusLabel2;
        public OPUS.UI.General.OpusPictureBox opusPictureBox1;
        public OPUS.UI.General.OpusGroupBox opusGroupBox5;
        public OPUS.UI.General.OpusButton cmdChangePicture;
        public OPUS.UI.General.OpusPanel panelOther;
        public OPUS.UI.General.OpusGroupBox grpAddress;
        public System.Windows.Forms.MaskedTextBox txtPostalCode;
        public OPUS.UI.Components.FirstLetterUpperCaseTextBox txtAddress1;
        public OPUS.UI.Components.FirstLetterUpperCaseTextBox txtInitials;
        public OPUS.UI.Components.FirstLetterUpperCaseTextBox txtTitle;
        public OPUS.UI.General.OpusLabel lblTitle;
        public OPUS.UI.General.OpusGroupBox Frame4;
        internal OPUS.UI.General.OpusLabel lblRevDate;
        public OPUS.UI.General.OpusLabel lblInitials;
        public OPUS.UI.Components.FirstLetterUpperCaseTextBox txtCompanyName;
        public OPUS.UI.General.OpusLabel lblCompanyName;
        public OPUS.UI.General.OpusTextBox txtOrgNo;
        public OPUS.UI.General.OpusLabel lblOrgNo;
        public OPUS.UI.General.OpusButton cmdRemovePicture;
        public OPUS.UI.General.OpusGroupBox grbHeader;
        protected System.Windows.Forms.GroupBox grbPicture;
        public OPUS.UI.General.OpusTextBox txtAccountNumber;
        public OPUS.UI.General.OpusLabel lblAccount;
        public OPUS.UI.General.OpusRadioButton optPlus;
        public OPUS.UI.General.OpusRadioButton optBank;
        public OpusSSN opusSSN;
        public OPUS.UI.General.OpusTextBox txtAge;
        public OPUS.UI.General.OpusLabel lblAge;
        public OPUS.UI.General.OpusGroupBox fraDetails;
        public OPUS.UI.General.OpusLabel _lblContact_5;
        public OPUS.UI.General.OpusTextBox txtEmail;
        public OPUS.UI.Components.OpusPhone opusPhone1;
        public OPUS.UI.Components.FirstLetterUpperCaseTextBox txtWorkplace;
        public OPUS.UI.General.OpusLabel opusLabel7;
        public OPUS.UI.General.OpusLabel lblAddress1;
        public OPUS.UI.General.OpusLabel lblPostalCode;
        public OPUS.UI.General.OpusTextBox txtCity;
        public OPUS.UI.General.OpusLabel lblCity;
        public OPUS.UI.General.OpusGroupBox grbStatus;
        public OPUS.UI.General.OpusCheckBox chkActive;
        public OPUS.UI.General.OpusTextBox txtAddress2;
        public OPUS.UI.General.OpusLabel lblAddress2;
        public OPUS.UI.General.OpusTextBox txtMunicipalityCode;
        public OPUS.UI.General.OpusCheckBox chkAddressDiffer;
        public OPUS.UI.General.OpusTextBox txtMunicipality;
        public OPUS.UI.General.OpusLabel lblMunicipalityCode;
        public OPUS.UI.General.OpusLabel lblMunicipality;
        private System.ComponentModel.IContainer components;
        public OPUS.UI.General.OpusTextBox txtEmailPRIVILIX;
        public OPUS.UI.General.OpusComboBox cboMunicipalityCode;
        public OPUS.UI.General.OpusLabel lblBuyersReference;
        public OPUS.UI.General.OpusTextBox txtBuyersReference;
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMainActorBase));
            this.panelOther = new OPUS.UI.General.OpusPanel();
            this.txtBuyersReference = new OPUS.UI.General.OpusTextBox();
            this.lblBuyersReference = new OPUS.UI.General.OpusLabel();
            this.grbPicture = new System.Windows.Forms.GroupBox();
            this.opusPictureBox1 = new OPUS.UI.General.OpusPictureBox();
            this.cmdRemovePicture = new OPUS.UI.General.OpusButton();
            this.cmdChangePicture = new OPUS.UI.General.OpusButton();
            this.lblLine1 = new OPUS.UI.General.OpusLabel();
            this.grbStatus = new OPUS.UI.General.OpusGroupBox();
            this.chkActive = new OPUS.UI.General.OpusCheckBox();
            this.Frame3 = new OPUS.UI.General.OpusGroupBox();
            this.lblRegDate = new OPUS.UI.General.OpusLabel();
            this.Frame4 = new OPUS.UI.General.OpusGroupBox();
            this.lblRevDate = new OPUS.UI.General.OpusLabel();
            this.txtNotes = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
            this._lblContact_5 = new OPUS.UI.General.OpusLabel();
            this.txtEmail = new OPUS.UI.General.OpusTextBox();
            this.panel1 = new OPUS.UI.General.OpusPanel();
            this.opusGroupBox5 = new OPUS.UI.General.OpusGroupBox();
            this.txtAge = new OPUS.UI.General.OpusTextBox();
            this.lblAge = new OPUS.UI.General.OpusLabel();
            this.opusSSN = new OpusSSN();
            this.txtOrgNo = new OPUS.UI.General.OpusTextBox();
            this.lblOrgNo = new OPUS.UI.General.OpusLabel();
            this.txtCompanyName = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
            this.lblCompanyName = new OPUS.UI.General.OpusLabel();
            this.txtInitials = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
            this.lblInitials = new OPUS.UI.General.OpusLabel();
            this.txtTitle = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
            this.lblTitle = new OPUS.UI.General.OpusLabel();
            this.txtLastName = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
            this.txtFirstName = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
            this.lblFirstName = new OPUS.UI.General.OpusLabel();
            this.lblLastName = new OPUS.UI.General.OpusLabel();
            this.lblMainActoralNo = new OPUS.UI.General.OpusLabel();
            this.cboSex = new OPUS.UI.General.OpusComboBox();
            this.lblSex = new OPUS.UI.General.OpusLabel();
            this.fraDetails = new OPUS.UI.General.OpusGroupBox();
            this.txtEmailPRIVILIX = new OPUS.UI.General.OpusTextBox();
            this.opusPhone1 = new OPUS.UI.Components.OpusPhone();
            this.txtWorkplace = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
            this.lblAccount = new OPUS.UI.General.OpusLabel();
            this.opusLabel7 = new OPUS.UI.General.OpusLabel();
            this.optBank = new OPUS.UI.General.OpusRadioButton();
            this.txtAccountNumber = new OPUS.UI.General.OpusTextBox();
            this.optPlus = new OPUS.UI.General.OpusRadioButton();
            this.grpAddress = new OPUS.UI.General.OpusGroupBox();
            this.cboMunicipalityCode = new OPUS.UI.General.OpusComboBox();
            this.txtMunicipality = new OPUS.UI.General.OpusTextBox();
            this.chkAddressDiffer = new OPUS.UI.General.OpusCheckBox();
            this.txtMunicipalityCode = new OPUS.UI.General.OpusTextBox();
            this.lblMunicipalityCode = new OPUS.UI.General.OpusLabel();
            this.lblMunicipality = new OPUS.UI.General.OpusLabel();
            this.txtAddress2 = new OPUS.UI.General.OpusTextBox();
            this.lblAddress2 = new OPUS.UI.General.OpusLabel();
            this.txtCity = new OPUS.UI.General.OpusTextBox();
            this.txtPostalCode = new System.Windows.Forms.MaskedTextBox();
            this.lblCity = new OPUS.UI.General.OpusLabel();
            this.lblPostalCode = new OPUS.UI.General.OpusLabel();
            this.lblAddress1 = new OPUS.UI.General.OpusLabel();
            this.txtAddress1 = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
            this.opusGroupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.buttonPanel1 = new OPUS.UI.General.ButtonPanel();
            this.opusLabel2 = new OPUS.UI.General.OpusLabel();
            this.grbHeader = new OPUS.UI.General.OpusGroupBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.panelOther.SuspendLayout();
            this.grbPicture.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).BeginInit();
            this.grbStatus.SuspendLayout();
            this.Frame3.SuspendLayout();
            this.Frame4.SuspendLayout();
            this.panel1.SuspendLayout();
            this.opusGroupBox5.SuspendLayout();
            this.fraDetails.SuspendLayout();
            this.grpAddress.SuspendLayout();
            this.opusGroupBox1.SuspendLayout();
            this.grbHeader.SuspendLayout();
            this.SuspendLayout();
            // 
            // panelOther
            // 
            this.panelOther.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right));
            this.panelOther.BackColor = System.Drawing.Color.Transparent;
            this.panelOther.Controls.Add(this.txtBuyersReference);
            this.panelOther.Controls.Add(this.lblBuyersReference);
            this.panelOther.Controls.Add(this.grbPicture);
            this.panelOther.Controls.Add(this.lblLine1);
            this.panelOther.Controls.Add(this.grbStatus);
            this.panelOther.Location = new System.Drawing.Point(430, 68);
            this.panelOther.Name = "panelOther";
            this.panelOther.Size = new System.Drawing.Size(585, 486);
            this.panelOther.TabIndex = 2;
            // 
            // txtBuyersReference
            // 
            this.errorProvider.SetAllowEmpty(this.txtBuyersReference, true);
            this.errorProvider.SetFieldType(this.txtBuyersReference, OPUS.UI.General.FieldType.FreeText);
            this.txtBuyersReference.Location = new System.Drawing.Point(130, 181);
            this.errorProvider.SetMaxSize(this.txtBuyersReference, 0);
            this.errorProvider.SetMinSize(this.txtBuyersReference, 0);
            this.txtBuyersReference.Name = "txtBuyersReference";
            this.txtBuyersReference.Size = new System.Drawing.Size(344, 20);
            this.txtBuyersReference.TabIndex = 207;
            this.txtBuyersReference.Visible = false;
            // 
            // lblBuyersReference
            // 
            this.lblBuyersReference.AutoSize = true;
            this.lblBuyersReference.BorderColor = System.Drawing.Color.Black;
            this.lblBuyersReference.BorderWidth = 1;
            this.lblBuyersReference.Location = new System.Drawing.Point(11, 184);
            this.lblBuyersReference.Name = "lblBuyersReference";
            this.lblBuyersReference.Size = new System.Drawing.Size(95, 13);
            this.lblBuyersReference.TabIndex = 206;
            this.lblBuyersReference.Text = "Buyers Reference:";
            this.lblBuyersReference.Visible = false;
            // 
            // grbPicture
            // 
            this.grbPicture.Controls.Add(this.opusPictureBox1);
            this.grbPicture.Controls.Add(this.cmdRemovePicture);
            this.grbPicture.Controls.Add(this.cmdChangePicture);
            this.grbPicture.Location = new System.Drawing.Point(458, 3);
            this.grbPicture.Name = "grbPicture";
            this.grbPicture.Size = new System.Drawing.Size(121, 162);
            this.grbPicture.TabIndex = 205;
            this.grbPicture.TabStop = false;
            // 
            // opusPictureBox1
            // 
            this.opusPictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.opusPictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("opusPictureBox1.Image")));
            this.opusPictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.opusPictureBox1.Location = new System.Drawing.Point(6, 13);
            this.opusPictureBox1.Name = "opusPictureBox1";
            this.opusPictureBox1.Size = new System.Drawing.Size(110, 112);
            this.opusPictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.opusPictureBox1.TabIndex = 203;
            this.opusPictureBox1.TabStop = false;
            this.opusPictureBox1.Visible = false;
            // 
            // cmdRemovePicture
            // 
            this.cmdRemovePicture.DockingControl = null;
            this.cmdRemovePicture.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.cmdRemovePicture.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdRemovePicture.Location = new System.Drawing.Point(56, 129);
            this.cmdRemovePicture.Name = "cmdRemovePicture";
            this.cmdRemovePicture.Size = new System.Drawing.Size(30, 28);
            this.cmdRemovePicture.TabIndex = 204;
            this.cmdRemovePicture.Text = "-";
            this.cmdRemovePicture.Visible = false;
            this.cmdRemovePicture.Click += new System.EventHandler(this.cmdRemovePicture_Click);
            // 
            // cmdChangePicture
            // 
            this.cmdChangePicture.DockingControl = null;
            this.cmdChangePicture.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.cmdChangePicture.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdChangePicture.Location = new System.Drawing.Point(86, 129);
            this.cmdChangePicture.Name = "cmdChangePicture";
            this.cmdChangePicture.Size = new System.Drawing.Size(30, 28);
            this.cmdChangePicture.TabIndex = 9;
            this.cmdChangePicture.Text = "+";
            this.cmdChangePicture.Visible = false;
            this.cmdChangePicture.Click += new System.EventHandler(this.cmdChangePicture_Click);
            // 
            // lblLine1
            // 
            this.lblLine1.BorderColor = System.Drawing.Color.Black;
            this.lblLine1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblLine1.BorderWidth = 1;
            this.lblLine1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblLine1.Location = new System.Drawing.Point(4, 168);
            this.lblLine1.Name = "lblLine1";
            this.lblLine1.Size = new System.Drawing.Size(575, 3);
            this.lblLine1.TabIndex = 141;
            // 
            // grbStatus
            // 
            this.grbStatus.Controls.Add(this.chkActive);
            this.grbStatus.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grbStatus.Location = new System.Drawing.Point(11, 3);
            this.grbStatus.Name = "grbStatus";
            this.grbStatus.Size = new System.Drawing.Size(441, 62);
            this.grbStatus.TabIndex = 7;
            this.grbStatus.TabStop = false;
            this.grbStatus.Text = "Patient status";
            // 
            // chkActive
            // 
            this.chkActive.DockingControl = null;
            this.chkActive.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkActive.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkActive.Location = new System.Drawing.Point(8, 14);
            this.chkActive.Name = "chkActive";
            this.chkActive.Size = new System.Drawing.Size(94, 20);
            this.chkActive.TabIndex = 1;
            this.chkActive.Text = "Active";
            this.chkActive.CheckedChanged += new System.EventHandler(this.chkActive_CheckedChanged);
            // 
            // Frame3
            // 
            this.Frame3.Controls.Add(this.lblRegDate);
            this.Frame3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.Frame3.Location = new System.Drawing.Point(758, 7);
            this.Frame3.Name = "Frame3";
            this.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Frame3.Size = new System.Drawing.Size(106, 43);
            this.Frame3.TabIndex = 1000;
            this.Frame3.TabStop = false;
            this.Frame3.Text = "Reg.date";
            // 
            // lblRegDate
            // 
            this.lblRegDate.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblRegDate.BorderColor = System.Drawing.Color.Black;
            this.lblRegDate.BorderWidth = 1;
            this.lblRegDate.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblRegDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblRegDate.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblRegDate.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblRegDate.Location = new System.Drawing.Point(6, 18);
            this.lblRegDate.Name = "lblRegDate";
            this.lblRegDate.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblRegDate.Size = new System.Drawing.Size(101, 17);
            this.lblRegDate.TabIndex = 1000;
            // 
            // Frame4
            // 
            this.Frame4.Controls.Add(this.lblRevDate);
            this.Frame4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.Frame4.Location = new System.Drawing.Point(870, 7);
            this.Frame4.Name = "Frame4";
            this.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Frame4.Size = new System.Drawing.Size(125, 43);
            this.Frame4.TabIndex = 1000;
            this.Frame4.TabStop = false;
            this.Frame4.Text = "Rev.date";
            // 
            // lblRevDate
            // 
            this.lblRevDate.BorderColor = System.Drawing.Color.Black;
            this.lblRevDate.BorderWidth = 1;
            this.lblRevDate.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblRevDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblRevDate.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblRevDate.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblRevDate.Location = new System.Drawing.Point(7, 18);
            this.lblRevDate.Name = "lblRevDate";
            this.lblRevDate.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblRevDate.Size = new System.Drawing.Size(121, 17);
            this.lblRevDate.TabIndex = 1000;
            this.lblRevDate.UseMnemonic = false;
            // 
            // txtNotes
            // 
            this.txtNotes.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtNotes, true);
            this.txtNotes.BackColor = System.Drawing.SystemColors.Window;
            this.txtNotes.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill;
            this.errorProvider.SetFieldType(this.txtNotes, OPUS.UI.General.FieldType.FreeText);
            this.txtNotes.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtNotes.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtNotes.Location = new System.Drawing.Point(3, 16);
            this.txtNotes.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtNotes, 0);
            this.errorProvider.SetMinSize(this.txtNotes, 0);
            this.txtNotes.Multiline = true;
            this.txtNotes.Name = "txtNotes";
            this.txtNotes.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtNotes.Size = new System.Drawing.Size(394, 61);
            this.txtNotes.TabIndex = 22;
            this.txtNotes.UppercaseOff = false;
            this.txtNotes.UppercaseOnlyFirstWord = true;
            // 
            // _lblContact_5
            // 
            this._lblContact_5.BorderColor = System.Drawing.Color.Black;
            this._lblContact_5.BorderWidth = 1;
            this._lblContact_5.Cursor = System.Windows.Forms.Cursors.Default;
            this._lblContact_5.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this._lblContact_5.ForeColor = System.Drawing.SystemColors.ControlText;
            this._lblContact_5.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._lblContact_5.Location = new System.Drawing.Point(18, 60);
            this._lblContact_5.Name = "_lblContact_5";
            this._lblContact_5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._lblContact_5.Size = new System.Drawing.Size(72, 20);
            this._lblContact_5.TabIndex = 133;
            this._lblContact_5.Text = "E-mail:";
            this._lblContact_5.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // txtEmail
            // 
            this.txtEmail.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtEmail, true);
            this.txtEmail.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtEmail.BackColor = System.Drawing.SystemColors.Window;
            this.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtEmail, OPUS.UI.General.FieldType.FreeText);
            this.txtEmail.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtEmail.Location = new System.Drawing.Point(111, 64);
            this.txtEmail.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtEmail, 0);
            this.errorProvider.SetMinSize(this.txtEmail, 0);
            this.txtEmail.Name = "txtEmail";
            this.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtEmail.Size = new System.Drawing.Size(272, 20);
            this.txtEmail.TabIndex = 16;
            this.txtEmail.TextChanged += new System.EventHandler(this.txtEmail_TextChanged);
            this.txtEmail.DoubleClick += new System.EventHandler(this.txtEmail_DoubleClick);
            // 
            // panel1
            // 
            this.panel1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.panel1.BackColor = System.Drawing.Color.Transparent;
            this.panel1.Controls.Add(this.opusGroupBox5);
            this.panel1.Controls.Add(this.fraDetails);
            this.panel1.Controls.Add(this.grpAddress);
            this.panel1.Controls.Add(this.opusGroupBox1);
            this.panel1.Location = new System.Drawing.Point(2, 68);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(417, 536);
            this.panel1.TabIndex = 1;
            // 
            // opusGroupBox5
            // 
            this.opusGroupBox5.Controls.Add(this.txtAge);
            this.opusGroupBox5.Controls.Add(this.lblAge);
            this.opusGroupBox5.Controls.Add(this.opusSSN);
            this.opusGroupBox5.Controls.Add(this.txtOrgNo);
            this.opusGroupBox5.Controls.Add(this.lblOrgNo);
            this.opusGroupBox5.Controls.Add(this.txtCompanyName);
            this.opusGroupBox5.Controls.Add(this.lblCompanyName);
            this.opusGroupBox5.Controls.Add(this.txtInitials);
            this.opusGroupBox5.Controls.Add(this.lblInitials);
            this.opusGroupBox5.Controls.Add(this.txtTitle);
            this.opusGroupBox5.Controls.Add(this.lblTitle);
            this.opusGroupBox5.Controls.Add(this.txtLastName);
            this.opusGroupBox5.Controls.Add(this.txtFirstName);
            this.opusGroupBox5.Controls.Add(this.lblFirstName);
            this.opusGroupBox5.Controls.Add(this.lblLastName);
            this.opusGroupBox5.Controls.Add(this.lblMainActoralNo);
            this.opusGroupBox5.Controls.Add(this.cboSex);
            this.opusGroupBox5.Controls.Add(this.lblSex);
            this.opusGroupBox5.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.opusGroupBox5.Location = new System.Drawing.Point(6, 1);
            this.opusGroupBox5.Name = "opusGroupBox5";
            this.opusGroupBox5.Size = new System.Drawing.Size(400, 182);
            this.opusGroupBox5.TabIndex = 1;
            this.opusGroupBox5.TabStop = false;
            this.opusGroupBox5.Text = "Details";
            // 
            // txtAge
            // 
            this.errorProvider.SetAllowEmpty(this.txtAge, true);
            this.txtAge.BackColor = System.Drawing.SystemColors.Control;
            this.errorProvider.SetFieldType(this.txtAge, OPUS.UI.General.FieldType.FreeText);
            this.txtAge.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtAge.Location = new System.Drawing.Point(340, 153);
            this.errorProvider.SetMaxSize(this.txtAge, 0);
            this.errorProvider.SetMinSize(this.txtAge, 0);
            this.txtAge.Name = "txtAge";
            this.txtAge.ReadOnly = true;
            this.txtAge.Size = new System.Drawing.Size(44, 20);
            this.txtAge.TabIndex = 214;
            this.txtAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.txtAge.Visible = false;
            // 
            // lblAge
            // 
            this.lblAge.BorderColor = System.Drawing.Color.Black;
            this.lblAge.BorderWidth = 1;
            this.lblAge.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblAge.Location = new System.Drawing.Point(276, 157);
            this.lblAge.Name = "lblAge";
            this.lblAge.Size = new System.Drawing.Size(57, 13);
            this.lblAge.TabIndex = 213;
            this.lblAge.Text = "Age:";
            this.lblAge.TextAlign = System.Drawing.ContentAlignment.TopRight;
            this.lblAge.Visible = false;
            // 
            // opusSSN
            // 
            this.opusSSN.DataMember = null;
            this.opusSSN.DataSource = null;
            this.opusSSN.DNumberChecked = false;
            this.opusSSN.FHNumberChecked = false;
            this.opusSSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.opusSSN.FontBold = false;
            this.opusSSN.FormatCulture = SSNFormatCulture.GetFromBuild;
            this.opusSSN.HNumberChecked = false;
            this.opusSSN.Location = new System.Drawing.Point(111, 129);
            this.opusSSN.Name = "opusSSN";
            this.opusSSN.SamordNumberChecked = false;
            this.opusSSN.Size = new System.Drawing.Size(118, 20);
            this.opusSSN.SSNControl = SSNControlType.SSN;
            this.opusSSN.TabIndex = 8;
            this.opusSSN.Leave += new System.EventHandler(this.opusSSN_Leave);
            // 
            // txtOrgNo
            // 
            this.txtOrgNo.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtOrgNo, true);
            this.txtOrgNo.BackColor = System.Drawing.SystemColors.Window;
            this.txtOrgNo.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtOrgNo, OPUS.UI.General.FieldType.FreeText);
            this.txtOrgNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtOrgNo.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtOrgNo.Location = new System.Drawing.Point(111, 39);
            this.txtOrgNo.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtOrgNo, 0);
            this.errorProvider.SetMinSize(this.txtOrgNo, 0);
            this.txtOrgNo.Name = "txtOrgNo";
            this.txtOrgNo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtOrgNo.Size = new System.Drawing.Size(273, 20);
            this.txtOrgNo.TabIndex = 2;
            // 
            // lblOrgNo
            // 
            this.lblOrgNo.BorderColor = System.Drawing.Color.Black;
            this.lblOrgNo.BorderWidth = 1;
            this.lblOrgNo.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblOrgNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblOrgNo.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblOrgNo.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblOrgNo.Location = new System.Drawing.Point(16, 41);
            this.lblOrgNo.Name = "lblOrgNo";
            this.lblOrgNo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblOrgNo.Size = new System.Drawing.Size(100, 16);
            this.lblOrgNo.TabIndex = 208;
            this.lblOrgNo.Text = "Org no:";
            // 
            // txtCompanyName
            // 
            this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
            this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.FreeText);
            this.txtCompanyName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtCompanyName.Location = new System.Drawing.Point(111, 16);
            this.txtCompanyName.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtCompanyName, 0);
            this.errorProvider.SetMinSize(this.txtCompanyName, 0);
            this.txtCompanyName.Name = "txtCompanyName";
            this.txtCompanyName.Size = new System.Drawing.Size(273, 20);
            this.txtCompanyName.TabIndex = 1;
            this.txtCompanyName.UppercaseOff = true;
            this.txtCompanyName.UppercaseOnlyFirstWord = false;
            // 
            // lblCompanyName
            // 
            this.lblCompanyName.BorderColor = System.Drawing.Color.Black;
            this.lblCompanyName.BorderWidth = 1;
            this.lblCompanyName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblCompanyName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblCompanyName.Location = new System.Drawing.Point(16, 20);
            this.lblCompanyName.Name = "lblCompanyName";
            this.lblCompanyName.Size = new System.Drawing.Size(89, 16);
            this.lblCompanyName.TabIndex = 207;
            this.lblCompanyName.Text = "CompanyName";
            // 
            // txtInitials
            // 
            this.txtInitials.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtInitials, true);
            this.txtInitials.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtInitials.BackColor = System.Drawing.SystemColors.Window;
            this.txtInitials.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtInitials, OPUS.UI.General.FieldType.FreeText);
            this.txtInitials.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtInitials.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtInitials.Location = new System.Drawing.Point(340, 62);
            this.txtInitials.MaxLength = 0;
            this.errorProvider.SetMaxSize(this.txtInitials, 0);
            this.errorProvider.SetMinSize(this.txtInitials, 0);
            this.txtInitials.Name = "txtInitials";
            this.txtInitials.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtInitials.Size = new System.Drawing.Size(44, 20);
            this.txtInitials.TabIndex = 4;
            this.txtInitials.UppercaseOff = false;
            this.txtInitials.UppercaseOnlyFirstWord = false;
            // 
            // lblInitials
            // 
            this.lblInitials.BorderColor = System.Drawing.Color.Black;
            this.lblInitials.BorderWidth = 1;
            this.lblInitials.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblInitials.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblInitials.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblInitials.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblInitials.Location = new System.Drawing.Point(277, 62);
            this.lblInitials.Name = "lblInitials";
            this.lblInitials.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblInitials.Size = new System.Drawing.Size(100, 16);
            this.lblInitials.TabIndex = 40;
            this.lblInitials.Text = "Initials:";
            this.lblInitials.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // txtTitle
            // 
            this.txtTitle.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtTitle, true);
            this.txtTitle.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtTitle.BackColor = System.Drawing.SystemColors.Window;
            this.txtTitle.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtTitle, OPUS.UI.General.FieldType.FreeText);
            this.txtTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtTitle.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtTitle.Location = new System.Drawing.Point(111, 62);
            this.txtTitle.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtTitle, 0);
            this.errorProvider.SetMinSize(this.txtTitle, 0);
            this.txtTitle.Name = "txtTitle";
            this.txtTitle.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtTitle.Size = new System.Drawing.Size(154, 20);
            this.txtTitle.TabIndex = 3;
            this.txtTitle.UppercaseOff = false;
            this.txtTitle.UppercaseOnlyFirstWord = false;
            // 
            // lblTitle
            // 
            this.lblTitle.BorderColor = System.Drawing.Color.Black;
            this.lblTitle.BorderWidth = 1;
            this.lblTitle.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblTitle.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblTitle.Location = new System.Drawing.Point(16, 63);
            this.lblTitle.Name = "lblTitle";
            this.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblTitle.Size = new System.Drawing.Size(100, 16);
            this.lblTitle.TabIndex = 38;
            this.lblTitle.Text = "Title:";
            // 
            // txtLastName
            // 
            this.txtLastName.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.txtLastName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtLastName.BackColor = System.Drawing.SystemColors.Window;
            this.txtLastName.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.FreeText);
            this.txtLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtLastName.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtLastName.Location = new System.Drawing.Point(111, 106);
            this.txtLastName.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            this.txtLastName.Name = "txtLastName";
            this.txtLastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtLastName.Size = new System.Drawing.Size(273, 20);
            this.txtLastName.TabIndex = 6;
            this.txtLastName.UppercaseOff = false;
            this.txtLastName.UppercaseOnlyFirstWord = false;
            // 
            // txtFirstName
            // 
            this.txtFirstName.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.txtFirstName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtFirstName.BackColor = System.Drawing.SystemColors.Window;
            this.txtFirstName.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.FreeText);
            this.txtFirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtFirstName.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtFirstName.Location = new System.Drawing.Point(111, 84);
            this.txtFirstName.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            this.txtFirstName.Name = "txtFirstName";
            this.txtFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtFirstName.Size = new System.Drawing.Size(273, 20);
            this.txtFirstName.TabIndex = 5;
            this.txtFirstName.UppercaseOff = false;
            this.txtFirstName.UppercaseOnlyFirstWord = false;
            // 
            // lblFirstName
            // 
            this.lblFirstName.BorderColor = System.Drawing.Color.Black;
            this.lblFirstName.BorderWidth = 1;
            this.lblFirstName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblFirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblFirstName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblFirstName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblFirstName.Location = new System.Drawing.Point(16, 86);
            this.lblFirstName.Name = "lblFirstName";
            this.lblFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblFirstName.Size = new System.Drawing.Size(100, 16);
            this.lblFirstName.TabIndex = 29;
            this.lblFirstName.Text = "First name:";
            // 
            // lblLastName
            // 
            this.lblLastName.BorderColor = System.Drawing.Color.Black;
            this.lblLastName.BorderWidth = 1;
            this.lblLastName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblLastName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblLastName.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblLastName.Location = new System.Drawing.Point(16, 109);
            this.lblLastName.Name = "lblLastName";
            this.lblLastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblLastName.Size = new System.Drawing.Size(100, 16);
            this.lblLastName.TabIndex = 28;
            this.lblLastName.Text = "Last name:";
            // 
            // lblMainActoralNo
            // 
            this.lblMainActoralNo.BorderColor = System.Drawing.Color.Black;
            this.lblMainActoralNo.BorderWidth = 1;
            this.lblMainActoralNo.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblMainActoralNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblMainActoralNo.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblMainActoralNo.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblMainActoralNo.Location = new System.Drawing.Point(16, 132);
            this.lblMainActoralNo.Name = "lblMainActoralNo";
            this.lblMainActoralNo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblMainActoralNo.Size = new System.Drawing.Size(68, 16);
            this.lblMainActoralNo.TabIndex = 33;
            this.lblMainActoralNo.Text = "SSN:";
            this.lblMainActoralNo.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // cboSex
            // 
            this.errorProvider.SetAllowEmpty(this.cboSex, true);
            this.cboSex.BackColor = System.Drawing.SystemColors.Window;
            this.cboSex.Cursor = System.Windows.Forms.Cursors.Default;
            this.cboSex.DisplayMember = "Name";
            this.cboSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboSex, OPUS.UI.General.FieldType.FreeText);
            this.cboSex.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboSex.ForeColor = System.Drawing.SystemColors.WindowText;
            this.cboSex.IntegralHeight = false;
            this.cboSex.ItemHeight = 13;
            this.cboSex.Location = new System.Drawing.Point(111, 153);
            this.errorProvider.SetMaxSize(this.cboSex, 0);
            this.errorProvider.SetMinSize(this.cboSex, 0);
            this.cboSex.Name = "cboSex";
            this.cboSex.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cboSex.Size = new System.Drawing.Size(86, 21);
            this.cboSex.TabIndex = 9;
            this.cboSex.ValueMember = "ID";
            // 
            // lblSex
            // 
            this.lblSex.BorderColor = System.Drawing.Color.Black;
            this.lblSex.BorderWidth = 1;
            this.lblSex.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblSex.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblSex.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblSex.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblSex.Location = new System.Drawing.Point(16, 157);
            this.lblSex.Name = "lblSex";
            this.lblSex.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblSex.Size = new System.Drawing.Size(100, 16);
            this.lblSex.TabIndex = 34;
            this.lblSex.Text = "Sex:";
            // 
            // fraDetails
            // 
            this.fraDetails.Controls.Add(this.txtEmailPRIVILIX);
            this.fraDetails.Controls.Add(this.opusPhone1);
            this.fraDetails.Controls.Add(this.txtWorkplace);
            this.fraDetails.Controls.Add(this.lblAccount);
            this.fraDetails.Controls.Add(this.opusLabel7);
            this.fraDetails.Controls.Add(this.optBank);
            this.fraDetails.Controls.Add(this._lblContact_5);
            this.fraDetails.Controls.Add(this.txtAccountNumber);
            this.fraDetails.Controls.Add(this.txtEmail);
            this.fraDetails.Controls.Add(this.optPlus);
            this.fraDetails.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.fraDetails.Location = new System.Drawing.Point(6, 305);
            this.fraDetails.Name = "fraDetails";
            this.fraDetails.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.fraDetails.Size = new System.Drawing.Size(400, 138);
            this.fraDetails.TabIndex = 14;
            this.fraDetails.TabStop = false;
            this.fraDetails.Text = "Contact info";
            // 
            // txtEmailPRIVILIX
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmailPRIVILIX, true);
            this.errorProvider.SetFieldType(this.txtEmailPRIVILIX, OPUS.UI.General.FieldType.FreeText);
            this.txtEmailPRIVILIX.Location = new System.Drawing.Point(111, 64);
            this.errorProvider.SetMaxSize(this.txtEmailPRIVILIX, 0);
            this.errorProvider.SetMinSize(this.txtEmailPRIVILIX, 0);
            this.txtEmailPRIVILIX.Name = "txtEmailPRIVILIX";
            this.txtEmailPRIVILIX.Size = new System.Drawing.Size(272, 20);
            this.txtEmailPRIVILIX.TabIndex = 216;
            this.txtEmailPRIVILIX.Visible = false;
            this.txtEmailPRIVILIX.TextChanged += new System.EventHandler(this.txtEmailPRIVILIX_TextChanged);
            // 
            // opusPhone1
            // 
            this.opusPhone1.FieldLocationOne = 102;
            this.opusPhone1.FieldLocationTwo = 290;
            this.opusPhone1.FieldSize = new System.Drawing.Size(84, 20);
            this.opusPhone1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.opusPhone1.LabelLocationOne = 10;
            this.opusPhone1.LabelLocationTwo = 200;
            this.opusPhone1.Location = new System.Drawing.Point(9, 16);
            this.opusPhone1.Name = "opusPhone1";
            this.opusPhone1.ShowHomeTel = true;
            this.opusPhone1.Size = new System.Drawing.Size(382, 48);
            this.opusPhone1.TabIndex = 15;
            // 
            // txtWorkplace
            // 
            this.errorProvider.SetAllowEmpty(this.txtWorkplace, true);
            this.errorProvider.SetFieldType(this.txtWorkplace, OPUS.UI.General.FieldType.FreeText);
            this.txtWorkplace.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtWorkplace.Location = new System.Drawing.Point(111, 88);
            this.txtWorkplace.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtWorkplace, 0);
            this.errorProvider.SetMinSize(this.txtWorkplace, 0);
            this.txtWorkplace.Name = "txtWorkplace";
            this.txtWorkplace.Size = new System.Drawing.Size(170, 20);
            this.txtWorkplace.TabIndex = 17;
            this.txtWorkplace.UppercaseOff = false;
            this.txtWorkplace.UppercaseOnlyFirstWord = false;
            // 
            // lblAccount
            // 
            this.lblAccount.BorderColor = System.Drawing.Color.Black;
            this.lblAccount.BorderWidth = 1;
            this.lblAccount.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblAccount.Location = new System.Drawing.Point(17, 113);
            this.lblAccount.Name = "lblAccount";
            this.lblAccount.Size = new System.Drawing.Size(85, 16);
            this.lblAccount.TabIndex = 212;
            this.lblAccount.Text = "AccountNumber:";
            // 
            // opusLabel7
            // 
            this.opusLabel7.BorderColor = System.Drawing.Color.Black;
            this.opusLabel7.BorderWidth = 1;
            this.opusLabel7.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.opusLabel7.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.opusLabel7.Location = new System.Drawing.Point(17, 90);
            this.opusLabel7.Name = "opusLabel7";
            this.opusLabel7.Size = new System.Drawing.Size(80, 16);
            this.opusLabel7.TabIndex = 203;
            this.opusLabel7.Text = "Skole/Arbeid";
            // 
            // optBank
            // 
            this.optBank.AutoSize = true;
            this.optBank.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.optBank.Location = new System.Drawing.Point(265, 116);
            this.optBank.Name = "optBank";
            this.optBank.Size = new System.Drawing.Size(50, 17);
            this.optBank.TabIndex = 19;
            this.optBank.TabStop = true;
            this.optBank.Text = "Bank";
            this.optBank.UseVisualStyleBackColor = true;
            this.optBank.CheckedChanged += new System.EventHandler(this.optBank_CheckedChanged);
            // 
            // txtAccountNumber
            // 
            this.errorProvider.SetAllowEmpty(this.txtAccountNumber, true);
            this.errorProvider.SetFieldType(this.txtAccountNumber, OPUS.UI.General.FieldType.FreeText);
            this.txtAccountNumber.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtAccountNumber.Location = new System.Drawing.Point(111, 113);
            this.errorProvider.SetMaxSize(this.txtAccountNumber, 0);
            this.errorProvider.SetMinSize(this.txtAccountNumber, 0);
            this.txtAccountNumber.Name = "txtAccountNumber";
            this.txtAccountNumber.Size = new System.Drawing.Size(138, 20);
            this.txtAccountNumber.TabIndex = 18;
            // 
            // optPlus
            // 
            this.optPlus.AutoSize = true;
            this.optPlus.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.optPlus.Location = new System.Drawing.Point(331, 116);
            this.optPlus.Name = "optPlus";
            this.optPlus.Size = new System.Drawing.Size(46, 17);
            this.optPlus.TabIndex = 20;
            this.optPlus.TabStop = true;
            this.optPlus.Text = "Post";
            this.optPlus.UseVisualStyleBackColor = true;
            this.optPlus.CheckedChanged += new System.EventHandler(this.optPlus_CheckedChanged);
            // 
            // grpAddress
            // 
            this.grpAddress.Controls.Add(this.cboMunicipalityCode);
            this.grpAddress.Controls.Add(this.txtMunicipality);
            this.grpAddress.Controls.Add(this.chkAddressDiffer);
            this.grpAddress.Controls.Add(this.txtMunicipalityCode);
            this.grpAddress.Controls.Add(this.lblMunicipalityCode);
            this.grpAddress.Controls.Add(this.lblMunicipality);
            this.grpAddress.Controls.Add(this.txtAddress2);
            this.grpAddress.Controls.Add(this.lblAddress2);
            this.grpAddress.Controls.Add(this.txtCity);
            this.grpAddress.Controls.Add(this.txtPostalCode);
            this.grpAddress.Controls.Add(this.lblCity);
            this.grpAddress.Controls.Add(this.lblPostalCode);
            this.grpAddress.Controls.Add(this.lblAddress1);
            this.grpAddress.Controls.Add(this.txtAddress1);
            this.grpAddress.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpAddress.Location = new System.Drawing.Point(6, 184);
            this.grpAddress.Name = "grpAddress";
            this.grpAddress.Size = new System.Drawing.Size(400, 120);
            this.grpAddress.TabIndex = 10;
            this.grpAddress.TabStop = false;
            this.grpAddress.Text = "Address";
            // 
            // cboMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.cboMunicipalityCode, true);
            this.cboMunicipalityCode.BackColor = System.Drawing.SystemColors.Window;
            this.cboMunicipalityCode.Cursor = System.Windows.Forms.Cursors.Default;
            this.cboMunicipalityCode.DisplayMember = "DisplayText";
            this.cboMunicipalityCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboMunicipalityCode, OPUS.UI.General.FieldType.FreeText);
            this.cboMunicipalityCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboMunicipalityCode.ForeColor = System.Drawing.SystemColors.WindowText;
            this.cboMunicipalityCode.IntegralHeight = false;
            this.cboMunicipalityCode.ItemHeight = 13;
            this.cboMunicipalityCode.Location = new System.Drawing.Point(111, 78);
            this.errorProvider.SetMaxSize(this.cboMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.cboMunicipalityCode, 0);
            this.cboMunicipalityCode.Name = "cboMunicipalityCode";
            this.cboMunicipalityCode.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cboMunicipalityCode.Size = new System.Drawing.Size(272, 21);
            this.cboMunicipalityCode.TabIndex = 23;
            this.cboMunicipalityCode.ValueMember = "ItemValue";
            this.cboMunicipalityCode.Visible = false;
            this.cboMunicipalityCode.SelectedIndexChanged += new System.EventHandler(this.cboMunicipalityCode_SelectedIndexChanged);
            // 
            // txtMunicipality
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipality, true);
            this.errorProvider.SetFieldType(this.txtMunicipality, OPUS.UI.General.FieldType.FreeText);
            this.txtMunicipality.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtMunicipality.Location = new System.Drawing.Point(235, 78);
            this.errorProvider.SetMaxSize(this.txtMunicipality, 0);
            this.errorProvider.SetMinSize(this.txtMunicipality, 0);
            this.txtMunicipality.Name = "txtMunicipality";
            this.txtMunicipality.ReadOnly = true;
            this.txtMunicipality.Size = new System.Drawing.Size(148, 20);
            this.txtMunicipality.TabIndex = 22;
            // 
            // chkAddressDiffer
            // 
            this.chkAddressDiffer.DockingControl = null;
            this.chkAddressDiffer.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkAddressDiffer.Location = new System.Drawing.Point(111, 102);
            this.chkAddressDiffer.Name = "chkAddressDiffer";
            this.chkAddressDiffer.Size = new System.Drawing.Size(272, 17);
            this.chkAddressDiffer.TabIndex = 18;
            this.chkAddressDiffer.Text = "Address differs";
            this.chkAddressDiffer.UseVisualStyleBackColor = true;
            this.chkAddressDiffer.CheckedChanged += new System.EventHandler(this.chkAddressDiffer_CheckedChanged);
            // 
            // txtMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.txtMunicipalityCode, OPUS.UI.General.FieldType.FreeText);
            this.txtMunicipalityCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtMunicipalityCode.Location = new System.Drawing.Point(111, 78);
            this.errorProvider.SetMaxSize(this.txtMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.txtMunicipalityCode, 0);
            this.txtMunicipalityCode.Name = "txtMunicipalityCode";
            this.txtMunicipalityCode.ReadOnly = true;
            this.txtMunicipalityCode.Size = new System.Drawing.Size(54, 20);
            this.txtMunicipalityCode.TabIndex = 21;
            this.txtMunicipalityCode.TextChanged += new System.EventHandler(this.txtMunicipalityCode_TextChanged);
            this.txtMunicipalityCode.Leave += new System.EventHandler(this.txtMunicipalityCode_Leave);
            // 
            // lblMunicipalityCode
            // 
            this.lblMunicipalityCode.BorderColor = System.Drawing.Color.Black;
            this.lblMunicipalityCode.BorderWidth = 1;
            this.lblMunicipalityCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.lblMunicipalityCode.Location = new System.Drawing.Point(17, 81);
            this.lblMunicipalityCode.Name = "lblMunicipalityCode";
            this.lblMunicipalityCode.Size = new System.Drawing.Size(97, 13);
            this.lblMunicipalityCode.TabIndex = 20;
            this.lblMunicipalityCode.Text = "Municipality code:";
            // 
            // lblMunicipality
            // 
            this.lblMunicipality.BorderColor = System.Drawing.Color.Black;
            this.lblMunicipality.BorderWidth = 1;
            this.lblMunicipality.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblMunicipality.Location = new System.Drawing.Point(173, 81);
            this.lblMunicipality.Name = "lblMunicipality";
            this.lblMunicipality.Size = new System.Drawing.Size(78, 13);
            this.lblMunicipality.TabIndex = 19;
            this.lblMunicipality.Text = "Municipality:";
            // 
            // txtAddress2
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
            this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.FreeText);
            this.txtAddress2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtAddress2.Location = new System.Drawing.Point(111, 34);
            this.errorProvider.SetMaxSize(this.txtAddress2, 0);
            this.errorProvider.SetMinSize(this.txtAddress2, 0);
            this.txtAddress2.Name = "txtAddress2";
            this.txtAddress2.Size = new System.Drawing.Size(272, 20);
            this.txtAddress2.TabIndex = 12;
            // 
            // lblAddress2
            // 
            this.lblAddress2.BorderColor = System.Drawing.Color.Black;
            this.lblAddress2.BorderWidth = 1;
            this.lblAddress2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblAddress2.Location = new System.Drawing.Point(17, 39);
            this.lblAddress2.Name = "lblAddress2";
            this.lblAddress2.Size = new System.Drawing.Size(87, 13);
            this.lblAddress2.TabIndex = 16;
            this.lblAddress2.Text = "Address 2:";
            // 
            // txtCity
            // 
            this.errorProvider.SetAllowEmpty(this.txtCity, true);
            this.errorProvider.SetFieldType(this.txtCity, OPUS.UI.General.FieldType.FreeText);
            this.txtCity.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtCity.Location = new System.Drawing.Point(235, 56);
            this.errorProvider.SetMaxSize(this.txtCity, 0);
            this.errorProvider.SetMinSize(this.txtCity, 0);
            this.txtCity.Name = "txtCity";
            this.txtCity.ReadOnly = true;
            this.txtCity.Size = new System.Drawing.Size(148, 20);
            this.txtCity.TabIndex = 15;
            // 
            // txtPostalCode
            // 
            this.txtPostalCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtPostalCode.Location = new System.Drawing.Point(111, 56);
            this.txtPostalCode.Name = "txtPostalCode";
            this.txtPostalCode.Size = new System.Drawing.Size(54, 20);
            this.txtPostalCode.TabIndex = 13;
            this.txtPostalCode.Enter += new System.EventHandler(this.txtPostalCode_Enter);
            this.txtPostalCode.Leave += new System.EventHandler(this.txtPostalCode_Leave);
            // 
            // lblCity
            // 
            this.lblCity.BorderColor = System.Drawing.Color.Black;
            this.lblCity.BorderWidth = 1;
            this.lblCity.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblCity.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblCity.Location = new System.Drawing.Point(174, 61);
            this.lblCity.Name = "lblCity";
            this.lblCity.Size = new System.Drawing.Size(85, 17);
            this.lblCity.TabIndex = 3;
            this.lblCity.Text = "Sted";
            // 
            // lblPostalCode
            // 
            this.lblPostalCode.BorderColor = System.Drawing.Color.Black;
            this.lblPostalCode.BorderWidth = 1;
            this.lblPostalCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblPostalCode.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblPostalCode.Location = new System.Drawing.Point(17, 60);
            this.lblPostalCode.Name = "lblPostalCode";
            this.lblPostalCode.Size = new System.Drawing.Size(85, 17);
            this.lblPostalCode.TabIndex = 2;
            this.lblPostalCode.Text = "Post code:";
            // 
            // lblAddress1
            // 
            this.lblAddress1.BorderColor = System.Drawing.Color.Black;
            this.lblAddress1.BorderWidth = 1;
            this.lblAddress1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblAddress1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblAddress1.Location = new System.Drawing.Point(17, 16);
            this.lblAddress1.Name = "lblAddress1";
            this.lblAddress1.Size = new System.Drawing.Size(72, 16);
            this.lblAddress1.TabIndex = 1;
            this.lblAddress1.Text = "Address 1:";
            // 
            // txtAddress1
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress1, true);
            this.errorProvider.SetFieldType(this.txtAddress1, OPUS.UI.General.FieldType.FreeText);
            this.txtAddress1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtAddress1.Location = new System.Drawing.Point(111, 12);
            this.txtAddress1.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtAddress1, 0);
            this.errorProvider.SetMinSize(this.txtAddress1, 0);
            this.txtAddress1.Multiline = true;
            this.txtAddress1.Name = "txtAddress1";
            this.txtAddress1.Size = new System.Drawing.Size(272, 20);
            this.txtAddress1.TabIndex = 11;
            this.txtAddress1.UppercaseOff = false;
            this.txtAddress1.UppercaseOnlyFirstWord = false;
            // 
            // opusGroupBox1
            // 
            this.opusGroupBox1.Controls.Add(this.txtNotes);
            this.opusGroupBox1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.opusGroupBox1.Location = new System.Drawing.Point(6, 444);
            this.opusGroupBox1.Name = "opusGroupBox1";
            this.opusGroupBox1.Size = new System.Drawing.Size(400, 80);
            this.opusGroupBox1.TabIndex = 21;
            this.opusGroupBox1.TabStop = false;
            this.opusGroupBox1.Text = "Notes";
            // 
            // buttonPanel1
            // 
            this.buttonPanel1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonPanel1.BackColor = System.Drawing.Color.Transparent;
            this.buttonPanel1.Location = new System.Drawing.Point(430, 566);
            this.buttonPanel1.Name = "buttonPanel1";
            this.buttonPanel1.NavigationButtonsVisible = true;
            this.buttonPanel1.Size = new System.Drawing.Size(604, 31);
            this.buttonPanel1.TabIndex = 300;
            this.buttonPanel1.ToolButtonVisible = false;
            this.buttonPanel1.ToolBoxButton_Click += new System.EventHandler(this.buttonPanel1_ToolBoxButton_Click);
            this.buttonPanel1.MoveFirstButton_Click += new System.EventHandler(this.buttonPanel1_MoveFirstButton_Click);
            this.buttonPanel1.MovePreviousButton_Click += new System.EventHandler(this.buttonPanel1_MovePreviousButton_Click);
            this.buttonPanel1.MoveNextButton_Click += new System.EventHandler(this.buttonPanel1_MoveNextButton_Click);
            this.buttonPanel1.MoveLastButton_Click += new System.EventHandler(this.buttonPanel1_MoveLastButton_Click);
            this.buttonPanel1.DeleteButton_Click += new System.EventHandler(this.buttonPanel1_DeleteButton_Click);
            this.buttonPanel1.NewButton_Click += new System.EventHandler(this.buttonPanel1_NewButton_Click);
            this.buttonPanel1.SaveButton_Click += new System.EventHandler(this.buttonPanel1_SaveButton_Click);
            this.buttonPanel1.PrintButton_Click += new System.EventHandler(this.buttonPanel1_PrintButton_Click);
            this.buttonPanel1.OKButton_Click += new System.EventHandler(this.buttonPanel1_OKButton_Click);
            this.buttonPanel1.CancelButton_Click += new System.EventHandler(this.buttonPanel1_CancelButton_Click);
            // 
            // opusLabel2
            // 
            this.opusLabel2.BorderColor = System.Drawing.Color.Black;
            this.opusLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.opusLabel2.BorderWidth = 1;
            this.opusLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.opusLabel2.Location = new System.Drawing.Point(12, 62);
            this.opusLabel2.Name = "opusLabel2";
            this.opusLabel2.Size = new System.Drawing.Size(1013, 2);
            this.opusLabel2.TabIndex = 201;
            this.opusLabel2.Text = "opusLabel2";
            // 
            // grbHeader
            // 
            this.grbHeader.Controls.Add(this.Frame3);
            this.grbHeader.Controls.Add(this.Frame4);
            this.grbHeader.Location = new System.Drawing.Point(8, 4);
            this.grbHeader.Name = "grbHeader";
            this.grbHeader.Size = new System.Drawing.Size(1001, 55);
            this.grbHeader.TabIndex = 301;
            this.grbHeader.TabStop = false;
            // 
            // frmMainActorBase
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(1028, 608);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.grbHeader);
            this.Controls.Add(this.opusLabel2);
            this.Controls.Add(this.buttonPanel1);
            this.Controls.Add(this.panelOther);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Location = new System.Drawing.Point(10, 10);
            this.Name = "frmMainActorBase";
            this.Padding = new System.Windows.Forms.Padding(1);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Registration Card";
            this.Load += new System.EventHandler(this.frmMainActorBase_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.panelOther.ResumeLayout(false);
            this.panelOther.PerformLayout();
            this.grbPicture.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).EndInit();
            this.grbStatus.ResumeLayout(false);
            this.Frame3.ResumeLayout(false);
            this.Frame4.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.opusGroupBox5.ResumeLayout(false);
            this.opusGroupBox5.PerformLayout();
            this.fraDetails.ResumeLayout(false);
            this.fraDetails.PerformLayout();
            this.grpAddress.ResumeLayout(false);
            this.grpAddress.PerformLayout();
            this.opusGroupBox1.ResumeLayout(false);
            this.opusGroupBox1.PerformLayout();
            this.grbHeader.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
