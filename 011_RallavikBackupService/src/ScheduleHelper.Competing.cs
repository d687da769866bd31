using System;

namespace Rallavik.Backup.Service
{
    public static class ScheduleHelper
    {
        /// <summary>
        /// Determines if the service should run on a given day of the week.
        /// </summary>
        /// <param name="weekday">The weekday to check for execution.</param>
        /// <param name="daysToRunOn">The flags enum containing the days on which service execution is allowed.</param>
        /// <returns>True if service execution is allowed on the given day of the week.</returns>
        public static bool ShouldRunOnDay(DayOfWeek weekday, DayOfWeekFlags daysToRunOn)
        {
            // Each DayOfWeek value maps to its own flag bit; a combined flags value answers true
            // for every day it contains.
            switch (weekday)
            {
                case DayOfWeek.Monday:
                    return (daysToRunOn & DayOfWeekFlags.Monday) == DayOfWeekFlags.Monday;
                case DayOfWeek.Tuesday:
                    return (daysToRunOn & DayOfWeekFlags.Tuesday) == DayOfWeekFlags.Tuesday;
                case DayOfWeek.Wednesday:
                    return (daysToRunOn & DayOfWeekFlags.Wednesday) == DayOfWeekFlags.Wednesday;
                case DayOfWeek.Thursday:
                    return (daysToRunOn & DayOfWeekFlags.Thursday) == DayOfWeekFlags.Thursday;
                case DayOfWeek.Friday:
                    return (daysToRunOn & DayOfWeekFlags.Friday) == DayOfWeekFlags.Friday;
                case DayOfWeek.Saturday:
                    return (daysToRunOn & DayOfWeekFlags.Saturday) == DayOfWeekFlags.Saturday;
                case DayOfWeek.Sunday:
                    return (daysToRunOn & DayOfWeekFlags.Sunday) == DayOfWeekFlags.Sunday;
                default:
                    throw new NotSupportedException("Only seven days per week are supported");
            }
        }

        /// <summary>
        /// Given the current date, the days to run the service, and the time of day at which to run it, finds the next day on which to run.
        /// </summary>
        /// <param name="currentDate">The current date and time.</param>
        /// <param name="daysToRunOn">The days of the week on which the backups are allowed to run.</param>
        /// <param name="startTime">Time of day at which to start the first service run.</param>
        /// <returns>The first day on which execution will be allowed, at the start time, after the current time is greater than the start time.</returns>
        public static DateTime StartOfNextRunDay(DateTime currentDate, DayOfWeekFlags daysToRunOn, TimeSpan startTime)
        {
            // With no allowed days, MaxValue stands for "never" and keeps the loop below from
            // running a week with no match.
            if (daysToRunOn == DayOfWeekFlags.None)
                return DateTime.MaxValue;
            int index = (int) currentDate.DayOfWeek;

            // Seven steps cover every weekday once, ending on currentDate's own weekday one week
            // later, so a single allowed day is always found.
            for (int i = 1; i <= 7; i++)
            {
                //Start at the next day of the week after the current one and circle back around until we hit the end. 
                var currentWeekdayIndex = (index + i) % 7;
                // The modulo relies on DayOfWeek numbering Sunday as 0 through Saturday as 6.
                var currentWeekday = (DayOfWeek)currentWeekdayIndex;

                if (ShouldRunOnDay(currentWeekday, daysToRunOn)) //if this day of the week is part of the enabled run sequence, we run on it
                {
                    // Counting from the day after currentDate means today is never returned, even
                    // when it is allowed and StartTime is still ahead; callers handle the same-day
                    // case first.
                    var adjustedDate = currentDate.AddDays(i);
                    return adjustedDate.Date.Add(startTime);
                }
                    
            }

            return DateTime.MaxValue; //This is never going to happen because we check at the beginning of the method, but just in case...
        }

