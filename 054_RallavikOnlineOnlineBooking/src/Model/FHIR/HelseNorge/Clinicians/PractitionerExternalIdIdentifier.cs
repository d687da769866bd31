/*
 * Identifier for a practitioner's external id under a fixed OID system. It accepts either an int,
 * converted with ToString, or a string stored as given.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge.Clinicians
{
    [DataContract]
    [FhirType("Identifier")]
    public class PractitionerExternalIdIdentifier : RallavikFhirIdentifier
    {
        private const string PractitionerExternalIdSystemIdentifier = "urn:oid:2.16.578.1.12.4.1.4.4";

        /// <summary>
        /// The base arguments go value first and system second, which is the order
        /// RallavikFhirIdentifier expects.
        /// </summary>
        public PractitionerExternalIdIdentifier(int practitionerIdentifier) 
            : base(practitionerIdentifier.ToString(), PractitionerExternalIdSystemIdentifier)
        {
        }

        public PractitionerExternalIdIdentifier(string practitionerExternalId) 
            : base(practitionerExternalId, PractitionerExternalIdSystemIdentifier)
        {
        }
    }
}
