/*
 * Base for appointment participants. The constructor stores the actor reference and wraps the
 * required and status enum values in Code elements, so subclasses only choose those three values.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("ParticipantComponent")]
    public abstract class BaseParticipantComponent : Appointment.ParticipantComponent
    {
        protected BaseParticipantComponent(
            BaseResourceReferenceActor actor,
            Appointment.ParticipantRequired required,
            ParticipationStatus status)
        {
            Actor = actor;
            RequiredElement = new Code<Appointment.ParticipantRequired>(required);
            StatusElement = new Code<ParticipationStatus>(status);
        }
    }
}
