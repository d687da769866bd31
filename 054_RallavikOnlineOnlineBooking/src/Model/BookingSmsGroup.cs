/*
 * Plain holder of a booking's SMS settings: message type and status, booking id, SMS use, reminder
 * mode and guardian recipients.
 */
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model
{
    public class BookingSmsGroup
    {
        public SMS_Type SmsType { get; set; }
        public SMS_Status Status { get; set; }
        public int BookingId { get; set; }
        public bool UseSms { get; set; }
        public short SmsReminderHandlingMode { get; set; }
        public bool SendToGuardian1 { get; set; }
        public bool SendToGuardian2 { get; set; }
    }
}
