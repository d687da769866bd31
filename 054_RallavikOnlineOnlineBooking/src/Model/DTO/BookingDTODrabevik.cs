using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.Model.DTO
{
    /// <summary>
    /// Booking shape returned by the Drabevik endpoints. It uses a Drabevik-specific time slot
    /// type.
    /// </summary>
    public class BookingDTODrabevik
    {
        public int ID { get; set; }
        public PatientDTO Patient { get; set; }
        public TimeSlotDTODrabevik TimeSlot { get; set; }
        public string CampaignCode { get; set; }
        public string FreeTextMessage { get; set; }
        public string CategoryDescription { get; set; }
        public int CategoryCode { get; set; }
    }
}
