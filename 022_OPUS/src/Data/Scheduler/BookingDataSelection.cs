// The members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum BookingDataSelection
    {
        None = 0,
        Period = 1,
        Resource = 2,
        Employee = 4,
        Patient = 8,
        User = 16,
        Treatment = 32,
        BookingHistory = 64,
        SMS = 128,
        StartEnd = 256,
        // 055's appointment book reads its shown bookings with every table the booking fetcher can add.
        All_ = Period | Resource | Employee | Patient | User | Treatment | BookingHistory | SMS,
        // 055's frmBooking reads the day's bookings with all their details: every table, as the appointment book.
        BookingSortableAll = All_,
        BookingDetailSortableAll = All_,
        // 055's UIScheduler.SaveBooking names these in another version's form: the Booking row comes with every selection.
        BOOKING = None,
        TREATMENT = Treatment,
        LINKED_FORM = 512, // new: SaveBooking also asks for the booking's linked forms; the fetcher selects no such table (512: the next free flag)
        // 055's UIScheduler.DeleteBooking names these in the same version's form: the patient, and the treatments' records
        // (the fetcher's Treatment selection brings lnkBookingTreatment with its Record rows).
        CUSTOMER = Patient,
        JOURNAL = Treatment,
        // 055's SchedulerUI.printFromTo fetches the bookings to print with their patients under this name.
        CustomerProperties = Patient,
        // 055's SchedulerUI.ToolBar_ButtonClick fetches the bookings to print with every table under this name.
        All = All_,
        // 055's frmAppointments opens a listed booking (ConvertDataToBookings) with the data the book loads its bookings with.
        Breaktime_BookingTypeCode_DynamicData = All_,
        // 055's SchedulerUI reads a booking's own row (Tables[0]) under this name; frmWatchList reads the absentee's
        // booking with its treatments (the provided procedures and their notes, lnkBookingTreatment and Record).
        SchedulerBooking = None,
        GetBooking = None,
        GetProvidedProcedure = Treatment,
        GetTreatmentNote = Treatment
    }
}
