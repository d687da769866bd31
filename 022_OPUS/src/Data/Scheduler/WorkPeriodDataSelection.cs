// Written from its callers: the members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum WorkPeriodDataSelection
    {
        None = 0,
        Resource = 1,
        SchemaBatch = 2
    }
}
