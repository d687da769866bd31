namespace OPUS.UI.Dental.Health
{
        partial class frmHealth
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmHealth));
            this.grpGeneral = new OPUS.UI.General.OpusGroupBox();
            this.flowLayoutPanelGeneral = new System.Windows.Forms.FlowLayoutPanel();
            this.checkBox23 = new OPUS.UI.General.OpusCheckBox();
            this.label23 = new OPUS.UI.General.OpusLabel();
            this.checkBox24 = new OPUS.UI.General.OpusCheckBox();
            this.label24 = new OPUS.UI.General.OpusLabel();
            this.checkBox25 = new OPUS.UI.General.OpusCheckBox();
            this.label25 = new OPUS.UI.General.OpusLabel();
            this.checkBox26 = new OPUS.UI.General.OpusCheckBox();
            this.label26 = new OPUS.UI.General.OpusLabel();
            this.checkBox27 = new OPUS.UI.General.OpusCheckBox();
            this.label27 = new OPUS.UI.General.OpusLabel();
            this.checkBox28 = new OPUS.UI.General.OpusCheckBox();
            this.label28 = new OPUS.UI.General.OpusLabel();
            this.label1 = new OPUS.UI.General.OpusLabel();
            this.checkBox12 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox1 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox2 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox3 = new OPUS.UI.General.OpusCheckBox();
            this.label22 = new OPUS.UI.General.OpusLabel();
            this.label21 = new OPUS.UI.General.OpusLabel();
            this.checkBox4 = new OPUS.UI.General.OpusCheckBox();
            this.label20 = new OPUS.UI.General.OpusLabel();
            this.label19 = new OPUS.UI.General.OpusLabel();
            this.checkBox5 = new OPUS.UI.General.OpusCheckBox();
            this.label18 = new OPUS.UI.General.OpusLabel();
            this.checkBox22 = new OPUS.UI.General.OpusCheckBox();
            this.label17 = new OPUS.UI.General.OpusLabel();
            this.checkBox6 = new OPUS.UI.General.OpusCheckBox();
            this.label16 = new OPUS.UI.General.OpusLabel();
            this.checkBox7 = new OPUS.UI.General.OpusCheckBox();
            this.label15 = new OPUS.UI.General.OpusLabel();
            this.checkBox8 = new OPUS.UI.General.OpusCheckBox();
            this.label14 = new OPUS.UI.General.OpusLabel();
            this.checkBox20 = new OPUS.UI.General.OpusCheckBox();
            this.label13 = new OPUS.UI.General.OpusLabel();
            this.checkBox9 = new OPUS.UI.General.OpusCheckBox();
            this.label12 = new OPUS.UI.General.OpusLabel();
            this.checkBox19 = new OPUS.UI.General.OpusCheckBox();
            this.label11 = new OPUS.UI.General.OpusLabel();
            this.checkBox10 = new OPUS.UI.General.OpusCheckBox();
            this.label10 = new OPUS.UI.General.OpusLabel();
            this.checkBox18 = new OPUS.UI.General.OpusCheckBox();
            this.label9 = new OPUS.UI.General.OpusLabel();
            this.checkBox11 = new OPUS.UI.General.OpusCheckBox();
            this.label8 = new OPUS.UI.General.OpusLabel();
            this.checkBox17 = new OPUS.UI.General.OpusCheckBox();
            this.label7 = new OPUS.UI.General.OpusLabel();
            this.label6 = new OPUS.UI.General.OpusLabel();
            this.checkBox16 = new OPUS.UI.General.OpusCheckBox();
            this.label5 = new OPUS.UI.General.OpusLabel();
            this.checkBox13 = new OPUS.UI.General.OpusCheckBox();
            this.label4 = new OPUS.UI.General.OpusLabel();
            this.checkBox15 = new OPUS.UI.General.OpusCheckBox();
            this.label3 = new OPUS.UI.General.OpusLabel();
            this.checkBox14 = new OPUS.UI.General.OpusCheckBox();
            this.label2 = new OPUS.UI.General.OpusLabel();
            this.checkBox21 = new OPUS.UI.General.OpusCheckBox();
            this.grpAllergy = new OPUS.UI.General.OpusGroupBox();
            this.flowLayoutPanelAllergies = new System.Windows.Forms.FlowLayoutPanel();
            this.checkBox40 = new OPUS.UI.General.OpusCheckBox();
            this.label40 = new OPUS.UI.General.OpusLabel();
            this.checkBox41 = new OPUS.UI.General.OpusCheckBox();
            this.label41 = new OPUS.UI.General.OpusLabel();
            this.checkBox33 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox34 = new OPUS.UI.General.OpusCheckBox();
            this.label34 = new OPUS.UI.General.OpusLabel();
            this.label35 = new OPUS.UI.General.OpusLabel();
            this.checkBox35 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox39 = new OPUS.UI.General.OpusCheckBox();
            this.label36 = new OPUS.UI.General.OpusLabel();
            this.label33 = new OPUS.UI.General.OpusLabel();
            this.checkBox36 = new OPUS.UI.General.OpusCheckBox();
            this.label39 = new OPUS.UI.General.OpusLabel();
            this.label37 = new OPUS.UI.General.OpusLabel();
            this.checkBox38 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox37 = new OPUS.UI.General.OpusCheckBox();
            this.label38 = new OPUS.UI.General.OpusLabel();
            this.checkBox42 = new OPUS.UI.General.OpusCheckBox();
            this.label42 = new OPUS.UI.General.OpusLabel();
            this.grpMouthTeeth = new OPUS.UI.General.OpusGroupBox();
            this.checkBox52 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox44 = new OPUS.UI.General.OpusCheckBox();
            this.label52 = new OPUS.UI.General.OpusLabel();
            this.checkBox43 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox51 = new OPUS.UI.General.OpusCheckBox();
            this.label43 = new OPUS.UI.General.OpusLabel();
            this.label51 = new OPUS.UI.General.OpusLabel();
            this.label44 = new OPUS.UI.General.OpusLabel();
            this.checkBox50 = new OPUS.UI.General.OpusCheckBox();
            this.label45 = new OPUS.UI.General.OpusLabel();
            this.label50 = new OPUS.UI.General.OpusLabel();
            this.checkBox49 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox45 = new OPUS.UI.General.OpusCheckBox();
            this.label49 = new OPUS.UI.General.OpusLabel();
            this.label46 = new OPUS.UI.General.OpusLabel();
            this.checkBox48 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox46 = new OPUS.UI.General.OpusCheckBox();
            this.label48 = new OPUS.UI.General.OpusLabel();
            this.label47 = new OPUS.UI.General.OpusLabel();
            this.checkBox47 = new OPUS.UI.General.OpusCheckBox();
            this.checkBox53 = new OPUS.UI.General.OpusCheckBox();
            this.label53 = new OPUS.UI.General.OpusLabel();
            this.grpDiv = new OPUS.UI.General.OpusGroupBox();
            this.checkBox29 = new OPUS.UI.General.OpusCheckBox();
            this.label29 = new OPUS.UI.General.OpusLabel();
            this.checkBox30 = new OPUS.UI.General.OpusCheckBox();
            this.label30 = new OPUS.UI.General.OpusLabel();
            this.checkBox32 = new OPUS.UI.General.OpusCheckBox();
            this.label31 = new OPUS.UI.General.OpusLabel();
            this.checkBox31 = new OPUS.UI.General.OpusCheckBox();
            this.label32 = new OPUS.UI.General.OpusLabel();
            this.grpMedicament = new OPUS.UI.General.OpusGroupBox();
            this.gridMedicaments = new ScrollbarDataGridView();
            this.UseOfMedicamentID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Health_ID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Medicament_ID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.MedicamentName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Notes = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.CS_Medicament = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.cmdRemoveMedication = new OPUS.UI.General.OpusButton();
            this.cmdAddMedication = new OPUS.UI.General.OpusButton();
            this.txtUseOfMedicament = new OPUS.UI.General.OpusTextBox();
            this.lblUseOfMedicament = new OPUS.UI.General.OpusLabel();
            this.grpVurdering = new OPUS.UI.General.OpusGroupBox();
            this.chkBad = new OPUS.UI.General.OpusCheckBox();
            this.chkMedium = new OPUS.UI.General.OpusCheckBox();
            this.chkGood = new OPUS.UI.General.OpusCheckBox();
            this.grpBirth = new OPUS.UI.General.OpusGroupBox();
            this.txtBirth = new OPUS.UI.General.OpusTextBox();
            this._grpSisteTannbehandling = new OPUS.UI.General.OpusGroupBox();
            this.txtLastTreatment = new OPUS.UI.General.OpusTextBox();
            this.lstRegDate = new OPUS.UI.General.OpusListBox();
            this.txtVisitCause = new OPUS.UI.General.OpusTextBox();
            this.txtUpdatedBy = new OPUS.UI.General.OpusTextBox();
            this.txtOtherNotes = new OPUS.UI.General.OpusTextBox();
            this.txtSpecialMarks = new OPUS.UI.General.OpusTextBox();
            this.grpVisitCause = new OPUS.UI.General.OpusGroupBox();
            this.grpRegDate = new OPUS.UI.General.OpusGroupBox();
            this.imgHealthImageList = new System.Windows.Forms.ImageList(this.components);
            this.groupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.chkMedicalTreatmentLastTwoYears = new OPUS.UI.General.OpusCheckBox();
            this.txtMedicalTreatment = new OPUS.UI.General.OpusTextBox();
            this.grpUpdatedBy = new OPUS.UI.General.OpusGroupBox();
            this.cmdSign = new OPUS.UI.General.OpusButton();
            this.lblSignDate = new OPUS.UI.General.OpusLabel();
            this.lblSignedBy = new OPUS.UI.General.OpusLabel();
            this.txtSignDate = new OPUS.UI.General.OpusTextBox();
            this.txtSignedBy = new OPUS.UI.General.OpusTextBox();
            this.chkGenCave = new OPUS.UI.General.OpusCheckBox();
            this.chkShowDeleted = new OPUS.UI.General.OpusCheckBox();
            this.buttonPanel = new OPUS.UI.General.ButtonPanel();
            this.chkNoRemarks = new OPUS.UI.General.OpusCheckBox();
            this.lblSpecialRemarks = new System.Windows.Forms.Label();
            this.grpSpecialRemarks = new OPUS.UI.General.OpusGroupBox();
            this.grpOtherRemarks = new OPUS.UI.General.OpusGroupBox();
            this.label55 = new System.Windows.Forms.Label();
            this.grpGeneralPractitioner = new OPUS.UI.General.OpusGroupBox();
            this.lblGeneralPractitionerName = new OPUS.UI.General.OpusLabel();
            this.txtGeneralPractitionerName = new OPUS.UI.General.OpusTextBox();
            this.lblGeneralPractitionerHPR = new OPUS.UI.General.OpusLabel();
            this.txtGeneralPractitionerHPR = new OPUS.UI.General.OpusTextBox();
            this.lblWarningWhenFM = new OPUS.UI.General.OpusLabel();
            this.checkBox54 = new OPUS.UI.General.OpusCheckBox();
            this.label54 = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpGeneral.SuspendLayout();
            this.flowLayoutPanelGeneral.SuspendLayout();
            this.grpAllergy.SuspendLayout();
            this.flowLayoutPanelAllergies.SuspendLayout();
            this.grpMouthTeeth.SuspendLayout();
            this.grpDiv.SuspendLayout();
            this.grpMedicament.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridMedicaments)).BeginInit();
            this.grpVurdering.SuspendLayout();
            this.grpBirth.SuspendLayout();
            this._grpSisteTannbehandling.SuspendLayout();
            this.grpRegDate.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.grpUpdatedBy.SuspendLayout();
            this.grpSpecialRemarks.SuspendLayout();
            this.grpOtherRemarks.SuspendLayout();
            this.grpGeneralPractitioner.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpGeneral
            // 
            this.grpGeneral.Controls.Add(this.flowLayoutPanelGeneral);
            this.grpGeneral.Controls.Add(this.label1);
            this.grpGeneral.Controls.Add(this.checkBox12);
            this.grpGeneral.Controls.Add(this.checkBox1);
            this.grpGeneral.Controls.Add(this.checkBox2);
            this.grpGeneral.Controls.Add(this.checkBox3);
            this.grpGeneral.Controls.Add(this.label22);
            this.grpGeneral.Controls.Add(this.label21);
            this.grpGeneral.Controls.Add(this.checkBox4);
            this.grpGeneral.Controls.Add(this.label20);
            this.grpGeneral.Controls.Add(this.label19);
            this.grpGeneral.Controls.Add(this.checkBox5);
            this.grpGeneral.Controls.Add(this.label18);
            this.grpGeneral.Controls.Add(this.checkBox22);
            this.grpGeneral.Controls.Add(this.label17);
            this.grpGeneral.Controls.Add(this.checkBox6);
            this.grpGeneral.Controls.Add(this.label16);
            this.grpGeneral.Controls.Add(this.checkBox7);
            this.grpGeneral.Controls.Add(this.label15);
            this.grpGeneral.Controls.Add(this.checkBox8);
            this.grpGeneral.Controls.Add(this.label14);
            this.grpGeneral.Controls.Add(this.checkBox20);
            this.grpGeneral.Controls.Add(this.label13);
            this.grpGeneral.Controls.Add(this.checkBox9);
            this.grpGeneral.Controls.Add(this.label12);
            this.grpGeneral.Controls.Add(this.checkBox19);
            this.grpGeneral.Controls.Add(this.label11);
            this.grpGeneral.Controls.Add(this.checkBox10);
            this.grpGeneral.Controls.Add(this.label10);
            this.grpGeneral.Controls.Add(this.checkBox18);
            this.grpGeneral.Controls.Add(this.label9);
            this.grpGeneral.Controls.Add(this.checkBox11);
            this.grpGeneral.Controls.Add(this.label8);
            this.grpGeneral.Controls.Add(this.checkBox17);
            this.grpGeneral.Controls.Add(this.label7);
            this.grpGeneral.Controls.Add(this.label6);
            this.grpGeneral.Controls.Add(this.checkBox16);
            this.grpGeneral.Controls.Add(this.label5);
            this.grpGeneral.Controls.Add(this.checkBox13);
            this.grpGeneral.Controls.Add(this.label4);
            this.grpGeneral.Controls.Add(this.checkBox15);
            this.grpGeneral.Controls.Add(this.label3);
            this.grpGeneral.Controls.Add(this.checkBox14);
            this.grpGeneral.Controls.Add(this.label2);
            this.grpGeneral.Controls.Add(this.checkBox21);
            this.grpGeneral.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpGeneral.Location = new System.Drawing.Point(7, 4);
            this.grpGeneral.Name = "grpGeneral";
            this.grpGeneral.Size = new System.Drawing.Size(207, 620);
            this.grpGeneral.TabIndex = 0;
            this.grpGeneral.TabStop = false;
            this.grpGeneral.Text = "General information";
            // 
            // flowLayoutPanelGeneral
            // 
            this.flowLayoutPanelGeneral.Controls.Add(this.checkBox23);
            this.flowLayoutPanelGeneral.Controls.Add(this.label23);
            this.flowLayoutPanelGeneral.Controls.Add(this.checkBox24);
            this.flowLayoutPanelGeneral.Controls.Add(this.label24);
            this.flowLayoutPanelGeneral.Controls.Add(this.checkBox25);
            this.flowLayoutPanelGeneral.Controls.Add(this.label25);
            this.flowLayoutPanelGeneral.Controls.Add(this.checkBox26);
            this.flowLayoutPanelGeneral.Controls.Add(this.label26);
            this.flowLayoutPanelGeneral.Controls.Add(this.checkBox27);
            this.flowLayoutPanelGeneral.Controls.Add(this.label27);
            this.flowLayoutPanelGeneral.Controls.Add(this.checkBox28);
            this.flowLayoutPanelGeneral.Controls.Add(this.label28);
            this.flowLayoutPanelGeneral.Location = new System.Drawing.Point(4, 440);
            this.flowLayoutPanelGeneral.Name = "flowLayoutPanelGeneral";
            this.flowLayoutPanelGeneral.Size = new System.Drawing.Size(200, 179);
            this.flowLayoutPanelGeneral.TabIndex = 27;
            // 
            // checkBox23
            // 
            this.checkBox23.AutoCheck = false;
            this.checkBox23.DockingControl = null;
            this.checkBox23.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox23.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox23.Location = new System.Drawing.Point(3, 3);
            this.checkBox23.Name = "checkBox23";
            this.checkBox23.Size = new System.Drawing.Size(14, 13);
            this.checkBox23.TabIndex = 23;
            this.checkBox23.Tag = "24";
            this.checkBox23.UseVisualStyleBackColor = false;
            this.checkBox23.Visible = false;
            this.checkBox23.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label23
            // 
            this.label23.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label23.BorderColor = System.Drawing.Color.Black;
            this.label23.BorderWidth = 0;
            this.label23.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label23.Location = new System.Drawing.Point(23, 0);
            this.label23.MaximumSize = new System.Drawing.Size(167, 0);
            this.label23.MinimumSize = new System.Drawing.Size(167, 0);
            this.label23.Name = "label23";
            this.label23.Size = new System.Drawing.Size(167, 17);
            this.label23.TabIndex = 1;
            this.label23.Text = "label1";
            this.label23.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label23.Visible = false;
            this.label23.TextChanged += new System.EventHandler(this.labelGeneral_TextChanged);
            this.label23.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox24
            // 
            this.checkBox24.AutoCheck = false;
            this.checkBox24.DockingControl = null;
            this.checkBox24.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox24.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox24.Location = new System.Drawing.Point(3, 22);
            this.checkBox24.Name = "checkBox24";
            this.checkBox24.Size = new System.Drawing.Size(14, 13);
            this.checkBox24.TabIndex = 28;
            this.checkBox24.Tag = "9";
            this.checkBox24.UseVisualStyleBackColor = false;
            this.checkBox24.Visible = false;
            this.checkBox24.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label24
            // 
            this.label24.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label24.BorderColor = System.Drawing.Color.Black;
            this.label24.BorderWidth = 0;
            this.label24.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label24.Location = new System.Drawing.Point(23, 19);
            this.label24.MaximumSize = new System.Drawing.Size(167, 0);
            this.label24.MinimumSize = new System.Drawing.Size(167, 0);
            this.label24.Name = "label24";
            this.label24.Size = new System.Drawing.Size(167, 17);
            this.label24.TabIndex = 27;
            this.label24.Text = "label1";
            this.label24.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label24.Visible = false;
            this.label24.TextChanged += new System.EventHandler(this.labelGeneral_TextChanged);
            this.label24.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox25
            // 
            this.checkBox25.AutoCheck = false;
            this.checkBox25.DockingControl = null;
            this.checkBox25.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox25.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox25.Location = new System.Drawing.Point(3, 41);
            this.checkBox25.Name = "checkBox25";
            this.checkBox25.Size = new System.Drawing.Size(14, 13);
            this.checkBox25.TabIndex = 24;
            this.checkBox25.Tag = "25";
            this.checkBox25.UseVisualStyleBackColor = false;
            this.checkBox25.Visible = false;
            this.checkBox25.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label25
            // 
            this.label25.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label25.BorderColor = System.Drawing.Color.Black;
            this.label25.BorderWidth = 0;
            this.label25.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label25.Location = new System.Drawing.Point(23, 38);
            this.label25.MaximumSize = new System.Drawing.Size(167, 0);
            this.label25.MinimumSize = new System.Drawing.Size(167, 0);
            this.label25.Name = "label25";
            this.label25.Size = new System.Drawing.Size(167, 17);
            this.label25.TabIndex = 1;
            this.label25.Text = "label1";
            this.label25.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label25.Visible = false;
            this.label25.TextChanged += new System.EventHandler(this.labelGeneral_TextChanged);
            this.label25.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox26
            // 
            this.checkBox26.AutoCheck = false;
            this.checkBox26.DockingControl = null;
            this.checkBox26.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox26.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox26.Location = new System.Drawing.Point(3, 60);
            this.checkBox26.Name = "checkBox26";
            this.checkBox26.Size = new System.Drawing.Size(14, 14);
            this.checkBox26.TabIndex = 25;
            this.checkBox26.Tag = "26";
            this.checkBox26.UseVisualStyleBackColor = false;
            this.checkBox26.Visible = false;
            this.checkBox26.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label26
            // 
            this.label26.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label26.BorderColor = System.Drawing.Color.Black;
            this.label26.BorderWidth = 0;
            this.label26.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label26.Location = new System.Drawing.Point(23, 57);
            this.label26.MaximumSize = new System.Drawing.Size(167, 0);
            this.label26.MinimumSize = new System.Drawing.Size(167, 0);
            this.label26.Name = "label26";
            this.label26.Size = new System.Drawing.Size(167, 17);
            this.label26.TabIndex = 1;
            this.label26.Text = "label1";
            this.label26.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label26.Visible = false;
            this.label26.TextChanged += new System.EventHandler(this.labelGeneral_TextChanged);
            this.label26.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox27
            // 
            this.checkBox27.AutoCheck = false;
            this.checkBox27.DockingControl = null;
            this.checkBox27.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox27.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox27.Location = new System.Drawing.Point(3, 80);
            this.checkBox27.Name = "checkBox27";
            this.checkBox27.Size = new System.Drawing.Size(14, 14);
            this.checkBox27.TabIndex = 26;
            this.checkBox27.Tag = "27";
            this.checkBox27.UseVisualStyleBackColor = false;
            this.checkBox27.Visible = false;
            this.checkBox27.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label27
            // 
            this.label27.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label27.BorderColor = System.Drawing.Color.Black;
            this.label27.BorderWidth = 0;
            this.label27.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label27.Location = new System.Drawing.Point(23, 77);
            this.label27.MaximumSize = new System.Drawing.Size(167, 0);
            this.label27.MinimumSize = new System.Drawing.Size(167, 0);
            this.label27.Name = "label27";
            this.label27.Size = new System.Drawing.Size(167, 17);
            this.label27.TabIndex = 1;
            this.label27.Text = "label1";
            this.label27.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label27.Visible = false;
            this.label27.TextChanged += new System.EventHandler(this.labelGeneral_TextChanged);
            this.label27.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox28
            // 
            this.checkBox28.AutoCheck = false;
            this.checkBox28.DockingControl = null;
            this.checkBox28.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox28.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox28.Location = new System.Drawing.Point(3, 100);
            this.checkBox28.Name = "checkBox28";
            this.checkBox28.Size = new System.Drawing.Size(14, 13);
            this.checkBox28.TabIndex = 21;
            this.checkBox28.Tag = "9";
            this.checkBox28.UseVisualStyleBackColor = false;
            this.checkBox28.Visible = false;
            this.checkBox28.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label28
            // 
            this.label28.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label28.BorderColor = System.Drawing.Color.Black;
            this.label28.BorderWidth = 0;
            this.label28.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label28.Location = new System.Drawing.Point(23, 97);
            this.label28.MaximumSize = new System.Drawing.Size(167, 0);
            this.label28.MinimumSize = new System.Drawing.Size(167, 0);
            this.label28.Name = "label28";
            this.label28.Size = new System.Drawing.Size(167, 17);
            this.label28.TabIndex = 21;
            this.label28.Text = "label1";
            this.label28.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label28.Visible = false;
            this.label28.TextChanged += new System.EventHandler(this.labelGeneral_TextChanged);
            this.label28.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // label1
            // 
            this.label1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label1.BorderColor = System.Drawing.Color.Black;
            this.label1.BorderWidth = 1;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label1.Location = new System.Drawing.Point(27, 13);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(174, 17);
            this.label1.TabIndex = 1;
            this.label1.Text = "label1";
            this.label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label1.Visible = false;
            this.label1.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox12
            // 
            this.checkBox12.AutoCheck = false;
            this.checkBox12.DockingControl = null;
            this.checkBox12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox12.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox12.Location = new System.Drawing.Point(7, 236);
            this.checkBox12.Name = "checkBox12";
            this.checkBox12.Size = new System.Drawing.Size(14, 13);
            this.checkBox12.TabIndex = 11;
            this.checkBox12.Tag = "12";
            this.checkBox12.UseVisualStyleBackColor = false;
            this.checkBox12.Visible = false;
            this.checkBox12.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // checkBox1
            // 
            this.checkBox1.AutoCheck = false;
            this.checkBox1.DockingControl = null;
            this.checkBox1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.checkBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox1.Location = new System.Drawing.Point(7, 16);
            this.checkBox1.Name = "checkBox1";
            this.checkBox1.Size = new System.Drawing.Size(14, 13);
            this.checkBox1.TabIndex = 0;
            this.checkBox1.Tag = "1";
            this.checkBox1.UseVisualStyleBackColor = false;
            this.checkBox1.Visible = false;
            this.checkBox1.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // checkBox2
            // 
            this.checkBox2.AutoCheck = false;
            this.checkBox2.DockingControl = null;
            this.checkBox2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.checkBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox2.Location = new System.Drawing.Point(7, 36);
            this.checkBox2.Name = "checkBox2";
            this.checkBox2.Size = new System.Drawing.Size(14, 13);
            this.checkBox2.TabIndex = 1;
            this.checkBox2.Tag = "2";
            this.checkBox2.UseVisualStyleBackColor = false;
            this.checkBox2.Visible = false;
            this.checkBox2.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // checkBox3
            // 
            this.checkBox3.AutoCheck = false;
            this.checkBox3.DockingControl = null;
            this.checkBox3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.checkBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox3.Location = new System.Drawing.Point(7, 56);
            this.checkBox3.Name = "checkBox3";
            this.checkBox3.Size = new System.Drawing.Size(14, 13);
            this.checkBox3.TabIndex = 2;
            this.checkBox3.Tag = "3";
            this.checkBox3.UseVisualStyleBackColor = false;
            this.checkBox3.Visible = false;
            this.checkBox3.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label22
            // 
            this.label22.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label22.BorderColor = System.Drawing.Color.Black;
            this.label22.BorderWidth = 1;
            this.label22.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label22.Location = new System.Drawing.Point(27, 422);
            this.label22.Name = "label22";
            this.label22.Size = new System.Drawing.Size(174, 17);
            this.label22.TabIndex = 1;
            this.label22.Text = "label1";
            this.label22.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label22.Visible = false;
            this.label22.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // label21
            // 
            this.label21.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label21.BorderColor = System.Drawing.Color.Black;
            this.label21.BorderWidth = 1;
            this.label21.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label21.Location = new System.Drawing.Point(27, 403);
            this.label21.Name = "label21";
            this.label21.Size = new System.Drawing.Size(174, 17);
            this.label21.TabIndex = 1;
            this.label21.Text = "label1";
            this.label21.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label21.Visible = false;
            this.label21.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox4
            // 
            this.checkBox4.AutoCheck = false;
            this.checkBox4.DockingControl = null;
            this.checkBox4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox4.Location = new System.Drawing.Point(7, 76);
            this.checkBox4.Name = "checkBox4";
            this.checkBox4.Size = new System.Drawing.Size(14, 13);
            this.checkBox4.TabIndex = 3;
            this.checkBox4.Tag = "4";
            this.checkBox4.UseVisualStyleBackColor = false;
            this.checkBox4.Visible = false;
            this.checkBox4.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label20
            // 
            this.label20.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label20.BorderColor = System.Drawing.Color.Black;
            this.label20.BorderWidth = 1;
            this.label20.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label20.Location = new System.Drawing.Point(27, 385);
            this.label20.Name = "label20";
            this.label20.Size = new System.Drawing.Size(174, 17);
            this.label20.TabIndex = 1;
            this.label20.Text = "label1";
            this.label20.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label20.Visible = false;
            this.label20.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // label19
            // 
            this.label19.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label19.BorderColor = System.Drawing.Color.Black;
            this.label19.BorderWidth = 1;
            this.label19.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label19.Location = new System.Drawing.Point(27, 367);
            this.label19.Name = "label19";
            this.label19.Size = new System.Drawing.Size(174, 17);
            this.label19.TabIndex = 1;
            this.label19.Text = "label1";
            this.label19.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label19.Visible = false;
            this.label19.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox5
            // 
            this.checkBox5.AutoCheck = false;
            this.checkBox5.DockingControl = null;
            this.checkBox5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox5.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox5.Location = new System.Drawing.Point(7, 96);
            this.checkBox5.Name = "checkBox5";
            this.checkBox5.Size = new System.Drawing.Size(14, 13);
            this.checkBox5.TabIndex = 4;
            this.checkBox5.Tag = "5";
            this.checkBox5.UseVisualStyleBackColor = false;
            this.checkBox5.Visible = false;
            this.checkBox5.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label18
            // 
            this.label18.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label18.BorderColor = System.Drawing.Color.Black;
            this.label18.BorderWidth = 1;
            this.label18.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label18.Location = new System.Drawing.Point(27, 348);
            this.label18.Name = "label18";
            this.label18.Size = new System.Drawing.Size(174, 17);
            this.label18.TabIndex = 1;
            this.label18.Text = "label1";
            this.label18.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label18.Visible = false;
            this.label18.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox22
            // 
            this.checkBox22.AutoCheck = false;
            this.checkBox22.DockingControl = null;
            this.checkBox22.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox22.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox22.Location = new System.Drawing.Point(7, 425);
            this.checkBox22.Name = "checkBox22";
            this.checkBox22.Size = new System.Drawing.Size(14, 13);
            this.checkBox22.TabIndex = 22;
            this.checkBox22.Tag = "23";
            this.checkBox22.UseVisualStyleBackColor = false;
            this.checkBox22.Visible = false;
            this.checkBox22.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label17
            // 
            this.label17.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label17.BorderColor = System.Drawing.Color.Black;
            this.label17.BorderWidth = 1;
            this.label17.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label17.Location = new System.Drawing.Point(27, 329);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(174, 17);
            this.label17.TabIndex = 1;
            this.label17.Text = "label1";
            this.label17.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label17.Visible = false;
            this.label17.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox6
            // 
            this.checkBox6.AutoCheck = false;
            this.checkBox6.DockingControl = null;
            this.checkBox6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox6.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox6.Location = new System.Drawing.Point(7, 116);
            this.checkBox6.Name = "checkBox6";
            this.checkBox6.Size = new System.Drawing.Size(14, 13);
            this.checkBox6.TabIndex = 5;
            this.checkBox6.Tag = "6";
            this.checkBox6.UseVisualStyleBackColor = false;
            this.checkBox6.Visible = false;
            this.checkBox6.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label16
            // 
            this.label16.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label16.BorderColor = System.Drawing.Color.Black;
            this.label16.BorderWidth = 1;
            this.label16.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label16.Location = new System.Drawing.Point(27, 310);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(174, 17);
            this.label16.TabIndex = 1;
            this.label16.Text = "label1";
            this.label16.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label16.Visible = false;
            this.label16.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox7
            // 
            this.checkBox7.AutoCheck = false;
            this.checkBox7.DockingControl = null;
            this.checkBox7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox7.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox7.Location = new System.Drawing.Point(7, 136);
            this.checkBox7.Name = "checkBox7";
            this.checkBox7.Size = new System.Drawing.Size(14, 13);
            this.checkBox7.TabIndex = 6;
            this.checkBox7.Tag = "7";
            this.checkBox7.UseVisualStyleBackColor = false;
            this.checkBox7.Visible = false;
            this.checkBox7.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label15
            // 
            this.label15.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label15.BorderColor = System.Drawing.Color.Black;
            this.label15.BorderWidth = 1;
            this.label15.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label15.Location = new System.Drawing.Point(27, 291);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(174, 17);
            this.label15.TabIndex = 1;
            this.label15.Text = "label1";
            this.label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label15.Visible = false;
            this.label15.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox8
            // 
            this.checkBox8.AutoCheck = false;
            this.checkBox8.DockingControl = null;
            this.checkBox8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox8.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox8.Location = new System.Drawing.Point(7, 156);
            this.checkBox8.Name = "checkBox8";
            this.checkBox8.Size = new System.Drawing.Size(14, 13);
            this.checkBox8.TabIndex = 7;
            this.checkBox8.Tag = "8";
            this.checkBox8.UseVisualStyleBackColor = false;
            this.checkBox8.Visible = false;
            this.checkBox8.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label14
            // 
            this.label14.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label14.BorderColor = System.Drawing.Color.Black;
            this.label14.BorderWidth = 1;
            this.label14.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label14.Location = new System.Drawing.Point(27, 272);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(174, 17);
            this.label14.TabIndex = 1;
            this.label14.Text = "label1";
            this.label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label14.Visible = false;
            this.label14.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox20
            // 
            this.checkBox20.AutoCheck = false;
            this.checkBox20.DockingControl = null;
            this.checkBox20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox20.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox20.Location = new System.Drawing.Point(7, 388);
            this.checkBox20.Name = "checkBox20";
            this.checkBox20.Size = new System.Drawing.Size(14, 13);
            this.checkBox20.TabIndex = 19;
            this.checkBox20.Tag = "20";
            this.checkBox20.UseVisualStyleBackColor = false;
            this.checkBox20.Visible = false;
            this.checkBox20.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label13
            // 
            this.label13.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label13.BorderColor = System.Drawing.Color.Black;
            this.label13.BorderWidth = 1;
            this.label13.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label13.Location = new System.Drawing.Point(27, 253);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(174, 17);
            this.label13.TabIndex = 1;
            this.label13.Text = "label1";
            this.label13.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label13.Visible = false;
            this.label13.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox9
            // 
            this.checkBox9.AutoCheck = false;
            this.checkBox9.DockingControl = null;
            this.checkBox9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox9.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox9.Location = new System.Drawing.Point(7, 176);
            this.checkBox9.Name = "checkBox9";
            this.checkBox9.Size = new System.Drawing.Size(14, 13);
            this.checkBox9.TabIndex = 8;
            this.checkBox9.Tag = "9";
            this.checkBox9.UseVisualStyleBackColor = false;
            this.checkBox9.Visible = false;
            this.checkBox9.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label12
            // 
            this.label12.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label12.BorderColor = System.Drawing.Color.Black;
            this.label12.BorderWidth = 1;
            this.label12.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label12.Location = new System.Drawing.Point(27, 233);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(174, 17);
            this.label12.TabIndex = 1;
            this.label12.Text = "label1";
            this.label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label12.Visible = false;
            this.label12.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox19
            // 
            this.checkBox19.AutoCheck = false;
            this.checkBox19.DockingControl = null;
            this.checkBox19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox19.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox19.Location = new System.Drawing.Point(7, 370);
            this.checkBox19.Name = "checkBox19";
            this.checkBox19.Size = new System.Drawing.Size(14, 13);
            this.checkBox19.TabIndex = 18;
            this.checkBox19.Tag = "19";
            this.checkBox19.UseVisualStyleBackColor = false;
            this.checkBox19.Visible = false;
            this.checkBox19.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label11
            // 
            this.label11.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label11.BorderColor = System.Drawing.Color.Black;
            this.label11.BorderWidth = 1;
            this.label11.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label11.Location = new System.Drawing.Point(27, 213);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(174, 17);
            this.label11.TabIndex = 1;
            this.label11.Text = "label1";
            this.label11.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label11.Visible = false;
            this.label11.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox10
            // 
            this.checkBox10.AutoCheck = false;
            this.checkBox10.DockingControl = null;
            this.checkBox10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox10.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox10.Location = new System.Drawing.Point(7, 196);
            this.checkBox10.Name = "checkBox10";
            this.checkBox10.Size = new System.Drawing.Size(14, 13);
            this.checkBox10.TabIndex = 9;
            this.checkBox10.Tag = "10";
            this.checkBox10.UseVisualStyleBackColor = false;
            this.checkBox10.Visible = false;
            this.checkBox10.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label10
            // 
            this.label10.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label10.BorderColor = System.Drawing.Color.Black;
            this.label10.BorderWidth = 1;
            this.label10.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label10.Location = new System.Drawing.Point(27, 193);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(174, 17);
            this.label10.TabIndex = 1;
            this.label10.Text = "label1";
            this.label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label10.Visible = false;
            this.label10.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox18
            // 
            this.checkBox18.AutoCheck = false;
            this.checkBox18.DockingControl = null;
            this.checkBox18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox18.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox18.Location = new System.Drawing.Point(7, 351);
            this.checkBox18.Name = "checkBox18";
            this.checkBox18.Size = new System.Drawing.Size(14, 13);
            this.checkBox18.TabIndex = 17;
            this.checkBox18.Tag = "18";
            this.checkBox18.UseVisualStyleBackColor = false;
            this.checkBox18.Visible = false;
            this.checkBox18.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label9
            // 
            this.label9.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label9.BorderColor = System.Drawing.Color.Black;
            this.label9.BorderWidth = 1;
            this.label9.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label9.Location = new System.Drawing.Point(27, 173);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(174, 17);
            this.label9.TabIndex = 1;
            this.label9.Text = "label1";
            this.label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label9.Visible = false;
            this.label9.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox11
            // 
            this.checkBox11.AutoCheck = false;
            this.checkBox11.DockingControl = null;
            this.checkBox11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox11.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox11.Location = new System.Drawing.Point(7, 216);
            this.checkBox11.Name = "checkBox11";
            this.checkBox11.Size = new System.Drawing.Size(14, 13);
            this.checkBox11.TabIndex = 10;
            this.checkBox11.Tag = "11";
            this.checkBox11.UseVisualStyleBackColor = false;
            this.checkBox11.Visible = false;
            this.checkBox11.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label8
            // 
            this.label8.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label8.BorderColor = System.Drawing.Color.Black;
            this.label8.BorderWidth = 1;
            this.label8.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label8.Location = new System.Drawing.Point(27, 153);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(174, 17);
            this.label8.TabIndex = 1;
            this.label8.Text = "label1";
            this.label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label8.Visible = false;
            this.label8.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox17
            // 
            this.checkBox17.AutoCheck = false;
            this.checkBox17.DockingControl = null;
            this.checkBox17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox17.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox17.Location = new System.Drawing.Point(7, 332);
            this.checkBox17.Name = "checkBox17";
            this.checkBox17.Size = new System.Drawing.Size(14, 13);
            this.checkBox17.TabIndex = 16;
            this.checkBox17.Tag = "17";
            this.checkBox17.UseVisualStyleBackColor = false;
            this.checkBox17.Visible = false;
            this.checkBox17.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label7
            // 
            this.label7.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label7.BorderColor = System.Drawing.Color.Black;
            this.label7.BorderWidth = 1;
            this.label7.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label7.Location = new System.Drawing.Point(27, 133);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(174, 17);
            this.label7.TabIndex = 1;
            this.label7.Text = "label1";
            this.label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label7.Visible = false;
            this.label7.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // label6
            // 
            this.label6.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label6.BorderColor = System.Drawing.Color.Black;
            this.label6.BorderWidth = 1;
            this.label6.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label6.Location = new System.Drawing.Point(27, 113);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(174, 17);
            this.label6.TabIndex = 1;
            this.label6.Text = "label1";
            this.label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label6.Visible = false;
            this.label6.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox16
            // 
            this.checkBox16.AutoCheck = false;
            this.checkBox16.DockingControl = null;
            this.checkBox16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox16.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox16.Location = new System.Drawing.Point(7, 313);
            this.checkBox16.Name = "checkBox16";
            this.checkBox16.Size = new System.Drawing.Size(14, 13);
            this.checkBox16.TabIndex = 15;
            this.checkBox16.Tag = "16";
            this.checkBox16.UseVisualStyleBackColor = false;
            this.checkBox16.Visible = false;
            this.checkBox16.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label5
            // 
            this.label5.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label5.BorderColor = System.Drawing.Color.Black;
            this.label5.BorderWidth = 1;
            this.label5.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label5.Location = new System.Drawing.Point(27, 93);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(174, 17);
            this.label5.TabIndex = 1;
            this.label5.Text = "label1";
            this.label5.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label5.Visible = false;
            this.label5.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox13
            // 
            this.checkBox13.AutoCheck = false;
            this.checkBox13.DockingControl = null;
            this.checkBox13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox13.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox13.Location = new System.Drawing.Point(7, 256);
            this.checkBox13.Name = "checkBox13";
            this.checkBox13.Size = new System.Drawing.Size(14, 13);
            this.checkBox13.TabIndex = 12;
            this.checkBox13.Tag = "13";
            this.checkBox13.UseVisualStyleBackColor = false;
            this.checkBox13.Visible = false;
            this.checkBox13.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label4
            // 
            this.label4.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label4.BorderColor = System.Drawing.Color.Black;
            this.label4.BorderWidth = 1;
            this.label4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label4.Location = new System.Drawing.Point(27, 73);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(174, 17);
            this.label4.TabIndex = 1;
            this.label4.Text = "label1";
            this.label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label4.Visible = false;
            this.label4.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox15
            // 
            this.checkBox15.AutoCheck = false;
            this.checkBox15.DockingControl = null;
            this.checkBox15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox15.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox15.Location = new System.Drawing.Point(7, 294);
            this.checkBox15.Name = "checkBox15";
            this.checkBox15.Size = new System.Drawing.Size(14, 13);
            this.checkBox15.TabIndex = 14;
            this.checkBox15.Tag = "15";
            this.checkBox15.UseVisualStyleBackColor = false;
            this.checkBox15.Visible = false;
            this.checkBox15.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label3
            // 
            this.label3.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label3.BorderColor = System.Drawing.Color.Black;
            this.label3.BorderWidth = 1;
            this.label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label3.Location = new System.Drawing.Point(27, 53);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(174, 17);
            this.label3.TabIndex = 1;
            this.label3.Text = "label1";
            this.label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label3.Visible = false;
            this.label3.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox14
            // 
            this.checkBox14.AutoCheck = false;
            this.checkBox14.DockingControl = null;
            this.checkBox14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox14.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox14.Location = new System.Drawing.Point(7, 275);
            this.checkBox14.Name = "checkBox14";
            this.checkBox14.Size = new System.Drawing.Size(14, 13);
            this.checkBox14.TabIndex = 13;
            this.checkBox14.Tag = "14";
            this.checkBox14.UseVisualStyleBackColor = false;
            this.checkBox14.Visible = false;
            this.checkBox14.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // label2
            // 
            this.label2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label2.BorderColor = System.Drawing.Color.Black;
            this.label2.BorderWidth = 1;
            this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label2.Location = new System.Drawing.Point(27, 33);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(174, 17);
            this.label2.TabIndex = 1;
            this.label2.Text = "label1";
            this.label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label2.Visible = false;
            this.label2.Click += new System.EventHandler(this.labelGeneral_Click);
            // 
            // checkBox21
            // 
            this.checkBox21.AutoCheck = false;
            this.checkBox21.DockingControl = null;
            this.checkBox21.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox21.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox21.Location = new System.Drawing.Point(7, 406);
            this.checkBox21.Name = "checkBox21";
            this.checkBox21.Size = new System.Drawing.Size(14, 13);
            this.checkBox21.TabIndex = 20;
            this.checkBox21.Tag = "21";
            this.checkBox21.UseVisualStyleBackColor = false;
            this.checkBox21.Visible = false;
            this.checkBox21.Click += new System.EventHandler(this.CheckBoxGeneral_Clicked);
            // 
            // grpAllergy
            // 
            this.grpAllergy.Controls.Add(this.flowLayoutPanelAllergies);
            this.grpAllergy.Controls.Add(this.checkBox33);
            this.grpAllergy.Controls.Add(this.checkBox34);
            this.grpAllergy.Controls.Add(this.label34);
            this.grpAllergy.Controls.Add(this.label35);
            this.grpAllergy.Controls.Add(this.checkBox35);
            this.grpAllergy.Controls.Add(this.checkBox39);
            this.grpAllergy.Controls.Add(this.label36);
            this.grpAllergy.Controls.Add(this.label33);
            this.grpAllergy.Controls.Add(this.checkBox36);
            this.grpAllergy.Controls.Add(this.label39);
            this.grpAllergy.Controls.Add(this.label37);
            this.grpAllergy.Controls.Add(this.checkBox38);
            this.grpAllergy.Controls.Add(this.checkBox37);
            this.grpAllergy.Controls.Add(this.label38);
            this.grpAllergy.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpAllergy.Location = new System.Drawing.Point(220, 104);
            this.grpAllergy.Name = "grpAllergy";
            this.grpAllergy.Size = new System.Drawing.Size(207, 238);
            this.grpAllergy.TabIndex = 34;
            this.grpAllergy.TabStop = false;
            this.grpAllergy.Text = "Allergies/Over-sensitivity";
            // 
            // flowLayoutPanelAllergies
            //             
            this.flowLayoutPanelAllergies.Controls.Add(this.checkBox40);
            this.flowLayoutPanelAllergies.Controls.Add(this.label40);
            this.flowLayoutPanelAllergies.Controls.Add(this.checkBox41);
            this.flowLayoutPanelAllergies.Controls.Add(this.label41);
            this.flowLayoutPanelAllergies.Controls.Add(this.checkBox54);
            this.flowLayoutPanelAllergies.Controls.Add(this.label54);
            this.flowLayoutPanelAllergies.Location = new System.Drawing.Point(2, 153);
            this.flowLayoutPanelAllergies.Name = "flowLayoutPanelAllergies";
            this.flowLayoutPanelAllergies.Size = new System.Drawing.Size(200, 73);
            this.flowLayoutPanelAllergies.TabIndex = 28;
            // 
            // checkBox40
            // 
            this.checkBox40.AutoCheck = false;
            this.checkBox40.DockingControl = null;
            this.checkBox40.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox40.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox40.Location = new System.Drawing.Point(3, 3);
            this.checkBox40.Name = "checkBox40";
            this.checkBox40.Size = new System.Drawing.Size(14, 13);
            this.checkBox40.TabIndex = 15;
            this.checkBox40.Tag = "7";
            this.checkBox40.UseVisualStyleBackColor = false;
            this.checkBox40.Visible = false;
            this.checkBox40.Click += new System.EventHandler(this.CheckBoxAllergies_Clicked);
            //             
            // label40            
            //             
            this.label40.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label40.AutoSize = true;
            this.label40.BorderColor = System.Drawing.Color.Black;
            this.label40.BorderWidth = 1;
            this.label40.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label40.Location = new System.Drawing.Point(23, 0);
            this.label40.MaximumSize = new System.Drawing.Size(167, 0);
            this.label40.MinimumSize = new System.Drawing.Size(167, 0);
            this.label40.Name = "label40";
            this.label40.Size = new System.Drawing.Size(167, 13);
            this.label40.TabIndex = 1;
            this.label40.Text = "label1";
            this.label40.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label40.Visible = false;
            this.label40.TextChanged += new System.EventHandler(this.labelGeneral_TextChanged);
            this.label40.Click += new System.EventHandler(this.labelAllergies_Click);
            //             
            // checkBox41            
            //             
            this.checkBox41.AutoCheck = false;
            this.checkBox41.DockingControl = null;
            this.checkBox41.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox41.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox41.Location = new System.Drawing.Point(3, 22);
            this.checkBox41.Name = "checkBox41";
            this.checkBox41.Size = new System.Drawing.Size(14, 13);
            this.checkBox41.TabIndex = 16;
            this.checkBox41.Tag = "8";
            this.checkBox41.UseVisualStyleBackColor = false;
            this.checkBox41.Visible = false;
            this.checkBox41.Click += new System.EventHandler(this.CheckBoxAllergies_Clicked);
            //             
            // label41            
            //             
            this.label41.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label41.AutoSize = true;
            this.label41.BorderColor = System.Drawing.Color.Black;
            this.label41.BorderWidth = 1;
            this.label41.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label41.Location = new System.Drawing.Point(23, 19);
            this.label41.MaximumSize = new System.Drawing.Size(167, 0);
            this.label41.MinimumSize = new System.Drawing.Size(167, 0);
            this.label41.Name = "label41";
            this.label41.Size = new System.Drawing.Size(167, 13);
            this.label41.TabIndex = 1;
            this.label41.Text = "label1";
            this.label41.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label41.Visible = false;
            this.label41.TextChanged += new System.EventHandler(this.labelGeneral_TextChanged);
            this.label41.Click += new System.EventHandler(this.labelAllergies_Click);
            // 
            // checkBox33
            // 
            this.checkBox33.AutoCheck = false;
            this.checkBox33.DockingControl = null;
            this.checkBox33.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox33.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox33.Location = new System.Drawing.Point(5, 17);
            this.checkBox33.Name = "checkBox33";
            this.checkBox33.Size = new System.Drawing.Size(14, 13);
            this.checkBox33.TabIndex = 7;
            this.checkBox33.Tag = "4";
            this.checkBox33.UseVisualStyleBackColor = false;
            this.checkBox33.Visible = false;
            this.checkBox33.Click += new System.EventHandler(this.CheckBoxAllergies_Clicked);
            // 
            // checkBox34
            // 
            this.checkBox34.AutoCheck = false;
            this.checkBox34.DockingControl = null;
            this.checkBox34.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox34.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox34.Location = new System.Drawing.Point(5, 37);
            this.checkBox34.Name = "checkBox34";
            this.checkBox34.Size = new System.Drawing.Size(14, 13);
            this.checkBox34.TabIndex = 9;
            this.checkBox34.Tag = "1";
            this.checkBox34.UseVisualStyleBackColor = false;
            this.checkBox34.Visible = false;
            this.checkBox34.Click += new System.EventHandler(this.CheckBoxAllergies_Clicked);
            // 
            // label34
            // 
            this.label34.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label34.BorderColor = System.Drawing.Color.Black;
            this.label34.BorderWidth = 1;
            this.label34.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label34.Location = new System.Drawing.Point(25, 34);
            this.label34.Name = "label34";
            this.label34.Size = new System.Drawing.Size(169, 17);
            this.label34.TabIndex = 1;
            this.label34.Text = "label1";
            this.label34.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label34.Visible = false;
            this.label34.Click += new System.EventHandler(this.labelAllergies_Click);
            // 
            // label35
            // 
            this.label35.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label35.BorderColor = System.Drawing.Color.Black;
            this.label35.BorderWidth = 1;
            this.label35.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label35.Location = new System.Drawing.Point(25, 54);
            this.label35.Name = "label35";
            this.label35.Size = new System.Drawing.Size(169, 17);
            this.label35.TabIndex = 1;
            this.label35.Text = "label1";
            this.label35.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label35.Visible = false;
            this.label35.Click += new System.EventHandler(this.labelAllergies_Click);
            // 
            // checkBox35
            // 
            this.checkBox35.AutoCheck = false;
            this.checkBox35.DockingControl = null;
            this.checkBox35.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox35.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox35.Location = new System.Drawing.Point(5, 57);
            this.checkBox35.Name = "checkBox35";
            this.checkBox35.Size = new System.Drawing.Size(14, 13);
            this.checkBox35.TabIndex = 11;
            this.checkBox35.Tag = "2";
            this.checkBox35.UseVisualStyleBackColor = false;
            this.checkBox35.Visible = false;
            this.checkBox35.Click += new System.EventHandler(this.CheckBoxAllergies_Clicked);
            // 
            // checkBox39
            // 
            this.checkBox39.AutoCheck = false;
            this.checkBox39.DockingControl = null;
            this.checkBox39.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox39.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox39.Location = new System.Drawing.Point(5, 137);
            this.checkBox39.Name = "checkBox39";
            this.checkBox39.Size = new System.Drawing.Size(14, 13);
            this.checkBox39.TabIndex = 14;
            this.checkBox39.Tag = "6";
            this.checkBox39.UseVisualStyleBackColor = false;
            this.checkBox39.Visible = false;
            this.checkBox39.Click += new System.EventHandler(this.CheckBoxAllergies_Clicked);
            // 
            // label36
            // 
            this.label36.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label36.BorderColor = System.Drawing.Color.Black;
            this.label36.BorderWidth = 1;
            this.label36.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label36.Location = new System.Drawing.Point(25, 74);
            this.label36.Name = "label36";
            this.label36.Size = new System.Drawing.Size(169, 17);
            this.label36.TabIndex = 1;
            this.label36.Text = "label1";
            this.label36.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label36.Visible = false;
            this.label36.Click += new System.EventHandler(this.labelAllergies_Click);
            // 
            // label33
            // 
            this.label33.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label33.BorderColor = System.Drawing.Color.Black;
            this.label33.BorderWidth = 1;
            this.label33.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label33.Location = new System.Drawing.Point(25, 14);
            this.label33.Name = "label33";
            this.label33.Size = new System.Drawing.Size(169, 17);
            this.label33.TabIndex = 1;
            this.label33.Text = "label1";
            this.label33.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label33.Visible = false;
            this.label33.Click += new System.EventHandler(this.labelAllergies_Click);
            // 
            // checkBox36
            // 
            this.checkBox36.AutoCheck = false;
            this.checkBox36.DockingControl = null;
            this.checkBox36.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox36.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox36.Location = new System.Drawing.Point(5, 77);
            this.checkBox36.Name = "checkBox36";
            this.checkBox36.Size = new System.Drawing.Size(14, 13);
            this.checkBox36.TabIndex = 10;
            this.checkBox36.Tag = "3";
            this.checkBox36.UseVisualStyleBackColor = false;
            this.checkBox36.Visible = false;
            this.checkBox36.Click += new System.EventHandler(this.CheckBoxAllergies_Clicked);
            // 
            // label39
            // 
            this.label39.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label39.BorderColor = System.Drawing.Color.Black;
            this.label39.BorderWidth = 1;
            this.label39.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label39.Location = new System.Drawing.Point(25, 134);
            this.label39.Name = "label39";
            this.label39.Size = new System.Drawing.Size(169, 17);
            this.label39.TabIndex = 1;
            this.label39.Text = "label1";
            this.label39.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label39.Visible = false;
            this.label39.Click += new System.EventHandler(this.labelAllergies_Click);
            // 
            // label37
            // 
            this.label37.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label37.BorderColor = System.Drawing.Color.Black;
            this.label37.BorderWidth = 1;
            this.label37.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label37.Location = new System.Drawing.Point(25, 94);
            this.label37.Name = "label37";
            this.label37.Size = new System.Drawing.Size(169, 17);
            this.label37.TabIndex = 1;
            this.label37.Text = "label1";
            this.label37.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label37.Visible = false;
            this.label37.Click += new System.EventHandler(this.labelAllergies_Click);
            // 
            // checkBox38
            // 
            this.checkBox38.AutoCheck = false;
            this.checkBox38.DockingControl = null;
            this.checkBox38.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox38.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox38.Location = new System.Drawing.Point(5, 117);
            this.checkBox38.Name = "checkBox38";
            this.checkBox38.Size = new System.Drawing.Size(14, 13);
            this.checkBox38.TabIndex = 13;
            this.checkBox38.Tag = "5";
            this.checkBox38.UseVisualStyleBackColor = false;
            this.checkBox38.Visible = false;
            this.checkBox38.Click += new System.EventHandler(this.CheckBoxAllergies_Clicked);
            // 
            // checkBox37
            // 
            this.checkBox37.AutoCheck = false;
            this.checkBox37.DockingControl = null;
            this.checkBox37.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox37.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox37.Location = new System.Drawing.Point(5, 97);
            this.checkBox37.Name = "checkBox37";
            this.checkBox37.Size = new System.Drawing.Size(14, 13);
            this.checkBox37.TabIndex = 12;
            this.checkBox37.Tag = "4";
            this.checkBox37.UseVisualStyleBackColor = false;
            this.checkBox37.Visible = false;
            this.checkBox37.Click += new System.EventHandler(this.CheckBoxAllergies_Clicked);
            // 
            // label38
            // 
            this.label38.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label38.BorderColor = System.Drawing.Color.Black;
            this.label38.BorderWidth = 1;
            this.label38.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label38.Location = new System.Drawing.Point(25, 114);
            this.label38.Name = "label38";
            this.label38.Size = new System.Drawing.Size(169, 17);
            this.label38.TabIndex = 1;
            this.label38.Text = "label1";
            this.label38.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label38.Visible = false;
            this.label38.Click += new System.EventHandler(this.labelAllergies_Click);
            // 
            // checkBox42
            // 
            this.checkBox42.AutoCheck = false;
            this.checkBox42.DockingControl = null;
            this.checkBox42.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox42.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox42.Location = new System.Drawing.Point(5, 18);
            this.checkBox42.Name = "checkBox42";
            this.checkBox42.Size = new System.Drawing.Size(14, 13);
            this.checkBox42.TabIndex = 17;
            this.checkBox42.Tag = "9";
            this.checkBox42.UseVisualStyleBackColor = false;
            this.checkBox42.Visible = false;
            this.checkBox42.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // label42
            // 
            this.label42.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label42.BorderColor = System.Drawing.Color.Black;
            this.label42.BorderWidth = 1;
            this.label42.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label42.Location = new System.Drawing.Point(25, 15);
            this.label42.Name = "label42";
            this.label42.Size = new System.Drawing.Size(169, 17);
            this.label42.TabIndex = 1;
            this.label42.Text = "label1";
            this.label42.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label42.Visible = false;
            this.label42.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // grpMouthTeeth
            // 
            this.grpMouthTeeth.Controls.Add(this.checkBox52);
            this.grpMouthTeeth.Controls.Add(this.checkBox42);
            this.grpMouthTeeth.Controls.Add(this.checkBox44);
            this.grpMouthTeeth.Controls.Add(this.label52);
            this.grpMouthTeeth.Controls.Add(this.checkBox43);
            this.grpMouthTeeth.Controls.Add(this.checkBox51);
            this.grpMouthTeeth.Controls.Add(this.label43);
            this.grpMouthTeeth.Controls.Add(this.label51);
            this.grpMouthTeeth.Controls.Add(this.label44);
            this.grpMouthTeeth.Controls.Add(this.checkBox50);
            this.grpMouthTeeth.Controls.Add(this.label45);
            this.grpMouthTeeth.Controls.Add(this.label50);
            this.grpMouthTeeth.Controls.Add(this.label42);
            this.grpMouthTeeth.Controls.Add(this.checkBox49);
            this.grpMouthTeeth.Controls.Add(this.checkBox45);
            this.grpMouthTeeth.Controls.Add(this.label49);
            this.grpMouthTeeth.Controls.Add(this.label46);
            this.grpMouthTeeth.Controls.Add(this.checkBox48);
            this.grpMouthTeeth.Controls.Add(this.checkBox46);
            this.grpMouthTeeth.Controls.Add(this.label48);
            this.grpMouthTeeth.Controls.Add(this.label47);
            this.grpMouthTeeth.Controls.Add(this.checkBox47);
            this.grpMouthTeeth.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpMouthTeeth.Location = new System.Drawing.Point(220, 343);
            this.grpMouthTeeth.Name = "grpMouthTeeth";
            this.grpMouthTeeth.Size = new System.Drawing.Size(207, 280);
            this.grpMouthTeeth.TabIndex = 35;
            this.grpMouthTeeth.TabStop = false;
            this.grpMouthTeeth.Text = "Mouth/Teeth";
            // 
            // checkBox52
            // 
            this.checkBox52.AutoCheck = false;
            this.checkBox52.DockingControl = null;
            this.checkBox52.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox52.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox52.Location = new System.Drawing.Point(5, 218);
            this.checkBox52.Name = "checkBox52";
            this.checkBox52.Size = new System.Drawing.Size(14, 13);
            this.checkBox52.TabIndex = 20;
            this.checkBox52.Tag = "10";
            this.checkBox52.UseVisualStyleBackColor = false;
            this.checkBox52.Visible = false;
            this.checkBox52.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // checkBox44
            // 
            this.checkBox44.AutoCheck = false;
            this.checkBox44.DockingControl = null;
            this.checkBox44.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox44.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox44.Location = new System.Drawing.Point(5, 58);
            this.checkBox44.Name = "checkBox44";
            this.checkBox44.Size = new System.Drawing.Size(14, 13);
            this.checkBox44.TabIndex = 12;
            this.checkBox44.Tag = "2";
            this.checkBox44.UseVisualStyleBackColor = false;
            this.checkBox44.Visible = false;
            this.checkBox44.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // label52
            // 
            this.label52.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label52.BorderColor = System.Drawing.Color.Black;
            this.label52.BorderWidth = 1;
            this.label52.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label52.Location = new System.Drawing.Point(25, 215);
            this.label52.Name = "label52";
            this.label52.Size = new System.Drawing.Size(169, 17);
            this.label52.TabIndex = 1;
            this.label52.Text = "label1";
            this.label52.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label52.Visible = false;
            this.label52.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // checkBox43
            // 
            this.checkBox43.AutoCheck = false;
            this.checkBox43.DockingControl = null;
            this.checkBox43.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox43.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox43.Location = new System.Drawing.Point(5, 38);
            this.checkBox43.Name = "checkBox43";
            this.checkBox43.Size = new System.Drawing.Size(14, 13);
            this.checkBox43.TabIndex = 11;
            this.checkBox43.Tag = "1";
            this.checkBox43.UseVisualStyleBackColor = false;
            this.checkBox43.Visible = false;
            this.checkBox43.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // checkBox51
            // 
            this.checkBox51.AutoCheck = false;
            this.checkBox51.DockingControl = null;
            this.checkBox51.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox51.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox51.Location = new System.Drawing.Point(5, 198);
            this.checkBox51.Name = "checkBox51";
            this.checkBox51.Size = new System.Drawing.Size(14, 13);
            this.checkBox51.TabIndex = 19;
            this.checkBox51.Tag = "9";
            this.checkBox51.UseVisualStyleBackColor = false;
            this.checkBox51.Visible = false;
            this.checkBox51.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // label43
            // 
            this.label43.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label43.BorderColor = System.Drawing.Color.Black;
            this.label43.BorderWidth = 1;
            this.label43.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label43.Location = new System.Drawing.Point(25, 35);
            this.label43.Name = "label43";
            this.label43.Size = new System.Drawing.Size(169, 17);
            this.label43.TabIndex = 1;
            this.label43.Text = "label1";
            this.label43.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label43.Visible = false;
            this.label43.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // label51
            // 
            this.label51.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label51.AutoSize = true;
            this.label51.BorderColor = System.Drawing.Color.Black;
            this.label51.BorderWidth = 1;
            this.label51.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label51.Location = new System.Drawing.Point(25, 195);
            this.label51.MaximumSize = new System.Drawing.Size(169, 0);
            this.label51.MinimumSize = new System.Drawing.Size(169, 0);
            this.label51.Name = "label51";
            this.label51.Size = new System.Drawing.Size(169, 13);
            this.label51.TabIndex = 1;
            this.label51.Text = "label1";
            this.label51.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label51.Visible = false;
            this.label51.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // label44
            // 
            this.label44.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label44.BorderColor = System.Drawing.Color.Black;
            this.label44.BorderWidth = 1;
            this.label44.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label44.Location = new System.Drawing.Point(25, 55);
            this.label44.Name = "label44";
            this.label44.Size = new System.Drawing.Size(169, 17);
            this.label44.TabIndex = 1;
            this.label44.Text = "label1";
            this.label44.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label44.Visible = false;
            this.label44.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // checkBox50
            // 
            this.checkBox50.AutoCheck = false;
            this.checkBox50.DockingControl = null;
            this.checkBox50.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox50.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox50.Location = new System.Drawing.Point(5, 178);
            this.checkBox50.Name = "checkBox50";
            this.checkBox50.Size = new System.Drawing.Size(14, 13);
            this.checkBox50.TabIndex = 18;
            this.checkBox50.Tag = "8";
            this.checkBox50.UseVisualStyleBackColor = false;
            this.checkBox50.Visible = false;
            this.checkBox50.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // label45
            // 
            this.label45.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label45.BorderColor = System.Drawing.Color.Black;
            this.label45.BorderWidth = 1;
            this.label45.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label45.Location = new System.Drawing.Point(25, 75);
            this.label45.Name = "label45";
            this.label45.Size = new System.Drawing.Size(169, 17);
            this.label45.TabIndex = 1;
            this.label45.Text = "label1";
            this.label45.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label45.Visible = false;
            this.label45.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // label50
            // 
            this.label50.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label50.BorderColor = System.Drawing.Color.Black;
            this.label50.BorderWidth = 1;
            this.label50.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label50.Location = new System.Drawing.Point(25, 175);
            this.label50.Name = "label50";
            this.label50.Size = new System.Drawing.Size(169, 17);
            this.label50.TabIndex = 1;
            this.label50.Text = "label1";
            this.label50.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label50.Visible = false;
            this.label50.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // checkBox49
            // 
            this.checkBox49.AutoCheck = false;
            this.checkBox49.DockingControl = null;
            this.checkBox49.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox49.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox49.Location = new System.Drawing.Point(5, 158);
            this.checkBox49.Name = "checkBox49";
            this.checkBox49.Size = new System.Drawing.Size(14, 13);
            this.checkBox49.TabIndex = 17;
            this.checkBox49.Tag = "7";
            this.checkBox49.UseVisualStyleBackColor = false;
            this.checkBox49.Visible = false;
            this.checkBox49.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // checkBox45
            // 
            this.checkBox45.AutoCheck = false;
            this.checkBox45.DockingControl = null;
            this.checkBox45.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox45.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox45.Location = new System.Drawing.Point(5, 78);
            this.checkBox45.Name = "checkBox45";
            this.checkBox45.Size = new System.Drawing.Size(14, 13);
            this.checkBox45.TabIndex = 13;
            this.checkBox45.Tag = "3";
            this.checkBox45.UseVisualStyleBackColor = false;
            this.checkBox45.Visible = false;
            this.checkBox45.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // label49
            // 
            this.label49.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label49.BorderColor = System.Drawing.Color.Black;
            this.label49.BorderWidth = 1;
            this.label49.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label49.Location = new System.Drawing.Point(25, 155);
            this.label49.Name = "label49";
            this.label49.Size = new System.Drawing.Size(169, 17);
            this.label49.TabIndex = 1;
            this.label49.Text = "label1";
            this.label49.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label49.Visible = false;
            this.label49.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // label46
            // 
            this.label46.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label46.BorderColor = System.Drawing.Color.Black;
            this.label46.BorderWidth = 1;
            this.label46.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label46.Location = new System.Drawing.Point(25, 95);
            this.label46.Name = "label46";
            this.label46.Size = new System.Drawing.Size(169, 17);
            this.label46.TabIndex = 1;
            this.label46.Text = "label1";
            this.label46.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label46.Visible = false;
            this.label46.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // checkBox48
            // 
            this.checkBox48.AutoCheck = false;
            this.checkBox48.DockingControl = null;
            this.checkBox48.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox48.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox48.Location = new System.Drawing.Point(5, 138);
            this.checkBox48.Name = "checkBox48";
            this.checkBox48.Size = new System.Drawing.Size(14, 13);
            this.checkBox48.TabIndex = 16;
            this.checkBox48.Tag = "6";
            this.checkBox48.UseVisualStyleBackColor = false;
            this.checkBox48.Visible = false;
            this.checkBox48.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // checkBox46
            // 
            this.checkBox46.AutoCheck = false;
            this.checkBox46.DockingControl = null;
            this.checkBox46.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox46.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox46.Location = new System.Drawing.Point(5, 98);
            this.checkBox46.Name = "checkBox46";
            this.checkBox46.Size = new System.Drawing.Size(14, 13);
            this.checkBox46.TabIndex = 14;
            this.checkBox46.Tag = "4";
            this.checkBox46.UseVisualStyleBackColor = false;
            this.checkBox46.Visible = false;
            this.checkBox46.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // label48
            // 
            this.label48.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label48.BorderColor = System.Drawing.Color.Black;
            this.label48.BorderWidth = 1;
            this.label48.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label48.Location = new System.Drawing.Point(25, 135);
            this.label48.Name = "label48";
            this.label48.Size = new System.Drawing.Size(169, 17);
            this.label48.TabIndex = 1;
            this.label48.Text = "label1";
            this.label48.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label48.Visible = false;
            this.label48.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // label47
            // 
            this.label47.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label47.BorderColor = System.Drawing.Color.Black;
            this.label47.BorderWidth = 1;
            this.label47.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label47.Location = new System.Drawing.Point(25, 115);
            this.label47.Name = "label47";
            this.label47.Size = new System.Drawing.Size(169, 17);
            this.label47.TabIndex = 1;
            this.label47.Text = "label1";
            this.label47.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label47.Visible = false;
            this.label47.Click += new System.EventHandler(this.labelMouthTeeth_Click);
            // 
            // checkBox47
            // 
            this.checkBox47.AutoCheck = false;
            this.checkBox47.DockingControl = null;
            this.checkBox47.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox47.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox47.Location = new System.Drawing.Point(5, 118);
            this.checkBox47.Name = "checkBox47";
            this.checkBox47.Size = new System.Drawing.Size(14, 13);
            this.checkBox47.TabIndex = 15;
            this.checkBox47.Tag = "5";
            this.checkBox47.UseVisualStyleBackColor = false;
            this.checkBox47.Visible = false;
            this.checkBox47.Click += new System.EventHandler(this.CheckBoxMouthTeeth_Clicked);
            // 
            // checkBox53
            // 
            this.checkBox53.DockingControl = null;
            this.checkBox53.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox53.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox53.Location = new System.Drawing.Point(216, 645);
            this.checkBox53.Name = "checkBox53";
            this.checkBox53.Size = new System.Drawing.Size(14, 13);
            this.checkBox53.TabIndex = 21;
            this.checkBox53.Tag = "11";
            this.checkBox53.UseVisualStyleBackColor = false;
            this.checkBox53.Visible = false;
            // 
            // label53
            // 
            this.label53.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label53.BorderColor = System.Drawing.Color.Black;
            this.label53.BorderWidth = 1;
            this.label53.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label53.Location = new System.Drawing.Point(246, 645);
            this.label53.Name = "label53";
            this.label53.Size = new System.Drawing.Size(161, 17);
            this.label53.TabIndex = 1;
            this.label53.Text = "label1";
            this.label53.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // grpDiv
            // 
            this.grpDiv.Controls.Add(this.checkBox29);
            this.grpDiv.Controls.Add(this.label29);
            this.grpDiv.Controls.Add(this.checkBox30);
            this.grpDiv.Controls.Add(this.label30);
            this.grpDiv.Controls.Add(this.checkBox32);
            this.grpDiv.Controls.Add(this.label31);
            this.grpDiv.Controls.Add(this.checkBox31);
            this.grpDiv.Controls.Add(this.label32);
            this.grpDiv.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpDiv.Location = new System.Drawing.Point(220, 4);
            this.grpDiv.Name = "grpDiv";
            this.grpDiv.Size = new System.Drawing.Size(207, 99);
            this.grpDiv.TabIndex = 36;
            this.grpDiv.TabStop = false;
            this.grpDiv.Text = "Div";
            // 
            // checkBox29
            // 
            this.checkBox29.AutoCheck = false;
            this.checkBox29.DockingControl = null;
            this.checkBox29.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox29.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox29.Location = new System.Drawing.Point(6, 16);
            this.checkBox29.Name = "checkBox29";
            this.checkBox29.Size = new System.Drawing.Size(14, 13);
            this.checkBox29.TabIndex = 4;
            this.checkBox29.Tag = "1";
            this.checkBox29.UseVisualStyleBackColor = false;
            this.checkBox29.Visible = false;
            this.checkBox29.Click += new System.EventHandler(this.CheckBoxDiv_Clicked);
            // 
            // label29
            // 
            this.label29.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label29.BorderColor = System.Drawing.Color.Black;
            this.label29.BorderWidth = 1;
            this.label29.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label29.Location = new System.Drawing.Point(26, 13);
            this.label29.Name = "label29";
            this.label29.Size = new System.Drawing.Size(169, 17);
            this.label29.TabIndex = 1;
            this.label29.Text = "label1";
            this.label29.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label29.Visible = false;
            this.label29.Click += new System.EventHandler(this.labelDiv_Click);
            // 
            // checkBox30
            // 
            this.checkBox30.AutoCheck = false;
            this.checkBox30.DockingControl = null;
            this.checkBox30.Location = new System.Drawing.Point(6, 36);
            this.checkBox30.Name = "checkBox30";
            this.checkBox30.Size = new System.Drawing.Size(14, 13);
            this.checkBox30.TabIndex = 7;
            this.checkBox30.UseVisualStyleBackColor = false;
            this.checkBox30.Visible = false;
            this.checkBox30.Click += new System.EventHandler(this.CheckBoxDiv_Clicked);
            // 
            // label30
            // 
            this.label30.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label30.BorderColor = System.Drawing.Color.Black;
            this.label30.BorderWidth = 1;
            this.label30.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label30.Location = new System.Drawing.Point(26, 33);
            this.label30.Name = "label30";
            this.label30.Size = new System.Drawing.Size(169, 17);
            this.label30.TabIndex = 1;
            this.label30.Text = "label1";
            this.label30.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label30.Visible = false;
            this.label30.Click += new System.EventHandler(this.labelDiv_Click);
            // 
            // checkBox32
            // 
            this.checkBox32.AutoCheck = false;
            this.checkBox32.DockingControl = null;
            this.checkBox32.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox32.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox32.Location = new System.Drawing.Point(6, 75);
            this.checkBox32.Name = "checkBox32";
            this.checkBox32.Size = new System.Drawing.Size(14, 13);
            this.checkBox32.TabIndex = 6;
            this.checkBox32.Tag = "3";
            this.checkBox32.UseVisualStyleBackColor = false;
            this.checkBox32.Visible = false;
            this.checkBox32.Click += new System.EventHandler(this.CheckBoxDiv_Clicked);
            // 
            // label31
            // 
            this.label31.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label31.BorderColor = System.Drawing.Color.Black;
            this.label31.BorderWidth = 1;
            this.label31.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label31.Location = new System.Drawing.Point(26, 53);
            this.label31.Name = "label31";
            this.label31.Size = new System.Drawing.Size(169, 17);
            this.label31.TabIndex = 1;
            this.label31.Text = "label1";
            this.label31.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label31.Visible = false;
            this.label31.Click += new System.EventHandler(this.labelDiv_Click);
            // 
            // checkBox31
            // 
            this.checkBox31.AutoCheck = false;
            this.checkBox31.DockingControl = null;
            this.checkBox31.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox31.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox31.Location = new System.Drawing.Point(6, 56);
            this.checkBox31.Name = "checkBox31";
            this.checkBox31.Size = new System.Drawing.Size(14, 13);
            this.checkBox31.TabIndex = 5;
            this.checkBox31.Tag = "2";
            this.checkBox31.UseVisualStyleBackColor = false;
            this.checkBox31.Visible = false;
            this.checkBox31.Click += new System.EventHandler(this.CheckBoxDiv_Clicked);
            // 
            // label32
            // 
            this.label32.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label32.BorderColor = System.Drawing.Color.Black;
            this.label32.BorderWidth = 1;
            this.label32.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label32.Location = new System.Drawing.Point(26, 72);
            this.label32.Name = "label32";
            this.label32.Size = new System.Drawing.Size(169, 17);
            this.label32.TabIndex = 1;
            this.label32.Text = "label1";
            this.label32.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label32.Visible = false;
            this.label32.Click += new System.EventHandler(this.labelDiv_Click);
            // 
            // grpMedicament
            // 
            this.grpMedicament.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpMedicament.Controls.Add(this.gridMedicaments);
            this.grpMedicament.Controls.Add(this.cmdRemoveMedication);
            this.grpMedicament.Controls.Add(this.cmdAddMedication);
            this.grpMedicament.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpMedicament.Location = new System.Drawing.Point(668, 4);
            this.grpMedicament.Name = "grpMedicament";
            this.grpMedicament.Size = new System.Drawing.Size(336, 202);
            this.grpMedicament.TabIndex = 37;
            this.grpMedicament.TabStop = false;
            this.grpMedicament.Text = "Use of drugs - type and dose";
            //             
            // gridMedicaments
            //             
            this.gridMedicaments.AllowUserToAddRows = false;
            this.gridMedicaments.AllowUserToDeleteRows = false;
            this.gridMedicaments.AllowUserToResizeRows = false;
            this.gridMedicaments.BackgroundColor = System.Drawing.SystemColors.Window;
            this.gridMedicaments.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.gridMedicaments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridMedicaments.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.UseOfMedicamentID,
            this.Health_ID,
            this.Medicament_ID,
            this.MedicamentName,
            this.Notes,
            this.CS_Medicament});
            this.gridMedicaments.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.gridMedicaments.GridColor = System.Drawing.Color.Black;
            this.gridMedicaments.Location = new System.Drawing.Point(10, 19);
            this.gridMedicaments.MultiSelect = false;
            this.gridMedicaments.Name = "gridMedicaments";
            this.gridMedicaments.ReadOnly = true;
            this.gridMedicaments.RowHeadersVisible = false;
            this.gridMedicaments.RowTemplate.DefaultCellStyle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.gridMedicaments.RowTemplate.Height = 16;
            this.gridMedicaments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.gridMedicaments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridMedicaments.Size = new System.Drawing.Size(293, 85);
            this.gridMedicaments.TabIndex = 81;
            this.gridMedicaments.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.gridMedicaments_CellClick);
            this.gridMedicaments.CellEndEdit += new System.Windows.Forms.DataGridViewCellEventHandler(this.gridMedicaments_CellEndEdit);
            // 
            // UseOfMedicamentID
            // 
            this.UseOfMedicamentID.DataPropertyName = "UseOfMedicamentID";
            this.UseOfMedicamentID.HeaderText = "UseOfMedicamentID";
            this.UseOfMedicamentID.Name = "UseOfMedicamentID";
            this.UseOfMedicamentID.ReadOnly = true;
            this.UseOfMedicamentID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.UseOfMedicamentID.Visible = false;
            // 
            // Health_ID
            // 
            this.Health_ID.DataPropertyName = "Health_ID";
            this.Health_ID.HeaderText = "Health_ID";
            this.Health_ID.Name = "Health_ID";
            this.Health_ID.ReadOnly = true;
            this.Health_ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Health_ID.Visible = false;
            // 
            // Medicament_ID
            // 
            this.Medicament_ID.DataPropertyName = "Medicament_ID";
            this.Medicament_ID.HeaderText = "Medicament_ID";
            this.Medicament_ID.Name = "Medicament_ID";
            this.Medicament_ID.ReadOnly = true;
            this.Medicament_ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Medicament_ID.Visible = false;
            // 
            // MedicamentName
            // 
            this.MedicamentName.DataPropertyName = "MedicamentName";
            this.MedicamentName.FillWeight = 40F;
            this.MedicamentName.HeaderText = "MedicamentName";
            this.MedicamentName.Name = "MedicamentName";
            this.MedicamentName.ReadOnly = true;
            this.MedicamentName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.MedicamentName.Width = 153;
            // 
            // Notes
            // 
            this.Notes.DataPropertyName = "Notes";
            this.Notes.FillWeight = 60F;
            this.Notes.HeaderText = "Notes";
            this.Notes.MaxInputLength = 20;
            this.Notes.Name = "Notes";
            this.Notes.ReadOnly = true;
            this.Notes.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.Notes.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Notes.Width = 131;
            // 
            // CS_Medicament
            // 
            this.CS_Medicament.DataPropertyName = "CS_MedicamentName";
            this.CS_Medicament.HeaderText = "CS_MedicamentName";
            this.CS_Medicament.Name = "CS_Medicament";
            this.CS_Medicament.ReadOnly = true;
            this.CS_Medicament.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.CS_Medicament.Visible = false;
            // 
            // cmdRemoveMedication
            // 
            this.cmdRemoveMedication.DockingControl = null;
            this.cmdRemoveMedication.Location = new System.Drawing.Point(303, 73);
            this.cmdRemoveMedication.Name = "cmdRemoveMedication";
            this.cmdRemoveMedication.Size = new System.Drawing.Size(30, 30);
            this.cmdRemoveMedication.TabIndex = 79;
            this.cmdRemoveMedication.Text = "-";
            this.cmdRemoveMedication.UseVisualStyleBackColor = true;
            this.cmdRemoveMedication.Click += new System.EventHandler(this.cmdRemoveMedication_Click);
            // 
            // cmdAddMedication
            // 
            this.cmdAddMedication.DockingControl = null;
            this.cmdAddMedication.Location = new System.Drawing.Point(303, 40);
            this.cmdAddMedication.Name = "cmdAddMedication";
            this.cmdAddMedication.Size = new System.Drawing.Size(30, 30);
            this.cmdAddMedication.TabIndex = 78;
            this.cmdAddMedication.Text = "+";
            this.cmdAddMedication.UseVisualStyleBackColor = true;
            this.cmdAddMedication.Click += new System.EventHandler(this.cmdAddMedication_Click);
            // 
            // txtUseOfMedicament
            // 
            this.errorProvider.SetAllowEmpty(this.txtUseOfMedicament, true);
            this.errorProvider.SetFieldType(this.txtUseOfMedicament, OPUS.UI.General.FieldType.String);
            this.txtUseOfMedicament.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtUseOfMedicament.Location = new System.Drawing.Point(678, 137);
            this.errorProvider.SetMaxSize(this.txtUseOfMedicament, 0);
            this.errorProvider.SetMinSize(this.txtUseOfMedicament, 0);
            this.txtUseOfMedicament.Multiline = true;
            this.txtUseOfMedicament.Name = "txtUseOfMedicament";
            this.txtUseOfMedicament.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtUseOfMedicament.Size = new System.Drawing.Size(318, 62);
            this.txtUseOfMedicament.TabIndex = 77;
            this.txtUseOfMedicament.AcceptsReturn = true;
            this.txtUseOfMedicament.Leave += new System.EventHandler(this.txtUseOfMedicament_Leave);
            // 
            // lblUseOfMedicament
            // 
            this.lblUseOfMedicament.BorderColor = System.Drawing.Color.Black;
            this.lblUseOfMedicament.BorderWidth = 1;
            this.lblUseOfMedicament.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblUseOfMedicament.Location = new System.Drawing.Point(678, 121);
            this.lblUseOfMedicament.Name = "lblUseOfMedicament";
            this.lblUseOfMedicament.Size = new System.Drawing.Size(318, 19);
            this.lblUseOfMedicament.TabIndex = 80;
            this.lblUseOfMedicament.Text = "Use of drugs - Free textspace";
            // 
            // grpVurdering
            // 
            this.grpVurdering.Controls.Add(this.chkBad);
            this.grpVurdering.Controls.Add(this.chkMedium);
            this.grpVurdering.Controls.Add(this.chkGood);
            this.grpVurdering.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpVurdering.Location = new System.Drawing.Point(433, 4);
            this.grpVurdering.Name = "grpVurdering";
            this.grpVurdering.Size = new System.Drawing.Size(229, 52);
            this.grpVurdering.TabIndex = 39;
            this.grpVurdering.TabStop = false;
            this.grpVurdering.Text = "Patients assessment of health";
            // 
            // chkBad
            // 
            this.chkBad.AutoCheck = false;
            this.chkBad.DockingControl = null;
            this.chkBad.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkBad.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkBad.Location = new System.Drawing.Point(144, 29);
            this.chkBad.Name = "chkBad";
            this.chkBad.Size = new System.Drawing.Size(60, 24);
            this.chkBad.TabIndex = 2;
            this.chkBad.Text = "Bad";
            this.chkBad.Click += new System.EventHandler(this.CheckBoxHealthState_Clicked);
            // 
            // chkMedium
            // 
            this.chkMedium.AutoCheck = false;
            this.chkMedium.DockingControl = null;
            this.chkMedium.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkMedium.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkMedium.Location = new System.Drawing.Point(71, 29);
            this.chkMedium.Name = "chkMedium";
            this.chkMedium.Size = new System.Drawing.Size(72, 24);
            this.chkMedium.TabIndex = 1;
            this.chkMedium.Text = "Medium";
            this.chkMedium.Click += new System.EventHandler(this.CheckBoxHealthState_Clicked);
            // 
            // chkGood
            // 
            this.chkGood.AutoCheck = false;
            this.chkGood.DockingControl = null;
            this.chkGood.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkGood.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkGood.Location = new System.Drawing.Point(11, 29);
            this.chkGood.Name = "chkGood";
            this.chkGood.Size = new System.Drawing.Size(54, 24);
            this.chkGood.TabIndex = 0;
            this.chkGood.Text = "Good";
            this.chkGood.Click += new System.EventHandler(this.CheckBoxHealthState_Clicked);
            // 
            // grpBirth
            // 
            this.grpBirth.Controls.Add(this.txtBirth);
            this.grpBirth.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpBirth.Location = new System.Drawing.Point(433, 56);
            this.grpBirth.Name = "grpBirth";
            this.grpBirth.Size = new System.Drawing.Size(229, 48);
            this.grpBirth.TabIndex = 51;
            this.grpBirth.TabStop = false;
            this.grpBirth.Text = "Pregnant - term";
            // 
            // txtBirth
            // 
            this.errorProvider.SetAllowEmpty(this.txtBirth, true);
            this.errorProvider.SetFieldType(this.txtBirth, OPUS.UI.General.FieldType.String);
            this.txtBirth.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtBirth.Location = new System.Drawing.Point(8, 18);
            this.errorProvider.SetMaxSize(this.txtBirth, 0);
            this.errorProvider.SetMinSize(this.txtBirth, 0);
            this.txtBirth.Name = "txtBirth";
            this.txtBirth.Size = new System.Drawing.Size(215, 20);
            this.txtBirth.TabIndex = 69;
            this.txtBirth.Leave += new System.EventHandler(this.txtBirth_Leave);
            // 
            // _grpSisteTannbehandling
            // 
            this._grpSisteTannbehandling.Controls.Add(this.txtLastTreatment);
            this._grpSisteTannbehandling.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._grpSisteTannbehandling.Location = new System.Drawing.Point(433, 104);
            this._grpSisteTannbehandling.Name = "_grpSisteTannbehandling";
            this._grpSisteTannbehandling.Size = new System.Drawing.Size(229, 48);
            this._grpSisteTannbehandling.TabIndex = 52;
            this._grpSisteTannbehandling.TabStop = false;
            this._grpSisteTannbehandling.Text = "Last dental treatment";
            // 
            // txtLastTreatment
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastTreatment, true);
            this.errorProvider.SetFieldType(this.txtLastTreatment, OPUS.UI.General.FieldType.String);
            this.txtLastTreatment.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtLastTreatment.Location = new System.Drawing.Point(8, 18);
            this.txtLastTreatment.MaxLength = 15;
            this.errorProvider.SetMaxSize(this.txtLastTreatment, 0);
            this.errorProvider.SetMinSize(this.txtLastTreatment, 0);
            this.txtLastTreatment.Name = "txtLastTreatment";
            this.txtLastTreatment.Size = new System.Drawing.Size(215, 20);
            this.txtLastTreatment.TabIndex = 70;
            this.txtLastTreatment.Leave += new System.EventHandler(this.txtLastTreatment_Leave);
            // 
            // lstRegDate
            // 
            this.lstRegDate.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.lstRegDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lstRegDate.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lstRegDate.Location = new System.Drawing.Point(8, 20);
            this.lstRegDate.Name = "lstRegDate";
            this.lstRegDate.ScrollAlwaysVisible = true;
            this.lstRegDate.Size = new System.Drawing.Size(215, 121);
            this.lstRegDate.TabIndex = 64;
            this.lstRegDate.DrawItem += new System.Windows.Forms.DrawItemEventHandler(this.lstRegDate_DrawItem);
            this.lstRegDate.SelectedIndexChanged += new System.EventHandler(this.lstRegDate_SelectedIndexChanged);
            // 
            // txtVisitCause
            // 
            this.txtVisitCause.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtVisitCause, true);
            this.txtVisitCause.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtVisitCause, OPUS.UI.General.FieldType.String);
            this.txtVisitCause.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtVisitCause.Location = new System.Drawing.Point(678, 399);
            this.errorProvider.SetMaxSize(this.txtVisitCause, 0);
            this.errorProvider.SetMinSize(this.txtVisitCause, 0);
            this.txtVisitCause.Multiline = true;
            this.txtVisitCause.Name = "txtVisitCause";
            this.txtVisitCause.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtVisitCause.Size = new System.Drawing.Size(318, 113);
            this.txtVisitCause.TabIndex = 67;
            this.txtVisitCause.Leave += new System.EventHandler(this.txtVisitCause_Leave);
            // 
            // txtUpdatedBy
            // 
            this.errorProvider.SetAllowEmpty(this.txtUpdatedBy, true);
            this.txtUpdatedBy.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtUpdatedBy, OPUS.UI.General.FieldType.String);
            this.txtUpdatedBy.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtUpdatedBy.Location = new System.Drawing.Point(8, 16);
            this.errorProvider.SetMaxSize(this.txtUpdatedBy, 0);
            this.errorProvider.SetMinSize(this.txtUpdatedBy, 0);
            this.txtUpdatedBy.Name = "txtUpdatedBy";
            this.txtUpdatedBy.ReadOnly = true;
            this.txtUpdatedBy.Size = new System.Drawing.Size(320, 20);
            this.txtUpdatedBy.TabIndex = 68;
            // 
            // txtOtherNotes
            // 
            this.txtOtherNotes.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtOtherNotes, true);
            this.errorProvider.SetFieldType(this.txtOtherNotes, OPUS.UI.General.FieldType.String);
            this.txtOtherNotes.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtOtherNotes.Location = new System.Drawing.Point(439, 473);
            this.errorProvider.SetMaxSize(this.txtOtherNotes, 0);
            this.errorProvider.SetMinSize(this.txtOtherNotes, 0);
            this.txtOtherNotes.Multiline = true;
            this.txtOtherNotes.Name = "txtOtherNotes";
            this.txtOtherNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtOtherNotes.Size = new System.Drawing.Size(217, 144);
            this.txtOtherNotes.TabIndex = 69;
            this.txtOtherNotes.Leave += new System.EventHandler(this.txtOtherNotes_Leave);
            // 
            // txtSpecialMarks
            // 
            this.txtSpecialMarks.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtSpecialMarks, true);
            this.errorProvider.SetFieldType(this.txtSpecialMarks, OPUS.UI.General.FieldType.String);
            this.txtSpecialMarks.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtSpecialMarks.Location = new System.Drawing.Point(441, 374);
            this.errorProvider.SetMaxSize(this.txtSpecialMarks, 0);
            this.errorProvider.SetMinSize(this.txtSpecialMarks, 0);
            this.txtSpecialMarks.Multiline = true;
            this.txtSpecialMarks.Name = "txtSpecialMarks";
            this.txtSpecialMarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtSpecialMarks.Size = new System.Drawing.Size(215, 75);
            this.txtSpecialMarks.TabIndex = 70;
            this.txtSpecialMarks.TextChanged += new System.EventHandler(this.txtSpecialMarks_TextChanged);
            this.txtSpecialMarks.Leave += new System.EventHandler(this.SpecialMarks_Leave);
            // 
            // grpVisitCause
            // 
            this.grpVisitCause.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpVisitCause.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpVisitCause.Location = new System.Drawing.Point(668, 379);
            this.grpVisitCause.Name = "grpVisitCause";
            this.grpVisitCause.Size = new System.Drawing.Size(336, 139);
            this.grpVisitCause.TabIndex = 72;
            this.grpVisitCause.TabStop = false;
            this.grpVisitCause.Text = "Reason for visiting";
            // 
            // grpRegDate
            // 
            this.grpRegDate.Controls.Add(this.lstRegDate);
            this.grpRegDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpRegDate.Location = new System.Drawing.Point(433, 152);
            this.grpRegDate.Name = "grpRegDate";
            this.grpRegDate.Size = new System.Drawing.Size(229, 146);
            this.grpRegDate.TabIndex = 73;
            this.grpRegDate.TabStop = false;
            this.grpRegDate.Text = "Registration date";
            // 
            // imgHealthImageList
            // 
            this.imgHealthImageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imgHealthImageList.ImageStream")));
            this.imgHealthImageList.TransparentColor = System.Drawing.Color.Transparent;
            this.imgHealthImageList.Images.SetKeyName(0, "");
            this.imgHealthImageList.Images.SetKeyName(1, "");
            this.imgHealthImageList.Images.SetKeyName(2, "");
            this.imgHealthImageList.Images.SetKeyName(3, "");
            // 
            // groupBox1
            // 
            this.groupBox1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox1.Controls.Add(this.chkMedicalTreatmentLastTwoYears);
            this.groupBox1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.groupBox1.Location = new System.Drawing.Point(668, 212);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(336, 161);
            this.groupBox1.TabIndex = 74;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Medical treatment";
            // 
            // chkMedicalTreatmentLastTwoYears
            // 
            this.chkMedicalTreatmentLastTwoYears.AutoCheck = false;
            this.chkMedicalTreatmentLastTwoYears.DockingControl = null;
            this.chkMedicalTreatmentLastTwoYears.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkMedicalTreatmentLastTwoYears.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.chkMedicalTreatmentLastTwoYears.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkMedicalTreatmentLastTwoYears.Location = new System.Drawing.Point(16, 22);
            this.chkMedicalTreatmentLastTwoYears.Name = "chkMedicalTreatmentLastTwoYears";
            this.chkMedicalTreatmentLastTwoYears.Size = new System.Drawing.Size(216, 18);
            this.chkMedicalTreatmentLastTwoYears.TabIndex = 67;
            this.chkMedicalTreatmentLastTwoYears.Tag = "1";
            this.chkMedicalTreatmentLastTwoYears.Text = "Medical treatmen last two years";
            this.chkMedicalTreatmentLastTwoYears.UseVisualStyleBackColor = false;
            this.chkMedicalTreatmentLastTwoYears.Click += new System.EventHandler(this.chkMedicalTreatmentLastTwoYears_Click);
            // 
            // txtMedicalTreatment
            // 
            this.txtMedicalTreatment.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtMedicalTreatment, true);
            this.txtMedicalTreatment.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtMedicalTreatment, OPUS.UI.General.FieldType.String);
            this.txtMedicalTreatment.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtMedicalTreatment.Location = new System.Drawing.Point(678, 251);
            this.errorProvider.SetMaxSize(this.txtMedicalTreatment, 0);
            this.errorProvider.SetMinSize(this.txtMedicalTreatment, 0);
            this.txtMedicalTreatment.Multiline = true;
            this.txtMedicalTreatment.Name = "txtMedicalTreatment";
            this.txtMedicalTreatment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtMedicalTreatment.Size = new System.Drawing.Size(318, 116);
            this.txtMedicalTreatment.TabIndex = 68;
            this.txtMedicalTreatment.Leave += new System.EventHandler(this.txtMedicalTreatment_Leave);
            // 
            // grpUpdatedBy
            // 
            this.grpUpdatedBy.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpUpdatedBy.Controls.Add(this.cmdSign);
            this.grpUpdatedBy.Controls.Add(this.lblSignDate);
            this.grpUpdatedBy.Controls.Add(this.lblSignedBy);
            this.grpUpdatedBy.Controls.Add(this.txtSignDate);
            this.grpUpdatedBy.Controls.Add(this.txtUpdatedBy);
            this.grpUpdatedBy.Controls.Add(this.txtSignedBy);
            this.grpUpdatedBy.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpUpdatedBy.Location = new System.Drawing.Point(668, 524);
            this.grpUpdatedBy.Name = "grpUpdatedBy";
            this.grpUpdatedBy.Size = new System.Drawing.Size(336, 100);
            this.grpUpdatedBy.TabIndex = 77;
            this.grpUpdatedBy.TabStop = false;
            this.grpUpdatedBy.Text = "Updated by";
            // 
            // cmdSign
            // 
            this.cmdSign.DockingControl = null;
            this.cmdSign.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdSign.Location = new System.Drawing.Point(256, 67);
            this.cmdSign.Name = "cmdSign";
            this.cmdSign.Size = new System.Drawing.Size(72, 23);
            this.cmdSign.TabIndex = 73;
            this.cmdSign.Text = "Signera";
            this.cmdSign.UseVisualStyleBackColor = true;
            this.cmdSign.Visible = false;
            this.cmdSign.Click += new System.EventHandler(this.cmdSign_Click);
            // 
            // lblSignDate
            // 
            this.lblSignDate.AutoSize = true;
            this.lblSignDate.BorderColor = System.Drawing.Color.Black;
            this.lblSignDate.BorderWidth = 1;
            this.lblSignDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSignDate.Location = new System.Drawing.Point(176, 50);
            this.lblSignDate.Name = "lblSignDate";
            this.lblSignDate.Size = new System.Drawing.Size(88, 13);
            this.lblSignDate.TabIndex = 72;
            this.lblSignDate.Text = "Signeringsdatum:";
            this.lblSignDate.Visible = false;
            // 
            // lblSignedBy
            // 
            this.lblSignedBy.AutoSize = true;
            this.lblSignedBy.BorderColor = System.Drawing.Color.Black;
            this.lblSignedBy.BorderWidth = 1;
            this.lblSignedBy.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSignedBy.Location = new System.Drawing.Point(7, 50);
            this.lblSignedBy.Name = "lblSignedBy";
            this.lblSignedBy.Size = new System.Drawing.Size(64, 13);
            this.lblSignedBy.TabIndex = 71;
            this.lblSignedBy.Text = "Signerat av:";
            this.lblSignedBy.Visible = false;
            // 
            // txtSignDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtSignDate, true);
            this.txtSignDate.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtSignDate, OPUS.UI.General.FieldType.String);
            this.txtSignDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtSignDate.Location = new System.Drawing.Point(179, 70);
            this.errorProvider.SetMaxSize(this.txtSignDate, 0);
            this.errorProvider.SetMinSize(this.txtSignDate, 0);
            this.txtSignDate.Name = "txtSignDate";
            this.txtSignDate.ReadOnly = true;
            this.txtSignDate.Size = new System.Drawing.Size(65, 20);
            this.txtSignDate.TabIndex = 70;
            this.txtSignDate.Visible = false;
            // 
            // txtSignedBy
            // 
            this.errorProvider.SetAllowEmpty(this.txtSignedBy, true);
            this.txtSignedBy.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtSignedBy, OPUS.UI.General.FieldType.String);
            this.txtSignedBy.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtSignedBy.Location = new System.Drawing.Point(8, 70);
            this.errorProvider.SetMaxSize(this.txtSignedBy, 0);
            this.errorProvider.SetMinSize(this.txtSignedBy, 0);
            this.txtSignedBy.Name = "txtSignedBy";
            this.txtSignedBy.ReadOnly = true;
            this.txtSignedBy.Size = new System.Drawing.Size(149, 20);
            this.txtSignedBy.TabIndex = 69;
            this.txtSignedBy.Visible = false;
            // 
            // chkGenCave
            // 
            this.chkGenCave.AutoCheck = false;
            this.chkGenCave.DockingControl = null;
            this.chkGenCave.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))));
            this.chkGenCave.ForeColor = System.Drawing.SystemColors.ControlText;
            this.chkGenCave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.chkGenCave.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkGenCave.Location = new System.Drawing.Point(49, 650);
            this.chkGenCave.Name = "chkGenCave";
            this.chkGenCave.Size = new System.Drawing.Size(388, 18);
            this.chkGenCave.TabIndex = 78;
            this.chkGenCave.Tag = "";
            this.chkGenCave.Text = "NB in Health declaration.";
            this.chkGenCave.UseVisualStyleBackColor = false;
            this.chkGenCave.Click += new System.EventHandler(this.chkGenCave_Click);
            // 
            // chkShowDeleted
            // 
            this.chkShowDeleted.DockingControl = null;
            this.chkShowDeleted.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkShowDeleted.ForeColor = System.Drawing.SystemColors.ControlText;
            this.chkShowDeleted.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.chkShowDeleted.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkShowDeleted.Location = new System.Drawing.Point(430, 632);
            this.chkShowDeleted.Name = "chkShowDeleted";
            this.chkShowDeleted.Size = new System.Drawing.Size(214, 18);
            this.chkShowDeleted.TabIndex = 79;
            this.chkShowDeleted.Tag = "";
            this.chkShowDeleted.Text = "Show deleted healthschemes.";
            this.chkShowDeleted.UseVisualStyleBackColor = false;
            this.chkShowDeleted.CheckedChanged += new System.EventHandler(this.chkShowDeleted_CheckedChanged);
            // 
            // buttonPanel
            // 
            this.buttonPanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonPanel.BackColor = System.Drawing.Color.Transparent;
            this.buttonPanel.Location = new System.Drawing.Point(0, 633);
            this.buttonPanel.Name = "buttonPanel";
            this.buttonPanel.NavigationButtonsVisible = false;
            this.buttonPanel.Size = new System.Drawing.Size(1010, 32);
            this.buttonPanel.TabIndex = 80;
            this.buttonPanel.ToolButtonVisible = true;
            this.buttonPanel.ToolBoxButton_Click += new System.EventHandler(this.buttonPanel_ToolBoxButton_Click);
            this.buttonPanel.DeleteButton_Click += new System.EventHandler(this.buttonPanel_DeleteButton_Click);
            this.buttonPanel.NewButton_Click += new System.EventHandler(this.buttonPanel_NewButton_Click);
            this.buttonPanel.SaveButton_Click += new System.EventHandler(this.buttonPanel_SaveButton_Click);
            this.buttonPanel.PrintButton_Click += new System.EventHandler(this.buttonPanel_PrintButton_Click);
            this.buttonPanel.CancelButton_Click += new System.EventHandler(this.buttonPanel_CancelButton_Click);
            // 
            // chkNoRemarks
            // 
            this.chkNoRemarks.AutoCheck = false;
            this.chkNoRemarks.DockingControl = null;
            this.chkNoRemarks.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkNoRemarks.Location = new System.Drawing.Point(49, 632);
            this.chkNoRemarks.Name = "chkNoRemarks";
            this.chkNoRemarks.Size = new System.Drawing.Size(194, 20);
            this.chkNoRemarks.TabIndex = 81;
            this.chkNoRemarks.Text = "No remarks";
            this.chkNoRemarks.UseVisualStyleBackColor = true;
            this.chkNoRemarks.Click += new System.EventHandler(this.chkNoRemarks_Click);
            // 
            // lblSpecialRemarks
            // 
            this.lblSpecialRemarks.BackColor = System.Drawing.Color.Transparent;
            this.lblSpecialRemarks.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSpecialRemarks.Location = new System.Drawing.Point(10, 24);
            this.lblSpecialRemarks.Name = "lblSpecialRemarks";
            this.lblSpecialRemarks.Size = new System.Drawing.Size(213, 44);
            this.lblSpecialRemarks.TabIndex = 71;
            // 
            // grpSpecialRemarks
            // 
            this.grpSpecialRemarks.Controls.Add(this.lblSpecialRemarks);
            this.grpSpecialRemarks.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpSpecialRemarks.Location = new System.Drawing.Point(433, 306);
            this.grpSpecialRemarks.Name = "grpSpecialRemarks";
            this.grpSpecialRemarks.Size = new System.Drawing.Size(229, 149);
            this.grpSpecialRemarks.TabIndex = 84;
            this.grpSpecialRemarks.TabStop = false;
            this.grpSpecialRemarks.Text = "Sepcial remarks";
            // 
            // grpOtherRemarks
            // 
            this.grpOtherRemarks.Controls.Add(this.label55);
            this.grpOtherRemarks.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpOtherRemarks.Location = new System.Drawing.Point(433, 458);
            this.grpOtherRemarks.Name = "grpOtherRemarks";
            this.grpOtherRemarks.Size = new System.Drawing.Size(229, 165);
            this.grpOtherRemarks.TabIndex = 86;
            this.grpOtherRemarks.TabStop = false;
            this.grpOtherRemarks.Text = "Other remarks";
            // 
            // label55
            // 
            this.label55.BackColor = System.Drawing.Color.Transparent;
            this.label55.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label55.Location = new System.Drawing.Point(10, 21);
            this.label55.Name = "label55";
            this.label55.Size = new System.Drawing.Size(204, 16);
            this.label55.TabIndex = 71;
            // 
            // grpGeneralPractitioner
            //             
            this.grpGeneralPractitioner.Controls.Add(this.lblGeneralPractitionerName);
            this.grpGeneralPractitioner.Controls.Add(this.txtGeneralPractitionerName);
            this.grpGeneralPractitioner.Controls.Add(this.lblGeneralPractitionerHPR);
            this.grpGeneralPractitioner.Controls.Add(this.txtGeneralPractitionerHPR);
            this.grpGeneralPractitioner.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpGeneralPractitioner.Location = new System.Drawing.Point(668, 328);
            this.grpGeneralPractitioner.Name = "grpGeneralPractitioner";
            this.grpGeneralPractitioner.Size = new System.Drawing.Size(336, 59);
            this.grpGeneralPractitioner.TabIndex = 87;
            this.grpGeneralPractitioner.TabStop = false;
            this.grpGeneralPractitioner.Text = "General Practitioner";
            this.grpGeneralPractitioner.Visible = false;
            // 
            // lblGeneralPractitionerName
            //             
            this.lblGeneralPractitionerName.AutoSize = true;
            this.lblGeneralPractitionerName.BorderColor = System.Drawing.Color.Black;
            this.lblGeneralPractitionerName.BorderWidth = 1;
            this.lblGeneralPractitionerName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblGeneralPractitionerName.Location = new System.Drawing.Point(8, 13);
            this.lblGeneralPractitionerName.Name = "lblGeneralPractitionerName";
            this.lblGeneralPractitionerName.Size = new System.Drawing.Size(38, 13);
            this.lblGeneralPractitionerName.TabIndex = 88;
            this.lblGeneralPractitionerName.Text = "Name:";
            this.lblGeneralPractitionerName.Visible = false;
            // 
            // txtGeneralPractitionerName
            // 
            this.errorProvider.SetAllowEmpty(this.txtGeneralPractitionerName, true);
            this.errorProvider.SetFieldType(this.txtGeneralPractitionerName, OPUS.UI.General.FieldType.String);
            this.txtGeneralPractitionerName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtGeneralPractitionerName.Location = new System.Drawing.Point(8, 30);
            this.txtGeneralPractitionerName.MaxLength = 25;
            this.errorProvider.SetMaxSize(this.txtGeneralPractitionerName, 0);
            this.errorProvider.SetMinSize(this.txtGeneralPractitionerName, 0);
            this.txtGeneralPractitionerName.Name = "txtGeneralPractitionerName";
            this.txtGeneralPractitionerName.Size = new System.Drawing.Size(200, 20);
            this.txtGeneralPractitionerName.TabIndex = 89;
            this.txtGeneralPractitionerName.Visible = false;
            this.txtGeneralPractitionerName.Leave += new System.EventHandler(this.txtGeneralPractitionerName_Text);
            // 
            // lblGeneralPractitionerHPR
            //             
            this.lblGeneralPractitionerHPR.AutoSize = true;
            this.lblGeneralPractitionerHPR.BorderColor = System.Drawing.Color.Black;
            this.lblGeneralPractitionerHPR.BorderWidth = 1;
            this.lblGeneralPractitionerHPR.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblGeneralPractitionerHPR.Location = new System.Drawing.Point(210, 13);
            this.lblGeneralPractitionerHPR.Name = "lblGeneralPractitionerHPR";
            this.lblGeneralPractitionerHPR.Size = new System.Drawing.Size(71, 13);
            this.lblGeneralPractitionerHPR.TabIndex = 90;
            this.lblGeneralPractitionerHPR.Text = "HPR number:";
            this.lblGeneralPractitionerHPR.Visible = false;
            // 
            // txtGeneralPractitionerHPR
            // 
            this.errorProvider.SetAllowEmpty(this.txtGeneralPractitionerHPR, true);
            this.errorProvider.SetFieldType(this.txtGeneralPractitionerHPR, OPUS.UI.General.FieldType.String);
            this.txtGeneralPractitionerHPR.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtGeneralPractitionerHPR.Location = new System.Drawing.Point(210, 30);
            this.txtGeneralPractitionerHPR.MaxLength = 7;
            this.errorProvider.SetMaxSize(this.txtGeneralPractitionerHPR, 0);
            this.errorProvider.SetMinSize(this.txtGeneralPractitionerHPR, 0);
            this.txtGeneralPractitionerHPR.Name = "txtGeneralPractitionerHPR";
            this.txtGeneralPractitionerHPR.Size = new System.Drawing.Size(71, 20);
            this.txtGeneralPractitionerHPR.TabIndex = 91;
            this.txtGeneralPractitionerHPR.Visible = false;
            this.txtGeneralPractitionerHPR.Leave += new System.EventHandler(this.txtGeneralPractitionerHPR_Text);
            // 
            // lblWarningWhenFM
            // 
            this.lblWarningWhenFM.BorderColor = System.Drawing.Color.Black;
            this.lblWarningWhenFM.BorderWidth = 1;
            this.lblWarningWhenFM.ForeColor = System.Drawing.Color.Crimson;
            this.lblWarningWhenFM.Location = new System.Drawing.Point(180, 628);
            this.lblWarningWhenFM.Name = "lblWarningWhenFM";
            this.lblWarningWhenFM.Size = new System.Drawing.Size(270, 50);
            this.lblWarningWhenFM.TabIndex = 88;
            this.lblWarningWhenFM.Text = "Alle registreringer i helseskjema er lokale registeringer som ikke er synkronisert til Forskrivningsmodulen. CAVE fra FM er registrering som kommer fra Forskrivningsmodulen.";
            this.lblWarningWhenFM.Visible = false;
            // 
            // checkBox54
            // 
            this.checkBox54.AutoCheck = false;
            this.checkBox54.DockingControl = null;
            this.checkBox54.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkBox54.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.checkBox54.Location = new System.Drawing.Point(3, 41);
            this.checkBox54.Name = "checkBox54";
            this.checkBox54.Size = new System.Drawing.Size(14, 13);
            this.checkBox54.TabIndex = 18;
            this.checkBox54.Tag = "9";
            this.checkBox54.UseVisualStyleBackColor = false;
            this.checkBox54.Visible = false;
            this.checkBox54.Click += new System.EventHandler(this.CheckBoxAllergies_Clicked);
            //             
            // label54            
            //             
            this.label54.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label54.AutoSize = true;
            this.label54.BorderColor = System.Drawing.Color.Black;
            this.label54.BorderWidth = 1;
            this.label54.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label54.Location = new System.Drawing.Point(23, 38);
            this.label54.MaximumSize = new System.Drawing.Size(167, 0);
            this.label54.MinimumSize = new System.Drawing.Size(167, 0);
            this.label54.Name = "label54";
            this.label54.Size = new System.Drawing.Size(167, 13);
            this.label54.TabIndex = 17;
            this.label54.Text = "label1";
            this.label54.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label54.Visible = false;
            this.label54.TextChanged += new System.EventHandler(this.labelGeneral_TextChanged);
            this.label54.Click += new System.EventHandler(this.labelAllergies_Click);
            // 
            // frmHealth
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(1010, 681);
            this.Controls.Add(this.lblWarningWhenFM);
            this.Controls.Add(this.chkShowDeleted);
            this.Controls.Add(this.txtVisitCause);
            this.Controls.Add(this.txtOtherNotes);
            this.Controls.Add(this.grpOtherRemarks);
            this.Controls.Add(this.txtSpecialMarks);
            this.Controls.Add(this.grpSpecialRemarks);
            this.Controls.Add(this.txtMedicalTreatment);
            this.Controls.Add(this.txtUseOfMedicament);
            this.Controls.Add(this.lblUseOfMedicament);
            this.Controls.Add(this.chkGenCave);
            this.Controls.Add(this.chkNoRemarks);
            this.Controls.Add(this.grpDiv);
            this.Controls.Add(this.buttonPanel);
            this.Controls.Add(this.checkBox53);
            this.Controls.Add(this.grpRegDate);
            this.Controls.Add(this.grpVisitCause);
            this.Controls.Add(this._grpSisteTannbehandling);
            this.Controls.Add(this.grpBirth);
            this.Controls.Add(this.grpVurdering);
            this.Controls.Add(this.grpGeneral);
            this.Controls.Add(this.grpMouthTeeth);
            this.Controls.Add(this.grpAllergy);
            this.Controls.Add(this.grpMedicament);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.grpUpdatedBy);
            this.Controls.Add(this.label53);
            this.Controls.Add(this.grpGeneralPractitioner);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmHealth";
            this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            this.Text = " ";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmHealth_FormClosing);
            this.Load += new System.EventHandler(this.frmHealth_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmHealth_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpGeneral.ResumeLayout(false);
            this.flowLayoutPanelGeneral.ResumeLayout(false);
            this.flowLayoutPanelGeneral.PerformLayout();
            this.grpAllergy.ResumeLayout(false);
            this.flowLayoutPanelAllergies.ResumeLayout(false);
            this.flowLayoutPanelAllergies.PerformLayout();
            this.grpMouthTeeth.ResumeLayout(false);
            this.grpMouthTeeth.PerformLayout();
            this.grpDiv.ResumeLayout(false);
            this.grpMedicament.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridMedicaments)).EndInit();
            this.grpVurdering.ResumeLayout(false);
            this.grpBirth.ResumeLayout(false);
            this.grpBirth.PerformLayout();
            this._grpSisteTannbehandling.ResumeLayout(false);
            this._grpSisteTannbehandling.PerformLayout();
            this.grpRegDate.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.grpUpdatedBy.ResumeLayout(false);
            this.grpUpdatedBy.PerformLayout();
            this.grpSpecialRemarks.ResumeLayout(false);
            this.grpOtherRemarks.ResumeLayout(false);
            this.grpGeneralPractitioner.ResumeLayout(false);
            this.grpGeneralPractitioner.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion
    }
}
