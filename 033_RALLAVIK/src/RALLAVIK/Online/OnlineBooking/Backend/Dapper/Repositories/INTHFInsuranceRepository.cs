using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Insurance registrations for patients; Register and Cancel both take a registration, and
    /// lookups return past and present entries.
    /// </summary>
    internal interface INTHFInsuranceRepository
    {
        /// <summary>
        /// Registers an insurance
        /// </summary>
        void Register(NTHFInsuranceRegistration registration);
        /// <summary>
        /// Cancels an insurance
        /// </summary>
        void Cancel(NTHFInsuranceRegistration registration);
        /// <summary>
        /// Gets all past and present insurances for a patient
        /// </summary>
        /// <param name="patientId">The id of the patient</param>
        IEnumerable<NTHFInsuranceRegistration> GetInsuranceRegistration(int patientId);
    }
}
