/*
 * Identifier whose constructor takes the value first and the system second. The library Identifier
 * constructor used by the other identifiers takes system then value.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge.Clinicians
{
    [DataContract]
    [FhirType("Identifier")]
    public class RallavikFhirIdentifier : Identifier
    {
        public RallavikFhirIdentifier(string value, string system)
        {
            Value = value;
            System = system;
        }
    }
}
