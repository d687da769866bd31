using System;
using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class WaitingListMoveTests
    {
        // A booking moved to the waiting list (as the book's Absent menu and the booking form's quick-call box do) is
        // copied with its periods and treatment links into a ghost booking, which goes to the server's waiting-list
        // save: without a login the server answers with its own error.
        [Fact]
        public void BookingMovedToTheWaitingListGoesUpToTheServersLogin()
        {
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            var ds = new DataSet();
            DataTable booking = ds.Tables.Add("Booking");
            foreach (string c in new[] { "BookingID", "Actor_ID", "BookingCode", "BookingDuration_ID", "Business_ID", "Duration", "Meeting_ID", "RegByUser_ID", "RespEmployee_ID", "OriginalBookingID" })
                booking.Columns.Add(c, typeof(int));
            foreach (string c in new[] { "AllDayEvent", "Busy", "IsRecurring", "Private" })
                booking.Columns.Add(c, typeof(bool));
            booking.Columns.Add("BookingCategory_GUID", typeof(Guid));
            booking.Columns.Add("Description", typeof(string));
            booking.Columns.Add("TS_Booking", typeof(byte[]));
            DataTable period = ds.Tables.Add("Period");
            foreach (string c in new[] { "Booking_ID", "Employee_ID", "PeriodDuration" })
                period.Columns.Add(c, typeof(int));
            period.Columns.Add("PeriodStart", typeof(DateTime));
            period.Columns.Add("PeriodEnd", typeof(DateTime));
            period.Columns.Add("Pride", typeof(short));
            DataTable link = ds.Tables.Add("lnkBookingTreatment");
            foreach (string c in new[] { "Booking_ID", "OldRecord_ID", "DentalRecord_ID" })
                link.Columns.Add(c, typeof(int));
            foreach (string c in new[] { "Treatment_GUID", "PriceList_GUID", "InsurancePriceList_GUID" })
                link.Columns.Add(c, typeof(Guid));
            link.Columns.Add("IsMain", typeof(bool));
            link.Columns.Add("Amount", typeof(decimal));
            link.Columns.Add("PriceRateType", typeof(byte));
            ds.Relations.Add("Period", booking.Columns["BookingID"], period.Columns["Booking_ID"]);
            ds.Relations.Add("lnkBookingTreatment", booking.Columns["BookingID"], link.Columns["Booking_ID"]);
            booking.Rows.Add(12, 7, 1, 2, 5, 30, 0, 3, 9, 12, false, true, false, false, Guid.NewGuid(), "Check-up", new byte[8]);
            period.Rows.Add(12, 9, 30, new DateTime(2026, 3, 4, 9, 0, 0), new DateTime(2026, 3, 4, 9, 30, 0), (short)3);
            link.Rows.Add(12, 44, DBNull.Value, Guid.NewGuid(), Guid.NewGuid(), DBNull.Value, true, 450m, (byte)1);

            MethodInfo move = typeof(OPUS.UI.Scheduler.UIScheduler).GetMethod("SetToWaitingList", BindingFlags.Instance | BindingFlags.NonPublic);
            Exception e = Record.Exception(() => move.Invoke(ui, new object[] { 12L, eWatchList.WaitingList, false, "Patient ill", ds }));
            e = e is TargetInvocationException ? e.InnerException : e;
            Assert.True(e is System.Security.VerificationException, e.ToString());
            Assert.Equal("You are not logged in.", e.Message);
        }

        // "New booking" on an entry of the book's waiting list (SchedulerUI.PrintAndSMS keeps its id), here a quick-call entry of
        // booking 12, dropped in the book: once the booking is saved (the server's answer stands in the book's Booking
        // table: the new booking is 4711), the entry's call flags go to the new booking, fetching the entry's booking 12
        // from the server first, which without a login answers with its error.
        [Fact]
        public void ABookingMadeFromAnEntryTakesOverTheEntryOnceSaved()
        {
            const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;
            var book = (SchedulerUI)FormatterServices.GetUninitializedObject(typeof(SchedulerUI));
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            DataSet bookings = NewBookingTests.NewBookingData();
            bookings.Tables["Booking"].RowChanged += (s, a) =>
            {
                if (a.Action != DataRowAction.Add) return;
                a.Row["BookingID"] = 4711;
                bookings.AcceptChanges();
            };
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_dsSchedulerBooking", Any).SetValue(ui, bookings);
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_fetchedBookings", Any).SetValue(ui, new TimeSlots());
            typeof(SchedulerUI).GetField("_objUI", Any).SetValue(book, ui);
            var list = new DataSet();
            DataTable ghosts = list.Tables.Add("GhostBooking");
            ghosts.Columns.Add("GhostBookingID", typeof(int));
            ghosts.Columns.Add("GhostType", typeof(byte));
            ghosts.Columns.Add("OriginalBooking_ID", typeof(int));
            ghosts.Rows.Add(3, (byte)eWatchList.QuickCallSystem, 12);
            typeof(SchedulerUI).GetField("_dsWaitingList", Any).SetValue(book, list);
            typeof(SchedulerUI).GetField("_ghostBookingID", Any).SetValue(book, 3);

            Booking entry = NewBookingTests.NewBooking(-1, new DateTime(2026, 3, 4, 10, 0, 0), 30);
            Booking dropped = (Booking)entry.Clone();
            MethodInfo complete = typeof(SchedulerUI).GetMethod("CompleteMovement", Any);
            Exception e = Record.Exception(() => complete.Invoke(book, new object[] { null, new OpusAppDropEventArgs(DragType.dtOutsideBooking, entry, dropped, new Cell()) }));
            e = e is TargetInvocationException ? e.InnerException : e;
            Assert.True(e is System.Security.VerificationException, e.ToString());
            Assert.Matches(@"SchedulerUI\.UpdateQuickCallSystemBooking ?\(", e.StackTrace);
        }
    }
}
