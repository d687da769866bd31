/*
 * Reads database information through a repository on a fresh SqlConnection per call. It uses the
 * plain DbContext rather than an ORMDbContext and disposes both when the call returns; the
 * constructor rejects a null connection string.
 */
using System;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public class DatabaseInformationService : IDatabaseInformationService
    {
        private readonly ConnectionString _connectionString;

        public DatabaseInformationService(ConnectionString connectionString)
        {
            _connectionString = connectionString ?? throw new ArgumentNullException(nameof(connectionString));
        }

        public DatabaseInformation GetDatabaseInformation()
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                return RepositoryFactory.CreateDatabaseInformationRepository(context).GetDatabaseInformation();
            }
        }
    }
}
