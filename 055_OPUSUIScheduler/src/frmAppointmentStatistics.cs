/*
 * Builds the column layout of a per-actor statistics grid, turns the municipality and school list
 * boxes into school filters, and handles export, sorting and the option controls on the form.
 * InitGrid3 creates the columns in a fixed order, and _isNorwayPublicSector decides which groups
 * appear and where GroupF sits. GetSchoolIDList and GetSchoolDistrictArea read the same list boxes
 * and the same web-service table but take opposite sides of one split, numeric Nr values versus
 * SchoolDistrictArea strings. The radio-button and actor-selection handlers show or hide the actor
 * combos, cboProvClinic and the date pickers, with optAll clearing the narrower choices and those
 * choices clearing optAll. Exceptions in the event handlers go to the base form's HandleError.
 */
#pragma warning disable 1591

using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Properties;

using OPUS.Global;

namespace OPUS.UI.Scheduler
{
    public partial class frmAppointmentStatistics : frmBase
    {
        /// <summary>
        /// Lays out gridStatistics3 by hand, and creation order is display order. Without
        /// _isNorwayPublicSector the grid gets ActorID, DisplayedName, eight group pairs (A1, A2,
        /// B, C1, C2, D, E, F) and two sum columns, 20 columns in all. With the flag it gets 28
        /// pairs plus the same four fixed columns, 60 in all. Code that looks columns up by name
        /// must use the keys given here, since some keys exist in only one layout.
        /// </summary>
        private void InitGrid3()
        {
            // Prefix put in front of each group's header to label that group's absentee column, so
            // every group text appears twice, once bare and once prefixed.
            string showAbsentee = Properties.Resources.frmAppointmentStatistics_Absentee_Text;

            // With AutoGenerateColumns off, a bound data source adds no columns of its own, so
            // only the columns created below are shown.
            gridStatistics3.AutoGenerateColumns = false;
            // Multiplies whatever height the designer set, so a 20-pixel header becomes 60 pixels
            // and leaves room for the longer header texts.
            gridStatistics3.ColumnHeadersHeight *= 3;

            // Custom numeric format with grouping and two fixed decimals: 1234.5 shows as 1,234.50
            // and 0 as 0.00 (separators follow the current culture). It applies to every cell
            // unless a column overrides it.
            gridStatistics3.DefaultCellStyle.Format = "####,###,###0.00";

            // Created first and then hidden, so each row still carries the actor's ID without
            // showing it.
            gridStatistics3.OpusCreateColumn("ActorID");
            gridStatistics3.Columns["ActorID"].Visible = false;

            gridStatistics3.OpusCreateColumn("DisplayedName", Properties.Resources.frmAppointmentStatistics_colDisplayedName, DataGridViewContentAlignment.MiddleLeft);
            gridStatistics3.Columns["DisplayedName"].Width = 150;
            // Freezing keeps the name column in view while the user scrolls sideways through the
            // many group columns.
            gridStatistics3.Columns["DisplayedName"].Frozen = true;
            // From here on, each group is a pair of columns: the value column, then its absentee
            // twin. All are 80 pixels wide.
            gridStatistics3.OpusCreateColumn("GroupA1", Properties.Resources.frmAppointmentStatistics_GroupA1);
            gridStatistics3.Columns["GroupA1"].Width = 80;
            gridStatistics3.OpusCreateColumn("AbsenteeGroupA1", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupA1);
            gridStatistics3.Columns["AbsenteeGroupA1"].Width = 80;
            gridStatistics3.OpusCreateColumn("GroupA2", Properties.Resources.frmAppointmentStatistics_GroupA2);
            gridStatistics3.Columns["GroupA2"].Width = 80;
            gridStatistics3.OpusCreateColumn("AbsenteeGroupA2", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupA2);
            gridStatistics3.Columns["AbsenteeGroupA2"].Width = 80;
            gridStatistics3.OpusCreateColumn("GroupB", Properties.Resources.frmAppointmentStatistics_GroupB);
            gridStatistics3.Columns["GroupB"].Width = 80;
            gridStatistics3.OpusCreateColumn("AbsenteeGroupB", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupB);
            gridStatistics3.Columns["AbsenteeGroupB"].Width = 80;
            gridStatistics3.OpusCreateColumn("GroupC1", Properties.Resources.frmAppointmentStatistics_GroupC1);
            gridStatistics3.Columns["GroupC1"].Width = 80;
            gridStatistics3.OpusCreateColumn("AbsenteeGroupC1", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupC1);
            gridStatistics3.Columns["AbsenteeGroupC1"].Width = 80;
            gridStatistics3.OpusCreateColumn("GroupC2", Properties.Resources.frmAppointmentStatistics_GroupC2);
            gridStatistics3.Columns["GroupC2"].Width = 80;
            gridStatistics3.OpusCreateColumn("AbsenteeGroupC2", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupC2);
            gridStatistics3.Columns["AbsenteeGroupC2"].Width = 80;

            // GroupC3 exists only with the flag set. Otherwise C stops at C2.
            if (_isNorwayPublicSector)
            {
                gridStatistics3.OpusCreateColumn("GroupC3", Properties.Resources.frmAppointmentStatistics_GroupC3);
                gridStatistics3.Columns["GroupC3"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupC3", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupC3);
                gridStatistics3.Columns["AbsenteeGroupC3"].Width = 80;
            }

            // With the flag set, D is split into D1 to D3. Otherwise a single GroupD pair takes
            // its place.
            if (_isNorwayPublicSector)
            {
                gridStatistics3.OpusCreateColumn("GroupD1", Properties.Resources.frmAppointmentStatistics_GroupD1);
                gridStatistics3.Columns["GroupD1"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupD1", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupD1);
                gridStatistics3.Columns["AbsenteeGroupD1"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupD2", Properties.Resources.frmAppointmentStatistics_GroupD2);
                gridStatistics3.Columns["GroupD2"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupD2", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupD2);
                gridStatistics3.Columns["AbsenteeGroupD2"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupD3", Properties.Resources.frmAppointmentStatistics_GroupD3);
                gridStatistics3.Columns["GroupD3"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupD3", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupD3);
                gridStatistics3.Columns["AbsenteeGroupD3"].Width = 80;
            }
            else
            {
                gridStatistics3.OpusCreateColumn("GroupD", Properties.Resources.frmAppointmentStatistics_GroupD);
                gridStatistics3.Columns["GroupD"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupD", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupD);
                gridStatistics3.Columns["AbsenteeGroupD"].Width = 80;
            }

            // Same pattern for E: nine pairs, E1 to E9, with the flag, or one GroupE pair without
            // it.
            if (_isNorwayPublicSector)
            {
                gridStatistics3.OpusCreateColumn("GroupE1", Properties.Resources.frmAppointmentStatistics_GroupE1);
                gridStatistics3.Columns["GroupE1"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupE1", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupE1);
                gridStatistics3.Columns["AbsenteeGroupE1"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupE2", Properties.Resources.frmAppointmentStatistics_GroupE2);
                gridStatistics3.Columns["GroupE2"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupE2", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupE2);
                gridStatistics3.Columns["AbsenteeGroupE2"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupE3", Properties.Resources.frmAppointmentStatistics_GroupE3);
                gridStatistics3.Columns["GroupE3"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupE3", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupE3);
                gridStatistics3.Columns["AbsenteeGroupE3"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupE4", Properties.Resources.frmAppointmentStatistics_GroupE4);
                gridStatistics3.Columns["GroupE4"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupE4", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupE4);
                gridStatistics3.Columns["AbsenteeGroupE4"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupE5", Properties.Resources.frmAppointmentStatistics_GroupE5);
                gridStatistics3.Columns["GroupE5"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupE5", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupE5);
                gridStatistics3.Columns["AbsenteeGroupE5"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupE6", Properties.Resources.frmAppointmentStatistics_GroupE6);
                gridStatistics3.Columns["GroupE6"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupE6", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupE6);
                gridStatistics3.Columns["AbsenteeGroupE6"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupE7", Properties.Resources.frmAppointmentStatistics_GroupE7);
                gridStatistics3.Columns["GroupE7"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupE7", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupE7);
                gridStatistics3.Columns["AbsenteeGroupE7"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupE8", Properties.Resources.frmAppointmentStatistics_GroupE8);
                gridStatistics3.Columns["GroupE8"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupE8", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupE8);
                gridStatistics3.Columns["AbsenteeGroupE8"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupE9", Properties.Resources.frmAppointmentStatistics_GroupE9);
                gridStatistics3.Columns["GroupE9"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupE9", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupE9);
                gridStatistics3.Columns["AbsenteeGroupE9"].Width = 80;
            }
            else
            {
                gridStatistics3.OpusCreateColumn("GroupE", Properties.Resources.frmAppointmentStatistics_GroupE);
                gridStatistics3.Columns["GroupE"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupE", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupE);
                gridStatistics3.Columns["AbsenteeGroupE"].Width = 80;
            }

            // With the flag set, GroupF and then G1 to G5, T1 and T2 come before the sum columns.
            // Without it, GroupF is added only after the sums.
            if (_isNorwayPublicSector)
            {
                gridStatistics3.OpusCreateColumn("GroupF", Properties.Resources.frmAppointmentStatistics_GroupF);
                gridStatistics3.Columns["GroupF"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupF", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupF);
                gridStatistics3.Columns["AbsenteeGroupF"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupG1", Properties.Resources.frmAppointmentStatistics_GroupG1);
                gridStatistics3.Columns["GroupG1"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupG1", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupG1);
                gridStatistics3.Columns["AbsenteeGroupG1"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupG2", Properties.Resources.frmAppointmentStatistics_GroupG2);
                gridStatistics3.Columns["GroupG2"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupG2", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupG2);
                gridStatistics3.Columns["AbsenteeGroupG2"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupG3", Properties.Resources.frmAppointmentStatistics_GroupG3);
                gridStatistics3.Columns["GroupG3"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupG3", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupG3);
                gridStatistics3.Columns["AbsenteeGroupG3"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupG4", Properties.Resources.frmAppointmentStatistics_GroupG4);
                gridStatistics3.Columns["GroupG4"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupG4", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupG4);
                gridStatistics3.Columns["AbsenteeGroupG4"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupG5", Properties.Resources.frmAppointmentStatistics_GroupG5);
                gridStatistics3.Columns["GroupG5"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupG5", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupG5);
                gridStatistics3.Columns["AbsenteeGroupG5"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupT1", Properties.Resources.frmAppointmentStatistics_GroupT1);
                gridStatistics3.Columns["GroupT1"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupT1", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupT1);
                gridStatistics3.Columns["AbsenteeGroupT1"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupT2", Properties.Resources.frmAppointmentStatistics_GroupT2);
                gridStatistics3.Columns["GroupT2"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupT2", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupT2);
                gridStatistics3.Columns["AbsenteeGroupT2"].Width = 80;

            }

            // Both sum columns are created in either layout and are tinted Aqua, so they stand out
            // between the group columns.
            gridStatistics3.OpusCreateColumn("SumPriCli", Properties.Resources.frmAppointmentStatistics_SumPriCli);
            gridStatistics3.Columns["SumPriCli"].Width = 80;
            gridStatistics3.Columns["SumPriCli"].DefaultCellStyle.BackColor = Color.Aqua;
            gridStatistics3.OpusCreateColumn("SumPriCliNoMeet", Properties.Resources.frmAppointmentStatistics_SumPriCliNotMet);
            gridStatistics3.Columns["SumPriCliNoMeet"].Width = 80;
            gridStatistics3.Columns["SumPriCliNoMeet"].DefaultCellStyle.BackColor = Color.Aqua;

            // V and V2 pairs follow the sums only with the flag set.
            if (_isNorwayPublicSector)
            {
                gridStatistics3.OpusCreateColumn("GroupV", Properties.Resources.frmAppointmentStatistics_GroupV);
                gridStatistics3.Columns["GroupV"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupV", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupV);
                gridStatistics3.Columns["AbsenteeGroupV"].Width = 80;
                gridStatistics3.OpusCreateColumn("GroupV2", Properties.Resources.frmAppointmentStatistics_GroupV2);
                gridStatistics3.Columns["GroupV2"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupV2", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupV2);
                gridStatistics3.Columns["AbsenteeGroupV2"].Width = 80;
            }
            else
            {
                // Without the flag, the GroupF pair comes last, after the sums. The key GroupF
                // therefore exists in both layouts, but at a different position.
                gridStatistics3.OpusCreateColumn("GroupF", Properties.Resources.frmAppointmentStatistics_GroupF);
                gridStatistics3.Columns["GroupF"].Width = 80;
                gridStatistics3.OpusCreateColumn("AbsenteeGroupF", showAbsentee + Properties.Resources.frmAppointmentStatistics_GroupF);
                gridStatistics3.Columns["AbsenteeGroupF"].Width = 80;
            }

        }

        /// <summary>
        /// The data source is assigned before Fill, so the control fills from the shared
        /// DSControlFiller set held by _opusGlobal. VisualLink is set once the items are in place.
        /// </summary>
        private void FillInternalActor()
        {
            ctrlActorSelection.DataSource = _opusGlobal.DSControlFiller;
            ctrlActorSelection.Fill();
            ctrlActorSelection.VisualLink = true;
        }

        /// <summary>
        /// Returns the school numbers to filter on. When municipalities are chosen but no school
        /// is, every school in those municipalities not imported from PRIVILIX is taken. Otherwise only
        /// the picked schools with an empty IdHelpString count, since a filled one marks a school
        /// district area (see GetSchoolDistrictArea).
        /// </summary>
        private List<int> GetSchoolIDList()
        {
            List<int> schoolIdList = new List<int>();
            // With no municipality chosen, this block is skipped and the result comes only from
            // the picked schools below.
            if (lstMunicipality.Items.Count > 0)
            {
                List<int> municipalityList = new List<int>();
                foreach (CboItemOpus item in lstMunicipality.Items)
                {
                    municipalityList.Add(item.ID);
                }

                // Fetched from the web service on every call. GetSchoolDistrictArea fetches the
                // same table again.
                DataSet schoolsWithMunicipalities = _opusGlobal.MainWebService.GetSchoolsWithMunicipality();

                // The municipality path applies only when no school is picked. If schools are
                // picked as well, control falls through to the school loop, so picked schools win
                // over municipalities.
                if (lstSchool.Items.Count == 0)
                {
                    foreach (DataRow row in schoolsWithMunicipalities.Tables[0].Rows)
                    {
                        // The code is parsed from its string form, so a non-numeric value or
                        // DBNull in Kommunekode throws a FormatException out of this method.
                        int municipalityCode = int.Parse(row["Kommunekode"].ToString());
                        // Direct cast, so a DBNull in ImportedFromPRIVILIX throws
                        // InvalidCastException.
                        bool isImportedFromPRIVILIX = (bool)row["ImportedFromPRIVILIX"];

                        if (municipalityList.Contains(municipalityCode) &&
                            !isImportedFromPRIVILIX)
                        {
                            // Schools not imported from PRIVILIX are identified by Nr; the PRIVILIX-imported
                            // ones are gathered by district area in GetSchoolDistrictArea, so each
                            // school lands in only one of the two lists.
                            schoolIdList.Add((int)row["Nr"]);
                        }
                    }
                    // Can be empty when no school matches the chosen municipalities.
                    return schoolIdList;
                }
            }

            // Reached when no municipality is chosen or when schools are picked. With both list
            // boxes empty, the result is an empty list.
            foreach (CboItemOpus item in lstSchool.Items)
            {
                // Null, empty or whitespace-only IdHelpString counts as a numbered school. An item
                // with text in IdHelpString goes to the district list instead.
                if (String.IsNullOrWhiteSpace(item.IdHelpString))
                {
                    schoolIdList.Add(item.ID);
                }
            }
            return schoolIdList;
        }

        /// <summary>
        /// Mirror of GetSchoolIDList for PRIVILIX-imported schools: gives their SchoolDistrictArea
        /// strings instead of numeric IDs. The two methods split on the same flag, so a change in
        /// one must be matched in the other to keep the filters together.
        /// </summary>
        private List<string> GetSchoolDistrictArea()
        {
            List<string> SDAList = new List<string>();
            // Same entry test as GetSchoolIDList, so both methods take the municipality path under
            // the same conditions.
            if (lstMunicipality.Items.Count > 0)
            {
                List<int> municipalityList = new List<int>();
                foreach (CboItemOpus item in lstMunicipality.Items)
                {
                    municipalityList.Add(item.ID);
                }

                DataSet schoolsWithMunicipalities = _opusGlobal.MainWebService.GetSchoolsWithMunicipality();

                // Again only when no school is picked. Otherwise the picked items decide.
                if (lstSchool.Items.Count == 0)
                {
                    foreach (DataRow row in schoolsWithMunicipalities.Tables[0].Rows)
                    {
                        int municipalityCode = int.Parse(row["Kommunekode"].ToString());
                        bool isImportedFromPRIVILIX = (bool)row["ImportedFromPRIVILIX"];
                        // The flag test is the inverse of the one in GetSchoolIDList, so each
                        // matching row lands in exactly one of the two results.
                        if (municipalityList.Contains(municipalityCode)  &&
                            isImportedFromPRIVILIX)
                        {
                            SDAList.Add(row["SchoolDistrictArea"].ToString());
                        }
                    }
                    // Can be empty when none of the chosen municipalities has a PRIVILIX-imported
                    // school.
                    return SDAList;
                }

            }

            // Takes only items whose IdHelpString has text, the complement of GetSchoolIDList's
            // test, and returns that text as the district area.
            foreach (CboItemOpus item in lstSchool.Items)
            {
                if (!String.IsNullOrWhiteSpace(item.IdHelpString))
                {
                    SDAList.Add(item.IdHelpString.ToString());
                }
            }
            return SDAList;
        }

        /// <summary>
        /// Both entries carry ID 0, so SelectedValue is 0 for either. Only the selected index or
        /// the displayed text tells them apart.
        /// </summary>
        private void FillCboProvClinic()
        {
            List<CboItemOpus> myList = new List<CboItemOpus>();
            myList.Add(new CboItemOpus(0, General.Properties.Resources.JournalStat_ActiveEmployeeAllBusiness));
            myList.Add(new CboItemOpus(0, General.Properties.Resources.JournalStat_ActiveEmployeeBusiness));
            // DisplayMember and ValueMember are set before DataSource, so the binding uses
            // DisplayedName and ID from the moment the list is attached.
            this.cboProvClinic.DisplayMember = "DisplayedName";
            this.cboProvClinic.ValueMember = "ID";
            this.cboProvClinic.DataSource = myList;
        }
        
        /// <summary>
        /// Asks for a target file, then exports the grids on the visible tab. Cancelling the dialog
        /// returns before anything is written.
        /// </summary>
        private void cmdExcel_Click(object sender, EventArgs e)
        {
            String myFilePath = "";
            SaveFileDialog myDlg = new System.Windows.Forms.SaveFileDialog();
            // One filter entry, so FilterIndex 1 selects it. RestoreDirectory puts the working
            // directory back after the dialog closes.
            myDlg.Filter="Excel CSV (*.csv)|*.csv";
            myDlg.FilterIndex=1;
            myDlg.RestoreDirectory=true;

            if (myDlg.ShowDialog() == DialogResult.OK)
                myFilePath = myDlg.FileName;
            else
                return;

            // Only controls placed directly on the selected tab are checked, so a grid nested
            // inside a panel there is not exported. Each grid found is passed the same file path.
            foreach (Control Ctrl in tabControl1.SelectedTab.Controls)
            {
                // The export title joins the form title, the tab text and today's date in short
                // format, separated by " - ".
                if (Ctrl is DataGridView)
                    ExportGridtoTabSeparated((DataGridView)Ctrl, Properties.Resources.frmAppointmentStatistics_Text + " - " + tabControl1.SelectedTab.Text + " - " + DateTime.Now.ToShortDateString(), myFilePath);
            }
        }

        /// <summary>
        /// Keeps the last row, taken as the sum row, out of user sorting: when either compared row
        /// is the last one, Handled is set with a SortResult that places the sum row after the
        /// other row in either sort direction.
        /// </summary>
        private void gridStatistics_SortCompare(object sender, DataGridViewSortCompareEventArgs e)
        {
            // Example: with RowCount 10 the sum row is index 9. Ascending gives sumLast 1, so
            // comparing row 9 with row 3 returns 1 (row 9 after) and comparing row 3 with row 9
            // returns -1. Comparing row 9 with itself returns 0.
            int gridSum_RowIndex = 0;
            try
            {
                 gridSum_RowIndex = ((DataGridView)sender).RowCount - 1;
                if (e.RowIndex1 == gridSum_RowIndex || e.RowIndex2 == gridSum_RowIndex)
                {
                    // The sign flips for descending order so that the sum row keeps its place at
                    // the bottom.
                    int sumLast = ((DataGridView)sender).SortOrder == SortOrder.Descending ? -1 : 1;
                    e.SortResult = e.RowIndex1 == gridSum_RowIndex ? (e.RowIndex2 == gridSum_RowIndex ? 0 : sumLast) : -sumLast;
                    e.Handled = true;
                }
                else
                {
                    // Leaving Handled false lets the grid compare all other rows with its own
                    // default comparison.
                    e.Handled = false;
                }
            }
            catch (Exception ex1)
            {
                // Any error during comparison, such as a sender that is not a DataGridView, goes
                // to the base form's handler instead of breaking the sort.
                base.HandleError(ex1);
            }
        }

        /// <summary>
        /// Checking optAll hides all three actor combos, clears their selected flags and hides
        /// cboProvClinic. Unchecking it leaves these controls as they are.
        /// </summary>
        private void optAll_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                // The sender is cast to OpusRadioButton, so a different sender type throws and the
                // catch hands it to HandleError.
                if (((OpusRadioButton)(sender)).Checked == true)
                {
                    ctrlActorSelection.cboEnterprise.Visible = false;
                    ctrlActorSelection.EnterpriseSelected = false;
                    ctrlActorSelection.cboBusiness.Visible = false;
                    ctrlActorSelection.BusinessSelected = false;
                    ctrlActorSelection.cboEmployee.Visible = false;
                    ctrlActorSelection.EmployeeSelected = false;
                    cboProvClinic.Visible = false;
                }
            }
            catch (Exception ex1)
            {
                base.HandleError(ex1);
            }
        }

        private void ctrlActorSelection_Changed(object sender, EventArgs e)
        {
            try
            {
                // Any option in the actor control that becomes checked clears optAll, keeping
                // "all" and a narrower choice mutually exclusive.
                if (((OpusRadioButton)(sender)).Checked == true)
                {
                    optAll.Checked = false;
                }

                // The enterprise test comes first, so if the enterprise and employee flags are
                // both set, cboProvClinic stays hidden. It is shown and enabled only for an
                // employee selection.
                if (ctrlActorSelection.EnterpriseSelected)
                {
                    cboProvClinic.Visible=false;
                }
                else if (ctrlActorSelection.EmployeeSelected)
                {
                    cboProvClinic.Visible=true;
                    cboProvClinic.Enabled=true;
                }
                else
                {
                    cboProvClinic.Visible=false;
                }
            }
            catch (Exception ex1)
            {
                base.HandleError(ex1);
            }
        }

        /// <summary>
        /// Does the same optAll clearing as ctrlActorSelection_Changed but takes a plain bool.
        /// False leaves optAll unchanged.
        /// </summary>
        private void ctrlOptChanged(bool isChecked)
        {
            if (isChecked)
            {
                optAll.Checked = false;
            }
        }

        /// <summary>
        /// The date pickers are editable only while optFromTo is checked, and they are disabled
        /// again as soon as it is unchecked.
        /// </summary>
        private void optFromTo_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                if (((OpusRadioButton)(sender)).Checked == true)
                {
                    dtmFrom.Enabled=true;
                    dtmTo.Enabled=true;
                }
                else
                {
                    dtmFrom.Enabled=false;
                    dtmTo.Enabled=false;
                }
            }
            catch (Exception ex1)
            {
                base.HandleError(ex1);
            }
        }

    }
}
