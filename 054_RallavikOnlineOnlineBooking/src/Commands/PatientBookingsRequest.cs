/*
 * Carries a personal identification and a booking selection mode. The three constructors let the
 * mode be given directly, as a boolean, or not at all.
 */
using Rallavik.Online.OnlineBooking.Enums;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class PatientBookingsRequest : Request
    {
        public PatientBookingsRequest() { }

        public PatientBookingsRequest(PersonalIdentification pPersonalIdentification, BookingSelectionModeEnum selectionMode)
        {
            PersonalIdentification = pPersonalIdentification;
            SelectionMode = selectionMode;
        }

        /// <summary>
        /// true casts 1 to the enum and false casts 0. Passing false therefore gives the enum's
        /// zero value, the same mode that the parameterless constructor leaves.
        /// </summary>
        public PatientBookingsRequest(PersonalIdentification pPersonalIdentification, bool includePastBookings)
        {
            PersonalIdentification = pPersonalIdentification;
            SelectionMode = (BookingSelectionModeEnum)(includePastBookings ? 1 : 0);
        }

        [DataMember(Order = 1)]
        public PersonalIdentification PersonalIdentification { get; set; }

        /// <summary>
        /// Order 3 places this member after PersonalIdentification in the serialized data.
        /// </summary>
        [DataMember(Order = 3)]
        public BookingSelectionModeEnum SelectionMode { get; set; }
    }
}
