/*
 * Extension under the communication-options URL that carries one nested extension named Cancel.
 * Its boolean value says whether the booking may be cancelled.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Extension")]
    public class CancelBookingExtension : Extension
    {
        private const string UrlIdentifier = "http://ehelse.no/fhir/StructureDefinition/hn-primary-appointment_extension-communicationoptions";

        public CancelBookingExtension(bool canCancel)
        {
            Url = UrlIdentifier;

            Extension.Add(new Extension("Cancel", new FhirBoolean(canCancel)));
        }
    }
}
