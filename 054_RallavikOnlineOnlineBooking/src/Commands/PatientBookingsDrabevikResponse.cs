/*
 * Returns BookingDrabevik items, the same type that GuardianBookingsResponse returns.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    using Model;

    [DataContract]
    public sealed class PatientBookingsDrabevikResponse : Response
    {
        [DataMember(Order = 1)]
        public IEnumerable<BookingDrabevik> Bookings { get; set; }
    }
}
