// An online booking data contract (IOnlineBooking, OnlineBookingController).
namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    /// <summary>
    /// DataMember gives no Name, so each property name is its wire name and renaming a property
    /// changes the contract. Postalcode here differs in case from Patient.PostalCode, and the two
    /// are different names on the wire.
    /// </summary>
    [DataContract]
    public class Clinic
    {
        public Clinic()
        {
        }

        /// <summary>
        /// Sets only Id and Name. The address and contact members stay null until they are
        /// assigned.
        /// </summary>
        public Clinic(string id, string name)
        {
            this.Id = id;
            this.Name = name;
        }

        [DataMember]
        public string Id { get; set; }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string Address1 { get; set; }

        [DataMember]
        public string Address2 { get; set; }

        [DataMember]
        public string Postalcode { get; set; }

        [DataMember]
        public string City { get; set; }

        [DataMember]
        public string Phone { get; set; }

        [DataMember]
        public string Fax { get; set; }

        [DataMember]
        public string Mobile { get; set; }

        [DataMember]
        public string Email { get; set; }
    }
}
