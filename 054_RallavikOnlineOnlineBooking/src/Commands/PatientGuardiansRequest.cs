/*
 * Carries one personal identification under a lowercase property name; without a Name setting, the
 * serialized member name follows that name.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class PatientGuardiansRequest : Request
    {
        [DataMember(Order = 1)]
        public PersonalIdentification personalIdentification { get; set; }
    }
}
