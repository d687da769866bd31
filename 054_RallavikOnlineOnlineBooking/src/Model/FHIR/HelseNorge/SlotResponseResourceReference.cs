/*
 * Reference of type Slot that identifies the slot by identifier. The given string is stored as
 * Value under the system in FhirSystemCodes.SlotIdentifier.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;
using Rallavik.Online.OnlineBooking.Constants.Fhir;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Reference")]
    public class SlotResponseResourceReference : ResourceReference
    {
        public SlotResponseResourceReference(string reference)
        {
            Type = "Slot";
            Identifier = new Identifier(FhirSystemCodes.SlotIdentifier, reference);
        }
    }
}
