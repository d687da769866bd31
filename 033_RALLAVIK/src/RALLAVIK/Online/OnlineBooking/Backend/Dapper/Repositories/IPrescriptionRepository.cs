using Rallavik.Online.OnlineBooking.Model.Prescription;
using System.Collections.Generic;
using Dapper;
using System.Data.Common;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Backend.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Data access for prescriptions keyed by int.
    /// </summary>
    public interface IPrescriptionRepository : IRepository<Prescription, int>
    {
        /// <summary>
        /// Gets all prescriptions for a patient
        /// </summary>
        /// <param name="patientId">The id of the patient</param>
        IEnumerable<Prescription> GetPatientPrescriptions(int patientId);
    }
}
