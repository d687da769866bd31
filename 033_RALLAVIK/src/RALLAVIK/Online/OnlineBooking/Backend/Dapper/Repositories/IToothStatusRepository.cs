using System.Collections.Generic;
using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Model.Mouth;
using Rallavik.Online.OnlineBooking.Model.Orm;
using CodeTable = Rallavik.Online.OnlineBooking.Model.CodeTable;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Reads tooth status records for patients.
    /// </summary>
    public interface IToothStatusRepository
    {
        /// <summary>
        /// Gets a list of modified teeth for a specific patient.
        /// </summary>
        IEnumerable<ToothStatus> GetTeethForPatient(int patientId);
    }
}
