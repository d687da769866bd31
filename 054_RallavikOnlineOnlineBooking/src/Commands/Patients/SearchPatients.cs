/*
 * Request and response for searching patients by personal identification; the response carries the
 * matching patients.
 */
namespace Rallavik.Online.OnlineBooking.Commands.Patients
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;
    using Rallavik.Online.OnlineBooking.Model;

    public static class SearchPatients
    {
        [DataContract]
        public class Request : Rallavik.Online.OnlineBooking.Commands.Request
        {
            /// <summary>
            /// Parameterless form for serializers; Ssn stays null.
            /// </summary>
            public Request()
            {
            }

            public Request(PersonalIdentification ssn)
            {
                this.Ssn = ssn;
            }

            [DataMember(Order = 1)]
            public PersonalIdentification Ssn { get; set; }
        }

        [DataContract]
        public class Response : Rallavik.Online.OnlineBooking.Commands.Response
        {
            [DataMember(Order = 1)]
            public List<Patient> Patients { get; set; }
        }
    }
}
