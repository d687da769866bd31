namespace OPUS.UI.Main
{
    partial class frmPrices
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

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPrices));
            this.groupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.label1 = new OPUS.UI.General.OpusLabel();
            this.lblTreatments = new OPUS.UI.General.OpusLabel();
            this.groupBox4 = new OPUS.UI.General.OpusGroupBox();
            this.cboVAT = new OPUS.UI.General.OpusComboBox();
            this.cMenuVat = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuDelete = new System.Windows.Forms.ToolStripMenuItem();
            this.lblVat = new OPUS.UI.General.OpusLabel();
            this.txtPriceCode = new OPUS.UI.General.OpusTextBox();
            this.txtText = new OPUS.UI.General.OpusTextBox();
            this.txtName = new OPUS.UI.General.OpusTextBox();
            this.lblPriceCode = new OPUS.UI.General.OpusLabel();
            this.lblName = new OPUS.UI.General.OpusLabel();
            this.lblText = new OPUS.UI.General.OpusLabel();
            this.groupBox6 = new OPUS.UI.General.OpusGroupBox();
            this.chkActive = new OPUS.UI.General.OpusCheckBox();
            this.groupBox5 = new OPUS.UI.General.OpusGroupBox();
            this.cboPricegroup = new OPUS.UI.General.OpusComboBox();
            this.lblPriceGroup = new OPUS.UI.General.OpusLabel();
            this.btnGroups = new OPUS.UI.General.OpusButton();
            this.groupBox3 = new OPUS.UI.General.OpusGroupBox();
            this.chkSurface4 = new OPUS.UI.General.OpusCheckBox();
            this.chkSurface3 = new OPUS.UI.General.OpusCheckBox();
            this.chkSurface2 = new OPUS.UI.General.OpusCheckBox();
            this.chkSurface1 = new OPUS.UI.General.OpusCheckBox();
            this.gridTreatment = new OPUS.UI.General.OpusDataGridView();
            this.gridPriceLists = new OPUS.UI.General.OpusDataGridView();
            this.groupBox2 = new OPUS.UI.General.OpusGroupBox();
            this.cboGroup = new OPUS.UI.General.OpusComboBox();
            this.lblGroup = new OPUS.UI.General.OpusLabel();
            this.gridPrices = new OPUS.UI.General.OpusDataGridView();
            this.btnNew = new OPUS.UI.General.OpusButton();
            this.btnDelete = new OPUS.UI.General.OpusButton();
            this.btnSave = new OPUS.UI.General.OpusButton();
            this.btnClose = new OPUS.UI.General.OpusButton();
            this.splitContainer = new System.Windows.Forms.SplitContainer();
            this.btnSplitter = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupBox1.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.cMenuVat.SuspendLayout();
            this.groupBox6.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.groupBox3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridTreatment)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridPriceLists)).BeginInit();
            this.groupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridPrices)).BeginInit();
            this.splitContainer.Panel1.SuspendLayout();
            this.splitContainer.Panel2.SuspendLayout();
            this.splitContainer.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Controls.Add(this.lblTreatments);
            this.groupBox1.Controls.Add(this.groupBox4);
            this.groupBox1.Controls.Add(this.groupBox6);
            this.groupBox1.Controls.Add(this.groupBox5);
            this.groupBox1.Controls.Add(this.groupBox3);
            this.groupBox1.Controls.Add(this.gridTreatment);
            this.groupBox1.Controls.Add(this.gridPriceLists);
            this.groupBox1.Location = new System.Drawing.Point(3, 0);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(596, 492);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            // 
            // label1
            // 
            this.label1.Location = new System.Drawing.Point(9, 322);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(571, 16);
            this.label1.TabIndex = 9;
            this.label1.Text = "The price exists in the following pricelists";
            // 
            // lblTreatments
            // 
            this.lblTreatments.Location = new System.Drawing.Point(9, 168);
            this.lblTreatments.Name = "lblTreatments";
            this.lblTreatments.Size = new System.Drawing.Size(571, 16);
            this.lblTreatments.TabIndex = 8;
            this.lblTreatments.Text = "The price is connected to the following treatments";
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.cboVAT);
            this.groupBox4.Controls.Add(this.lblVat);
            this.groupBox4.Controls.Add(this.txtPriceCode);
            this.groupBox4.Controls.Add(this.txtText);
            this.groupBox4.Controls.Add(this.txtName);
            this.groupBox4.Controls.Add(this.lblPriceCode);
            this.groupBox4.Controls.Add(this.lblName);
            this.groupBox4.Controls.Add(this.lblText);
            this.groupBox4.Location = new System.Drawing.Point(6, 7);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(375, 109);
            this.groupBox4.TabIndex = 0;
            this.groupBox4.TabStop = false;
            // 
            // cboVAT
            // 
            this.errorProvider.SetAllowEmpty(this.cboVAT, true);
            this.cboVAT.ContextMenuStrip = this.cMenuVat;
            this.cboVAT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboVAT.Enabled = false;
            this.errorProvider.SetFieldType(this.cboVAT, OPUS.UI.General.FieldType.Text);
            this.cboVAT.FormattingEnabled = true;
            this.cboVAT.IntegralHeight = false;
            this.cboVAT.Location = new System.Drawing.Point(264, 34);
            this.errorProvider.SetMaxSize(this.cboVAT, 0);
            this.errorProvider.SetMinSize(this.cboVAT, 0);
            this.cboVAT.Name = "cboVAT";
            this.cboVAT.Size = new System.Drawing.Size(102, 21);
            this.cboVAT.TabIndex = 3;
            this.cboVAT.SelectedIndexChanged += new System.EventHandler(this.cboVAT_SelectedIndexChanged);
            // 
            // cMenuVat
            // 
            this.cMenuVat.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuDelete});
            this.cMenuVat.Name = "cMenuVat";
            this.cMenuVat.Size = new System.Drawing.Size(135, 26);
            // 
            // mnuDelete
            // 
            this.mnuDelete.Name = "mnuDelete";
            this.mnuDelete.Size = new System.Drawing.Size(134, 22);
            this.mnuDelete.Text = "Delete value";
            this.mnuDelete.Click += new System.EventHandler(this.mnuDelete_Click);
            // 
            // lblVat
            // 
            this.lblVat.Location = new System.Drawing.Point(262, 19);
            this.lblVat.Name = "lblVat";
            this.lblVat.Size = new System.Drawing.Size(100, 16);
            this.lblVat.TabIndex = 14;
            this.lblVat.Text = "VAT";
            // 
            // txtPriceCode
            // 
            this.errorProvider.SetAllowEmpty(this.txtPriceCode, true);
            this.errorProvider.SetFieldType(this.txtPriceCode, OPUS.UI.General.FieldType.Text);
            this.txtPriceCode.Location = new System.Drawing.Point(8, 35);
            this.errorProvider.SetMaxSize(this.txtPriceCode, 0);
            this.errorProvider.SetMinSize(this.txtPriceCode, 0);
            this.txtPriceCode.Name = "txtPriceCode";
            this.txtPriceCode.Size = new System.Drawing.Size(57, 20);
            this.txtPriceCode.TabIndex = 0;
            this.txtPriceCode.Leave += new System.EventHandler(this.textBox_Leave);
            // 
            // txtText
            // 
            this.errorProvider.SetAllowEmpty(this.txtText, true);
            this.errorProvider.SetFieldType(this.txtText, OPUS.UI.General.FieldType.Text);
            this.txtText.Location = new System.Drawing.Point(71, 35);
            this.errorProvider.SetMaxSize(this.txtText, 0);
            this.errorProvider.SetMinSize(this.txtText, 0);
            this.txtText.Name = "txtText";
            this.txtText.Size = new System.Drawing.Size(188, 20);
            this.txtText.TabIndex = 2;
            this.txtText.Leave += new System.EventHandler(this.textBox_Leave);
            // 
            // txtName
            // 
            this.errorProvider.SetAllowEmpty(this.txtName, true);
            this.errorProvider.SetFieldType(this.txtName, OPUS.UI.General.FieldType.Text);
            this.txtName.Location = new System.Drawing.Point(10, 78);
            this.errorProvider.SetMaxSize(this.txtName, 0);
            this.errorProvider.SetMinSize(this.txtName, 0);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(165, 20);
            this.txtName.TabIndex = 4;
            this.txtName.Visible = false;
            this.txtName.Leave += new System.EventHandler(this.textBox_Leave);
            // 
            // lblPriceCode
            // 
            this.lblPriceCode.Location = new System.Drawing.Point(6, 21);
            this.lblPriceCode.Name = "lblPriceCode";
            this.lblPriceCode.Size = new System.Drawing.Size(59, 14);
            this.lblPriceCode.TabIndex = 3;
            this.lblPriceCode.Text = "Pricecode";
            // 
            // lblName
            // 
            this.lblName.Location = new System.Drawing.Point(8, 63);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(100, 14);
            this.lblName.TabIndex = 4;
            this.lblName.Text = "Name";
            this.lblName.Visible = false;
            // 
            // lblText
            // 
            this.lblText.Location = new System.Drawing.Point(69, 21);
            this.lblText.Name = "lblText";
            this.lblText.Size = new System.Drawing.Size(100, 14);
            this.lblText.TabIndex = 5;
            this.lblText.Text = "Text";
            // 
            // groupBox6
            // 
            this.groupBox6.Controls.Add(this.chkActive);
            this.groupBox6.Location = new System.Drawing.Point(6, 115);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(145, 39);
            this.groupBox6.TabIndex = 6;
            this.groupBox6.TabStop = false;
            // 
            // chkActive
            // 
            this.chkActive.DockingControl = null;
            this.chkActive.Location = new System.Drawing.Point(10, 15);
            this.chkActive.Name = "chkActive";
            this.chkActive.Size = new System.Drawing.Size(104, 19);
            this.chkActive.TabIndex = 6;
            this.chkActive.Text = "Active";
            this.chkActive.UseVisualStyleBackColor = true;
            this.chkActive.CheckedChanged += new System.EventHandler(this.chkActive_CheckedChanged);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.cboPricegroup);
            this.groupBox5.Controls.Add(this.lblPriceGroup);
            this.groupBox5.Controls.Add(this.btnGroups);
            this.groupBox5.Enabled = false;
            this.groupBox5.Location = new System.Drawing.Point(387, 7);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(195, 109);
            this.groupBox5.TabIndex = 5;
            this.groupBox5.TabStop = false;
            // 
            // cboPricegroup
            // 
            this.errorProvider.SetAllowEmpty(this.cboPricegroup, true);
            this.cboPricegroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboPricegroup, OPUS.UI.General.FieldType.Text);
            this.cboPricegroup.FormattingEnabled = true;
            this.cboPricegroup.IntegralHeight = false;
            this.cboPricegroup.Location = new System.Drawing.Point(6, 34);
            this.errorProvider.SetMaxSize(this.cboPricegroup, 0);
            this.errorProvider.SetMinSize(this.cboPricegroup, 0);
            this.cboPricegroup.Name = "cboPricegroup";
            this.cboPricegroup.Size = new System.Drawing.Size(179, 21);
            this.cboPricegroup.TabIndex = 5;
            this.cboPricegroup.SelectedIndexChanged += new System.EventHandler(this.cboPricegroup_SelectedIndexChanged);
            // 
            // lblPriceGroup
            // 
            this.lblPriceGroup.Location = new System.Drawing.Point(4, 19);
            this.lblPriceGroup.Name = "lblPriceGroup";
            this.lblPriceGroup.Size = new System.Drawing.Size(100, 16);
            this.lblPriceGroup.TabIndex = 11;
            this.lblPriceGroup.Text = "Pricegroup";
            // 
            // btnGroups
            // 
            this.btnGroups.DockingControl = null;
            this.btnGroups.Location = new System.Drawing.Point(107, 64);
            this.btnGroups.Name = "btnGroups";
            this.btnGroups.Size = new System.Drawing.Size(78, 23);
            this.btnGroups.TabIndex = 10;
            this.btnGroups.Text = "Groups";
            this.btnGroups.UseVisualStyleBackColor = true;
            this.btnGroups.Click += new System.EventHandler(this.btnGroups_Click);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.chkSurface4);
            this.groupBox3.Controls.Add(this.chkSurface3);
            this.groupBox3.Controls.Add(this.chkSurface2);
            this.groupBox3.Controls.Add(this.chkSurface1);
            this.groupBox3.Location = new System.Drawing.Point(157, 115);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(425, 39);
            this.groupBox3.TabIndex = 7;
            this.groupBox3.TabStop = false;
            // 
            // chkSurface4
            // 
            this.chkSurface4.DockingControl = null;
            this.chkSurface4.Location = new System.Drawing.Point(295, 12);
            this.chkSurface4.Name = "chkSurface4";
            this.chkSurface4.Size = new System.Drawing.Size(83, 24);
            this.chkSurface4.TabIndex = 10;
            this.chkSurface4.Text = "Surface 4";
            this.chkSurface4.UseVisualStyleBackColor = true;
            this.chkSurface4.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // chkSurface3
            // 
            this.chkSurface3.DockingControl = null;
            this.chkSurface3.Location = new System.Drawing.Point(196, 12);
            this.chkSurface3.Name = "chkSurface3";
            this.chkSurface3.Size = new System.Drawing.Size(92, 24);
            this.chkSurface3.TabIndex = 9;
            this.chkSurface3.Text = "Surface 3";
            this.chkSurface3.UseVisualStyleBackColor = true;
            this.chkSurface3.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // chkSurface2
            // 
            this.chkSurface2.DockingControl = null;
            this.chkSurface2.Location = new System.Drawing.Point(101, 12);
            this.chkSurface2.Name = "chkSurface2";
            this.chkSurface2.Size = new System.Drawing.Size(88, 24);
            this.chkSurface2.TabIndex = 8;
            this.chkSurface2.Text = "Surface 2";
            this.chkSurface2.UseVisualStyleBackColor = true;
            this.chkSurface2.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // chkSurface1
            // 
            this.chkSurface1.DockingControl = null;
            this.chkSurface1.Location = new System.Drawing.Point(10, 12);
            this.chkSurface1.Name = "chkSurface1";
            this.chkSurface1.Size = new System.Drawing.Size(84, 24);
            this.chkSurface1.TabIndex = 7;
            this.chkSurface1.Text = "Surface 1";
            this.chkSurface1.UseVisualStyleBackColor = true;
            this.chkSurface1.CheckedChanged += new System.EventHandler(this.chk_CheckedChanged);
            // 
            // gridTreatment
            // 
            this.gridTreatment.AllowUserToAddRows = false;
            this.gridTreatment.AllowUserToDeleteRows = false;
            this.gridTreatment.AllowUserToResizeRows = false;
            this.gridTreatment.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.gridTreatment.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridTreatment.Location = new System.Drawing.Point(10, 184);
            this.gridTreatment.MultiSelect = false;
            this.gridTreatment.Name = "gridTreatment";
            this.gridTreatment.ReadOnly = true;
            this.gridTreatment.RowHeadersVisible = false;
            this.gridTreatment.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridTreatment.Size = new System.Drawing.Size(580, 120);
            this.gridTreatment.TabIndex = 7;
            this.gridTreatment.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridTreatment_CellFormatting);
            // 
            // gridPriceLists
            // 
            this.gridPriceLists.AllowUserToAddRows = false;
            this.gridPriceLists.AllowUserToDeleteRows = false;
            this.gridPriceLists.AllowUserToResizeRows = false;
            this.gridPriceLists.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.gridPriceLists.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridPriceLists.Location = new System.Drawing.Point(10, 338);
            this.gridPriceLists.MultiSelect = false;
            this.gridPriceLists.Name = "gridPriceLists";
            this.gridPriceLists.RowHeadersVisible = false;
            this.gridPriceLists.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.gridPriceLists.Size = new System.Drawing.Size(580, 146);
            this.gridPriceLists.TabIndex = 7;
            this.gridPriceLists.CurrentCellDirtyStateChanged += new System.EventHandler(this.gridPrice_CurrentCellDirtyStateChanged);
            this.gridPriceLists.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.gridPrice_KeyPress);
            // 
            // groupBox2
            // 
            this.groupBox2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.groupBox2.Controls.Add(this.cboGroup);
            this.groupBox2.Controls.Add(this.lblGroup);
            this.groupBox2.Controls.Add(this.gridPrices);
            this.groupBox2.Location = new System.Drawing.Point(5, 0);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(279, 492);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            // 
            // cboGroup
            // 
            this.errorProvider.SetAllowEmpty(this.cboGroup, true);
            this.cboGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboGroup, OPUS.UI.General.FieldType.Text);
            this.cboGroup.FormattingEnabled = true;
            this.cboGroup.IntegralHeight = false;
            this.cboGroup.Location = new System.Drawing.Point(13, 31);
            this.errorProvider.SetMaxSize(this.cboGroup, 0);
            this.errorProvider.SetMinSize(this.cboGroup, 0);
            this.cboGroup.Name = "cboGroup";
            this.cboGroup.Size = new System.Drawing.Size(254, 21);
            this.cboGroup.TabIndex = 3;
            this.cboGroup.SelectedIndexChanged += new System.EventHandler(this.cboGroup_SelectedIndexChanged);
            // 
            // lblGroup
            // 
            this.lblGroup.Location = new System.Drawing.Point(11, 16);
            this.lblGroup.Name = "lblGroup";
            this.lblGroup.Size = new System.Drawing.Size(100, 14);
            this.lblGroup.TabIndex = 2;
            this.lblGroup.Text = "Group";
            // 
            // gridPrices
            // 
            this.gridPrices.AllowUserToAddRows = false;
            this.gridPrices.AllowUserToDeleteRows = false;
            this.gridPrices.AllowUserToResizeRows = false;
            this.gridPrices.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.gridPrices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.gridPrices.Location = new System.Drawing.Point(13, 65);
            this.gridPrices.MultiSelect = false;
            this.gridPrices.Name = "gridPrices";
            this.gridPrices.ReadOnly = true;
            this.gridPrices.RowHeadersVisible = false;
            this.gridPrices.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridPrices.Size = new System.Drawing.Size(254, 419);
            this.gridPrices.TabIndex = 1;
            this.gridPrices.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.gridPrices_CellClick);
            // 
            // btnNew
            // 
            this.btnNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnNew.BackColor = System.Drawing.Color.Transparent;
            this.btnNew.DockingControl = null;
            this.btnNew.Image = global::OPUS.UI.Main.Properties.Resources.New;
            this.btnNew.Location = new System.Drawing.Point(385, 498);
            this.btnNew.Name = "btnNew";
            this.btnNew.Size = new System.Drawing.Size(30, 30);
            this.btnNew.TabIndex = 2;
            this.btnNew.UseVisualStyleBackColor = false;
            this.btnNew.Click += new System.EventHandler(this.btnNew_Click);
            // 
            // btnDelete
            // 
            this.btnDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnDelete.BackColor = System.Drawing.Color.Transparent;
            this.btnDelete.DockingControl = null;
            this.btnDelete.Image = global::OPUS.UI.Main.Properties.Resources.Delete;
            this.btnDelete.Location = new System.Drawing.Point(445, 498);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(30, 30);
            this.btnDelete.TabIndex = 3;
            this.btnDelete.UseVisualStyleBackColor = false;
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // btnSave
            // 
            this.btnSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.DockingControl = null;
            this.btnSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
            this.btnSave.Location = new System.Drawing.Point(415, 498);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(30, 30);
            this.btnSave.TabIndex = 4;
            this.btnSave.UseVisualStyleBackColor = false;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.BackColor = System.Drawing.Color.Transparent;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(527, 498);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 30);
            this.btnClose.TabIndex = 5;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = false;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // splitContainer
            // 
            this.splitContainer.BackColor = System.Drawing.Color.Transparent;
            this.splitContainer.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer.IsSplitterFixed = true;
            this.splitContainer.Location = new System.Drawing.Point(0, 0);
            this.splitContainer.Name = "splitContainer";
            // 
            // splitContainer.Panel1
            // 
            this.splitContainer.Panel1.BackColor = System.Drawing.Color.Transparent;
            this.splitContainer.Panel1.Controls.Add(this.groupBox2);
            // 
            // splitContainer.Panel2
            // 
            this.splitContainer.Panel2.BackColor = System.Drawing.Color.Transparent;
            this.splitContainer.Panel2.Controls.Add(this.groupBox1);
            this.splitContainer.Panel2.Controls.Add(this.btnSplitter);
            this.splitContainer.Panel2.Controls.Add(this.btnNew);
            this.splitContainer.Panel2.Controls.Add(this.btnSave);
            this.splitContainer.Panel2.Controls.Add(this.btnClose);
            this.splitContainer.Panel2.Controls.Add(this.btnDelete);
            this.splitContainer.Size = new System.Drawing.Size(892, 531);
            this.splitContainer.SplitterDistance = 285;
            this.splitContainer.SplitterWidth = 1;
            this.splitContainer.TabIndex = 6;
            // 
            // btnSplitter
            // 
            this.btnSplitter.DockingControl = null;
            this.btnSplitter.Location = new System.Drawing.Point(3, 497);
            this.btnSplitter.Name = "btnSplitter";
            this.btnSplitter.Size = new System.Drawing.Size(75, 30);
            this.btnSplitter.TabIndex = 7;
            this.btnSplitter.Text = OPUS.UI.General.Properties.Resources.ResText_SplitterLess + " >>";
            this.btnSplitter.UseVisualStyleBackColor = true;
            this.btnSplitter.Click += new System.EventHandler(this.btnSplitter_Click);
            // 
            // frmPrices
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(892, 531);
            this.Controls.Add(this.splitContainer);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPrices";
            this.Text = "Prices";
            this.Load += new System.EventHandler(this.frmPrices_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmPrices_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupBox1.ResumeLayout(false);
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.cMenuVat.ResumeLayout(false);
            this.groupBox6.ResumeLayout(false);
            this.groupBox5.ResumeLayout(false);
            this.groupBox3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridTreatment)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridPriceLists)).EndInit();
            this.groupBox2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridPrices)).EndInit();
            this.splitContainer.Panel1.ResumeLayout(false);
            this.splitContainer.Panel2.ResumeLayout(false);
            this.splitContainer.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private OPUS.UI.General.OpusGroupBox groupBox1;
        private OPUS.UI.General.OpusTextBox txtName;
        private OPUS.UI.General.OpusTextBox txtText;
        private OPUS.UI.General.OpusTextBox txtPriceCode;
        private OPUS.UI.General.OpusLabel lblText;
        private OPUS.UI.General.OpusLabel lblName;
        private OPUS.UI.General.OpusLabel lblPriceCode;
        private OPUS.UI.General.OpusDataGridView gridPriceLists;
        private OPUS.UI.General.OpusCheckBox chkActive;
        private OPUS.UI.General.OpusGroupBox groupBox2;
        private OPUS.UI.General.OpusLabel lblGroup;
        private OPUS.UI.General.OpusDataGridView gridPrices;
        private OPUS.UI.General.OpusButton btnNew;
        private OPUS.UI.General.OpusButton btnDelete;
        private OPUS.UI.General.OpusButton btnSave;
        private OPUS.UI.General.OpusButton btnClose;
        private OPUS.UI.General.OpusComboBox cboGroup;
        private OPUS.UI.General.OpusComboBox cboPricegroup;
        private OPUS.UI.General.OpusGroupBox groupBox3;
        private OPUS.UI.General.OpusCheckBox chkSurface4;
        private OPUS.UI.General.OpusCheckBox chkSurface3;
        private OPUS.UI.General.OpusCheckBox chkSurface2;
        private OPUS.UI.General.OpusCheckBox chkSurface1;
        private OPUS.UI.General.OpusGroupBox groupBox5;
        private OPUS.UI.General.OpusButton btnGroups;
        private OPUS.UI.General.OpusGroupBox groupBox4;
        private OPUS.UI.General.OpusLabel lblPriceGroup;
        private OPUS.UI.General.OpusComboBox cboVAT;
        private OPUS.UI.General.OpusLabel lblVat;
        private OPUS.UI.General.OpusDataGridView gridTreatment;
        private OPUS.UI.General.OpusGroupBox groupBox6;
        private OPUS.UI.General.OpusLabel label1;
        private OPUS.UI.General.OpusLabel lblTreatments;
        private System.Windows.Forms.ContextMenuStrip cMenuVat;
        private System.Windows.Forms.ToolStripMenuItem mnuDelete;
        private System.Windows.Forms.SplitContainer splitContainer;
        private OPUS.UI.General.OpusButton btnSplitter;
    }
}
