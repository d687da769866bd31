/*
 * Abstract reference used as a participant actor. Its constructor sets the reference Type to the
 * description text of the given FHIR resource type enum value.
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
    public abstract class BaseResourceReferenceActor : ResourceReference
    {
        public BaseResourceReferenceActor(FHIRResourceType type)
        {
            Type = type.GetDescription();
        }
    }
}
