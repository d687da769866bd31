using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    // The repeat dialog of a booking (frmRepeatBooking's OK): it adds the copies to the book's bookings and saves
    // them; without a login the server answers the save with its own error.
    public class RepeatBookingTests
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;
        static readonly DateTime Day = new DateTime(2026, 3, 4); // a Wednesday

        static DataSet BookData()
        {
            DataSet ds = new DataSet();
            DataTable booking = ds.Tables.Add("Booking");
            foreach (string column in new[] { "BookingID", "RespEmployee_ID", "Resource_ID", "RegByUser_ID", "RegDate", "RevDate", "End",
                "Duration", "Description", "Business_ID", "BookingCategory_GUID", "AllDayEvent", "IsRecurring", "BookingCode", "Busy",
                "Private", "Actor_ID", "Recall_GUID", "RecallBatch_GUID", "Status", "SetToBeCalled", "Called", "DeliveryMessageType",
                "QuickCallSystem", "BookingHistoryNewBookingID", "CreatedInWorkScheduleMode", "ChangeInWeb", "CancelInWeb" })
                booking.Columns.Add(column);
            booking.Columns.Add("Start", typeof(DateTime));
            ds.Tables.Add("Period");
            return ds;
        }

        // Repeats a Wednesday 09:00 booking each week on Wednesdays; end is "End by" endDate or, without one, "End after" 3.
        static List<DateTime> Repeat(DateTime? endDate, bool wednesday)
        {
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            DataSet book = BookData();
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_dsSchedulerBooking", Any).SetValue(ui, book);
            Booking booking = new Booking(null, null, 11, 5, 7, 9, 0, 30, "", "", "", "", Color.White, true, "5");
            booking.Date = Day.AddHours(9);

            using (var form = new frmRepeatBooking(new Form(), ui, booking))
            {
                if (endDate.HasValue)
                {
                    ((RadioButton)typeof(frmRepeatBooking).GetField("opEndDate", Any).GetValue(form)).Checked = true;
                    ((DateTimePicker)typeof(frmRepeatBooking).GetField("dtpEnd", Any).GetValue(form)).Value = endDate.Value;
                }
                else
                {
                    ((TextBox)typeof(frmRepeatBooking).GetField("txtEnd", Any).GetValue(form)).Text = "3";
                }
                ((CheckBox)typeof(frmRepeatBooking).GetField("opusCheckBox3", Any).GetValue(form)).Checked = wednesday;

                Exception e = Record.Exception(() => typeof(frmRepeatBooking).GetMethod("cmdOK_Click", Any).Invoke(form, new object[] { null, EventArgs.Empty }));
                e = e is TargetInvocationException ? e.InnerException : e;
                if (e != null)
                {
                    Assert.True(e is System.Security.VerificationException, e.ToString());
                    Assert.Equal("You are not logged in.", e.Message);
                }
            }
            var starts = new List<DateTime>();
            foreach (DataRow row in book.Tables["Booking"].Rows)
                if (row.RowState != DataRowState.Deleted)
                    starts.Add((DateTime)row["Start"]);
            return starts;
        }

        // "End by" a Wednesday repeats the booking on that Wednesday too.
        [Fact]
        public void RepeatEndingByDateIncludesTheEndDate()
        {
            Assert.Equal(new[] { Day.AddDays(7).AddHours(9), Day.AddDays(14).AddHours(9) }, Repeat(Day.AddDays(14), true));
        }

        // With no weekday ticked there is no copy to make: OK ends without adding any.
        [Fact]
        public void RepeatWithoutWeekdaysAddsNothing()
        {
            Assert.Empty(Repeat(null, false));
        }
    }
}
