/*
 * Works out per-actor hour and count figures for three statistics grids and appends a yellow total
 * row to each grid. Most getters read tables from _searchResultDS, build DataViews filtered by
 * Employee_ID, and turn minute or time-span values into decimal hours, returning 0 when their
 * source table is absent. GetPersonalHours reads the Workhours and ResourceSingle cells already
 * written into gridStatistics, so those two cells must be filled for an actor before it is called.
 * ShowCalcColSummsInGrids runs after the actor rows exist and sums each column with
 * CalcColumSumsInGrid.
 */
#region Using Directives

using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.Misc;

using OPUS;
using OPUS.General;

using OPUS.Main;

using OPUS.UI.General;


using eBookingStatus = OPUS.Main.eBookingStatus;

#endregion // Using Directives

namespace OPUS.UI.Scheduler
{
    public partial class frmAppointmentStatistics : OPUS.UI.General.frmBase
    {
        #region Methods

        #region Private Methods
        /// <summary>
        /// shows calculated column sums in grids
        /// </summary>
        private void ShowCalcColSummsInGrids()
        {
            // The same three steps repeat for each grid: add one row, colour it yellow, then write
            // ActorID 0, the total label, and one sum per column into it.
            int iRowIndex = 0;
            // Rows.Add(1) returns the index of the added row, and every cell below is written
            // through that index. Each column's sum is taken before its own cell in this row is
            // written, so that empty cell adds nothing to the sum.
            iRowIndex = gridStatistics.Rows.Add(1); // c# ver.
            gridStatistics.Rows[iRowIndex].DefaultCellStyle.BackColor = Color.Yellow;
            gridStatistics["ActorID", iRowIndex].Value = 0;
            gridStatistics["DisplayedName", iRowIndex].Value = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Tot;
            // PersonalHours is summed as it stands in the actor rows rather than worked out again
            // from the Workhours and ResourceSingle totals, so the total row shows the sum of the
            // per-actor values that were clamped at zero.
            gridStatistics["Workhours", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics, "Workhours");
            gridStatistics["PersonalHours", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics, "PersonalHours");
            gridStatistics["ResourceTotal", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics, "ResourceTotal");
            gridStatistics["ResourceSingle", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics, "ResourceSingle");

            // Columns picked out by their Tag are also given a total. Any fixed column this loop
            // reaches is summed again and its cell overwritten.
            foreach (DataGridViewColumn col in gridStatistics.Columns)
            {
                if (col.Tag != "")
                {
                    gridStatistics[col.Name, iRowIndex].Value = CalcColumSumsInGrid(gridStatistics, col.Name);
                }
            }

            // gridStatistics2 holds whole-number figures, so every sum is cast to int. The cast
            // cuts off any fraction, for example 7.9 becomes 7.
            iRowIndex = gridStatistics2.Rows.Add(1); // c# ver.
            gridStatistics2.Rows[iRowIndex].DefaultCellStyle.BackColor = Color.Yellow;
            gridStatistics2["ActorID", iRowIndex].Value = 0;
            gridStatistics2["DisplayedName", iRowIndex].Value = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Tot;
            gridStatistics2["FinishedA1", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedA1");
            gridStatistics2["FinishedA2", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedA2");
            gridStatistics2["FinishedB", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedB");
            gridStatistics2["FinishedC1", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedC1");
            gridStatistics2["FinishedC2", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedC2");
            // Which columns exist depends on _isNorwayPublicSector. When it is set, three D
            // columns replace the single D column, and the C3, E1–E9, G1–G5, T1–T2, V and V2
            // columns replace the single E column. Only the columns for the active case are
            // written.
            if (_isNorwayPublicSector)
            {
                gridStatistics2["FinishedD1", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedD1");
                gridStatistics2["FinishedD2", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedD2");
                gridStatistics2["FinishedD3", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedD3");
            }
            else
            {
                gridStatistics2["FinishedD", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedD");
            }

            // This block is kept separate from the D block above and placed after it, so the same
            // flag is tested a second time.
            if (_isNorwayPublicSector)
            {
                gridStatistics2["FinishedC3", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedC3");
                gridStatistics2["FinishedE1", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedE1");
                gridStatistics2["FinishedE2", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedE2");
                gridStatistics2["FinishedE3", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedE3");
                gridStatistics2["FinishedE4", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedE4");
                gridStatistics2["FinishedE5", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedE5");
                gridStatistics2["FinishedE6", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedE6");
                gridStatistics2["FinishedE7", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedE7");
                gridStatistics2["FinishedE8", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedE8");
                gridStatistics2["FinishedE9", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedE9");
                gridStatistics2["FinishedG1", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedG1");
                gridStatistics2["FinishedG2", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedG2");
                gridStatistics2["FinishedG3", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedG3");
                gridStatistics2["FinishedG4", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedG4");
                gridStatistics2["FinishedG5", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedG5");
                gridStatistics2["FinishedT1", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedT1");
                gridStatistics2["FinishedT2", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedT2");
                gridStatistics2["FinishedV", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedV");
                gridStatistics2["FinishedV2", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedV2");
            }
            else
            {
                gridStatistics2["FinishedE", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedE");
            }

            // SumPriCli and FinishedF are written whichever way _isNorwayPublicSector is set.
            gridStatistics2["SumPriCli", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "SumPriCli");
            gridStatistics2["FinishedF", iRowIndex].Value = (int)CalcColumSumsInGrid(gridStatistics2, "FinishedF");

            // gridStatistics3 pairs each Group column with an AbsenteeGroup column. Its sums stay
            // as doubles, unlike those in gridStatistics2.
            iRowIndex = gridStatistics3.Rows.Add(1); // c# ver.
            gridStatistics3.Rows[iRowIndex].DefaultCellStyle.BackColor = Color.Yellow;
            gridStatistics3["ActorID", iRowIndex].Value = 0;
            gridStatistics3["DisplayedName", iRowIndex].Value = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Tot;
            gridStatistics3["GroupA1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupA1");
            gridStatistics3["AbsenteeGroupA1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupA1");
            gridStatistics3["GroupA2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupA2");
            gridStatistics3["AbsenteeGroupA2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupA2");
            gridStatistics3["GroupB", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupB");
            gridStatistics3["AbsenteeGroupB", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupB");
            gridStatistics3["GroupC1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupC1");
            gridStatistics3["AbsenteeGroupC1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupC1");
            gridStatistics3["GroupC2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupC2");
            gridStatistics3["AbsenteeGroupC2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupC2");
            // The column set here follows the same _isNorwayPublicSector split as gridStatistics2,
            // with each Group and AbsenteeGroup pair switched together.
            if (_isNorwayPublicSector)
            {
                gridStatistics3["GroupD1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupD1");
                gridStatistics3["AbsenteeGroupD1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupD1");
                gridStatistics3["GroupD2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupD2");
                gridStatistics3["AbsenteeGroupD2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupD2");
                gridStatistics3["GroupD3", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupD3");
                gridStatistics3["AbsenteeGroupD3", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupD3");
            }
            else
            {
                gridStatistics3["GroupD", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupD");
                gridStatistics3["AbsenteeGroupD", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupD");
            }

            if (_isNorwayPublicSector)
            {
                gridStatistics3["GroupC3", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupC3");
                gridStatistics3["AbsenteeGroupC3", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupC3");
                gridStatistics3["GroupE1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupE1");
                gridStatistics3["AbsenteeGroupE1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupE1");
                gridStatistics3["GroupE2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupE2");
                gridStatistics3["AbsenteeGroupE2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupE2");
                gridStatistics3["GroupE3", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupE3");
                gridStatistics3["AbsenteeGroupE3", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupE3");
                gridStatistics3["GroupE4", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupE4");
                gridStatistics3["AbsenteeGroupE4", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupE4");
                gridStatistics3["GroupE5", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupE5");
                gridStatistics3["AbsenteeGroupE5", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupE5");
                gridStatistics3["GroupE6", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupE6");
                gridStatistics3["AbsenteeGroupE6", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupE6");
                gridStatistics3["GroupE7", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupE7");
                gridStatistics3["AbsenteeGroupE7", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupE7");
                gridStatistics3["GroupE8", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupE8");
                gridStatistics3["AbsenteeGroupE8", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupE8");
                gridStatistics3["GroupE9", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupE9");
                gridStatistics3["AbsenteeGroupE9", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupE9");
                gridStatistics3["GroupG1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupG1");
                gridStatistics3["AbsenteeGroupG1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupG1");
                gridStatistics3["GroupG2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupG2");
                gridStatistics3["AbsenteeGroupG2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupG2");
                gridStatistics3["GroupG3", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupG3");
                gridStatistics3["AbsenteeGroupG3", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupG3");
                gridStatistics3["GroupG4", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupG4");
                gridStatistics3["AbsenteeGroupG4", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupG4");
                gridStatistics3["GroupG5", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupG5");
                gridStatistics3["AbsenteeGroupG5", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupG5");
                gridStatistics3["GroupT1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupT1");
                gridStatistics3["AbsenteeGroupT1", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupT1");
                gridStatistics3["GroupT2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupT2");
                gridStatistics3["AbsenteeGroupT2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupT2");
                gridStatistics3["GroupV", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupV");
                gridStatistics3["AbsenteeGroupV", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupV");
                gridStatistics3["GroupV2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupV2");
                gridStatistics3["AbsenteeGroupV2", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupV2");
            }
            else
            {
                gridStatistics3["GroupE", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupE");
                gridStatistics3["AbsenteeGroupE", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupE");
            }

            // These four pairs of columns are present in both cases.
            gridStatistics3["SumPriCli", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "SumPriCli");
            gridStatistics3["SumPriCliNoMeet", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "SumPriCliNoMeet");
            gridStatistics3["GroupF", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "GroupF");
            gridStatistics3["AbsenteeGroupF", iRowIndex].Value = CalcColumSumsInGrid(gridStatistics3, "AbsenteeGroupF");
            // Handles pending window messages so the three new total rows are painted before the
            // method returns.
            Application.DoEvents();
        }

        /// <summary>
        /// Calculates column sums in datagridview grids
        /// </summary>
        /// <param name="grdInGrid">grid name (DataGridView)</param>
        /// <param name="strInColName">Column name</param>
        /// <returns>summed value in double</returns>
        private double CalcColumSumsInGrid(DataGridView grdInGrid, string strInColName)
        {
            // TryParse writes each cell's parsed value into dGridColValue, and dSumInGridColValues
            // collects the running total.
            double dGridColValue = 0;
            double dSumInGridColValues = 0;

            // A null grid or an empty column name gives 0 and nothing is read.
            if (grdInGrid == null || strInColName.Length == 0)
            {
                return 0;
            }
            else
            {
                if (grdInGrid.Columns.Contains(grdInGrid.Columns[strInColName]))
                {
                    // The loop stops before the last row, so the last row is never part of a sum.
                    for (int i = 0; i < grdInGrid.Rows.Count - 1; i++)
                    {
                        // Cells holding null, or text that does not parse as a double, are
                        // skipped. For example, the values "2.5", null and "x" sum to 2.5.
                        if ((grdInGrid[strInColName, i].Value != null) && double.TryParse(grdInGrid[strInColName, i].Value.ToString(), out dGridColValue))
                        {
                            dSumInGridColValues = dSumInGridColValues + dGridColValue;
                        }
                    }
                }
            }
            return dSumInGridColValues;
        }

        /// <summary>
        /// Get workinghours for an actor. If no workinghours is defined
        /// 0 is returned
        /// </summary>
        /// <param name="actor">Actor id</param>
        /// <returns>working hours</returns>
        private double GetWorkingHours(int actor, bool showEmpWithZeroHours)
        {
            // periodStart holds the start of the last counted row. Because it starts at
            // DateTime.MinValue, the first real row always differs from it.
            DateTime periodStart = DateTime.MinValue;
            DateTime periodEnd = DateTime.MinValue;
            TimeSpan workingHours = new TimeSpan(0); // default working hours. Hours actor is supposed to work.

            // The two view fields are cleared first, so after an early return they are left null
            // instead of holding views for an earlier actor.
            _workHours1 = null;
            _workHours2 = null;

            if (!_searchResultDS.Tables.Contains("Workhours1") ||
                !_searchResultDS.Tables.Contains("WorkHours2"))
            {
                return workingHours.TotalHours;
            }

            // The Workhours1 rows for one employee are sorted by start and then end, so rows that
            // share a start time sit next to each other with the shortest one first.
            _workHours1 =
                new DataView(_searchResultDS.Tables["Workhours1"],
                "Employee_ID = " + actor.ToString(),
                "Employee_ID, PeriodStart, PeriodEnd",
                DataViewRowState.CurrentRows);

            _workHours2 =
                new DataView(_searchResultDS.Tables["Workhours2"],
                "Employee_ID = " + actor.ToString(),
                "Employee_ID, PeriodEnd",
                                DataViewRowState.CurrentRows);

            // A row counts only when its PeriodStart differs from that of the last counted row, so
            // among rows sharing a start only the first (earliest end) adds time. For example,
            // 08:00–12:00, 08:00–16:00 and 13:00–15:00 give 4 + 2 = 6 hours.
            for (int row = 0; row < _workHours1.Count; row++)
            {
                if (periodStart != (DateTime)_workHours1[row]["PeriodStart"])
                {

                    periodStart = (DateTime)_workHours1[row]["PeriodStart"];
                    periodEnd = (DateTime)_workHours1[row]["PeriodEnd"];

                    workingHours = workingHours.Add(periodEnd.Subtract(periodStart));
                }
            }

            // Total minutes divided by 60 gives decimal hours, for example 390 minutes gives 6.5.
            // A total of zero or less gives 0.
            if (workingHours.TotalMinutes > 0)
            {
                return (double)workingHours.TotalMinutes / 60;
            }
            else
            {
                return 0;
            }
        }

        private double GetHoursInOffice(int iActor)
        {
            DataView dvWorkHours;
            // dtPeriodStartDate holds the last day already counted. It starts at the date of
            // DateTime.MinValue, so the first row's day is counted.
            DateTime dtPeriodStartDate = DateTime.MinValue.Date;
            DateTime dtPeriodEndDate = DateTime.MinValue.Date;
            double dTotalHours = 0;

            if (!_searchResultDS.Tables.Contains("Workhours1") ||
            !_searchResultDS.Tables.Contains("WorkHours1"))
            {
                return 0;
            }

            // Rows are sorted by PeriodStart, so all the start times on one calendar day come one
            // after another.
            dvWorkHours =
                new DataView(_searchResultDS.Tables["Workhours1"],
                "Employee_ID = " + iActor.ToString(),
                "Employee_ID, PeriodStart", // sorting
                DataViewRowState.CurrentRows); // filtering

            // GetDailyHoursInOffice is called once for each distinct day. For example, starts on
            // Monday 08:00, Monday 13:00 and Tuesday 09:00 lead to two calls, one for Monday and
            // one for Tuesday, and the two daily figures are added.
            for (int iRow = 0; iRow < dvWorkHours.Count; iRow++)
            {
                dtPeriodEndDate = ((DateTime)(dvWorkHours[iRow]["PeriodStart"])).Date;
                if (dtPeriodStartDate != dtPeriodEndDate)
                {
                    dTotalHours += GetDailyHoursInOffice(iActor, dtPeriodEndDate);
                    dtPeriodStartDate = dtPeriodEndDate;
                }
            }

            return dTotalHours;
        }

        /// <summary>
        /// Works out office time for one day as the span from the earliest shift start to the
        /// latest shift end on that day, using Workhours1 for starts and Workhours2 for ends.
        /// </summary>
        private double GetDailyHoursInOffice(int inActor, DateTime inDay)
        {
            String strEmp = "";
            String strEmp2 = "";
            DataView dvWorkHours;
            DataView dvWorkHours2;
            TimeSpan tsWorkingHours = new TimeSpan(0); // default working hours. Hours actor is supposed to work.
            DateTime periodStart = DateTime.MinValue;
            DateTime periodEnd = DateTime.MinValue;

            // The day runs from midnight to 23:59:59. Both bounds in the filters below are strict,
            // so a start at exactly 00:00:00 or at 23:59:59 is not matched.
            DateTime dtDailyStart = inDay.Date;
            DateTime dtDailyEnd = new DateTime(inDay.Year, inDay.Month, inDay.Day, 23, 59, 59);

            if (!_searchResultDS.Tables.Contains("Workhours1") ||
            !_searchResultDS.Tables.Contains("WorkHours1"))
            {
                return 0;
            }

            // The filter writes the bounds using DateTime.ToString() inside quotes, so the text of
            // those dates follows the current culture's format.
            strEmp = "Employee_ID = " + inActor.ToString() + " AND PeriodStart > '" + dtDailyStart.ToString() + "' AND PeriodStart < '" + dtDailyEnd.ToString() + "' ";

            dvWorkHours =
                new DataView(_searchResultDS.Tables["Workhours1"],
                strEmp,
                "Employee_ID, PeriodStart", // sorting
                DataViewRowState.CurrentRows); // filtering

            // With the view sorted by PeriodStart, row 0 holds the day's earliest start. End times
            // are only looked up when such a start exists.
            if (dvWorkHours.Count > 0)
            {
                periodStart = ((DateTime)dvWorkHours[0]["PeriodStart"]);

                // The end window runs up to the next midnight instead of 23:59:59. With the view
                // sorted by PeriodEnd, the last row holds the latest end.
                strEmp2 = "Employee_ID = " + inActor.ToString() + " AND PeriodEnd > '" + dtDailyStart.ToString() + "' AND PeriodEnd < '" + dtDailyStart.AddDays(1).ToString() + "' ";
                dvWorkHours2 =
                    new DataView(_searchResultDS.Tables["Workhours2"],
                    strEmp2,
                    "Employee_ID, PeriodEnd", // sorting
                    DataViewRowState.CurrentRows); // filtering

                if (dvWorkHours2.Count > 0)
                {
                    periodEnd = ((DateTime)dvWorkHours2[dvWorkHours2.Count - 1]["PeriodEnd"]);
                }
            }

            // Both a start and an end must be found. For example, a first start of 08:00 and a
            // last end of 16:30 give 510 minutes, which is 8.5 hours. A day missing either value
            // gives 0.
            if (periodStart != DateTime.MinValue && periodEnd != DateTime.MinValue)
            {
                tsWorkingHours = tsWorkingHours.Add(periodEnd.Subtract(periodStart));

                return (double)tsWorkingHours.TotalMinutes / 60;
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Get resource total booked hours
        /// </summary>
        /// <param name="actor">actor id</param>
        /// <returns>total</returns> 
        private double GetResourceTotal(int actor)
        {
            // Takes the first ResourceTotal row whose Employee_ID equals the actor and changes its
            // minutes to hours, for example 90 minutes becomes 1.5. Later rows for the same actor
            // are ignored.
            if (!_searchResultDS.Tables.Contains("ResourceTotal"))
            {
                return 0;
            }

            for (int row = 0; row < _searchResultDS.Tables["ResourceTotal"].Rows.Count; row++)
            {
                if (Functions.NotDBNullInt(_searchResultDS.Tables["ResourceTotal"].Rows[row]["Employee_ID"]) == actor)
                {
                    return Functions.NotDBNullDouble(_searchResultDS.Tables["ResourceTotal"].Rows[row]["minutes"]) / 60;
                }
            }
            return 0;
        }

        /// <summary>
        /// Get resources only hours for actor
        /// </summary>
        /// <param name="actor">id for actor</param>
        /// <returns>hours</returns>
        private double GetResourceSingle(int actor)
        {
            // Works the same way as GetWorkingHours, but over ResourceSingle1 rows that carry a
            // Resource_ID. The result is not clamped at zero.
            DateTime periodStart = DateTime.MinValue;
            DateTime periodEnd = DateTime.MinValue;
            TimeSpan resHours = new TimeSpan(0);

            // As in GetWorkingHours, the view fields are cleared first and end up holding the
            // views for this actor.
            _resourceSingle1 = null;
            _resourceSingle2 = null;

            if (!_searchResultDS.Tables.Contains("ResourceSingle1") ||
                !_searchResultDS.Tables.Contains("ResourceSingle2"))
            {
                return resHours.TotalHours;
            }


            // The filter already drops rows with a null Resource_ID. The DBNull test in the loop
            // below checks the same condition again.
            _resourceSingle1 =
                new DataView(_searchResultDS.Tables["ResourceSingle1"],
                "Employee_ID = " + actor.ToString() + " AND NOT Resource_ID is null ",
                "Employee_ID, PeriodStart, PeriodEnd",
                DataViewRowState.CurrentRows);

            _resourceSingle2 =
                new DataView(_searchResultDS.Tables["ResourceSingle2"],
                "Employee_ID = " + actor.ToString(),
                "Employee_ID, PeriodEnd ",
                DataViewRowState.CurrentRows);

            // Rows that share a PeriodStart with the last counted row are skipped. For example,
            // resource rows 09:00–10:00, 09:00–11:00 and 14:00–14:30 give 1 + 0.5 = 1.5 hours.
            for (int row = 0; row < _resourceSingle1.Count; row++)
            {
                if (periodStart != (DateTime)_resourceSingle1[row]["PeriodStart"] &&
                     _resourceSingle1[row]["Resource_ID"] != DBNull.Value)
                {
                    periodStart = (DateTime)_resourceSingle1[row]["PeriodStart"];
                    periodEnd = (DateTime)_resourceSingle1[row]["PeriodEnd"];

                    resHours = resHours.Add(periodEnd.Subtract(periodStart));
                }
            }
            return (double)resHours.TotalMinutes / 60;
        }

        /// <summary>
        /// Reads from gridStatistics rather than the data set, so the actor's Workhours and
        /// ResourceSingle cells must already be filled in.
        /// </summary>
        private double GetPersonalHours(int actor)
        {
            double personalHours = 0;
            // Every row is scanned and the last row with a matching ActorID sets the result. For
            // example, Workhours 7.5 minus ResourceSingle 2 gives 5.5.
            for (int row = 0; row < gridStatistics.Rows.Count; row++)
            {
                if (Functions.NotDBNullInt(gridStatistics["ActorID", row].Value) == actor)
                {
                    personalHours =
                        Functions.NotDBNullDouble(gridStatistics["Workhours", row].Value) -
                        Functions.NotDBNullDouble(gridStatistics["ResourceSingle", row].Value);
                }
            }
            // A negative difference, for example 1 − 3, is reported as 0.
            if (personalHours < 0)
            {
                return 0;
            }
            else
            {
                return personalHours;
            }
        }

        /// <summary>
        /// General method for retrieving booking type hours
        /// </summary>
        /// <param name="actorID">Actor_ID</param>
        /// <param name="bookingCategory">Booking category GUID in upper case</param>
        /// <returns>hours</returns>
        private double GetCategoryHours(int actorID, string bookingCategory)
        {
            if (!_searchResultDS.Tables.Contains("CategoryHours"))
            {
                return 0;
            }
            for (int row = 0; row < _searchResultDS.Tables["CategoryHours"].Rows.Count; row++)
            {
                // RespEmployee_ID is cast straight to int before any other test, so the row must
                // hold an int there for the comparison to run.
                if ((int)_searchResultDS.Tables["CategoryHours"].Rows[row]["RespEmployee_ID"] == actorID)
                {
                    if (_searchResultDS.Tables["CategoryHours"].Rows[row]["RespEmployee_ID"] == DBNull.Value)
                    {
                        return 0;
                    }
                    else if (_searchResultDS.Tables["CategoryHours"].Rows[row]["BookingCategory_GUID"].ToString().ToUpper() == bookingCategory)
                    {
                        return Functions.NotDBNullDouble(
                            _searchResultDS.Tables["CategoryHours"].Rows[row]["minutes"]) / 60;
                    }
                }
            }
            return 0;
        }

        /// <summary>
        /// Retrieves the Absentee Active Hours
        /// </summary>
        /// <param name="actorID">Actor id</param>
        /// <param name="status">Booking status</param>
        /// <param name="healthGroup">Health group</param>
        /// <returns>hours</returns>
        private double GetAbsenteeActiveHours(int actorID, eBookingStatus status, string healthGroup)
        {
            DataRow row = null;
            if (!_searchResultDS.Tables.Contains("PatientHours"))
            {
                return 0;
            }

            for (int counter = 0; counter < _searchResultDS.Tables["PatientHours"].Rows.Count; counter++)
            {
                row = _searchResultDS.Tables["PatientHours"].Rows[counter];

                // DBNull gives an empty string from ToString(), so the test against "" stops the
                // int cast from running on rows with no Employee_ID.
                if ((row["Employee_ID"].ToString() != "") && (int)row["Employee_ID"] == actorID)
                {
                    // Status is stored as a short and is compared with the enum's integer value.
                    // HealthGroup is compared as an exact string. Duration is in minutes, so 45
                    // becomes 0.75.
                    if ((Functions.NotDBNullString(row["HealthGroup"]) == healthGroup) &&
                        (short)row["Status"] == (int)status)
                    {
                        return Functions.NotDBNullDouble(row["Duration"]) / 60;
                    }
                }
            }

            return 0;
        }

        /// <summary>
        /// Looks in the table named by healthGroupTable and returns the int "count" of the first
        /// row for the actor. A missing table or no matching row gives 0.
        /// </summary>
        private int GetFinishedHours(int actorID, string healthGroupTable)
        {
            if (!_searchResultDS.Tables.Contains(healthGroupTable))
            {
                return 0;
            }

            for (int counter = 0; counter < _searchResultDS.Tables[healthGroupTable].Rows.Count; counter++)
            {
                // Employee_ID and count are both cast straight to int, so those columns must hold
                // non-null integers.
                if ((int)_searchResultDS.Tables[healthGroupTable].Rows[counter]["Employee_ID"] == actorID)
                {
                    return (int)_searchResultDS.Tables[healthGroupTable].Rows[counter]["count"];
                }
            }

            return 0;
        }
        #endregion

        #endregion
    }
}
