/*
 * Wraps the FHIR Address type so that one free-text string becomes the address Text.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Address")]
    public class Address : Hl7.Fhir.Model.Address
    {
        public Address(string text)
        {
            Text = text;
        }
    }
}
