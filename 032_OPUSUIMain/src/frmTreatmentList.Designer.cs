namespace OPUS.UI.Main
{
    partial class frmTreatmentList
    {
        private System.ComponentModel.IContainer components;
        private OPUS.UI.General.OpusButton cmdUndo;
        private OPUS.UI.General.OpusButton cmdSave;
        private OPUS.UI.General.OpusButton cmdDelete;
        private OPUS.UI.General.OpusButton cmdNew;
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusLabel lblTreatmentLists;
        private OPUS.UI.General.OpusTextBox txtTreatmentListName;
        private OPUS.UI.General.OpusLabel lblTreatmentListName;
        private OPUS.UI.General.OpusGroupBox grpOwnedBy;
        private OPUS.UI.General.OpusGroupBox grpTreatments;
        private OPUS.UI.General.OpusComboBox cboGroup;
        private OPUS.UI.General.OpusLabel lblGroup;
        private OPUS.UI.General.OpusGroupBox grpView;
        private OPUS.UI.General.OpusRadioButton rdoAll_OwnedBy;
        private OPUS.UI.General.OpusRadioButton rdoOwnedBy;
        private OPUS.UI.General.OpusRadioButton rdoAccessibleFor;
        private OPUS.UI.General.OpusLabel lblTreatmentsNotSelected;
        private OPUS.UI.General.ctrlAddRemoveLists ctrlTreatments;
        private OPUS.UI.General.OpusLabel lblTreatmentsSelected;
        private OPUS.UI.General.OpusLabel txtGroupName;
        private OPUS.UI.General.OpusLabel lblTreatmentTextNotSelected;
        private OPUS.UI.General.OpusTextBox txtTreatmentTextNotSelected;
        private OPUS.UI.General.OpusLabel lblTreatmentTextSelected;
        private OPUS.UI.General.OpusTextBox txtTreatmentTextSelected;
        private OPUS.UI.General.OpusLabel lblPrintoutTextSelected;
        private OPUS.UI.General.OpusTextBox txtPrintoutTextSelected;
        private OPUS.UI.General.OpusLabel lblPrintoutTextNotSelected;
        private OPUS.UI.General.OpusTextBox txtPrintoutTextNotSelected;
        private OPUS.UI.General.OpusGroupBox grpTreatmentList;
        private OPUS.UI.General.OpusButton cmdSelect;
        private OPUS.UI.General.OpusTextBox txtTreatmentListGUID;
        private ctrlInternalActor ctrlInternalActor_OwnedBy;
        private OPUS.UI.General.OpusGroupBox grpSelection;
        private ctrlInternalActor ctrlInternalActor_Selection;
        private OPUS.UI.General.OpusRadioButton rdoAll_Selection;
        private OPUS.UI.General.OpusLabel lblCategory;
        private OPUS.UI.General.OpusComboBox cboCategory;
        private OPUS.UI.General.OpusCheckBox cmdAdvanced;
        private System.Windows.Forms.DataGridView dgvTreatmentLists;
        private System.Windows.Forms.DataGridViewTextBoxColumn colTreatmentListGUID;
        private System.Windows.Forms.DataGridViewTextBoxColumn colTreatmentListName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colOwnedBy;
        private System.Windows.Forms.Button cmdSelectAllTreatments;

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmTreatmentList));
            this.cmdUndo = new OPUS.UI.General.OpusButton();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            this.cmdNew = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.lblTreatmentLists = new OPUS.UI.General.OpusLabel();
            this.txtTreatmentListName = new OPUS.UI.General.OpusTextBox();
            this.lblTreatmentListName = new OPUS.UI.General.OpusLabel();
            this.grpOwnedBy = new OPUS.UI.General.OpusGroupBox();
            this.ctrlInternalActor_OwnedBy = new ctrlInternalActor();
            this.rdoAll_OwnedBy = new OPUS.UI.General.OpusRadioButton();
            this.grpTreatments = new OPUS.UI.General.OpusGroupBox();
            this.cmdSelectAllTreatments = new System.Windows.Forms.Button();
            this.lblCategory = new OPUS.UI.General.OpusLabel();
            this.cboCategory = new OPUS.UI.General.OpusComboBox();
            this.lblPrintoutTextSelected = new OPUS.UI.General.OpusLabel();
            this.txtPrintoutTextSelected = new OPUS.UI.General.OpusTextBox();
            this.lblPrintoutTextNotSelected = new OPUS.UI.General.OpusLabel();
            this.txtPrintoutTextNotSelected = new OPUS.UI.General.OpusTextBox();
            this.lblTreatmentTextSelected = new OPUS.UI.General.OpusLabel();
            this.txtTreatmentTextSelected = new OPUS.UI.General.OpusTextBox();
            this.lblTreatmentTextNotSelected = new OPUS.UI.General.OpusLabel();
            this.txtTreatmentTextNotSelected = new OPUS.UI.General.OpusTextBox();
            this.lblTreatmentsSelected = new OPUS.UI.General.OpusLabel();
            this.txtGroupName = new OPUS.UI.General.OpusLabel();
            this.ctrlTreatments = new OPUS.UI.General.ctrlAddRemoveLists();
            this.lblTreatmentsNotSelected = new OPUS.UI.General.OpusLabel();
            this.cboGroup = new OPUS.UI.General.OpusComboBox();
            this.lblGroup = new OPUS.UI.General.OpusLabel();
            this.grpView = new OPUS.UI.General.OpusGroupBox();
            this.rdoOwnedBy = new OPUS.UI.General.OpusRadioButton();
            this.rdoAccessibleFor = new OPUS.UI.General.OpusRadioButton();
            this.grpTreatmentList = new OPUS.UI.General.OpusGroupBox();
            this.txtTreatmentListGUID = new OPUS.UI.General.OpusTextBox();
            this.cmdSelect = new OPUS.UI.General.OpusButton();
            this.grpSelection = new OPUS.UI.General.OpusGroupBox();
            this.ctrlInternalActor_Selection = new ctrlInternalActor();
            this.rdoAll_Selection = new OPUS.UI.General.OpusRadioButton();
            this.cmdAdvanced = new OPUS.UI.General.OpusCheckBox();
            this.dgvTreatmentLists = new System.Windows.Forms.DataGridView();
            this.colTreatmentListGUID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colTreatmentListName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOwnedBy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpOwnedBy.SuspendLayout();
            this.grpTreatments.SuspendLayout();
            this.grpView.SuspendLayout();
            this.grpTreatmentList.SuspendLayout();
            this.grpSelection.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvTreatmentLists)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdUndo
            // 
            this.cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
            this.cmdUndo.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdUndo, OPUS.Main.Entity.None);
            this.cmdUndo.Image = ((System.Drawing.Image)(resources.GetObject("cmdUndo.Image")));
            this.cmdUndo.Location = new System.Drawing.Point(881, 588);
            this.cmdUndo.Name = "cmdUndo";
            this.permissionProvider.SetPermission(this.cmdUndo, OPUS.Main.Permission.None);
            this.cmdUndo.Size = new System.Drawing.Size(32, 32);
            this.cmdUndo.TabIndex = 10;
            this.cmdUndo.UseVisualStyleBackColor = false;
            this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdSave, OPUS.Main.Entity.None);
            this.cmdSave.Image = ((System.Drawing.Image)(resources.GetObject("cmdSave.Image")));
            this.cmdSave.Location = new System.Drawing.Point(813, 588);
            this.cmdSave.Name = "cmdSave";
            this.permissionProvider.SetPermission(this.cmdSave, OPUS.Main.Permission.None);
            this.cmdSave.Size = new System.Drawing.Size(32, 32);
            this.cmdSave.TabIndex = 8;
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDelete.BackColor = System.Drawing.Color.Transparent;
            this.cmdDelete.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdDelete, OPUS.Main.Entity.None);
            this.cmdDelete.Image = ((System.Drawing.Image)(resources.GetObject("cmdDelete.Image")));
            this.cmdDelete.Location = new System.Drawing.Point(847, 588);
            this.cmdDelete.Name = "cmdDelete";
            this.permissionProvider.SetPermission(this.cmdDelete, OPUS.Main.Permission.None);
            this.cmdDelete.Size = new System.Drawing.Size(32, 32);
            this.cmdDelete.TabIndex = 9;
            this.cmdDelete.UseVisualStyleBackColor = false;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // 
            // cmdNew
            // 
            this.cmdNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdNew.BackColor = System.Drawing.Color.Transparent;
            this.cmdNew.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdNew, OPUS.Main.Entity.None);
            this.cmdNew.Image = ((System.Drawing.Image)(resources.GetObject("cmdNew.Image")));
            this.cmdNew.Location = new System.Drawing.Point(779, 588);
            this.cmdNew.Name = "cmdNew";
            this.permissionProvider.SetPermission(this.cmdNew, OPUS.Main.Permission.None);
            this.cmdNew.Size = new System.Drawing.Size(32, 32);
            this.cmdNew.TabIndex = 7;
            this.cmdNew.UseVisualStyleBackColor = false;
            this.cmdNew.Click += new System.EventHandler(this.cmdNew_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdClose, OPUS.Main.Entity.None);
            this.cmdClose.Location = new System.Drawing.Point(919, 588);
            this.cmdClose.Name = "cmdClose";
            this.permissionProvider.SetPermission(this.cmdClose, OPUS.Main.Permission.None);
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 11;
            this.cmdClose.Text = "&Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // lblTreatmentLists
            // 
            this.lblTreatmentLists.Location = new System.Drawing.Point(13, 219);
            this.lblTreatmentLists.Name = "lblTreatmentLists";
            this.lblTreatmentLists.Size = new System.Drawing.Size(100, 16);
            this.lblTreatmentLists.TabIndex = 3;
            this.lblTreatmentLists.Text = "Treatment Lists";
            // 
            // txtTreatmentListName
            // 
            this.errorProvider.SetAllowEmpty(this.txtTreatmentListName, false);
            this.errorProvider.SetFieldType(this.txtTreatmentListName, OPUS.UI.General.FieldType.Text);
            this.txtTreatmentListName.Location = new System.Drawing.Point(143, 21);
            this.errorProvider.SetMaxSize(this.txtTreatmentListName, 20);
            this.errorProvider.SetMinSize(this.txtTreatmentListName, 0);
            this.txtTreatmentListName.Name = "txtTreatmentListName";
            this.txtTreatmentListName.Size = new System.Drawing.Size(232, 20);
            this.txtTreatmentListName.TabIndex = 2;
            this.txtTreatmentListName.Text = "<CurrentTreatmentListName>";
            this.txtTreatmentListName.TextChanged += new System.EventHandler(this.txtTreatmentListName_TextChanged);
            // 
            // lblTreatmentListName
            // 
            this.lblTreatmentListName.Location = new System.Drawing.Point(20, 23);
            this.lblTreatmentListName.Name = "lblTreatmentListName";
            this.lblTreatmentListName.Size = new System.Drawing.Size(72, 16);
            this.lblTreatmentListName.TabIndex = 1;
            this.lblTreatmentListName.Text = "Name:";
            // 
            // grpOwnedBy
            // 
            this.grpOwnedBy.Controls.Add(this.ctrlInternalActor_OwnedBy);
            this.grpOwnedBy.Controls.Add(this.rdoAll_OwnedBy);
            this.grpOwnedBy.Location = new System.Drawing.Point(15, 45);
            this.grpOwnedBy.Name = "grpOwnedBy";
            this.grpOwnedBy.Size = new System.Drawing.Size(360, 107);
            this.grpOwnedBy.TabIndex = 3;
            this.grpOwnedBy.TabStop = false;
            this.grpOwnedBy.Text = "Owned by";
            // 
            // ctrlInternalActor_OwnedBy
            // 
            this.ctrlInternalActor_OwnedBy.BackColor = System.Drawing.Color.Transparent;
            this.ctrlInternalActor_OwnedBy.BusinessCheckedChanged = null;
            this.ctrlInternalActor_OwnedBy.BusinessSelected = false;
            this.ctrlInternalActor_OwnedBy.BusinessSelectedIndexChanged = null;
            this.ctrlInternalActor_OwnedBy.CausesValidation = false;
            this.ctrlInternalActor_OwnedBy.EmployeeCheckedChanged = null;
            this.ctrlInternalActor_OwnedBy.EmployeeSelected = false;
            this.ctrlInternalActor_OwnedBy.EmployeeSelectedIndexChanged = null;
            this.ctrlInternalActor_OwnedBy.EnterpriseCheckedChanged = null;
            this.ctrlInternalActor_OwnedBy.EnterpriseSelected = false;
            this.ctrlInternalActor_OwnedBy.EnterpriseSelectedIndexChanged = null;
            this.ctrlInternalActor_OwnedBy.Location = new System.Drawing.Point(8, 35);
            this.ctrlInternalActor_OwnedBy.Name = "ctrlInternalActor_OwnedBy";
            this.ctrlInternalActor_OwnedBy.Size = new System.Drawing.Size(344, 73);
            this.ctrlInternalActor_OwnedBy.TabIndex = 1;
            // 
            // rdoAll_OwnedBy
            // 
            this.rdoAll_OwnedBy.BackColor = System.Drawing.Color.Transparent;
            this.rdoAll_OwnedBy.Location = new System.Drawing.Point(11, 16);
            this.rdoAll_OwnedBy.Name = "rdoAll_OwnedBy";
            this.rdoAll_OwnedBy.Size = new System.Drawing.Size(140, 19);
            this.rdoAll_OwnedBy.TabIndex = 0;
            this.rdoAll_OwnedBy.Text = "All";
            this.rdoAll_OwnedBy.UseVisualStyleBackColor = true;
            this.rdoAll_OwnedBy.CheckedChanged += new System.EventHandler(this.rdoAll_OwnedBy_CheckedChanged);
            // 
            // grpTreatments
            // 
            this.grpTreatments.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpTreatments.Controls.Add(this.cmdSelectAllTreatments);
            this.grpTreatments.Controls.Add(this.lblCategory);
            this.grpTreatments.Controls.Add(this.cboCategory);
            this.grpTreatments.Controls.Add(this.lblPrintoutTextSelected);
            this.grpTreatments.Controls.Add(this.txtPrintoutTextSelected);
            this.grpTreatments.Controls.Add(this.lblPrintoutTextNotSelected);
            this.grpTreatments.Controls.Add(this.txtPrintoutTextNotSelected);
            this.grpTreatments.Controls.Add(this.lblTreatmentTextSelected);
            this.grpTreatments.Controls.Add(this.txtTreatmentTextSelected);
            this.grpTreatments.Controls.Add(this.lblTreatmentTextNotSelected);
            this.grpTreatments.Controls.Add(this.txtTreatmentTextNotSelected);
            this.grpTreatments.Controls.Add(this.lblTreatmentsSelected);
            this.grpTreatments.Controls.Add(this.txtGroupName);
            this.grpTreatments.Controls.Add(this.ctrlTreatments);
            this.grpTreatments.Controls.Add(this.lblTreatmentsNotSelected);
            this.grpTreatments.Controls.Add(this.cboGroup);
            this.grpTreatments.Controls.Add(this.lblGroup);
            this.grpTreatments.Location = new System.Drawing.Point(15, 159);
            this.grpTreatments.Name = "grpTreatments";
            this.grpTreatments.Size = new System.Drawing.Size(619, 400);
            this.grpTreatments.TabIndex = 4;
            this.grpTreatments.TabStop = false;
            this.grpTreatments.Text = "Treatments";
            // 
            // cmdSelectAllTreatments
            // 
            this.permissionProvider.SetEntity(this.cmdSelectAllTreatments, OPUS.Main.Entity.None);
            this.cmdSelectAllTreatments.Image = global::OPUS.UI.Main.Properties.Resources.Done;
            this.cmdSelectAllTreatments.Location = new System.Drawing.Point(570, 25);
            this.cmdSelectAllTreatments.Name = "cmdSelectAllTreatments";
            this.permissionProvider.SetPermission(this.cmdSelectAllTreatments, OPUS.Main.Permission.None);
            this.cmdSelectAllTreatments.Size = new System.Drawing.Size(32, 32);
            this.cmdSelectAllTreatments.TabIndex = 16;
            this.cmdSelectAllTreatments.UseVisualStyleBackColor = true;
            this.cmdSelectAllTreatments.Click += new System.EventHandler(this.cmdSelectAllTreatments_Click);
            // 
            // lblCategory
            // 
            this.lblCategory.Location = new System.Drawing.Point(11, 19);
            this.lblCategory.Name = "lblCategory";
            this.lblCategory.Size = new System.Drawing.Size(74, 16);
            this.lblCategory.TabIndex = 0;
            this.lblCategory.Text = "Category:";
            // 
            // cboCategory
            // 
            this.errorProvider.SetAllowEmpty(this.cboCategory, true);
            this.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboCategory, OPUS.UI.General.FieldType.Selection);
            this.cboCategory.FormattingEnabled = true;
            this.cboCategory.Location = new System.Drawing.Point(128, 17);
            this.errorProvider.SetMaxSize(this.cboCategory, 0);
            this.errorProvider.SetMinSize(this.cboCategory, 0);
            this.cboCategory.Name = "cboCategory";
            this.cboCategory.Size = new System.Drawing.Size(163, 21);
            this.cboCategory.TabIndex = 1;
            this.cboCategory.SelectedIndexChanged += new System.EventHandler(this.cboCategory_SelectedIndexChanged);
            // 
            // lblPrintoutTextSelected
            // 
            this.lblPrintoutTextSelected.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblPrintoutTextSelected.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPrintoutTextSelected.Font = new System.Drawing.Font("Arial", 8F);
            this.lblPrintoutTextSelected.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPrintoutTextSelected.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblPrintoutTextSelected.Location = new System.Drawing.Point(315, 343);
            this.lblPrintoutTextSelected.Name = "lblPrintoutTextSelected";
            this.lblPrintoutTextSelected.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPrintoutTextSelected.Size = new System.Drawing.Size(140, 16);
            this.lblPrintoutTextSelected.TabIndex = 14;
            this.lblPrintoutTextSelected.Text = "Print-out text:";
            // 
            // txtPrintoutTextSelected
            // 
            this.txtPrintoutTextSelected.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtPrintoutTextSelected, true);
            this.txtPrintoutTextSelected.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtPrintoutTextSelected.BackColor = System.Drawing.SystemColors.Window;
            this.txtPrintoutTextSelected.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtPrintoutTextSelected, OPUS.UI.General.FieldType.Text);
            this.txtPrintoutTextSelected.Font = new System.Drawing.Font("Arial", 8F);
            this.txtPrintoutTextSelected.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtPrintoutTextSelected.Location = new System.Drawing.Point(318, 360);
            this.txtPrintoutTextSelected.MaxLength = 300;
            this.errorProvider.SetMaxSize(this.txtPrintoutTextSelected, 8000);
            this.errorProvider.SetMinSize(this.txtPrintoutTextSelected, 0);
            this.txtPrintoutTextSelected.Multiline = true;
            this.txtPrintoutTextSelected.Name = "txtPrintoutTextSelected";
            this.txtPrintoutTextSelected.ReadOnly = true;
            this.txtPrintoutTextSelected.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtPrintoutTextSelected.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtPrintoutTextSelected.Size = new System.Drawing.Size(255, 25);
            this.txtPrintoutTextSelected.TabIndex = 15;
            this.txtPrintoutTextSelected.TabStop = false;
            // 
            // lblPrintoutTextNotSelected
            // 
            this.lblPrintoutTextNotSelected.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblPrintoutTextNotSelected.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPrintoutTextNotSelected.Font = new System.Drawing.Font("Arial", 8F);
            this.lblPrintoutTextNotSelected.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPrintoutTextNotSelected.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblPrintoutTextNotSelected.Location = new System.Drawing.Point(12, 343);
            this.lblPrintoutTextNotSelected.Name = "lblPrintoutTextNotSelected";
            this.lblPrintoutTextNotSelected.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPrintoutTextNotSelected.Size = new System.Drawing.Size(140, 16);
            this.lblPrintoutTextNotSelected.TabIndex = 12;
            this.lblPrintoutTextNotSelected.Text = "Print-out text:";
            // 
            // txtPrintoutTextNotSelected
            // 
            this.txtPrintoutTextNotSelected.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtPrintoutTextNotSelected, true);
            this.txtPrintoutTextNotSelected.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.txtPrintoutTextNotSelected.BackColor = System.Drawing.SystemColors.Window;
            this.txtPrintoutTextNotSelected.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtPrintoutTextNotSelected, OPUS.UI.General.FieldType.Text);
            this.txtPrintoutTextNotSelected.Font = new System.Drawing.Font("Arial", 8F);
            this.txtPrintoutTextNotSelected.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtPrintoutTextNotSelected.Location = new System.Drawing.Point(12, 360);
            this.txtPrintoutTextNotSelected.MaxLength = 300;
            this.errorProvider.SetMaxSize(this.txtPrintoutTextNotSelected, 8000);
            this.errorProvider.SetMinSize(this.txtPrintoutTextNotSelected, 0);
            this.txtPrintoutTextNotSelected.Multiline = true;
            this.txtPrintoutTextNotSelected.Name = "txtPrintoutTextNotSelected";
            this.txtPrintoutTextNotSelected.ReadOnly = true;
            this.txtPrintoutTextNotSelected.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtPrintoutTextNotSelected.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtPrintoutTextNotSelected.Size = new System.Drawing.Size(255, 25);
            this.txtPrintoutTextNotSelected.TabIndex = 13;
            this.txtPrintoutTextNotSelected.TabStop = false;
            // 
            // lblTreatmentTextSelected
            // 
            this.lblTreatmentTextSelected.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblTreatmentTextSelected.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblTreatmentTextSelected.Font = new System.Drawing.Font("Arial", 8F);
            this.lblTreatmentTextSelected.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblTreatmentTextSelected.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblTreatmentTextSelected.Location = new System.Drawing.Point(315, 288);
            this.lblTreatmentTextSelected.Name = "lblTreatmentTextSelected";
            this.lblTreatmentTextSelected.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblTreatmentTextSelected.Size = new System.Drawing.Size(140, 16);
            this.lblTreatmentTextSelected.TabIndex = 10;
            this.lblTreatmentTextSelected.Text = "Treatment text:";
            // 
            // txtTreatmentTextSelected
            // 
            this.txtTreatmentTextSelected.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtTreatmentTextSelected, true);
            this.txtTreatmentTextSelected.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtTreatmentTextSelected.BackColor = System.Drawing.SystemColors.Window;
            this.txtTreatmentTextSelected.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtTreatmentTextSelected, OPUS.UI.General.FieldType.Text);
            this.txtTreatmentTextSelected.Font = new System.Drawing.Font("Arial", 8F);
            this.txtTreatmentTextSelected.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtTreatmentTextSelected.Location = new System.Drawing.Point(318, 304);
            this.txtTreatmentTextSelected.MaxLength = 300;
            this.errorProvider.SetMaxSize(this.txtTreatmentTextSelected, 8000);
            this.errorProvider.SetMinSize(this.txtTreatmentTextSelected, 0);
            this.txtTreatmentTextSelected.Multiline = true;
            this.txtTreatmentTextSelected.Name = "txtTreatmentTextSelected";
            this.txtTreatmentTextSelected.ReadOnly = true;
            this.txtTreatmentTextSelected.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtTreatmentTextSelected.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtTreatmentTextSelected.Size = new System.Drawing.Size(255, 38);
            this.txtTreatmentTextSelected.TabIndex = 11;
            this.txtTreatmentTextSelected.TabStop = false;
            // 
            // lblTreatmentTextNotSelected
            // 
            this.lblTreatmentTextNotSelected.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblTreatmentTextNotSelected.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblTreatmentTextNotSelected.Font = new System.Drawing.Font("Arial", 8F);
            this.lblTreatmentTextNotSelected.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblTreatmentTextNotSelected.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblTreatmentTextNotSelected.Location = new System.Drawing.Point(11, 288);
            this.lblTreatmentTextNotSelected.Name = "lblTreatmentTextNotSelected";
            this.lblTreatmentTextNotSelected.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblTreatmentTextNotSelected.Size = new System.Drawing.Size(140, 16);
            this.lblTreatmentTextNotSelected.TabIndex = 8;
            this.lblTreatmentTextNotSelected.Text = "Treatment text:";
            // 
            // txtTreatmentTextNotSelected
            // 
            this.txtTreatmentTextNotSelected.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtTreatmentTextNotSelected, true);
            this.txtTreatmentTextNotSelected.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.txtTreatmentTextNotSelected.BackColor = System.Drawing.SystemColors.Window;
            this.txtTreatmentTextNotSelected.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtTreatmentTextNotSelected, OPUS.UI.General.FieldType.Text);
            this.txtTreatmentTextNotSelected.Font = new System.Drawing.Font("Arial", 8F);
            this.txtTreatmentTextNotSelected.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtTreatmentTextNotSelected.Location = new System.Drawing.Point(11, 304);
            this.txtTreatmentTextNotSelected.MaxLength = 300;
            this.errorProvider.SetMaxSize(this.txtTreatmentTextNotSelected, 8000);
            this.errorProvider.SetMinSize(this.txtTreatmentTextNotSelected, 0);
            this.txtTreatmentTextNotSelected.Multiline = true;
            this.txtTreatmentTextNotSelected.Name = "txtTreatmentTextNotSelected";
            this.txtTreatmentTextNotSelected.ReadOnly = true;
            this.txtTreatmentTextNotSelected.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtTreatmentTextNotSelected.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtTreatmentTextNotSelected.Size = new System.Drawing.Size(255, 38);
            this.txtTreatmentTextNotSelected.TabIndex = 9;
            this.txtTreatmentTextNotSelected.TabStop = false;
            // 
            // lblTreatmentsSelected
            // 
            this.lblTreatmentsSelected.Location = new System.Drawing.Point(320, 71);
            this.lblTreatmentsSelected.Name = "lblTreatmentsSelected";
            this.lblTreatmentsSelected.Size = new System.Drawing.Size(140, 16);
            this.lblTreatmentsSelected.TabIndex = 7;
            this.lblTreatmentsSelected.Text = "Treatments";
            // 
            // txtGroupName
            // 
            this.txtGroupName.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtGroupName.Location = new System.Drawing.Point(320, 31);
            this.txtGroupName.Name = "txtGroupName";
            this.txtGroupName.Size = new System.Drawing.Size(239, 19);
            this.txtGroupName.TabIndex = 4;
            this.txtGroupName.Text = "<CurrentGroupName>";
            this.txtGroupName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // ctrlTreatments
            // 
            this.ctrlTreatments.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.ctrlTreatments.Location = new System.Drawing.Point(11, 90);
            this.ctrlTreatments.Name = "ctrlTreatments";
            this.ctrlTreatments.Size = new System.Drawing.Size(602, 182);
            this.ctrlTreatments.TabIndex = 6;
            // 
            // lblTreatmentsNotSelected
            // 
            this.lblTreatmentsNotSelected.Location = new System.Drawing.Point(11, 71);
            this.lblTreatmentsNotSelected.Name = "lblTreatmentsNotSelected";
            this.lblTreatmentsNotSelected.Size = new System.Drawing.Size(140, 16);
            this.lblTreatmentsNotSelected.TabIndex = 5;
            this.lblTreatmentsNotSelected.Text = "Treatments";
            // 
            // cboGroup
            // 
            this.errorProvider.SetAllowEmpty(this.cboGroup, true);
            this.cboGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboGroup, OPUS.UI.General.FieldType.Selection);
            this.cboGroup.Location = new System.Drawing.Point(128, 42);
            this.errorProvider.SetMaxSize(this.cboGroup, 0);
            this.errorProvider.SetMinSize(this.cboGroup, 0);
            this.cboGroup.Name = "cboGroup";
            this.cboGroup.Size = new System.Drawing.Size(163, 21);
            this.cboGroup.TabIndex = 3;
            this.cboGroup.SelectedIndexChanged += new System.EventHandler(this.cboGroup_SelectedIndexChanged);
            // 
            // lblGroup
            // 
            this.lblGroup.Location = new System.Drawing.Point(11, 44);
            this.lblGroup.Name = "lblGroup";
            this.lblGroup.Size = new System.Drawing.Size(74, 16);
            this.lblGroup.TabIndex = 2;
            this.lblGroup.Text = "Group:";
            // 
            // grpView
            // 
            this.grpView.Controls.Add(this.rdoOwnedBy);
            this.grpView.Controls.Add(this.rdoAccessibleFor);
            this.grpView.Location = new System.Drawing.Point(13, 135);
            this.grpView.Name = "grpView";
            this.grpView.Size = new System.Drawing.Size(160, 56);
            this.grpView.TabIndex = 1;
            this.grpView.TabStop = false;
            this.grpView.Text = "View";
            // 
            // rdoOwnedBy
            // 
            this.rdoOwnedBy.BackColor = System.Drawing.Color.Transparent;
            this.rdoOwnedBy.Location = new System.Drawing.Point(9, 33);
            this.rdoOwnedBy.Name = "rdoOwnedBy";
            this.rdoOwnedBy.Size = new System.Drawing.Size(140, 19);
            this.rdoOwnedBy.TabIndex = 1;
            this.rdoOwnedBy.Text = "Owned by...";
            this.rdoOwnedBy.UseVisualStyleBackColor = true;
            // 
            // rdoAccessibleFor
            // 
            this.rdoAccessibleFor.BackColor = System.Drawing.Color.Transparent;
            this.rdoAccessibleFor.Location = new System.Drawing.Point(9, 12);
            this.rdoAccessibleFor.Name = "rdoAccessibleFor";
            this.rdoAccessibleFor.Size = new System.Drawing.Size(140, 19);
            this.rdoAccessibleFor.TabIndex = 0;
            this.rdoAccessibleFor.Text = "Accessible for...";
            this.rdoAccessibleFor.UseVisualStyleBackColor = true;
            // 
            // grpTreatmentList
            // 
            this.grpTreatmentList.Controls.Add(this.txtTreatmentListGUID);
            this.grpTreatmentList.Controls.Add(this.lblTreatmentListName);
            this.grpTreatmentList.Controls.Add(this.txtTreatmentListName);
            this.grpTreatmentList.Controls.Add(this.grpOwnedBy);
            this.grpTreatmentList.Controls.Add(this.grpTreatments);
            this.grpTreatmentList.Location = new System.Drawing.Point(340, 12);
            this.grpTreatmentList.Name = "grpTreatmentList";
            this.grpTreatmentList.Size = new System.Drawing.Size(653, 570);
            this.grpTreatmentList.TabIndex = 6;
            this.grpTreatmentList.TabStop = false;
            this.grpTreatmentList.Text = "TreatmentList";
            this.grpTreatmentList.Enter += new System.EventHandler(this.grpTreatmentList_Enter);
            // 
            // txtTreatmentListGUID
            // 
            this.errorProvider.SetAllowEmpty(this.txtTreatmentListGUID, true);
            this.errorProvider.SetFieldType(this.txtTreatmentListGUID, OPUS.UI.General.FieldType.Text);
            this.txtTreatmentListGUID.Location = new System.Drawing.Point(143, -4);
            this.errorProvider.SetMaxSize(this.txtTreatmentListGUID, 50);
            this.errorProvider.SetMinSize(this.txtTreatmentListGUID, 0);
            this.txtTreatmentListGUID.Name = "txtTreatmentListGUID";
            this.txtTreatmentListGUID.ReadOnly = true;
            this.txtTreatmentListGUID.Size = new System.Drawing.Size(215, 20);
            this.txtTreatmentListGUID.TabIndex = 0;
            this.txtTreatmentListGUID.Text = "2886166F-1236-46C3-B55D-01424705111E";
            // 
            // cmdSelect
            // 
            this.cmdSelect.BackColor = System.Drawing.Color.Transparent;
            this.cmdSelect.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdSelect, OPUS.Main.Entity.None);
            this.cmdSelect.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSelect.Location = new System.Drawing.Point(227, 159);
            this.cmdSelect.Name = "cmdSelect";
            this.permissionProvider.SetPermission(this.cmdSelect, OPUS.Main.Permission.None);
            this.cmdSelect.Size = new System.Drawing.Size(76, 32);
            this.cmdSelect.TabIndex = 2;
            this.cmdSelect.Text = "Select";
            this.cmdSelect.UseVisualStyleBackColor = false;
            this.cmdSelect.Click += new System.EventHandler(this.cmdSelect_Click);
            // 
            // grpSelection
            // 
            this.grpSelection.Controls.Add(this.ctrlInternalActor_Selection);
            this.grpSelection.Controls.Add(this.rdoAll_Selection);
            this.grpSelection.Location = new System.Drawing.Point(13, 12);
            this.grpSelection.Name = "grpSelection";
            this.grpSelection.Size = new System.Drawing.Size(296, 107);
            this.grpSelection.TabIndex = 0;
            this.grpSelection.TabStop = false;
            this.grpSelection.Text = "Selection";
            // 
            // ctrlInternalActor_Selection
            // 
            this.ctrlInternalActor_Selection.BackColor = System.Drawing.Color.Transparent;
            this.ctrlInternalActor_Selection.BusinessCheckedChanged = null;
            this.ctrlInternalActor_Selection.BusinessSelected = false;
            this.ctrlInternalActor_Selection.BusinessSelectedIndexChanged = null;
            this.ctrlInternalActor_Selection.CausesValidation = false;
            this.ctrlInternalActor_Selection.EmployeeCheckedChanged = null;
            this.ctrlInternalActor_Selection.EmployeeSelected = false;
            this.ctrlInternalActor_Selection.EmployeeSelectedIndexChanged = null;
            this.ctrlInternalActor_Selection.EnterpriseCheckedChanged = null;
            this.ctrlInternalActor_Selection.EnterpriseSelected = false;
            this.ctrlInternalActor_Selection.EnterpriseSelectedIndexChanged = null;
            this.ctrlInternalActor_Selection.Location = new System.Drawing.Point(6, 34);
            this.ctrlInternalActor_Selection.Name = "ctrlInternalActor_Selection";
            this.ctrlInternalActor_Selection.Size = new System.Drawing.Size(284, 73);
            this.ctrlInternalActor_Selection.TabIndex = 1;
            // 
            // rdoAll_Selection
            // 
            this.rdoAll_Selection.BackColor = System.Drawing.Color.Transparent;
            this.rdoAll_Selection.Location = new System.Drawing.Point(9, 14);
            this.rdoAll_Selection.Name = "rdoAll_Selection";
            this.rdoAll_Selection.Size = new System.Drawing.Size(140, 19);
            this.rdoAll_Selection.TabIndex = 0;
            this.rdoAll_Selection.Text = "All";
            this.rdoAll_Selection.UseVisualStyleBackColor = true;
            this.rdoAll_Selection.CheckedChanged += new System.EventHandler(this.rdoAll_Selection_CheckedChanged);
            // 
            // cmdAdvanced
            // 
            this.cmdAdvanced.Appearance = System.Windows.Forms.Appearance.Button;
            this.cmdAdvanced.DockingControl = null;
            this.cmdAdvanced.Image = global::OPUS.UI.Main.Properties.Resources.Binocular;
            this.cmdAdvanced.Location = new System.Drawing.Point(12, 588);
            this.cmdAdvanced.Name = "cmdAdvanced";
            this.cmdAdvanced.Size = new System.Drawing.Size(32, 32);
            this.cmdAdvanced.TabIndex = 5;
            this.cmdAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cmdAdvanced.UseVisualStyleBackColor = false;
            this.cmdAdvanced.CheckedChanged += new System.EventHandler(this.cmdAdvanced_CheckedChanged);
            // 
            // dgvTreatmentLists
            // 
            this.dgvTreatmentLists.AllowUserToAddRows = false;
            this.dgvTreatmentLists.AllowUserToDeleteRows = false;
            this.dgvTreatmentLists.AllowUserToResizeRows = false;
            this.dgvTreatmentLists.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.dgvTreatmentLists.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvTreatmentLists.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colTreatmentListGUID,
            this.colTreatmentListName,
            this.colOwnedBy});
            this.dgvTreatmentLists.Location = new System.Drawing.Point(13, 240);
            this.dgvTreatmentLists.MultiSelect = false;
            this.dgvTreatmentLists.Name = "dgvTreatmentLists";
            this.dgvTreatmentLists.ReadOnly = true;
            this.dgvTreatmentLists.RowHeadersVisible = false;
            this.dgvTreatmentLists.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvTreatmentLists.Size = new System.Drawing.Size(296, 342);
            this.dgvTreatmentLists.TabIndex = 4;
            this.dgvTreatmentLists.Sorted += new System.EventHandler(this.dgvTreatmentLists_Sorted);
            this.dgvTreatmentLists.Enter += new System.EventHandler(this.dgvTreatmentLists_Enter);
            this.dgvTreatmentLists.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgvTreatmentLists_CellFormatting);
            this.dgvTreatmentLists.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvTreatmentLists_CellClick);
            // 
            // colTreatmentListGUID
            // 
            this.colTreatmentListGUID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colTreatmentListGUID.FillWeight = 10F;
            this.colTreatmentListGUID.Frozen = true;
            this.colTreatmentListGUID.HeaderText = "GUID";
            this.colTreatmentListGUID.Name = "colTreatmentListGUID";
            this.colTreatmentListGUID.ReadOnly = true;
            this.colTreatmentListGUID.Width = 59;
            // 
            // colTreatmentListName
            // 
            this.colTreatmentListName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colTreatmentListName.FillWeight = 10F;
            this.colTreatmentListName.HeaderText = "Name";
            this.colTreatmentListName.Name = "colTreatmentListName";
            this.colTreatmentListName.ReadOnly = true;
            // 
            // colOwnedBy
            // 
            this.colOwnedBy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.colOwnedBy.FillWeight = 10F;
            this.colOwnedBy.HeaderText = "Owned by";
            this.colOwnedBy.Name = "colOwnedBy";
            this.colOwnedBy.ReadOnly = true;
            this.colOwnedBy.Width = 80;
            // 
            // frmTreatmentList
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1004, 626);
            this.Controls.Add(this.dgvTreatmentLists);
            this.Controls.Add(this.cmdAdvanced);
            this.Controls.Add(this.grpSelection);
            this.Controls.Add(this.cmdSelect);
            this.Controls.Add(this.grpTreatmentList);
            this.Controls.Add(this.grpView);
            this.Controls.Add(this.cmdUndo);
            this.Controls.Add(this.cmdDelete);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.lblTreatmentLists);
            this.Controls.Add(this.cmdNew);
            this.Controls.Add(this.cmdClose);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Name = "frmTreatmentList";
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Treatment Lists";
            this.Load += new System.EventHandler(this.frmTreatmentList_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmTreatmentList_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpOwnedBy.ResumeLayout(false);
            this.grpTreatments.ResumeLayout(false);
            this.grpTreatments.PerformLayout();
            this.grpView.ResumeLayout(false);
            this.grpTreatmentList.ResumeLayout(false);
            this.grpTreatmentList.PerformLayout();
            this.grpSelection.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvTreatmentLists)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
