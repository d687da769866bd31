/*
 * Audit record for bookings, adding the id of the database involved.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
    using System;
    using System.Runtime.Serialization;

    [DataContract]
    public class BookingAudit : AuditBase
    {
        [DataMember(Order = 2)]
        public Guid RallavikDatabase { get; set; }
    }
}
