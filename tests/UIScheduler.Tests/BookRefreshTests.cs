using System;
using System.Drawing;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class BookRefreshTests
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // After a save elsewhere (a booking, a deleted booking or preblock, the booking categories of the main window's
        // menu) the facade's RefreshAppointments has the open book read its shown days anew: the working hours it showed
        // are dropped and read again from the server, which without a login answers with its error, shown by the book.
        [Fact]
        public void RefreshAppointmentsReloadsTheOpenBook()
        {
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            ui.groupSettings = NewBookingTests.PlannerSettingsOf((PlannerSettings.PlannerIsGroupPlanner, "false"));
            Resources resources = new Resources();
            resources.Add("7", new Resource(7, "Chair", "Chair 1", "", ""));
            ui.resources = resources;
            var form = new frmScheduler(ui, new Size(1000, 700));
            OpusAppGrid grid = form.opusAppGrid;
            var book = (SchedulerUI)FormatterServices.GetUninitializedObject(typeof(SchedulerUI));
            typeof(SchedulerUI).GetField("frmScheduler", Any).SetValue(book, form);
            typeof(SchedulerUI).GetField("_appGrid", Any).SetValue(book, grid);
            typeof(SchedulerUI).GetField("_objUI", Any).SetValue(book, ui);
            typeof(SchedulerUI).GetField("_noOfDaysVisible", Any).SetValue(book, 5);
            typeof(SchedulerUI).GetField("_workWeek", Any).SetValue(book, true);
            typeof(SchedulerUI).GetField("startingDate", Any).SetValue(book, new DateTime(2026, 3, 2));
            typeof(SchedulerUI).GetField("_selectedBookings", Any).SetValue(book, new TimeSlots());
            typeof(SchedulerUI).GetMethod("WireForm", Any).Invoke(book, null);
            Dates dates = new Dates();
            for (int i = 0; i < 5; i++)
                dates.Add(new DateToDisplay(new DateTime(2026, 3, 2).AddDays(i)));
            grid.Resources = resources;
            grid.Dates = dates;
            grid.Columns[0].WorkingHours.Add(new WorkingHour(resources["7"], 1, 5, DateTime.Now, true, false, 0, 0, eWorkingHourStatus.Normal,
                1, new DateTime(2026, 3, 2, 8, 0, 0), 240, Color.White, Color.White, "5", ""));

            var messages = NewBookingTests.AnswerMessages();
            ui.RefreshAppointments(null);

            Assert.Equal(0, grid.Columns[0].WorkingHours.Count);
            Assert.Equal(1, messages[0]); // the server's error
            form.Dispose();
        }
    }
}
