/*
 * Reads and writes clinic API permissions through repositories. Each call opens a new
 * SqlConnection and DbContext and disposes both before returning. EnsureInitialized creates
 * default permissions for a fixed list of API names, and DatabaseUpdateNeeded compares the stored
 * database version with a minimum. Clinics are read through a separate data access class that
 * takes the connection string directly.
 */
using System;
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using System.Data.SqlClient;
using Rallavik.Online.OnlineBooking.Backend.Extensions.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Data;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public class ClinicApiPermissionService : IClinicApiPermissionService
    {
        readonly ConnectionString _connectionString;

        /// <summary>
        /// Fails at construction on a null connection string, so later calls never build a
        /// connection from null.
        /// </summary>
        public ClinicApiPermissionService(ConnectionString connectionString)
        {
            if (connectionString == null)
                throw new ArgumentNullException("connectionString");

            _connectionString = connectionString;
        }

        public IEnumerable<ClinicApiPermission> ListPermissions()
        {
            using (SqlConnection connection = new SqlConnection(_connectionString.ToString()))
            using (IDbContext context = new DbContext(connection))
            {
                return RepositoryFactory.CreateClinicApiPermissionRepository(context).GetPermissions();
            }
        }

        public void EnsureInitialized()
        {
            // Apis to ensure defaults
            string[] apis = new string[] { "ToothHealth" };

            using (SqlConnection connection = new SqlConnection(_connectionString.ToString()))
            using (IDbContext context = new DbContext(connection))
            {
                IClinicApiPermissionRepository repository = RepositoryFactory.CreateClinicApiPermissionRepository(context);

                // Makes one default-generation call per API name, all on the same context; the
                // repository decides what the defaults are.
                foreach (string api in apis)
                    repository.GenerateDefaultPermissions(api);
 
            }
        }

        public void UpdatePermsisions(IEnumerable<ClinicApiPermission> permissions)
        {
            using (SqlConnection connection = new SqlConnection(_connectionString.ToString()))
            using (IDbContext context = new DbContext(connection))
            {
                RepositoryFactory.CreateClinicApiPermissionRepository(context).UpdatePermissions(permissions);
            }
        }

        public IEnumerable<Clinic> GetClinics()
        {
            return DACFactory.CreateClinicDAC(_connectionString).GetClinics(false);
        }

        public bool DatabaseUpdateNeeded()
        {
            DatabaseCompatibilityDAC dac = new DatabaseCompatibilityDAC(_connectionString);
            // Example: if the minimum major were 5 and the update build 40, then 5.0.39 needs an
            // update, 5.0.40 does not, 4.9.99 does, and 6.0.0 does not whatever its build.
            System.Version version = dac.GetDatabaseVersion();
            // An update is needed when the major version is below the minimum, or when it is the
            // minimum and the build number is below the one that added clinic API configuration.
            return version.Major < MinimumRallavikDatabaseVersion.MinimumMajorVersion
                || (version.Major == MinimumRallavikDatabaseVersion.MinimumMajorVersion
                    && version.Build < MinimumRallavikDatabaseVersion.ClinicApiConfigurationUpdate);
        }
    }
}
