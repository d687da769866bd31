
namespace OPUS.UI.General
{
    partial class frmReportGenerator
    {
        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmReportGenerator));
            this.cmdClose = new OpusButton();
            this.cmdPrint = new OpusButton();
            this.clbTables = new OpusCheckedListBox();
            this.clbTable0 = new OpusCheckedListBox();
            this.clbTable1 = new OpusCheckedListBox();
            this.clbTable2 = new OpusCheckedListBox();
            this.clbTable3 = new OpusCheckedListBox();
            this.lblTables = new OpusLabel();
            this.lblTable0 = new OpusLabel();
            this.lblTable1 = new OpusLabel();
            this.lblTable2 = new OpusLabel();
            this.lblTable3 = new OpusLabel();
            this.lblReport = new OpusLabel();
            this.uwgReport = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.chkAlternate = new OpusCheckBox();
            this.grpFormat = new OpusGroupBox();
            this.optLandscape = new OpusRadioButton();
            this.optPortrait = new OpusRadioButton();
            this.chkGrid = new OpusCheckBox();
            this.cmdExport = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.uwgReport)).BeginInit();
            this.grpFormat.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(694, 522);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 13;
            this.cmdClose.Text = "&Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Image = OPUS.UI.General.Properties.Resources.Print;
            this.cmdPrint.Location = new System.Drawing.Point(613, 522);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(75, 32);
            this.cmdPrint.TabIndex = 12;
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // clbTables
            // 
            this.clbTables.CheckOnClick = true;
            this.clbTables.FormattingEnabled = true;
            this.clbTables.Location = new System.Drawing.Point(15, 30);
            this.clbTables.Name = "clbTables";
            this.clbTables.Size = new System.Drawing.Size(235, 64);
            this.clbTables.TabIndex = 1;
            this.clbTables.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.clbTables_ItemCheck);
            // 
            // clbTable0
            // 
            this.clbTable0.CheckOnClick = true;
            this.clbTable0.FormattingEnabled = true;
            this.clbTable0.Location = new System.Drawing.Point(15, 130);
            this.clbTable0.Name = "clbTable0";
            this.clbTable0.Size = new System.Drawing.Size(154, 64);
            this.clbTable0.TabIndex = 3;
            this.clbTable0.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.clbTable0_ItemCheck);
            // 
            // clbTable1
            // 
            this.clbTable1.CheckOnClick = true;
            this.clbTable1.FormattingEnabled = true;
            this.clbTable1.Location = new System.Drawing.Point(210, 130);
            this.clbTable1.Name = "clbTable1";
            this.clbTable1.Size = new System.Drawing.Size(154, 64);
            this.clbTable1.TabIndex = 5;
            this.clbTable1.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.clbTable1_ItemCheck);
            // 
            // clbTable2
            // 
            this.clbTable2.CheckOnClick = true;
            this.clbTable2.FormattingEnabled = true;
            this.clbTable2.Location = new System.Drawing.Point(405, 130);
            this.clbTable2.Name = "clbTable2";
            this.clbTable2.Size = new System.Drawing.Size(154, 64);
            this.clbTable2.TabIndex = 7;
            this.clbTable2.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.clbTable2_ItemCheck);
            // 
            // clbTable3
            // 
            this.clbTable3.CheckOnClick = true;
            this.clbTable3.FormattingEnabled = true;
            this.clbTable3.Location = new System.Drawing.Point(600, 130);
            this.clbTable3.Name = "clbTable3";
            this.clbTable3.Size = new System.Drawing.Size(154, 64);
            this.clbTable3.TabIndex = 9;
            this.clbTable3.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.clbTable3_ItemCheck);
            // 
            // lblTables
            // 
            this.lblTables.AutoSize = true;
            this.lblTables.Location = new System.Drawing.Point(12, 9);
            this.lblTables.Name = "lblTables";
            this.lblTables.Size = new System.Drawing.Size(42, 13);
            this.lblTables.TabIndex = 0;
            this.lblTables.Text = "Tables:";
            // 
            // lblTable0
            // 
            this.lblTable0.AutoSize = true;
            this.lblTable0.Location = new System.Drawing.Point(12, 109);
            this.lblTable0.Name = "lblTable0";
            this.lblTable0.Size = new System.Drawing.Size(43, 13);
            this.lblTable0.TabIndex = 2;
            this.lblTable0.Text = "Table0:";
            // 
            // lblTable1
            // 
            this.lblTable1.AutoSize = true;
            this.lblTable1.Location = new System.Drawing.Point(207, 109);
            this.lblTable1.Name = "lblTable1";
            this.lblTable1.Size = new System.Drawing.Size(43, 13);
            this.lblTable1.TabIndex = 4;
            this.lblTable1.Text = "Table1:";
            // 
            // lblTable2
            // 
            this.lblTable2.AutoSize = true;
            this.lblTable2.Location = new System.Drawing.Point(402, 109);
            this.lblTable2.Name = "lblTable2";
            this.lblTable2.Size = new System.Drawing.Size(43, 13);
            this.lblTable2.TabIndex = 6;
            this.lblTable2.Text = "Table2:";
            // 
            // lblTable3
            // 
            this.lblTable3.AutoSize = true;
            this.lblTable3.Location = new System.Drawing.Point(597, 109);
            this.lblTable3.Name = "lblTable3";
            this.lblTable3.Size = new System.Drawing.Size(43, 13);
            this.lblTable3.TabIndex = 8;
            this.lblTable3.Text = "Table3:";
            // 
            // lblReport
            // 
            this.lblReport.AutoSize = true;
            this.lblReport.Location = new System.Drawing.Point(12, 209);
            this.lblReport.Name = "lblReport";
            this.lblReport.Size = new System.Drawing.Size(42, 13);
            this.lblReport.TabIndex = 10;
            this.lblReport.Text = "Report:";
            // 
            // uwgReport
            // 
            this.uwgReport.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.uwgReport.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns;
            this.uwgReport.DisplayLayout.GroupByBox.Hidden = true;
            this.uwgReport.DisplayLayout.MaxColScrollRegions = 1;
            this.uwgReport.DisplayLayout.MaxRowScrollRegions = 1;
            this.uwgReport.DisplayLayout.Override.CellPadding = 0;
            this.uwgReport.DisplayLayout.Override.GroupBySummaryDisplayStyle = Infragistics.Win.UltraWinGrid.GroupBySummaryDisplayStyle.SummaryCellsAlwaysBelowDescription;
            this.uwgReport.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti;
            this.uwgReport.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem;
            this.uwgReport.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate;
            this.uwgReport.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy;
            this.uwgReport.Location = new System.Drawing.Point(12, 225);
            this.uwgReport.Name = "uwgReport";
            this.uwgReport.Size = new System.Drawing.Size(757, 281);
            this.uwgReport.TabIndex = 11;
            this.uwgReport.Text = "Report";
            this.uwgReport.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.uwgReport_InitializeLayout);
            // 
            // chkAlternate
            // 
            this.chkAlternate.DockingControl = null;
            this.chkAlternate.Location = new System.Drawing.Point(148, 20);
            this.chkAlternate.Name = "chkAlternate";
            this.chkAlternate.Size = new System.Drawing.Size(198, 17);
            this.chkAlternate.TabIndex = 15;
            this.chkAlternate.Text = "Alternate rows ";
            this.chkAlternate.UseVisualStyleBackColor = true;
            // 
            // grpFormat
            // 
            this.grpFormat.Controls.Add(this.optLandscape);
            this.grpFormat.Controls.Add(this.optPortrait);
            this.grpFormat.Controls.Add(this.chkGrid);
            this.grpFormat.Controls.Add(this.chkAlternate);
            this.grpFormat.Location = new System.Drawing.Point(405, 12);
            this.grpFormat.Name = "grpFormat";
            this.grpFormat.Size = new System.Drawing.Size(349, 82);
            this.grpFormat.TabIndex = 16;
            this.grpFormat.TabStop = false;
            this.grpFormat.Text = "Format";
            // 
            // optLandscape
            // 
            this.optLandscape.Location = new System.Drawing.Point(5, 41);
            this.optLandscape.Name = "optLandscape";
            this.optLandscape.Size = new System.Drawing.Size(121, 20);
            this.optLandscape.TabIndex = 17;
            this.optLandscape.Text = "Landscape";
            this.optLandscape.UseVisualStyleBackColor = true;
            // 
            // optPortrait
            // 
            this.optPortrait.Checked = true;
            this.optPortrait.Location = new System.Drawing.Point(5, 19);
            this.optPortrait.Name = "optPortrait";
            this.optPortrait.Size = new System.Drawing.Size(121, 18);
            this.optPortrait.TabIndex = 16;
            this.optPortrait.TabStop = true;
            this.optPortrait.Text = "Portrait";
            this.optPortrait.UseVisualStyleBackColor = true;
            // 
            // chkGrid
            // 
            this.chkGrid.DockingControl = null;
            this.chkGrid.Location = new System.Drawing.Point(148, 41);
            this.chkGrid.Name = "chkGrid";
            this.chkGrid.Size = new System.Drawing.Size(198, 17);
            this.chkGrid.TabIndex = 15;
            this.chkGrid.Text = "Apply grid";
            this.chkGrid.UseVisualStyleBackColor = true;
            // 
            // cmdExport
            // 
            this.cmdExport.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdExport.BackColor = System.Drawing.Color.Transparent;
            this.cmdExport.DockingControl = null;
            this.cmdExport.Image = ((System.Drawing.Image)(resources.GetObject("cmdExport.Image")));
            this.cmdExport.Location = new System.Drawing.Point(531, 522);
            this.cmdExport.Name = "cmdExport";
            this.cmdExport.Size = new System.Drawing.Size(75, 32);
            this.cmdExport.TabIndex = 17;
            this.cmdExport.UseVisualStyleBackColor = false;
            this.cmdExport.Click += new System.EventHandler(this.cmdExport_Click);
            // 
            // frmReportGenerator
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(792, 566);
            this.Controls.Add(this.cmdExport);
            this.Controls.Add(this.grpFormat);
            this.Controls.Add(this.uwgReport);
            this.Controls.Add(this.lblReport);
            this.Controls.Add(this.lblTable0);
            this.Controls.Add(this.lblTable1);
            this.Controls.Add(this.lblTable2);
            this.Controls.Add(this.lblTable3);
            this.Controls.Add(this.lblTables);
            this.Controls.Add(this.clbTable3);
            this.Controls.Add(this.clbTable2);
            this.Controls.Add(this.clbTable1);
            this.Controls.Add(this.clbTable0);
            this.Controls.Add(this.clbTables);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.cmdClose);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(800, 414);
            this.Name = "frmReportGenerator";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "ReportGenerator";
            this.Load += new System.EventHandler(this.frmReportGenerator_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.uwgReport)).EndInit();
            this.grpFormat.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private OpusButton cmdClose;
        private OpusButton cmdPrint;
        private OpusCheckedListBox clbTables;
        private OpusCheckedListBox clbTable0;
        private OpusCheckedListBox clbTable1;
        private OpusCheckedListBox clbTable2;
        private OpusCheckedListBox clbTable3;
        private OpusLabel lblTables;
        private OpusLabel lblTable0;
        private OpusLabel lblTable1;
        private OpusLabel lblTable2;
        private OpusLabel lblTable3;
        private OpusLabel lblReport;
        private Infragistics.Win.UltraWinGrid.UltraGrid uwgReport;
        private OpusGroupBox grpFormat;
        private OpusCheckBox chkAlternate;
        private OpusRadioButton optLandscape;
        private OpusRadioButton optPortrait;
        private OpusButton cmdExport;
        private OpusCheckBox chkGrid;
    }
}
