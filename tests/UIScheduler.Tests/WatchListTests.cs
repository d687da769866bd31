/*
 * Tests the type filter of frmWatchList. The form is built over a facade that has only an empty
 * category table. Its type check boxes are set, and a five-row GhostBooking set replaces its data.
 * The string from GetFilter is then passed to FilterDataSet. The test reads which ids are still in
 * the table's Rows afterwards.
 */
using System;
using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class WatchListTests
    {
        /// <summary>
        /// Public is included so the same flags find both public and non-public members.
        /// </summary>
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // The facade as the list reads it: only its waiting-list categories (none active here).
        static OPUS.UI.Scheduler.UIScheduler NewFacade()
        {
            // No constructor runs, so the category table is the only state this facade has.
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            DataSet categories = new DataSet();
            DataTable t = categories.Tables.Add("WaitinglistCategory");
            t.Columns.Add("WaitinglistCategoryGUID", typeof(Guid));
            t.Columns.Add("Name", typeof(string));
            t.Columns.Add("ACTIVE", typeof(bool));
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_dsWaitinglistCategory", Any).SetValue(ui, categories);
            return ui;
        }

        // Rows of the waiting list as 070's ghost-booking query gives them (the columns the filter reads).
        static DataSet NewGhostBookings()
        {
            DataSet ds = new DataSet();
            DataTable t = ds.Tables.Add("GhostBooking");
            t.Columns.Add("GhostBookingID", typeof(int));
            t.Columns.Add("GhostType", typeof(byte));
            t.Columns.Add("BookingDate", typeof(DateTime));
            t.Columns.Add("ShortNotice", typeof(bool));
            t.Columns.Add("HiddenRow", typeof(int));
            // Entry 2 is an absentee and entry 5 is cancelled, both unticked types. Entry 4 is a
            // quick call whose date is three days past. So only 1 and 3 should be kept.
            t.Rows.Add(1, (byte)eWatchList.WaitingList, DateTime.Today, false, 0);
            t.Rows.Add(2, (byte)eWatchList.Absentee, DateTime.Today, false, 0);
            // The quick-call dates are three days off in either direction, so their side of "now"
            // does not depend on the time of day the test runs.
            t.Rows.Add(3, (byte)eWatchList.QuickCallSystem, DateTime.Now.AddDays(3), false, 0);
            t.Rows.Add(4, (byte)eWatchList.QuickCallSystem, DateTime.Now.AddDays(-3), false, 0);
            t.Rows.Add(5, (byte)eWatchList.Cancelled, DateTime.Today, true, 0);
            ds.AcceptChanges(); // as fetched
            return ds;
        }

        /// <summary>
        /// Changing Checked raises the box's CheckedChanged event, so any handler the form has on
        /// that box runs just as it would when clicked.
        /// </summary>
        static void Tick(frmWatchList f, string box, bool value)
        {
            ((CheckBox)typeof(frmWatchList).GetField(box, Any).GetValue(f)).Checked = value;
        }

        // The list keeps the rows of the ticked list types: here the waiting list and the quick call system, whose
        // entries stay only while their booking is still ahead.
        [Fact]
        public void WatchListKeepsTheTickedListTypes()
        {
            using (frmWatchList f = new frmWatchList(NewFacade(), eWatchList.WaitingList, eWaitingListMode.prbWaitingListView))
            {
                // chkAll is cleared first, and then each list type is set on its own.
                Tick(f, "chkAll", false);
                Tick(f, "chkWaitingList", true);
                Tick(f, "chkQCS", true);
                Tick(f, "chkAbsentee", false);
                Tick(f, "chkCanceled", false);
                Tick(f, "chkPlanned", false);
                DataSet ds = NewGhostBookings();
                typeof(frmWatchList).GetField("_ghostBookingDS", Any).SetValue(f, ds);

                // GetFilter takes no arguments, so the filter it returns comes from the form's
                // state at this point.
                string filter = (string)typeof(frmWatchList).GetMethod("GetFilter", Any).Invoke(f, null);
                typeof(frmWatchList).GetMethod("FilterDataSet", Any).Invoke(f, new object[] { filter });

                // The ids are read in table order, so the assertion also checks that entry 1 still
                // comes before entry 3.
                int[] kept = new int[ds.Tables["GhostBooking"].Rows.Count];
                for (int i = 0; i < kept.Length; i++)
                    kept[i] = (int)ds.Tables["GhostBooking"].Rows[i]["GhostBookingID"];
                Assert.Equal(new[] { 1, 3 }, kept);
            }
        }
    }
}
