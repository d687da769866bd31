/*
 * Audit action kinds numbered 0 to 4, with NoType as the default value.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    public enum AuditType
    {
        NoType = 0,
        Session = 1,
        View = 2,
        Update = 3,
        PrintOut = 4
    }
}
