/*
 * Data contract for a booking a patient makes: identity and contact fields, the requested start
 * time, and the clinician and clinic to book with.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Used when creating a Booking from a patient
    /// </summary>
    [DataContract]
    public class PatientBooking
    {
        /// <summary>
        /// Patient and clinic ids travel as strings, while ClinicianId is an int, so mapping to
        /// models with integer ids needs a conversion.
        /// </summary>
        [DataMember(Order = 1)]
        public string PatientId { get; set; }

        [DataMember(Order = 2)]
        public string FirstName { get; set; }

        [DataMember(Order = 3)]
        public string LastName { get; set; }

        [DataMember(Order = 4)]
        public string Email { get; set; }

        [DataMember(Order = 5)]
        public string PhoneMobile { get; set; }

        [DataMember(Order = 6)]
        public string PhoneHome { get; set; }
        
        [DataMember(Order = 7)]
        public string PhoneWork { get; set; }

        [DataMember(Order = 8)]
        public string CountryCode { get; set; }

        [DataMember(Order = 9)]
        public DateTime AppointmentStart { get; set; }

        [DataMember(Order = 10)]
        public int ClinicianId { get; set; }

        [DataMember(Order = 11)]
        public string ClinicId { get; set; }
    }
}
