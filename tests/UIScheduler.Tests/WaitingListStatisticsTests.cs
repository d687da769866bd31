/*
 * Tests the age table of frmWaitingListStatistics. One BookingHistory row per birth date goes into
 * the form's data field, and calculate2b is called directly. The counts are then read from the
 * first row of the table bound to uGridSelection2b.
 */
using System;
using System.Data;
using System.Reflection;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class WaitingListStatisticsTests
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // The moved and missed bookings of the period, as 022's WaitingListFetcher.GetWaitingListByHelthGroup gives them.
        static DataSet NewBookingHistory(params DateTime[] birthDates)
        {
            DataSet ds = new DataSet();
            DataTable t = ds.Tables.Add("BookingHistory");
            t.Columns.Add("BirthDate", typeof(DateTime));
            t.Columns.Add("Duration", typeof(int));
            foreach (DateTime birth in birthDates)
                t.Rows.Add(birth, 30);
            return ds;
        }

        // The age table counts each booking in the age band of its patient (0-19, 20-30, 31-40 ... 71-), by birth year.
        [Fact]
        public void BookingsAreCountedByTheirPatientsAgeBand()
        {
            // Birth years are set relative to the current year, so the expected bands stay the
            // same whenever the test runs.
            int year = DateTime.Today.Year;
            using (frmWaitingListStatistics f = new frmWaitingListStatistics())
            {
                // Birth years year-19, year-20, year-30, year-31 and year-80 are ages 19, 20, 30,
                // 31 and 80 by year. That gives one booking in 0_19, two in 20_30, one in 31_40
                // and one in 71.
                typeof(frmWaitingListStatistics).GetField("_dsWaitingList", Any).SetValue(f, NewBookingHistory(
                    new DateTime(year - 19, 6, 1), new DateTime(year - 20, 6, 1), new DateTime(year - 30, 1, 1),
                    new DateTime(year - 31, 1, 1), new DateTime(year - 80, 1, 1)));
                typeof(frmWaitingListStatistics).GetMethod("calculate2b", Any).Invoke(f, null);

                var grid = (Infragistics.Win.UltraWinGrid.UltraGrid)typeof(frmWaitingListStatistics).GetField("uGridSelection2b", Any).GetValue(f);
                DataRow ages = ((DataTable)grid.DataSource).Rows[0];
                // Each cell starts with the count followed by two spaces. The text after that is
                // not checked.
                Assert.StartsWith("1  ", (string)ages["0_19"]);
                Assert.StartsWith("2  ", (string)ages["20_30"]);
                Assert.StartsWith("1  ", (string)ages["31_40"]);
                // No birth date falls in 41-50, so this band must show zero rather than be left
                // empty.
                Assert.StartsWith("0  ", (string)ages["41_50"]);
                Assert.StartsWith("1  ", (string)ages["71"]);
            }
        }
    }
}
