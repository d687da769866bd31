using System;
using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.Main;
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
    }
}
