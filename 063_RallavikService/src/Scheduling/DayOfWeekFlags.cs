using System;

namespace Rallavik.Service.Scheduling
{
    /// <summary>
    /// Flags used to select which days of the week to run on.
    /// </summary>
    [Flags]
    public enum DayOfWeekFlags : byte
    {
        /// <summary>
        /// No day should be selected, i.e, the service should not run.
        /// </summary>
        None = 0,

        /// <summary>
        /// Monday is selected as a possible run day.
        /// </summary>
        Monday = 1 << 0,

        /// <summary>
        /// Tuesday is selected as a possible run day.
        /// </summary>
        Tuesday = 1 << 1,

        /// <summary>
        /// Wednesday is selected as a possible run day.
        /// </summary>
        Wednesday = 1 << 2,

        /// <summary>
        /// Thursday is selected as a possible run day.
        /// </summary>
        Thursday = 1 << 3,

        /// <summary>
        /// Friday is selected as a possible run day.
        /// </summary>
        Friday = 1 << 4,

        /// <summary>
        /// Saturday is selected as a possible run day.
        /// </summary>
        Saturday = 1 << 5,

        /// <summary>
        /// Sunday is selected as a possible run day.
        /// </summary>
        Sunday = 1 << 6,
    }
}
