using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    /// <summary>
    /// One row of the clinicians' consent window: an active clinician of a clinic
    /// (ClinicianConsentViewModel builds one per active clinician of each clinic).
    /// </summary>
    public class ClinicianConsent
    {
        public ClinicianConsent(Clinic clinic, Clinician clinician)
        {
            Clinic = clinic;
            Clinician = clinician;
        }

        public Clinic Clinic { get; }

        public Clinician Clinician { get; }
    }
}
