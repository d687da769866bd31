/*
 * Request and response for reading the health declaration of one person, identified by personal
 * identification, without binding the call to a single database.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Health;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class GetHealthDeclarationRequest : Request
    {
        /// <summary>
        /// Leaves PersonalIdentification null until it is set, for example by deserialization or an
        /// object initializer.
        /// </summary>
        public GetHealthDeclarationRequest()
        {
        }

        public GetHealthDeclarationRequest(PersonalIdentification pPersonalIdentification)
        {
            PersonalIdentification = pPersonalIdentification;
        }

        [DataMember(Order = 1)]
        public PersonalIdentification PersonalIdentification { get; set; }
    }

    [DataContract]
    public sealed class GetHealthDeclarationResponse : Response
    {
        /// <summary>
        /// Has no default, so HealthData is null until whoever builds the response assigns it.
        /// </summary>
        [DataMember(Order = 1)]
        public HealthDeclaration HealthData { get; set; }
    }
}
