/*
 * Switches one named database to the FULL recovery model by running a single ALTER DATABASE
 * statement through SqlExecutor on the given connection. No result is read back.
 */
using System;
using System.Data.SqlClient;

namespace Rallavik.Backup
{
    public class DatabaseModifier
    {
        private readonly string _connectionString;
        private readonly string _databaseName;

        public DatabaseModifier(string connectionString, string databaseName)
        {
            if (connectionString == null)
            {
                throw new ArgumentNullException("connectionString");
            }
            if (databaseName == null)
            {
                throw new ArgumentNullException("databaseName");
            }
            _connectionString = connectionString;
            _databaseName = databaseName;
        }

        public void ChangeDatabaseRecoveryModel()
        {
            var databaseName = _databaseName;
            // Closing brackets are doubled so the name stays one bracketed identifier, for example
            // a]b becomes [a]]b]. NO_WAIT makes the statement fail rather than wait if the change
            // cannot complete at once.
            var sqlStatement = String.Format("ALTER DATABASE [{0}] SET RECOVERY FULL WITH NO_WAIT;", databaseName.Replace("]", "]]"));
            SqlExecutor.ExecuteNonQuery(sqlStatement, _connectionString, null);
        }
    }
}
