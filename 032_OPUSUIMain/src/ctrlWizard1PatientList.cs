/*
 * A wizard page on which the user picks a group of patient records to merge. The left grid lists
 * duplicate groups from the PatientsDuplicates data set, and a name or birth-date search narrows
 * it through a DataView RowFilter. Clicking a group asks the main web service for that group's
 * patients and binds them to the right grid. The user can then add patients through a dialog,
 * remove selected ones or clear all of them, and SelectedActorIds reads back whatever the right
 * grid holds. Init needs PatientsDuplicates set first, and the wizard offers Finish only while the
 * right grid has rows, otherwise Cancel.
 */
using System;
using System.Data;
using System.Linq;
using System.ComponentModel;
using System.Diagnostics;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using OPUS.UI.General.Wizard;
using OPUS.Global;
using OPUS.UI.General;
using System.Drawing;
using OPUS.BusinessLogic.Entities;

namespace OPUS.UI.Main
{
    public class ctrlWizard1PatientList : InteriorWizardPageSizable
    {
        /// <summary>
        /// Win32 edit-control message that sets the grey placeholder (cue banner) text of a
        /// TextBox; it can only be sent once the box has a native handle.
        /// </summary>
        private const int EM_SETCUEBANNER = 0x1501;

        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Left grid, bound to the DefaultView of the "PatientsDuplicates" table, so setting that
        /// view's RowFilter changes the rows it shows.
        /// </summary>
        private OpusDataGridView gridDuplicates;
        /// <summary>
        /// Right grid; every reader (SelectedActorIds, remove, clear, button update) casts its
        /// DataSource to DataTable, so it must be bound to a table or null, never to a view.
        /// </summary>
        private OpusDataGridView gridPatients;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.Label labelDuplicatesGroups;
        private System.Windows.Forms.Label labelPatientsGroup;
        private OpusCheckBox chkAddressProtection;
        private System.Windows.Forms.LinkLabel linkLabelHowOpusFindMatches;
        private System.Windows.Forms.TextBox txtSearchDuplicates;
        private OpusButton btnClear;
        private OpusButton btnRemove;
        private OpusButton btnAdd;

        /// <summary>
        /// Unicode marshalling makes the string lParam reach the control as the wide string
        /// EM_SETCUEBANNER expects.
        /// </summary>
        [DllImport("user32.dll", CharSet = CharSet.Unicode)]
        private static extern IntPtr SendMessage(IntPtr hWnd, int msg, int wParam, string lParam);

        /// <summary>
        /// Index in gridDuplicates of the row whose patients are loaded in gridPatients; -1 means
        /// none, so the next click on any row loads.
        /// </summary>
        private int _lastLoadedRowIndex = -1;

        public ctrlWizard1PatientList()
        {
            InitializeComponent();
            gridDuplicates.CellPainting += gridDuplicates_CellPainting;
            // Sorting moves rows, so the stored index would point at a different group; resetting
            // forces the next click to load.
            gridDuplicates.Sorted += (s, e) => _lastLoadedRowIndex = -1;
            gridDuplicates.CellFormatting += gridDuplicates_CellFormatting;
            gridPatients.CellFormatting += gridPatients_CellFormatting;
            chkAddressProtection.CheckedChanged += chkAddressProtection_CheckedChanged;

            // The handle does not exist yet in the constructor, and a recreated handle loses the
            // banner, so it is reapplied on every HandleCreated; wParam 1 keeps the banner shown
            // while the box has focus.
            txtSearchDuplicates.HandleCreated += (s, e) =>
            {
                _ = SendMessage(
                    txtSearchDuplicates.Handle,
                    EM_SETCUEBANNER,
                    1,
                    OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_SearchSuggestedDuplicates);
            };
            // Runs after InitializeComponent because it writes to the controls it creates,
            // replacing the designer's fixed English texts.
            Translate();
        }

        // ===== Properties =====
        public DataSet PatientsDuplicates { get; set; }

        /// <summary>
        /// Walks the bound table in row order and skips null ActorIds; returns an empty list when
        /// nothing is bound, for example before any group is clicked or after a reload.
        /// </summary>
        public List<int> SelectedActorIds
        {
            get
            {
                List<int> result = new List<int>();
                DataTable dt = gridPatients.DataSource as DataTable;
                if (dt == null)
                    return result;
                foreach (DataRow row in dt.Rows)
                {
                    if (row["ActorId"] != DBNull.Value)
                        result.Add(Convert.ToInt32(row["ActorId"]));
                }
                return result;
            }
        }

