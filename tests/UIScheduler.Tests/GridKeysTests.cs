/*
 * Builds the scheduler form and a SchedulerUI without running the SchedulerUI's constructor, sets
 * through reflection the fields this key path reads, then calls WireForm. A Ctrl+Right key-up sent
 * to the grid must then move the grid's columns to the next work week. A shared timer closes the
 * message box that the following server fetch brings up, and counts it.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class GridKeysTests
    {
        /// <summary>
        /// Instance members of any visibility, used for every field and method lookup below.
        /// </summary>
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // Ctrl+Right in the book's grid showing a work week shows the next view, as the tool bar's Next view button does:
        // the week after (whose bookings are then read from the server, which without a login answers with its error,
        // shown by the book).
        [Fact]
        public void CtrlRightInTheGridShowsTheNextWeek()
        {
            // Made uninitialized: only groupSettings and resources are given values here; every
            // other field keeps its default.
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
            // Five visible days in work-week mode starting on a Monday. The next view starts seven
            // days later, so the five columns run from that Monday to the Friday four days after
            // it.
            typeof(SchedulerUI).GetField("_noOfDaysVisible", Any).SetValue(book, 5);
            typeof(SchedulerUI).GetField("_workWeek", Any).SetValue(book, true);
            typeof(SchedulerUI).GetField("startingDate", Any).SetValue(book, new DateTime(2026, 3, 2));
            typeof(SchedulerUI).GetField("_selectedBookings", Any).SetValue(book, new TimeSlots());
            // Called after every field above is set and before the key press, so the grid's keys
            // reach this book.
            typeof(SchedulerUI).GetMethod("WireForm", Any).Invoke(book, null);
            Dates dates = new Dates();
            for (int i = 0; i < 5; i++)
                dates.Add(new DateToDisplay(new DateTime(2026, 3, 2).AddDays(i)));
            grid.Resources = resources;
            grid.Dates = dates;
            // Gives the grid an active cell when the key arrives.
            typeof(OpusAppGrid).GetField("_activeCell", Any).SetValue(grid, new Cell(100, 0, grid.RowTime, new DateTime(2026, 3, 2), null));

            // Started before the key press so the server's error box is closed and counted rather
            // than blocking.
            var messages = NewBookingTests.AnswerMessages();
            typeof(OpusAppGrid).GetMethod("OnKeyUp", Any).Invoke(grid, new object[] { new KeyEventArgs(Keys.Control | Keys.Right) });

            Assert.Equal(new DateTime(2026, 3, 9), grid.Columns[0].Date.Date);
            Assert.Equal(new DateTime(2026, 3, 13), grid.Columns[grid.Columns.Count - 1].Date.Date);
            Assert.Equal(1, messages[0]); // the server's error
            // The form is never shown or put in a using block, so it is disposed here.
            form.Dispose();
        }
    }
}
