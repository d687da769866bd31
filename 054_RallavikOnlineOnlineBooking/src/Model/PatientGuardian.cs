/*
 * Models a guardian as seen from a patient record, keyed by PersonalIdentification, with name,
 * access and SMS flags, mobile number, email and GuardianType, all serialized in the DataMember
 * order given.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class PatientGuardian : IEntity<PersonalIdentification>
    {
        /// <summary>
        /// Chains to the other constructor with null, so Id is null until it is assigned or
        /// deserialized.
        /// </summary>
        public PatientGuardian() : this(null) { }
        public PatientGuardian(PersonalIdentification personalNumber)
        {
            Id = personalNumber;
        }

        [DataMember(Order = 0)]
        public PersonalIdentification Id { get; set; }

        [DataMember(Order = 1)]
        public string FirstName { get; set; }

        [DataMember(Order = 2)]
        public string LastName { get; set; }

        [DataMember(Order = 3)]
        public bool HasAccess { get; set; }

        [DataMember(Order = 4)]
        public bool SendSms { get; set; }

        [DataMember(Order = 5)]
        public string MobilePhoneNumber { get; set; }

        [DataMember(Order = 6)]
        public string Email { get; set; }

        [DataMember(Order = 7)]
        public GuardianType GuardianType { get; set; }
    }
}
