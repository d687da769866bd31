/*
 * Int-based booking history kinds numbered 1 to 6 and marked serializable.
 * default(BookingHistoryType) is 0, which has no named member.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    [Serializable]
    public enum BookingHistoryType
    {
        MovedPatient = 1,
        MovedClinic = 2,
        Absentee = 3,
        CanceledPatient = 4,
        CanceledClinic = 5,
        MovedQuickCallSystem = 6,
    }
}
