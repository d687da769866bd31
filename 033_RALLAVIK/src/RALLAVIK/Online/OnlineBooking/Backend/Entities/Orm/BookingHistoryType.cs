/*
 * Byte-backed booking history kinds whose names and values 1 to 6 match the Entities
 * BookingHistoryType, so a numeric cast maps each member to its namesake.
 */
using Dapper;

namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    public enum BookingHistoryType : byte
    {
        MovedPatient = 1,
        MovedClinic = 2,
        Absentee = 3,
        CanceledPatient = 4,
        CanceledClinic = 5,
        MovedQuickCallSystem = 6,
    }
}
