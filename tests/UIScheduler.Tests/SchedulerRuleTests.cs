using System;
using System.Data;
using System.Drawing;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class SchedulerRuleTests
    {
        const int Employee = 5;

        // The free-time check reads only the data set it is given, so the facade is made without its constructor
        // (which reads the planner settings from the server).
        static OPUS.UI.Scheduler.UIScheduler NewFacade()
        {
            return (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
        }

        static Booking NewBooking(DateTime start, int duration)
        {
            Booking b = new Booking(null, null, 0, Employee, 1, start.Hour, start.Minute, duration, "", "", "", "", Color.White, true, "");
            b.Date = start;
            return b;
        }

        // The data set of 022's GetDataForSearchFreeBooking: booked periods, working periods and preblocks.
        static DataSet NewSearchData()
        {
            DataSet ds = new DataSet();
            DataTable booking = ds.Tables.Add("Booking");
            booking.Columns.Add("PeriodStart", typeof(DateTime));
            booking.Columns.Add("PeriodEnd", typeof(DateTime));
            booking.Columns.Add("Employee_ID", typeof(int));
            booking.Columns.Add("Resource_ID", typeof(int));
            booking.Columns.Add("IsAvailable", typeof(bool));
            booking.Columns.Add("ValidFor", typeof(short));
            DataTable work = ds.Tables.Add("WorkPeriod");
            work.Columns.Add("PeriodStart", typeof(DateTime));
            work.Columns.Add("PeriodEnd", typeof(DateTime));
            work.Columns.Add("Employee_ID", typeof(int));
            work.Columns.Add("Resource_ID", typeof(int));
            DataTable preblock = ds.Tables.Add("Preblock");
            preblock.Columns.Add("PreblockID", typeof(int));
            preblock.Columns.Add("Start", typeof(DateTime));
            preblock.Columns.Add("End", typeof(DateTime));
            preblock.Columns.Add("Employee_ID", typeof(int));
            preblock.Columns.Add("Resource_ID", typeof(int));
            preblock.Columns.Add("IsBlocking", typeof(bool));
            return ds;
        }

        static readonly DateTime Day = new DateTime(2026, 3, 4);

        static OPUS.UI.Scheduler.UIScheduler.TimeSlotIsFreeItem Check(DataSet ds, Booking slot)
        {
            OPUS.UI.Scheduler.UIScheduler.TimeSlotIsFreeItem item = new OPUS.UI.Scheduler.UIScheduler.TimeSlotIsFreeItem();
            item.TimeSlotOK = true;
            item.TimeSlotSearchDate = slot.Date;
            return NewFacade().IsTimeSlotFreeForBooking(item, true, ds, slot, 1, 1, false, false);
        }

        // A slot inside the employee's working period with no booking over it is free; a booking of the same
        // employee over part of it makes it not free, and the search goes on at the first free minute after it,
        // or at the slot's end when no minute of it is free.
        [Fact]
        public void FreePeriodSearchOverGivenBookingsAndWorkPeriods()
        {
            DataSet ds = NewSearchData();
            ds.Tables["WorkPeriod"].Rows.Add(Day.AddHours(8), Day.AddHours(16), Employee, DBNull.Value);

            var free = Check(ds, NewBooking(Day.AddHours(10), 30));
            Assert.True(free.BookingOK);
            Assert.True(free.TimeSlotOK);

            ds.Tables["Booking"].Rows.Add(Day.AddHours(9).AddMinutes(50), Day.AddHours(10).AddMinutes(10), Employee, DBNull.Value, true, DBNull.Value);
            var partly = Check(ds, NewBooking(Day.AddHours(10), 30));
            Assert.False(partly.BookingOK);
            Assert.True(partly.EmployeeFullyBooked);
            Assert.Equal(Day.AddHours(10).AddMinutes(10), partly.BookingSearchDate);

            ds.Tables["Booking"].Rows.Add(Day.AddHours(10).AddMinutes(10), Day.AddHours(11), Employee, DBNull.Value, true, DBNull.Value);
            var full = Check(ds, NewBooking(Day.AddHours(10), 30));
            Assert.False(full.BookingOK);
            Assert.Equal(Day.AddHours(10).AddMinutes(30), full.BookingSearchDate);

            // Another employee's booking does not take the slot; a slot outside the working period is not free,
            // and the search goes on at the start of the next working period.
            var other = NewBooking(Day.AddHours(10), 30);
            other.RespEmployeeID = Employee + 1;
            ds.Tables["WorkPeriod"].Rows.Add(Day.AddHours(8), Day.AddHours(16), Employee + 1, DBNull.Value);
            Assert.True(Check(ds, other).BookingOK);

            ds.Tables["WorkPeriod"].Rows.Add(Day.AddDays(1).AddHours(8), Day.AddDays(1).AddHours(16), Employee, DBNull.Value);
            var evening = Check(ds, NewBooking(Day.AddHours(17), 30));
            Assert.False(evening.TimeSlotOK);
            Assert.Equal(Day.AddDays(1).AddHours(8), evening.TimeSlotSearchDate);
        }

        static bool CheckDate(frmRepeatBooking form, DateTime date)
        {
            MethodInfo m = typeof(frmRepeatBooking).GetMethod("CheckDate", BindingFlags.Instance | BindingFlags.NonPublic);
            return (bool)m.Invoke(form, new object[] { date });
        }

        static void SetField(object o, string name, object value)
        {
            o.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).SetValue(o, value);
        }

        static CheckBox Box(frmRepeatBooking form, string name)
        {
            return (CheckBox)form.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(form);
        }

        // A repetition falls on a checked weekday after the repeated booking's own day, and not past the chosen
        // number of occurrences or the end date.
        [Fact]
        public void RepeatBookingDates()
        {
            DateTime start = new DateTime(2026, 3, 4, 10, 0, 0); // a Wednesday
            Booking booking = NewBooking(start, 30);
            using (frmRepeatBooking form = new frmRepeatBooking(null, NewFacade(), booking))
            {
                // The booking's own weekday is checked at the start; Monday is added.
                Assert.True(Box(form, "opusCheckBox3").Checked);
                Box(form, "opusCheckBox1").Checked = true;
                SetField(form, "maxRecur", 3);
                SetField(form, "maxDate", DateTime.MaxValue);

                Assert.False(CheckDate(form, start));                 // the booking's own day
                Assert.False(CheckDate(form, start.AddDays(-2)));     // the Monday before it
                Assert.False(CheckDate(form, start.AddDays(1)));      // Thursday: not checked
                Assert.True(CheckDate(form, start.AddDays(5)));       // next Monday
                Assert.True(CheckDate(form, start.AddDays(7)));       // next Wednesday

                SetField(form, "maxDate", start.AddDays(6));
                Assert.False(CheckDate(form, start.AddDays(7)));      // past the end date
                SetField(form, "maxDate", DateTime.MaxValue);
                SetField(form, "recur", 3);
                Assert.False(CheckDate(form, start.AddDays(7)));      // the occurrences are made
            }
        }

        // The grid's cells count rows in the planner's time unit: with 15-minute rows (a planner TimePeriod of 15,
        // which UIScheduler.timeUnit turns into 15 / 5), row 34 starts at 08:30.
        [Fact]
        public void GridCellRowMapsToTimeOfDay()
        {
            Cell cell = new Cell(34, 1, (eTimeUnit)(15 / 5), new DateTime(2024, 3, 4), null);

            Assert.Equal(eTimeUnit.minutes15, cell.TimeUnit);
            Assert.Equal(102, cell.FiveMinRow);
            Assert.Equal(8, cell.Hour);
            Assert.Equal(30, cell.Minute);
        }

        // The grid places a booking by its start and length: with the grid's first row height (6 px per 10-minute row,
        // 3 px per five-minute row) a booking from 09:00 for 30 minutes starts 108 five-minute rows (324 px) below
        // the column top, where the column background draws the 09:00 row line, and is 30 / 5 * 3 + 1 px high
        // (one shared border pixel); the booking lands in the column of its day and resource.
        [Fact]
        public void GridPlacesBookingByStartAndLength()
        {
            OpusAppGrid grid = new OpusAppGrid();
            grid.Size = new Size(600, 400);

            Resource chair = new Resource(7, "Chair", "Chair 1", "", "");
            Resources resources = new Resources();
            resources.Add("7", chair);
            Dates dates = new Dates();
            dates.Add(new DateToDisplay(Day));
            dates.Add(new DateToDisplay(Day.AddDays(1)));
            grid.Resources = resources;
            grid.Dates = dates;

            Booking booking = NewBooking(Day.AddDays(1).AddHours(9), 30);
            booking.Resource = chair;
            grid.Bookings.Add(booking, false);
            grid.SwitchTimeSlotView();

            Assert.Equal(2, grid.Columns.Count);
            Assert.Equal(0, grid.Columns[0].Timeslots.Count);
            Assert.Same(booking, grid.Columns[1].Timeslots[0]);

            MethodInfo m = typeof(OpusAppGrid).GetMethod("GetRectangleFromTimeSlot", BindingFlags.Instance | BindingFlags.NonPublic, null,
                new Type[] { typeof(TimeSlot), typeof(int), typeof(int), typeof(int) }, null);
            Rectangle r = (Rectangle)m.Invoke(grid, new object[] { booking, 0, 0, 100 });

            Assert.Equal((new Time(9, 0).FiveMinutesRow - 1) * 3, r.Y);
            Assert.Equal(324, r.Y);
            Assert.Equal(19, r.Height);
            Assert.Equal(100, r.Width);
        }

        // A provider takes at most the planner's number of recalls a day: each BlockedRecallDates row of the day (the
        // date as yyyy/MM/dd text) is one recall taken; reaching the limit blocks the day, other days stay open, and a
        // limit of 0 means no limit.
        [Fact]
        public void RecallDayIsBlockedAtTheDailyLimit()
        {
            DataSet ds = new DataSet();
            DataTable blocked = ds.Tables.Add("BlockedRecallDates");
            blocked.Columns.Add("TheDate", typeof(string));
            for (int i = 0; i < 3; i++)
                blocked.Rows.Add("2026/03/04");
            blocked.Rows.Add("2026/03/05");

            MethodInfo m = typeof(OPUS.UI.Scheduler.UIScheduler).GetMethod("CheckIfProviderIsBlockedForRecallThisDay", BindingFlags.Instance | BindingFlags.NonPublic);
            Func<DateTime, int, bool> found = (date, max) =>
            {
                object[] args = new object[] { (byte)1, date, date.AddHours(1), false, ds, max };
                m.Invoke(NewFacade(), args);
                return (bool)args[3];
            };

            Assert.False(found(Day.AddHours(9), 3));
            Assert.True(found(Day.AddHours(9), 4));
            Assert.True(found(Day.AddDays(1).AddHours(9), 3));
            Assert.True(found(Day.AddHours(9), 0));
        }

        // SchedulerUI lays the shown days out from its first date (IniPlannerDates): without a planner the view starts on
        // the Monday of that week and shows the chosen number of days in a row, and the facade's display range is the
        // first and last of them.
        static OPUS.UI.Scheduler.UIScheduler LayDays(SchedulerUI ui, OpusAppGrid grid, DateTime first, int days, OPUS.Data.Scheduler.PlannerDS.PlannerRow planner)
        {
            OPUS.UI.Scheduler.UIScheduler facade = NewFacade();
            facade.GetType().GetField("_drPlanner", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(facade, planner);
            SetField(ui, "_objUI", facade);
            SetField(ui, "_appGrid", grid);
            SetField(ui, "startingDate", first);
            SetField(ui, "_noOfDaysVisible", days);
            typeof(SchedulerUI).GetMethod("IniPlannerDates", BindingFlags.Instance | BindingFlags.NonPublic)
                .Invoke(ui, new object[] { null, null, false });
            return facade;
        }

        [Fact]
        public void ShownDaysStartOnMondayWithoutAPlanner()
        {
            SchedulerUI ui = new SchedulerUI();
            OpusAppGrid grid = new OpusAppGrid();
            OPUS.UI.Scheduler.UIScheduler facade = LayDays(ui, grid, new DateTime(2026, 12, 17, 10, 30, 0), 5, null);

            Assert.Equal(5, grid.Dates.Count);
            for (int i = 0; i < 5; i++)
                Assert.Equal(new DateTime(2026, 12, 14).AddDays(i), grid.Dates[i].Date);
            Assert.Equal(new DateTime(2026, 12, 14), facade.GetType().GetProperty("displayFromDate", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(facade));
            Assert.Equal(new DateTime(2026, 12, 18), facade.GetType().GetProperty("displayToDate", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(facade));
        }

        // With a planner whose weekday mask is set, only the days of the mask are shown, from the first date on.
        [Fact]
        public void PlannerShowsOnlyTheDaysOfItsWeekdayMask()
        {
            OPUS.Data.Scheduler.PlannerDS ds = new OPUS.Data.Scheduler.PlannerDS();
            OPUS.Data.Scheduler.PlannerDS.PlannerRow planner = ds.Planner.NewPlannerRow();
            planner.ShowWhenEmpWorks = false;
            planner.ShowWeekDay = (short)(OpusWeekDay.Monday | OpusWeekDay.Wednesday | OpusWeekDay.Friday);
            ds.Planner.Rows.Add(planner);

            SchedulerUI ui = new SchedulerUI();
            OpusAppGrid grid = new OpusAppGrid();
            LayDays(ui, grid, new DateTime(2026, 12, 15), 4, planner);

            Assert.Equal(new[] { new DateTime(2026, 12, 16), new DateTime(2026, 12, 18), new DateTime(2026, 12, 21), new DateTime(2026, 12, 23) },
                new[] { grid.Dates[0].Date, grid.Dates[1].Date, grid.Dates[2].Date, grid.Dates[3].Date });
        }
    }
}
