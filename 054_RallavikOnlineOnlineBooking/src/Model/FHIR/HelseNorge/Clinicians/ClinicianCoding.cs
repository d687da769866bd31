/*
 * Coding for one practitioner qualification. The caller supplies only the display text, and System
 * and Code are fixed.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge.Clinicians
{
    [DataContract]
    [FhirType("Coding")]
    public class ClinicianCoding : Coding
    {
        public ClinicianCoding(string display)
        {
            Display = display;
            System = "urn:oid:2.16.578.1.12.4.1.1.9060";
            Code = "TL";
        }
    }
}
