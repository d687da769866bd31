// An online booking data contract (IOnlineBooking, OnlineBookingController).
namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    /// <summary>
    /// Each property name is also its wire name, so renaming Adress1, Adress2 or PostalCode changes
    /// what clients must send.
    /// </summary>
    [DataContract]
    public class Patient
    {
        /// <summary>
        /// PersonalNumber and GuardianPersonalNumber are plain strings. No format or presence is
        /// checked here, so empty or null values pass through.
        /// </summary>
        [DataMember]
        public string PersonalNumber { get; set; }

        [DataMember]
        public string GuardianPersonalNumber { get; set; }

        [DataMember]
        public string FirstName { get; set; }

        [DataMember]
        public string LastName { get; set; }

        [DataMember]
        public string Adress1 { get; set; }

        [DataMember]
        public string Adress2 { get; set; }

        [DataMember]
        public string PostalCode { get; set; }

        [DataMember]
        public string City { get; set; }

        [DataMember]
        public string MobilePhoneNumber { get; set; }

        [DataMember]
        public string Email { get; set; }
    }
}
