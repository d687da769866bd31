/*
 * Reference to a contained resource. The constructor turns both enum arguments into text through
 * GetDescription: the resource type becomes the Type URI and the contained reference becomes the
 * Reference string.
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
    public class BaseSupportingInformation : ResourceReference
    {
        public BaseSupportingInformation(FHIRResourceType type, ContainedResourceReference reference)
        {
            TypeElement = new FhirUri(type.GetDescription());
            ReferenceElement = new FhirString(reference.GetDescription());
        }
    }
}
