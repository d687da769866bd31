/*
 * Serializable link from a guardian to one patient, with a guardian-access flag and the guardian
 * kind as a plain integer.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class GuardianPatientV2
    {
        public GuardianPatientV2()
        {
        }

        [DataMember(Order = 0)]
        public PatientV2 Patient { get; set; }

        [DataMember(Order = 1)]
        public bool GuardianAccess { get; set; }
        [DataMember(Order = 2)]
        public int GuardianKind { get; set; }
    }
}
