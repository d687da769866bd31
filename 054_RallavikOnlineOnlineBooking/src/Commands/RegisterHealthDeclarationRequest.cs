/*
 * Carries a health declaration together with the personal identification it belongs to. There is
 * no constructor that sets either value.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Health;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class RegisterHealthDeclarationRequest : Request
    {
        [DataMember(Order = 1)]
        public PersonalIdentification PersonalNumber { get; set; }

        [DataMember(Order = 2)]
        public HealthDeclaration HealthData { get; set; }
    }
}
