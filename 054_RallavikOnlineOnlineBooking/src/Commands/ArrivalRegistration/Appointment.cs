/*
 * Serializable summary of one booking used in arrival registration: clinic, treatment, start time,
 * arrival time, description and patient identifier.
 */
namespace Rallavik.Online.OnlineBooking.Commands.ArrivalRegistration
{
    using System;
    using System.Runtime.Serialization;

    [DataContract]
    public sealed class Appointment
    {
        /// <summary>
        /// Member order here starts at 0 rather than 1.
        /// </summary>
        [DataMember(Order = 0)]
        public int BookingId { get; set; }
        [DataMember(Order = 1)]
        public string ClinicOnlineId { get; set; }
        [DataMember(Order = 2)]
        public string ClinicName { get; set; }
        [DataMember(Order = 3)]
        public string TreatmentName { get; set; }
        [DataMember(Order = 4)]
        public DateTime BookingStart { get; set; }
        /// <summary>
        /// This is nullable, so an appointment without a recorded arrival carries no time.
        /// </summary>
        [DataMember(Order = 5)]
        public DateTime? PatientArrivedAt { get; set; }
        [DataMember(Order = 6)]
        public string Description { get; set; }
        [DataMember(Order = 7)]
        public string PatientSsn { get; set; }
    }
}
