/*
 * Builds a SQL Server connection string from its parts and tests it by opening and then closing a
 * connection. CreateConnetionString both returns the new ConnectionString and stores it, and
 * TestConnection uses the stored value, so CreateConnetionString has to be called first.
 */
using System.Data.SqlClient;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Admin;
using Rallavik.Online.OnlineBooking.Backend.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.Services
{
    public class DatabaseService
    {
        private ConnectionString connectionString;
        public DatabaseService()
        {

        }
        public ConnectionString CreateConnetionString(string pServerName, string pSatabasName, string pUserName, string pPassordToUserName, int pTimeOut)
        {
            ConnectionString con = new ConnectionString();
            con.ServerName = pServerName;
            con.DatbaseName = pSatabasName;
            con.UserName = pUserName;
            con.PasswordToUserName = pPassordToUserName;
            con.TimeOut = pTimeOut;
            // This stored value is what CreateConnection later reads; each call replaces the one
            // before.
            connectionString = con;
            return con;

        }

        public void TestConnection()
        {

            var connection = CreateConnection();
            try
            {
                connection.Open();
                connection.Close();
            }
            catch (SqlException e)
            {
                // A failed open surfaces as CoreException, with the SqlException message and the
                // SqlException itself as inner exception; other exception types pass through
                // unwrapped.
                throw new CoreException(e.Message, e);
            }
        }

        private SqlConnection CreateConnection()
        {
            return new SqlConnection(connectionString.GetConnectionString());
        }

    }
}
