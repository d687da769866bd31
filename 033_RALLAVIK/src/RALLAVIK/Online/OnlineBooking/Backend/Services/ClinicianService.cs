/*
 * Looks up the social security number of the clinician responsible for a business. The single
 * method opens a new SqlConnection and wraps it in an ORMDbContext. It returns what the clinician
 * repository from RepositoryFactory reports for the given business id, disposing both the
 * connection and the context before returning.
 */
using System;
using System.Data.SqlClient;
using System.Diagnostics.CodeAnalysis;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Model.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    [ExcludeFromCodeCoverage]
    public class ClinicianService : IClinicianService
    {
        private readonly ConnectionString _connectionString;

        public ClinicianService(ConnectionString connectionString)
        {
            _connectionString = connectionString ?? throw new ArgumentNullException(nameof(connectionString));
        }

        public string GetBusinessResponsibleClinicianSSN(int businessId)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new ORMDbContext(sqlConnection))
            {
                return RepositoryFactory.CreateClinicianRepository(dbContext).GetBusinessResponsibleClinicianSSN(businessId);
            }
        }
    }
}
