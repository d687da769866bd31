using System;

namespace OPUS.Main
{
    /// <summary>
    /// No zero member, so an unset status matches neither Active nor Deleted.
    /// </summary>
    [Serializable]
    public enum eWorkingHourStatus
    {
        Active = 1,
        Deleted = 2
    }
}
