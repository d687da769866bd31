/*
 * Works out when a scheduled task should next run from a weekday set, a daily window and a fixed
 * interval. NextRunScheduled moves a time to the next permitted day's start when it falls outside
 * the window. Inside the window it snaps the time to a grid of interval steps counted from the
 * window start. IsItTimeToRun then compares a moment with that result.
 */
using System;

namespace Rallavik.Service.Scheduling
{
    public static class ScheduleHelper
    {
        /// <summary>
        /// Maps the framework weekday to its flag and tests that bit. The default branch can only
        /// be hit by values outside the seven defined days.
        /// </summary>
        public static bool ShouldRunOnDay(DayOfWeek weekday, DayOfWeekFlags daysToRunOn)
        {
            switch (weekday)
            {
                case DayOfWeek.Monday:
                    return ((daysToRunOn & DayOfWeekFlags.Monday) == DayOfWeekFlags.Monday);
                case DayOfWeek.Tuesday:
                    return ((daysToRunOn & DayOfWeekFlags.Tuesday) == DayOfWeekFlags.Tuesday);
                case DayOfWeek.Wednesday:
                    return ((daysToRunOn & DayOfWeekFlags.Wednesday) == DayOfWeekFlags.Wednesday);
                case DayOfWeek.Thursday:
                    return ((daysToRunOn & DayOfWeekFlags.Thursday) == DayOfWeekFlags.Thursday);
                case DayOfWeek.Friday:
                    return ((daysToRunOn & DayOfWeekFlags.Friday) == DayOfWeekFlags.Friday);
                case DayOfWeek.Saturday:
                    return ((daysToRunOn & DayOfWeekFlags.Saturday) == DayOfWeekFlags.Saturday);
                case DayOfWeek.Sunday:
                    return ((daysToRunOn & DayOfWeekFlags.Sunday) == DayOfWeekFlags.Sunday);
                //Should not be possible, thank you Microsoft.
                default:
                    throw new NotSupportedException("Only seven days per week are supported");
            }
        }

        public static DateTime StartOfNextRunDay(DateTime currentDate, DayOfWeekFlags daysToRunOn, TimeSpan startTime)
        {

            // With no days selected there is no next run, which is reported as DateTime.MaxValue.
            if (daysToRunOn == 0)
            {
                return DateTime.MaxValue;
            }

            int currentDay = (int)currentDate.DayOfWeek;

            // Tries the next seven days starting tomorrow, so the same weekday a week later is
            // found when it is the only day set. Example: on a Friday with only Monday set, the
            // loop tries Saturday (6) and Sunday (0), then returns Monday at i = 3, at the start
            // time.
            for (int i = 1; i <= 7; i++)
            {

                if (ShouldRunOnDay((DayOfWeek)((currentDay + i) % 7), daysToRunOn))
                {
                    DateTime start = currentDate.AddDays(i);
                    return (start.Date + startTime);
                }

            }
            return DateTime.MaxValue;
        }

        public static DateTime? NextRunScheduled(DateTime timeToCheck, IScheduleConfiguration config)
        {
            // NextRunScheduled returns null for an empty day set, whereas StartOfNextRunDay
            // returns MaxValue.
            if (config.ExecutionDays == 0)
            {
                return null;
            }

            if (!ShouldRunOnDay(timeToCheck.DayOfWeek, config.ExecutionDays))
            {

                return StartOfNextRunDay(timeToCheck, config.ExecutionDays, config.StartTime);
            }

            // Before the window opens on a run day, the next run is today's start time.
            if (timeToCheck.TimeOfDay < config.StartTime)
            {
                return (timeToCheck.Date + config.StartTime);
            }
            if (timeToCheck.TimeOfDay > config.EndTime)
            {
                return StartOfNextRunDay(timeToCheck, config.ExecutionDays, config.StartTime);
            }


            // Counts whole interval steps since the window start, truncating any part step.
            // Example: start 06:00, interval 60 and time 08:30 give 150 / 60 = 2 steps, so the
            // current step is 08:00 and the next is 09:00.
            int intervalsInTime = (int)((timeToCheck.TimeOfDay.Subtract(config.StartTime)).TotalMinutes / config.TaskIntervalInMinutes);
            DateTime currentInterval = (timeToCheck.Date + config.StartTime).AddMinutes(intervalsInTime * config.TaskIntervalInMinutes);
            DateTime nextInterval = (timeToCheck.Date + config.StartTime).AddMinutes((intervalsInTime + 1) * config.TaskIntervalInMinutes);

            if (currentInterval.TimeOfDay > config.EndTime)
            {
                return StartOfNextRunDay(timeToCheck, config.ExecutionDays, config.StartTime);
            }

            // A next step past EndTime is pulled back to EndTime, which gives the window a final
            // run. Example: with a 45-minute interval, 19:30 leads to 20:15, so 20:00 is returned.
            if (nextInterval.TimeOfDay > config.EndTime)
            {
                return (timeToCheck.Date + config.EndTime);
            }

            return nextInterval;

        }

        public static bool IsItTimeToRun(DateTime timeToCheck, DateTime nextScheduledTime)
        {
            // The check is strictly later than the scheduled time, so a check at exactly that
            // moment does not run the task.
            return timeToCheck > nextScheduledTime;
        }
    }

}
