using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("ParticipantComponent")]
    public class PractitionerParticipantComponent : BaseParticipantComponent
    {
        /// <summary>
        /// The actor points at the contained practitioner, so a PractitionerContained must be in
        /// the same appointment.
        /// </summary>
        public PractitionerParticipantComponent() 
            : base(
                new PractitionerReferenceActor(), 
                Appointment.ParticipantRequired.Required, 
                ParticipationStatus.Accepted)
        {
            // This appointment component is hard coded because patient appointments are always handled by practitioners and therefore provided as a contained instance, as per MyHelseBooking interface.
        }
    }
}
