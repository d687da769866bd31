/*
 * Wizard page that lists, for each secondary patient, the data that would be merged into a chosen
 * primary patient. Init stores the actor IDs and calls LoadPatientSummary. LoadPatientSummary
 * makes two main web service calls: one returns the actor rows and the other returns per-table
 * merge counts. From these it fills the primary patient label, builds an in-memory DataTable and
 * binds it to gridSummary. The CellFormatting handler then colours address-protected rows, and
 * OnVisibleChanged sets the wizard buttons each time the page is shown. Load errors are traced and
 * shown in a message box instead of being thrown.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Entities.MergePatients;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.General.Wizard;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Holds the IDs passed to Init and the label and clinic strings built from them, which callers
    /// read through the public properties after loading.
    /// </summary>
    public class ctrlWizard3ReviewMerge : InteriorWizardPageSizable
    {
        #region Fields

        /// <summary>
        /// Set only by Init, and read again on every LoadPatientSummary call.
        /// </summary>
        private int _primaryActorId;
        /// <summary>
        /// Stored by reference, not copied, so later changes to the caller's list are seen by any
        /// reload.
        /// </summary>
        private List<int> _secondaryActorIds;

        /// <summary>
        /// Stores first name/last name of the primary patient
        /// </summary>
        public string PrimaryPatientLabel => _primaryPatientLabel;

        /// <summary>
        /// Stores first name/last name of the secondary patients
        /// </summary>
        public List<string> SecondaryPatientLabels => _secondaryPatientLabels;

        /// <summary>
        /// Store clinic name of the primary patient
        /// </summary>
        public string PrimaryPatientClinicName => _primaryPatientClinicName;

        /// <summary>
        /// Store clinic name of the secondary patients
        /// </summary>
        public List<string> SecondaryPatientClinicNames => _secondaryPatientClinicNames;


        /// <summary>
        /// Reset at the start of each load. The secondary lists gain entries only for IDs found in
        /// the actor table, so their positions need not line up with _secondaryActorIds.
        /// </summary>
        private string _primaryPatientLabel = "";
        private List<string> _secondaryPatientLabels = new List<string>();

        private string _primaryPatientClinicName = "";
        private List<string> _secondaryPatientClinicNames = new List<string>();

        private System.ComponentModel.IContainer components;
        private Label labelSummary;
        private System.Windows.Forms.Label labelPrimaryPatient;
        private OpusDataGridView gridSummary;

        #endregion

        #region Constructor

        /// <summary>
        /// The handler is attached after InitializeComponent because gridSummary is created there.
        /// Translate then replaces the designer's placeholder texts.
        /// </summary>
        public ctrlWizard3ReviewMerge()
        {
            InitializeComponent();
            gridSummary.CellFormatting += gridSummary_CellFormatting;
            Translate();
        }

        #endregion    

        #region Public Methods

        /// <summary>
        /// Initialize the grid with primary and secondary patient IDs
        /// </summary>
        public void Init(int primaryActorId, List<int> secondaryActorIds)
        {
            // Assigning the IDs first matters because LoadPatientSummary reads only these fields.
            _primaryActorId = primaryActorId;
            _secondaryActorIds = secondaryActorIds;

            LoadPatientSummary();
        }

        #endregion

        #region Private Methods

        private void LoadPatientSummary()
        {
            try
            {
                // Clear labels at start
                _primaryPatientLabel = "";
                // New lists are assigned instead of clearing the old ones, so lists handed out
                // earlier through the properties keep their old contents.
                _secondaryPatientLabels = new List<string>();
                _primaryPatientClinicName = "";
                _secondaryPatientClinicNames = new List<string>();
                // With no secondary IDs the method returns here, leaving the grid's DataSource and
                // labelPrimaryPatient as they were.
                if (_secondaryActorIds == null || _secondaryActorIds.Count == 0)
                    return;

                OpusGlobal opus = OpusGlobal.Instance();


                // The primary ID goes first and the same list is sent in both requests, so both
                // results cover every patient.
                List<int> allActorIds = new List<int> { _primaryActorId };
                allActorIds.AddRange(_secondaryActorIds);

                MainActorByIdsRequest actorRequest = new MainActorByIdsRequest
                {
                    ActorIds = allActorIds
                };
                // A null DataSet or a missing "MainActorForMerge" table yields null, and the page
                // then stays unfilled without any message.
                DataTable resultTable = opus.MainWebService.GetMainActorByIds(actorRequest)?.Tables["MainActorForMerge"];
                if (resultTable == null)
                    return;

                MainActorByIdsRequest request = new MainActorByIdsRequest
                {
                    ActorIds = allActorIds
                };

                // The summary rows are expected to carry ActorID, TableName, Count and, for
                // journal entries, Status.
                DataSet summaryResult = opus.MainWebService.GetMergePatientSummary(request);

                if (summaryResult == null)
                {
                    Trace.WriteLine("ERROR: summaryResult is null from GetMergePatientSummary");
                    return;
                }

                // Diagnostic trace of every returned table and its row count, used when the
                // expected table is missing.
                Trace.WriteLine($"DEBUG: summaryResult has {summaryResult.Tables.Count} tables");
                foreach (DataTable table in summaryResult.Tables)
                {
                    Trace.WriteLine($"  - Table: {table.TableName}, Rows: {table.Rows.Count}");
                }

                DataTable tabSummary = summaryResult?.Tables["MergeSummary"];
                if (tabSummary == null)
                {
                    List<string> tableNames = new List<string>();
                    foreach (DataTable table in summaryResult.Tables)
                    {
                        tableNames.Add(table.TableName);
                    }
                    Trace.WriteLine("ERROR: MergeSummary table not found. Available tables: " + string.Join(", ", tableNames));
                    return;
                }

                Trace.WriteLine($"DEBUG: MergeSummary has {tabSummary.Rows.Count} rows");
                
                // If the primary row is not found, labelPrimaryPatient keeps its previous text and
                // colour.
                DataRow primaryRow = FindPatientRow(resultTable, _primaryActorId);
                if (primaryRow != null)
                {
                    _primaryPatientLabel = MergeHelpers.BuildPatientLabel(primaryRow);
                    // ClinicName is optional in the result; when the column is absent or null, an
                    // empty string is stored.
                    _primaryPatientClinicName = primaryRow.Table.Columns.Contains("ClinicName") ? (primaryRow["ClinicName"]?.ToString() ?? "") : "";
                    labelPrimaryPatient.Text = _primaryPatientLabel;

                    bool isAddressProtected = MergeHelpers.IsAddressProtection(primaryRow);
                    
                    labelPrimaryPatient.ForeColor = isAddressProtected ? MergeHelpers.ADDRESS_PROTECTION : SystemColors.ControlText;
                }

                // ActualTableName keeps the untranslated key, and AddressProtection feeds
                // gridSummary_CellFormatting. Both columns are hidden after binding.
                DataTable gridData = new DataTable();
                gridData.Columns.Add("Patient", typeof(string));
                gridData.Columns.Add("TableName", typeof(string));
                gridData.Columns.Add("ActualTableName", typeof(string));
                gridData.Columns.Add("Group", typeof(string));
                gridData.Columns.Add("Count", typeof(string));
                gridData.Columns.Add("AddressProtection", typeof(byte));

                // Secondary IDs with no actor row are skipped entirely: they get no grid row, no
                // label and no clinic name.
                foreach (int actorId in _secondaryActorIds)
                {
                    DataRow patientRow = FindPatientRow(resultTable, actorId);
                    if (patientRow != null)
                    {
                        string patientLbl = MergeHelpers.BuildPatientLabel(patientRow);
                        _secondaryPatientLabels.Add(patientLbl);
                                                
                        _secondaryPatientClinicNames.Add(patientRow.Table.Columns.Contains("ClinicName") ? (patientRow["ClinicName"]?.ToString() ?? "") : "");

                        // The AddressProtection column must exist in the actor table; DBNull is
                        // treated as 0.
                        byte addressProtection = patientRow["AddressProtection"] != DBNull.Value
                            ? Convert.ToByte(patientRow["AddressProtection"])
                            : (byte)0;

                        // Groups this actor's summary rows by TableName, with a null name becoming
                        // the "" key. The whole summary table is scanned once per secondary
                        // patient.
                        Dictionary<string, List<DataRow>> summaryData = new Dictionary<string, List<DataRow>>();
                        foreach (DataRow src in tabSummary.Rows)
                        {
                            if (Convert.ToInt32(src["ActorID"]) == actorId)
                            {
                                string tbl = src["TableName"]?.ToString() ?? "";
                                if (!summaryData.ContainsKey(tbl))
                                    summaryData[tbl] = new List<DataRow>();
                                summaryData[tbl].Add(src);
                            }
                        }

                        // The patient label is written only on that patient's first grid row, so
                        // later rows show it blank and read as a group.
                        bool isFirstMergeRowPerPatient = true;
                        bool anyRowAdded = false;
                        // OrderBy is stable and sorts journal-like tables (key 0) before all
                        // others (key 1). For keys "X" then "Journal" whose translation is the
                        // journal text, "Journal" comes first and "X" follows.
                        foreach (string tableName in summaryData.Keys.OrderBy(t =>
                        {
                            MergeTable orderTable = MergeTables.All.Contains(t) ? MergeTables.All[t] : null;
                            if (orderTable == null)
                                return 1;
                            return orderTable.TableNameTranslated == OPUS.UI.General.Properties.Resources.ResText_Journal
                                || orderTable.TableNameTranslated == "AsJournalGroup" ? 0 : 1;
                        }))
                        {
                            // Tables unknown to MergeTables, or marked MutedForReport, produce no
                            // rows.
                            MergeTable mergeTable = MergeTables.All.Contains(tableName) ? MergeTables.All[tableName] : null;
                            if (mergeTable == null || mergeTable.MutedForReport)
                                continue;
                            foreach (DataRow row in summaryData[tableName])
                            {
                                // A DBNull Count throws here, and the exception is handled by the
                                // catch below.
                                int count = Convert.ToInt32(row["Count"]);
                                if (count == 0) // if the count is zero then there is nothing to merge
                                    continue;

                                string displayedPatientLbl = isFirstMergeRowPerPatient ? patientLbl : "";
                                string displayedTableName = mergeTable.TableNameTranslated;
                                string displayedGroup;
                                // A table translated as "AsJournalGroup" is displayed as Journal,
                                // and its raw key goes into the Group column.
                                if (displayedTableName == "AsJournalGroup")
                                {
                                    displayedTableName = OPUS.UI.General.Properties.Resources.ResText_Journal;
                                    displayedGroup = tableName;
                                }
                                else if (tableName == "Journal")
                                {
                                    // For the plain "Journal" table, Group shows the translated
                                    // status, or stays blank when Status is null.
                                    displayedGroup = row["Status"] != DBNull.Value
                                        ? MergeHelpers.TranslateJournalStatus(row["Status"].ToString())
                                        : "";
                                }
                                else
                                    displayedGroup = "";

                                // Count is stored as text because the Count column was declared as
                                // string.
                                gridData.Rows.Add(displayedPatientLbl, displayedTableName, tableName, displayedGroup, count.ToString(), addressProtection);
                                isFirstMergeRowPerPatient = false;
                                anyRowAdded = true;
                            }
                        }

                        // Also reached when every table for the patient was muted, unknown or had
                        // a zero count.
                        if (!anyRowAdded)
                        {
                            // patient has no merge data, but still should be shown in the merge table (i.e. disposables)
                            gridData.Rows.Add(patientLbl, "", "", "", "", addressProtection);
                        }
                    }
                }

                // Binding auto-generates columns from gridData, so the name lookups below rely on
                // it being set first.
                gridSummary.DataSource = gridData;

                gridSummary.Columns["AddressProtection"].Visible = false;
                gridSummary.Columns["ActualTableName"].Visible = false;
                gridSummary.Columns["Patient"].HeaderText = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Patient;
                gridSummary.Columns["TableName"].HeaderText = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_TableName;
                gridSummary.Columns["Group"].HeaderText = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Group;
                gridSummary.Columns["Count"].HeaderText = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Count;
            }
            catch (Exception ex)
            {
                Trace.WriteLine($"Exception in LoadPatientSummary: {ex.Message}\n{ex.StackTrace}");
                MessageBox.Show($"Error loading merge summary:\n{ex.Message}", "Error", 
                MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Each time the page becomes visible, it sets the buttons on the parent wizard. If
        /// GetWizardSizable finds no wizard, nothing happens.
        /// </summary>
        protected override void OnVisibleChanged(EventArgs e)
        {
                base.OnVisibleChanged(e);
                if (Visible)
                {
                        MergeHelpers.GetWizardSizable(this.Parent)?.SetWizardButtons((WizardButton)11);
                }
        }
        /// <summary>
        /// Linear scan that returns the first row with a matching ActorID, or null when none
        /// matches. A DBNull ActorID makes Convert.ToInt32 throw.
        /// </summary>
        private static DataRow FindPatientRow(DataTable table, int actorId)
        {
            foreach (DataRow row in table.Rows)
            {
                if (Convert.ToInt32(row["ActorID"]) == actorId)
                    return row;
            }
            return null;
        }

        /// <summary>
        /// The header row has index -1 and is skipped. The bound DataRowView gives the gridData
        /// row, including its hidden AddressProtection value.
        /// </summary>
        private void gridSummary_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0) return;

            DataRowView rv = gridSummary.Rows[e.RowIndex].DataBoundItem as DataRowView;
            if (rv == null) return;

            // Every cell in a protected row is coloured, and the selection colour too, so the
            // marking stays visible when the row is selected.
            if (MergeHelpers.IsAddressProtection(rv.Row))
            {
                e.CellStyle.ForeColor = MergeHelpers.ADDRESS_PROTECTION;
                e.CellStyle.SelectionForeColor = MergeHelpers.ADDRESS_PROTECTION;
            }
        }

        /// <summary>
        /// Overwrites the designer's English texts with resource strings. labelTitle and
        /// labelSubtitle come from the base page.
        /// </summary>
        private void Translate()
        {
            labelTitle.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Page3Title;
            labelSubtitle.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Page3Subtitle;
            labelSummary.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_PatientSummaryLabel;
        }

        #endregion

        #region Component Designer generated code

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Standard designer cleanup: components is disposed only on an explicit Dispose, then
            // the base control releases its own resources.
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlWizard3ReviewMerge));
            this.gridSummary = new OPUS.UI.General.OpusDataGridView();
            this.labelPrimaryPatient = new System.Windows.Forms.Label();
            this.labelSummary = new System.Windows.Forms.Label();
            this.panelHeader.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeaderStatus)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridSummary)).BeginInit();
            this.SuspendLayout();
            // 
            // labelTitle
            // 
            this.labelTitle.Text = "Review Merge";
            // 
            // labelSubtitle
            // 
            this.labelSubtitle.Size = new System.Drawing.Size(616, 26);
            this.labelSubtitle.Text = "Review selected patients and resolve any issues before merging.";
            // 
            // panelHeader
            // 
            this.panelHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelHeader.Size = new System.Drawing.Size(726, 52);
            // 
            // pictureHeader
            // 
            this.pictureHeader.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.pictureHeader.Image = ((System.Drawing.Image)(resources.GetObject("m_headerPicture.Image")));
            this.pictureHeader.Location = new System.Drawing.Point(673, 5);
            // 
            // separatorHeader
            // 
            this.separatorHeader.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.separatorHeader.Location = new System.Drawing.Point(0, 54);
            this.separatorHeader.Size = new System.Drawing.Size(726, 3);
            // 
            // gridSummary
            // 
            this.gridSummary.AllowUserToAddRows = false;
            this.gridSummary.AllowUserToDeleteRows = false;
            this.gridSummary.AllowUserToResizeRows = false;
            this.gridSummary.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridSummary.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells;
            this.gridSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridSummary.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.gridSummary.Location = new System.Drawing.Point(3, 102);
            this.gridSummary.Name = "gridSummary";
            this.gridSummary.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridSummary.Size = new System.Drawing.Size(712, 341);
            this.gridSummary.TabIndex = 1;
            // 
            // labelPrimaryPatient
            // 
            this.labelPrimaryPatient.AutoSize = true;
            this.labelPrimaryPatient.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point);
            this.labelPrimaryPatient.Location = new System.Drawing.Point(6, 80);
            this.labelPrimaryPatient.Name = "labelPrimaryPatient";
            this.labelPrimaryPatient.Size = new System.Drawing.Size(92, 13);
            this.labelPrimaryPatient.TabIndex = 3;
            this.labelPrimaryPatient.Text = "Primary Patient";
            // 
            // labelSummary
            // 
            this.labelSummary.AutoSize = true;
            this.labelSummary.Location = new System.Drawing.Point(6, 60);
            this.labelSummary.Name = "labelSummary";
            this.labelSummary.Size = new System.Drawing.Size(342, 13);
            this.labelSummary.TabIndex = 0;
            this.labelSummary.Text = "Patients data shown below will be merged with the primary patient data:";
            // 
            // ctrlWizard3ReviewMerge
            // 
            this.Controls.Add(this.labelSummary);
            this.Controls.Add(this.labelPrimaryPatient);
            this.Controls.Add(this.gridSummary);
            this.Name = "ctrlWizard3ReviewMerge";
            this.Size = new System.Drawing.Size(726, 456);
            this.Controls.SetChildIndex(this.panelHeader, 0);
            this.Controls.SetChildIndex(this.separatorHeader, 0);
            this.Controls.SetChildIndex(this.pictureHeader, 0);
            this.Controls.SetChildIndex(this.gridSummary, 0);
            this.Controls.SetChildIndex(this.labelPrimaryPatient, 0);
            this.Controls.SetChildIndex(this.labelSummary, 0);
            this.panelHeader.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeaderStatus)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridSummary)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}
