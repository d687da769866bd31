/*
 * Returns the created booking; ModifyBookingResponse extends it with the patient.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public class NewBookingResponse : Response
    {
        [DataMember(Order = 1)]
        public Booking NewBooking { get; set; }
    }
}
