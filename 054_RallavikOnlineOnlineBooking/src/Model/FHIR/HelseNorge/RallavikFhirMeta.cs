/*
 * Meta that declares exactly one profile URI, set as a single-element array in place of any
 * earlier profile list.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Meta")]
    public class RallavikFhirMeta : Meta
    {
        public RallavikFhirMeta(string profile)
        {
            Profile = new[] { profile };
        }
    }
}
