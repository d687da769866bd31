/*
 * Checks ScheduleHelper.NextRunScheduled on a 06:00 to 20:00 window with a 60-minute interval,
 * limited to the flagged days. Runs fall on steps counted from StartTime. The last run of a day is
 * placed at EndTime. After EndTime the next run moves to StartTime on the next flagged day, and
 * with no flagged days there is no next run at all.
 */
using System;
using Rallavik.Service.Scheduling;
using Xunit;

namespace Rallavik.Service.Tests
{
    public class ScheduleHelperTests
    {
        private static ScheduleConfiguration Config(DayOfWeekFlags days)
        {
            return new ScheduleConfiguration
            {
                ExecutionDays = days,
                StartTime = new TimeSpan(6, 0, 0),
                EndTime = new TimeSpan(20, 0, 0),
                TaskIntervalInMinutes = 60
            };
        }

        [Fact]
        public void NextRunIsTheNextIntervalWithinTheDay()
        {
            // Monday 2026-12-14 07:30: the next hourly run after 06:00 is 08:00.
            var next = ScheduleHelper.NextRunScheduled(new DateTime(2026, 12, 14, 7, 30, 0), Config(DayOfWeekFlags.Monday));
            Assert.Equal(new DateTime(2026, 12, 14, 8, 0, 0), next);
        }

        [Fact]
        public void AfterEndTimeTheRunMovesToTheNextRunDay()
        {
            // Friday evening, Monday only: Monday 06:00.
            var next = ScheduleHelper.NextRunScheduled(new DateTime(2026, 12, 18, 21, 0, 0), Config(DayOfWeekFlags.Monday));
            // 2026-12-18 is a Friday, and the next Monday is the 21st, three days later.
            Assert.Equal(new DateTime(2026, 12, 21, 6, 0, 0), next);
        }

        [Fact]
        public void TheLastRunOfTheDayIsPlacedAtEndTime()
        {
            var config = Config(DayOfWeekFlags.Monday);
            config.TaskIntervalInMinutes = 90;
            // 06:00 + 9 x 90 min = 19:30; the next interval (21:00) would pass 20:00.
            var next = ScheduleHelper.NextRunScheduled(new DateTime(2026, 12, 14, 19, 40, 0), config);
            // 19:40 is after the 19:30 step, and 21:00 is past EndTime, so the run is placed at
            // 20:00 itself.
            Assert.Equal(new DateTime(2026, 12, 14, 20, 0, 0), next);
        }

        [Fact]
        public void NoExecutionDaysMeansNoRun()
        {
            Assert.Null(ScheduleHelper.NextRunScheduled(new DateTime(2026, 12, 14, 7, 0, 0), Config(0)));
            // With the current time equal to the scheduled time, IsItTimeToRun still returns
            // false.
            Assert.False(ScheduleHelper.IsItTimeToRun(new DateTime(2026, 12, 14, 8, 0, 0), new DateTime(2026, 12, 14, 8, 0, 0)));
        }
    }
}
