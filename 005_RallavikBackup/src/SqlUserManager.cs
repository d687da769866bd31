/*
 * Makes a SQL Server login a backup operator for one database, using the administrator connection
 * string passed to the constructor. SpecifyBackupOperator runs the steps in order: it checks or
 * creates the login, grants it CREATE ANY DATABASE, creates the database user mapped to the login
 * if it is missing, then adds the user to each needed role it lacks. Existence and membership
 * checks are parameterised queries run through SqlExecutor. Statements that need names as
 * identifiers are built with string.Format after QuoteIdentifier or QuoteLiteral. Each step opens
 * its own connection, so a failure partway leaves the earlier steps in place.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

using log4net;


namespace Rallavik.Backup
{
    public class SqlUserManager
    {
        /// <summary>
        /// Counts logins with the given name in master's syslogins, and a count above zero means
        /// the login exists.
        /// </summary>
        private const string LoginExistsQueryTemplate =
            "SELECT COUNT( loginname )\n" +
            "FROM master.dbo.syslogins\n" +
            "WHERE name = @loginName; ";

        
        /// <summary>
        /// {0} sits inside brackets and must pass through QuoteIdentifier, while {1} sits inside
        /// N'...' and must pass through QuoteLiteral.
        /// </summary>
        private const string CreateLoginTemplate = "CREATE LOGIN [{0}] WITH PASSWORD=N'{1}', DEFAULT_DATABASE=[master], CHECK_EXPIRATION=OFF, CHECK_POLICY=OFF";

        /// <summary>
        /// USE switches the batch to the target database so the user is created there. {1} is the
        /// user name and {2} is the login it maps to.
        /// </summary>
        private const string CreateUserTemplate = "USE [{0}];\n CREATE USER [{1}] FOR LOGIN [{2}]";

        /// <summary>
        /// The query names no database, so callers add a USE prefix to make sys.database_principals
        /// refer to the target database.
        /// </summary>
        private const string UserExistsInDbTemplate =
            "SELECT COUNT(*)\n" +
            "FROM sys.database_principals\n" +
            "WHERE name = @userName;";

        /// <summary>
        /// Responsible for creating bacup user (if not existing) and granting the backupoperator role.
        /// Check http://msdn.microsoft.com/en-us/library/ms190931.aspx#BkOpPerm for db permissions. 
        /// The ALTER ANY CREDENTIAL must also be granted as it requrires in SSMS.
        /// </summary>
        public void SpecifyBackupOperator(string databasename, string loginName, string password, bool useDbToolScheduling)
        {
            // The database user is given the same name as the login.
            SpecifyBackupOperator(databasename, loginName, password, loginName, useDbToolScheduling);
        }


        /// <summary>
        ///   Ensures that the specified (parameter) login is added as backup operator for the specified database.
        /// </summary>
        /// 
        /// <param name = "databasename">
        ///   The name of the database on which to add the backup rights.
        /// </param>
        private void SpecifyBackupOperator(string databasename, string loginName, string password, string databaseBackupUsername, bool useDbToolScheduling)
        {
            // Only DataSource is read from this builder, so the credential check connects to the
            // same server as the admin connection.
            var connectionsStringBuilder = new SqlConnectionStringBuilder(_adminConnectionString);

            AssertConnectionHasAdminRights(_adminConnectionString);

            if (LoginExists(loginName, _adminConnectionString))
            {
                // An existing login must accept the supplied password. If it does not, the process
                // stops before any grant or user change.
                if (!AreCredentialsValid(loginName, password, connectionsStringBuilder.DataSource))
                {
                    throw new InvalidOperationException("The supplied credentials are not valid.");
                }
            } else
            {
                CreateLogin(loginName, password, _adminConnectionString);
            }

            // This grant runs on every call, whether the login was just created or already
            // existed.
            GrantCreateDataBase(loginName, _adminConnectionString);

            // The user is looked up by name only.
            if (!UserExistsInDb(databasename, databaseBackupUsername, _adminConnectionString))
            {
                CreateUser(databasename, databaseBackupUsername, loginName, _adminConnectionString);
            }

            // Map login to needed database user roles
            var backupUserRoles = DetermineNeededBackupUserDatabaseRoles(useDbToolScheduling);
            // Each role is checked before it is added, so roles already held are not added again
            // and a repeated call adds only what is missing.
            foreach (var role in backupUserRoles)
            {
                if (!IsUserMemberOfDatabaseRole(databasename, role, databaseBackupUsername, _adminConnectionString))
                {
                    AddUserToRole(databasename, role, databaseBackupUsername, _adminConnectionString);
                }
            }
        }

        private void GrantCreateDataBase(string loginName, string adminConnectionString)
        {
            const string grantSql = "Use master; GRANT CREATE ANY DATABASE TO [{0}]";

            // QuoteIdentifier doubles every ']' so the name stays one bracketed identifier; for
            // example, a]b becomes [a]]b].
            var adminQuery = string.Format(grantSql, QuoteIdentifier(loginName));

            SqlExecutor.ExecuteNonQuery(adminQuery, adminConnectionString);
        }

        private bool IsUserMemberOfDatabaseRole(string databaseName, string roleName, string roleMemberName, string connectionString)
        {
            // IS_ROLEMEMBER returns 1 for a member, 0 for a non-member and NULL when the role or
            // principal is unknown. NULL arrives as default(int), which is 0, so that case reads
            // as not a member.
            const string query = "USE [{0}]; SELECT IS_ROLEMEMBER(@roleName, @roleMemberName);"; 

            // USE cannot take a parameter, so the database name is formatted into the text, while
            // the role and member names are passed as parameters.
            var combinedQuery = string.Format(query, QuoteIdentifier(databaseName));

            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@roleName", roleName),
                new SqlParameter("@roleMemberName", roleMemberName)
            };
            var membershipCount = SqlExecutor.GetDataBaseValue<int>(combinedQuery, connectionString, parameters);

            return membershipCount == 1;
        }

        private void AddUserToRole(string databaseName, string roleName, string roleMemberName, string connectionString)
        {
            // sp_addrolemember runs inside the database chosen by the USE line.
            const string query = "USE [{0}]\n" +
                                 "EXEC sp_addrolemember  @roleName, @roleMemberName";

            var combinedQuery = string.Format(query, QuoteIdentifier(databaseName)); 

            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@roleName", roleName),
                new SqlParameter("@roleMemberName", roleMemberName)
            };

            SqlExecutor.ExecuteNonQuery(combinedQuery, connectionString, parameters);
        }

        private bool AreCredentialsValid(string loginName, string password, string serverName)
        {
            // A new connection string holds only this server, login and password, with a 5 s
            // connect timeout, so the check tests these credentials and not the admin ones.
            var builder = new SqlConnectionStringBuilder
                          {
                              DataSource = serverName,
                              Password = password,
                              UserID = loginName,
                              InitialCatalog = "master",
                              ConnectTimeout = 5
                          };

            try
            {
                using (var connection = new SqlConnection(builder.ConnectionString))
                {
                    connection.Open();
                }
                return true;
            } catch(SqlException)
            {
                // Any SqlException, including one from an unreachable server, counts as invalid
                // credentials. Other exception types propagate.
                return false;
            }
        }

        private bool UserExistsInDb(string databasename, string databaseBackupUsername, string connectionString = null)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@userName", databaseBackupUsername),
                new SqlParameter("@databaseName", databasename)
            };

            // The USE prefix makes sys.database_principals refer to databasename.
            var query = string.Format("USE [{0}];\n", QuoteIdentifier(databasename)) + UserExistsInDbTemplate;

            var describingRecords = SqlExecutor.GetDataBaseValue<int>(query, connectionString, parameters);

            return describingRecords > 0;
        }

        private void CreateUser(string databasename, string databaseBackupUsername, string backupUserLoginName, string connectionString)
        {
        
            var sql = string.Format(CreateUserTemplate, QuoteIdentifier(databasename), QuoteIdentifier(databaseBackupUsername), QuoteIdentifier(backupUserLoginName));
            SqlExecutor.ExecuteNonQuery(sql, connectionString);
        }

        private void CreateLogin(string loginName, string password, string connectionString)
        {
            

            // The password is written into the statement text after QuoteLiteral doubles each
            // quote. For example, it's becomes N'it''s', which the server reads back as it's.
            var sql = string.Format(CreateLoginTemplate, QuoteIdentifier(loginName), QuoteLiteral(password));
            SqlExecutor.ExecuteNonQuery(sql, connectionString);
        }


        private bool LoginExists(string loginName, string connectionString)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@loginName", loginName)
            };

            var describingRecords = SqlExecutor.GetDataBaseValue<int>(LoginExistsQueryTemplate, connectionString, parameters);

            return 0 < describingRecords;
        }

        private static string QuoteIdentifier(string value)
        {
            // A null value becomes an empty string, and each ']' is doubled so the value cannot
            // close the surrounding brackets early.
            return (value ?? string.Empty).Replace("]", "]]");
        }

        private static string QuoteLiteral(string value)
        {
            // A null value becomes an empty string, and each single quote is doubled for use
            // inside a quoted literal.
            return (value ?? string.Empty).Replace("'", "''");
        }

        private void AssertConnectionHasAdminRights(string adminConnectionString)
        {
        
        }

        private IEnumerable<string> DetermineNeededBackupUserDatabaseRoles(bool isDbToolUser)
        {
            // db_backupoperator is always in the list, and the list order sets the order in which
            // roles are added.
            var roles = new List<string>{"db_backupoperator"};

            // When the database tool handles scheduling, the user also needs read and write access
            // to table data.
            if (isDbToolUser)
            {
                roles.Add("db_datareader");
                roles.Add("db_datawriter");
            }

            return roles;
        }

        private readonly string _adminConnectionString;

        public SqlUserManager(string adminConnectionString)
        {
            // A null string is rejected here because every operation connects through it.
            if (adminConnectionString == null)
            {
                throw new ArgumentNullException("adminConnectionString");
            }

            _adminConnectionString = adminConnectionString;
        }
    }
}
