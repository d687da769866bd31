using System;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class MoveBookingTests
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        static Booking NewBooking(DateTime start)
        {
            Booking b = new Booking(null, null, 12, 5, 1, start.Hour, start.Minute, 30, "", "", "", "", Color.White, true, "");
            b.Date = start;
            b.Status = eBookingStatus.Open;
            return b;
        }

        // A booking the patient asked to move (the booking menu's Move patient, then a drop): the old booking stays in
        // the history, marked moved by the patient; the dropped one is booked new from it, its periods moved along to
        // the dropped time with their gaps. The save goes up to the server, which without a login answers with its error.
        [Fact]
        public void APatientsMoveKeepsTheOldBookingAsMovedAndBooksTheDroppedOneAtItsNewTime()
        {
            var book = (SchedulerUI)FormatterServices.GetUninitializedObject(typeof(SchedulerUI));
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            var ds = new DataSet();
            ds.Tables.Add("Booking").Columns.Add("BookingID", typeof(int));
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_dsSchedulerBooking", Any).SetValue(ui, ds);
            typeof(SchedulerUI).GetField("_objUI", Any).SetValue(book, ui);
            typeof(SchedulerUI).GetField("_movingPatient", Any).SetValue(book, true);

            Booking original = NewBooking(new DateTime(2026, 3, 4, 9, 0, 0));
            Booking dropped = NewBooking(new DateTime(2026, 3, 4, 9, 0, 0));
            dropped.Periods.Add(new Period(1, dropped, 9, 0, 20, ePosition.pos1, "", Color.White, ePride.Dentist));
            dropped.Periods.Add(new Period(2, dropped, 9, 25, 5, ePosition.pos1, "", Color.White, ePride.Helper));
            dropped.Date = new DateTime(2026, 3, 5, 14, 30, 0);

            MethodInfo complete = typeof(SchedulerUI).GetMethod("CompleteMovement", Any);
            Exception e = Record.Exception(() => complete.Invoke(book, new object[] { null, new OpusAppDropEventArgs(DragType.dtOutsideBooking, original, dropped, new Cell()) }));
            e = e is TargetInvocationException ? e.InnerException : e;
            Assert.Equal("You are not logged in.", e.Message);

            Assert.Equal(eBookingStatus.MovedPatient, original.Status);
            Assert.Equal(0L, dropped.BookingID);
            Assert.Equal(12L, dropped.OldBookingID);
            Assert.Equal(new[] { "14:30", "14:55" }, dropped.Periods.Cast<Period>().Select(p => p.StartHour + ":" + p.StartMinute.ToString("00")));
        }
    }
}
