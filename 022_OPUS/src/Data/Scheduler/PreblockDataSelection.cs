// Written from its callers: the members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum PreblockDataSelection
    {
        None = 0,
        GET_RESOURCE = 1,
        GET_ITEMCODEGROUP = 2
    }
}
