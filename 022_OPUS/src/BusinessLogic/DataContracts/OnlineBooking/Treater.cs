// An online booking data contract (IOnlineBooking, OnlineBookingController).
namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class Treater
    {
        public Treater()
        {
        }

        /// <summary>
        /// Parameters map in the order id, title, name. All three are strings, so swapping title
        /// and name at a call site still compiles. The parameterless constructor leaves all three
        /// null.
        /// </summary>
        public Treater(string id, string title, string name)
        {
            this.Id = id;
            this.Title = title;
            this.Name = name;
        }

        [DataMember]
        public string Id { get; set; }

        [DataMember]
        public string Title { get; set; }

        [DataMember]
        public string Name { get; set; }
    }
}
