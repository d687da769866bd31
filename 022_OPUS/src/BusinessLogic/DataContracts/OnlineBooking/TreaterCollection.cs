// An online booking data contract (IOnlineBooking, OnlineBookingController).
namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class TreaterCollection
    {
        public TreaterCollection()
        {
            // A collection built in code starts with an empty list. A DataContractSerializer skips
            // constructors when reading, so Items can be null after deserialization.
            this.Items = new List<Treater>();
        }

        [DataMember]
        public List<Treater> Items { get; set; }
    }
}
