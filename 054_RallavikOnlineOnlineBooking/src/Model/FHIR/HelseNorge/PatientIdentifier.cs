/*
 * Identifier for a patient's personal identification under a fixed OID system.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Identifier")]
    public class PatientIdentifier : Identifier
    {
        private const string PatientSystemUri = "urn:oid:2.16.578.1.12.4.1.4.1";

        /// <summary>
        /// Every hyphen is removed, so "12-34" is stored as "1234". A null argument throws here.
        /// </summary>
        public PatientIdentifier(string patientSSN) : base(PatientSystemUri, patientSSN.Replace("-", ""))
        {

        }
    }
}
