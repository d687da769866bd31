/*
 * Supports the appointment statistics form: it sets the localized captions, exports a DataGridView
 * to a quoted tab-delimited text file, turns a grid into a DataTable and a list of print column
 * styles, and runs the pickers that build the filter lists. The municipality, school, home/section
 * and patient group lists are filled through picker dialogs. Several of these are reached by
 * posting an event-args object to MessageBroker and reading the result back from that same object.
 * Each list is kept free of duplicates by ID, and after each change its delete button is enabled
 * or disabled to match whether items remain. Most click handlers catch exceptions and pass them to
 * HandleError.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Infragistics.Win.UltraWinChart;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.Main;
using OPUS.Original;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Properties;
using RowStyle = OPUS.Main.RowStyle; // the print row style that frmAppointmentStatistics.Search.cs names (System.Windows.Forms has one too)

namespace OPUS.UI.Scheduler
{
    public partial class frmAppointmentStatistics : frmBase
    {
        /// <summary>
        /// Sets every caption on the form from resources. Any exception is only written to the
        /// trace, so a failing resource leaves the later captions untranslated but the form keeps
        /// running. Each call also checks chkLunchWithA, so calling Translate again resets that box
        /// to checked.
        /// </summary>
        public override void Translate()
        {
            try
            {
                Text = Properties.Resources.frmAppointmentStatistics_Text;

                this.btnSelect.Text = OPUS.UI.General.Properties.Resources.cmdChoose_Text;
                lblSchool.Text = Properties.Resources.frmAppointmentStatistics_lblSchool_Text;
                lblMunicipality.Text = OPUS.UI.General.Properties.Resources.ResText_Municipality;
                optFromTo.Text = OPUS.UI.General.Properties.Resources.ResText_FromTo;
                optYear.Text = OPUS.UI.General.Properties.Resources.ResText_Year;
                optAll.Text = OPUS.UI.General.Properties.Resources.ResText_All;

                this.tabResources.Text = Properties.Resources.frmAppointmentStatistics_tabResources_Text;
                this.tabFinishTreatment.Text = Properties.Resources.frmAppointmentStatistics_tabFinished_Text;
                this.chkFinish.Text = Properties.Resources.frmAppointmentStatistics_chkFinished_Text;
                this.chkLunchWithA.Text = Properties.Resources.frmAppointmentStatistics_LunchWithGroupA;
                this.tabAbsentee.Text = Properties.Resources.frmAppointmentStatistics_tabAbsentee_Text;
                this.chkAbsentee.Text = Properties.Resources.frmAppointmentStatistics_chkAbsentee_Text;


                // These two labels get a colon appended in code after the resource text. They are
                // shown and hidden together with the progress bars in ShowHideProgressBarStuff.
                lblCalculations.Text = Properties.Resources.frmAppointmentStatistics_lblCalculations + ":";
                lblDatabase.Text = Properties.Resources.frmAppointmentStatistics_lblDataBase + ":";
                this.chkNoShowActorWithZeroHours.Text = Properties.Resources.frmAppointmentStatistics_NotShowEmpWithoutHours;

                grpActor.Text = Properties.Resources.frmAppointmentStatistics_ChoseEmpToBeShown;

                btnClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;

                lblHome.Text = Properties.Resources.frmAppointmentStatistics_lblHome;
                lblPatientGroup.Text = Properties.Resources.frmAppointmentStatistics_lblPatientGroup;

                this.chkLunchWithA.Checked = true;
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }

        /// <summary>
        /// Shows or hides both progress bars and their two labels as one unit.
        /// </summary>
        private void ShowHideProgressBarStuff(Boolean makeVisible)
        {
            this.pgBarSQL.Visible = makeVisible;
            this.pgBarCalculations.Visible = makeVisible;
            this.lblCalculations.Visible = makeVisible;
            this.lblDatabase.Visible = makeVisible;
        }

        /// <summary>
        /// Writes the grid as UTF-16 text. Each field is wrapped in double quotes and followed by a
        /// tab, the last field of a line included, and column 0 is left out of every data line. The
        /// first line is the quoted header followed by one empty quoted field per column other than
        /// column 0; when header is empty that line is written blank. Next come the column header
        /// texts, then one line per grid row. The method returns false after HandleError on any
        /// exception, and true otherwise.
        /// </summary>
        private Boolean ExportGridtoTabSeparated(DataGridView grid, string header, string file)
        {
            string row = "";
            string delimiter = "	";
            if (grid == null && file.Length == 0)
                return false;
            try
            {
                // The false argument overwrites an existing file instead of appending to it.
                using (var sw = new StreamWriter(file, false, Encoding.Unicode))
                {
                    if (header.Length > 0)
                    {
                        row = row + "\"" + header + "\"" + delimiter;
                        foreach (DataGridViewColumn dataGridViewColumn in grid.Columns)
                        {
                            if (dataGridViewColumn.Index != 0)
                                row = row + "\"\"" + delimiter;
                        }
                    }
                    sw.WriteLine(row);
                    row = "";
                    foreach (DataGridViewColumn dataGridViewColumn in grid.Columns)
                    {
                        if (dataGridViewColumn.Index != 0)
                            row = row + "\"" + dataGridViewColumn.HeaderText + "\"" + delimiter;
                    }
                    sw.WriteLine(row);
                    row = "";
                    for (int i = 0; i < grid.Rows.Count; i++)
                    {
                        foreach (DataGridViewCell cell in grid.Rows[i].Cells)
                        {
                            if (cell.ColumnIndex != 0)
                            {
                                // Doubles are written with at least one integer digit, exactly two
                                // decimals, no group separator and the current culture's decimal
                                // mark, so 1234.5 becomes 1234.50 and 0.456 becomes 0.46. Other
                                // values use their ToString, and a null value gives an empty
                                // quoted field because concatenating null adds nothing.
                                if (cell.Value is double)
                                    row = row + "\"" + string.Format("{0:###0.00}", cell.Value) + "\"" + delimiter;
                                else
                                    row = row + "\"" + cell.Value + "\"" + delimiter;
                            }
                        }
                        sw.WriteLine(row);
                        row = "";
                    }
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Copies what the grid shows into a new DataTable. It makes one read-only column per grid
        /// column, named after the column's Name, and one row per grid row holding each cell's
        /// FormattedValue, so values arrive as display values, not as their underlying types.
        /// Returns null for a null grid.
        /// </summary>
        private DataTable GetDatainGrid(OpusDataGridView inGrid)
        {
            var retTable = new DataTable();
            if (inGrid == null)
                return null;
            foreach (DataGridViewColumn dataGridViewColumn in inGrid.Columns)
            {
                var dataColumn = new DataColumn {ColumnName = dataGridViewColumn.Name, ReadOnly = true};
                retTable.Columns.Add(dataColumn);
            }
            foreach (DataGridViewRow dataGridViewRow in inGrid.Rows)
            {
                DataRow row = retTable.NewRow();
                foreach (DataGridViewCell cell in dataGridViewRow.Cells)
                    row[cell.OwningColumn.Name] = cell.FormattedValue;
                retTable.Rows.Add(row);
            }
            return retTable;
        }

        /// <summary>
        /// Builds one RowStyle per grid column, hidden columns included, carrying the column index
        /// as its position, its header text and its DataPropertyName. Hidden columns get width 0,
        /// the DisplayedName column 56 and every other column 25. DateTime columns also get the
        /// current culture's short date pattern. Returns null for a null grid.
        /// </summary>
        private List<RowStyle> GetRowStylesinGrid(OpusDataGridView inGrid)
        {
            var retList = new List<RowStyle>();
            if (inGrid == null)
                return null;
            foreach (DataGridViewColumn dataGridViewColumn in inGrid.Columns)
            {
                var rstyle = new RowStyle {
                    VisiblePosition = dataGridViewColumn.Index,
                    HeaderText = dataGridViewColumn.HeaderText,
                    DataField = dataGridViewColumn.DataPropertyName
                };
                if (!dataGridViewColumn.Visible)
                    rstyle.ColumnWidth = 0;
                else if (dataGridViewColumn.Name == "DisplayedName")
                    rstyle.ColumnWidth = 56;
                else
                    rstyle.ColumnWidth = 25;
                if (dataGridViewColumn.ValueType == typeof (DateTime))
                    rstyle.Format = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern;

                retList.Add(rstyle);
            }

            return retList;
        }

        /// <summary>
        /// When tabs change, reselects in the tab grid the row of the actor held in
        /// intSelActorIDfromGrid, stopping at the first match. The tab's first control must be a
        /// DataGridView, and the first cell of each row must hold an int, or the casts throw. If no
        /// row matches, the first currently selected row is deselected.
        /// </summary>
        private void tabControl1_Selecting(object sender, TabControlCancelEventArgs e)
        {
            var grid = (DataGridView)((TabControl)sender).SelectedTab.Controls[0];
            foreach ( DataGridViewRow row in grid.Rows )
            {
                if ((int)row.Cells[0].Value == intSelActorIDfromGrid)
                {
                    row.Selected = true;
                    return;
                }
            }
            if (grid.SelectedRows.Count > 0)
                grid.SelectedRows[0].Selected = false;
        }

        /// <summary>
        /// Builds a readable description of the actor filter. The checks run in priority order
        /// (All, then enterprise, business, employee), and if none applies the result is empty. A
        /// business selection, for example, yields the enterprise label and name, a comma, then the
        /// business label, a colon, two spaces and the business name.
        /// </summary>
        private string GetSelection()
        {
            string retString = "";
            if (optAll.Checked)
                retString = optAll.Text;
            else if (ctrlActorSelection.EnterpriseSelected)
                retString = ctrlActorSelection.optEnterprise.Text + ": " + ctrlActorSelection.cboEnterprise.Text;
            else if (ctrlActorSelection.BusinessSelected)
                retString = ctrlActorSelection.optEnterprise.Text + ": " + ctrlActorSelection.cboEnterprise.Text + ", " +
                            ctrlActorSelection.optBusiness.Text + ":  " + ctrlActorSelection.cboBusiness.Text;
            else if (ctrlActorSelection.EmployeeSelected)
            {
                string Provbehandler = "";
                // Index 0 stands for all clinics and uses the All resource; any other index names
                // the active business, not the combo's own text.
                if (cboProvClinic.SelectedIndex == 0) //Alle
                {
                    Provbehandler = OPUS.UI.General.Properties.Resources.ResText_All;
                }
                else
                {
                    Provbehandler = _opusGlobal.ActiveBusiness.CompanyName.ToString();
                }
                retString = ctrlActorSelection.optEmployee.Text + ": " + ctrlActorSelection.cboEmployee.Text + ", " +
                            ctrlActorSelection.optBusiness.Text + ":  " + Provbehandler;
                // Building the text for the employee case also shows and enables cboProvClinic as
                // a side effect.
                cboProvClinic.Visible = true;
                cboProvClinic.Enabled = true;
            }
            return retString;
        }
        
        /// <summary>
        /// Opens the municipality picker through Service, where a returned ID of 0 means nothing
        /// was chosen. Otherwise the municipality is looked up, added under its KommuneNavn only if
        /// no item with the same ID is listed, and the delete button is enabled. If the lookup
        /// returns no row, nothing changes.
        /// </summary>
        private void cmdAddMunicipality_Click(object sender, EventArgs e)
        {
            try
            {
                bool b_isAleadyMember = false;
                int i_municipalityID = 0;
                Service opsvc = new Service();
                i_municipalityID = opsvc.OpenMunicipalityForm();
                if (i_municipalityID != 0)
                {
                    DataSet ds = _opusGlobal.MainWebService.GetMunicipalityByID( i_municipalityID);
                    if (ds.Tables["Municipality"].Rows.Count > 0)
                    {
                        DataRow row_municipality = ds.Tables["Municipality"].Rows[0];

                        b_isAleadyMember = false;
                        foreach (CboItemOpus item in lstMunicipality.Items)
                        {
                            if (item.ID == i_municipalityID)
                            {
                                b_isAleadyMember = true;
                                break;
                            }
                        }

                        if (b_isAleadyMember == false)
                        {
                                lstMunicipality.Items.Add(new CboItemOpus(i_municipalityID, row_municipality["KommuneNavn"].ToString()));
                        }
                        if (lstMunicipality.Items.Count <= 0)
                        {
                            cmdDeleteMunicipality.Enabled = false;
                            
                        }
                        else
                            cmdDeleteMunicipality.Enabled = true;
                    }
                }
            }
            catch(Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// Removes the selected municipality, if any, and disables the delete button once the list
        /// is empty. Re-enabling happens only in cmdAddMunicipality_Click.
        /// </summary>
        private void cmdDeleteMunicipality_Click(object sender, EventArgs e)
        {
            try
            {
                if (lstMunicipality.SelectedIndex > -1)
                {
                    lstMunicipality.Items.Remove(lstMunicipality.SelectedItem);
                }
                if (lstMunicipality.Items.Count <= 0)
                {
                    cmdDeleteMunicipality.Enabled = false;
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// Posts a multi-select school request filtered by the municipality IDs now in
        /// lstMunicipality. The chosen schools are read from args.ResultList as soon as PostMessage
        /// returns, so the code relies on the handler having filled the list by then. When nothing
        /// was picked the method returns early.
        /// </summary>
        private void btnLstSchoolAdd_Click(object sender, EventArgs e)
        {
            try
            {
                OpenSchoolsEventArgs args = new OpenSchoolsEventArgs();
                args.MultipleSchools = true;

                List<int> municipalityIDs = new List<int>();

                foreach (CboItemOpus item in lstMunicipality.Items)
                {
                    municipalityIDs.Add(item.ID);
                }

                args.SelectedMunicipalityIds = municipalityIDs;
                MessageBroker.Instance().PostMessage(this, args);

                if (args.ResultList.Count == 0)
                    return;
                
                // Loads every school with its municipality and checks each row against every
                // picked school to get the school's name and district area.
                DataSet ds =  _opusGlobal.MainWebService.GetSchoolsWithMunicipality();
                
                foreach (DataRow row in ds.Tables["School"].Rows)
                {
                    foreach (SchoolType type in args.ResultList)
                    {
                        // A school number can occur both imported from PRIVILIX and not imported, so
                        // both the number and the import flag must match.
                        if (type.Id == (int)row["Nr"] &&
                            type.ImportedFromPRIVILIX == (bool)row["ImportedFromPRIVILIX"])
                        {
                            var cboItem = new CboItemOpus((int) row["Nr"], row["Tekst"].ToString(),
                                                          row["SchoolDistrictArea"].ToString());
                            // A school counts as already listed only when both its number and its
                            // district area text, kept in IdHelpString, match an existing item.
                            bool b_isAleadyMember = false;
                            foreach (CboItemOpus item in lstSchool.Items)
                            {
                                if (item.ID == cboItem.ID && item.IdHelpString == cboItem.IdHelpString)
                                {
                                    b_isAleadyMember = true;
                                    break;
                                }
                            }
                            if (!b_isAleadyMember)
                            {
                                lstSchool.Items.Add(cboItem);
                                // Once a row is added, the remaining picked schools are not
                                // checked against that row, so one database row yields at most one
                                // list item per click.
                                break;
                            }
                        }
                    }
                }
                btnLstSchoolRemove.Enabled = lstSchool.Items.Count > 0;
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// With nothing selected, asks the user and clears the whole school list on Yes; with a
        /// selection, removes only that item. The button is disabled once the list is empty.
        /// </summary>
        private void btnLstSchoolRemove_Click(object sender, EventArgs e)
        {
            try
            {
                if (lstSchool.SelectedIndex == -1)
                {
                    if (UserMessage.ShowQuestion(OPUS.UI.General.Properties.Resources.frmArchiveList_Empty) == DialogResult.Yes)
                    {
                        lstSchool.Items.Clear();
                    }
                }
                else if (lstSchool.SelectedIndex > -1)
                {
                    lstSchool.Items.Remove(lstSchool.SelectedItem);
                }
                if (lstSchool.Items.Count <= 0)
                {
                    btnLstSchoolRemove.Enabled = false;
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void frmAppointmentStatistics_FormClosed(object sender, FormClosedEventArgs e)
        {
            _opusGlobal.ElderixMinimizeOpusToTaskBar(IsStartedFromElderix);
        }

        #region Show New Button

        /// <summary>
        /// Makes the home and patient group labels, buttons and lists visible together.
        /// </summary>
        private void ShowHomeAndPatientGroup()
        {
                this.lblHome.Visible = true;
                this.cmdAddHome.Visible = true;
                this.cmdDeleteHome.Visible = true;
                this.lstHome.Visible = true;
                this.lblPatientGroup.Visible = true;
                this.cmdAddPatientGroup.Visible = true;
                this.cmdDeletePatientGroup.Visible = true;
                this.lstPatientGroup.Visible = true;
        }

        /// <summary>
        /// Opens the home-and-section picker and adds the results to lstHome, with names read from
        /// MainActor by joining the IDs into an IN list. A home becomes an item whose ID is its
        /// ActorID and whose IdHelpString is left unset. A section becomes an item indented by
        /// three spaces, whose ID is the home's and whose IdHelpString is the section's own
        /// ActorID. cmdDeleteHome_Click relies on this layout.
        /// </summary>
        private void cmdAddHome_Click(object sender, EventArgs e)
        {

            OpenSelectHomeAndSectionEventArgs args = new OpenSelectHomeAndSectionEventArgs { IncludeHome = true, IncludeSection = true, MultiSelectSection = true};

            MessageBroker.Instance().PostMessage(this, args);

            if (args.Homes_ID != null)
            {
                const string selectQuery = "SELECT DisplayedName, ActorID FROM MainActor WHERE ActorID IN ({0})";
                int homeIndex = 0;
                // homeID and homeIndex keep their values from the last home row processed, so
                // every section below is tied to that home and inserted after its position.
                int homeID = 0;
                if (args.Homes_ID.Count > 0)
                {
                    string inParam = string.Join(", ", args.Homes_ID);
                    DataSet ds = DatabaseFactory.ExecuteDataSet(string.Format(selectQuery, inParam));
                    bool b_isAleadyMember = false;

                    if (ds.Tables[0].Rows.Count != 0)
                    {
                        foreach (DataRow row in ds.Tables[0].Rows)
                        {
                            homeID = (int)row["ActorID"];
                            b_isAleadyMember = false;
                            int index = 0;
                            foreach (CboItemOpus item in lstHome.Items)
                            {
                                if (item.ID == (int)row["ActorID"])
                                {
                                    b_isAleadyMember = true;
                                    break;
                                }
                                index++;
                            }
                            // homeIndex becomes the position of an existing item with this ID, or
                            // else the list count, which is where the home is about to be added.
                            // For example, with an empty list and home 12, homeIndex is 0 and the
                            // home goes in at 0.
                            homeIndex = index;
                            if (!b_isAleadyMember)
                            {
                                lstHome.Items.Add(new CboItemOpus(homeID, row["DisplayedName"].ToString()));
                            }
                        }
                    }

                    if (args.Sections_ID != null)
                    {
                        if (args.Sections_ID.Count > 0)
                        {
                            inParam = string.Join(", ", args.Sections_ID);
                            ds = DatabaseFactory.ExecuteDataSet(string.Format(selectQuery, inParam));

                            foreach (DataRow row in ds.Tables[0].Rows)
                            {
                                b_isAleadyMember = false;
                                foreach (CboItemOpus item in lstHome.Items)
                                {
                                    // Home items carry a null IdHelpString, which Convert.ToInt32
                                    // turns into 0, so here only section items can match a
                                    // section's ActorID.
                                    if (Convert.ToInt32(item.IdHelpString) == (int)row["ActorID"])
                                    {
                                        b_isAleadyMember = true;
                                        break;
                                    }
                                }
                                if (!b_isAleadyMember)
                                {
                                    // Each new section is placed directly after the home at
                                    // homeIndex + 1, so sections added in one pass appear in
                                    // reverse query order: rows A then B give the home, then B,
                                    // then A.
                                    lstHome.Items.Insert(homeIndex + 1,new CboItemOpus(homeID, "   " + row["DisplayedName"].ToString(), row["ActorID"].ToString()));
                                }
                            }
                        }
                        // The delete button state is refreshed only on this path, where the picker
                        // returned a section list.
                        cmdDeleteHome.Enabled = lstHome.Items.Count > 0;
                    }
                }
            }
        }

        /// <summary>
        /// Removes the selected item. If it was a home (no IdHelpString), every remaining item with
        /// the same ID, meaning its sections, is removed too; removing a section leaves its home in
        /// place. The loop runs backwards so RemoveAt does not shift items not yet checked.
        /// </summary>
        private void cmdDeleteHome_Click(object sender, EventArgs e)
        {
            try
            {
                if (lstHome.SelectedIndex > -1)
                {
                    CboItemOpus obj = (CboItemOpus)lstHome.SelectedItem;
                    int idOfSelectedHomeChoice = obj.ID;
                    lstHome.Items.Remove(obj);
                    if (obj.IdHelpString == null)
                    {
                        for (int i = lstHome.Items.Count - 1; i >= 0; i--)
                        {
                            if (((CboItemOpus) lstHome.Items[i]).ID == idOfSelectedHomeChoice )
                            {
                                lstHome.Items.RemoveAt(i);
                            }
                        }
                    }
                }
                cmdDeleteHome.Enabled = lstHome.Items.Count > 0;
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }


        /// <summary>
        /// Runs the broker-based patient category picker. It passes the IDs already in
        /// lstPatientGroup through ConnectedTo, and on OK rebuilds the list from scratch with each
        /// ActorGroupTable row whose ActorGroupID is in ConnectedTo, named by GroupName. On any
        /// other result the list stays as it was.
        /// </summary>
        private void ManageCategoriesNew()
        {
            try
            {
                OpenPatientCategoryEventArgs args_PatinetCtgry = new OpenPatientCategoryEventArgs(true, 0);
                // ConnectedTo gets a new list only when the list box has items; otherwise it keeps
                // whatever the args object already holds.
                if (lstPatientGroup.Items.Count != 0)
                {
                    args_PatinetCtgry.ConnectedTo = new List<int>();
                    foreach (CboItemOpus cboItem in lstPatientGroup.Items)
                    {
                        args_PatinetCtgry.ConnectedTo.Add(cboItem.ID);
                    }
                }

                MessageBroker.Instance().PostMessage(this, args_PatinetCtgry);
                if (args_PatinetCtgry.Result == DialogResult.OK)
                {
                    lstPatientGroup.Items.Clear();
                    foreach (DataRow row in args_PatinetCtgry.ActorGroupTable.Rows)
                    {
                        if (args_PatinetCtgry.ConnectedTo.Contains((int)row["ActorGroupID"]))
                        {
                            lstPatientGroup.Items.Add(new CboItemOpus((int)row["ActorGroupID"], row["GroupName"].ToString()));

                        }
                    }
                }
                cmdDeletePatientGroup.Enabled = lstPatientGroup.Items.Count > 0;
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }


        /// <summary>
        /// Removes the selected patient group, if any, and keeps the delete button enabled only
        /// while items remain.
        /// </summary>
        private void cmdDeletePatientGroup_Click(object sender, EventArgs e)
        {
            try
            {
                if (lstPatientGroup.SelectedIndex != -1)
                {
                    lstPatientGroup.Items.Remove(lstPatientGroup.SelectedItem);
                }
                cmdDeletePatientGroup.Enabled = lstPatientGroup.Items.Count > 0;
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }

        } 

        #endregion

        #region Dispose

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Releases the components container only when called through Dispose rather than from
            // a finalizer, then lets the base form release its own resources.
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        #endregion


        /// <summary>
        /// Picks the category picker by licence: ManageCategoriesNew when
        /// HasPatientCategoriesLicence returns true, otherwise the frmActorGroup dialog in
        /// ManageCategories.
        /// </summary>
        private void cmdAddPatientGroup_Click(object sender, EventArgs e)
        {
            try
            {
                if (_opusGlobal.HasPatientCategoriesLicence() == true)
                    ManageCategoriesNew();
                else
                {
                    ManageCategories();
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// Hands frmActorGroup, by ref, a new list holding the current items and an empty ID list.
        /// On OK it first adds each category in allSelectedCategories whose ID is not yet listed,
        /// then removes each ID in selectedCategoriesIds. Because adding runs first, an ID in both
        /// lists ends up removed: current items {3}, returned categories {3, 5} and returned IDs
        /// {3} leave {5}.
        /// </summary>
        private void ManageCategories()
        {
            try
            {
                List<CboItemOpus> allSelectedCategories = new List<CboItemOpus>();
                List<int> selectedCategoriesIds = new List<int>();
                if (lstPatientGroup.Items.Count!=0)
                {
                    foreach (CboItemOpus cboItem in lstPatientGroup.Items)
                    {
                        allSelectedCategories.Add(cboItem);
                    }
                }
                frmActorGroup fActorGroup = new frmActorGroup(ref allSelectedCategories,ref selectedCategoriesIds);

                if (fActorGroup.ShowDialog() == DialogResult.OK)
                {
                    foreach (CboItemOpus aSlCategory in allSelectedCategories)
                    {
                        bool isAlreadyInDg = false;
                        foreach (CboItemOpus cboItem in lstPatientGroup.Items)
                        {
                            if (cboItem.ID == aSlCategory.ID)
                            {
                                isAlreadyInDg = true;
                                break;
                            }
                        }
                        if (!isAlreadyInDg)
                        {
                            lstPatientGroup.Items.Add(aSlCategory);
                        }
                    }

                    foreach (int aSlCategory in selectedCategoriesIds)
                    {
                        CboItemOpus cboIndexesToBeRemoved = null;
                        foreach (CboItemOpus cboItem in lstPatientGroup.Items)
                        {
                            if (cboItem.ID == aSlCategory)
                            {
                                cboIndexesToBeRemoved = cboItem;
                                break;
                            }
                        }
                        if (cboIndexesToBeRemoved != null)
                        {
                            int index = lstPatientGroup.Items.IndexOf(cboIndexesToBeRemoved);
                            if (index != -1)
                            {
                                lstPatientGroup.Items.RemoveAt(index);
                            }   
                        }
                    }
                }
                cmdDeletePatientGroup.Enabled = lstPatientGroup.Items.Count > 0;
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }
    }
}
