using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    using OnlineBooking.Model;

    [DataContract]
    public sealed class GuardianBookingsResponse : Response
    {
        /// <summary>
        /// Returns the same BookingDrabevik type as PatientBookingsDrabevikResponse.
        /// </summary>
        [DataMember(Order = 1)]
        public IEnumerable<BookingDrabevik> Bookings { get; set; }
    }
}