        /// <summary>
        /// Hide, SetHeader and SetWeight do nothing when the column is absent, so formatting
        /// tolerates result sets without a given column.
        /// </summary>
        private void Hide(DataGridView grid, string col)
        {
            if (grid.Columns.Contains(col))
                grid.Columns[col].Visible = false;
        }

        private void SetHeader(DataGridView grid, string col, string header)
        {
            if (grid.Columns.Contains(col))
                grid.Columns[col].HeaderText = header;
        }

        /// <summary>
        /// In Fill mode FillWeight is a share, not pixels: two visible columns weighted 30 and 20
        /// split the width 60/40.
        /// </summary>
        private void SetWeight(DataGridView grid, string col, int weight)
        {
            if (grid.Columns.Contains(col))
                grid.Columns[col].FillWeight = weight;
        }

        /// <summary>
        /// Needs PatientsDuplicates with a "PatientsDuplicates" table. Clearing the search box
        /// first raises TextChanged only if it held text, which drops the filter and unloads
        /// gridPatients. Rebinding regenerates auto columns, so hiding and headers are applied
        /// after the DataSource is set.
        /// </summary>
        public void Init()
        {
            txtSearchDuplicates.Text = string.Empty;
            DataTable dt = PatientsDuplicates.Tables["PatientsDuplicates"];
            // The compact birth-date column must exist before any RowFilter names it; it is hidden
            // right after binding.
            AddBirthDateStrColumn(dt);
            gridDuplicates.DataSource = dt.DefaultView;

            Hide(gridDuplicates, "FNSND");
            Hide(gridDuplicates, "LNSND");
            Hide(gridDuplicates, "AddressProtection");
            Hide(gridDuplicates, "BirthDateStrCompact");
            SetHeader(gridDuplicates, "FirstName", OPUS.UI.General.Properties.Resources.ResText_FirstName);
            SetWeight(gridDuplicates, "FirstName", 30);
            SetHeader(gridDuplicates, "LastName", OPUS.UI.General.Properties.Resources.ResText_LastName);
            SetWeight(gridDuplicates, "LastName", 30);
            SetHeader(gridDuplicates, "BirthDate", OPUS.UI.General.Properties.Resources.ResText_BirthDate);
            SetWeight(gridDuplicates, "BirthDate", 20);
            SetHeader(gridDuplicates, "PersonalNo", OPUS.UI.General.Properties.Resources.ResText_PersonalNo);
            SetWeight(gridDuplicates, "PersonalNo", 20);
            SetHeader(gridDuplicates, "Score", OPUS.UI.General.Properties.Resources.ResText_Score);
            SetWeight(gridDuplicates, "Score", 20);
            // The protected-records checkbox is shown only to users with the View_Protected
            // permission on patient merging.
            chkAddressProtection.Visible = OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.UIPatientRegistrationMergePatient, OPUS.Main.Permission.View_Protected);
            UpdateWizardButtons();
        }

        // ===== Events =====
        protected override void OnVisibleChanged(EventArgs e)
        {
            // The page may have no wizard parent when Init runs, so the buttons are set again each
            // time the page becomes visible.
            base.OnVisibleChanged(e);
            if (Visible)
                UpdateWizardButtons();
        }

        private void UpdateWizardButtons()
        {
            // The null-conditional calls turn both updates into no-ops when no wizard is found for
            // the parent.
            WizardFormSizable wizard = MergeHelpers.GetWizardSizable(this.Parent);
            wizard?.SetBackButtonVisible(false);
            // A lifted comparison of a null count with 0 is false, so an unbound grid counts as
            // empty and gives Cancel.
            bool hasRows = (gridPatients.DataSource as DataTable)?.Rows.Count > 0;
            wizard?.SetWizardButtons(hasRows ? WizardButton.Finish : WizardButton.Cancel);
        }

        /// <summary>
        /// Returns the base result; any exception goes to HandleError and the page reports failure
        /// instead of throwing.
        /// </summary>
        public override bool OnSetActive()
        {
            bool bSuccess = false;
            try
            {
                if (base.OnSetActive())
                {
                    bSuccess = true;
                }
                else
                {
                    bSuccess = false;
                }
            }
            catch (Exception exc)
            {
                base.HandleError(exc);
                bSuccess = false;
            }
            return bSuccess;
        }

