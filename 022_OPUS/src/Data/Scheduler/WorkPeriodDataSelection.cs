// The members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum WorkPeriodDataSelection
    {
        None = 0,
        // 055's appointment book asks for the basic data: the rows alone, no selection added.
        BasicData = None,
        Resource = 1,
        SchemaBatch = 2,
        // 055's frmBooking reads the day's work periods as the appointment book does: the rows alone.
        PeriodSortableAll = BasicData,
        CommentSortableAll = BasicData,
        // 055's UIScheduler.DeleteWorkingHour reads one work period by its ID: the rows alone.
        WORKPERIOD = BasicData,
        // 055's SchedulerUI.CompleteWorkingHourMovement reads the day's work periods: the rows alone.
        Normal = BasicData,
        // 055's SelectFromCheckedListBoxUI reads the employee's coming work periods: the rows alone.
        AllWorkPeriodsSelection = BasicData
    }
}
