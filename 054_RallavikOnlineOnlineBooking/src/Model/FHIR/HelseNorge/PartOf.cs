/*
 * Reference that points at another resource by identifier rather than by a literal reference
 * string. Type is set from the enum description, and Display holds human-readable text.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;
using Resource = Hl7.Fhir.Model.Resource;
using Rallavik.Online.OnlineBooking.Enums.FHIR;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Reference")]
    public class PartOf : ResourceReference
    {
        public PartOf(Identifier identifier, FHIRResourceType type, string display)
        {
            Identifier = identifier;
            Type = type.GetDescription();
            Display = display;
        }
    }
}
