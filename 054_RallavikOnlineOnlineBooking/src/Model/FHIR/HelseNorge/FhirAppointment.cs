/*
 * Appointment whose constructor sets Meta to declare the primary-appointment profile, so every
 * instance starts tagged with it.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Model;
using Hl7.Fhir.Introspection;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [FhirType("Appointment")]
    [DataContract]
    public class FhirAppointment : Appointment
    {
        public FhirAppointment()
        {
            Meta = new RallavikFhirMeta("http://ehelse.no/fhir/StructureDefinition/hn-primary-appointment");
        }
    }
}
