/*
 * HumanName built from one family name and any number of given names. The given names are kept in
 * the order passed.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("HumanName")]
    public class Name : Hl7.Fhir.Model.HumanName
    {
        public Name(string family, params string[] givenNames)
        {
            Family = family;
            Given = givenNames;
        }
    }
}
