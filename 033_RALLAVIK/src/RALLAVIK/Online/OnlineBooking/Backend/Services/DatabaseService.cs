/*
 * Holds a SQL Server connection description and uses it to test connectivity and to read when the
 * connected database was created. The connection string comes either from the constructor or from
 * CreateConnetionString, which also replaces the stored one. One of them must run before
 * TestConnection or GetDatabaseCreationDateTime. Each of those operations builds its own
 * SqlConnection from the stored value.
 */
using System;
using System.Data.SqlClient;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Dapper;


namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Localservice contractimplementaion: DatabaseService
    /// </summary>
    public class DatabaseService
    {
        /// <summary>
        /// Make sure we have the right connectionstring
        /// </summary>
        private ConnectionString _connectionString;

        public DatabaseService() { }

        public DatabaseService(BELSAVEL.DesktopApplication.ConnectionString connectionString)
        {
            _connectionString = connectionString;
        }

        /// <summary>
        /// Convert values sent in to a connectionstring
        /// </summary>
        /// <param name="pServerName"></param>
        /// <param name="pSatabasName"></param>
        /// <param name="pUserName"></param>
        /// <param name="pPassordToUserName"></param>
        /// <param name="pTimeOut"></param>
        public BELSAVEL.DesktopApplication.ConnectionString CreateConnetionString(string pServerName, string pSatabasName, string pUserName,
            string pPassordToUserName, int pTimeOut)
        {
            var returnConnectionString = new ConnectionString()
            {
                ServerName = pServerName,
                DatbaseName = pSatabasName,
                UserName = pUserName,
                PasswordToUserName = pPassordToUserName,
                TimeOut = pTimeOut
            };
            // Storing the new value means later calls on this instance use it without it being
            // passed again.
            _connectionString = returnConnectionString;
            return returnConnectionString;
        }

        /// <summary>
        /// Test connection to a databse
        /// </summary>
        public void TestConnection()
        {
            // The test is simply opening and closing the connection. A SqlException is wrapped in
            // a CoreException carrying the same message, with the original as the inner exception;
            // other exceptions pass through unchanged.
            var conn = Connect();
            try
            {
                conn.Open();
                conn.Close();
            }
            catch (SqlException ex)
            {
                throw new CoreException(ex.Message, ex);
            }
        }

        private SqlConnection Connect()
        {
            return new SqlConnection(_connectionString.GetConnectionString());
        }

        public DateTime GetDatabaseCreationDateTime()
        {
            using (var conn = new SqlConnection(_connectionString.ToString()))
            using (var context = new DbContext(conn))
            {
                // Reads the creation date from the master database's sysdatabases catalog for the
                // database named by the connection. FirstOrDefault yields DateTime.MinValue when
                // no row matches.
                return context.Query<DateTime>(
                    "SELECT TOP 1 CRDATE FROM MASTER.DBO.SYSDATABASES SDB WHERE SDB.NAME = @Database", new { Database = conn.Database })
                    .FirstOrDefault();
            }
        }
    }
}
