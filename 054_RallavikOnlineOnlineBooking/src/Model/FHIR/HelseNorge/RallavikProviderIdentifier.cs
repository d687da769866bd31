/*
 * Identifier that takes no input. It always carries the fixed source-name constant as Value under
 * the citizen-portal client system URI.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Identifier")]
    public class RallavikProviderIdentifier : Identifier
    {
        public const string Source = "Rallavik Dental";
        public const string SourceSystemUri = "http://ehelse.no/fhir/CodeSystem/no-citizenportal-client";

        public RallavikProviderIdentifier() : base(SourceSystemUri, Source)
        {
        }
    }
}
