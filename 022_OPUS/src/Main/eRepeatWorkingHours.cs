using System;


namespace OPUS.Main
{
    /// <summary>
    /// No zero member, so default matches no repeat mode.
    /// </summary>
    [Serializable]
    public enum eRepeatWorkingHours
    {
        RepeatRestWeek = 1,
        RepeatRestWeekNoWeekend = 2,
        RepeatWeek = 3,
        // 055's work-period menu (SchedulerUI.Repeat/RepeatNotWeekend) and UIScheduler.CopyWorkingHour name the two rest-of-week
        // modes so: the one that copies onto Saturday and Sunday too (weekdays: all days of the week), and the one without.
        RepeatOneWeek = RepeatRestWeek,
        weekdays = RepeatRestWeek,
        RepeatOneWeekNotWithinWeekend = RepeatRestWeekNoWeekend
    }
}
