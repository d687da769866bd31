/*
 * Asks for one patient's data by personal identification.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public class PatientDataRequest : Request
    {
        /// <summary>
        /// The parameterless form leaves PersonalIdentification null until it is set.
        /// </summary>
        public PatientDataRequest() { }

        public PatientDataRequest(PersonalIdentification pPersonalIdentification)
        {
            PersonalIdentification = pPersonalIdentification;
        }

        [DataMember(Order = 1)]
        public PersonalIdentification PersonalIdentification { get; set; }
    }
}
