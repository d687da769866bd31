/*
 * Loads a set of actors by ID from the main web service into a grid and lets the user tick which
 * ones to merge and which one is primary. It also reports the chosen primary and secondary actor
 * IDs. Init must be called with the IDs before the two selection properties mean anything.
 * Checkbox edits are committed at once, and CellValueChanged then applies the selection rules and
 * recalculates the wizard buttons. In Norway, actors flagged by a second service call get a
 * warning icon column. A button or a double-click makes a row's actor the active customer and
 * opens its reg card or journal.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.VisualStyles;
using OPUS.UI.General.Wizard;

namespace OPUS.UI.Main
{
    public class ctrlWizard2SelectPatients : InteriorWizardPageSizable
    {
        /// <summary>
        /// Names of the unbound columns that Init adds. The painting, formatting and value-changed
        /// handlers compare against these names to tell those columns apart from the data-bound
        /// ones.
        /// </summary>
        private const string COL_MERGE = "colMerge";
        private const string COL_PRIMARY = "colPrimary";
        private const string COL_HELFO = "colHelfo";

        private IContainer components;
        private OPUS.UI.General.OpusDataGridView gridActors;
        private Label labelPatientsToMerge;
        private OPUS.UI.General.OpusButton btnViewPatient;
        private OPUS.UI.General.OpusButton btnJournal;

        /// <summary>
        /// Walks up the parent chain to the hosting wizard form. It returns null while the page is
        /// not yet parented, so callers use ?. and silently skip the button update.
        /// </summary>
        private WizardFormSizable WizardSizable
        {
            get
            {
                for (Control parent = Parent; parent != null; parent = parent.Parent)
                {
                    WizardFormSizable wizard = parent as WizardFormSizable;
                    if (wizard != null)
                        return wizard;
                }
                return null;
            }
        }

        /// <summary>
        /// Actor IDs with a Helfo warning, rebuilt on each Init and filled only when the app
        /// country is Norway. Whether this set is non-empty decides if the Helfo column is added at
        /// all.
        /// </summary>
        private HashSet<int> _helfoWarningIds = new HashSet<int>();

        public ctrlWizard2SelectPatients() : base()
        {
            InitializeComponent();
            // Handlers are attached after InitializeComponent because the grid is created there.
            gridActors.CellValueChanged += gridActors_CellValueChanged;
            gridActors.CurrentCellDirtyStateChanged += gridActors_CurrentCellDirtyStateChanged;
            gridActors.CellDoubleClick += gridActors_CellDoubleClick;
            gridActors.CellPainting += gridActors_CellPainting;
            gridActors.CellFormatting += gridActors_CellFormatting;

            // Replaces the English designer texts with resource strings.
            Translate();
        }

        /// <summary>
        /// Translates labels
        /// </summary>
        private void Translate()
        {
            labelTitle.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Page2Title;
            labelSubtitle.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Page2Subtitle;
            labelPatientsToMerge.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_PatientsToMerge;
            btnViewPatient.Text = OPUS.UI.General.Properties.Resources.ResText_RegCard;
            btnJournal.Text = OPUS.UI.General.Properties.Resources.ResText_Journal;
        }

        /// <summary>
        /// The selected primary ActorID (0 if none selected).
        /// </summary>
        public int MergePrimaryActorId
        {
            get
            {
                // Returns the first row whose Primary cell is true. CellValueChanged clears the
                // other rows whenever one is set, so normally there is at most one. An unset cell
                // has a null value, and Convert.ToBoolean turns that into false.
                foreach (DataGridViewRow row in gridActors.Rows)
                {
                    DataRowView rowView = row.DataBoundItem as DataRowView;
                    if (rowView != null && Convert.ToBoolean(row.Cells[COL_PRIMARY].Value))
                        return Convert.ToInt32(rowView["ActorID"]);
                }
                return 0;
            }
        }

        /// <summary>
        /// ActorIds checked for merge (excludes the primary actor).
        /// </summary>
        public List<int> MergeSecondaryActorIds
        {
            get
            {
                List<int> ids = new List<int>();
                foreach (DataGridViewRow row in gridActors.Rows)
                {
                    DataRowView rowView = row.DataBoundItem as DataRowView;
                    // The primary row is excluded even though it is always ticked for merge. For
                    // example, with A (merge + primary), B (merge) and C (nothing), the result is
                    // [B].
                    if (rowView != null && Convert.ToBoolean(row.Cells[COL_MERGE].Value) && !Convert.ToBoolean(row.Cells[COL_PRIMARY].Value))
                        ids.Add(Convert.ToInt32(rowView["ActorID"]));
                }
                return ids;
            }
        }

        /// <summary>
        /// Loads the actors into the grid and adds merge/primary selection columns
        /// </summary>
        public void Init(List<int> actorIds)
        {
            try
            {
                // A null or empty list returns before touching the grid, so any earlier contents
                // stay.
                if (actorIds == null || actorIds.Count == 0)
                    return;

                var req = new OPUS.BusinessLogic.Entities.MainActorByIdsRequest { ActorIds = actorIds };

                DataSet ds = OPUS.Global.OpusGlobal.Instance().MainWebService.GetMainActorByIds(req);

                // Reset before the lookup so warnings from a previous Init cannot carry over to a
                // new actor set.
                _helfoWarningIds = new HashSet<int>();
                if (OPUS.Global.OpusGlobal.Instance().App.Country == OPUS.Main.OpusCountry.Norway)
                {
                    DataSet helfoDs = OPUS.Global.OpusGlobal.Instance().MainWebService.GetActorIdsWithHelfoWarning(req);
                    if (helfoDs?.Tables["HelfoWarningActors"] != null)
                    {
                        foreach (DataRow helfoRow in helfoDs.Tables["HelfoWarningActors"].Rows)
                            _helfoWarningIds.Add(Convert.ToInt32(helfoRow[0]));
                    }
                }

                gridActors.DataSource = ds != null ? ds.Tables["MainActorForMerge"] : null;

                if (ds != null)
                {
                    // ActorID is kept in the bound table for the selection properties and
                    // handlers, but hidden from view.
                    gridActors.Columns["ActorID"].Visible = false;
                    if (gridActors.Columns.Contains("AddressProtection"))
                        gridActors.Columns["AddressProtection"].Visible = false;
                }

                // Removing columns from an earlier Init keeps repeated calls from stacking
                // duplicates. Merge and Primary are then inserted at positions 0 and 1, and Helfo
                // at 2 only when any warning was found.
                if (gridActors.Columns.Contains(COL_MERGE))
                    gridActors.Columns.Remove(COL_MERGE);
                if (gridActors.Columns.Contains(COL_PRIMARY))
                    gridActors.Columns.Remove(COL_PRIMARY);
                if (gridActors.Columns.Contains(COL_HELFO))
                    gridActors.Columns.Remove(COL_HELFO);

                var mergeColumn = new DataGridViewCheckBoxColumn
                {
                    Name = COL_MERGE,
                    HeaderText = OPUS.UI.General.Properties.Resources.ResText_Merge,
                    Width = 60
                };
                gridActors.Columns.Insert(0, mergeColumn);

                var primaryColumn = new DataGridViewCheckBoxColumn
                {
                    Name = COL_PRIMARY,
                    HeaderText = OPUS.UI.General.Properties.Resources.ResText_Primary,
                    Width = 60
                };
                gridActors.Columns.Insert(1, primaryColumn);

                if (_helfoWarningIds.Count > 0)
                {
                    var helfoColumn = new DataGridViewImageColumn
                    {
                        Name = COL_HELFO,
                        HeaderText = "Helfo",
                        Width = 50,
                        ReadOnly = true,
                        ImageLayout = DataGridViewImageCellLayout.Normal
                    };
                    gridActors.Columns.Insert(2, helfoColumn);
                }

                // Every column except the two checkbox columns is read-only. Setting grid.ReadOnly
                // to false at the end is what lets the checkboxes be edited.
                foreach (DataGridViewColumn c in gridActors.Columns)
                {
                    if (c.Name != COL_MERGE && c.Name != COL_PRIMARY)
                        c.ReadOnly = true;
                }

                // Translate displayed column headers
                TranslateActorColumns(gridActors);

                // Format headers: don't wrap, fit to longest column value
                gridActors.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False;
                // Columns are sized after the headers are translated, so widths fit the translated
                // text as well as the values.
                gridActors.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);

                gridActors.ReadOnly = false;
            }
            catch (Exception ex)
            {
                // Any failure, including a service call, is only traced. The page can be left
                // partly filled, for example with data but without the selection columns.
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// Make the checkbox single click toggle immediately
        /// </summary>
        private void gridActors_CurrentCellDirtyStateChanged(object sender, EventArgs e)
        {
            // A checkbox edit normally commits only when the cell loses focus. Committing here
            // raises CellValueChanged on the click itself, so the rules and the Finish button
            // react at once.
            if (gridActors.CurrentCell is DataGridViewCheckBoxCell)
                gridActors.CommitEdit(DataGridViewDataErrorContexts.Commit);
        }

        /// <summary>
        /// True if the row's actor has a Helfo warning.
        /// </summary>
        private bool IsHelfoWarningRow(DataGridViewRow row)
        {
            DataRowView rowView = row?.DataBoundItem as DataRowView;
            if (rowView == null)
                return false;
            return _helfoWarningIds.Contains(Convert.ToInt32(rowView.Row["ActorID"]));
        }

        /// <summary>
        /// Paints a radio button in the Primary cell instead of a checkbox.
        /// </summary>
        private void gridActors_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            // Header cells have index -1 and keep default painting.
            if (e.RowIndex < 0 || e.ColumnIndex < 0)
                return;
            if (gridActors.Columns[e.ColumnIndex].Name != COL_PRIMARY)
                return;

            // The background is painted, then a radio glyph is centred in the cell. For example, a
            // 60-pixel cell and a 13-pixel glyph give a left offset of (60-13)/2 = 23 with integer
            // division. Handled stops the default checkbox glyph; the cell value is still a plain
            // boolean.
            e.PaintBackground(e.ClipBounds, true);

            RadioButtonState state = Convert.ToBoolean(e.Value) ? RadioButtonState.CheckedNormal : RadioButtonState.UncheckedNormal;
            Size glyphSize = RadioButtonRenderer.GetGlyphSize(e.Graphics, state);
            Point location = new Point(
                e.CellBounds.Left + (e.CellBounds.Width - glyphSize.Width) / 2,
                e.CellBounds.Top + (e.CellBounds.Height - glyphSize.Height) / 2);
            RadioButtonRenderer.DrawRadioButton(e.Graphics, location, state);
            e.Handled = true;
        }

        /// <summary>
        /// Enables radio button behavior for the Primary column
        /// </summary>
        private void gridActors_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0) return;

            string colName = gridActors.Columns[e.ColumnIndex].Name;

            if (colName == COL_MERGE)
            {
                // A primary must also be merged, so unticking Merge clears Primary on that row.
                if (!Convert.ToBoolean(gridActors.Rows[e.RowIndex].Cells[COL_MERGE].Value))
                    gridActors.Rows[e.RowIndex].Cells[COL_PRIMARY].Value = false;
            }
            else if (colName == COL_PRIMARY)
            {
                if (Convert.ToBoolean(gridActors.Rows[e.RowIndex].Cells[COL_PRIMARY].Value))
                {
                    // When at least one row has an SSN, the primary must be such a row. A rejected
                    // choice is reverted and a warning shown. The revert raises this handler again
                    // with false, which changes nothing here.
                    if (AnyRowHasSSN() && !RowHasSSN(gridActors.Rows[e.RowIndex]))
                    {
                        gridActors.Rows[e.RowIndex].Cells[COL_PRIMARY].Value = false;
                        OPUS.UI.General.UserMessage.ShowWarning(this, OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_PrimaryNoSSNWarning);
                    }
                    else
                    {
                        // Choosing a primary also ticks Merge on that row and clears Primary on
                        // every other row. Each of these assignments raises this handler again,
                        // and the false values fall through to the button update.
                        gridActors.Rows[e.RowIndex].Cells[COL_MERGE].Value = true;
                        foreach (DataGridViewRow row in gridActors.Rows)
                        {
                            if (row.Index != e.RowIndex)
                                row.Cells[COL_PRIMARY].Value = false;
                        }
                    }
                }
            }

            // Runs after every change, including the nested ones above, so the buttons always
            // match the final state.
            UpdateWizardButtons();
        }

        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            // Refreshes the wizard buttons from the current ticks each time the page becomes
            // visible.
            if (Visible)
                UpdateWizardButtons();
        }

        /// <summary>
        /// True if any grid row has a non-empty PersonalNo.
        /// </summary>
        private bool AnyRowHasSSN()
        {
            foreach (DataGridViewRow row in gridActors.Rows)
            {
                if (RowHasSSN(row))
                    return true;
            }
            return false;
        }

        /// <summary>
        /// True if the row's DataRowView has a PersonalNo.
        /// </summary>
        private static bool RowHasSSN(DataGridViewRow row)
        {
            DataRowView rowView = row.DataBoundItem as DataRowView;
            if (rowView == null)
                return false;
            // Without a DisplayedPersonalNo column every row counts as having no SSN. AnyRowHasSSN
            // is then false and any row may be chosen as primary.
            if (!rowView.Row.Table.Columns.Contains("DisplayedPersonalNo"))
                return false;

            // Both DisplayedPersonalNo and PersonalNo must be non-blank, and PersonalNo must parse
            // as an Int64. Text with separators, or a number above Int64.MaxValue, counts as no
            // SSN.
            string value = rowView["DisplayedPersonalNo"] as string;
            // The as-casts give null for DBNull or non-string values, and these are treated as
            // blank.
            string pNo   = rowView["PersonalNo"]          as string;

            if (string.IsNullOrWhiteSpace(value) || string.IsNullOrWhiteSpace(pNo))
                return false;

            long x;
            return Int64.TryParse(pNo, out x);
        }

        private void UpdateWizardButtons()
        {
            int checkedCount = 0;
            bool primarySelected = false;
            foreach (DataGridViewRow row in gridActors.Rows)
            {
                if (Convert.ToBoolean(row.Cells[COL_MERGE].Value))
                    checkedCount++;
                if (Convert.ToBoolean(row.Cells[COL_PRIMARY].Value))
                    primarySelected = true;
            }

            // Finish needs at least two merged rows and a primary. The primary is always ticked
            // for merge, so it counts toward the two. For example, primary A plus merge B gives 2
            // and enables Finish; A alone gives 1 and only Cancel and Back.
            if (checkedCount >= 2 && primarySelected)
                WizardSizable?.SetWizardButtons(WizardButton.Cancel | WizardButton.Back | WizardButton.Finish);
            else
                WizardSizable?.SetWizardButtons(WizardButton.Cancel | WizardButton.Back);
        }

        /// <summary>
        /// Shows the Helfo warning icon and colors the text of protected actors.
        /// </summary>
        private void gridActors_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;

            DataRowView rowView = gridActors.Rows[e.RowIndex].DataBoundItem as DataRowView;
            if (rowView == null) return;

            if (gridActors.Columns[e.ColumnIndex].Name == COL_HELFO)
            {
                bool hasWarning = IsHelfoWarningRow(gridActors.Rows[e.RowIndex]);
                // Rows without a warning get a 1x1 empty bitmap instead of null, so the image
                // column draws no default placeholder in them.
                e.Value = hasWarning ? OPUS.UI.General.Properties.Resources.Warning : new Bitmap(1, 1);
                if (hasWarning)
                    gridActors.Rows[e.RowIndex].Cells[e.ColumnIndex].ToolTipText = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_HelfoWarningTooltip;
                // FormattingApplied tells the grid the value is already final and needs no further
                // conversion.
                e.FormattingApplied = true;
                return;
            }

            // In rows that MergeHelpers marks as address-protected, every other column uses its
            // colour for both normal and selected text.
            if (MergeHelpers.IsAddressProtection(rowView.Row))
            {
                e.CellStyle.ForeColor      = MergeHelpers.ADDRESS_PROTECTION;
                e.CellStyle.SelectionForeColor = MergeHelpers.ADDRESS_PROTECTION;
            }
        }

        /// <summary>
        /// Click on the View Patient button
        /// </summary>
        private void btnViewPatient_Click(object sender, EventArgs e)
        {
            // CurrentRow is null when the grid has no rows.
            if (gridActors.CurrentRow == null) return;
            OpenSelectedPatient(gridActors.CurrentRow);
        }

        /// <summary>
        /// Double click on an actor row opens the patient reg card.
        /// </summary>
        /// <param name="sender">The object that sent the event.</param>
        /// <param name="e">Arguments for the event.</param>
        private void gridActors_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0) return;
            OpenSelectedPatient(gridActors.Rows[e.RowIndex]);
        }

        /// <summary>
        /// Opens the journal overview for the currently selected patient.
        /// </summary>
        private void btnJournal_Click(object sender, EventArgs e)
        {
            if (gridActors.CurrentRow == null)
                return;

            DataRowView rowView = gridActors.CurrentRow.DataBoundItem as DataRowView;
            if (rowView == null)
                return;

            // A row whose ActorID is DBNull cannot be opened and is skipped.
            if (rowView["ActorID"] == System.DBNull.Value)
                return;
            int actorId = Convert.ToInt32(rowView["ActorID"]);

            // If switching the active customer is refused, nothing opens. The journal event
            // carries no actor ID and is posted only after the active customer has been switched
            // to this row's actor.
            if (!OPUS.Global.OpusGlobal.Instance().ChangeActiveCustomer(this, actorId, false, false, false))
                return;
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(
                this,
                new OPUS.BusinessLogic.EventArg.OpenView.OpenJournalEventArgs(),
                OPUS.BusinessLogic.Coordinators.MessageQueues.CURRENT_THREAD);

            // Reactivates the form hosting this page after the other view is opened.
            FindForm()?.Activate();
        }

        /// <summary>
        /// Shared by the reg card button and row double-click. It uses the same DBNull and
        /// ChangeActiveCustomer guards as the journal button.
        /// </summary>
        private void OpenSelectedPatient(DataGridViewRow row)
        {
            DataRowView rowView = row.DataBoundItem as DataRowView;
            if (rowView == null)
                return;

            if (rowView["ActorID"] == System.DBNull.Value)
                return;
            int actorId = Convert.ToInt32(rowView["ActorID"]);

            if (!OPUS.Global.OpusGlobal.Instance().ChangeActiveCustomer(this, actorId, false, false, false))
                return;

            OPUS.Global.OpusGlobal.Instance().OpenCustomerRegCardWindow(this, actorId, OPUS.Data.Main.ActorType.Person, true);
            FindForm()?.Activate();
        }

        /// <summary>
        /// Sets localized header text for the actor grid columns
        /// </summary>
        private static void TranslateActorColumns(DataGridView grid)
        {
            // Skips columns missing from the returned table, so a table without one of these
            // columns still gets its other headers translated.
            void Set(string col, string header)
            {
                if (grid.Columns.Contains(col))
                    grid.Columns[col].HeaderText = header;
            }
            Set("CustomerNo",          OPUS.UI.General.Properties.Resources.ResText_CustomerNo);
            Set("FirstName",           OPUS.UI.General.Properties.Resources.ResText_FirstName);
            Set("LastName",            OPUS.UI.General.Properties.Resources.ResText_LastName);
            Set("BirthDate",           OPUS.UI.General.Properties.Resources.ResText_BirthDate);
            Set("PersonalNo",          OPUS.UI.General.Properties.Resources.ResText_PersonalNo);
            Set("DisplayedPersonalNo", OPUS.UI.General.Properties.Resources.ResText_SSN);
            Set("Address1",            OPUS.UI.General.Properties.Resources.ResText_Address + " 1");
            Set("Address2",            OPUS.UI.General.Properties.Resources.ResText_Address + " 2");
            Set("PostalCode",          OPUS.UI.General.Properties.Resources.ResText_PostalCode);
            Set("City",                OPUS.UI.General.Properties.Resources.ResText_City);
            Set("JournalRowsCount",    OPUS.UI.General.Properties.Resources.ResText_JournalRowsCount);
            Set("LastJournalDate",     OPUS.UI.General.Properties.Resources.ResText_LastJournalDate);
            Set("SFM",                 OPUS.UI.General.Properties.Resources.ResText_SFM);
            Set("ClinicName",          OPUS.UI.General.Properties.Resources.ResText_Business);
        }

        /// <summary>
        /// Disposes designer components before the base page cleans up its own.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
                components.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout of the page. The English texts set here are overwritten by Translate in
        /// the constructor.
        /// </summary>
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(ctrlWizard2SelectPatients));
            gridActors = new OPUS.UI.General.OpusDataGridView();
            labelPatientsToMerge = new Label();
            btnViewPatient = new OPUS.UI.General.OpusButton();
            btnJournal = new OPUS.UI.General.OpusButton();
            panelHeader.SuspendLayout();
            ((ISupportInitialize)pictureHeader).BeginInit();
            ((ISupportInitialize)pictureHeaderStatus).BeginInit();
            ((ISupportInitialize)errorProvider).BeginInit();
            ((ISupportInitialize)gridActors).BeginInit();
            SuspendLayout();
            //
            // labelTitle
            //
            labelTitle.Text = "Select patients to merge";
            //
            // labelSubtitle
            //
            labelSubtitle.Size = new Size(376, 26);
            labelSubtitle.Text = "Review the matching patients and confirm the merge.";
            //
            // panelHeader
            //
            panelHeader.Dock = DockStyle.Top;
            panelHeader.Size = new Size(726, 52);
            //
            // pictureHeader
            //
            pictureHeader.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            pictureHeader.Image = (Image)resources.GetObject("m_headerPicture.Image");
            pictureHeader.Location = new Point(673, 5);
            //
            // separatorHeader
            //
            separatorHeader.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            separatorHeader.Location = new Point(0, 54);
            separatorHeader.Size = new Size(726, 3);
            //
            // gridActors
            //
            gridActors.AllowUserToAddRows = false;
            gridActors.AllowUserToDeleteRows = false;
            gridActors.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            gridActors.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells;
            gridActors.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            gridActors.Location = new Point(3, 80);
            gridActors.MultiSelect = false;
            gridActors.Name = "gridActors";
            gridActors.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            gridActors.Size = new Size(629, 373);
            gridActors.TabIndex = 11;
            //
            // labelPatientsToMerge
            //
            labelPatientsToMerge.AutoSize = true;
            labelPatientsToMerge.Location = new Point(6, 62);
            labelPatientsToMerge.Name = "labelPatientsToMerge";
            labelPatientsToMerge.Size = new Size(89, 13);
            labelPatientsToMerge.TabIndex = 10;
            labelPatientsToMerge.Text = "Patients to merge";
            //
            // btnViewPatient
            //
            btnViewPatient.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            btnViewPatient.DockingControl = null;
            btnViewPatient.Location = new Point(638, 80);
            btnViewPatient.Name = "btnViewPatient";
            btnViewPatient.Size = new Size(75, 23);
            btnViewPatient.TabIndex = 12;
            btnViewPatient.Text = "Reg Card";
            btnViewPatient.UseVisualStyleBackColor = true;
            btnViewPatient.Click += btnViewPatient_Click;
            //
            // btnJournal
            //
            btnJournal.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            btnJournal.DockingControl = null;
            btnJournal.Location = new Point(638, 109);
            btnJournal.Name = "btnJournal";
            btnJournal.Size = new Size(75, 23);
            btnJournal.TabIndex = 13;
            btnJournal.Text = "Journal";
            btnJournal.UseVisualStyleBackColor = true;
            btnJournal.Click += btnJournal_Click;
            //
            // ctrlWizard2SelectPatients
            //
            Controls.Add(btnJournal);
            Controls.Add(btnViewPatient);
            Controls.Add(gridActors);
            Controls.Add(labelPatientsToMerge);
            Name = "ctrlWizard2SelectPatients";
            Size = new Size(726, 456);
            Controls.SetChildIndex(panelHeader, 0);
            Controls.SetChildIndex(separatorHeader, 0);
            Controls.SetChildIndex(pictureHeader, 0);
            Controls.SetChildIndex(labelPatientsToMerge, 0);
            Controls.SetChildIndex(gridActors, 0);
            Controls.SetChildIndex(btnViewPatient, 0);
            Controls.SetChildIndex(btnJournal, 0);
            panelHeader.ResumeLayout(false);
            ((ISupportInitialize)pictureHeader).EndInit();
            ((ISupportInitialize)pictureHeaderStatus).EndInit();
            ((ISupportInitialize)errorProvider).EndInit();
            ((ISupportInitialize)gridActors).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
