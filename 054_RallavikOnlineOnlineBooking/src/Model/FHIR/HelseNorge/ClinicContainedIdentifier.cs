/*
 * Identifier that stores the clinic external id as Value under a fixed OID system.
 * ClinicianContainedIdentifier uses the same system string.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Identifier")]
    public class ClinicContainedIdentifier : Identifier
    {
        public const string ClinicContainedSystemUri = "urn:oid:2.16.578.1.12.4.1.2";

        public ClinicContainedIdentifier(string externalId) : base(ClinicContainedSystemUri, externalId)
        {
        }
    }
}
