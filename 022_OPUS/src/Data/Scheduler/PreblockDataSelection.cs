// The members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum PreblockDataSelection
    {
        None = 0,
        // 055's appointment book asks for the basic data: the rows alone, no selection added.
        BasicData = None,
        GET_RESOURCE = 1,
        GET_ITEMCODEGROUP = 2
    }
}
