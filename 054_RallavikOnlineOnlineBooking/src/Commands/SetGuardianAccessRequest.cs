/*
 * Grants or withdraws a guardian's access to a patient, naming both by personal identification.
 * HasAccess is false when it is not set.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class SetGuardianAccessRequest : Request
    {
        [DataMember(Order = 1)]
        public PersonalIdentification GuardianPersonalNumber { get; set; }

        [DataMember(Order = 2)]
        public PersonalIdentification PatientPersonalNumber { get; set; }

        [DataMember(Order = 3)]
        public bool HasAccess { get; set; }
    }
}
