using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    partial class frmMunicipalityTypeSupport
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

        private void InitializeComponent()
        {
            this.lblFrom = new OpusLabel();
            this.dtpFrom = new OpusDateTimePicker();
            this.chkTo = new OpusCheckBox();
            this.dtpTo = new OpusDateTimePicker();
            this.pnlEconomy = new OpusPanel();
            this.optProvider = new OpusRadioButton();
            this.optBusiness = new OpusRadioButton();
            this.optEnterprise = new OpusRadioButton();
            this.pnlView = new OpusPanel();
            this.optName = new OpusRadioButton();
            this.optDailyTotals = new OpusRadioButton();
            this.lblStatus = new OpusLabel();
            this.pnlStatus = new OpusPanel();
            this.chkStatusApproved = new OpusCheckBox();
            this.chkStatusManualHandling = new OpusCheckBox();
            this.lblPeriod = new OpusLabel();
            this.grid = new OpusDataGridView();
            this.gridTotal = new OpusDataGridView();
            this.lblNoAddress = new OpusLabel();
            this.cmdExcel = new OpusButton();
            this.cmdPrint = new OpusButton();
            this.cmdSelect = new OpusButton();
            this.cmdClose = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.pnlEconomy.SuspendLayout();
            this.pnlView.SuspendLayout();
            this.pnlStatus.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grid)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridTotal)).BeginInit();
            this.SuspendLayout();
            // 
            // lblFrom
            // 
            this.lblFrom.Location = new System.Drawing.Point(10, 14);
            this.lblFrom.Name = "lblFrom";
            this.lblFrom.Size = new System.Drawing.Size(45, 20);
            this.lblFrom.TabIndex = 1;
            this.lblFrom.Text = "Datum:";
            // 
            // dtpFrom
            // 
            this.dtpFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpFrom.Location = new System.Drawing.Point(58, 11);
            this.dtpFrom.MaxDate = new System.DateTime(2099, 12, 31, 0, 0, 0, 0);
            this.dtpFrom.Name = "dtpFrom";
            this.dtpFrom.Size = new System.Drawing.Size(100, 20);
            this.dtpFrom.TabIndex = 2;
            // 
            // chkTo
            // 
            this.chkTo.Location = new System.Drawing.Point(172, 12);
            this.chkTo.Name = "chkTo";
            this.chkTo.Size = new System.Drawing.Size(70, 20);
            this.chkTo.TabIndex = 3;
            this.chkTo.Text = "T o m";
            this.chkTo.UseVisualStyleBackColor = true;
            // 
            // dtpTo
            // 
            this.dtpTo.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpTo.Location = new System.Drawing.Point(244, 11);
            this.dtpTo.MaxDate = new System.DateTime(2099, 12, 31, 0, 0, 0, 0);
            this.dtpTo.Name = "dtpTo";
            this.dtpTo.Size = new System.Drawing.Size(100, 20);
            this.dtpTo.TabIndex = 4;
            // 
            // pnlEconomy
            // 
            this.pnlEconomy.Controls.Add(this.optProvider);
            this.pnlEconomy.Controls.Add(this.optBusiness);
            this.pnlEconomy.Controls.Add(this.optEnterprise);
            this.pnlEconomy.Location = new System.Drawing.Point(366, 9);
            this.pnlEconomy.Name = "pnlEconomy";
            this.pnlEconomy.Size = new System.Drawing.Size(150, 60);
            this.pnlEconomy.TabIndex = 5;
            // 
            // optProvider
            // 
            this.optProvider.Location = new System.Drawing.Point(0, 0);
            this.optProvider.Name = "optProvider";
            this.optProvider.Size = new System.Drawing.Size(150, 20);
            this.optProvider.TabIndex = 0;
            this.optProvider.Text = "Per behandlare";
            this.optProvider.UseVisualStyleBackColor = true;
            this.optProvider.CheckedChanged += new System.EventHandler(this.optScope_CheckedChanged);
            // 
            // optBusiness
            // 
            this.optBusiness.Location = new System.Drawing.Point(0, 20);
            this.optBusiness.Name = "optBusiness";
            this.optBusiness.Size = new System.Drawing.Size(150, 20);
            this.optBusiness.TabIndex = 1;
            this.optBusiness.Text = "Per företag";
            this.optBusiness.UseVisualStyleBackColor = true;
            this.optBusiness.CheckedChanged += new System.EventHandler(this.optScope_CheckedChanged);
            // 
            // optEnterprise
            // 
            this.optEnterprise.Location = new System.Drawing.Point(0, 40);
            this.optEnterprise.Name = "optEnterprise";
            this.optEnterprise.Size = new System.Drawing.Size(150, 20);
            this.optEnterprise.TabIndex = 2;
            this.optEnterprise.Text = "Per organisation";
            this.optEnterprise.UseVisualStyleBackColor = true;
            this.optEnterprise.CheckedChanged += new System.EventHandler(this.optScope_CheckedChanged);
            // 
            // pnlView
            // 
            this.pnlView.Controls.Add(this.optName);
            this.pnlView.Controls.Add(this.optDailyTotals);
            this.pnlView.Location = new System.Drawing.Point(536, 9);
            this.pnlView.Name = "pnlView";
            this.pnlView.Size = new System.Drawing.Size(150, 40);
            this.pnlView.TabIndex = 6;
            // 
            // optName
            // 
            this.optName.Location = new System.Drawing.Point(0, 0);
            this.optName.Name = "optName";
            this.optName.Size = new System.Drawing.Size(150, 20);
            this.optName.TabIndex = 0;
            this.optName.Text = "Namn";
            this.optName.UseVisualStyleBackColor = true;
            // 
            // optDailyTotals
            // 
            this.optDailyTotals.Location = new System.Drawing.Point(0, 20);
            this.optDailyTotals.Name = "optDailyTotals";
            this.optDailyTotals.Size = new System.Drawing.Size(150, 20);
            this.optDailyTotals.TabIndex = 1;
            this.optDailyTotals.Text = "Belopp per dag";
            this.optDailyTotals.UseVisualStyleBackColor = true;
            // 
            // lblStatus
            // 
            this.lblStatus.Location = new System.Drawing.Point(704, 9);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(150, 20);
            this.lblStatus.TabIndex = 15;
            this.lblStatus.Text = "Status";
            // 
            // pnlStatus
            // 
            this.pnlStatus.Controls.Add(this.chkStatusApproved);
            this.pnlStatus.Controls.Add(this.chkStatusManualHandling);
            this.pnlStatus.Location = new System.Drawing.Point(706, 29);
            this.pnlStatus.Name = "pnlStatus";
            this.pnlStatus.Size = new System.Drawing.Size(150, 40);
            this.pnlStatus.TabIndex = 7;
            // 
            // chkStatusApproved
            // 
            this.chkStatusApproved.Location = new System.Drawing.Point(0, 0);
            this.chkStatusApproved.Name = "chkStatusApproved";
            this.chkStatusApproved.Size = new System.Drawing.Size(150, 20);
            this.chkStatusApproved.TabIndex = 0;
            this.chkStatusApproved.Text = "Godkända svar";
            this.chkStatusApproved.UseVisualStyleBackColor = true;
            // 
            // chkStatusManualHandling
            // 
            this.chkStatusManualHandling.Location = new System.Drawing.Point(0, 20);
            this.chkStatusManualHandling.Name = "chkStatusManualHandling";
            this.chkStatusManualHandling.Size = new System.Drawing.Size(150, 20);
            this.chkStatusManualHandling.TabIndex = 1;
            this.chkStatusManualHandling.Text = "Manuell hantering";
            this.chkStatusManualHandling.UseVisualStyleBackColor = true;
            // 
            // lblPeriod
            // 
            this.lblPeriod.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.lblPeriod.Location = new System.Drawing.Point(10, 93);
            this.lblPeriod.Name = "lblPeriod";
            this.lblPeriod.Size = new System.Drawing.Size(1226, 18);
            this.lblPeriod.TabIndex = 8;
            // 
            // grid
            // 
            this.grid.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grid.Location = new System.Drawing.Point(10, 113);
            this.grid.MultiSelect = false;
            this.grid.Name = "grid";
            this.grid.ReadOnly = true;
            this.grid.RowHeadersVisible = false;
            this.grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.grid.Size = new System.Drawing.Size(1226, 441);
            this.grid.TabIndex = 9;
            // 
            // gridTotal
            // 
            this.gridTotal.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridTotal.ColumnHeadersVisible = false;
            this.gridTotal.Location = new System.Drawing.Point(10, 553);
            this.gridTotal.MultiSelect = false;
            this.gridTotal.Name = "gridTotal";
            this.gridTotal.ReadOnly = true;
            this.gridTotal.RowHeadersVisible = false;
            this.gridTotal.ScrollBars = System.Windows.Forms.ScrollBars.None;
            this.gridTotal.Size = new System.Drawing.Size(1226, 23);
            this.gridTotal.TabIndex = 10;
            this.gridTotal.TabStop = false;
            // 
            // lblNoAddress
            // 
            this.lblNoAddress.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblNoAddress.Location = new System.Drawing.Point(10, 588);
            this.lblNoAddress.Name = "lblNoAddress";
            this.lblNoAddress.Size = new System.Drawing.Size(600, 18);
            this.lblNoAddress.TabIndex = 16;
            this.lblNoAddress.Text = "* Patienten saknar registrerad adress";
            this.lblNoAddress.Visible = false;
            // 
            // cmdExcel
            // 
            this.cmdExcel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdExcel.BackColor = System.Drawing.Color.Transparent;
            this.cmdExcel.DockingControl = null;
            this.cmdExcel.Image = global::OPUS.UI.Dental.Properties.Resources.Excel;
            this.cmdExcel.Location = new System.Drawing.Point(994, 584);
            this.cmdExcel.Name = "cmdExcel";
            this.cmdExcel.Size = new System.Drawing.Size(24, 25);
            this.cmdExcel.TabIndex = 11;
            this.cmdExcel.UseVisualStyleBackColor = false;
            this.cmdExcel.Click += new System.EventHandler(this.cmdExcel_Click);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Image = global::OPUS.UI.Dental.Properties.Resources.Print;
            this.cmdPrint.Location = new System.Drawing.Point(1020, 584);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(24, 25);
            this.cmdPrint.TabIndex = 12;
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // cmdSelect
            // 
            this.cmdSelect.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSelect.BackColor = System.Drawing.Color.Transparent;
            this.cmdSelect.DockingControl = null;
            this.cmdSelect.Location = new System.Drawing.Point(1056, 585);
            this.cmdSelect.Name = "cmdSelect";
            this.cmdSelect.Size = new System.Drawing.Size(87, 23);
            this.cmdSelect.TabIndex = 13;
            this.cmdSelect.Text = "&Välj";
            this.cmdSelect.UseVisualStyleBackColor = false;
            this.cmdSelect.Click += new System.EventHandler(this.cmdSelect_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(1149, 585);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(87, 23);
            this.cmdClose.TabIndex = 14;
            this.cmdClose.Text = "St&äng";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // frmMunicipalityTypeSupport
            // 
            this.AcceptButton = this.cmdSelect;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(1246, 616);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.cmdSelect);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.cmdExcel);
            this.Controls.Add(this.lblNoAddress);
            this.Controls.Add(this.gridTotal);
            this.Controls.Add(this.grid);
            this.Controls.Add(this.lblPeriod);
            this.Controls.Add(this.pnlStatus);
            this.Controls.Add(this.lblStatus);
            this.Controls.Add(this.pnlView);
            this.Controls.Add(this.pnlEconomy);
            this.Controls.Add(this.dtpTo);
            this.Controls.Add(this.chkTo);
            this.Controls.Add(this.dtpFrom);
            this.Controls.Add(this.lblFrom);
            this.Name = "frmMunicipalityTypeSupport";
            this.Text = "Kommuntypsstöd";
            this.MinimumSize = new System.Drawing.Size(900, 400);
            this.Load += new System.EventHandler(this.frmMunicipalityTypeSupport_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.pnlEconomy.ResumeLayout(false);
            this.pnlView.ResumeLayout(false);
            this.pnlStatus.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.grid)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridTotal)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private OpusLabel lblFrom;
        private OpusDateTimePicker dtpFrom;
        private OpusCheckBox chkTo;
        private OpusDateTimePicker dtpTo;
        private OpusPanel pnlEconomy;
        private OpusRadioButton optProvider;
        private OpusRadioButton optBusiness;
        private OpusRadioButton optEnterprise;
        private OpusPanel pnlView;
        private OpusRadioButton optName;
        private OpusRadioButton optDailyTotals;
        private OpusLabel lblStatus;
        private OpusPanel pnlStatus;
        private OpusCheckBox chkStatusApproved;
        private OpusCheckBox chkStatusManualHandling;
        private OpusLabel lblPeriod;
        private OpusDataGridView grid;
        private OpusDataGridView gridTotal;
        private OpusLabel lblNoAddress;
        private OpusButton cmdExcel;
        private OpusButton cmdPrint;
        private OpusButton cmdSelect;
        private OpusButton cmdClose;
    }
}
