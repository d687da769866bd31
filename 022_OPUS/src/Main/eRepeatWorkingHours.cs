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
        RepeatWeek = 3
    }
}
