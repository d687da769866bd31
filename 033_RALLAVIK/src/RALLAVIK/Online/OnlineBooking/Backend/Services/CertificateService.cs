/*
 * Reads certificate records from the database. Each call opens its own SqlConnection from the
 * stored connection string and wraps it in a DbContext. It then gets a certificate repository from
 * RepositoryFactory and returns that repository's answer. The connection and context are disposed
 * when the call returns, so only the connection string is shared between calls.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Diagnostics.CodeAnalysis;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    [ExcludeFromCodeCoverage]
    public class CertificateService : ICertificateService
    {
        private readonly ConnectionString _connectionString;

        public CertificateService(ConnectionString connectionString)
        {
            // A null connection string fails here, at construction, so the query methods can use
            // the field without checking it.
            _connectionString = connectionString ?? throw new ArgumentNullException(nameof(connectionString));
        }

        public Certificate GetSioCertificate()
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new DbContext(sqlConnection))
            {
                return RepositoryFactory.CreateCertificateRepository(dbContext).GetSioCertificate();
            }
        }

        public List<Certificate> GetAllSioCertificates()
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new DbContext(sqlConnection))
            {
                // The result is a concrete List, so it is fully built before the context and
                // connection are disposed.
                return RepositoryFactory.CreateCertificateRepository(dbContext).GetAllSioCertificates();
            }
        }
    }
}
