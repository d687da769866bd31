// The members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum WaitingListDataSelection
    {
        None = 0,
        Period = 1,
        Appointments = 2,
        Treatment = 4,
        DentalRecord = 8,
        BookingHistory = 16,
        ExecuteOrder = 32,
        GhostBooking = 64,
        // 055's frmWatchList fetches everything the waiting-list fetcher can add ("ta fram allt med GetData").
        GetData = Period | Appointments | Treatment | DentalRecord | BookingHistory | ExecuteOrder,
        // 055's SchedulerUI.GetWaitingList (the book's waiting-list panel of the active patient, in the active clinic)
        // names its selection after another version: the entries with their periods (its Pride column, band 1).
        OnlyForProvidingResource = Period
    }
}
