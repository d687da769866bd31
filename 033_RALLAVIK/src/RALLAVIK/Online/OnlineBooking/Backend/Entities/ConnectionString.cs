/*
 * Holds SQL Server connection settings as separate server, database, user, password and timeout
 * values and turns them back into connection strings. The parsing constructor splits an existing
 * string with SqlConnectionStringBuilder; DatabaseConnectionString rebuilds through the builder,
 * while GetConnectionString and ToString format through ConnectionStringHelper.
 */
using Rallavik.Online.OnlineBooking.Backend.Helpers;
using System.Data.SqlClient;

namespace BELSAVEL.DesktopApplication
{
    public class ConnectionString
    {
        /// <summary>
        /// Holds the string given to the parsing constructor, then whatever GetConnectionString
        /// last produced.
        /// </summary>
        private string _databaseConnectionString;
        public string ServerName { get; set; }
        public string DatbaseName { get; set; }
        public string UserName { get; set; }
        public string PasswordToUserName { get; set; }
        public int TimeOut { get; set; }

        /// <summary>
        /// Rebuilt on every read from server, database, user and password, with pooling on and
        /// integrated security off so the builder writes User ID and Password.
        /// </summary>
        public string DatabaseConnectionString
        {
            get
            {
                var builder = new SqlConnectionStringBuilder
                {
                    DataSource = ServerName,
                    InitialCatalog = DatbaseName,
                    Password = PasswordToUserName,
                    UserID = UserName,
                    IntegratedSecurity = false,
                    Pooling = true
                };
                return builder.ConnectionString;
            }
        }

        public ConnectionString()
        {
        }

        /// <summary>
        /// Keys missing from the input come back as empty strings, and a missing timeout as the
        /// builder's default of 15 seconds; malformed input makes the builder throw.
        /// </summary>
        public ConnectionString(string connectString)
        {
            _databaseConnectionString = connectString;

            var builder = new SqlConnectionStringBuilder(_databaseConnectionString);
            UserName = builder.UserID;
            ServerName = builder.DataSource;
            DatbaseName = builder.InitialCatalog;
            PasswordToUserName = builder.Password;
            TimeOut = builder.ConnectTimeout;
        }

        /// <summary>
        /// Unlike DatabaseConnectionString, the result also carries the timeout and Persist
        /// Security Info, and it overwrites the stored field.
        /// </summary>
        public string GetConnectionString()
        {
            _databaseConnectionString =
                ConnectionStringHelper.BuildString(ServerName, DatbaseName, UserName, PasswordToUserName, TimeOut);
            return _databaseConnectionString;
        }

        public override string ToString()
        {
            return
                ConnectionStringHelper.BuildString(ServerName, DatbaseName, UserName, PasswordToUserName, TimeOut);
        }
    }
}
