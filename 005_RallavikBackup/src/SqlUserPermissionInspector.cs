/*
 * Checks what the user of one connection string may do on its server and database. A permission
 * check builds a query over sys.fn_my_permissions for that user, filtered to a set of permission
 * names, and compares the number of rows returned with a minimum. When the minimum equals the
 * length of the list, every listed permission is required. The reachability and credential checks
 * run a trivial query and sort the outcome by SqlException number. Error 4060 makes permission
 * checks return false but makes the credential check return true.
 */
using System;
using System.Data.SqlClient;
using log4net;

namespace Rallavik.Backup
{
    public class SqlUserPermissionInspector
    {
        private enum PermissionQueryType
        {
            ControlDatabase,
            PerformDatabaseBackup,
            VerifyBackupFile,
            ReadWriteTableData
        }

        /// <summary>
        /// {0} is the securable class, DATABASE or SERVER, and {1} is a WHERE clause. With a null
        /// securable name, DATABASE means the connection's current database.
        /// </summary>
        private const string PermissionQueryTemplate = "SELECT * FROM sys.fn_my_permissions(null, '{0}') {1}";

        private const string PermissionControl = " WHERE permission_name = 'CONTROL'";

        private const string PermissionSetBackup =
            " WHERE permission_name IN ('BACKUP DATABASE', 'BACKUP LOG', 'CONNECT', 'CHECKPOINT')";

        private const string PermissionVerifyBackupFile =
            " WHERE permission_name = 'CREATE ANY DATABASE'";

        private const string ReadWriteData =
            " WHERE permission_name IN ('CONNECT', 'SELECT', 'INSERT', 'UPDATE', 'DELETE')";


        private readonly string _inspectedUserConnection;

        public SqlUserPermissionInspector(string connectionString)
        {
            if (connectionString == null)
            {
                throw new ArgumentNullException("connectionString");
            }

            _inspectedUserConnection = connectionString;
        }

        public bool IsAdminOrDbOwner()
        {
            // One CONTROL row on the current database is enough.
            return
                MatchesMinimumPermissionSet(
                    PermissionQueryType.ControlDatabase, 1);
        }

        private string CreateDatabasePermissionQuery(PermissionQueryType queryType)
        {
            switch (queryType)
            {
                case PermissionQueryType.ControlDatabase:
                    return string.Format(PermissionQueryTemplate, "DATABASE", PermissionControl);


                case PermissionQueryType.PerformDatabaseBackup:
                    return string.Format(PermissionQueryTemplate, "DATABASE", PermissionSetBackup);
                
                case PermissionQueryType.VerifyBackupFile:
                    return string.Format(PermissionQueryTemplate, "SERVER", PermissionVerifyBackupFile);

                case PermissionQueryType.ReadWriteTableData:
                    return string.Format(PermissionQueryTemplate, "DATABASE", ReadWriteData);
                

                default:
                    var errorMessage = string.Format("The value {0} is not defined in enum PermissionQueryType", (int) queryType);
                    // Reached only for a value outside the four named members, for example one
                    // cast from 9.
                    throw new ArgumentOutOfRangeException("queryType", errorMessage);
            }
        }


        public bool CanPerformBackup()
        {
            // The minimum of 4 equals the number of names in PermissionSetBackup, so BACKUP
            // DATABASE, BACKUP LOG, CONNECT and CHECKPOINT must all be held.
            return
                MatchesMinimumPermissionSet(
                    PermissionQueryType.PerformDatabaseBackup, 4);
               
        }

        private bool MatchesMinimumPermissionSet(PermissionQueryType permissionQueryType, int minimumMatchCount)
        {
            var permissionQuery = CreateDatabasePermissionQuery(permissionQueryType);

            try
            {
                var result = SqlExecutor.FetchTableData(permissionQuery, _inspectedUserConnection);

                // Rows are counted rather than matched by name, so the minimum assumes one row for
                // each listed permission.
                return (result.Rows.Count >= minimumMatchCount);
            } catch (SqlException exception)
            {
                
                
                // ERROR_DATABASE_NOT_FOUND = 4060;
                if (exception.Number == 4060)
                {
                    // Because the connection's database could not be opened, the permission set
                    // counts as not held.
                    return false;
                }

                // Other SQL errors pause an attached debugger and are then rethrown; without a
                // debugger they simply propagate.
                if (System.Diagnostics.Debugger.IsAttached)
                {
                    System.Diagnostics.Debugger.Break();
                }
                throw;
            }
        }

        public bool IsServerAccesible()
        {
            try
            {
                SqlExecutor.GetDataBaseValue<int>("USE master; Select 1;", _inspectedUserConnection);
                
                return true;
            } 
            catch (SqlException ex)
            {
                // Only these two error numbers return false. Any other SqlException, such as a
                // failed login, still returns true.
                if(ex.Number == 10060 || ex.Number == 10061)
                {
                    return false;
                }

                return true;
            }
        }

        public bool AreCredentialsValid()
        {
            try
            {
                SqlExecutor.GetDataBaseValue<int>("USE master; Select 1;", _inspectedUserConnection);
                return true;
            } catch(SqlException ex)
            {
                // This counts as valid credentials, because the error concerns the database and
                // not the login.
                if(ex.Number == 4060) // ERROR_DATABASE_NOT_FOUND
                {
                    return true;
                }

                // Any other SqlException, such as a failed login, means the credentials are
                // invalid, and non-SQL exceptions propagate.
                return false;
            }
        }

        public bool CanVerifyBackup()
        {
            // CREATE ANY DATABASE is checked at server level, not on the database.
            return
                MatchesMinimumPermissionSet(
                    PermissionQueryType.VerifyBackupFile, 1);
        }

        public bool DatabaseExists(string databaseName)
        {
            // InitialCatalog is set to master so the lookup still works when the connection's own
            // database is missing, which would otherwise fail with 4060.
            var builder = new SqlConnectionStringBuilder(_inspectedUserConnection)
                          {
                              InitialCatalog = "master"
                          };

            const string findDatabaseQuery = "USE master; SELECT COUNT(*) FROM sys.databases WHERE name = @name";

            var param = new SqlParameter("@name", databaseName);

            var result = SqlExecutor.GetDataBaseValue<int>(
                findDatabaseQuery, builder.ToString(),
                new[] {param});

            return result > 0;
        }
        
        public bool CanReadWriteToTables()
        {
            // The minimum of 5 equals the number of names in ReadWriteData, so all five
            // permissions must be held.
            return
                 MatchesMinimumPermissionSet(
                     PermissionQueryType.ReadWriteTableData, 5);
        }
    }
}