        /// <summary>
        /// Any exception is only written to trace output and swallowed, so construction continues
        /// with the designer texts for whatever was not set.
        /// </summary>
        private void Translate()
        {
            try
            {
                labelTitle.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Page1Title;
                labelSubtitle.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Page1Subtitle;
                labelDuplicatesGroups.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_PatientDuplicatesGroups;
                labelPatientsGroup.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_PatientsGroup;
                chkAddressProtection.Text = OPUS.UI.Main.Properties.Resources.frmSearch_cboAddressProtection;
                linkLabelHowOpusFindMatches.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_HowDoesOpusFindMatches;
                btnClear.Text = OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Clear;
                ToolTip toolTip = new ToolTip();
                toolTip.SetToolTip(btnAdd, OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_AddPatient);
                toolTip.SetToolTip(btnRemove, OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_RemovePatient);
            }
            catch (Exception exp)
            {
                Trace.WriteLine("Exception: " + exp.Message);
            }
        }

        /// <summary>
        /// Colours the whole row when the record is address-protected, then for the Score column
        /// only swaps the raw score code for localized text. An unknown code returns before
        /// FormattingApplied is set and so shows unchanged. The cast assumes rows are bound through
        /// a DataView.
        /// </summary>
        private void gridDuplicates_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0)
                return;
            if (MergeHelpers.IsAddressProtection(((DataRowView)gridDuplicates.Rows[e.RowIndex].DataBoundItem).Row))
            {
                e.CellStyle.ForeColor = MergeHelpers.ADDRESS_PROTECTION;
                e.CellStyle.SelectionForeColor = MergeHelpers.ADDRESS_PROTECTION;
            }
            if (gridDuplicates.Columns[e.ColumnIndex].Name != "Score")
                return;
            switch (e.Value as string)
            {
                case "High":
                    e.Value = OPUS.UI.General.Properties.Resources.ScoreValue_High;
                    break;
                case "High-SSN":
                    e.Value = OPUS.UI.General.Properties.Resources.ScoreValue_HighSSN;
                    break;
                case "Medium":
                    e.Value = OPUS.UI.General.Properties.Resources.ScoreValue_Medium;
                    break;
                case "Low":
                    e.Value = OPUS.UI.General.Properties.Resources.ScoreValue_Low;
                    break;
                default:
                    return;
            }
            e.FormattingApplied = true;
        }

        /// <summary>
        /// Highlights in light blue the cells that the row's score marks as the matching fields, so
        /// the user can see why records were grouped. Selected cells keep the normal selection
        /// colours. The fill is inset by one pixel to leave grid lines visible, and Handled stops
        /// the default painting over it.
        /// </summary>
        private void gridDuplicates_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0)
                return;
            string colName = gridDuplicates.Columns[e.ColumnIndex].Name;
            if (colName != "FirstName" && colName != "LastName" &&
                colName != "BirthDate" && colName != "PersonalNo")
                return;
            DataRowView rowView = gridDuplicates.Rows[e.RowIndex].DataBoundItem as DataRowView;
            if (rowView == null)
                return;
            if (!IsGroupingColumn(rowView["Score"] as string, colName))
                return;
            if ((e.State & DataGridViewElementStates.Selected) != 0)
                return;
            e.PaintBackground(e.ClipBounds, false);
            using (SolidBrush bgBrush = new SolidBrush(Color.FromArgb(192, 239, 255)))
                e.Graphics.FillRectangle(bgBrush, Rectangle.Inflate(e.CellBounds, -1, -1));
            e.PaintContent(e.ClipBounds);
            e.Handled = true;
        }

        /// <summary>
        /// High marks all four fields; High-SSN only PersonalNo; Medium FirstName, LastName and
        /// BirthDate; Low only the two names; null or any other score none. Example: a "Medium" row
        /// asked about "BirthDate" returns true.
        /// </summary>
        private static bool IsGroupingColumn(string score, string columnName)
        {
            switch (score)
            {
                case "High":
                    return true;
                case "High-SSN":
                    return columnName == "PersonalNo";
                case "Medium":
                    return columnName != "PersonalNo";
                case "Low":
                    return columnName == "FirstName" || columnName == "LastName";
                default:
                    return false;
            }
        }

        private void gridDuplicates_CellClick(object sender, DataGridViewCellEventArgs e)
        {  
            // A repeat click on the loaded row does nothing, so patients the user added or removed
            // are not overwritten by a reload. The index only means something for the current
            // filter, order and data, so every rebind or sort of gridDuplicates resets it to -1.
            if (e.RowIndex < 0 || e.RowIndex == _lastLoadedRowIndex)
                return;
            DataRowView rowView = gridDuplicates.Rows[e.RowIndex].DataBoundItem as DataRowView;
            if (rowView == null)
                return;
            string score = rowView["Score"] as string;
            string personalNo = rowView["PersonalNo"] as string;
            // A DBNull birth date becomes a null DateTime? because a direct unbox of DBNull would
            // throw.
            DateTime? birthDate = rowView["BirthDate"] != DBNull.Value ? (DateTime?)rowView["BirthDate"] : null;
            string fnSND = rowView["FNSND"] as string;
            string lnSND = rowView["LNSND"] as string;
            // The group is identified by its match keys and score rather than by an id, and the
            // checkbox decides whether protected records come back.
            MainActorDuplicatesRequest request = new MainActorDuplicatesRequest
            {
                Score = score,
                PersonalNo = personalNo,
                BirthDate = birthDate,
                FNSND = fnSND,
                LNSND = lnSND,
                IncludeAddressProtection = chkAddressProtection.Checked
            };
            // A null data set leaves gridPatients unbound and skips formatting. A data set without
            // a "PatientsNormalized" table also unbinds it, and the formatting calls then find no
            // columns.
            DataSet ds = OpusGlobal.Instance().MainWebService.GetMainActorDuplicates(request);
            gridPatients.DataSource = ds?.Tables["PatientsNormalized"];
            if (ds != null)
                FormatPatientsGrid();
            // The index is stored even when nothing was returned, so a repeat click on the same
            // row does not query again.
            _lastLoadedRowIndex = e.RowIndex;
            UpdateWizardButtons();
        }

        private void FormatPatientsGrid()
        {
            Hide(gridPatients, "ActorId");
            SetHeader(gridPatients, "CustomerNo", OPUS.UI.General.Properties.Resources.ResText_CustomerNo);
            SetWeight(gridPatients, "CustomerNo", 20);
            SetHeader(gridPatients, "FirstName", OPUS.UI.General.Properties.Resources.ResText_FirstName);
            SetWeight(gridPatients, "FirstName", 30);
            SetHeader(gridPatients, "LastName", OPUS.UI.General.Properties.Resources.ResText_LastName);
            SetWeight(gridPatients, "LastName", 30);
            SetHeader(gridPatients, "BirthDate", OPUS.UI.General.Properties.Resources.ResText_BirthDate);
            SetWeight(gridPatients, "BirthDate", 20);
            SetHeader(gridPatients, "PersonalNo", OPUS.UI.General.Properties.Resources.ResText_PersonalNo);
            SetWeight(gridPatients, "PersonalNo", 20);
            Hide(gridPatients, "AddressProtection");
        }

        /// <summary>
        /// Lets the user build a group from scratch with the add button: when nothing is bound it
        /// creates an empty table with the columns that adding, colouring and SelectedActorIds use,
        /// binds it and formats it.
        /// </summary>
        private DataTable GetOrCreatePatientsTable()
        {
            DataTable dt = gridPatients.DataSource as DataTable;
            if (dt != null)
                return dt;
            dt = new DataTable();
            dt.Columns.Add("CustomerNo", typeof(string));
            dt.Columns.Add("FirstName", typeof(string));
            dt.Columns.Add("LastName", typeof(string));
            dt.Columns.Add("BirthDate", typeof(DateTime));
            dt.Columns.Add("PersonalNo", typeof(string));
            dt.Columns.Add("ActorId", typeof(int));
            dt.Columns.Add("AddressProtection", typeof(int));
            gridPatients.DataSource = dt;
            FormatPatientsGrid();
            return dt;
        }

        private void btnAdd_Click(object sender, EventArgs e)
        {
            // The dialog receives the checkbox state, so it searches the same set of records,
            // protected or not, as the duplicates grid.
            using (frmAddPatientToMergeGroup dlg = new frmAddPatientToMergeGroup(chkAddressProtection.Checked))
            {
                if (dlg.ShowDialog(this) != DialogResult.OK || dlg.SelectedPatientRow == null)
                    return;
                DataRow selected = dlg.SelectedPatientRow;
                int actorId = Convert.ToInt32(selected["ActorId"]);
                // Created only after the dialog returns OK, so cancelling never binds an empty
                // table.
                DataTable dt = GetOrCreatePatientsTable();
                // Avoid adding the same patient twice
                foreach (DataRow existing in dt.Rows)
                {
                    if (existing["ActorId"] != DBNull.Value &&
                        Convert.ToInt32(existing["ActorId"]) == actorId)
                        return;
                }
                DataRow newRow = dt.NewRow();
                newRow["CustomerNo"] = selected["CustomerNo"];
                newRow["FirstName"] = selected["FirstName"];
                newRow["LastName"] = selected["LastName"];
                newRow["BirthDate"] = selected["BirthDate"];
                newRow["PersonalNo"] = selected["PersonalNo"];
                newRow["ActorId"] = actorId;
                // Copied only when the dialog's table has the column; otherwise stored as DBNull.
                newRow["AddressProtection"] = selected.Table.Columns.Contains("AddressProtection") ? selected["AddressProtection"] : DBNull.Value;
                dt.Rows.Add(newRow);
            }
            UpdateWizardButtons();
        }

        /// <summary>
        /// Delete marks each selected row, and AcceptChanges then removes them from Rows. Without
        /// that, SelectedActorIds would read deleted rows, which throws
        /// DeletedRowInaccessibleException.
        /// </summary>
        private void btnRemove_Click(object sender, EventArgs e)
        {
            DataTable dt = gridPatients.DataSource as DataTable;
            if (dt == null)
                return;
            foreach (DataGridViewRow row in gridPatients.SelectedRows)
            {
                DataRowView drv = row.DataBoundItem as DataRowView;
                drv?.Row.Delete();
            }
            dt.AcceptChanges();
            UpdateWizardButtons();
        }

        /// <summary>
        /// Empties the rows but keeps the table and its columns bound, so the wizard drops back to
        /// Cancel and later adds reuse the same table.
        /// </summary>
        private void btnClear_Click(object sender, EventArgs e)
        {
            DataTable dt = gridPatients.DataSource as DataTable;
            if (dt == null)
                return;
            dt.Rows.Clear();
            UpdateWizardButtons();
        }

        /// <summary>
        /// Reloads the duplicate list from the service with or without protected records. Changing
        /// the search text raises TextChanged against the new data set, because PatientsDuplicates
        /// is already replaced. The loaded group is dropped because it came from the old list. Init
        /// then rebinds and reformats; its own AddBirthDateStrColumn call finds the column and
        /// returns.
        /// </summary>
        private void chkAddressProtection_CheckedChanged(object sender, EventArgs e)
        {
            OpusGlobal global = OpusGlobal.Instance();
            PatientsDuplicates = global.MainWebService.GetMainActorRecords(chkAddressProtection.Checked);
            txtSearchDuplicates.Text = string.Empty;
            DataTable dt = PatientsDuplicates?.Tables["PatientsDuplicates"];
            if (dt != null)
                AddBirthDateStrColumn(dt);
            gridDuplicates.DataSource = dt?.DefaultView;
            gridPatients.DataSource = null;
            _lastLoadedRowIndex = -1;
            if (dt != null)
                Init();
            UpdateWizardButtons();
        }

        /// <summary>
        /// Applies only the address-protection colour; the right grid has no score column to
        /// translate.
        /// </summary>
        private void gridPatients_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0)
                return;
            if (MergeHelpers.IsAddressProtection(((DataRowView)gridPatients.Rows[e.RowIndex].DataBoundItem).Row))
            {
                e.CellStyle.ForeColor = MergeHelpers.ADDRESS_PROTECTION;
                e.CellStyle.SelectionForeColor = MergeHelpers.ADDRESS_PROTECTION;
            }
        }
        private void linkLabelHowOpusFindMatches_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // Modal dialog that explains matching; it is disposed when it closes.
            using (frmHowOpusFindsMatches dlg = new frmHowOpusFindsMatches())
                dlg.ShowDialog(this);
        }
        /// <summary>
        /// Filters the table's DefaultView, the same view Init binds, so the grid updates without
        /// rebinding unless something else was bound. Any filter change shifts row indexes, so the
        /// loaded group is unbound and the index reset.
        /// </summary>
        private void txtSearchDuplicates_TextChanged(object sender, EventArgs e)
        {
            var duplicatesTable = PatientsDuplicates?.Tables["PatientsDuplicates"];
            if (duplicatesTable == null)
                return;
            var term = txtSearchDuplicates.Text.Trim();
            var view = duplicatesTable.DefaultView;
            view.RowFilter = BuildRowFilter(term);
            if (gridDuplicates.DataSource != view)
                gridDuplicates.DataSource = view;
            gridPatients.DataSource = null;
            _lastLoadedRowIndex = -1;
            UpdateWizardButtons();
        }

        // Builds a DataView RowFilter. Plain terms match first/last name (LIKE '%term%').
        // A trailing date-like token (starts with a digit and holds only digits, '-', '.' or '/',
        // e.g. "19900101" or "19-01-01") is matched against the compact BirthDateStrCompact column.
        private static string BuildRowFilter(string term)
        {
            // An empty term gives an empty filter, which shows every row.
            if (string.IsNullOrEmpty(term))
                return string.Empty;

            string nameTerm = term;
            string dateToken = null;

            // Last space-delimited token; if it looks like a date, treat it as a date token.
            int lastSpace = term.LastIndexOf(' ');
            string lastToken = lastSpace >= 0 ? term.Substring(lastSpace + 1) : term;
            if (IsDateLikeToken(lastToken))
            {
                dateToken = lastToken;
                // Trimming handles repeated spaces: "smith  1990" splits at the last space, and
                // "smith " trims to "smith".
                nameTerm = lastSpace >= 0 ? term.Substring(0, lastSpace).Trim() : string.Empty;
            }

            var parts = new List<string>();

            // Example: "anna 19-01-01" builds (FirstName LIKE '%anna%' OR LastName LIKE '%anna%')
            // AND BirthDateStrCompact LIKE '%190101%'; "1990" alone builds only the date part.
            if (!string.IsNullOrEmpty(nameTerm))
            {
                var escaped = EscapeLikeValue(nameTerm);
                parts.Add("(FirstName LIKE '%" + escaped + "%' OR LastName LIKE '%" + escaped + "%')");
            }

            if (dateToken != null)
            {
                // Separators are removed so the token is compared with the compact form, which has
                // '-' and '.' stripped.
                var escaped = dateToken.Replace("-", "").Replace(".", "").Replace("/", "").Replace("'", "''");
                parts.Add("BirthDateStrCompact LIKE '%" + escaped + "%'");
            }

            if (parts.Count == 0)
            {
                // Nothing collected; fall back to matching the whole term against the names.
                var escaped = EscapeLikeValue(term);
                return "FirstName LIKE '%" + escaped + "%' OR LastName LIKE '%" + escaped + "%'";
            }

            return string.Join(" AND ", parts);
        }

        // Escapes quotes and LIKE wildcard characters for use inside a RowFilter string literal.
        private static string EscapeLikeValue(string value)
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder(value.Length);
            foreach (char c in value)
            {
                if (c == '*' || c == '%' || c == '[' || c == ']')
                    sb.Append('[').Append(c).Append(']');
                else if (c == '\'')
                    sb.Append("''");
                else
                    sb.Append(c);
            }
            return sb.ToString();
        }

        // Adds the BirthDateStrCompact column (short date without '-' or '.') used for birth date searching.
        private static void AddBirthDateStrColumn(DataTable table)
        {
            if (table.Columns.Contains("BirthDateStrCompact"))
                return;
            table.Columns.Add("BirthDateStrCompact", typeof(string));
            foreach (DataRow row in table.Rows)
                row["BirthDateStrCompact"] = row["BirthDate"] == DBNull.Value ? string.Empty : ((DateTime)row["BirthDate"]).ToString("d").Replace("-", "").Replace(".", "");
        }

        // True when the token looks like a partial date: it starts with a digit and all
        // chars are digits, '/', '.', or '-'. "19900101" qualifies (all digits). Plain names such
        // as "Martinez" do not qualify.
        private static bool IsDateLikeToken(string s)
        {
            // A leading digit is required, so "-1990" and "1990x" are rejected, while "1990-01"
            // and "19.01" qualify.
            if (s.Length == 0 || !char.IsDigit(s[0]))
                return false;
            foreach (char c in s)
            {
                if (!char.IsDigit(c) && c != '.' && c != '/' && c != '-')
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Disposes the designer components container; the base call disposes the child controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout. It wires CellClick, the search TextChanged, the link and the three
        /// buttons, while the constructor wires the remaining handlers. Both grids are
        /// FullRowSelect and editable only from code, which the remove button's use of SelectedRows
        /// and the row-level colouring rely on.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlWizard1PatientList));
            this.gridDuplicates = new OPUS.UI.General.OpusDataGridView();
            this.gridPatients = new OPUS.UI.General.OpusDataGridView();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.txtSearchDuplicates = new System.Windows.Forms.TextBox();
            this.labelDuplicatesGroups = new System.Windows.Forms.Label();
            this.labelPatientsGroup = new System.Windows.Forms.Label();
            this.chkAddressProtection = new OPUS.UI.General.OpusCheckBox();
            this.linkLabelHowOpusFindMatches = new System.Windows.Forms.LinkLabel();
            this.btnAdd = new OPUS.UI.General.OpusButton();
            this.btnRemove = new OPUS.UI.General.OpusButton();
            this.btnClear = new OPUS.UI.General.OpusButton();
            this.panelHeader.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeaderStatus)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridDuplicates)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridPatients)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.SuspendLayout();
            // 
            // labelTitle
            // 
            this.labelTitle.Text = "Select patients to merge";
            // 
            // labelSubtitle
            // 
            this.labelSubtitle.Size = new System.Drawing.Size(609, 17);
            this.labelSubtitle.Text = "Please select the patient data group that needs to be merged.";
            // 
            // panelHeader
            // 
            this.panelHeader.Controls.Add(this.linkLabelHowOpusFindMatches);
            this.panelHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelHeader.Size = new System.Drawing.Size(726, 59);
            this.panelHeader.Controls.SetChildIndex(this.linkLabelHowOpusFindMatches, 0);
            this.panelHeader.Controls.SetChildIndex(this.labelTitle, 0);
            this.panelHeader.Controls.SetChildIndex(this.labelSubtitle, 0);
            this.panelHeader.Controls.SetChildIndex(this.pictureHeaderStatus, 0);
            // 
            // pictureHeader
            // 
            this.pictureHeader.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.pictureHeader.Image = ((System.Drawing.Image)(resources.GetObject("pictureHeader.Image")));
            this.pictureHeader.Location = new System.Drawing.Point(673, 5);
            // 
            // separatorHeader
            // 
            this.separatorHeader.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.separatorHeader.Location = new System.Drawing.Point(0, 76);
            this.separatorHeader.Size = new System.Drawing.Size(726, 3);
            // 
            // errorProvider
            // 
            this.errorProvider.ValidateOnLeave = false;
            // 
            // gridDuplicates
            // 
            this.gridDuplicates.AllowUserToAddRows = false;
            this.gridDuplicates.AllowUserToDeleteRows = false;
            this.gridDuplicates.AllowUserToResizeRows = false;
            this.gridDuplicates.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridDuplicates.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.gridDuplicates.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridDuplicates.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.gridDuplicates.Location = new System.Drawing.Point(3, 40);
            this.gridDuplicates.Name = "gridDuplicates";
            this.gridDuplicates.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridDuplicates.Size = new System.Drawing.Size(352, 303);
            this.gridDuplicates.TabIndex = 11;
            this.gridDuplicates.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.gridDuplicates_CellClick);
            // 
            // gridPatients
            // 
            this.gridPatients.AllowUserToAddRows = false;
            this.gridPatients.AllowUserToDeleteRows = false;
            this.gridPatients.AllowUserToResizeRows = false;
            this.gridPatients.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridPatients.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.gridPatients.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridPatients.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.gridPatients.Location = new System.Drawing.Point(3, 40);
            this.gridPatients.Name = "gridPatients";
            this.gridPatients.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridPatients.Size = new System.Drawing.Size(353, 303);
            this.gridPatients.TabIndex = 12;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.splitContainer1.Location = new System.Drawing.Point(3, 65);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.txtSearchDuplicates);
            this.splitContainer1.Panel1.Controls.Add(this.labelDuplicatesGroups);
            this.splitContainer1.Panel1.Controls.Add(this.gridDuplicates);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.btnClear);
            this.splitContainer1.Panel2.Controls.Add(this.btnRemove);
            this.splitContainer1.Panel2.Controls.Add(this.btnAdd);
            this.splitContainer1.Panel2.Controls.Add(this.labelPatientsGroup);
            this.splitContainer1.Panel2.Controls.Add(this.gridPatients);
            this.splitContainer1.Size = new System.Drawing.Size(718, 346);
            this.splitContainer1.SplitterDistance = 358;
            this.splitContainer1.TabIndex = 13;
            // 
            // txtSearchDuplicates
            // 
            this.errorProvider.SetAllowEmpty(this.txtSearchDuplicates, true);
            this.txtSearchDuplicates.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtSearchDuplicates, OPUS.UI.General.FieldType.Select);
            this.txtSearchDuplicates.Location = new System.Drawing.Point(277, 8);
            this.errorProvider.SetMaxSize(this.txtSearchDuplicates, 0);
            this.errorProvider.SetMinSize(this.txtSearchDuplicates, 0);
            this.txtSearchDuplicates.Name = "txtSearchDuplicates";
            this.txtSearchDuplicates.Size = new System.Drawing.Size(78, 20);
            this.txtSearchDuplicates.TabIndex = 16;
            this.txtSearchDuplicates.TextChanged += new System.EventHandler(this.txtSearchDuplicates_TextChanged);
            // 
            // labelDuplicatesGroups
            // 
            this.labelDuplicatesGroups.AutoSize = true;
            this.labelDuplicatesGroups.Location = new System.Drawing.Point(3, 12);
            this.labelDuplicatesGroups.Name = "labelDuplicatesGroups";
            this.labelDuplicatesGroups.Size = new System.Drawing.Size(135, 13);
            this.labelDuplicatesGroups.TabIndex = 12;
            this.labelDuplicatesGroups.Text = "Patients Duplicates Groups";
            // 
            // labelPatientsGroup
            // 
            this.labelPatientsGroup.AutoSize = true;
            this.labelPatientsGroup.Location = new System.Drawing.Point(3, 12);
            this.labelPatientsGroup.Name = "labelPatientsGroup";
            this.labelPatientsGroup.Size = new System.Drawing.Size(77, 13);
            this.labelPatientsGroup.TabIndex = 13;
            this.labelPatientsGroup.Text = "Patients Group";
            // 
            // chkAddressProtection
            // 
            this.chkAddressProtection.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkAddressProtection.AutoSize = true;
            this.chkAddressProtection.DockingControl = null;
            this.chkAddressProtection.Location = new System.Drawing.Point(9, 426);
            this.chkAddressProtection.Name = "chkAddressProtection";
            this.chkAddressProtection.Size = new System.Drawing.Size(130, 17);
            this.chkAddressProtection.TabIndex = 14;
            this.chkAddressProtection.Text = "chkAddressProtection";
            this.chkAddressProtection.UseVisualStyleBackColor = true;
            // 
            // linkLabelHowOpusFindMatches
            // 
            this.linkLabelHowOpusFindMatches.AutoSize = true;
            this.linkLabelHowOpusFindMatches.Location = new System.Drawing.Point(43, 41);
            this.linkLabelHowOpusFindMatches.Name = "linkLabelHowOpusFindMatches";
            this.linkLabelHowOpusFindMatches.Size = new System.Drawing.Size(152, 13);
            this.linkLabelHowOpusFindMatches.TabIndex = 15;
            this.linkLabelHowOpusFindMatches.TabStop = true;
            this.linkLabelHowOpusFindMatches.Text = "How does Opus find matches?";
            this.linkLabelHowOpusFindMatches.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkLabelHowOpusFindMatches_LinkClicked);
            // 
            // btnAdd
            // 
            this.btnAdd.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnAdd.DockingControl = null;
            this.btnAdd.Location = new System.Drawing.Point(227, 8);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(26, 23);
            this.btnAdd.TabIndex = 14;
            this.btnAdd.Text = "+";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // btnRemove
            // 
            this.btnRemove.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnRemove.DockingControl = null;
            this.btnRemove.Location = new System.Drawing.Point(259, 8);
            this.btnRemove.Name = "btnRemove";
            this.btnRemove.Size = new System.Drawing.Size(26, 23);
            this.btnRemove.TabIndex = 15;
            this.btnRemove.Text = "-";
            this.btnRemove.UseVisualStyleBackColor = true;
            this.btnRemove.Click += new System.EventHandler(this.btnRemove_Click);
            // 
            // btnClear
            // 
            this.btnClear.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClear.DockingControl = null;
            this.btnClear.Location = new System.Drawing.Point(291, 8);
            this.btnClear.Name = "btnClear";
            this.btnClear.Size = new System.Drawing.Size(53, 23);
            this.btnClear.TabIndex = 16;
            this.btnClear.Text = "Clear";
            this.btnClear.UseVisualStyleBackColor = true;
            this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
            // 
            // ctrlWizard1PatientList
            // 
            this.Controls.Add(this.chkAddressProtection);
            this.Controls.Add(this.splitContainer1);
            this.Name = "ctrlWizard1PatientList";
            this.Size = new System.Drawing.Size(726, 456);
            this.Controls.SetChildIndex(this.panelHeader, 0);
            this.Controls.SetChildIndex(this.separatorHeader, 0);
            this.Controls.SetChildIndex(this.pictureHeader, 0);
            this.Controls.SetChildIndex(this.splitContainer1, 0);
            this.Controls.SetChildIndex(this.chkAddressProtection, 0);
            this.panelHeader.ResumeLayout(false);
            this.panelHeader.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeaderStatus)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridDuplicates)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridPatients)).EndInit();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.PerformLayout();
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
