/*
 * Carries a guardian's personal identification and a booking selection mode. Neither value is set
 * by a constructor.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class GuardianBookingsRequest : Request
    {
        [DataMember(Order = 1)]
        public PersonalIdentification PersonalIdentification { get; set; }
        [DataMember(Order = 2)]
        public BookingSelectionModeEnum SelectionMode { get; set; }
    }
}
