/*
 * Loads clinic details for all clinics, for a single clinic, or only for clinics that have
 * consented to a given API permission. Each call opens its own SqlConnection. The plain lookups
 * use an ORMDbContext with the ClinicV2 repository. The permission lookup first asks the
 * permission repository on a DbContext for clinic ids, then loads their details through an
 * ORMDbContext on the same connection.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    [ExcludeFromCodeCoverage]
    public class ClinicService : IClinicService
    {
        private readonly ConnectionString _connectionString;

        public ClinicService(ConnectionString connectionString)
        {
            _connectionString = connectionString ?? throw new ArgumentNullException(nameof(connectionString));
        }

        public string GetClinicNumber(int businessId)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new ORMDbContext(sqlConnection))
            {
                return RepositoryFactory.CreateClinicV2Repository(dbContext).GetClinicNumber(businessId);
            }
        }

        public IList<ClinicV2> GetDetailedClinics(int? clinicId = null)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new ORMDbContext(sqlConnection))
            {
                return RepositoryFactory.CreateClinicV2Repository(dbContext).GetDetailedClinics(clinicId);
            }
        }

        public IList<ClinicV2> GetDetailedClinicsForPermission(ClinicApiPermissionType permission)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new DbContext(sqlConnection))
            {
                var clinicIds = RepositoryFactory.CreateClinicApiPermissionRepository(dbContext).GetClinicIdsWithConsentTo(permission);
                // When no clinic has consented, an empty list is returned at once, so the ClinicV2
                // repository is never called with an empty id list.
                if (!clinicIds.Any())
                {
                    return new List<ClinicV2>();
                }

                // The ORM context reuses the connection already held by the outer DbContext, and
                // it is disposed first because it is nested inside that using block.
                using (var ormDbContext = new ORMDbContext(sqlConnection))
                {
                    return RepositoryFactory.CreateClinicV2Repository(ormDbContext).GetDetailedClinics(clinicIds);
                }
            }
        }
    }
}
