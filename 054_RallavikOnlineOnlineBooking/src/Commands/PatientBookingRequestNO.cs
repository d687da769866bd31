/*
 * Carries a whole patient and a booking selection mode. It has two constructors and no
 * parameterless one.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class PatientBookingRequestNO : Request
    {
        public PatientBookingRequestNO(Patient patient, BookingSelectionModeEnum selectionMode)
        {
            Patient = patient;
            SelectionMode = selectionMode;
        }

        /// <summary>
        /// The boolean maps to the enum's underlying value: true becomes 1 and false becomes 0,
        /// whatever member names those values carry.
        /// </summary>
        public PatientBookingRequestNO(Patient patient, bool includePastBookings)
        {
            Patient = patient;
            SelectionMode = (BookingSelectionModeEnum)(includePastBookings ? 1 : 0);
        }

        [DataMember(Order = 1)]
        public Patient Patient { get; set; }

        [DataMember(Order = 2)]
        public BookingSelectionModeEnum SelectionMode { get; set; }
    }
}
