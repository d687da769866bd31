using System;
using System.Collections;
using System.Drawing;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class ValidateBookingsTests
    {
        static Booking NewBooking(long id, int resourceID, DateTime start, int duration)
        {
            Booking b = new Booking(null, null, id, 5, 1, start.Hour, start.Minute, duration, "", "", "", "", Color.White, true, "");
            b.Date = start;
            b.Resource = new Resource(resourceID, "R" + resourceID, "", "", "");
            b.Status = eBookingStatus.Open;
            return b;
        }

        // A booking over an open booking of the same resource is refused where booking over another appointment is
        // not allowed; one that starts where the other ends, or lies on another resource, may be saved.
        [Fact]
        public void BookingOverAnotherOfTheSameResourceIsRefused()
        {
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            var fetched = new TimeSlots();
            fetched.Add(NewBooking(7, 1, new DateTime(2026, 3, 4, 9, 0, 0), 60));
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_fetchedBookings", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(ui, fetched);
            MethodInfo validate = typeof(OPUS.UI.Scheduler.UIScheduler).GetMethod("ValidateBookings", BindingFlags.Instance | BindingFlags.NonPublic);
            Func<Booking, bool> valid = b => (bool)validate.Invoke(ui, new object[] { null, new ArrayList { b }, false, false, true, false, false });

            Assert.False(valid(NewBooking(0, 1, new DateTime(2026, 3, 4, 9, 30, 0), 30)));
            Assert.True(valid(NewBooking(0, 1, new DateTime(2026, 3, 4, 10, 0, 0), 30)));
            Assert.True(valid(NewBooking(0, 2, new DateTime(2026, 3, 4, 9, 30, 0), 30)));
            // The saved booking itself is not in its own way.
            Assert.True(valid(NewBooking(7, 1, new DateTime(2026, 3, 4, 9, 15, 0), 60)));
        }
    }
}
