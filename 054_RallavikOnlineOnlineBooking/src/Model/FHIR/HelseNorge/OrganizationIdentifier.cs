/*
 * Identifier that pairs an organization number, stored unchanged as Value, with the fixed
 * organization-number OID system. OrganizationContained uses it inside PartOf.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Identifier")]
    public class OrganizationIdentifier : Identifier
    {
        public const string OrganizationNumberSystemUri = "urn:oid:2.16.578.1.12.4.1.4.101";

        public OrganizationIdentifier(string organizationNumber) 
            : base(OrganizationNumberSystemUri, organizationNumber)
        {

        }
    }
}
