using System;

namespace OPUS.Main
{
    /// <summary>
    /// Numbered from 1, so default(eSchedulerView) matches no view.
    /// </summary>
    [Serializable]
    public enum eSchedulerView
    {
        Scheduler = 1,
        WorkingHours = 2,
        ScheduleBookings = 3,
        // 055's frmScheduler names its views after another version: the appointment book (TimeBook) and the
        // schedule's bookings view (Bookings) are the views above under other names; the schedule view of bookings
        // together with working hours stands in no other form: new.
        TimeBook = Scheduler,
        Bookings = ScheduleBookings,
        BookingsAndWorkingHours = 4,
        // 055's frmScheduler switches between the book and the sitting graph: new.
        SittingGraph = 5,
        // 055's grid (GetTimeSlotFromXY) reads the form's view under these names: the normal view is the appointment
        // book; the service-request view (bookings without a patient) stands in no other form: new.
        vmNormal = Scheduler,
        vmServiceRequest = 6,
        // 055's SchedulerUI names the working-hours view and the schedule's bookings view after another version.
        WorkHours = WorkingHours,
        SchedulerWorkingHours = WorkingHours,
        SchedulerBookings = ScheduleBookings,
        // 056's Appointment Book menu (mnuAppointmentBook1) opens the book itself under this name.
        TreatmentSheet = Scheduler,
        // 055's SchedulerUI leaves the other providers' bookings out of a group view, which no form of this version
        // sets: new.
        Group = 7,
        // 055's SchedulerUI: the scheduled staff time (a selection opens a new working period), the working-hours view.
        ResourceWeekView = WorkingHours,
        // 055's SchedulerUI creates preblocks in work-schedule mode in the working-hours view under this name.
        WorkSchedule = WorkingHours,
        // 055's SchedulerUI.ToolBar_ButtonClick: the schema button's time-schema view, named beside SchedulerWorkingHours,
        // is the working-hours view (the schema batches' working periods).
        SchedulerTimeschema = WorkingHours,
        // 055's SchedulerUI.cmdRepeatWeek leaves another version's resource view for its column view while it copies
        // the week; neither stands in this version (no form sets them): new.
        Resource = 8,
        Column = 9,
        // 056's main window opens the book in its main view under this name.
        SchedulerMainView = Scheduler,
        // 056's patient status button opens the book in its main view and then shows its waiting list.
        NBStatus = Scheduler
    }
}
