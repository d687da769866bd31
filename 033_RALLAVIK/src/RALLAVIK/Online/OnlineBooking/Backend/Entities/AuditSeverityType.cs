/*
 * Severity levels numbered 0 to 3, so comparing numeric values follows Low < Medium < High, and
 * the default is NoSeverity.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    public enum AuditSeverityType
    {
        NoSeverity = 0,
        Low = 1,
        Medium = 2,
        High = 3
    }
}
