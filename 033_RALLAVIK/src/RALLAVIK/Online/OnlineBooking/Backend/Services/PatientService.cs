/*
 * Looks up patients by id through a repository, opening and disposing a new SqlConnection and
 * ORMDbContext for each call; the constructor rejects a null connection string.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public class PatientService : IPatientService
    {
        private readonly ConnectionString _connectionString;

        public PatientService(ConnectionString connectionString)
        {
            _connectionString = connectionString ?? throw new ArgumentNullException(nameof(connectionString));
        }

        /// <summary>
        /// The clinicianId argument is compared with each patient's Id. FirstOrDefault yields the
        /// first match, or the type's default when no patient matches.
        /// </summary>
        public Patient GetPatient(int clinicianId)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                return RepositoryFactory.CreatePatientRepository(context)
                    .GetPatients(x => x.Id == clinicianId)
                    .FirstOrDefault();
            }
        }

        /// <summary>
        /// The predicate tests membership in patientIds with Enumerable.Contains; the repository's
        /// result is returned without further filtering.
        /// </summary>
        public IEnumerable<Patient> GetPatients(IEnumerable<int> patientIds)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                return RepositoryFactory.CreatePatientRepository(context)
                    .GetPatients(x => patientIds.Contains(x.Id));
            }
        }
    }
}
