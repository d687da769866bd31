/*
 * Builds the waiting-list statistics grids from the BookingHistory table in _dsWaitingList and
 * sizes their columns to fit each grid's width. calculate1 counts bookings and sums durations per
 * provider and calendar month into uGridSelection1, and adds a single grand-total row to
 * uGridSelection1b. calculate2 lists every booking in uGridSelection2 and writes the average
 * waiting time to lblAverage. calculate2b totals bookings by age band, using getYearPeriod, into
 * uGridSelection2b. Each calculate method rebuilds its table from scratch. The ColResize methods
 * look up columns by key, so a table must be bound before they run, and the Resize and
 * InitializeLayout handlers call them again.
 */
using System;
using System.Windows.Forms;
using OPUS.UI.General;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win;
using System.Data;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
    public partial class frmWaitingListStatistics : frmBase
    {
        #region GridForm1 (Provider Statistics)

        // Formats the grids column widths to totally fill up the grid    
        private void uGridSelection1_ColResize()
        {
            // Nothing is sized until a table is bound, because the column lookups by key below
            // only work on a bound layout.
            if (this.uGridSelection1.DataSource != null)
            {
                int x = this.uGridSelection1.Width;
                // Splits the grid into 22 equal slices in integer arithmetic and floors each slice
                // at 51. For example, a width of 2200 gives 100, while a width of 1100 gives 50,
                // which is raised to 51.
                int w = x / 22;

                if (w < 51)
                {
                    w = 51;
                }

                // The twelve month columns and Tot all get the same slice width w, so 13 columns
                // share it.
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month1"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month2"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month3"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month4"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month5"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month6"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month7"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month8"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month9"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month10"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month11"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month12"].Width = w;
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["Tot"].Width = w;
                // ProviderName takes whatever is left after the 13 equal columns, with a floor of
                // 51. A width of 2200 leaves 2200 - 1300 = 900. A width of 500 would leave 500 -
                // 663, which is negative, so it gets 51.
                this.uGridSelection1.DisplayLayout.Bands[0].Columns["ProviderName"].Width = Math.Max(51, (x - (13 * w)));
            }
        }

        /// <summary>
        /// Sizes the single-row total grid so that its twelve month columns fill the width, with
        /// the last column taking the remainder.
        /// </summary>
        private void uGridSelection1b_ColResize()
        {
            // If collapsed then return
            if (this.uGridSelection1b.Width < 1)
                return;

            int w2 = this.uGridSelection1b.Width;
            // Integer division, so a width of 605 gives 50 per column with 5 pixels left over.
            int w = this.uGridSelection1b.Width / 12;

            if (this.uGridSelection1b.DataSource != null)
            {
                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month1"].Width = w;
                // Subtracts the width the column reports after the assignment, not w, so the
                // remainder tracks what each column actually took.
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month1"].Width;

                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month2"].Width = w;
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month2"].Width;

                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month3"].Width = w;
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month3"].Width;

                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month4"].Width = w;
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month4"].Width;

                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month5"].Width = w;
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month5"].Width;

                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month6"].Width = w;
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month6"].Width;

                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month7"].Width = w;
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month7"].Width;

                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month8"].Width = w;
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month8"].Width;

                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month9"].Width = w;
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month9"].Width;

                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month10"].Width = w;
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month10"].Width;

                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month11"].Width = w;
                w2 = w2 - this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month11"].Width;

                // Month12 receives the rest minus 2. With a width of 605, eleven columns use 550,
                // so w2 is 55 and Month12 is 53.
                this.uGridSelection1b.DisplayLayout.Bands[0].Columns["Month12"].Width = w2 - 2;
            }
        }

        /// <summary>
        /// Fits the month and Tot columns to their content, leaving ProviderName alone. It needs a
        /// bound grid because it looks up columns by key.
        /// </summary>
        private void autoSizeGrid1()
        {
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month1"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month2"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month3"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month4"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month5"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month6"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month7"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month8"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month9"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month10"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month11"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Month12"].PerformAutoResize();
            this.uGridSelection1.DisplayLayout.Bands[0].Columns["Tot"].PerformAutoResize();
        }

        /// <summary>
        /// Creates two tables with provider status count and duration cacluations in
        /// it for booking history in grid1.
        /// </summary>
        private void calculate1()
        {
            // tb1 holds one row per distinct EmployeeID found in BookingHistory. If that table is
            // null, tb1 is empty and the loop below never touches BookingHistory.
            DataTable tb1 = getTable1WithKeys();
            DataTable tb1b = getTable1b();
            // Every array has 13 slots so that DateTime.Month (1 to 12) can index it directly.
            // Slot 0 is never used.
            int[] cnt = new int[13];
            int[] cntTot = new int[13];
            int[] dur = new int[13];
            int[] durTot = new int[13];
            int pID = 0;

            for (int i = 0; i < tb1.Rows.Count; i++)
            {
                pID = (int)tb1.Rows[i]["ProviderID"];

                // Scans every booking row once for each provider, so the cost grows with the
                // number of providers times the number of bookings.
                for (int j = 0; j < _dsWaitingList.Tables["BookingHistory"].Rows.Count; j++)
                {
                    if ((int)_dsWaitingList.Tables["BookingHistory"].Rows[j]["EmployeeID"] == pID)
                    {
                        // Keys only on the month of Start, so bookings in the same month of
                        // different years add together. EmployeeID, Start and Duration must be
                        // non-null, because a DBNull value makes the casts throw.
                        cnt[((DateTime)_dsWaitingList.Tables["BookingHistory"].Rows[j]["Start"]).Month]++;
                        // cntTot and durTot are never cleared between providers, so they build up
                        // the grand totals. Each booking matches exactly one provider row, so it
                        // is counted only once.
                        cntTot[((DateTime)_dsWaitingList.Tables["BookingHistory"].Rows[j]["Start"]).Month]++;
                        dur[((DateTime)_dsWaitingList.Tables["BookingHistory"].Rows[j]["Start"]).Month] +=
                            (int)_dsWaitingList.Tables["BookingHistory"].Rows[j]["Duration"];
                        durTot[((DateTime)_dsWaitingList.Tables["BookingHistory"].Rows[j]["Start"]).Month] +=
                            (int)_dsWaitingList.Tables["BookingHistory"].Rows[j]["Duration"];
                    }
                }

                for (int k = 1; k < 13; k++)
                {
                    // Month k goes to column index k + 1, because columns 0 and 1 are ProviderID
                    // and ProviderName. Month 1 therefore lands in "Month1" at index 2, and month
                    // 12 in "Month12" at index 13.
                    tb1.Rows[i][k + 1] = cnt[k] + "  " + formatTime(dur[k]);
                }
                // Index 14 is "Tot". The integer additions run left to right before the string
                // concatenation, so the counts are summed rather than joined. Counts of 3 in
                // January and 2 in March give "5  " followed by the formatted total duration.
                tb1.Rows[i][14] = cnt[1] + cnt[2] + cnt[3] + cnt[4] + cnt[5] + cnt[6] + cnt[7] + cnt[8] +
                    cnt[9] + cnt[10] + cnt[11] + cnt[12] + "  " + formatTime(dur[1] + dur[2] + dur[3] + dur[4] +
                    dur[5] + dur[6] + dur[7] + dur[8] + dur[9] + dur[10] + dur[11] + dur[12]);

                // The per-provider arrays are handed to resetArray before the next provider. If
                // they kept their values, each provider's figures would include those of the
                // providers before it.
                resetArray(ref cnt);
                resetArray(ref dur);
            }

            // Display grid
            this.uGridSelection1.DataSource = tb1;
            // Sizing runs only after the table is bound, since both calls look up columns that
            // exist only once DataSource is set.
            this.autoSizeGrid1();
            this.uGridSelection1_ColResize();

            // Calc summary totals
            DataRow row = tb1b.NewRow();
            // runtot sums durations and rttot sums counts across all twelve months for the Total
            // column.
            int rttot = 0;
            int runtot = 0;

            for (int l = 1; l < 13; l++)
            {
                runtot = runtot + durTot[l];
                rttot = rttot + cntTot[l];
                // row[l - 1] maps month l to columns 0 to 11, which are "Month1" to "Month12" in
                // getTable1b's order.
                row[l - 1] = cntTot[l] + "  " + formatTime(durTot[l]);
            }
            // Index 12 is the "Total" column.
            row[12] = rttot + " " + formatTime(runtot);

            tb1b.Rows.Add(row);

            this.uGridSelection1b.DataSource = tb1b;
            // The summary grid is sized only after its table is bound.
            this.uGridSelection1b_ColResize();
        }

        /// <summary>
        /// Gets a table with primary key and 12 month columns for provider history statistics
        /// </summary>
        /// <returns></returns>
        private DataTable getTable1WithKeys()
        {
            DataTable tb = new DataTable();
            DataColumn[] keyColumn = new DataColumn[1];

            keyColumn[0] = new DataColumn("ProviderID", Type.GetType("System.Int32"));
            tb.Columns.Add(keyColumn[0]);
            // The primary key on ProviderID lets Rows.Find below check for a provider in one call
            // instead of scanning the table.
            tb.PrimaryKey = keyColumn;

            tb.Columns.Add("ProviderName", Type.GetType("System.String"));
            tb.Columns.Add("Month1", Type.GetType("System.String"));
            tb.Columns.Add("Month2", Type.GetType("System.String"));
            tb.Columns.Add("Month3", Type.GetType("System.String"));
            tb.Columns.Add("Month4", Type.GetType("System.String"));
            tb.Columns.Add("Month5", Type.GetType("System.String"));
            tb.Columns.Add("Month6", Type.GetType("System.String"));
            tb.Columns.Add("Month7", Type.GetType("System.String"));
            tb.Columns.Add("Month8", Type.GetType("System.String"));
            tb.Columns.Add("Month9", Type.GetType("System.String"));
            tb.Columns.Add("Month10", Type.GetType("System.String"));
            tb.Columns.Add("Month11", Type.GetType("System.String"));
            tb.Columns.Add("Month12", Type.GetType("System.String"));
            tb.Columns.Add("Tot", Type.GetType("System.String"));

            // Get Distinct providers
            if (_dsWaitingList.Tables["BookingHistory"] != null)
            {
                DataRow row;

                for (int i = 0; i < _dsWaitingList.Tables["BookingHistory"].Rows.Count; i++)
                {
                    // Adds a provider only on its first appearance. The name is taken from that
                    // first booking row, and later rows for the same EmployeeID are skipped.
                    if (tb.Rows.Find(_dsWaitingList.Tables["BookingHistory"].Rows[i]["EmployeeID"]) == null)
                    {
                        row = tb.NewRow();
                        row["ProviderID"] = (int)_dsWaitingList.Tables["BookingHistory"].Rows[i]["EmployeeID"];
                        row["ProviderName"] = _dsWaitingList.Tables["BookingHistory"].Rows[i]["EmpDisplayedName"].ToString();
                        tb.Rows.Add(row);
                    }
                }
            }
            return tb;
        }

        /// <summary>
        /// Gets a table without any key and 12 month columns plus Total
        /// </summary>
        /// <returns></returns>
        private DataTable getTable1b()
        {
            // The positions of these columns matter, because calculate1 writes the summary row by
            // index (0 to 11 for the months, 12 for Total), not by name.
            DataTable tb = new DataTable();

            tb.Columns.Add("Month1", Type.GetType("System.String"));
            tb.Columns.Add("Month2", Type.GetType("System.String"));
            tb.Columns.Add("Month3", Type.GetType("System.String"));
            tb.Columns.Add("Month4", Type.GetType("System.String"));
            tb.Columns.Add("Month5", Type.GetType("System.String"));
            tb.Columns.Add("Month6", Type.GetType("System.String"));
            tb.Columns.Add("Month7", Type.GetType("System.String"));
            tb.Columns.Add("Month8", Type.GetType("System.String"));
            tb.Columns.Add("Month9", Type.GetType("System.String"));
            tb.Columns.Add("Month10", Type.GetType("System.String"));
            tb.Columns.Add("Month11", Type.GetType("System.String"));
            tb.Columns.Add("Month12", Type.GetType("System.String"));
            tb.Columns.Add("Total", Type.GetType("System.String"));

            return tb;
        }

        #endregion GridForm1

        #region GridForm2 (Waiting statistics)

        private void uGridSelection2_Resize(object sender, EventArgs e)
        {
            try
            {
                // The resize call is wrapped so that any exception from sizing goes to HandleError
                // instead of leaving the event handler.
                ugGridSelection2_ColResize();
            }
            catch (Exception err)
            {
                HandleError(err);
            }
        }

        private void uGridSelection2b_Resize(object sender, EventArgs e)
        {
            try
            {
                // Handled the same way as the resize of uGridSelection2: errors are passed to
                // HandleError.
                ugGridSelection2b_ColResize();
            }
            catch (Exception err)
            {
                HandleError(err);
            }
        }

        private void uGridSelection2_BeforeCellActivate(object sender, CancelableCellEventArgs e)
        {
            // Cancels activation of the clicked cell and activates its row instead, so a click
            // acts on the whole row.
            e.Cancel = true;
            e.Cell.Row.Activate();
        }

        private void uGridSelection2_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            // Column headers
            e.Layout.Bands[0].Columns["Type"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection2_Type;

            // Every key set here must exist in the bound table. These are the ten columns that
            // calculate2 fills.
            e.Layout.Bands[0].Columns["BirthDate"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection2_BirthDate;

            e.Layout.Bands[0].Columns["PersonalNo"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection2_PersonalNo;

            e.Layout.Bands[0].Columns["Name"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection2_Name;

            e.Layout.Bands[0].Columns["Provider"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection1_Provider;

            e.Layout.Bands[0].Columns["User"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection2_User;

            e.Layout.Bands[0].Columns["Date"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection2_Date;
            e.Layout.Bands[0].Columns["Date"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2_Date_TT;

            e.Layout.Bands[0].Columns["Duration"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection2_Duration;
            e.Layout.Bands[0].Columns["Duration"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2_Duration_TT;

            e.Layout.Bands[0].Columns["DateCanceled"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection2_DateCancelled;
            e.Layout.Bands[0].Columns["DateCanceled"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2_DateCancelled_TT;

            e.Layout.Bands[0].Columns["Time"].Header.Caption = Properties.Resources.frmWaitingListStatistics_uGridSelection2_Time;
            e.Layout.Bands[0].Columns["Time"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2_Time_TT;
            // The Time column holds text such as "54h" and is right-aligned.
            e.Layout.Bands[0].Columns["Time"].CellAppearance.TextHAlign = HAlign.Right;

            // Applies the fixed column widths while the layout is being initialised, and then sets
            // solid borders for cells and rows.
            this.ugGridSelection2_ColResize();
            this.uGridSelection2.DisplayLayout.Override.BorderStyleCell = UIElementBorderStyle.Solid;
            this.uGridSelection2.DisplayLayout.Override.BorderStyleRow = UIElementBorderStyle.Solid;
        }

        /// <summary>
        /// Specifies the "column header" texts
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void uGridSelection2b_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            // Column headers
            e.Layout.Bands[0].Columns["0_19"].Header.Caption = "0-19";
            // Column keys use underscores, and the header captions show dashes instead.
            e.Layout.Bands[0].Columns["0_19"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2b_Columns_TT;

            e.Layout.Bands[0].Columns["20_30"].Header.Caption = "20-30";
            e.Layout.Bands[0].Columns["20_30"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2b_Columns_TT;

            e.Layout.Bands[0].Columns["31_40"].Header.Caption = "31-40";
            e.Layout.Bands[0].Columns["31_40"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2b_Columns_TT;

            e.Layout.Bands[0].Columns["41_50"].Header.Caption = "41-50";
            e.Layout.Bands[0].Columns["41_50"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2b_Columns_TT;

            e.Layout.Bands[0].Columns["51_60"].Header.Caption = "51-60";
            e.Layout.Bands[0].Columns["51_60"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2b_Columns_TT;

            e.Layout.Bands[0].Columns["61_70"].Header.Caption = "61-70";
            e.Layout.Bands[0].Columns["61_70"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2b_Columns_TT;

            // The "71" key is the open-ended band, shown with the caption "71-".
            e.Layout.Bands[0].Columns["71"].Header.Caption = "71-";
            e.Layout.Bands[0].Columns["71"].Header.ToolTipText = Properties.Resources.frmWaitingListStatistics_uGridSelection2b_Columns_TT;

            // Sizes the seven age columns as soon as the layout is initialised.
            this.ugGridSelection2b_ColResize();
        }

        /// <summary>
        /// Constructs a table for grid2b with summary of number of waitlist bookings and
        /// the total duration for each age range.
        /// </summary>
        private void calculate2b()
        {
            DataTable tb = getTable2b();
            DataRow row = null;
            // There are eight slots because getYearPeriod returns 1 to 7 for an age band and 0 for
            // an unknown or out-of-range birth date. Slot 0 collects those rows but is never
            // shown.
            int[] cnt = new int[8]; // Age count
            int[] dur = new int[8];

            if (_dsWaitingList.Tables["BookingHistory"] != null)
            {
                for (int i = 0; i < _dsWaitingList.Tables["BookingHistory"].Rows.Count; i++)
                {
                    // getYearPeriod is called twice per row, once for the duration and once for
                    // the count. A birth year 35 years before the current year gives 35 years, so
                    // the row adds to slot 3, which is column "31_40".
                    dur[this.getYearPeriod(_dsWaitingList.Tables["BookingHistory"].Rows[i]["BirthDate"])]
                        += (int)_dsWaitingList.Tables["BookingHistory"].Rows[i]["Duration"];
                    cnt[this.getYearPeriod(_dsWaitingList.Tables["BookingHistory"].Rows[i]["BirthDate"])]++;
                }
            }

            // Insert into Datatable
            row = tb.NewRow();
            // Only slots 1 to 7 are written, in band order, so bookings with no usable birth date
            // are left out of this row.
            row["0_19"] = cnt[1] + "  " + formatTime(dur[1]);
            row["20_30"] = cnt[2] + "  " + formatTime(dur[2]);
            row["31_40"] = cnt[3] + "  " + formatTime(dur[3]);
            row["41_50"] = cnt[4] + "  " + formatTime(dur[4]);
            row["51_60"] = cnt[5] + "  " + formatTime(dur[5]);
            row["61_70"] = cnt[6] + "  " + formatTime(dur[6]);
            row["71"] = cnt[7] + "  " + formatTime(dur[7]);

            tb.Rows.Add(row);
            this.uGridSelection2b.DataSource = tb;
        }

        /// <summary>
        /// Structure grid2b columns
        /// </summary>
        private void ugGridSelection2b_ColResize()
        {
            // If collapsed then return
            if (this.uGridSelection2b.Width < 1)
                return;

            int w2 = this.uGridSelection2b.Width;
            // Divides the width into 7 parts using integer division. A width of 700 gives 100 per
            // column.
            int w = this.uGridSelection2b.Width / 7;

            if (this.uGridSelection2b.DataSource != null)
            {
                this.uGridSelection2b.DisplayLayout.Bands[0].Columns["0_19"].Width = w;
                w2 = w2 - this.uGridSelection2b.DisplayLayout.Bands[0].Columns["0_19"].Width;

                this.uGridSelection2b.DisplayLayout.Bands[0].Columns["20_30"].Width = w;
                w2 = w2 - this.uGridSelection2b.DisplayLayout.Bands[0].Columns["20_30"].Width;

                this.uGridSelection2b.DisplayLayout.Bands[0].Columns["31_40"].Width = w;
                w2 = w2 - this.uGridSelection2b.DisplayLayout.Bands[0].Columns["31_40"].Width;

                this.uGridSelection2b.DisplayLayout.Bands[0].Columns["41_50"].Width = w;
                w2 = w2 - this.uGridSelection2b.DisplayLayout.Bands[0].Columns["41_50"].Width;

                this.uGridSelection2b.DisplayLayout.Bands[0].Columns["51_60"].Width = w;
                w2 = w2 - this.uGridSelection2b.DisplayLayout.Bands[0].Columns["51_60"].Width;

                this.uGridSelection2b.DisplayLayout.Bands[0].Columns["61_70"].Width = w;
                w2 = w2 - this.uGridSelection2b.DisplayLayout.Bands[0].Columns["61_70"].Width;

                // "71" takes the remainder minus 2. At a width of 700, six columns use 600, so
                // "71" is 98. At 702, it is 100.
                this.uGridSelection2b.DisplayLayout.Bands[0].Columns["71"].Width = w2 - 2;
            }
        }

        /// <summary>
        /// Adjust columns to the grid2 size.
        /// </summary>
        private void ugGridSelection2_ColResize()
        {
            // If collapsed then return
            if (this.uGridSelection2.Width < 1)
                return;

            if (this.uGridSelection2.DataSource != null)
            {
                // Nine columns get fixed pixel widths, which add up to 585.
                this.uGridSelection2.DisplayLayout.Bands[0].Columns["Type"].Width = 40;
                this.uGridSelection2.DisplayLayout.Bands[0].Columns["BirthDate"].Width = 95;
                this.uGridSelection2.DisplayLayout.Bands[0].Columns["PersonalNo"].Width = 65;
                this.uGridSelection2.DisplayLayout.Bands[0].Columns["Name"].Width = 130;
                this.uGridSelection2.DisplayLayout.Bands[0].Columns["User"].Width = 65;
                this.uGridSelection2.DisplayLayout.Bands[0].Columns["Date"].Width = 75;
                this.uGridSelection2.DisplayLayout.Bands[0].Columns["Duration"].Width = 50;
                this.uGridSelection2.DisplayLayout.Bands[0].Columns["DateCanceled"].Width = 75;
                this.uGridSelection2.DisplayLayout.Bands[0].Columns["Time"].Width = 55;
                // Provider takes the width left after the fixed columns and 2 extra pixels, which
                // is width minus 587. A width of 900 gives 313. The result is used as is, so at
                // widths below 587 it is zero or negative.
                this.uGridSelection2.DisplayLayout.Bands[0].Columns["Provider"].Width = this.uGridSelection2.Width - (40 + 95 + 65 + 130 + 75 + 50 + 75 + 55 + 2);
            }
        }

        /// <summary>
        /// Constructs a table for grid2 with details of waiting bookings.
        /// Also calculates average waiting time to display on screen.
        /// </summary>
        private void calculate2()
        {
            DataTable tb = getTable2();
            DataRow row = null;
            TimeSpan dura;
            // sumdur and kount are doubles, so the average below uses floating-point division.
            double sumdur = 0;
            double kount = 0;

            if (_dsWaitingList.Tables["BookingHistory"] != null)
            {
                for (int i = 0; i < _dsWaitingList.Tables["BookingHistory"].Rows.Count; i++)
                {
                    row = tb.NewRow();
                    // Status is read through ToString and Int16.Parse, so the column can hold any
                    // type whose text is a valid short integer. A DBNull or non-numeric value
                    // throws.
                    row["Type"] = this.getTypeText(Int16.Parse(_dsWaitingList.Tables["BookingHistory"].Rows[i]["Status"].ToString()));
                    row["BirthDate"] = _dsWaitingList.Tables["BookingHistory"].Rows[i]["BirthDate"];
                    row["PersonalNo"] = _dsWaitingList.Tables["BookingHistory"].Rows[i]["PersonalNo"].ToString();
                    row["Name"] = _dsWaitingList.Tables["BookingHistory"].Rows[i]["Firstname"].ToString()
                        + " " + _dsWaitingList.Tables["BookingHistory"].Rows[i]["LastName"].ToString();
                    row["Provider"] = _dsWaitingList.Tables["BookingHistory"].Rows[i]["EmpDisplayedName"].ToString();
                    row["User"] = _dsWaitingList.Tables["BookingHistory"].Rows[i]["ShortName"].ToString();
                    row["Date"] = ((DateTime)_dsWaitingList.Tables["BookingHistory"].Rows[i]["Start"]).ToShortDateString();
                    row["Duration"] = (int)_dsWaitingList.Tables["BookingHistory"].Rows[i]["Duration"];
                    // The waiting time is Start minus Date. Start at 14:00 two days after a Date
                    // of 08:00 gives 54 hours.
                    dura = ((DateTime)_dsWaitingList.Tables["BookingHistory"].Rows[i]["Start"]).Subtract(
                                (DateTime)_dsWaitingList.Tables["BookingHistory"].Rows[i]["Date"]);
                    // Rows with Status 2 are still added to the grid, but with DateCanceled and
                    // Time left empty, and they are excluded from the average.
                    if (Int16.Parse(_dsWaitingList.Tables["BookingHistory"].Rows[i]["Status"].ToString()) != 2)  // Not cancel
                    {
                        row["DateCanceled"] = ((DateTime)_dsWaitingList.Tables["BookingHistory"].Rows[i]["Date"]).ToShortDateString();
                        // Math.Round with no mode rounds halves to the nearest even number, so 2.5
                        // hours shows as "2h".
                        row["Time"] = Math.Round(dura.TotalHours, 0).ToString() + "h";
                        // The average uses the unrounded hours, so it can differ from an average
                        // of the displayed values.
                        sumdur = sumdur + dura.TotalHours;
                        kount++;
                    }
                    tb.Rows.Add(row);
                }
            }
            this.uGridSelection2.DataSource = tb;

            // Calc times
            if (kount > 0)
            {
                // Rounded to one decimal place. Waits of 54 and 30 hours give 84 / 2 = 42.
                this.lblAverage.Text = Properties.Resources.frmWatingListStatistics_lblAverage_Text + " " + Math.Round((sumdur / kount), 1).ToString();
            }
            else
            {
                // When no row qualifies, "0" is written directly, because dividing 0 by 0 in
                // doubles would give NaN.
                this.lblAverage.Text = Properties.Resources.frmWatingListStatistics_lblAverage_Text + " 0";
            }
        }

        /// <summary>
        /// Returns age range number (1-7) based on date of birth in input, or 0 if unknown.
        /// </summary>
        /// <param name="d"></param>
        /// <returns></returns>
        private int getYearPeriod(object d)
        {
            int yrs;

            // A missing birth date is reported as 0, and calculate2b's slot 0 absorbs it. Any
            // other non-DateTime value makes the cast below throw.
            if (d == DBNull.Value) return 0;

            // Age is counted from the difference in calendar years only, ignoring month and day.
            // Someone born in December of last year counts as 1 year old throughout this year.
            yrs = DateTime.Today.Year - ((DateTime)d).Year;
            // The bands are 0 to 19, 20 to 30, then 31 to 40 and so on up to 70, then over 70. For
            // example, 19 maps to 1, 30 to 2 and 31 to 3.
            if (yrs >= 0 && yrs < 20) return 1;
            if (yrs >= 20 && yrs <= 30) return 2;
            if (yrs > 30 && yrs <= 40) return 3;
            if (yrs > 40 && yrs <= 50) return 4;
            if (yrs > 50 && yrs <= 60) return 5;
            if (yrs > 60 && yrs <= 70) return 6;
            if (yrs > 70) return 7;

            // Only a negative year difference, meaning a birth year after the current year,
            // reaches this line.
            return 0;
        }

        #endregion GridForm2
    }
}
