namespace OPUS.UI.Scheduler
{
    public partial class frmAppointmentStatistics : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Designer-built layout; all three grids share one SortCompare handler, and empty cells
        /// show as "0".
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAppointmentStatistics));
            this.cmdExcel = new OPUS.UI.General.OpusButton();
            this.cmdPrint = new OPUS.UI.General.OpusButton();
            this.btnSelect = new OPUS.UI.General.OpusButton();
            this.gridStatistics = new OPUS.UI.General.OpusDataGridView();
            this.gridStatistics2 = new OPUS.UI.General.OpusDataGridView();
            this.tabControl1 = new OPUS.UI.General.OpusTabControl();
            this.tabResources = new System.Windows.Forms.TabPage();
            this.tabFinishTreatment = new System.Windows.Forms.TabPage();
            this.tabAbsentee = new System.Windows.Forms.TabPage();
            this.gridStatistics3 = new OPUS.UI.General.OpusDataGridView();
            this.opusPanelBottom = new OPUS.UI.General.OpusPanel();
            this.pgBarCalculations = new System.Windows.Forms.ProgressBar();
            this.pgBarSQL = new System.Windows.Forms.ProgressBar();
            this.lblCalculations = new OPUS.UI.General.OpusLabel();
            this.lblDatabase = new OPUS.UI.General.OpusLabel();
            this.btnClose = new OPUS.UI.General.OpusButton();
            this.grpActor = new OPUS.UI.General.OpusGroupBox();
            this.optAll = new OPUS.UI.General.OpusRadioButton();
            this.ctrlActorSelection = new OPUS.UI.Main.ctrlInternalActor();
            this.cboProvClinic = new OPUS.UI.General.OpusComboBox();
            this.grpDate = new OPUS.UI.General.OpusGroupBox();
            this.cmdDeleteMunicipality = new OPUS.UI.General.OpusButton();
            this.btnLstSchoolRemove = new OPUS.UI.General.OpusButton();
            this.cmdAddMunicipality = new OPUS.UI.General.OpusButton();
            this.btnLstSchoolAdd = new OPUS.UI.General.OpusButton();
            this.lstMunicipality = new System.Windows.Forms.ListBox();
            this.lstSchool = new System.Windows.Forms.ListBox();
            this.cboYear = new OPUS.UI.General.OpusComboBox();
            this.lblSchool = new OPUS.UI.General.OpusLabel();
            this.dtmFrom = new OPUS.UI.General.OpusDateTimePicker();
            this.lblMunicipality = new OPUS.UI.General.OpusLabel();
            this.dtmTo = new OPUS.UI.General.OpusDateTimePicker();
            this.optFromTo = new OPUS.UI.General.OpusRadioButton();
            this.optYear = new OPUS.UI.General.OpusRadioButton();
            this.groupBox3 = new OPUS.UI.General.OpusGroupBox();
            this.chkAbsentee = new OPUS.UI.General.OpusCheckBox();
            this.chkNoShowActorWithZeroHours = new System.Windows.Forms.CheckBox();
            this.chkFinish = new OPUS.UI.General.OpusCheckBox();
            this.chkLunchWithA = new System.Windows.Forms.CheckBox();
            this.cmdDeleteHome = new OPUS.UI.General.OpusButton();
            this.cmdAddHome = new OPUS.UI.General.OpusButton();
            this.lblHome = new OPUS.UI.General.OpusLabel();
            this.lstHome = new OPUS.UI.General.OpusListBox();
            this.cmdDeletePatientGroup = new OPUS.UI.General.OpusButton();
            this.cmdAddPatientGroup = new OPUS.UI.General.OpusButton();
            this.lblPatientGroup = new OPUS.UI.General.OpusLabel();
            this.lstPatientGroup = new OPUS.UI.General.OpusListBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridStatistics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridStatistics2)).BeginInit();
            this.tabControl1.SuspendLayout();
            this.tabResources.SuspendLayout();
            this.tabFinishTreatment.SuspendLayout();
            this.tabAbsentee.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridStatistics3)).BeginInit();
            this.opusPanelBottom.SuspendLayout();
            this.grpActor.SuspendLayout();
            this.grpDate.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdExcel
            // 
            this.cmdExcel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdExcel.DockingControl = null;
            this.cmdExcel.Image = global::OPUS.UI.Scheduler.Properties.Resources.Excel;
            this.cmdExcel.Location = new System.Drawing.Point(813, 8);
            this.cmdExcel.Name = "cmdExcel";
            this.cmdExcel.Size = new System.Drawing.Size(24, 25);
            this.cmdExcel.TabIndex = 4;
            this.cmdExcel.UseVisualStyleBackColor = true;
            this.cmdExcel.Click += new System.EventHandler(this.cmdExcel_Click);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Image = global::OPUS.UI.Scheduler.Properties.Resources.Print;
            this.cmdPrint.Location = new System.Drawing.Point(843, 8);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(24, 25);
            this.cmdPrint.TabIndex = 5;
            this.cmdPrint.UseVisualStyleBackColor = true;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // btnSelect
            // 
            this.btnSelect.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSelect.DockingControl = null;
            this.btnSelect.Location = new System.Drawing.Point(873, 8);
            this.btnSelect.Name = "btnSelect";
            this.btnSelect.Size = new System.Drawing.Size(75, 25);
            this.btnSelect.TabIndex = 24;
            this.btnSelect.Text = "Select";
            this.btnSelect.UseVisualStyleBackColor = true;
            this.btnSelect.Click += new System.EventHandler(this.btnSelect_Click);
            // 
            // gridStatistics
            // 
            this.gridStatistics.AllowUserToAddRows = false;
            this.gridStatistics.AllowUserToDeleteRows = false;
            this.gridStatistics.AllowUserToResizeColumns = false;
            this.gridStatistics.AllowUserToResizeRows = false;
            this.gridStatistics.ColumnHeadersHeight = 20;
            this.gridStatistics.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.Format = "N0";
            dataGridViewCellStyle1.NullValue = "0";
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.gridStatistics.DefaultCellStyle = dataGridViewCellStyle1;
            this.gridStatistics.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gridStatistics.EnableHeadersVisualStyles = false;
            this.gridStatistics.GridColor = System.Drawing.Color.Black;
            this.gridStatistics.Location = new System.Drawing.Point(3, 3);
            this.gridStatistics.MultiSelect = false;
            this.gridStatistics.Name = "gridStatistics";
            this.gridStatistics.ReadOnly = true;
            this.gridStatistics.RowHeadersVisible = false;
            this.gridStatistics.RowTemplate.Height = 16;
            this.gridStatistics.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridStatistics.Size = new System.Drawing.Size(1019, 282);
            this.gridStatistics.TabIndex = 146;
            this.gridStatistics.TabStop = false;
            this.gridStatistics.SortCompare += new System.Windows.Forms.DataGridViewSortCompareEventHandler(this.gridStatistics_SortCompare);
            // 
            // gridStatistics2
            // 
            this.gridStatistics2.AllowUserToAddRows = false;
            this.gridStatistics2.AllowUserToDeleteRows = false;
            this.gridStatistics2.AllowUserToResizeColumns = false;
            this.gridStatistics2.AllowUserToResizeRows = false;
            this.gridStatistics2.ColumnHeadersHeight = 20;
            this.gridStatistics2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.Format = "N0";
            dataGridViewCellStyle2.NullValue = "0";
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.gridStatistics2.DefaultCellStyle = dataGridViewCellStyle2;
            this.gridStatistics2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gridStatistics2.EnableHeadersVisualStyles = false;
            this.gridStatistics2.GridColor = System.Drawing.Color.Black;
            this.gridStatistics2.Location = new System.Drawing.Point(3, 3);
            this.gridStatistics2.MultiSelect = false;
            this.gridStatistics2.Name = "gridStatistics2";
            this.gridStatistics2.ReadOnly = true;
            this.gridStatistics2.RowHeadersVisible = false;
            this.gridStatistics2.RowTemplate.Height = 16;
            this.gridStatistics2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridStatistics2.Size = new System.Drawing.Size(1019, 282);
            this.gridStatistics2.TabIndex = 147;
            this.gridStatistics2.TabStop = false;
            this.gridStatistics2.SortCompare += new System.Windows.Forms.DataGridViewSortCompareEventHandler(this.gridStatistics_SortCompare);
            // 
            // tabControl1
            // 
            this.tabControl1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.tabControl1.Controls.Add(this.tabResources);
            this.tabControl1.Controls.Add(this.tabFinishTreatment);
            this.tabControl1.Controls.Add(this.tabAbsentee);
            this.tabControl1.Location = new System.Drawing.Point(5, 199);
            this.tabControl1.Name = "tabControl1";
            this.tabControl1.SelectedIndex = 0;
            this.tabControl1.Size = new System.Drawing.Size(1033, 315);
            this.tabControl1.TabIndex = 148;
            this.tabControl1.Selecting += new System.Windows.Forms.TabControlCancelEventHandler(this.tabControl1_Selecting);
            this.tabControl1.Deselecting += new System.Windows.Forms.TabControlCancelEventHandler(this.tabControl1_Deselecting);
            // 
            // tabResources
            // 
            this.tabResources.Controls.Add(this.gridStatistics);
            this.tabResources.Location = new System.Drawing.Point(4, 23);
            this.tabResources.Name = "tabResources";
            this.tabResources.Padding = new System.Windows.Forms.Padding(3);
            this.tabResources.Size = new System.Drawing.Size(1025, 288);
            this.tabResources.TabIndex = 0;
            this.tabResources.Text = "Resources";
            this.tabResources.UseVisualStyleBackColor = true;
            // 
            // tabFinishTreatment
            // 
            this.tabFinishTreatment.Controls.Add(this.gridStatistics2);
            this.tabFinishTreatment.Location = new System.Drawing.Point(4, 23);
            this.tabFinishTreatment.Name = "tabFinishTreatment";
            this.tabFinishTreatment.Padding = new System.Windows.Forms.Padding(3);
            this.tabFinishTreatment.Size = new System.Drawing.Size(1025, 288);
            this.tabFinishTreatment.TabIndex = 1;
            this.tabFinishTreatment.Text = "Finish treatment";
            this.tabFinishTreatment.UseVisualStyleBackColor = true;
            // 
            // tabAbsentee
            // 
            this.tabAbsentee.Controls.Add(this.gridStatistics3);
            this.tabAbsentee.Location = new System.Drawing.Point(4, 23);
            this.tabAbsentee.Name = "tabAbsentee";
            this.tabAbsentee.Padding = new System.Windows.Forms.Padding(3);
            this.tabAbsentee.Size = new System.Drawing.Size(1025, 288);
            this.tabAbsentee.TabIndex = 2;
            this.tabAbsentee.Text = "Time treatment/absentee";
            this.tabAbsentee.UseVisualStyleBackColor = true;
            // 
            // gridStatistics3
            // 
            this.gridStatistics3.AllowUserToAddRows = false;
            this.gridStatistics3.AllowUserToDeleteRows = false;
            this.gridStatistics3.AllowUserToResizeColumns = false;
            this.gridStatistics3.AllowUserToResizeRows = false;
            this.gridStatistics3.ColumnHeadersHeight = 20;
            this.gridStatistics3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle3.Format = "N0";
            dataGridViewCellStyle3.NullValue = "0";
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.gridStatistics3.DefaultCellStyle = dataGridViewCellStyle3;
            this.gridStatistics3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gridStatistics3.EnableHeadersVisualStyles = false;
            this.gridStatistics3.GridColor = System.Drawing.Color.Black;
            this.gridStatistics3.Location = new System.Drawing.Point(3, 3);
            this.gridStatistics3.MultiSelect = false;
            this.gridStatistics3.Name = "gridStatistics3";
            this.gridStatistics3.ReadOnly = true;
            this.gridStatistics3.RowHeadersVisible = false;
            this.gridStatistics3.RowTemplate.Height = 16;
            this.gridStatistics3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridStatistics3.Size = new System.Drawing.Size(1019, 282);
            this.gridStatistics3.TabIndex = 148;
            this.gridStatistics3.TabStop = false;
            this.gridStatistics3.SortCompare += new System.Windows.Forms.DataGridViewSortCompareEventHandler(this.gridStatistics_SortCompare);
            // 
            // opusPanelBottom
            // 
            this.opusPanelBottom.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.opusPanelBottom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.opusPanelBottom.BackColor = System.Drawing.Color.Transparent;
            this.opusPanelBottom.Controls.Add(this.pgBarCalculations);
            this.opusPanelBottom.Controls.Add(this.pgBarSQL);
            this.opusPanelBottom.Controls.Add(this.lblCalculations);
            this.opusPanelBottom.Controls.Add(this.lblDatabase);
            this.opusPanelBottom.Controls.Add(this.cmdPrint);
            this.opusPanelBottom.Controls.Add(this.cmdExcel);
            this.opusPanelBottom.Controls.Add(this.btnClose);
            this.opusPanelBottom.Controls.Add(this.btnSelect);
            this.opusPanelBottom.Location = new System.Drawing.Point(5, 512);
            this.opusPanelBottom.Name = "opusPanelBottom";
            this.opusPanelBottom.Size = new System.Drawing.Size(1033, 41);
            this.opusPanelBottom.TabIndex = 149;
            // 
            // pgBarCalculations
            // 
            this.pgBarCalculations.Location = new System.Drawing.Point(405, 11);
            this.pgBarCalculations.Name = "pgBarCalculations";
            this.pgBarCalculations.Size = new System.Drawing.Size(200, 17);
            this.pgBarCalculations.TabIndex = 29;
            this.pgBarCalculations.Visible = false;
            // 
            // pgBarSQL
            // 
            this.pgBarSQL.Location = new System.Drawing.Point(99, 11);
            this.pgBarSQL.Name = "pgBarSQL";
            this.pgBarSQL.Size = new System.Drawing.Size(200, 17);
            this.pgBarSQL.TabIndex = 28;
            this.pgBarSQL.Visible = false;
            // 
            // lblCalculations
            // 
            this.lblCalculations.BorderColor = System.Drawing.Color.Black;
            this.lblCalculations.BorderWidth = 1;
            this.lblCalculations.Location = new System.Drawing.Point(305, 12);
            this.lblCalculations.Name = "lblCalculations";
            this.lblCalculations.Size = new System.Drawing.Size(96, 18);
            this.lblCalculations.TabIndex = 27;
            this.lblCalculations.Text = "lblCalculations";
            this.lblCalculations.Visible = false;
            // 
            // lblDatabase
            // 
            this.lblDatabase.BorderColor = System.Drawing.Color.Black;
            this.lblDatabase.BorderWidth = 1;
            this.lblDatabase.Location = new System.Drawing.Point(8, 12);
            this.lblDatabase.Name = "lblDatabase";
            this.lblDatabase.Size = new System.Drawing.Size(85, 18);
            this.lblDatabase.TabIndex = 26;
            this.lblDatabase.Text = "lblDatabase";
            this.lblDatabase.Visible = false;
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(954, 8);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 25);
            this.btnClose.TabIndex = 25;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // grpActor
            // 
            this.grpActor.Controls.Add(this.optAll);
            this.grpActor.Controls.Add(this.ctrlActorSelection);
            this.grpActor.Controls.Add(this.cboProvClinic);
            this.grpActor.Location = new System.Drawing.Point(5, 2);
            this.grpActor.Name = "grpActor";
            this.grpActor.Size = new System.Drawing.Size(290, 191);
            this.grpActor.TabIndex = 23;
            this.grpActor.TabStop = false;
            this.grpActor.Text = "Chose employees to be shown in list";
            // 
            // optAll
            // 
            this.optAll.AutoSize = true;
            this.optAll.Location = new System.Drawing.Point(9, 25);
            this.optAll.Name = "optAll";
            this.optAll.Size = new System.Drawing.Size(37, 18);
            this.optAll.TabIndex = 18;
            this.optAll.Text = "All";
            this.optAll.UseVisualStyleBackColor = true;
            this.optAll.CheckedChanged += new System.EventHandler(this.optAll_CheckedChanged);
            // 
            // ctrlActorSelection
            // 
            this.ctrlActorSelection.BackColor = System.Drawing.Color.Transparent;
            this.ctrlActorSelection.BusinessCheckedChanged = null;
            this.ctrlActorSelection.BusinessSelected = false;
            this.ctrlActorSelection.BusinessSelectedIndexChanged = null;
            this.ctrlActorSelection.CausesValidation = false;
            this.ctrlActorSelection.EmployeeCheckedChanged = null;
            this.ctrlActorSelection.EmployeeSelected = false;
            this.ctrlActorSelection.EmployeeSelectedIndexChanged = null;
            this.ctrlActorSelection.EnterpriseCheckedChanged = null;
            this.ctrlActorSelection.EnterpriseSelectedIndexChanged = null;
            this.ctrlActorSelection.Location = new System.Drawing.Point(6, 45);
            this.ctrlActorSelection.Name = "ctrlActorSelection";
            this.ctrlActorSelection.Size = new System.Drawing.Size(275, 74);
            this.ctrlActorSelection.TabIndex = 17;
            this.ctrlActorSelection.VisualLink = true;
            // 
            // cboProvClinic
            // 
            this.errorProvider.SetAllowEmpty(this.cboProvClinic, true);
            this.cboProvClinic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboProvClinic.Enabled = false;
            this.errorProvider.SetFieldType(this.cboProvClinic, OPUS.UI.General.FieldType.ComboBoxWithErrorProvider);
            this.cboProvClinic.FormattingEnabled = true;
            this.cboProvClinic.IntegralHeight = false;
            this.cboProvClinic.Location = new System.Drawing.Point(126, 122);
            this.errorProvider.SetMaxSize(this.cboProvClinic, 0);
            this.errorProvider.SetMinSize(this.cboProvClinic, 0);
            this.cboProvClinic.Name = "cboProvClinic";
            this.cboProvClinic.Size = new System.Drawing.Size(154, 22);
            this.cboProvClinic.TabIndex = 19;
            this.cboProvClinic.Visible = false;
            // 
            // grpDate
            // 
            this.grpDate.Controls.Add(this.cmdDeleteMunicipality);
            this.grpDate.Controls.Add(this.btnLstSchoolRemove);
            this.grpDate.Controls.Add(this.cmdAddMunicipality);
            this.grpDate.Controls.Add(this.btnLstSchoolAdd);
            this.grpDate.Controls.Add(this.lstMunicipality);
            this.grpDate.Controls.Add(this.lstSchool);
            this.grpDate.Controls.Add(this.cboYear);
            this.grpDate.Controls.Add(this.lblSchool);
            this.grpDate.Controls.Add(this.dtmFrom);
            this.grpDate.Controls.Add(this.lblMunicipality);
            this.grpDate.Controls.Add(this.dtmTo);
            this.grpDate.Controls.Add(this.optFromTo);
            this.grpDate.Controls.Add(this.optYear);
            this.grpDate.Location = new System.Drawing.Point(301, 2);
            this.grpDate.Name = "grpDate";
            this.grpDate.Size = new System.Drawing.Size(309, 191);
            this.grpDate.TabIndex = 21;
            this.grpDate.TabStop = false;
            // 
            // cmdDeleteMunicipality
            // 
            this.cmdDeleteMunicipality.BackColor = System.Drawing.Color.Transparent;
            this.cmdDeleteMunicipality.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdDeleteMunicipality.DockingControl = null;
            this.cmdDeleteMunicipality.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdDeleteMunicipality.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdDeleteMunicipality.Location = new System.Drawing.Point(98, 106);
            this.cmdDeleteMunicipality.Name = "cmdDeleteMunicipality";
            this.cmdDeleteMunicipality.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdDeleteMunicipality.Size = new System.Drawing.Size(23, 23);
            this.cmdDeleteMunicipality.TabIndex = 59;
            this.cmdDeleteMunicipality.Text = "-";
            this.cmdDeleteMunicipality.UseVisualStyleBackColor = false;
            this.cmdDeleteMunicipality.Click += new System.EventHandler(this.cmdDeleteMunicipality_Click);
            // 
            // btnLstSchoolRemove
            // 
            this.btnLstSchoolRemove.BackColor = System.Drawing.Color.Transparent;
            this.btnLstSchoolRemove.Cursor = System.Windows.Forms.Cursors.Default;
            this.btnLstSchoolRemove.DockingControl = null;
            this.btnLstSchoolRemove.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnLstSchoolRemove.ForeColor = System.Drawing.SystemColors.ControlText;
            this.btnLstSchoolRemove.Location = new System.Drawing.Point(98, 162);
            this.btnLstSchoolRemove.Name = "btnLstSchoolRemove";
            this.btnLstSchoolRemove.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.btnLstSchoolRemove.Size = new System.Drawing.Size(23, 23);
            this.btnLstSchoolRemove.TabIndex = 60;
            this.btnLstSchoolRemove.Text = "-";
            this.btnLstSchoolRemove.UseVisualStyleBackColor = false;
            this.btnLstSchoolRemove.Click += new System.EventHandler(this.btnLstSchoolRemove_Click);
            // 
            // cmdAddMunicipality
            // 
            this.cmdAddMunicipality.BackColor = System.Drawing.Color.Transparent;
            this.cmdAddMunicipality.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdAddMunicipality.DockingControl = null;
            this.cmdAddMunicipality.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdAddMunicipality.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdAddMunicipality.Location = new System.Drawing.Point(98, 84);
            this.cmdAddMunicipality.Name = "cmdAddMunicipality";
            this.cmdAddMunicipality.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdAddMunicipality.Size = new System.Drawing.Size(23, 23);
            this.cmdAddMunicipality.TabIndex = 57;
            this.cmdAddMunicipality.Text = "+";
            this.cmdAddMunicipality.UseVisualStyleBackColor = false;
            this.cmdAddMunicipality.Click += new System.EventHandler(this.cmdAddMunicipality_Click);
            // 
            // btnLstSchoolAdd
            // 
            this.btnLstSchoolAdd.BackColor = System.Drawing.Color.Transparent;
            this.btnLstSchoolAdd.Cursor = System.Windows.Forms.Cursors.Default;
            this.btnLstSchoolAdd.DockingControl = null;
            this.btnLstSchoolAdd.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnLstSchoolAdd.ForeColor = System.Drawing.SystemColors.ControlText;
            this.btnLstSchoolAdd.Location = new System.Drawing.Point(98, 140);
            this.btnLstSchoolAdd.Name = "btnLstSchoolAdd";
            this.btnLstSchoolAdd.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.btnLstSchoolAdd.Size = new System.Drawing.Size(23, 23);
            this.btnLstSchoolAdd.TabIndex = 58;
            this.btnLstSchoolAdd.Text = "+";
            this.btnLstSchoolAdd.UseVisualStyleBackColor = false;
            this.btnLstSchoolAdd.Click += new System.EventHandler(this.btnLstSchoolAdd_Click);
            // 
            // lstMunicipality
            // 
            this.lstMunicipality.FormattingEnabled = true;
            this.lstMunicipality.ItemHeight = 14;
            this.lstMunicipality.Location = new System.Drawing.Point(121, 84);
            this.lstMunicipality.Name = "lstMunicipality";
            this.lstMunicipality.Size = new System.Drawing.Size(176, 46);
            this.lstMunicipality.TabIndex = 55;
            // 
            // lstSchool
            // 
            this.lstSchool.FormattingEnabled = true;
            this.lstSchool.ItemHeight = 14;
            this.lstSchool.Location = new System.Drawing.Point(121, 140);
            this.lstSchool.Name = "lstSchool";
            this.lstSchool.Size = new System.Drawing.Size(176, 46);
            this.lstSchool.TabIndex = 56;
            // 
            // cboYear
            // 
            this.errorProvider.SetAllowEmpty(this.cboYear, true);
            this.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboYear.Enabled = false;
            this.errorProvider.SetFieldType(this.cboYear, OPUS.UI.General.FieldType.ComboBoxWithErrorProvider);
            this.cboYear.FormattingEnabled = true;
            this.cboYear.IntegralHeight = false;
            this.cboYear.Location = new System.Drawing.Point(100, 44);
            this.errorProvider.SetMaxSize(this.cboYear, 0);
            this.errorProvider.SetMinSize(this.cboYear, 0);
            this.cboYear.Name = "cboYear";
            this.cboYear.Size = new System.Drawing.Size(85, 22);
            this.cboYear.TabIndex = 23;
            // 
            // lblSchool
            // 
            this.lblSchool.BorderColor = System.Drawing.Color.Black;
            this.lblSchool.BorderWidth = 1;
            this.lblSchool.Location = new System.Drawing.Point(6, 137);
            this.lblSchool.Name = "lblSchool";
            this.lblSchool.Size = new System.Drawing.Size(100, 18);
            this.lblSchool.TabIndex = 1;
            this.lblSchool.Text = "School";
            // 
            // dtmFrom
            // 
            this.dtmFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmFrom.Location = new System.Drawing.Point(100, 16);
            this.dtmFrom.Name = "dtmFrom";
            this.dtmFrom.Size = new System.Drawing.Size(85, 20);
            this.dtmFrom.TabIndex = 22;
            // 
            // lblMunicipality
            // 
            this.lblMunicipality.BorderColor = System.Drawing.Color.Black;
            this.lblMunicipality.BorderWidth = 1;
            this.lblMunicipality.Location = new System.Drawing.Point(6, 85);
            this.lblMunicipality.Name = "lblMunicipality";
            this.lblMunicipality.Size = new System.Drawing.Size(79, 17);
            this.lblMunicipality.TabIndex = 0;
            this.lblMunicipality.Text = "Municipality";
            // 
            // dtmTo
            // 
            this.dtmTo.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo.Location = new System.Drawing.Point(191, 16);
            this.dtmTo.Name = "dtmTo";
            this.dtmTo.Size = new System.Drawing.Size(85, 20);
            this.dtmTo.TabIndex = 21;
            // 
            // optFromTo
            // 
            this.optFromTo.Checked = true;
            this.optFromTo.Location = new System.Drawing.Point(6, 16);
            this.optFromTo.Name = "optFromTo";
            this.optFromTo.Size = new System.Drawing.Size(94, 19);
            this.optFromTo.TabIndex = 19;
            this.optFromTo.TabStop = true;
            this.optFromTo.Text = "From - Tom";
            this.optFromTo.UseVisualStyleBackColor = true;
            this.optFromTo.CheckedChanged += new System.EventHandler(this.optFromTo_CheckedChanged);
            // 
            // optYear
            // 
            this.optYear.AutoSize = true;
            this.optYear.Location = new System.Drawing.Point(6, 46);
            this.optYear.Name = "optYear";
            this.optYear.Size = new System.Drawing.Size(48, 18);
            this.optYear.TabIndex = 20;
            this.optYear.Text = "Year";
            this.optYear.UseVisualStyleBackColor = true;
            this.optYear.CheckedChanged += new System.EventHandler(this.optYear_CheckedChanged);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.chkAbsentee);
            this.groupBox3.Controls.Add(this.chkNoShowActorWithZeroHours);
            this.groupBox3.Controls.Add(this.chkFinish);
            this.groupBox3.Controls.Add(this.chkLunchWithA);
            this.groupBox3.Location = new System.Drawing.Point(616, 2);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(242, 105);
            this.groupBox3.TabIndex = 22;
            this.groupBox3.TabStop = false;
            // 
            // chkAbsentee
            // 
            this.chkAbsentee.Checked = true;
            this.chkAbsentee.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkAbsentee.DockingControl = null;
            this.chkAbsentee.Location = new System.Drawing.Point(6, 84);
            this.chkAbsentee.Name = "chkAbsentee";
            this.chkAbsentee.Size = new System.Drawing.Size(249, 18);
            this.chkAbsentee.TabIndex = 26;
            this.chkAbsentee.Text = "Treatment/Absentee";
            this.chkAbsentee.UseVisualStyleBackColor = true;
            // 
            // chkNoShowActorWithZeroHours
            // 
            this.chkNoShowActorWithZeroHours.Checked = true;
            this.chkNoShowActorWithZeroHours.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkNoShowActorWithZeroHours.Location = new System.Drawing.Point(6, 39);
            this.chkNoShowActorWithZeroHours.Name = "chkNoShowActorWithZeroHours";
            this.chkNoShowActorWithZeroHours.Size = new System.Drawing.Size(249, 17);
            this.chkNoShowActorWithZeroHours.TabIndex = 25;
            this.chkNoShowActorWithZeroHours.Text = "Do not show employees with zero hours";
            this.chkNoShowActorWithZeroHours.UseVisualStyleBackColor = true;
            // 
            // chkFinish
            // 
            this.chkFinish.Checked = true;
            this.chkFinish.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkFinish.DockingControl = null;
            this.chkFinish.Location = new System.Drawing.Point(6, 61);
            this.chkFinish.Name = "chkFinish";
            this.chkFinish.Size = new System.Drawing.Size(249, 17);
            this.chkFinish.TabIndex = 25;
            this.chkFinish.Text = "Finish treatment";
            this.chkFinish.UseVisualStyleBackColor = true;
            // 
            // chkLunchWithA
            // 
            this.chkLunchWithA.Location = new System.Drawing.Point(6, 16);
            this.chkLunchWithA.Name = "chkLunchWithA";
            this.chkLunchWithA.Size = new System.Drawing.Size(249, 17);
            this.chkLunchWithA.TabIndex = 24;
            this.chkLunchWithA.Text = "LunchWithA";
            this.chkLunchWithA.UseVisualStyleBackColor = true;
            // 
            // cmdDeleteHome
            // 
            this.cmdDeleteHome.DockingControl = null;
            this.cmdDeleteHome.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold);
            this.cmdDeleteHome.Location = new System.Drawing.Point(616, 152);
            this.cmdDeleteHome.Name = "cmdDeleteHome";
            this.cmdDeleteHome.Size = new System.Drawing.Size(23, 23);
            this.cmdDeleteHome.TabIndex = 156;
            this.cmdDeleteHome.Text = "-";
            this.cmdDeleteHome.Visible = false;
            this.cmdDeleteHome.Click += new System.EventHandler(this.cmdDeleteHome_Click);
            // 
            // cmdAddHome
            // 
            this.cmdAddHome.DockingControl = null;
            this.cmdAddHome.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold);
            this.cmdAddHome.Location = new System.Drawing.Point(616, 130);
            this.cmdAddHome.Name = "cmdAddHome";
            this.cmdAddHome.Size = new System.Drawing.Size(23, 23);
            this.cmdAddHome.TabIndex = 154;
            this.cmdAddHome.Text = "+";
            this.cmdAddHome.Visible = false;
            this.cmdAddHome.Click += new System.EventHandler(this.cmdAddHome_Click);
            // 
            // lblHome
            // 
            this.lblHome.BorderColor = System.Drawing.Color.Black;
            this.lblHome.BorderWidth = 1;
            this.lblHome.Font = new System.Drawing.Font("Arial", 8.25F);
            this.lblHome.Location = new System.Drawing.Point(639, 112);
            this.lblHome.Name = "lblHome";
            this.lblHome.Size = new System.Drawing.Size(133, 15);
            this.lblHome.TabIndex = 157;
            this.lblHome.Visible = false;
            this.lblHome.Text = "Home";
            // 
            // lstHome
            // 
            this.lstHome.Font = new System.Drawing.Font("Arial", 8.25F);
            this.lstHome.ItemHeight = 14;
            this.lstHome.Location = new System.Drawing.Point(639, 130);
            this.lstHome.Name = "lstHome";
            this.lstHome.Size = new System.Drawing.Size(176, 60);
            this.lstHome.TabIndex = 155;
            this.lstHome.Visible = false;
            // 
            // cmdDeletePatientGroup
            // 
            this.cmdDeletePatientGroup.DockingControl = null;
            this.cmdDeletePatientGroup.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold);
            this.cmdDeletePatientGroup.Location = new System.Drawing.Point(826, 152);
            this.cmdDeletePatientGroup.Name = "cmdDeletePatientGroup";
            this.cmdDeletePatientGroup.Size = new System.Drawing.Size(23, 23);
            this.cmdDeletePatientGroup.TabIndex = 161;
            this.cmdDeletePatientGroup.Text = "-";
            this.cmdDeletePatientGroup.Visible = false;
            this.cmdDeletePatientGroup.Click += new System.EventHandler(this.cmdDeletePatientGroup_Click);
            // 
            // cmdAddPatientGroup
            // 
            this.cmdAddPatientGroup.DockingControl = null;
            this.cmdAddPatientGroup.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold);
            this.cmdAddPatientGroup.Location = new System.Drawing.Point(826, 130);
            this.cmdAddPatientGroup.Name = "cmdAddPatientGroup";
            this.cmdAddPatientGroup.Size = new System.Drawing.Size(23, 23);
            this.cmdAddPatientGroup.TabIndex = 160;
            this.cmdAddPatientGroup.Text = "+";
            this.cmdAddPatientGroup.Visible = false;
            this.cmdAddPatientGroup.Click += new System.EventHandler(this.cmdAddPatientGroup_Click);
            // 
            // lblPatientGroup
            // 
            this.lblPatientGroup.BorderColor = System.Drawing.Color.Black;
            this.lblPatientGroup.BorderWidth = 1;
            this.lblPatientGroup.Font = new System.Drawing.Font("Arial", 8.25F);
            this.lblPatientGroup.Location = new System.Drawing.Point(849, 112);
            this.lblPatientGroup.Name = "lblPatientGroup";
            this.lblPatientGroup.Size = new System.Drawing.Size(133, 15);
            this.lblPatientGroup.TabIndex = 159;
            this.lblPatientGroup.Text = "Patient group";
            this.lblPatientGroup.Visible = false;
            // 
            // lstPatientGroup
            // 
            this.lstPatientGroup.Font = new System.Drawing.Font("Arial", 8.25F);
            this.lstPatientGroup.ItemHeight = 14;
            this.lstPatientGroup.Location = new System.Drawing.Point(849, 130);
            this.lstPatientGroup.Name = "lstPatientGroup";
            this.lstPatientGroup.Size = new System.Drawing.Size(176, 60);
            this.lstPatientGroup.TabIndex = 158;
            this.lstPatientGroup.Visible = false;
            // 
            // frmAppointmentStatistics
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1042, 554);
            this.Controls.Add(this.cmdDeletePatientGroup);
            this.Controls.Add(this.cmdAddPatientGroup);
            this.Controls.Add(this.lblPatientGroup);
            this.Controls.Add(this.lstPatientGroup);
            this.Controls.Add(this.cmdDeleteHome);
            this.Controls.Add(this.cmdAddHome);
            this.Controls.Add(this.lblHome);
            this.Controls.Add(this.lstHome);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.opusPanelBottom);
            this.Controls.Add(this.grpDate);
            this.Controls.Add(this.grpActor);
            this.Controls.Add(this.tabControl1);
            this.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmAppointmentStatistics";
            this.Text = "Appointment statistics";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmAppointmentStatistics_FormClosed);
            this.Load += new System.EventHandler(this.frmAppointmentStatistics_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridStatistics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridStatistics2)).EndInit();
            this.tabControl1.ResumeLayout(false);
            this.tabResources.ResumeLayout(false);
            this.tabFinishTreatment.ResumeLayout(false);
            this.tabAbsentee.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridStatistics3)).EndInit();
            this.opusPanelBottom.ResumeLayout(false);
            this.grpActor.ResumeLayout(false);
            this.grpActor.PerformLayout();
            this.grpDate.ResumeLayout(false);
            this.grpDate.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
