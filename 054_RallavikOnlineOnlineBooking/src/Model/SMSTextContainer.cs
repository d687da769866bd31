/*
 * Holds the SMS texts for new, cancelled and rescheduled bookings and the ChallangeCode text,
 * serialized as data members with no explicit order.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class SMSTextContainer
    {
        [DataMember]
        public string NewBooking { get; set; }

        [DataMember]
        public string CancelBooking { get; set; }

        [DataMember]
        public string RescheduleBooking { get; set; }

        [DataMember]
        public string ChallangeCode { get; set; }
    }
}
