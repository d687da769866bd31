using System;

namespace OPUS.Main
{
    /// <summary>
    /// No zero member, so an unset status matches neither Active nor Deleted.
    /// </summary>
    [Serializable]
    public enum eWorkingHourStatus
    {
        Active = 1,
        Deleted = 2,
        // The appointment book (055) names the status in force with these words (WorkingHour's default, the
        // rows UIScheduler writes as valid, the OK test of a shown working hour): the same value as Active.
        Normal = Active,
        Valid = Active,
        OK = Active,
        Ok = Active,
        // The employee's day view (055 EmpDayUI) shows the working hours in force under this name, where the
        // appointment book's own load (SchedulerUI.PopulateBookings) passes Active.
        Practice = Active,
        // 055's SchedulerUI: the book's shown work periods (loaded as Active) are the planned ones its menu may move,
        // and the existing working hours a moved one is checked against.
        Planned = Active,
        ExistingWorkingHour = Active,
        // 055's SchedulerUI.SetView reloads the work periods in force for the schedule views under this name.
        Schedule = Active,
        // 055's SchedulerUI.NewWorkPeriod makes the new work periods under this name; SaveWorkingHour saves them as Valid.
        Pending = Active
    }
}
