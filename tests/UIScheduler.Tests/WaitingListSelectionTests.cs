/*
 * Tests frmWatchList in its selection dialog mode without a server. The facade is built without
 * its constructor and gets only a category table. A hand-built GhostBooking set replaces the
 * form's data, and two grid rows are ticked. Then the select-patients click handler is called
 * directly. The result is read from the facade's GhostListSelected event, caught in a local
 * variable.
 */
using System;
using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using Infragistics.Win.UltraWinGrid;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class WaitingListSelectionTests
    {
        /// <summary>
        /// Public is included so the same flags find both public and non-public members.
        /// </summary>
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // The booking form's list buttons open the waiting list as a dialog that selects patients: the ticked entries (here
        // the second of two) go to whoever listens on the facade's GhostListSelected (the booking form), with their
        // waiting-list entry and patient, and the list closes.
        [Fact]
        public void TheTickedEntriesOfTheListGoToTheBooking()
        {
            // GetUninitializedObject skips every constructor, so each field stays null or zero
            // until it is set through reflection below.
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            DataSet categories = new DataSet();
            DataTable c = categories.Tables.Add("WaitinglistCategory");
            c.Columns.Add("WaitinglistCategoryGUID", typeof(Guid));
            c.Columns.Add("Name", typeof(string));
            c.Columns.Add("ACTIVE", typeof(bool));
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_dsWaitinglistCategory", Any).SetValue(ui, categories);

            DataSet ds = new DataSet();
            DataTable g = ds.Tables.Add("GhostBooking");
            g.Columns.Add("GhostBookingID", typeof(int));
            g.Columns.Add("Actor_ID", typeof(int));
            g.Columns.Add("GhostType", typeof(byte));
            g.Columns.Add("ShortNotice", typeof(bool));
            g.Columns.Add("BookingOriginalID", typeof(int));
            // Rows.Add below fills only the first five columns, so every one of these columns
            // stays DBNull in both rows.
            foreach (string col in new[] { "AnnouncedDidNotTurnedUp", "BirthDate", "BirthDateText", "BookingDate", "CustomerNo", "Description",
                "Difficulty", "DisplayedName", "DisplayedPersonalNo", "Duration", "EmpDisplayedName", "EmpRegDisplayedName", "FirstName", "Home",
                "LastName", "Mobile", "Notes", "PersonalNo", "PhoneContact", "Phones", "Pride", "Priority", "RegDate", "TemplateType",
                "WaitinglistCategoryName", "Work", "Keep" })
                g.Columns.Add(col, typeof(object));
            // Entry 11 belongs to patient 41 and entry 12 to patient 42. The assertions tie 12 to
            // 42, which shows that PatientID comes from Actor_ID.
            g.Rows.Add(11, 41, (byte)eWatchList.WaitingList, false, DBNull.Value);
            g.Rows.Add(12, 42, (byte)eWatchList.WaitingList, true, DBNull.Value);

            OpusGhostList chosen = null;
            // If the event never fires, chosen stays null, and the first assertion catches that.
            ui.GhostListSelected += (s, e) => chosen = e.List;
            using (frmWatchList f = new frmWatchList(ui, eWatchList.WaitingList, eWaitingListMode.Dialog))
            {
                typeof(frmWatchList).GetField("_ghostBookingDS", Any).SetValue(f, ds);
                UltraGrid grid = (UltraGrid)typeof(frmWatchList).GetField("gridWatchList", Any).GetValue(f);
                // The grid is bound to the table's default view, so Rows[0] is entry 11 and
                // Rows[1] is entry 12.
                grid.DataSource = g.DefaultView;
                grid.Rows[0].Cells["Choosen"].Value = false;
                grid.Rows[1].Cells["Choosen"].Value = true;
                // The handler is called with a null sender and empty args. The using block
                // disposes of the form whatever the handler does.
                typeof(frmWatchList).GetMethod("cmdSelectPatients_Click", Any).Invoke(f, new object[] { null, EventArgs.Empty });
            }

            Assert.NotNull(chosen);
            // A count of one shows that the unticked entry 11 was left out.
            Assert.Equal(1, chosen.Count);
            Assert.Equal(12, chosen[0].GhostBookingID);
            Assert.Equal(42, chosen[0].PatientID);
        }
    }
}
