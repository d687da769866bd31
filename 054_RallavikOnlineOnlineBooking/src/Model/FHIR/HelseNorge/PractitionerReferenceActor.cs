/*
 * Actor reference of type Practitioner that points by literal reference to the contained
 * practitioner. The reference string is read once from the enum description and shared by all
 * instances.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Enums.FHIR;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Reference")]
    public class PractitionerReferenceActor : BaseResourceReferenceActor
    {
        private static readonly string ContainedPractitionerReference = ContainedResourceReference.ContainedPractitioner.GetDescription();
        
        public PractitionerReferenceActor() : base(FHIRResourceType.Practitioner)
        {
            Reference = ContainedPractitionerReference;
        }
    }
}
