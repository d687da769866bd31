using System;

namespace OPUS.Main
{
    /// <summary>
    /// None at 0 is the unset mode.
    /// </summary>
    [Serializable]
    public enum eWaitingListMode
    {
        None = 0,
        List = 1,
        SelectList = 2
    }
}
