/*
 * Carries one booking search hit as plain settable properties: its time slot, clinician name and
 * email, patient and customer numbers, and a status string.
 */
using Rallavik.Online.OnlineBooking.Model.DTO.Optin;

namespace Rallavik.Online.OnlineBooking.Model.DTO
{
    public class BookingSearchResultDTO
    {
        public int Id { get; set; }
        public TimeSlotDTO TimeSlot { get; set; }
        public string ClinicianName { get; set; }
        public string ClinicianEmail { get; set; }
        /// <summary>
        /// An int here, while PatientBookingDto keeps PatientId as a string.
        /// </summary>
        public int PatientId { get; set; }
        public int CustomerNumber { get; set; }

        /// <summary>
        /// Appointment has been cancelled or not by patient
        /// </summary>
        public string TreatmentStatus { get; set; }
    }
}
