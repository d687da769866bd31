// An online booking data contract (IOnlineBooking, OnlineBookingController).
namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    /// <summary>
    /// Only the two DataMember properties travel. ErrorCode defaults to 0 and ErrorMessage to null
    /// when they are not set.
    /// </summary>
    [DataContract]
    public class BookingResponse
    {
        [DataMember]
        public int ErrorCode { get; set; }

        [DataMember]
        public string ErrorMessage { get; set; }
    }
}
