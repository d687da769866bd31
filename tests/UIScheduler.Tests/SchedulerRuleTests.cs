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

        // PopulateBookings hands the planner's Booking rows to the facade's ConvertDataToBookings: each row becomes a
        // booking in its resource's column at its start, as long as its duration, with the caption the planner's
        // show-in-booking settings make of the patient (here the patient number first, then the name, then the
        // responsible employee's number).
        [Fact]
        public void BookingRowBecomesABookingWithItsTimesAndCaption()
        {
            OPUS.UI.Scheduler.UIScheduler facade = NewFacade();
            var settingRows = new DataTable("Setting");
            settingRows.Columns.Add("SettingCode", typeof(int));
            settingRows.Columns.Add("SettingDataType", typeof(string));
            settingRows.Columns.Add("DefaultValue", typeof(string));
            settingRows.Columns.Add("SettingValue", typeof(string));
            var settings = new OPUS.General.GroupSetting();
            Action<OPUS.Main.PlannerSettings, string, string> set = (code, type, value) =>
                settings[(int)code] = new OPUS.General.Setting(settingRows.Rows.Add((int)code, type, value, value));
            set(OPUS.Main.PlannerSettings.PosName, "Int16", "2");
            set(OPUS.Main.PlannerSettings.shwPatientNo, "Boolean", "True");
            set(OPUS.Main.PlannerSettings.PosPatientNo, "Int16", "1");
            set(OPUS.Main.PlannerSettings.shwBirthDate, "Boolean", "False");
            set(OPUS.Main.PlannerSettings.PosBirthDate, "Int16", "4");
            set(OPUS.Main.PlannerSettings.shwEmployeeNo, "Boolean", "True");
            set(OPUS.Main.PlannerSettings.PosEmployeeNo, "Int16", "3");
            set(OPUS.Main.PlannerSettings.DisplayPatientBusinessAndResource, "Boolean", "False");
            set(OPUS.Main.PlannerSettings.ShowOralHealthGroupColours, "Boolean", "False");
            facade.groupSettings = settings;
            var room = new Resource(3, "Room 1", "Room 1", "Room 1", "");
            var resources = new Resources();
            resources.Add("Room 1", room);
            facade.resources = resources;
            var resourceList = new DataSet();
            DataTable resourceTable = resourceList.Tables.Add("Resource");
            resourceTable.Columns.Add("ResourceID", typeof(int));
            resourceTable.Columns.Add("ResourceName", typeof(string));
            resourceTable.Columns.Add("Description", typeof(string));
            resourceTable.Rows.Add(3, "Room 1", DBNull.Value);
            SetField(facade, "_dsResourceList", resourceList);
            // The logged-in employee (the login sets it; its handler's constructor asks the server for the rights).
            var handler = (OPUS.Global.EmployeeHandler)FormatterServices.GetUninitializedObject(typeof(OPUS.Global.EmployeeHandler));
            handler.Data = new OPUS.Data.Main.Employee();
            OPUS.Global.OpusGlobal.Instance().ActiveEmployeeHandler = handler;

            DataSet ds = new DataSet();
            DataTable booking = ds.Tables.Add("Booking");
            foreach (string c in new[] { "Description", "Recall_GUID", "RecallBatch_GUID", "BookingCategory_GUID" })
                booking.Columns.Add(c, typeof(string));
            foreach (string c in new[] { "BookingID", "Resource_ID", "RespEmployee_ID", "Business_ID", "Customer_ID", "Journal", "Duration", "BookingHistoryNewBookingID",
                "RegByUser_ID", "Status", "Deleted_ID", "OriginalBookingID", "DeliveryMessageType", "BookingCode", "BookingModel_ID" })
                booking.Columns.Add(c, typeof(int));
            foreach (string c in new[] { "Busy", "IsRecurring", "Private", "AllDayEvent", "SetToBeCalled", "Called", "CreatedInWorkScheduleMode", "QuickCallSystem", "ChangeInWeb", "CancelInWeb" })
                booking.Columns.Add(c, typeof(bool));
            foreach (string c in new[] { "Start", "RegDate", "AnnouncedDidNotTurnedUp", "PatientHasArrived", "RevDate" })
                booking.Columns.Add(c, typeof(DateTime));
            booking.Columns.Add("TS_Booking", typeof(byte[]));
            booking.Columns.Add("SMSReminder", typeof(object));
            DataTable patient = ds.Tables.Add("Patient");
            patient.Columns.Add("ActorID", typeof(int));
            patient.Columns.Add("ActorType", typeof(int));
            patient.Columns.Add("DisplayedName", typeof(string));
            patient.Columns.Add("CustomerNo", typeof(int));
            patient.Columns.Add("BirthDate", typeof(DateTime));
            DataTable employee = ds.Tables.Add("Employee");
            employee.Columns.Add("ActorID", typeof(int));
            employee.Columns.Add("EmployeeNo", typeof(string));
            DataTable history = ds.Tables.Add("BookingHistory");
            history.Columns.Add("NewBooking_ID", typeof(int));
            history.Columns.Add("Date", typeof(DateTime));
            history.Columns.Add("Type", typeof(int));
            DataTable period = ds.Tables.Add("Period");
            period.Columns.Add("Booking_ID", typeof(int));
            period.Columns.Add("PeriodID", typeof(int));
            period.Columns.Add("PeriodStart", typeof(DateTime));
            period.Columns.Add("PeriodDuration", typeof(int));
            period.Columns.Add("Employee_ID", typeof(int));
            period.Columns.Add("Pride", typeof(int));
            DataTable sms = ds.Tables.Add("SMS");
            sms.Columns.Add("Booking_ID", typeof(int));
            DataTable user = ds.Tables.Add("User");
            user.Columns.Add("UserID", typeof(int));
            user.Columns.Add("ShortName", typeof(string));
            DataTable treatment = ds.Tables.Add("lnkBookingTreatment");
            treatment.Columns.Add("Booking_ID", typeof(int));
            ds.Relations.Add("Patient", booking.Columns["Customer_ID"], patient.Columns["ActorID"], false);
            ds.Relations.Add("Employee", booking.Columns["RespEmployee_ID"], employee.Columns["ActorID"], false);
            ds.Relations.Add("BookingHistory", booking.Columns["BookingID"], history.Columns["NewBooking_ID"], false);
            ds.Relations.Add("Period", booking.Columns["BookingID"], period.Columns["Booking_ID"], false);
            ds.Relations.Add("SMS", booking.Columns["BookingID"], sms.Columns["Booking_ID"], false);
            ds.Relations.Add("User", booking.Columns["RegByUser_ID"], user.Columns["UserID"], false);
            ds.Relations.Add("lnkBookingTreatment", booking.Columns["BookingID"], treatment.Columns["Booking_ID"], false);

            DateTime start = new DateTime(2026, 12, 15, 9, 30, 0);
            DataRow row = booking.NewRow();
            row["BookingID"] = 42; row["Resource_ID"] = 3; row["RespEmployee_ID"] = Employee; row["Customer_ID"] = 77;
            row["Start"] = start; row["Duration"] = 45; row["Busy"] = true; row["TS_Booking"] = new byte[8];
            row["BookingHistoryNewBookingID"] = 0; row["RegDate"] = start.AddDays(-7); row["Status"] = 1; row["DeliveryMessageType"] = 0;
            foreach (string c in new[] { "IsRecurring", "Private", "AllDayEvent", "SetToBeCalled", "Called", "QuickCallSystem", "ChangeInWeb", "CancelInWeb" })
                row[c] = false;
            booking.Rows.Add(row);
            patient.Rows.Add(77, 1, "Kari Nordmann", 1234, new DateTime(1980, 5, 1));
            employee.Rows.Add(Employee, "E7");
            period.Rows.Add(42, 1, start, 45, DBNull.Value, DBNull.Value);
            ds.AcceptChanges();

            var bookings = (TimeSlots)typeof(OPUS.UI.Scheduler.UIScheduler).GetMethod("ConvertDataToBookings", BindingFlags.Instance | BindingFlags.NonPublic)
                .Invoke(facade, new object[] { ds, null, true, true, true, false, null });

            Assert.Equal(1, bookings.Count);
            Booking b = (Booking)bookings.GetByID(42);
            Assert.Equal(start, b.Date);
            Assert.Equal(45, b.Duration);
            Assert.Equal(start.AddMinutes(45), b.EndDate);
            Assert.Same(room, b.Resource);
            Assert.Equal("1234, Kari Nordmann, E7", b.Caption);
            Assert.Equal(1, b.Periods.Count);
        }
    }
}
