// The members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum PlannerNoteDataSelection
    {
        None = 0,
        RESOURCE = 1
    }
}
