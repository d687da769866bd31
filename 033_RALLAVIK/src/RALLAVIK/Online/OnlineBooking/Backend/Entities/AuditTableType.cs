/*
 * Audit table codes: Notification shares value 4 with SMS, no member has value 5, and the default
 * is NoTable.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    public enum AuditTableType
    {
        NoTable = 0,
        Patient = 1,
        Health = 2,
        Record = 3,
        SMS = 4,
        Notification = SMS,
        Chat = 6
    }
}
