/*
 * Carries a personal identification and a booking selection mode, and its only constructor needs
 * both.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class PatientBookingsDrabevikRequest : Request
    {
        /// <summary>
        /// Unlike PatientBookingsRequest, there is no boolean overload, so callers must pass the
        /// mode directly.
        /// </summary>
        public PatientBookingsDrabevikRequest(PersonalIdentification personalIdentification, BookingSelectionModeEnum selectionMode)
        {
            PersonalIdentification = personalIdentification;
            SelectionMode = selectionMode;
        }

        [DataMember(Order = 1)]
        public PersonalIdentification PersonalIdentification { get; set; }

        [DataMember(Order = 2)]
        public BookingSelectionModeEnum SelectionMode { get; set; }
    }
}
