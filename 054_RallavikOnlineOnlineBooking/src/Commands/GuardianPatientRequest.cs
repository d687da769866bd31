/*
 * Carries only the personal identification used to look up a guardian.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class GuardianPatientRequest : Request
    {
        [DataMember(Order = 1)]
        public PersonalIdentification PersonalIdentification { get; set; }
    }
}
