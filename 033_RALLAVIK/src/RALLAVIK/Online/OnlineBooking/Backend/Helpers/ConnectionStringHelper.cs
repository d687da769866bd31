/*
 * Formats host, database, user, password and timeout into one semicolon-separated SQL Server
 * connection string by interpolation, with Persist Security Info set to True.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public static class ConnectionStringHelper
    {
        public static string BuildString(string pHost, string pDbName, string pUser,
            string pPassword, int pConnectionTimeout)
        {
            return $"Data Source={pHost};Initial Catalog={pDbName};Persist Security Info=True;User ID={pUser};Password={pPassword};Connection Timeout={pConnectionTimeout}";
        }
    }
}