        //Checks the next time at and after the passed in time. If the time is before the allowed execution time, it will return that time. Otherwise it will check the rest of the day, and then move to the next execution day.
        //Use the configuration in the method to determine the run times
        public static DateTime? NextRunScheduled(DateTime timeToCheck, ScheduleConfiguration config)
        {
            // Unlike StartOfNextRunDay, this returns null rather than MaxValue when no days are
            // allowed.
            if (config.ExecutionDays == DayOfWeekFlags.None) //if no days were specified (i.e. a null value), there's no execution day.
                    return null;
            bool isAllowedDayToRun = ShouldRunOnDay(timeToCheck.DayOfWeek, config.ExecutionDays);
            if (!isAllowedDayToRun) //if the day currently under scrutiny is not an allowed day, move to the next day and return that day's start time
                return StartOfNextRunDay(timeToCheck, config.ExecutionDays, config.StartTime);

            bool isBeforeAllowedStartTime = timeToCheck.TimeOfDay < config.StartTime;
            // Only the date part of timeToCheck is kept, so a check before StartTime on an allowed
            // day always gives that day's StartTime.
            if (isBeforeAllowedStartTime) //if the day is allowed but the time it's currently being checked for is before the earliest allowed time, run at the first allowed time
                return timeToCheck.Date + config.StartTime;

            //if the function does not exit in the previous two checks, the day of the week is currently allowed as is, and the check time is after the beginning of the day, so we need to determine exactly when the next run will take place

            bool isAfterCutOff = timeToCheck.TimeOfDay > config.EndTime;
            // A check time exactly equal to EndTime is not after the cutoff and falls through to
            // the interval calculation.
            if (isAfterCutOff)//if the check time is after the cutoff, the day is a run day, but the check time is passed for this day, return the next run day and time
                return StartOfNextRunDay(timeToCheck, config.ExecutionDays, config.StartTime);
            else //at this point, we've confirmed that the day is a valid run day, and the time is within the valid run hours.
            {
                // Despite the name, this holds minutes. The cast below truncates toward zero, so
                // previousRun is the last interval boundary at or before timeToCheck. Example:
                // start 08:00, interval 30, check 09:47 gives 107 minutes, 3 intervals, previous
                // 09:30, next 10:00.
                var msFromStartToNow = timeToCheck.TimeOfDay.Subtract(config.StartTime).TotalMinutes; //find out how many minutes it has been since the start of the day's run
                // TaskIntervalInMinutes must be positive; zero divides to infinity or NaN and the
                // int cast then gives an unusable count.
                var previousRunInterval = (int)(msFromStartToNow / config.TaskIntervalInMinutes); //calculate effective run interval for this run (we circumvent the rounding issue this way too :))
                var previousRun = (timeToCheck.Date + config.StartTime).AddMinutes(previousRunInterval * config.TaskIntervalInMinutes);
                var nextRun = (timeToCheck.Date + config.StartTime).AddMinutes((previousRunInterval+1) * config.TaskIntervalInMinutes);
                //if the previous run interval would be past the cutoff time for the day
                if (previousRun.TimeOfDay >  config.EndTime) //unless we are planning on running the last allowable run of the day
                    return StartOfNextRunDay(timeToCheck, config.ExecutionDays, config.StartTime);
                // When the following interval would pass EndTime, the run is pinned to EndTime
                // itself, so the day's last run lands on the cutoff even if it is not a whole
                // interval from StartTime.
                if (nextRun.TimeOfDay > config.EndTime) //if the current time in progress is past the time for the last run, then the next run should be the cutoff time
                    return timeToCheck.Date + config.EndTime;
                else //otherwise the current time is past the last logged run, but before the end of the day (night?), so we log the next run as one interval awayf from the last run (which equals one interval away from the current time.
                    return nextRun;
            }
        }

        //Checks if a time is after the next scheduled time for the service to run.
        public static bool IsItTimeToRun(DateTime timeToCheck, DateTime nextScheduledTime)
        {
            // Strictly greater, so a check exactly at the scheduled time does not yet count as
            // due.
            return timeToCheck > nextScheduledTime;
        }
    }
}
