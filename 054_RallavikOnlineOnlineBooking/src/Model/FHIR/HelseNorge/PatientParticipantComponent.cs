/*
 * Patient participant built from a personal identification string. The string becomes a
 * PatientIdentifier, with hyphens removed, inside a patient actor reference. The participant is
 * always Required and Accepted.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("ParticipantComponent")]
    public class PatientParticipantComponent : BaseParticipantComponent
    {
        public PatientParticipantComponent(string patientPersonalIdentification)
            : base(
                new PatientResourceReferenceActor(new PatientIdentifier(patientPersonalIdentification)),
                Appointment.ParticipantRequired.Required,
                ParticipationStatus.Accepted)
        {
            
        }
    }
}
