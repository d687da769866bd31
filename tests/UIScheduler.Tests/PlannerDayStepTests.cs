/*
 * Checks how a one-day step back treats days the planner does not show. A typed planner row that
 * shows only Sundays is set on an uninitialized UIScheduler, which the grid reaches through ObjUI.
 * The book reaches that grid through _appGrid, and SetStartDate is then called with a step of -1
 * from a Monday.
 */
using System;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.Data.Scheduler;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class PlannerDayStepTests
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // A step back by a day (ChangeDate, SetStartDate) in a planner that shows only Sundays goes from a Monday to the
        // Sunday before it.
        [Fact]
        public void ADayBackInASundayPlannerGoesToTheSundayBefore()
        {
            var planner = new PlannerDS();
            PlannerDS.PlannerRow row = planner.Planner.NewPlannerRow();
            // False, so the weekday alone decides which days are shown.
            row.ShowWhenEmpWorks = false;
            row.ShowWeekDay = (short)OpusWeekDay.Sunday;
            planner.Planner.AddPlannerRow(row);
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            typeof(OPUS.UI.Scheduler.UIScheduler).GetProperty("drPlanner", Any).SetValue(ui, row);
            var grid = new OpusAppGrid();
            grid.ObjUI = ui;
            var book = (SchedulerUI)FormatterServices.GetUninitializedObject(typeof(SchedulerUI));
            typeof(SchedulerUI).GetField("_appGrid", Any).SetValue(book, grid);
            // The step of -1 goes one day back from a Monday, which lands on the Sunday straight
            // away, so the result is exactly one day earlier.
            DateTime day = (DateTime)typeof(SchedulerUI).GetMethod("SetStartDate", Any).Invoke(book, new object[] { -1, new DateTime(2026, 3, 9) });
            Assert.Equal(new DateTime(2026, 3, 8), day);
        }
    }
}
