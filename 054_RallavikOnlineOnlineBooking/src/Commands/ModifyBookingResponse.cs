/*
 * Adds the patient to the new booking that NewBookingResponse carries; Order 2 follows NewBooking
 * at Order 1.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class ModifyBookingResponse : NewBookingResponse
    {
        [DataMember(Order = 2)]
        public Patient Patient { get; set; }
    }
}
