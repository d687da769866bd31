/*
 * Identifier that pairs a clinician's external id string with a fixed OID system.
 * PractitionerExternalIdIdentifier uses the same system string but builds through
 * RallavikFhirIdentifier.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Identifier")]
    public class ClinicianExternalIdIdentifier : Identifier
    {
        public const string ClinicianExternalIdIdentifierSystemUri = "urn:oid:2.16.578.1.12.4.1.4.4";

        public ClinicianExternalIdIdentifier(string clinicianExternalId) : base(ClinicianExternalIdIdentifierSystemUri, clinicianExternalId)
        {
            
        }
    }
}
