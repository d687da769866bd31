/*
 * Identifier for a clinician built from a numeric id. The id is converted with ToString and stored
 * as Value under a fixed OID system.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Identifier")]
    public class ClinicianContainedIdentifier : Identifier
    {
        public const string ClinicianContainedSystemUri = "urn:oid:2.16.578.1.12.4.1.2";

        public ClinicianContainedIdentifier(int clinicianIdentifier) : base(ClinicianContainedSystemUri, clinicianIdentifier.ToString())
        {
        }
    }
}
