// ReSharper disable RedundantUsingDirective
using System;
using System.Configuration;
using log4net;
// ReSharper restore RedundantUsingDirective

namespace Rallavik.Backup
{
    /// <summary>
    /// ConfigurationElement class that holds configuration for the scheduling logic
    /// </summary>
    public class ScheduleConfiguration : ConfigurationElement
    {
        /// <summary>
        /// Get/Set the task execution start time
        /// </summary>
        [ConfigurationProperty("StartTime", IsRequired = false, DefaultValue = "06:00:00")]
        [TimeSpanValidator(MinValueString = "00:00:00", MaxValueString = "23:59:59")]
        public TimeSpan StartTime
        {
            // The indexer returns a boxed object, and this cast works because the property is
            // declared as TimeSpan.
            get { return ((TimeSpan) (base["StartTime"])); }
            // Assigning runs the TimeSpanValidator, so a value outside 00:00:00 to 23:59:59, such
            // as a full day, throws instead of being stored.
            set { base["StartTime"] = value; }
        }

        /// <summary>
        /// Get/Set the task execution end time
        /// </summary>
        [ConfigurationProperty("EndTime", IsRequired = false, DefaultValue = "20:00:00")]
        [TimeSpanValidator(MinValueString = "00:00:00", MaxValueString = "23:59:59")]
        public TimeSpan EndTime
        {
            get { return ((TimeSpan)(base["EndTime"])); }
            set { base["EndTime"] = value; }
        }

        /// <summary>
        /// Get/Set the task execution interval
        /// </summary>
        /// <remarks>
        /// Once execution has started (between StartTime and EndTime) this
        /// is the interval between processes starts.
        /// </remarks>
        [ConfigurationProperty("TaskIntervalInMinutes", IsRequired = true, DefaultValue = 60)]
        [IntegerValidator(MinValue = 1)]
        public int TaskIntervalInMinutes
        {
            // The IntegerValidator rejects anything below 1, so the interval is always at least
            // one minute.
            get { return ((int)base["TaskIntervalInMinutes"]); }
            set { base["TaskIntervalInMinutes"] = value; }
        }

        /// <summary>
        /// Get/Set the list of days of the week that execution is permitted
        /// </summary>
        [ConfigurationProperty("ExecutionDays", DefaultValue = DayOfWeekFlags.Monday | DayOfWeekFlags.Tuesday | DayOfWeekFlags.Wednesday | DayOfWeekFlags.Thursday | DayOfWeekFlags.Friday)]
        public DayOfWeekFlags ExecutionDays
        {
            // Days combine as flags, so the default allows Monday to Friday only.
            get { return (DayOfWeekFlags) base["ExecutionDays"]; }
            set { base["ExecutionDays"] = value; }
        }
    }
}
