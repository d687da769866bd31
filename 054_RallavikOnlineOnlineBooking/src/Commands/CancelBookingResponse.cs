/*
 * Returns the cancelled booking and the patient, on top of the error fields that every response
 * shares.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class CancelBookingResponse : Response
    {
        [DataMember(Order = 1)]
        public Booking CancelledBooking { get; set; }
        [DataMember(Order = 2)]
        public Patient Patient { get; set; }
    }
}
