// For 009 SchedulerWebService, 019 Scheduler.GetEmployeePlannerDynamicByID: which parts of an employee's planner
// settings the dynamic fetch loads; no caller names a part yet.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum PlannerSettingDataSelection
    {
        None = 0
    }
}
