/*
 * Actor reference of type Patient that identifies the patient through a PatientIdentifier instead
 * of a literal reference string.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;
using Rallavik.Online.OnlineBooking.Enums.FHIR;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Reference")]
    public class PatientResourceReferenceActor : BaseResourceReferenceActor
    {
        public PatientResourceReferenceActor(PatientIdentifier patientIdentifier) : base(FHIRResourceType.Patient)
        {
            Identifier = patientIdentifier;
        }
    }
}
