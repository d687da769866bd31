/*
 * A wizard page that reports the results of a patient merge. Init takes one label per merged
 * patient and the matching merge IDs, loads each merge's detail, and fills a grid with counts of
 * updated rows per table; Journal rows are further split by status. Init must run before the page
 * is used, because the download handler reads the merge IDs it stores and fetches the same details
 * again to build a printable report. Each time the page becomes visible, it hides the wizard's
 * Next button and relabels Cancel as Done.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities.MergePatients;
using OPUS.UI.General;
using OPUS.UI.General.Wizard;
using OPUS.UI.DBManager;
using GeneralResources = OPUS.UI.General.Properties.Resources;

namespace OPUS.UI.Main
{
    public class ctrlWizard5MergeReport : InteriorWizardPageSizable
    {
        /// <summary>
        /// Set by Init and read again by the download handler, so the printed report covers the
        /// same merges as the grid.
        /// </summary>
        private List<int> _mergeIDs;
        private string _primaryPatientLabel;
        private List<string> _patientLabels;
        private List<string> _patientClinicNames;
        private string _primaryPatientClinicName;

        public ctrlWizard5MergeReport()
        {
            InitializeComponent();
            Translate();
        }

        /// <summary>
        /// mergeIDs[i] is paired with patientLabels[i] by position; if there are fewer labels than
        /// IDs, the extra merges get an empty patient label.
        /// </summary>
        public void Init(
            string primaryPatientLabel,
            List<string> patientLabels,
            List<int> mergeIDs,
            List<string> patientClinicNames = null,
            string primaryPatientClinicName = null)
        {
            _primaryPatientLabel = primaryPatientLabel;
            _patientLabels = patientLabels;
            _patientClinicNames = patientClinicNames;
            _primaryPatientClinicName = primaryPatientClinicName ?? "";
            _mergeIDs = mergeIDs;
            // The designer starts the button disabled, so the click handler can only run after
            // Init has stored at least one merge ID.
            btnDownloadReport.Enabled = mergeIDs != null && mergeIDs.Count > 0;

            labelSubtitle.Text = string.Format(
                GeneralResources.frmMergePatientsWizard_Page4Subtitle,
                patientLabels.Count,
                primaryPatientLabel);

            DataTable reportData = new DataTable();
            reportData.Columns.Add("Patient", typeof(string));
            reportData.Columns.Add("TableName", typeof(string));
            // Holds the raw table key next to the translated name; it is hidden in the grid at the
            // end of Init.
            reportData.Columns.Add("ActualTableName", typeof(string));
            reportData.Columns.Add("Group", typeof(string));
            reportData.Columns.Add("RowsUpdated", typeof(int));

            for (int i = 0; i < mergeIDs.Count; i++)
            {
                string patientLabel = i < patientLabels.Count
                    ? patientLabels[i]
                    : "";

                // Per-row results are read from the second table of the detail set; if it is
                // missing, the patient still gets one placeholder row with a count of 0.
                DataSet detailData = MergeHistoryDataAccess.GetMergeDetail(mergeIDs[i]);
                DataTable tableResults = detailData.Tables.Count > 1
                    ? detailData.Tables[1]
                    : null;

                if (tableResults == null)
                {
                    reportData.Rows.Add(patientLabel, "", "", "", 0);
                    continue;
                }

                // LINQ OrderBy is stable, so groups whose translated name equals the Journal
                // resource text or "AsJournalGroup" come first, and all other groups keep their
                // original order.
                IOrderedEnumerable<IGrouping<string,DataRow>> tableGroups = tableResults.Rows
                    .Cast<DataRow>()
                    .GroupBy(row => row["TableName"]?.ToString() ?? "")
                    .OrderBy(g => MergeTables.All.Contains(g.Key)
                        && (MergeTables.All[g.Key].TableNameTranslated == GeneralResources.ResText_Journal
                            || MergeTables.All[g.Key].TableNameTranslated == "AsJournalGroup")
                            ? 0 : 1);
                // Shows the patient label only on the first row written for this merge, so each
                // label appears once per block.
                bool isFirstRow = true;

                foreach (IGrouping<string, DataRow> g in tableGroups)
                {
                    string tableNameKey = g.Key;
                    MergeTable mergeTable = MergeTables.All.Contains(tableNameKey)
                        ? MergeTables.All[tableNameKey]
                        : null;

                    // Tables not found in MergeTables.All, or muted for the report, write no row;
                    // if every group is skipped, the check after the loop adds the placeholder row
                    // instead.
                    if (mergeTable == null || mergeTable.MutedForReport)
                    {
                        continue;
                    }

                    if (tableNameKey == "Journal")
                    {
                        // A DBNull status groups under "", which sorts ahead of any other key; for
                        // example, 2 null rows and 3 rows with status "A" produce a blank-status
                        // row with count 2, then a translated "A" row with count 3.
                        foreach (var statusGroup in g.GroupBy(r => r["Status"] != DBNull.Value ? r["Status"].ToString() : "")
                            .OrderBy(sg => sg.Key))
                        {
                            // An empty status is left blank rather than passed to the translator.
                            string statusValue = statusGroup.Key.Length > 0
                                ? MergeHelpers.TranslateJournalStatus(statusGroup.Key)
                                : "";
                            reportData.Rows.Add(
                                isFirstRow ? patientLabel : "",
                                mergeTable.TableNameTranslated,
                                tableNameKey,
                                statusValue,
                                statusGroup.Count());
                            isFirstRow = false;
                        }
                    }
                    else
                    {
                        reportData.Rows.Add(
                            isFirstRow ? patientLabel : "",
                            mergeTable.TableNameTranslated,
                            tableNameKey,
                            "",
                            g.Count());
                        isFirstRow = false;
                    }
                }

                if (isFirstRow)
                {
                    reportData.Rows.Add(patientLabel, "", "", "", 0);
                }
            }

            // Header text is set after binding, because the grid only creates its columns from the
            // DataTable once DataSource is assigned.
            gridReport.DataSource = reportData;
            gridReport.Columns["Patient"].HeaderText = GeneralResources.frmMergePatientsWizard_Patient;
            gridReport.Columns["TableName"].HeaderText = GeneralResources.frmMergePatientsWizard_TableName;
            gridReport.Columns["ActualTableName"].Visible = false;
            gridReport.Columns["Group"].HeaderText = GeneralResources.frmMergePatientsWizard_Group;
            gridReport.Columns["RowsUpdated"].HeaderText = GeneralResources.frmMergePatientsWizard_RowsUpdated;
            gridReport.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False;
        }

        private void btnDownloadReport_Click(object sender, EventArgs e)
        {
            // Fetches each merge's detail again from the data layer rather than reusing the grid's
            // table, which holds only the summarised counts.
            List<DataSet> mergeDetailSets = _mergeIDs
                .Select(id => MergeHistoryDataAccess.GetMergeDetail(id))
                .ToList();

            DataSet reportData = MergeHelpers.BuildMergeReportDataSet(
                mergeDetailSets);
            // The timestamp uses the "G" format, which is the general date plus long time in the
            // current culture.
            rptMergePatients report = new rptMergePatients(reportData,
                DateTime.Now.ToString("G"));

            PrintUI.PrintReport(report, PrintType.PrintOrPreview);
        }

        private void Translate()
        {
            labelTitle.Text = GeneralResources.frmMergePatientsWizard_Page4Title;
            labelReport.Text = GeneralResources.frmMergePatientsWizard_MergeReportLabel;
            btnDownloadReport.Text = GeneralResources.frmMergePatientsWizard_DownloadReport;
            string helpTooltipText = GeneralResources.frmMergePatientsWizard_MergeReportTooltip;
            toolTip.SetToolTip(labelReport, helpTooltipText);
            toolTip.SetToolTip(imageHelp, helpTooltipText);
        }

        /// <summary>
        /// Runs every time visibility changes; the work is done only when the page is shown, and
        /// wiz may be null if no sizable wizard is found above this control.
        /// </summary>
        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            if (!this.Visible)
            {
                return;
            }

            WizardFormSizable wiz = MergeHelpers.GetWizardSizable(this.Parent);
            wiz?.SetNextButtonVisible(false);

            wiz?.SetCancelButtonText(GeneralResources.cmdDone_Text);
        }

        #region Add Designer Methods
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private System.ComponentModel.IContainer components;
        private Label labelReport;
        private OpusDataGridView gridReport;
        private PictureBox imageHelp;
        private OpusButton btnDownloadReport;

        /// <summary>
        /// Each SetChildIndex(…, 0) call moves a control to the front of the z-order, so the last
        /// control set this way, the download button, ends up on top.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlWizard5MergeReport));
            this.labelReport = new System.Windows.Forms.Label();
            this.gridReport = new OPUS.UI.General.OpusDataGridView();
            this.imageHelp = new System.Windows.Forms.PictureBox();
            this.btnDownloadReport = new OPUS.UI.General.OpusButton();
            this.panelHeader.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeaderStatus)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridReport)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.imageHelp)).BeginInit();
            this.SuspendLayout();
            // 
            // labelTitle
            // 
            this.labelTitle.Text = "Merge complete";
            // 
            // labelSubtitle
            // 
            this.labelSubtitle.AutoSize = true;
            this.labelSubtitle.Size = new System.Drawing.Size(48, 13);
            this.labelSubtitle.Text = "summary";
            // 
            // panelHeader
            // 
            this.panelHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelHeader.Size = new System.Drawing.Size(726, 52);
            // 
            // pictureHeader
            // 
            this.pictureHeader.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.pictureHeader.Image = ((System.Drawing.Image)(resources.GetObject("pictureHeader.Image")));
            this.pictureHeader.Location = new System.Drawing.Point(673, 5);
            // 
            // pictureHeaderStatus
            // 
            this.pictureHeaderStatus.Image = global::OPUS.UI.Main.Properties.Resources.green_checkmark;
            this.pictureHeaderStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            // 
            // separatorHeader
            // 
            this.separatorHeader.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.separatorHeader.Location = new System.Drawing.Point(0, 54);
            this.separatorHeader.Size = new System.Drawing.Size(726, 3);
            // 
            // labelReport
            // 
            this.labelReport.AutoSize = true;
            this.labelReport.Location = new System.Drawing.Point(30, 66);
            this.labelReport.Name = "labelReport";
            this.labelReport.Size = new System.Drawing.Size(179, 13);
            this.labelReport.TabIndex = 2;
            this.labelReport.Text = "The following records were updated:";
            // 
            // gridReport
            // 
            this.gridReport.AllowUserToAddRows = false;
            this.gridReport.AllowUserToDeleteRows = false;
            this.gridReport.AllowUserToResizeRows = false;
            this.gridReport.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridReport.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells;
            this.gridReport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridReport.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.gridReport.Location = new System.Drawing.Point(3, 93);
            this.gridReport.Name = "gridReport";
            this.gridReport.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridReport.Size = new System.Drawing.Size(712, 360);
            this.gridReport.TabIndex = 3;
            // 
            // imageHelp
            // 
            this.imageHelp.Image = global::OPUS.UI.Main.Properties.Resources.help_circle;
            this.imageHelp.Location = new System.Drawing.Point(9, 64);
            this.imageHelp.Name = "imageHelp";
            this.imageHelp.Size = new System.Drawing.Size(16, 16);
            this.imageHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.imageHelp.TabIndex = 5;
            this.imageHelp.TabStop = false;
            // 
            // btnDownloadReport
            // 
            this.btnDownloadReport.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnDownloadReport.DockingControl = null;
            this.btnDownloadReport.Enabled = false;
            this.btnDownloadReport.Location = new System.Drawing.Point(565, 60);
            this.btnDownloadReport.Name = "btnDownloadReport";
            this.btnDownloadReport.Size = new System.Drawing.Size(150, 23);
            this.btnDownloadReport.TabIndex = 6;
            this.btnDownloadReport.Text = "Download report";
            this.btnDownloadReport.UseVisualStyleBackColor = true;
            this.btnDownloadReport.Click += new System.EventHandler(this.btnDownloadReport_Click);
            // 
            // ctrlWizard4MergeReport
            // 
            this.Controls.Add(this.btnDownloadReport);
            this.Controls.Add(this.imageHelp);
            this.Controls.Add(this.gridReport);
            this.Controls.Add(this.labelReport);
            this.Name = "ctrlWizard4MergeReport";
            this.Size = new System.Drawing.Size(726, 456);
            this.Controls.SetChildIndex(this.panelHeader, 0);
            this.Controls.SetChildIndex(this.separatorHeader, 0);
            this.Controls.SetChildIndex(this.pictureHeader, 0);
            this.Controls.SetChildIndex(this.labelReport, 0);
            this.Controls.SetChildIndex(this.gridReport, 0);
            this.Controls.SetChildIndex(this.imageHelp, 0);
            this.Controls.SetChildIndex(this.btnDownloadReport, 0);
            this.panelHeader.ResumeLayout(false);
            this.panelHeader.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeaderStatus)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridReport)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.imageHelp)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
