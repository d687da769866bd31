/*
 * Fills and totals the third statistics grid of the appointment statistics form, one actor row at
 * a time. CalculateThirdGrid asks GetAbsenteeActiveHours for confirmed and absent hours per group
 * code and writes them into paired Group/AbsenteeGroup columns of gridStatistics3. When the lunch
 * checkbox is set, the A2 value is instead derived from the work hours in gridStatistics. The
 * _isNorwayPublicSector flag decides both which group columns are filled and which are summed.
 * ShowRowSummsInGrid2 and ShowRowSummsInGrid3 read cell values back into per-row totals, so they
 * give current totals only after the grids are filled, and EmployeeShowingOnlyZeroValues tests
 * whether a row holds any positive value.
 */
using System;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Main;
using OPUS.UI.General;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using Infragistics.Win.UltraWinEditors;


namespace OPUS.UI.Scheduler
{
    public partial class frmAppointmentStatistics : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Writes one actor's hours into row rowIndexGrid3 of gridStatistics3. The two ref values
        /// are written only on the lunch path when a matching actor row exists in gridStatistics.
        /// Otherwise they keep what the caller passed in. Every group code yields two cells:
        /// Confirmed status feeds the Group column and Absent status feeds the AbsenteeGroup
        /// column.
        /// </summary>
        private void CalculateThirdGrid(ref double dblWorkHours, ref double dblLunchWithA, int localActorID, int rowIndexGrid3)
        {
            // The pattern used for every group: the same code goes to GetAbsenteeActiveHours
            // twice, once per booking status, so each Group column has an Absentee twin.
            gridStatistics3["GroupA1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "A1");
            gridStatistics3["AbsenteeGroupA1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "A1");
            // Lunch with A, then add Lunch time to A2, we do not want to count it in Statistics not to mix people!
            if (chkLunchWithA.Checked)
            {
                // Finds the actor in the first grid by comparing column 0, read as an int, with
                // localActorID; if several rows match, the last one decides the values.
                foreach (DataGridViewRow stdRow in gridStatistics.Rows)
                {
                    if ((int)stdRow.Cells[0].Value == localActorID)
                    {
                        // Unparsable work-hours text makes TryParse write 0, so the lunch value
                        // below is then the full A2 plus office hours.
                        double.TryParse(stdRow.Cells["Workhours"].Value.ToString(), out dblWorkHours);
                        // Lunch time is whatever A2 and office hours exceed the booked work hours;
                        // e.g. A2 3, in office 6, work hours 7.5 gives 3 + 6 - 7.5 = 1.5.
                        dblLunchWithA = (GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "A2") + GetHoursInOffice(localActorID)) - dblWorkHours;
                    }
                }

                // Writes the lunch value into every gridStatistics3 row carrying this actor ID,
                // not only rowIndexGrid3; if no row matched above, dblLunchWithA still holds the
                // value the caller passed in.
                foreach (DataGridViewRow stdRow2 in gridStatistics3.Rows)
                {
                    if ((int)stdRow2.Cells[0].Value == localActorID)
                    {
                        stdRow2.Cells["GroupA2"].Value = dblLunchWithA;
                    }
                }
            }
            else
            {
                // Without the lunch option A2 is plain confirmed A2 hours, like every other group.
                gridStatistics3["GroupA2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "A2");
            }
            // Absent A2 hours are filled the same way whether or not lunch is counted.
            gridStatistics3["AbsenteeGroupA2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "A2");

            gridStatistics3["GroupB", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "B");
            gridStatistics3["AbsenteeGroupB", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "B");

            gridStatistics3["GroupC1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "C1");
            gridStatistics3["AbsenteeGroupC1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "C1");

            gridStatistics3["GroupC2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "C2");
            gridStatistics3["AbsenteeGroupC2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "C2");

            // Norway public sector splits D into D1, D2 and D3; otherwise a single D column is
            // used, so the grid must hold the columns of the active mode because the indexer looks
            // columns up by name.
            if (_isNorwayPublicSector)
            {
                gridStatistics3["GroupD1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "D1");
                gridStatistics3["AbsenteeGroupD1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "D1");

                gridStatistics3["GroupD2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "D2");
                gridStatistics3["AbsenteeGroupD2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "D2");

                gridStatistics3["GroupD3", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "D3");
                gridStatistics3["AbsenteeGroupD3", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "D3");
            }
            else
            {
                gridStatistics3["GroupD", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "D");
                gridStatistics3["AbsenteeGroupD", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "D");
            }

            // The same flag adds C3, E1 to E9, G1 to G5, T1, T2, V and V2 in Norway mode, and a
            // single E column otherwise.
            if (_isNorwayPublicSector)
            {
                gridStatistics3["GroupC3", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "C3");
                gridStatistics3["AbsenteeGroupC3", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "C3");

                gridStatistics3["GroupE1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "E1");
                gridStatistics3["AbsenteeGroupE1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "E1");

                gridStatistics3["GroupE2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "E2");
                gridStatistics3["AbsenteeGroupE2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "E2");

                gridStatistics3["GroupE3", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "E3");
                gridStatistics3["AbsenteeGroupE3", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "E3");

                gridStatistics3["GroupE4", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "E4");
                gridStatistics3["AbsenteeGroupE4", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "E4");

                gridStatistics3["GroupE5", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "E5");
                gridStatistics3["AbsenteeGroupE5", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "E5");

                gridStatistics3["GroupE6", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "E6");
                gridStatistics3["AbsenteeGroupE6", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "E6");

                gridStatistics3["GroupE7", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "E7");
                gridStatistics3["AbsenteeGroupE7", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "E7");

                gridStatistics3["GroupE8", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "E8");
                gridStatistics3["AbsenteeGroupE8", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "E8");

                gridStatistics3["GroupE9", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "E9");
                gridStatistics3["AbsenteeGroupE9", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "E9");
                
                gridStatistics3["GroupG1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "G1");
                gridStatistics3["AbsenteeGroupG1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "G1");

                gridStatistics3["GroupG2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "G2");
                gridStatistics3["AbsenteeGroupG2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "G2");

                gridStatistics3["GroupG3", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "G3");
                gridStatistics3["AbsenteeGroupG3", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "G3");

                gridStatistics3["GroupG4", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "G4");
                gridStatistics3["AbsenteeGroupG4", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "G4");

                gridStatistics3["GroupG5", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "G5");
                gridStatistics3["AbsenteeGroupG5", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "G5");
                

                gridStatistics3["GroupT1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "T1");
                gridStatistics3["AbsenteeGroupT1", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "T1");

                gridStatistics3["GroupT2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "T2");
                gridStatistics3["AbsenteeGroupT2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "T2");

                // V and V2 are filled here but are not among the columns ShowRowSummsInGrid3 adds
                // up, so they never reach the row totals.
                gridStatistics3["GroupV", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "V");
                gridStatistics3["AbsenteeGroupV", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "V");

                gridStatistics3["GroupV2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "V2");
                gridStatistics3["AbsenteeGroupV2", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "V2");
            }
            else
            {
                gridStatistics3["GroupE", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "E");
                gridStatistics3["AbsenteeGroupE", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "E");
            }

            // F is filled in both modes, yet both row-sum methods count it only when
            // _isNorwayPublicSector is set.
            gridStatistics3["GroupF", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Confirmed, "F");
            gridStatistics3["AbsenteeGroupF", rowIndexGrid3].Value = GetAbsenteeActiveHours(localActorID, eBookingStatus.Absent, "F");

            // Each call advances the shared progress bar by 10, so the caller's bar range has to
            // allow for one step per actor row.
            pgBarCalculations.Value += 10;
        }

        /// <summary>
        /// Returns true when the row's numbers add up to zero or less, and false for a null grid or
        /// any positive total. Key, name and the two total columns are skipped so totals are not
        /// added on top of the values they were built from.
        /// </summary>
        private bool EmployeeShowingOnlyZeroValues(OpusDataGridView inGrid, int rowIndex)
        {
            double dblSum = 0;
            double dblUseValue = 0;
            if (inGrid == null)
            {
                return false;
            }
            // rowIndex must be a valid row of inGrid; the Rows indexer does not clamp it.
            DataGridViewRow drv = inGrid.Rows[rowIndex];
            if (drv != null)
            {
                foreach (DataGridViewCell cell in drv.Cells)
                {
                    // Do not summarize key and Name!
                    if ((cell.OwningColumn.Name != "ActorID") && (cell.OwningColumn.Name != "DisplayedName")
                        && (cell.OwningColumn.Name != "SumPriCliNoMeet") && (cell.OwningColumn.Name != "SumPriCli")
                        && (cell.Value != null))
                    {
                        // Text that is not a number makes TryParse write 0, so such cells add
                        // nothing.
                        double.TryParse(cell.Value.ToString(), out dblUseValue);
                        dblSum += dblUseValue;
                    }
                }
            }
            // Only a strictly positive sum counts as data; a row holding 2 and -2 sums to 0 and is
            // reported as all zeros.
            if (dblSum > 0)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Adds the Finished columns of each gridStatistics2 row and stores the total as an int in
        /// SumPriCli, so fractions are cut off: 1.5 + 2.7 = 4.2 is stored as 4.
        /// </summary>
        private void ShowRowSummsInGrid2()
        {
            double dblSum = 0;
            double dblUseValue = 0;
            foreach (DataGridViewRow row in gridStatistics2.Rows)
            {
                foreach (DataGridViewCell cell in row.Cells)
                {
                    if (cell.Value != null)
                    {
                        // Names from both modes are listed together; columns the grid lacks just
                        // never match, while FinishedF only counts in Norway mode.
                        if ((cell.OwningColumn.Name == "FinishedA1") ||
                        (cell.OwningColumn.Name == "FinishedA2") ||
                        (cell.OwningColumn.Name == "FinishedB") ||
                        (cell.OwningColumn.Name == "FinishedC1") ||
                        (cell.OwningColumn.Name == "FinishedC2") ||
                        (cell.OwningColumn.Name == "FinishedC3") ||
                        (cell.OwningColumn.Name == "FinishedD") ||
                        (cell.OwningColumn.Name == "FinishedD1") ||
                        (cell.OwningColumn.Name == "FinishedD2") ||
                        (cell.OwningColumn.Name == "FinishedD3") ||
                        (cell.OwningColumn.Name == "FinishedE") ||
                        (cell.OwningColumn.Name == "FinishedE1") ||
                        (cell.OwningColumn.Name == "FinishedE2") ||
                        (cell.OwningColumn.Name == "FinishedE3") ||
                        (cell.OwningColumn.Name == "FinishedE4") ||
                        (cell.OwningColumn.Name == "FinishedE5") ||
                        (cell.OwningColumn.Name == "FinishedE6") ||
                        (cell.OwningColumn.Name == "FinishedE7") ||
                        (cell.OwningColumn.Name == "FinishedE8") ||
                        (cell.OwningColumn.Name == "FinishedE9") ||
                        (cell.OwningColumn.Name == "FinishedG1") ||
                        (cell.OwningColumn.Name == "FinishedG2") ||
                        (cell.OwningColumn.Name == "FinishedG3") ||
                        (cell.OwningColumn.Name == "FinishedG4") ||
                        (cell.OwningColumn.Name == "FinishedG5") ||                        
                        (_isNorwayPublicSector && cell.OwningColumn.Name == "FinishedF")
                        )
                        {
                            // Unparsable values are skipped instead of stopping the row.
                            if (double.TryParse(cell.Value.ToString(), out dblUseValue) == true)
                            {
                                dblSum = dblSum + dblUseValue;
                            }
                        }
                    }
                }
                // Without a SumPriCli column the computed total is dropped.
                if (gridStatistics2.Columns.Contains("SumPriCli"))
                {
                    row.Cells["SumPriCli"].Value = (int)dblSum;
                }
                // Reset so each row's total starts from zero instead of carrying the previous
                // row's sum.
                dblSum = 0;
            }
        }

        /// <summary>
        /// Builds two totals per gridStatistics3 row: confirmed Group columns into SumPriCli and
        /// Absentee columns into SumPriCliNoMeet, both kept as double without truncation.
        /// </summary>
        private void ShowRowSummsInGrid3()
        {
            double dblSum = 0;
            double dblSumLost = 0;
            double dblUseValue = 0;
            foreach (DataGridViewRow row in gridStatistics3.Rows)
            {
                foreach (DataGridViewCell cell in row.Cells)
                {
                    if (cell.Value != null)
                    {
                        // Confirmed columns counted toward SumPriCli; e.g. GroupA1 2 and GroupB
                        // 1.5 give 3.5, and GroupF is added only in Norway mode.
                        if (
                            (cell.OwningColumn.Name == "GroupA1")
                        || (cell.OwningColumn.Name == "GroupA2")
                        || (cell.OwningColumn.Name == "GroupB")
                        || (cell.OwningColumn.Name == "GroupC1")
                        || (cell.OwningColumn.Name == "GroupC2")
                        || (cell.OwningColumn.Name == "GroupC3")
                        || (cell.OwningColumn.Name == "GroupD")
                        || (cell.OwningColumn.Name == "GroupD1")
                        || (cell.OwningColumn.Name == "GroupD2")
                        || (cell.OwningColumn.Name == "GroupD3")
                        || (cell.OwningColumn.Name == "GroupE")
                        || (cell.OwningColumn.Name == "GroupE1")
                        || (cell.OwningColumn.Name == "GroupE2")
                        || (cell.OwningColumn.Name == "GroupE3")
                        || (cell.OwningColumn.Name == "GroupE4")
                        || (cell.OwningColumn.Name == "GroupE5")
                        || (cell.OwningColumn.Name == "GroupE6")
                        || (cell.OwningColumn.Name == "GroupE7")
                        || (cell.OwningColumn.Name == "GroupE8")
                        || (cell.OwningColumn.Name == "GroupE9")
                        || (cell.OwningColumn.Name == "GroupG1")
                        || (cell.OwningColumn.Name == "GroupG2")
                        || (cell.OwningColumn.Name == "GroupG3")
                        || (cell.OwningColumn.Name == "GroupG4")
                        || (cell.OwningColumn.Name == "GroupG5")
                        || (cell.OwningColumn.Name == "GroupT1")
                        || (cell.OwningColumn.Name == "GroupT2")
                        || (_isNorwayPublicSector && cell.OwningColumn.Name == "GroupF")
                        )
                        {
                            // A cell whose text does not parse adds nothing to the confirmed
                            // total.
                            if (double.TryParse(cell.Value.ToString(), out dblUseValue) == true)
                            {
                                dblSum = dblSum + dblUseValue;
                            }
                        }
                        // A separate test rather than else: each column name can match only one of
                        // the two lists, so no cell is counted twice; e.g. AbsenteeGroupA1 0.5
                        // makes SumPriCliNoMeet 0.5.
                        if (
                        (cell.OwningColumn.Name == "AbsenteeGroupA1")
                        || (cell.OwningColumn.Name == "AbsenteeGroupA2")
                        || (cell.OwningColumn.Name == "AbsenteeGroupB")
                        || (cell.OwningColumn.Name == "AbsenteeGroupC1")
                        || (cell.OwningColumn.Name == "AbsenteeGroupC2")
                        || (cell.OwningColumn.Name == "AbsenteeGroupC3")
                        || (cell.OwningColumn.Name == "AbsenteeGroupD")
                        || (cell.OwningColumn.Name == "AbsenteeGroupD1")
                        || (cell.OwningColumn.Name == "AbsenteeGroupD2")
                        || (cell.OwningColumn.Name == "AbsenteeGroupD3")
                        || (cell.OwningColumn.Name == "AbsenteeGroupE")
                        || (cell.OwningColumn.Name == "AbsenteeGroupE1")
                        || (cell.OwningColumn.Name == "AbsenteeGroupE2")
                        || (cell.OwningColumn.Name == "AbsenteeGroupE3")
                        || (cell.OwningColumn.Name == "AbsenteeGroupE4")
                        || (cell.OwningColumn.Name == "AbsenteeGroupE5")
                        || (cell.OwningColumn.Name == "AbsenteeGroupE6")
                        || (cell.OwningColumn.Name == "AbsenteeGroupE7")
                        || (cell.OwningColumn.Name == "AbsenteeGroupE8")
                        || (cell.OwningColumn.Name == "AbsenteeGroupE9")
                        || (cell.OwningColumn.Name == "AbsenteeGroupG1")
                        || (cell.OwningColumn.Name == "AbsenteeGroupG2")
                        || (cell.OwningColumn.Name == "AbsenteeGroupG3")
                        || (cell.OwningColumn.Name == "AbsenteeGroupG4")
                        || (cell.OwningColumn.Name == "AbsenteeGroupG5")
                        || (cell.OwningColumn.Name == "AbsenteeGroupT1")
                        || (cell.OwningColumn.Name == "AbsenteeGroupT2")
                        || (_isNorwayPublicSector && cell.OwningColumn.Name == "AbsenteeGroupF")
                        )
                        {                        
                            // Unparsable absent values are skipped the same way.
                            if (double.TryParse(cell.Value.ToString(), out dblUseValue) == true)
                            {
                                dblSumLost = dblSumLost + dblUseValue;
                            }
                        }
                    }
                }

                // Each total is written only when its column exists, so grids without them still
                // get the other total.
                if (gridStatistics3.Columns.Contains("SumPriCli"))
                {
                    row.Cells["SumPriCli"].Value = dblSum;
                }
                if (gridStatistics3.Columns.Contains("SumPriCliNoMeet"))
                {
                    row.Cells["SumPriCliNoMeet"].Value = dblSumLost;
                }
                // Both totals are cleared before the next row so rows do not accumulate.
                dblSum = 0;
                dblSumLost = 0;
            }
        }
    }
}
