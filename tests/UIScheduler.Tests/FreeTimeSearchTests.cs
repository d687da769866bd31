/*
 * Drives SchedulerUI.SearchFreeBlock against a frmScheduler built around a UIScheduler and a
 * SchedulerUI whose constructors are skipped, with the fields they need set by reflection. The
 * search data comes from RecallSearchTests.SearchData and the planner settings from
 * NewBookingTests, so changing those helpers changes this test. Starting from a booking selected
 * at 08:00 on the search day, the free half hour found is expected at 09:00 on resource 1, set as
 * the grid's SearchBooking.
 */
using System;
using System.Data;
using System.Drawing;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class FreeTimeSearchTests
    {
        /// <summary>
        /// Covers private and public instance members alike, for the fields and methods reached by
        /// reflection below.
        /// </summary>
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // The search for free time (the search dialog's Next, SchedulerUI.SearchFreeBlock) from a booking at 08:00 finds the
        // half hour after it, and the book shows it: the grid marks it as its search booking (FreeAppmtBlockSearched).
        [Fact]
        public void TheFoundFreeTimeIsShownInTheBook()
        {
            DateTime day = new DateTime(2026, 3, 4);
            OPUS.Global.OpusGlobal.Instance().DSControlFiller = new OPUS.Data.Main.DSControlFiller();
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            ui.groupSettings = NewBookingTests.PlannerSettingsOf((PlannerSettings.PlannerIsGroupPlanner, "false"));
            // recalls is set to an empty TimeSlots directly, because the constructor that would
            // set it never ran.
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("recalls", Any).SetValue(ui, new TimeSlots());
            // The search runs over a fortnight from the search day, for employee 5 and resource 1,
            // given as ID strings; resource 1 matches the only resource added below.
            ui.SearchDS = RecallSearchTests.SearchData();
            ui.SearchStartDate = day;
            ui.SearchEndDate = day.AddDays(14);
            ui.SearchEmployees = "5";
            ui.SearchResources = "1";
            Resources resources = new Resources();
            resources.Add("1", new Resource(1, "Chair", "Chair 1", "", ""));
            ui.resources = resources;
            var form = new frmScheduler(ui, new Size(1000, 700));
            OpusAppGrid grid = form.opusAppGrid;
            // SchedulerUI is likewise built without its constructor; WireForm is called only after
            // the form, grid, facade and selected-bookings list are set.
            var book = (SchedulerUI)FormatterServices.GetUninitializedObject(typeof(SchedulerUI));
            typeof(SchedulerUI).GetField("frmScheduler", Any).SetValue(book, form);
            typeof(SchedulerUI).GetField("_appGrid", Any).SetValue(book, grid);
            typeof(SchedulerUI).GetField("_objUI", Any).SetValue(book, ui);
            typeof(SchedulerUI).GetField("_selectedBookings", Any).SetValue(book, new TimeSlots());
            typeof(SchedulerUI).GetMethod("WireForm", Any).Invoke(book, null);
            // Five shown days start two days before the search day, so the search day lies inside
            // the shown range.
            Dates dates = new Dates();
            for (int i = 0; i < 5; i++)
                dates.Add(new DateToDisplay(new DateTime(2026, 3, 2).AddDays(i)));
            grid.Resources = resources;
            grid.Dates = dates;
            // The booking the search starts from, placed at 08:00 on the search day and stored as
            // the book's selected time slot.
            Booking selected = new Booking(null, null, 11, 5, 0, 8, 0, 60, "", "", "", "", Color.White, true, "5");
            selected.Date = day.AddHours(8);
            typeof(SchedulerUI).GetField("_selectedTimeSlot", Any).SetValue(book, selected);

            // The event arguments come from a non-public constructor, so this argument list has to
            // match that constructor's parameters exactly, or CreateInstance throws.
            var search = (OpusSearchBookingEventArgs)Activator.CreateInstance(typeof(OpusSearchBookingEventArgs), Any, null,
                new object[] { null, (byte)1, 30, "5", "1", "", 0, 0, false, 0, null, false, "7" }, null);
            typeof(SchedulerUI).GetMethod("SearchFreeBlock", Any).Invoke(book, new object[] { form, search });

            // SearchBooking is the grid's mark for the found time, at 09:00 on the search day on
            // resource 1.
            Assert.NotNull(grid.SearchBooking);
            Assert.Equal(day.AddHours(9), grid.SearchBooking.Date);
            Assert.Equal(1, grid.SearchBooking.Resource.ID);
            form.Dispose();
        }
    }
}
