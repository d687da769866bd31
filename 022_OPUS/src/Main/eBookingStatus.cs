using System;

namespace OPUS.Main
{
    /// <summary>
    /// Backed by short, so a cast from int needs a range check; there is no zero member.
    /// </summary>
    [Serializable]
    public enum eBookingStatus : short
    {
        Active = 1,
        Absentee = 2,
        Cancelled = 3,
        MovedPatient = 4,
        MovedClinic = 5,
        MovedQS = 6,
        DeletedBySchedular = 7,
        ActiveWithHistory = 8,
        // The names below are read by the booking notification sync (BookingNotificationSyncCollection); no other
        // code gives values for the last three: they are new numbers after the others.
        CANCELLED = Cancelled,
        CANCELLED_LATE = 9,
        CANCELLED_NO_SHOW = 10,
        CANCELLED_NON_ARRIVAL = 11,
        // 055's repeat booking writes its new rows as Booked and reads its removed ones as Deleted: the booking in
        // force and the one deleted in the appointment book.
        Booked = Active,
        Deleted = DeletedBySchedular,
        // 055's frmScheduler (cancel a booking) spells it this way.
        Canceled = Cancelled,
        // 055's SchedulerUI and UIScheduler name the booking in force (the normal state: only it may be moved, and its
        // menu offers open, move and print; a booking's status before any move) with these words.
        Confirmed = Active,
        Open = Active,
        normal = Active,
        // 055's UIScheduler: a booking moved by the quick call system (the booking history's MovedQuickCallSystem).
        MovedQuickCallSystem = MovedQS,
        // 055's frmToday: the patient did not come (shown as absentee): Absentee. A booking marked not to be booked
        // (skipped like a no-show when the list scrolls to the next patient) has no other code gives a value: new.
        NoShow = Absentee,
        DontBook = 12,
        // 055's appointment statistics counts the hours of kept (Confirmed, above) and missed bookings.
        Absent = Absentee,
        // 055's frmBooking: a booking changed after it was made, the booking with history.
        ActiveModified = ActiveWithHistory,
        // 055's UIScheduler.DeleteBooking: the booking in force, and the booking cancelled (kept for its history).
        BOOKING_OK = Active,
        BOOKING_CANCELLED = Cancelled,
        // 055's SchedulerUI books a waiting-list entry (New Booking of the panel's menu) with the status of its list in
        // another version; this version marks no list on a booking (the booking history keeps it): the booking in force.
        waitinglist = Active,
        tobecalled = Active,
        sos = Active,
        // 055's UIScheduler.CopyWeek copies no refused booking forward, as no absentee: the cancelled booking.
        Denied = Cancelled
    }
}
