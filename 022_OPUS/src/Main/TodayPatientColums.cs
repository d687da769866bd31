/*
 * Column keys for a day's patient list, running from Start (0) through NextAppointment (23) in
 * declaration order, so inserting or reordering members shifts the values of all later ones.
 */
namespace OPUS.Main
{
    public enum TodayPatientColums
    {
        Start,
        Duration,
        ResourceName,
        EmployeeDisplayedName,
        CustomerNo,
        DisplayedPersonalNo,
        CustomerDisplayedName,
        Description,
        Home,
        Work,
        Mobile,
        StatusText,
        DentalRecordCheckBox,
        Pride,
        Reminder1,
        Reminder2,
        Reminder3,
        PostReminder,
        XRayDate,
        OPGDate,
        BWDate,
        FKStatus,
        BoxNo,
        NextAppointment
    }
}
