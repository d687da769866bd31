/*
 * Audit record that adds no fields beyond those of the base.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
    using System.Runtime.Serialization;

    [DataContract]
    public class BokavardAudit : AuditBase
    {
        public BokavardAudit()
        {
        }
    }
}
