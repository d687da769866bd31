/*
 * Returns a patient's bookings as an array, the patient, and bookings grouped by relative.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class PatientBookingsResponse : Response
    {
        [DataMember(Order = 1)]
        public Booking[] Bookings { get; set; }

        [DataMember(Order = 2)]
        public Patient Patient { get; set; }

        /// <summary>
        /// Keys are Patient objects, so lookups rely on Patient's equality and hash code.
        /// </summary>
        [DataMember(Order = 3)]
        public Dictionary<Patient, Booking[]> RelativesBookingDictionary { get; set; }
    }
}
