/*
 * Records whether a guardian has access for a patient, both identified by PersonalIdentification
 * values that are also exposed as formatted strings. Only the two identifications and HasAccess
 * are data members.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class GuardianAccess
    {
        public string GuardianPersonalIdentification
        {
            get { return GuardianPersonalNumber?.ToIdFormattedString(); }
            // Null or blank input is ignored, so this setter cannot clear the number; any other
            // text is parsed with the current thread's culture.
            set { if (!string.IsNullOrWhiteSpace(value)) GuardianPersonalNumber = PersonalIdentification.ParseUsingCurrentThreadCulture(value); }
        }
        
        // This must be first that is gets serialized
        [DataMember(Order = 0)]
        public PersonalIdentification GuardianPersonalNumber { get; set; }

        public string PatientPersonalIdentification
        {
            get { return PatientPersonalNumber?.ToIdFormattedString(); }
            set { if (!string.IsNullOrWhiteSpace(value)) PatientPersonalNumber = PersonalIdentification.ParseUsingCurrentThreadCulture(value); }
        }

        [DataMember(Order = 1)]
        public PersonalIdentification PatientPersonalNumber { get; set; }

        [DataMember(Order = 2)]
        public bool HasAccess { get; set; }
    }
}
