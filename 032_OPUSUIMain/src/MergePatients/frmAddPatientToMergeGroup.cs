// Opened by ctrlWizard1PatientList.btnAdd_Click (new frmAddPatientToMergeGroup(includeAddressProtection), ShowDialog,
// SelectedPatientRow), over the service call made for it that no other screen uses (MainWebService.GetMainActorsBySearchText
// with MainActorSearchRequest: customer number, name prefixes or a birth date). Title text: 067's frmAddPatientToMergeGroup_Title.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic.Entities;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Modal search dialog: the caller shows it, and after an OK result reads SelectedPatientRow,
    /// which holds the DataRow picked from the last search.
    /// </summary>
    internal class frmAddPatientToMergeGroup : frmBase
    {
        /// <summary>
        /// Copied into every search request, so all searches from one dialog use the caller's
        /// address-protection choice.
        /// </summary>
        private readonly bool _includeAddressProtection;
        private TextBox txtSearch;
        private OpusButton btnSearch;
        private OpusDataGridView gridResult;
        private OpusButton btnOK;
        private OpusButton btnCancel;

        public frmAddPatientToMergeGroup(bool includeAddressProtection)
        {
            _includeAddressProtection = includeAddressProtection;
            InitializeComponent();
            Text = OPUS.UI.General.Properties.Resources.frmAddPatientToMergeGroup_Title;
            btnSearch.Text = OPUS.UI.General.Properties.Resources.ResText_Search;
            btnOK.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_AddPatient;
            btnCancel.Text = OPUS.UI.General.Properties.Resources.ResText_Cancel;
        }

        /// <summary>
        /// The patient row chosen in the result list; null until one is chosen.
        /// </summary>
        public DataRow SelectedPatientRow { get; private set; }

        /// <summary>
        /// The trimmed text is sent even when empty. A null result or one with no tables clears the
        /// grid. ActorId and AddressProtection are hidden only in the grid, so they stay in the row
        /// handed back.
        /// </summary>
        private void Search()
        {
            var request = new MainActorSearchRequest { SearchText = txtSearch.Text.Trim(), IncludeAddressProtection = _includeAddressProtection };
            DataSet ds = OpusGlobal.Instance().MainWebService.GetMainActorsBySearchText(request);
            gridResult.DataSource = ds != null && ds.Tables.Count > 0 ? ds.Tables[0] : null;
            if (gridResult.Columns.Contains("ActorId"))
                gridResult.Columns["ActorId"].Visible = false;
            if (gridResult.Columns.Contains("AddressProtection"))
                gridResult.Columns["AddressProtection"].Visible = false;
        }

        private void btnSearch_Click(object sender, EventArgs e)
        {
            Search();
        }

        /// <summary>
        /// With no current row the click does nothing and the dialog stays open.
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            DataRowView view = gridResult.CurrentRow?.DataBoundItem as DataRowView;
            if (view == null)
                return;
            SelectedPatientRow = view.Row;
            DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// Header cells report RowIndex -1, so double-clicking a header does not choose a patient.
        /// </summary>
        private void gridResult_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex >= 0)
                btnOK_Click(sender, e);
        }

        /// <summary>
        /// Enter triggers btnSearch, not btnOK, as the AcceptButton. btnCancel closes the dialog
        /// through its DialogResult and leaves SelectedPatientRow null.
        /// </summary>
        private void InitializeComponent()
        {
            this.txtSearch = new System.Windows.Forms.TextBox();
            this.btnSearch = new OPUS.UI.General.OpusButton();
            this.gridResult = new OPUS.UI.General.OpusDataGridView();
            this.btnOK = new OPUS.UI.General.OpusButton();
            this.btnCancel = new OPUS.UI.General.OpusButton();
            this.SuspendLayout();
            // txtSearch
            this.txtSearch.Location = new System.Drawing.Point(12, 12);
            this.txtSearch.Size = new System.Drawing.Size(420, 20);
            this.txtSearch.TabIndex = 0;
            // btnSearch
            this.btnSearch.Location = new System.Drawing.Point(440, 10);
            this.btnSearch.Size = new System.Drawing.Size(90, 24);
            this.btnSearch.TabIndex = 1;
            this.btnSearch.Click += new System.EventHandler(this.btnSearch_Click);
            // gridResult
            this.gridResult.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.gridResult.AllowUserToAddRows = false;
            this.gridResult.AllowUserToDeleteRows = false;
            this.gridResult.ReadOnly = true;
            this.gridResult.MultiSelect = false;
            this.gridResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridResult.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.gridResult.Location = new System.Drawing.Point(12, 42);
            this.gridResult.Size = new System.Drawing.Size(518, 280);
            this.gridResult.TabIndex = 2;
            this.gridResult.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.gridResult_CellDoubleClick);
            // btnOK
            this.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.btnOK.Location = new System.Drawing.Point(344, 330);
            this.btnOK.Size = new System.Drawing.Size(90, 24);
            this.btnOK.TabIndex = 3;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // btnCancel
            this.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(440, 330);
            this.btnCancel.Size = new System.Drawing.Size(90, 24);
            this.btnCancel.TabIndex = 4;
            // frmAddPatientToMergeGroup
            this.AcceptButton = this.btnSearch;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(542, 366);
            this.Controls.Add(this.txtSearch);
            this.Controls.Add(this.btnSearch);
            this.Controls.Add(this.gridResult);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.btnCancel);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
