/*
 * Identifier that pairs a clinic cloud id, stored unchanged as Value, with the fixed
 * citizen-portal source-system URI as its System.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Identifier")]
    public class ClinicIdentifier : Identifier
    {
        public const string ClinicSystemUri = "http://ehelse.no/fhir/CodeSystem/no-citizenportal-sourcesystem";

        public ClinicIdentifier(string clinicCloudId) : base(ClinicSystemUri, clinicCloudId)
        {

        }
    }
}
