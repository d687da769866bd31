using System;

namespace Rallavik.Service.Scheduling
{
    /// <summary>
    /// Represents the scheduling options for the service.
    /// </summary>
    public interface IScheduleConfiguration : IEquatable<IScheduleConfiguration>
    {
        /// <summary>
        /// Gets or sets the latest run time of the day in UTC
        /// </summary>
        TimeSpan EndTime { get; set; }

        /// <summary>
        /// Gets or sets the execution days (days of week)
        /// </summary>
        DayOfWeekFlags ExecutionDays { get; set; }

        /// <summary>
        /// Gets or sets the earliest run time of the day in UTC
        /// </summary>
        TimeSpan StartTime { get; set; }

        /// <summary>
        /// Gets or sets the time in minutes between each run
        /// </summary>
        int TaskIntervalInMinutes { get; set; }
    }
}
