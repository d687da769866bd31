/*
 * Gives derived repository classes an open SQL Server connection: the connection string is read
 * once in the constructor, each call retries on SqlException, and it gives up with a
 * CoreException.
 */
using System;
using System.Diagnostics;
using System.Data.Common;
using System.Data.SqlClient;
using Dommel;
using Rallavik.Online.Infrastructure.Exceptions;

namespace Rallavik.Online.Infrastructure.Repository
{
    public class DapperRepository  
    {
        private readonly string _connectionString;

        public DapperRepository()
        {
            _connectionString = BELSAVEL.WebApplication.Shared.OpusWebConfiguration.OnlineBookingConnectionString;
        }

        /// <summary>
        /// This method will attempt to connect to the database (this should only be used in the repository classes)
        /// </summary>
        /// <returns>Returns an open database connection</returns>
        protected DbConnection GetOpenConnection()
        {
            DbConnection conn = null;
            int retry = 0;

            // Up to four attempts are made; only a SqlException counts against them, while any
            // other exception from Open leaves the method at once.
            while (retry < 4)
            {
                try
                {
                    var connection = new SqlConnection(_connectionString);
                    connection.Open();
                    conn = connection;
                }
                catch (SqlException se)
                {
                    retry++;
                    Trace.TraceWarning("SQL Exception when trying to connect to database. " + se.ToString());
                    continue;
                }
                // Reached only when Open succeeded, so the loop stops with conn set.
                break;
            }
            // conn stays null only when all four attempts threw.
            if (conn == null)
            {
                Trace.TraceError("Could not connect to SQL Database after 4 retries!");
                throw new CoreException("Could not connect to database.");
            }
            return conn;
        }
    }
}
