/*
 * Lets the user look up recorded patient merges and print a report for one of them. The
 * constructor loads events with an empty search text, and both btnSearch_Click and Enter in the
 * search box reload with the trimmed text. Each time, LoadMergeEvents rebinds the grid to a new
 * table sorted newest first. Selecting a row enables Print, and btnPrint_Click reads that row's
 * hidden MergeID, fetches its detail and hands a report built from it to PrintUI. Errors from
 * loading or printing go to the base form's HandleError.
 */
using System.Data;
using System.Windows.Forms;

namespace OPUS.UI.Main.MergePatients
{
    public class frmPrintMergeReport : OPUS.UI.General.frmBase
    {
        private System.ComponentModel.IContainer components;
        private Label lblSearchLabel;
        private OPUS.UI.General.OpusTextBox txtSearch;
        private OPUS.UI.General.OpusButton btnSearch;
        private OPUS.UI.General.OpusButton btnPrint;
        private OPUS.UI.General.OpusButton btnClose;
        private OPUS.UI.General.OpusDataGridView gridEvents;
        private DataGridViewTextBoxColumn colMergeDate;
        private DataGridViewTextBoxColumn colPrimaryPatient;
        private DataGridViewTextBoxColumn colSecondaryPatient;

        /// <summary>
        /// Translate must run after InitializeComponent because it writes to the controls created
        /// there.
        /// </summary>
        public frmPrintMergeReport()
        {
            InitializeComponent();
            Translate();
            LoadMergeEvents("");
        }

        public override void Translate()
        {
            Text = OPUS.UI.General.Properties.Resources.frmPrintMergeReport_Text;
            lblSearchLabel.Text = OPUS.UI.General.Properties.Resources.frmPrintMergeReport_SearchLabel;
            btnSearch.Text = OPUS.UI.General.Properties.Resources.frmPrintMergeReport_Search;
            btnPrint.Text = OPUS.UI.General.Properties.Resources.frmPrintMergeReport_Print;
            btnClose.Text = OPUS.UI.Main.Properties.Resources.ResText_Close;
            colMergeDate.HeaderText = OPUS.UI.General.Properties.Resources.frmPrintMergeReport_ColDate;
            colPrimaryPatient.HeaderText = OPUS.UI.General.Properties.Resources.frmPrintMergeReport_ColPrimary;
            colSecondaryPatient.HeaderText = OPUS.UI.General.Properties.Resources.frmPrintMergeReport_ColSecondary;
        }

        /// <summary>
        /// No message is shown when an empty search finds nothing, so opening the form with no
        /// results stays silent; the grid is cleared in either case.
        /// </summary>
        private void LoadMergeEvents(string searchText)
        {
            try
            {
                var dsEvents = OPUS.BusinessLogic.Controllers.MergeHistoryDataAccess.SearchMergeEvents(searchText);
                if (dsEvents.Tables.Count == 0 || dsEvents.Tables[0].Rows.Count == 0)
                {
                    if (searchText.Length > 0)
                    {
                        MessageBox.Show(OPUS.UI.General.Properties.Resources.frmPrintMergeReport_NoEventsFound, Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                    gridEvents.DataSource = null;
                    return;
                }

                // A new table is built so each patient appears as one combined label. Its column
                // names match the DataPropertyName values of the designer columns.
                var dtEvents = new DataTable();
                dtEvents.Columns.Add("MergeID", typeof(int));
                dtEvents.Columns.Add("MergeDate", typeof(System.DateTime));
                dtEvents.Columns.Add("PrimaryPatient", typeof(string));
                dtEvents.Columns.Add("SecondaryPatient", typeof(string));

                foreach (DataRow row in dsEvents.Tables[0].Rows)
                {
                    var primaryPatient = MergeHelpers.BuildPatientLabel(row);
                    // Trim drops the separating space when one of the two values is empty, e.g.
                    // number "123" with an empty name gives "123".
                    var secondaryPatient = $"{row["PatientNumber"]} {row["PatientName"]}".Trim();
                    dtEvents.Rows.Add(row["MergeID"], row["MergeDate"], primaryPatient, secondaryPatient);
                }
                // The grid is bound to this sorted view, not to the table itself.
                dtEvents.DefaultView.Sort = "MergeDate DESC";

                gridEvents.DataSource = dtEvents.DefaultView;
                // MergeID is not among the designer columns; it is hidden in the grid, but
                // btnPrint_Click still reads its cell.
                gridEvents.Columns["MergeID"].Visible = false;
            }
            catch (System.Exception ex)
            {
                HandleError(ex);
            }
        }

        private void btnSearch_Click(object sender, System.EventArgs e)
        {
            LoadMergeEvents(txtSearch.Text.Trim());
        }

        /// <summary>
        /// Print starts disabled in the designer and then follows the selection; MultiSelect is
        /// off, so at most one row is selected.
        /// </summary>
        private void gridEvents_SelectionChanged(object sender, System.EventArgs e)
        {
            btnPrint.Enabled = gridEvents.SelectedRows.Count > 0;
        }

        private void btnPrint_Click(object sender, System.EventArgs e)
        {
            // Guards against a click with no selection, since the code below reads
            // SelectedRows[0].
            if (gridEvents.SelectedRows.Count == 0)
            {
                return;
            }
            try
            {
                var mergeId = System.Convert.ToInt32(gridEvents.SelectedRows[0].Cells["MergeID"].Value);
                // The date is read through the designer column colMergeDate and passed to the
                // report formatted with "G", the current culture's general date and long time
                // pattern.
                var mergeDate = System.Convert.ToDateTime(gridEvents.SelectedRows[0].Cells["colMergeDate"].Value);
                var dsDetail = OPUS.BusinessLogic.Controllers.MergeHistoryDataAccess.GetMergeDetail(mergeId);
                // BuildMergeReportDataSet takes a list, so the single event's detail is wrapped in
                // a one-element list.
                var reportData = MergeHelpers.BuildMergeReportDataSet(new System.Collections.Generic.List<DataSet> { dsDetail });
                OPUS.UI.General.PrintUI.PrintReport(new rptMergePatients(reportData, mergeDate.ToString("G")), OPUS.UI.General.PrintType.None);
            }
            catch (System.Exception ex)
            {
                HandleError(ex);
            }
        }

        private void btnClose_Click(object sender, System.EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Pressing Enter in the search box runs the same search as the button.
        /// </summary>
        private void txtSearch_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                btnSearch_Click(sender, e);
            }
        }

        #region Designer
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.lblSearchLabel = new System.Windows.Forms.Label();
            this.txtSearch = new OPUS.UI.General.OpusTextBox();
            this.btnSearch = new OPUS.UI.General.OpusButton();
            this.btnPrint = new OPUS.UI.General.OpusButton();
            this.btnClose = new OPUS.UI.General.OpusButton();
            this.gridEvents = new OPUS.UI.General.OpusDataGridView();
            this.colMergeDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPrimaryPatient = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSecondaryPatient = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridEvents)).BeginInit();
            this.SuspendLayout();

