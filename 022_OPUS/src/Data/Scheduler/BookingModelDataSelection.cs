// Written from its callers: the members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum BookingModelDataSelection
    {
        None = 0,
        Period = 1,
        Treatment = 2
    }
}
