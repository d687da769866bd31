// The members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum PreblockModelDataSelection
    {
        None = 0,
        // 055's appointment book asks for the basic data: the rows alone, no selection added.
        BasicData = None,
        lnkPreblockBasicsItemCodeGroup = 1,
        ItemCodeGroupList = 2
    }
}
