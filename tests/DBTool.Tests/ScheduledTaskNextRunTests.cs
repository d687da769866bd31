using System;
using System.Data;
using OPUS.Data.DBTool;
using Xunit;
using Flags = OPUS.Data.DBTool.ScheduledTaskTrigger.RunAtDayFlags;

namespace DBTool.Tests
{
    /// <summary>
    /// The next run of a scheduled backup task, worked out from its trigger's weekday flags,
    /// start time (HHmm), end time and repeat interval (ScheduledTask.UpdateNextRunTime).
    /// </summary>
    public class ScheduledTaskNextRunTests
    {
        private static ScheduledTask NewTask(Flags days, short startTime, short? endTime = null, byte? repeat = null)
        {
            DataSet dataSet = new DataSet();
            DataTable triggers = dataSet.Tables.Add("ScheduledTaskTrigger");
            triggers.Columns.Add("ScheduledTaskTriggerGUID", typeof(Guid));
            triggers.Columns.Add("ScheduledTask_GUID", typeof(Guid));
            triggers.Columns.Add("StartDate", typeof(DateTime));
            triggers.Columns.Add("RunAtDay", typeof(byte));
            triggers.Columns.Add("StartTime", typeof(short));
            triggers.Columns.Add("EndTime", typeof(short));
            triggers.Columns.Add("EveryMinuteRepeat", typeof(byte));
            DataRow triggerRow = ScheduledTaskTrigger.CreateNewDataRow(triggers);
            triggerRow["StartDate"] = DateTime.Today.AddDays(-30);
            triggerRow["RunAtDay"] = (byte)days;
            triggerRow["StartTime"] = startTime;
            if (endTime.HasValue) triggerRow["EndTime"] = endTime.Value;
            if (repeat.HasValue) triggerRow["EveryMinuteRepeat"] = repeat.Value;

            DataTable tasks = dataSet.Tables.Add("ScheduledTask");
            tasks.Columns.Add("ScheduledTaskGUID", typeof(Guid));
            tasks.Columns.Add("TaskName", typeof(string));
            tasks.Columns.Add("Status", typeof(byte));
            foreach (string name in new[] { "StartTime", "NextRunTime", "LastRunTime", "LastSuccessfullRuntime" })
                tasks.Columns.Add(name, typeof(DateTime));
            tasks.Columns.Add("ExitCode", typeof(short));
            tasks.Columns.Add("NoOfFailure", typeof(short));
            tasks.Columns.Add("ResultDescription", typeof(string));
            tasks.Columns.Add("WorkingFolder", typeof(string));
            tasks.Columns.Add("Type", typeof(byte));

            return new ScheduledTask(ScheduledTask.CreateNewDataRow(tasks, "Backup"), new ScheduledTaskTrigger(triggerRow));
        }

        [Fact]
        public void NextRun_FollowsDayFlagsAndStartTime()
        {
            DateTime tomorrow = DateTime.Today.AddDays(1);
            Flags today = ScheduledTaskTrigger.GetRunAtDayFlagsFromDayOfWeek(DateTime.Today.DayOfWeek);

            // Only tomorrow's weekday: tomorrow at 17:30.
            Assert.Equal(tomorrow.AddHours(17).AddMinutes(30),
                NewTask(ScheduledTaskTrigger.GetRunAtDayFlagsFromDayOfWeek(tomorrow.DayOfWeek), 1730).NextRunTime);
            // Only today's weekday, 00:00 already past: the same weekday next week.
            Assert.Equal(DateTime.Today.AddDays(7), NewTask(today, 0).NextRunTime);
            // Every day at 00:00: tomorrow.
            Assert.Equal(tomorrow, NewTask((Flags)127, 0).NextRunTime);
        }

        [Fact]
        public void NextRun_RepeatsTodayUntilEndTime()
        {
            Flags today = ScheduledTaskTrigger.GetRunAtDayFlagsFromDayOfWeek(DateTime.Today.DayOfWeek);
            DateTime now = DateTime.Now;

            // From 00:00 every 60 minutes with no end: the next full hour today (or next week past the last).
            DateTime nextHour = DateTime.Today.AddHours(now.Hour + 1);
            DateTime expected = nextHour.Date == DateTime.Today ? nextHour : DateTime.Today.AddDays(7);
            Assert.Equal(expected, NewTask(today, 0, null, 60).NextRunTime);

            // An end time of 00:00 stops the repeats after the (past) start: next week.
            Assert.Equal(DateTime.Today.AddDays(7), NewTask(today, 0, 0, 60).NextRunTime);
        }
    }
}