            this.lblSearchLabel.AutoSize = true;
            this.lblSearchLabel.Location = new System.Drawing.Point(12, 15);
            this.lblSearchLabel.Name = "lblSearchLabel";
            this.lblSearchLabel.Size = new System.Drawing.Size(43, 13);
            this.lblSearchLabel.TabIndex = 0;
            this.lblSearchLabel.Text = "Patient:";

            this.errorProvider.SetAllowEmpty(this.txtSearch, true);
            this.errorProvider.SetFieldType(this.txtSearch, OPUS.UI.General.FieldType.None);
            this.txtSearch.Location = new System.Drawing.Point(100, 12);
            this.errorProvider.SetMaxSize(this.txtSearch, 0);
            this.errorProvider.SetMinSize(this.txtSearch, 0);
            this.txtSearch.Name = "txtSearch";
            this.txtSearch.Size = new System.Drawing.Size(250, 20);
            this.txtSearch.TabIndex = 1;
            this.txtSearch.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtSearch_KeyDown);

            this.btnSearch.DockingControl = null;
            this.btnSearch.Location = new System.Drawing.Point(360, 10);
            this.btnSearch.Name = "btnSearch";
            this.btnSearch.Size = new System.Drawing.Size(75, 23);
            this.btnSearch.TabIndex = 2;
            this.btnSearch.Text = "Search";
            this.btnSearch.Click += new System.EventHandler(this.btnSearch_Click);

            this.btnPrint.DockingControl = null;
            this.btnPrint.Enabled = false;
            this.btnPrint.Location = new System.Drawing.Point(445, 10);
            this.btnPrint.Name = "btnPrint";
            this.btnPrint.Size = new System.Drawing.Size(75, 23);
            this.btnPrint.TabIndex = 3;
            this.btnPrint.Text = "Print";
            this.btnPrint.Click += new System.EventHandler(this.btnPrint_Click);

            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(690, 453);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 23);
            this.btnClose.TabIndex = 4;
            this.btnClose.Text = "Close";
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);

            this.gridEvents.AllowUserToAddRows = false;
            this.gridEvents.AllowUserToDeleteRows = false;
            this.gridEvents.AllowUserToResizeRows = false;
            this.gridEvents.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.gridEvents.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { this.colMergeDate, this.colPrimaryPatient, this.colSecondaryPatient });
            this.gridEvents.Location = new System.Drawing.Point(12, 42);
            this.gridEvents.MultiSelect = false;
            this.gridEvents.Name = "gridEvents";
            this.gridEvents.ReadOnly = true;
            this.gridEvents.RowHeadersVisible = false;
            this.gridEvents.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridEvents.Size = new System.Drawing.Size(753, 405);
            this.gridEvents.TabIndex = 5;
            this.gridEvents.SelectionChanged += new System.EventHandler(this.gridEvents_SelectionChanged);

            this.colMergeDate.DataPropertyName = "MergeDate";
            this.colMergeDate.HeaderText = "Date";
            this.colMergeDate.Name = "colMergeDate";
            this.colMergeDate.ReadOnly = true;
            this.colMergeDate.Width = 130;

            this.colPrimaryPatient.DataPropertyName = "PrimaryPatient";
            this.colPrimaryPatient.HeaderText = "Primary Patient";
            this.colPrimaryPatient.Name = "colPrimaryPatient";
            this.colPrimaryPatient.ReadOnly = true;
            this.colPrimaryPatient.Width = 200;

            this.colSecondaryPatient.DataPropertyName = "SecondaryPatient";
            this.colSecondaryPatient.HeaderText = "Secondary Patient";
            this.colSecondaryPatient.Name = "colSecondaryPatient";
            this.colSecondaryPatient.ReadOnly = true;
            this.colSecondaryPatient.Width = 200;

            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.ClientSize = new System.Drawing.Size(777, 485);
            this.Controls.Add(this.lblSearchLabel);
            this.Controls.Add(this.txtSearch);
            this.Controls.Add(this.btnSearch);
            this.Controls.Add(this.btnPrint);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.gridEvents);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(600, 400);
            this.Name = "frmPrintMergeReport";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Print Merge Report";

            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridEvents)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion
    }
}
