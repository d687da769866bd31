using System;

namespace OPUS.Main
{
    /// <summary>
    /// Numbered from 1, so default(eSchedulerView) matches no view.
    /// </summary>
    [Serializable]
    public enum eSchedulerView
    {
        Scheduler = 1,
        WorkingHours = 2,
        ScheduleBookings = 3
    }
}
