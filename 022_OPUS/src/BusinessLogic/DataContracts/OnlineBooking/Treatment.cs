// An online booking data contract (IOnlineBooking, OnlineBookingController).
namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class Treatment
    {
        public Treatment()
        {
        }

        /// <summary>
        /// Both parameters are strings assigned in the order id, name, so swapping them at a call
        /// site still compiles. The parameterless constructor leaves both null.
        /// </summary>
        public Treatment(string id, string name)
        {
            this.Id = id;
            this.Name = name;
        }

        [DataMember]
        public string Id { get; set; }

        [DataMember]
        public string Name { get; set; }
    }
}
