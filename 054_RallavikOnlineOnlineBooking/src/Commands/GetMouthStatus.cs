/*
 * Requests the mouth status of one patient, given by personal identification, and returns tooth
 * statuses as a sequence.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Mouth;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetMouthStatus
    {
        [DataContract]
        public sealed class Command : Request
        {
            /// <summary>
            /// Private, so outside code must supply the identification, although the public setter
            /// still allows changing it later.
            /// </summary>
            private Command()
            {
            }

            public Command(PersonalIdentification patientSSN)
            {
                PersonalIdentification = patientSSN;
            }

            [DataMember(Order = 1)]
            public PersonalIdentification PersonalIdentification { get; set; }
        }

        [DataContract]
        public sealed class Result : Response
        {
            /// <summary>
            /// Has no default, so Teeth is null unless the result is filled.
            /// </summary>
            [DataMember(Order = 1)]
            public IEnumerable<ToothStatus> Teeth { get; set; }
        }
    }
}
