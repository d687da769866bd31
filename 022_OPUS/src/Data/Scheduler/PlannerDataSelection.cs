// For 055 UIScheduler, 009 SchedulerWebService, 019 Scheduler.GetPlannerDynamic*: which parts of a planner the
// dynamic fetch loads; the members are those the code uses.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum PlannerDataSelection
    {
        None = 0,
        BasicData = 1
    }
}
