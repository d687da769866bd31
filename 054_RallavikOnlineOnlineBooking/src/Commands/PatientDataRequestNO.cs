/*
 * Asks for patient data by passing a whole Patient rather than a personal identification.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public class PatientDataRequestNO : Request
    {
        public PatientDataRequestNO()
        {
        }

        public PatientDataRequestNO(Patient patient)
        {
            Patient = patient;
        }

        [DataMember(Order = 1)]
        public Patient Patient { get; set; }
    }
}
