/*
 * Configuration element that says when a task may run: every N minutes between a daily start time
 * and end time, on selected weekdays. Values live in the element's property bag. The attributes
 * supply the config attribute names, the defaults and the validation.
 */
using System;
using System.Configuration;

namespace Rallavik.Service.Scheduling
{
    public class ScheduleConfiguration : ConfigurationElement, IScheduleConfiguration, IEquatable<IScheduleConfiguration>
    {
        #region IScheduleConfiguration Members
        /// <summary>
        /// Must be at least 1, because ScheduleHelper divides by this value.
        /// </summary>
        [IntegerValidator(MinValue = 1)]
        [ConfigurationProperty("TaskIntervalInMinutes", DefaultValue = 60, IsRequired = true)]
        public int TaskIntervalInMinutes
        {
            get { return (int)this["TaskIntervalInMinutes"]; }
            set { this["TaskIntervalInMinutes"] = value; }
        }

        /// <summary>
        /// Validators keep both times within one day, which matches the TimeOfDay comparisons in
        /// ScheduleHelper.
        /// </summary>
        [TimeSpanValidator(MinValueString = "00:00:00", MaxValueString = "23:59:59")]
        [ConfigurationProperty("StartTime", DefaultValue = "06:00:00")]
        public TimeSpan StartTime
        {
            get { return (TimeSpan)this["StartTime"]; }
            set { this["StartTime"] = value; }
        }

        [TimeSpanValidator(MinValueString = "00:00:00", MaxValueString = "23:59:59")]
        [ConfigurationProperty("EndTime", DefaultValue = "20:00:00")]
        public TimeSpan EndTime
        {
            get { return (TimeSpan)this["EndTime"]; }
            set { this["EndTime"] = value; }
        }

        /// <summary>
        /// Monday through Friday when the attribute is absent.
        /// </summary>
        [ConfigurationProperty("ExecutionDays", DefaultValue = DayOfWeekFlags.Monday | DayOfWeekFlags.Tuesday | DayOfWeekFlags.Wednesday | DayOfWeekFlags.Thursday | DayOfWeekFlags.Friday)]
        public DayOfWeekFlags ExecutionDays
        {
            get { return (DayOfWeekFlags)this["ExecutionDays"]; }
            set { this["ExecutionDays"] = value; }
        }
        #endregion

        #region IEquatable<IScheduleConfiguration> Members

        /// <summary>
        /// Two schedules are equal when all four settings match. Null is never equal.
        /// </summary>
        public bool Equals(IScheduleConfiguration other)
        {
            if (other == null)
            {
                return false;
            }
            return EndTime == other.EndTime && StartTime == other.StartTime && ExecutionDays == other.ExecutionDays && TaskIntervalInMinutes == other.TaskIntervalInMinutes;
        }

        #endregion
    }
}
