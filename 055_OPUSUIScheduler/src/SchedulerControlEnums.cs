// The appointment grid's own enums, named by their callers.
// eTimeUnit's values are the row lengths in five-minute rows (UIScheduler.timeUnit casts the planner's TimePeriod / 5 to it,
// Cell.FiveMinRow multiplies the row number by it, the grid steps its 5-minute rows by it); `minute` is the
// not-yet-read mark that UIScheduler.timeUnit tests for, so it takes no row length; the other values
// are new (the grid and its menus only compare them and keep them in menu tags) and numbered in the order the callers
// list their members.
namespace OPUS.UI.Scheduler
{
    public enum eTimeUnit
    {
        minute = 0,
        minutes05 = 1,
        minutes10 = 2,
        minutes15 = 3,
        minutes30 = 6
    }

    public enum eDrawingStyle
    {
        dsNormal,
        dsSolid,
        dsChess,
        dsDottedLine,
        dsGrayTransparent
    }

    public enum eRowHeight
    {
        heightAuto,
        height1,
        height2,
        height3,
        height4,
        height5,
        height6,
        height7,
        height8,
        height9,
        height10
    }

    public enum eDateHeaderType
    {
        None,
        NoHeader,
        Date,
        Day,
        Off,
        NonDisplayable
    }

    public enum eBookingsType
    {
        Booking,
        PreBlock,
        WorkingHour,
        ScheduleBookings
    }

    public enum eScrollDirection
    {
        Up,
        Down
    }

    public enum eScroll
    {
        SmallChange,
        MediumChange,
        LargeChange
    }

    public enum ePrintOptions
    {
        PrintCurrentView,
        PrintSelectedDay
    }

    public enum DragType
    {
        dtNone,
        dtBooking,
        dtOutsideBooking,
        dtSizeN,
        dtSizeS
    }
}

namespace OPUS.UI.Scheduler
{
    // The role of a booking period's employee (frmBooking's pride combos, OPUSColours' period colours) and the free-time
    // search's wish for a slot (busy, mustHave, preffered, secondTime ...). The values are new: no SQL or seed data
    // names them.
    public enum ePride
    {
        None = 0,
        Dentist = 1,
        Helper = 2,
        Provider1 = 3,
        Provider2 = 4,
        Free1 = 5,
        Free2 = 6,
        busy = 7,
        mustHave = 8,
        preffered = 9,
        secondTime = 10,
        PrefferedAsSecondTime = 11
    }
}

namespace OPUS.UI.Scheduler
{
    // The place of a booking period within the booking's column (frmBooking gives the employees' period arrays
    // pos1..pos4; UIScheduler.ConvertRows gives each different employee the next one and leaves a fifth at the default
    // pos1). The values are new: no SQL or seed data names them.
    public enum ePosition
    {
        pos1 = 0,
        pos2 = 1,
        pos3 = 2,
        pos4 = 3
    }
}
