using System;
using System.Data;
using System.Reflection;
using OPUS.General;
using OPUS.Main;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class BookingFormTests
    {
        // A booking of a patient without address protection opens in the booking form (its grid set up by
        // InitializeComponent), which goes on to read the planner's settings from the server: without a login the
        // server answers with its own error.
        [Fact]
        public void OpenBookingGoesUpToTheServersLogin()
        {
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            // The planner settings the form reads first: its treatment part and its pride/other bookings panel.
            var rows = new DataTable();
            rows.Columns.Add("SettingCode", typeof(byte));
            rows.Columns.Add("SettingDataType", typeof(string));
            rows.Columns.Add("SettingValue", typeof(string));
            rows.Columns.Add("DefaultValue", typeof(string));
            var settings = new GroupSetting();
            foreach (PlannerSettings code in new[] { PlannerSettings.BookingShowPrideAndOtherBookings, PlannerSettings.BookingShowTreatments })
                settings.Add(new Setting(rows.Rows.Add((byte)code, "Boolean", "true", "false")));
            ui.groupSettings = settings;
            var booking = new Booking();
            MethodInfo open = typeof(OPUS.UI.Scheduler.UIScheduler).GetMethod("OpenBooking", BindingFlags.Instance | BindingFlags.NonPublic);
            Exception e = Record.Exception(() => open.Invoke(ui, new object[] { new Form(), booking, new TimeSlots() }));
            e = e is TargetInvocationException ? e.InnerException : e;
            Assert.True(e is System.Security.VerificationException, e.ToString());
            Assert.Equal("You are not logged in.", e.Message);
        }

        // Saving a booking that the book has not fetched reads it first from the server (the booking with its treatments
        // and linked forms): without a login the server answers with its own error.
        [Fact]
        public void SaveBookingGoesUpToTheServersLogin()
        {
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            var booking = new Booking(null, null, 7, 5, 1, 9, 0, 30, "", "", "", "", System.Drawing.Color.White, true, "");
            booking.Date = new DateTime(2026, 3, 4, 9, 0, 0);
            var dsBooking = new DataSet();
            dsBooking.Tables.Add("Booking").Columns.Add("BookingID", typeof(long));
            MethodInfo save = typeof(OPUS.UI.Scheduler.UIScheduler).GetMethod("SaveBooking", BindingFlags.Instance | BindingFlags.NonPublic);
            Exception e = Record.Exception(() => save.Invoke(ui, new object[] { new Form(), new System.Collections.ArrayList { booking }, null, false, false, false, dsBooking, true, false, false, false }));
            e = e is TargetInvocationException ? e.InnerException : e;
            Assert.True(e is System.Security.VerificationException, e.ToString());
            Assert.Equal("You are not logged in.", e.Message);
        }
    }
}
