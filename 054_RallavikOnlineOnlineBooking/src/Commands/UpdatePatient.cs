/*
 * Groups a request that carries a patient to update with a response that has no fields. Here the
 * nested types are named UpdatePatientRequest and UpdatePatientResponse.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public class UpdatePatient
    {
        [DataContract]
        public class UpdatePatientRequest : Request
        {
            /// <summary>
            /// The parameterless form leaves Patient null until it is set.
            /// </summary>
            public UpdatePatientRequest() { }
            public UpdatePatientRequest(Patient patient)
            {
                Patient = patient;
            }

            [DataMember(Order = 1)]
            public Patient Patient { get; set; }
        }

        [DataContract]
        public class UpdatePatientResponse : Response
        {
            public UpdatePatientResponse() { }
        }
    }
}
