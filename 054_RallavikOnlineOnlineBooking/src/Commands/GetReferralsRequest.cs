/*
 * Asks for the referrals of the person given by one personal identification.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class GetReferralsRequest : Request
    {
        public GetReferralsRequest()
        {
        }

        /// <summary>
        /// The parameterless form leaves PersonalIdentification null, so it must be set before the
        /// request is sent.
        /// </summary>
        public GetReferralsRequest(PersonalIdentification patientSSN)
        {
            PersonalIdentification = patientSSN;
        }

        [DataMember(Order = 1)]
        public PersonalIdentification PersonalIdentification { get; set; }
    }
}
