/*
 * Drives the appointment statistics form. The user picks a period and an actor scope, and
 * GetSearchResults turns these into web-service calls whose result sets are merged into the shared
 * _searchResultDS. CalculateStatisticsPerEmployee then fills three parallel grids, one row per
 * employee in each, through the per-grid helper methods. Progress bars and Application.DoEvents
 * keep the form repainting between steps. The print handler reads back the grid on the visible tab
 * and sends its data and row styles to a report, and leaving a tab remembers the actor selected in
 * that tab's grid.
 */
namespace OPUS.UI.Scheduler {
    using System;
    using System.Data;
    using System.Windows.Forms;
    using OPUS.Data.Scheduler;
    using OPUS.General;
    using OPUS.Global;
    using OPUS.BusinessLogic.Enums; // ActorSelection
    using OPUS.Main;
    using OPUS.UI.General;
    using OPUS.UI.Main;
    using OPUS.UI.Scheduler.Properties;
    using System.Collections.Generic;
    using DataDynamics.ActiveReports.Document;

    public partial class frmAppointmentStatistics : frmBase {

        /// <summary>
        /// Enables the year combo only while the year option is checked. The sender is cast to
        /// OpusRadioButton, so this handler must only be wired to such buttons.
        /// </summary>
        private void optYear_CheckedChanged(object sender, EventArgs e) {
            try {
                if (((OpusRadioButton)sender).Checked) {
                    this.cboYear.Enabled = true;                    
                }
                else {
                    this.cboYear.Enabled = false;                    
                }
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        private void btnSelect_Click(object sender, EventArgs e) {
            try {
                // A start date later than the end date, such as 10 March to 1 March, only shows a
                // warning and runs no search. The check compares the two date pickers whichever
                // period option is chosen.
                if (dtmFrom.Value > dtmTo.Value) {
                    UserMessage.ShowWarning(Properties.Resources.ResText_FromToDateWarning);
                }
                else {
                    // The wait cursor is reset both after the search and in the catch. A failure
                    // inside GetSearchResults, such as a year that is not a number, therefore does
                    // not leave the busy cursor showing.
                    Cursor = Cursors.WaitCursor;
                    GetSearchResults();
                    Cursor = Cursors.Default;
                }
            }
            catch (Exception error) {
                Cursor = Cursors.Default;
                base.HandleError(error);
            }   
        }

        private void cmdPrint_Click(object sender, EventArgs e) {
            // The table, row styles and report name keep these empty defaults when the selected
            // tab is none of the three grid tabs, so the report is then built from an empty table.
            DataTable dTable = new DataTable();
            List<OPUS.Main.RowStyle> colorPrintstyle = new List<OPUS.Main.RowStyle>();
            DataSet ds = new DataSet();
            // companyName is filled from the form-title resource. The selection line joins a label
            // resource with the text returned by GetSelection.
            string companyName = Properties.Resources.frmAppointmentStatistics_Text;
            string nameOfReport = "";
            string selectionText = string.Format("{0}: {1} ", Properties.Resources.frmAppointmentStatistics_Selection, GetSelection());

            if (tabControl1.SelectedTab == tabResources) {
                dTable = GetDatainGrid(gridStatistics);
                colorPrintstyle = GetRowStylesinGrid(gridStatistics);
                nameOfReport = Properties.Resources.frmAppointmentStatistics_tabResources_Text;
            }
            else
                if (tabControl1.SelectedTab == tabFinishTreatment) {
                    dTable = GetDatainGrid(gridStatistics2);
                    colorPrintstyle = GetRowStylesinGrid(gridStatistics2);
                    nameOfReport = Properties.Resources.frmAppointmentStatistics_tabFinished_Text;
                }
                else
                    if (tabControl1.SelectedTab == tabAbsentee) {
                        dTable = GetDatainGrid(gridStatistics3);
                        colorPrintstyle = GetRowStylesinGrid(gridStatistics3);
                        nameOfReport = Properties.Resources.frmAppointmentStatistics_tabAbsentee_Text;
                    }

            try {
                // The table must be named "GridData" because that same name is passed to the
                // report together with the data set.
                dTable.TableName = "GridData";
                ds.Tables.Add(dTable);
                // The report is stamped with today's date in short format and sent with
                // PrintType.Automatic.
                PrintUI.PrintReport(new Reports.rptAppointmentStatistics(ds, "GridData", colorPrintstyle, true, companyName, nameOfReport, DateTime.Now.ToShortDateString(), selectionText, true), PrintType.Automatic);
            }
            catch (Exception error) {
                HandleError(error);
            }
        }

        private void tabControl1_Deselecting(object sender, TabControlCancelEventArgs e) {

            // actorID starts at -1, and TryParse sets it to 0 on failure, so only a parsed
            // positive ID replaces intSelActorIDfromGrid. Leaving a tab with no selected row keeps
            // the actor remembered earlier.
            int actorID = -1;
            DataGridView gridStatistics;
            // The grid is taken as the first control of the tab being left, so each tab must hold
            // its grid at index 0. This local hides the gridStatistics field.
            gridStatistics = (DataGridView)((TabControl)sender).SelectedTab.Controls[0];

            if (gridStatistics.SelectedRows.Count > 0) {
                // Only the first cell of the first selected row is read, and it is expected to
                // hold the actor ID.
                Int32.TryParse(gridStatistics.SelectedRows[0].Cells[0].Value.ToString(), out actorID);
            }

            if (actorID > 0) {
                intSelActorIDfromGrid = actorID;
            }
        }

        private void btnClose_Click(object sender, EventArgs e) {
            Close();
        }

        #region Private methods

        /// <summary>
        /// Collects the period, actor scope and list filters from the form and fetches the base
        /// hours. It then optionally merges finished-treatment and absentee results into
        /// _searchResultDS before the grids are recalculated. The four IDs default to -1 and keep
        /// that value for scopes that do not use them.
        /// </summary>
        private void GetSearchResults() {
            int localSchoolID = -1;
            int localProviderClinicID = -1;
            int localEmployeeID = -1;
            int localSchoolDistrictID = -1;
            
            pgBarSQL.Value = 0;
            pgBarCalculations.Value = 0;
            ShowHideProgressBarStuff(true);
            // DoEvents lets the progress bars repaint before the blocking web-service calls start.
            Application.DoEvents();

            ActorSelection actorSelection = ActorSelection.All;
            // These starting values are always overwritten by one of the two branches below.
            DateTime fromDate = DateTime.MaxValue;
            DateTime toDate = DateTime.MinValue;

            if (optFromTo.Checked) {
                fromDate = dtmFrom.Value;
                toDate = dtmTo.Value;
            }
            else {
                // Year mode covers 1 January through 31 December of the chosen year. int.Parse
                // throws on text that is not a number, and the exception reaches the handler in
                // btnSelect_Click.
                fromDate = new DateTime(int.Parse(cboYear.Text), 1, 1);
                toDate = new DateTime(int.Parse(cboYear.Text), 12, 31);
            }

            // Scope is checked in this order: All, enterprise, business, employee. If none of the
            // actor options is selected, the scope stays All. Enterprise fills only the school ID,
            // and business fills the provider clinic ID.
            if (optAll.Checked) {
                actorSelection = ActorSelection.All;
            }
            else if (ctrlActorSelection.EnterpriseSelected) {
                actorSelection = ActorSelection.Enterprise;
                Int32.TryParse(ctrlActorSelection.cboEnterprise.SelectedValue.ToString(), out localSchoolID);
            }
            else if (ctrlActorSelection.BusinessSelected) {
                actorSelection = ActorSelection.Business;
                Int32.TryParse(ctrlActorSelection.cboBusiness.SelectedValue.ToString(), out localProviderClinicID);
                // For a business, the district ID is the BusinessLicenseID taken from the first
                // row of the first table returned by GetBusinessByID.
                localSchoolDistrictID = (int)_opusGlobal.MainWebService.GetBusinessByID(localProviderClinicID).Tables[0].Rows[0]["BusinessLicenseID"];
            }
            else if (ctrlActorSelection.EmployeeSelected) {
                // When the first clinic entry is chosen, the employee is counted across all
                // clinics. Any other entry narrows the employee to the active business, whose
                // actor ID and BLID come from _opusGlobal and not from the combo.
                if (cboProvClinic.SelectedIndex == 0) {
                    actorSelection = ActorSelection.Employee;
                    Int32.TryParse(ctrlActorSelection.cboEmployee.SelectedValue.ToString(), out localEmployeeID);
                }
                else {
                    actorSelection = ActorSelection.EmployeeAtProviderClinic;
                    Int32.TryParse(ctrlActorSelection.cboEmployee.SelectedValue.ToString(), out localEmployeeID);
                    localProviderClinicID = _opusGlobal.ActiveBusiness.ActorID;
                    localSchoolDistrictID = _opusGlobal.ActiveBusiness.BLID;
                }
            }



            // Builds the distinct IDs of the home list items; Contains skips any repeats.
            List<int> systemFrameIDs = new List<int>();
            foreach (CboItemOpus item in this.lstHome.Items) {
                if (!systemFrameIDs.Contains(item.ID)) {
                    systemFrameIDs.Add(item.ID);
                }
            }


            // Items of the same home list also carry a responsible ID in IdHelpString. Items where
            // it is null are skipped, and the rest are converted to int and de-duplicated, so "7"
            // twice yields one 7. A string that is not a number makes Convert.ToInt32 throw.
            List<int> responsibleIDs = new List<int>();
            foreach (CboItemOpus item in this.lstHome.Items) {
                if (item.IdHelpString != null) {
                    int responsibleID = Convert.ToInt32(item.IdHelpString);
                    if (!responsibleIDs.Contains(responsibleID)) {
                        responsibleIDs.Add(responsibleID);
                    }
                }
            }


            // Patient group IDs are taken as they are, without de-duplication.
            List<int> patientGroupIDs = new List<int>();
            foreach (CboItemOpus item in this.lstPatientGroup.Items) {
                patientGroupIDs.Add(item.ID);
            }


            // This assignment replaces the previous result set, and the later calls only merge
            // into it.
            _searchResultDS = _opusGlobal.SchedulerWebService.getTotalHours(localSchoolID, localProviderClinicID, localEmployeeID, actorSelection, fromDate, toDate);
            
            // The SQL bar advances in fixed steps of 45, then 70, then its Maximum, whichever
            // optional queries run.
            pgBarSQL.Value = 45;

            List<int> schoolDistrictIDList = GetSchoolIDList();
            List<string> schoolDistrictAreaList = GetSchoolDistrictArea();

            Application.DoEvents();

            if (chkFinish.Checked) {
                // Merging with preserveChanges false lets incoming rows overwrite matching rows
                // already in the set. Booking-category and finished-category hours are fetched
                // only when chkFinish is checked.
                _searchResultDS.Merge(_opusGlobal.SchedulerWebService.getHoursPerBookingCategory(localSchoolID, localProviderClinicID, localEmployeeID, actorSelection, fromDate, toDate), false);
                _searchResultDS.Merge(_opusGlobal.SchedulerWebService.getHoursPerFinishedCategory(localSchoolID, localProviderClinicID, localEmployeeID, localSchoolDistrictID, actorSelection, schoolDistrictIDList, schoolDistrictAreaList, fromDate, toDate, _isNorwayPublicSector, systemFrameIDs, responsibleIDs, patientGroupIDs), false);
            }

            pgBarSQL.Value = 70;
            Application.DoEvents();

            if (chkAbsentee.Checked) {
                // Absentee hours use the same district, filter-list and sector arguments as the
                // finished-category call, but no district ID.
                _searchResultDS.Merge(_opusGlobal.SchedulerWebService.getAbsenteeTreatmentHours(localSchoolID, localProviderClinicID, localEmployeeID, actorSelection, schoolDistrictIDList, schoolDistrictAreaList, fromDate, toDate, _isNorwayPublicSector, systemFrameIDs, responsibleIDs, patientGroupIDs), false);
            }

            pgBarSQL.Value = pgBarSQL.Maximum;
            Application.DoEvents();

            // The order matters: per-employee rows must exist before the row sums of grids two and
            // three and the column sums across the grids are computed.
            CalculateStatisticsPerEmployee();
            ShowRowSummsInGrid2();
            ShowRowSummsInGrid3();
            ShowCalcColSummsInGrids();

            // Both bars are reset before being hidden, so the next search starts them from zero.
            pgBarSQL.Value = 0;
            pgBarCalculations.Value = 0;
            ShowHideProgressBarStuff(false);
        }

        /// <summary>
        /// Rebuilds all three grids from the Employee table. The calculation bar's maximum is 30
        /// steps per employee: with 4 employees it is 120, and CalculateFirstGrid adds 20 of those
        /// per employee.
        /// </summary>
        private void CalculateStatisticsPerEmployee() {
            pgBarCalculations.Maximum = _searchResultDS.Tables["Employee"].Rows.Count * 30;

            if (!_searchResultDS.Tables.Contains("Employee")) return;

            // The name column is unfrozen while rows are cleared and rebuilt, and frozen again
            // after the loop.
            gridStatistics.Columns["DisplayedName"].Frozen = false;
            gridStatistics.Rows.Clear();

            gridStatistics2.Columns["DisplayedName"].Frozen = false;
            gridStatistics2.Rows.Clear();

            gridStatistics3.Columns["DisplayedName"].Frozen = false;
            gridStatistics3.Rows.Clear();

            for (int j = 0; j < _searchResultDS.Tables["Employee"].Rows.Count; j++) {
                // The absence totals start at zero for each employee and are filled by reference
                // in CalculateThirdGrid.
                double absenceA = 0, absenceC = 0;

                int localActorID = OPUS.General.Functions.NotDBNullInt(_searchResultDS.Tables["Employee"].Rows[j]["ActorID"]);
                // Rows.Add returns the new row's index. Adding to all three grids together makes
                // i, k and l point to this employee's row in each grid.
                int i = gridStatistics.Rows.Add(1);
                int k = gridStatistics2.Rows.Add(1);
                int l = gridStatistics3.Rows.Add(1);

                gridStatistics["ActorID", i].Value = localActorID;
                gridStatistics2["ActorID", k].Value = localActorID;
                gridStatistics3["ActorID", l].Value = localActorID;

                gridStatistics["DisplayedName", i].Value = OPUS.General.Functions.NotDBNullString(_searchResultDS.Tables["Employee"].Rows[j]["DisplayedName"]);
                gridStatistics2["DisplayedName", k].Value = OPUS.General.Functions.NotDBNullString(_searchResultDS.Tables["Employee"].Rows[j]["DisplayedName"]);
                gridStatistics3["DisplayedName", l].Value = OPUS.General.Functions.NotDBNullString(_searchResultDS.Tables["Employee"].Rows[j]["DisplayedName"]);


                CalculateFirstGrid(localActorID, i);
                // The third grid is filled before the second because the zero-hours filter
                // inspects it to decide whether the employee is kept.
                CalculateThirdGrid(ref absenceA, ref absenceC, localActorID, l);

                // When zero-hour actors are hidden, an employee whose third-grid row holds only
                // zeros is removed from all three grids, so the grids stay aligned. The second
                // grid is then never calculated for that employee; in every other case it is
                // filled as usual.
                if (chkNoShowActorWithZeroHours.Checked) {
                    if (EmployeeShowingOnlyZeroValues(gridStatistics3, l)) {
                        this.gridStatistics.Rows.RemoveAt(i);
                        this.gridStatistics2.Rows.RemoveAt(k);
                        this.gridStatistics3.Rows.RemoveAt(l);
                    } else {
                        CalculateSecondGrid(localActorID, k);
                    }
                }
                else {
                    CalculateSecondGrid(localActorID, k);
                }

                // DoEvents after each employee keeps the form repainting during long loops.
                Application.DoEvents();
            }

            // The name column is frozen again in all three grids once every row is in place.
            gridStatistics.Columns["Displayedname"].Frozen = true;
            gridStatistics2.Columns["Displayedname"].Frozen = true;
            gridStatistics3.Columns["Displayedname"].Frozen = true;

            Application.DoEvents();
        }

        /// <summary>
        /// Fills one employee's row in the resources grid: four fixed columns first, then one
        /// column for each column whose Tag is not empty. That Tag string is the category key
        /// passed to GetCategoryHours. The calculation bar advances by 10 after each part.
        /// </summary>
        private void CalculateFirstGrid(int localActorID, int rowIndexGrid1) {
            gridStatistics["Workhours", rowIndexGrid1].Value = GetWorkingHours(localActorID, true);
            gridStatistics["ResourceTotal", rowIndexGrid1].Value = GetResourceTotal(localActorID);
            gridStatistics["ResourceSingle", rowIndexGrid1].Value = GetResourceSingle(localActorID);
            gridStatistics["PersonalHours", rowIndexGrid1].Value = GetPersonalHours(localActorID);
            pgBarCalculations.Value += 10;
            foreach (DataGridViewColumn col in gridStatistics.Columns) {
                if (col.Tag != "") {
                    gridStatistics[col.Name, rowIndexGrid1].Value = GetCategoryHours(localActorID, col.Tag.ToString());
                }
            }
            pgBarCalculations.Value += 10;
        }

        /// <summary>
        /// Fills one employee's row in the finished-treatment grid, with one GetFinishedHours call
        /// per column using the column name as the key. _isNorwayPublicSector chooses the column
        /// set: with it, D1 to D3, C3, E1 to E9, V, V2, G1 to G5 and T1 to T2; without it, single D
        /// and E columns. A1 through C2 and F are filled in both cases, so the grid must contain
        /// every column named for the active mode.
        /// </summary>
        private void CalculateSecondGrid(int localActorID, int rowIndexGrid2) {
            gridStatistics2["FinishedA1", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedA1");
            gridStatistics2["FinishedA2", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedA2");
            gridStatistics2["FinishedB", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedB");
            gridStatistics2["FinishedC1", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedC1");
            gridStatistics2["FinishedC2", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedC2");
            if (_isNorwayPublicSector) {
                gridStatistics2["FinishedD1", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedD1");
                gridStatistics2["FinishedD2", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedD2");
                gridStatistics2["FinishedD3", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedD3");
            }
            else {
                gridStatistics2["FinishedD", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedD");
            }

            if (_isNorwayPublicSector) {
                gridStatistics2["FinishedC3", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedC3");
                gridStatistics2["FinishedE1", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedE1");
                gridStatistics2["FinishedE2", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedE2");
                gridStatistics2["FinishedE3", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedE3");
                gridStatistics2["FinishedE4", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedE4");
                gridStatistics2["FinishedE5", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedE5");
                gridStatistics2["FinishedE6", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedE6");
                gridStatistics2["FinishedE7", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedE7");
                gridStatistics2["FinishedE8", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedE8");
                gridStatistics2["FinishedE9", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedE9");      
                gridStatistics2["FinishedV", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedV");
                gridStatistics2["FinishedV2", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedV2");
                gridStatistics2["FinishedG1", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedG1");
                gridStatistics2["FinishedG2", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedG2");
                gridStatistics2["FinishedG3", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedG3");
                gridStatistics2["FinishedG4", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedG4");
                gridStatistics2["FinishedG5", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedG5");
                gridStatistics2["FinishedT1", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedT1");
                gridStatistics2["FinishedT2", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedT2");
            }
            else {
                gridStatistics2["FinishedE", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedE");
            }
            gridStatistics2["FinishedF", rowIndexGrid2].Value = GetFinishedHours(localActorID, "FinishedF");
        }

        #endregion
    }
}
