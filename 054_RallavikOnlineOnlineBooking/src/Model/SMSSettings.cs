/*
 * Plain holder of SMS sending settings (supplier id, sender id and supplier-specific credentials),
 * without data-contract attributes.
 */
namespace Rallavik.Online.OnlineBooking.Model
{
    public class SMSSettings
    {
        public int SMS_SupplierId { get; set; }

        public string SenderId { get; set; }

        public string LinkMobilityUserName { get; set; }

        public int? LinkMobilityServiceId { get; set; }

        public string LinkMobilityPassword { get; set; }
    }
}
