/*
 * Day flags with one bit per weekday, combined by OR: Monday with Friday is 1 | 16 = 17, and None
 * (0) selects no day.
 */
using System;

namespace OPUS.Main
{
    [Serializable]
    [Flags]
    public enum SelectedDaysToRun
    {
        None = 0,
        Monday = 1,
        Tuesday = 2,
        Wednesday = 4,
        Thursday = 8,
        Friday = 16,
        Saturday = 32,
        Sunday = 64
    }
}
