/*
 * Bundles one patient's name, email, three phone numbers and country code with an appointment
 * start, clinician and clinic, with no logic of its own.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model.DTO
{
    public class PatientBookingDto
    {
        public string PatientId { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string Email { get; set; }
        public string PhoneMobile { get; set; }
        public string PhoneHome { get; set; }
        public string PhoneWork { get; set; }
        public string CountryCode { get; set; }
        /// <summary>
        /// A plain DateTime, so its Kind is whatever the sender sets.
        /// </summary>
        public DateTime AppointmentStart { get; set; }
        public int ClinicianId { get; set; }
        public string ClinicId { get; set; }
    }
}
