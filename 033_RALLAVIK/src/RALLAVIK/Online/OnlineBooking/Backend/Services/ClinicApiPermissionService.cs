/*
 * Manages clinic API permissions and the related clinic settings, and checks whether the database
 * version is recent enough for this configuration. Most methods open a fresh SqlConnection and
 * DbContext per call, get a permission repository from RepositoryFactory and pass their arguments
 * straight through. GetClinics goes through a clinic DAC built from the connection string instead,
 * and DatabaseUpdateNeeded goes through a DatabaseCompatibilityDAC. Apart from the connection
 * string no state is kept between calls, so the methods can be called in any order.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Diagnostics.CodeAnalysis;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    [ExcludeFromCodeCoverage]
    public class ClinicApiPermissionService : IClinicApiPermissionService
    {
        private readonly ConnectionString _connectionString;

        public ClinicApiPermissionService(ConnectionString connectionString)
        {
            // A null connection string is rejected here, so every method below can use the field
            // without checking it.
            _connectionString = connectionString ?? throw new ArgumentNullException(nameof(connectionString));
        }

        public IEnumerable<ClinicApiPermission> ListPermissions()
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new DbContext(sqlConnection))
            {
                return RepositoryFactory.CreateClinicApiPermissionRepository(dbContext).GetPermissions();
            }
        }

        /// <summary>
        /// Returns the ids of clinics that have consented to the given permission type.
        /// ClinicService.GetDetailedClinicsForPermission makes the same repository call to choose
        /// which clinics to load in detail.
        /// </summary>
        public IEnumerable<int> GetClinicIdsWithConsentTo(ClinicApiPermissionType requestedPermissionType)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new DbContext(sqlConnection))
            {
                return RepositoryFactory.CreateClinicApiPermissionRepository(dbContext).GetClinicIdsWithConsentTo(requestedPermissionType);
            }
        }

        public bool IsPermissionGranted(int businessId, ClinicApiPermissionType permissionType)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new DbContext(sqlConnection))
            {
                return RepositoryFactory.CreateClinicApiPermissionRepository(dbContext).IsPermissionGranted(businessId, permissionType);
            }
        }

        /// <summary>
        /// Unlike IsPermissionGranted, this returns nothing. What happens when the permission is
        /// absent is left entirely to the repository's EnsurePermissionGranted.
        /// </summary>
        public void EnsurePermissionGranted(int businessId, ClinicApiPermissionType permissionType)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new DbContext(sqlConnection))
            {
                RepositoryFactory.CreateClinicApiPermissionRepository(dbContext).EnsurePermissionGranted(businessId, permissionType);
            }
        }

        /// <summary>
        /// Both lists go to the repository in one call on one context, so permissions and settings
        /// are written through the same connection.
        /// </summary>
        public void UpsertPermissions(List<ClinicApiPermission> permissions, List<ClinicSetting> settings)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new DbContext(sqlConnection))
            {
                RepositoryFactory.CreateClinicApiPermissionRepository(dbContext).UpsertPermissions(permissions, settings);
            }
        }

        /// <summary>
        /// No connection is opened in this method; the clinic DAC receives the connection string
        /// itself. The false argument is passed unchanged to GetClinics.
        /// </summary>
        public IEnumerable<Clinic> GetClinics()
        {
            return DACFactory.CreateClinicDAC(_connectionString).GetClinics(false);
        }

        public IEnumerable<ClinicSetting> GetOptinRegSettings()
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new DbContext(sqlConnection))
            {
                return RepositoryFactory.CreateClinicApiPermissionRepository(dbContext).ListOptinClinicSettings();
            }
        }

        /// <summary>
        /// The version read from the database is returned through the out parameter even when no
        /// update is needed, so the caller can report it. Example with minimum major M and build
        /// threshold B: version M.x.(B-1) needs an update, version M.x.B does not, and any major
        /// above M never does, whatever its build.
        /// </summary>
        public bool DatabaseUpdateNeeded(out Version databaseVersion)
        {
            var databaseCompatibilityDac = new DatabaseCompatibilityDAC(_connectionString);
            databaseVersion = databaseCompatibilityDac.GetDatabaseVersion();
            // An update is needed if the major version is below the minimum, or if it is the
            // minimum and the build number is below the configuration update build.
            return databaseVersion.Major < MinimumRallavikDatabaseVersion.MinimumMajorVersion || 
                   (databaseVersion.Major == MinimumRallavikDatabaseVersion.MinimumMajorVersion &&
                    databaseVersion.Build < MinimumRallavikDatabaseVersion.ClinicApiConfigurationUpdate);
        }
    }
}
