/*
 * SMS text with sender name, message, culture and an optional default flag.
 */
namespace Rallavik.Online.OnlineBooking.Model
{
    public class SmsText 
    {
        public string SmsSenderName { get; set; }

        public string Message { get; set; }

        public bool? IsDefault { get; set; }

        public string Culture { get; set; }
    }
}
