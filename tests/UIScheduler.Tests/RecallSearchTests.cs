using System;
using System.Data;
using System.Drawing;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    // The recall batch booking (frmBookRecall's OK, UIScheduler.RecallSearchFreeBlockAsync -> BookRecallAsync) finds
    // each recall's time with SearchFreeBlockWithConditions over the search data of 022's GetDataForSearchFreeBooking.
    public class RecallSearchTests
    {
        const int Employee = 5, Resource = 1, Business = 7;
        static readonly DateTime Day = new DateTime(2026, 3, 4);

        internal static DataSet SearchData()
        {
            DataSet ds = new DataSet();
            DataTable work = ds.Tables.Add("WorkPeriod");
            work.Columns.Add("WorkPeriodID", typeof(int));
            work.Columns.Add("Business_ID", typeof(int));
            work.Columns.Add("Employee_ID", typeof(int));
            work.Columns.Add("Resource_ID", typeof(int));
            work.Columns.Add("AcceptRecall", typeof(bool));
            work.Columns.Add("PeriodStart", typeof(DateTime));
            work.Columns.Add("PeriodEnd", typeof(DateTime));
            work.Columns.Add("Duration", typeof(int));
            for (int d = 0; d < 2; d++)
                work.Rows.Add(d + 1, Business, Employee, Resource, true, Day.AddDays(d).AddHours(8), Day.AddDays(d).AddHours(12), 240);
            DataTable booking = ds.Tables.Add("Booking");
            booking.Columns.Add("TS_Booking", typeof(byte[]));
            booking.Columns.Add("PeriodID", typeof(int));
            booking.Columns.Add("Employee_ID", typeof(int));
            booking.Columns.Add("Resource_ID", typeof(int));
            booking.Columns.Add("PeriodStart", typeof(DateTime));
            booking.Columns.Add("PeriodEnd", typeof(DateTime));
            booking.Columns.Add("PeriodDuration", typeof(int));
            booking.Columns.Add("IsAvailable", typeof(bool));
            booking.Columns.Add("ValidFor", typeof(short));
            booking.Rows.Add(new byte[1], 11, Employee, Resource, Day.AddHours(8), Day.AddHours(9), 60, true, DBNull.Value);
            DataTable preblock = ds.Tables.Add("Preblock");
            preblock.Columns.Add("PreblockID", typeof(int));
            preblock.Columns.Add("Start", typeof(DateTime));
            preblock.Columns.Add("End", typeof(DateTime));
            preblock.Columns.Add("Employee_ID", typeof(int));
            preblock.Columns.Add("Resource_ID", typeof(int));
            preblock.Columns.Add("IsBlocking", typeof(bool));
            return ds;
        }

        static DateTime? Search(TimeSlots recalls, int minimumMinutes, int maxRecalls, TimeSlots desires = null)
        {
            // The search booking's provider number comes from the control lists, here empty (they come from the server).
            OPUS.Global.OpusGlobal.Instance().DSControlFiller = new OPUS.Data.Main.DSControlFiller();
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("recalls", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(ui, recalls);
            MethodInfo m = typeof(OPUS.UI.Scheduler.UIScheduler).GetMethod("SearchFreeBlockWithConditions", BindingFlags.Instance | BindingFlags.NonPublic);
            var found = (Booking)m.Invoke(ui, new object[] { null, Day.AddSeconds(1), Day.AddDays(1).AddHours(23).AddMinutes(59), 30,
                Employee.ToString(), Resource.ToString(), "", SearchData(), minimumMinutes, maxRecalls, 0, 0, new DateTime(), desires,
                Business.ToString(), "", "", false });
            return found == null ? (DateTime?)null : found.Date;
        }

        // The first free half hour after the day's booking; a recall already placed there is kept clear by the
        // provider's recall minutes; the provider's daily maximum of recalls moves the time to the next working day.
        [Fact]
        public void RecallTimesAroundBookingsAndPlacedRecalls()
        {
            Assert.Equal(Day.AddHours(9), Search(new TimeSlots(), 0, 0));

            TimeSlots placed = new TimeSlots();
            Booking recall = new Booking(null, null, -1, Employee, 0, 9, 0, 30, "", "", "", "", Color.White, true, Employee.ToString());
            recall.Date = Day.AddHours(9);
            recall.Periods.Add(new Period(-1, recall, 9, 0, 30, ePosition.pos1, "", Color.White, ePride.Dentist) { EmployeeID = Employee });
            placed.Add(recall);
            Assert.Equal(Day.AddHours(9).AddMinutes(45), Search(placed, 15, 0));
            Assert.Equal(Day.AddDays(1).AddHours(8), Search(placed, 0, 1));
        }

        // A patient who wishes Wednesdays 09:00 to 10:00 (the recall setup's time desires, as BookRecallAsync converts
        // them): a recall already placed at 09:00 with 15 recall minutes leaves no half hour inside the wish, so the
        // search finds none rather than a half hour that ends after 10:00.
        [Fact]
        public void RecallTimeStaysInsideThePatientsWish()
        {
            DataSet setup = new DataSet();
            DataTable wish = setup.Tables.Add("RecallTimeDesires");
            wish.Columns.Add("DayIndex", typeof(int));
            wish.Columns.Add("StartTime", typeof(DateTime));
            wish.Columns.Add("EndTime", typeof(DateTime));
            // The day of the month of the wish's times is its weekday (DayOfWeek): 3 is Wednesday, as Day is.
            wish.Rows.Add(3, new DateTime(1900, 1, 3, 9, 0, 0), new DateTime(1900, 1, 3, 10, 0, 0));
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            TimeSlots desires = (TimeSlots)typeof(OPUS.UI.Scheduler.UIScheduler).GetMethod("ConvertDataToRecallTimeDesiresTimeSlots", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(ui, new object[] { setup });

            Assert.Equal(Day.AddHours(9), Search(new TimeSlots(), 0, 0, desires));

            TimeSlots placed = new TimeSlots();
            Booking recall = new Booking(null, null, -1, Employee, 0, 9, 0, 30, "", "", "", "", Color.White, true, Employee.ToString());
            recall.Date = Day.AddHours(9);
            recall.Periods.Add(new Period(-1, recall, 9, 0, 30, ePosition.pos1, "", Color.White, ePride.Dentist) { EmployeeID = Employee });
            placed.Add(recall);
            Assert.Null(Search(placed, 15, 0, desires));
        }
    }
}
