// An online booking data contract (IOnlineBooking, OnlineBookingController).
namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class OnlineBookingSettings
    {

    }
}
