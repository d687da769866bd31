/*
 * Wraps SQL Server Management Objects and ADO.NET to discover servers, list, create, attach,
 * detach and drop databases, back them up, read backup file headers, restore chains of backup sets
 * and shrink logs. Methods that take a LoginInfo build and connect their own Server through
 * GetConnectionString. The others work through a Server or Database the caller already holds,
 * reaching the server via Database.Parent. Restores read the file's header into BackupSet objects
 * through GetBackupSets, and the public RestoreDatabase replays those sets one by one through its
 * private overload. Most methods trace an exception and rethrow it, and many close the server
 * connection before returning.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Data;
using System.Data.Sql;
using System.Data.SqlClient;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using Microsoft.SqlServer;
using Microsoft.SqlServer.Management.Smo.Agent;
using OPUS.General;
using LogFile = Microsoft.SqlServer.Management.Smo.LogFile;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Holds no fields, so every call depends only on its arguments and on the SMO objects passed
    /// in. Those objects are shared with the caller, and many methods here close the caller's
    /// Server connection in a finally block.
    /// </summary>
    public static class SmoFunctions
    {
        #region Inner Types

        /// <summary>
        /// Database and Log take the values 1 and 2 from their order. GetBackupSets relies on that
        /// when it casts the numeric header code to this type, and BackupSet.RestoreActionType
        /// switches on the same values, so inserting a member before them would shift both.
        /// </summary>
        public enum BackupType : byte 
        {
            /// <summary>
            /// Zero, the type of a BackupSet made by the parameterless constructor. As a filter in
            /// GetBackupSets, GetFirstBackupSet and GetLastBackupSet it means keep every set
            /// whatever its type.
            /// </summary>
            None,
            Database,
            Log,
            // 053's scheduled ("smart") backup: a full or a log backup into the task's file of the week, as
            // DBFunctions.GetBackupActionType decides. No backup header carries it (value 3 is no header type).
            Smart
        }

        /// <summary>
        /// One entry of the network server enumeration built by GetServers. ID is only the row's
        /// position in that enumeration, starting at 0, not anything stored on the server.
        /// </summary>
        public class ServerItem
        {
            private int _id = 0;
            private string _serverName = "";
            private string _instanceName = "";
            private string _version = "";

            public ServerItem(int id, string serverName, string instanceName, string version)
            {
                _id = id;
                _serverName = serverName;
                _instanceName = instanceName;
                _version = version;
            }

            #region Properties

            public int ID
            {
                get { return _id; }
                set { _id = value; }
            }

            public string ServerName
            {
                get { return _serverName; }
                set { _serverName = value; }
            }

            public string InstanceName
            {
                get { return _instanceName; }
                set { _instanceName = value; }
            }

            public string Version
            {
                get { return _version; }
                set { _version = value; }
            }

            /// <summary>
            /// Builds the name used to address the server: the host part is lowercased, the
            /// instance part keeps its case, and a null or empty instance means the default
            /// instance. For example, server SRV01 with instance SQLEXPRESS gives srv01\SQLEXPRESS,
            /// and SRV01 with a null instance gives srv01. A null ServerName throws here from
            /// ToLower.
            /// </summary>
            public string ServerInstanceName
            {
                get
                {
                    string serverInstanceName = "";

                    if (_instanceName != null && _instanceName != "")
                    {
                        serverInstanceName = String.Format("{0}\\{1}", _serverName.ToLower(), _instanceName);
                    }
                    else
                    {
                        serverInstanceName = _serverName.ToLower();
                    }
                    return serverInstanceName;
                }
            }

            /// <summary>
            /// DisplayedName and ToString both return ServerInstanceName, so a list bound to these
            /// items shows exactly the string a caller would connect with.
            /// </summary>
            public string DisplayedName
            {
                get
                {
                    return ServerInstanceName;
                }
            }
            #endregion

            public override string ToString()
            {
                return ServerInstanceName;
            }
        }

        /// <summary>
        /// Snapshot of one database's server ID and name. AttachDatabase and the private
        /// RestoreDatabase fill a list of these before changing the server, then treat any database
        /// whose ID is missing from that list as the newly created one.
        /// </summary>
        public class DatabaseItem
        {
            private int _id = 0;
            private string _databaseName = "";

            public DatabaseItem(int id, string databaseName)
            {
                _id = id;
                _databaseName = databaseName;
            }

            #region Properties

            public int ID
            {
                get { return _id; }
                set { _id = value; }
            }

            public string DatabaseName
            {
                get { return _databaseName; }
                set { _databaseName = value; }
            }

            public string DisplayedName
            {
                get
                {
                    return DatabaseName;
                }
            }
            #endregion

            public override string ToString()
            {
                return DatabaseName;
            }
        }

        /// <summary>
        /// One backup set read from a backup file's header by GetBackupSets. FileNumber is the
        /// header's Position, the value RESTORE ... WITH FILE = uses to pick a set inside a file
        /// that holds several. BackupType carries the raw header code, which may be a number
        /// outside the named members.
        /// </summary>
        public class BackupSet
        {
            private int _fileNumber = 0;
            private string _backupName = "";
            private BackupType _backupType = BackupType.None;
            private DateTime _backupDate = DateTime.MinValue;
            private long _backupSize = 0;
            private string _databaseName = "";

            #region Properties

            /// <summary>
            /// ID is another name for FileNumber, so code that binds or looks up items by ID gets
            /// the position in the backup file.
            /// </summary>
            public int ID
            {
                get { return FileNumber; }
                set { FileNumber = value; }
            }

            public int FileNumber
            {
                get { return _fileNumber; }
                set { _fileNumber = value; }
            }

            public string BackupName
            {
                get { return _backupName; }
                set { _backupName = value; }
            }

            /// <summary>
            /// Chooses the SMO restore action from the header code: 1 and the differential code 5
            /// restore as Database, 2 as Log, and every other value, None and Smart included, as
            /// Files. The private RestoreDatabase passes this straight to Restore.Action or uses it
            /// to pick the hand-built RESTORE statement.
            /// </summary>
            public RestoreActionType RestoreActionType
            {
                get
                {
                    RestoreActionType restoreActionType = RestoreActionType.Files;

                    switch (_backupType)
                    {
                        case BackupType.None:
                            restoreActionType = RestoreActionType.Files;
                            break;
                        case BackupType.Database:
                        case (BackupType)5: // differential database backup code in the header
                            restoreActionType = RestoreActionType.Database;
                            break;
                        case BackupType.Log:
                            restoreActionType = RestoreActionType.Log;
                            break;
                        default:
                            restoreActionType = RestoreActionType.Files;
                            break;
                    }
                    return restoreActionType;
                }
            }

            public BackupType BackupType
            {
                get { return _backupType; }
            }

            public DateTime BackupDate
            {
                get { return _backupDate; }
            }

            public long BackupSize
            {
                get { return _backupSize; } 
            }

            public string DatabaseName
            {
                get { return _databaseName; }
            }

            /// <summary>
            /// Label of the form 'position: type letter, date time, size kb', e.g. '2: L, &lt;short
            /// date&gt; &lt;short time&gt;, 524288 kb' for a log set at position 2. The letter is
            /// the first character of the enum's text, so Database shows D and Log shows L. A code
            /// outside the named members, such as the differential code 5, shows its first digit.
            /// Date and time follow the current culture.
            /// </summary>
            public string DisplayedName
            {
                get
                {
                    string bt = _backupType.ToString().Substring(0, 1);
                    string bd = _backupDate.ToShortDateString();
                    string bt2 = _backupDate.ToShortTimeString();
                    return String.Format("{0}: {1}, {2} {3}, {4} kb", _fileNumber, bt, bd, bt2, _backupSize);
                }
            }

            /// <summary>
            /// Position plus finish date and time only, e.g. '3: &lt;short date&gt; &lt;short
            /// time&gt;', for lists where type and size are not wanted.
            /// </summary>
            public string ShortDisplayedName
            {
                get
                {
                    string bd = _backupDate.ToShortDateString();
                    string bt = _backupDate.ToShortTimeString();
                    return String.Format("{0}: {1} {2}", _fileNumber, bd, bt);
                }
            }

            /// <summary>
            /// Finish date and time without the position; for a set made by the parameterless
            /// constructor this is the formatted DateTime.MinValue.
            /// </summary>
            public string ShortBackupDateTime
            {
                get
                {
                    string bd = _backupDate.ToShortDateString();
                    string bt = _backupDate.ToShortTimeString();
                    return String.Format("{0} {1}", bd, bt);
                }
            }
            #endregion

            /// <summary>
            /// An empty set: position 0, type None, empty name and database name, DateTime.MinValue
            /// and size 0.
            /// </summary>
            public BackupSet() 
                : this(0, "", BackupType.None, DateTime.MinValue, 0, "")
            {
            }

            /// <summary>
            /// fileNumber is a short because GetBackupSets reads the header Position column as a
            /// short; it is widened to int here. No argument is checked, so nulls are stored as
            /// given.
            /// </summary>
            public BackupSet(short fileNumber, string backupName, BackupType backupType, DateTime backupDate, 
                long backupSize, string databaseName)
            {
                _fileNumber = fileNumber;
                _backupName = backupName;
                _backupType = backupType;
                _backupDate = backupDate;
                _backupSize = backupSize;
                _databaseName = databaseName;
            }

            public override string ToString()
            {
                return DisplayedName;
            }
        }
        #endregion

        #region Private Methods

        /// <summary>
        /// Turns the caller's connection string into the one SMO connects with. Pooling is forced
        /// off, so closing a Server connection ends its session instead of parking it in a pool. A
        /// missing catalog becomes master. With SQL authentication the LoginInfo's user and
        /// password overwrite any in the string. With Windows authentication any User ID and
        /// Password keys are removed so they are not sent alongside integrated security. Example:
        /// 'Data Source=srv;Pooling=true' with SQL login sa gives pooling false, Initial Catalog
        /// Master, User ID sa and the password.
        /// </summary>
        private static string GetConnectionString(LoginInfo loginInfo, bool setApplicationName, string functionName)
        {
            #region SqlConnectionStringBuilder
            SqlConnectionStringBuilder connectionStringBuilder = null;
            connectionStringBuilder = new SqlConnectionStringBuilder(loginInfo.ConnectionString);

            if (connectionStringBuilder.Pooling == true)
            {
                connectionStringBuilder.Pooling = false;
            }

            // The builder reports a string without any catalog key as an empty InitialCatalog,
            // which is the case handled here; an explicit catalog is kept.
            if (connectionStringBuilder.InitialCatalog == "")
            {
                connectionStringBuilder.InitialCatalog = "Master";
            }

            if (!loginInfo.IntegratedSecurity)
            {
                connectionStringBuilder.IntegratedSecurity = false;
                connectionStringBuilder.UserID = loginInfo.DbUserName;
                connectionStringBuilder.Password = loginInfo.DbPassword;
            }
            else
            {
                connectionStringBuilder.IntegratedSecurity = true;
                connectionStringBuilder.Remove("User ID");
                connectionStringBuilder.Remove("Password");
            }
            #endregion
            return connectionStringBuilder.ConnectionString;
        }

        /// <summary>
        /// Makes a value fit to place between [ and ] in generated T-SQL by doubling each closing
        /// bracket: a]b becomes a]]b, and [a]]b] then names a]b. Null yields an empty string.
        /// </summary>
        private static string EscapeSqlIdentifier(string value)
        {
            return value != null ? value.Replace("]", "]]") : "";
        }

        /// <summary>
        /// Makes a value fit to place inside an N'...' literal by doubling each single quote, so
        /// it's becomes it''s. Null yields an empty string.
        /// </summary>
        private static string EscapeSqlString(string value)
        {
            return value != null ? value.Replace("'", "''") : "";
        }

        #endregion

        #region Public Methods

        #region Servers
        /// <summary>
        /// Get available servers in the network
        /// </summary>
        /// <returns></returns>
        public static List<ServerItem> GetServers()
        {
            // Asks SqlDataSourceEnumerator for the SQL Server instances that answer on the local
            // network, and turns each row into a ServerItem numbered from 0 in row order. The
            // answer depends on which servers reply in time, so two calls can return different
            // lists. A null or empty table gives an empty list rather than null. An exception from
            // the enumeration is traced and rethrown.
            List<ServerItem> servers = null;

            try
            {
                servers = new List<ServerItem>();

                // Instance is the shared enumerator; GetDataSources blocks while it waits for
                // replies.
                SqlDataSourceEnumerator enumerator = SqlDataSourceEnumerator.Instance;
                System.Data.DataTable dt = enumerator.GetDataSources();

                if (dt != null && dt.Rows.Count != 0)
                {
                    int serverCount = 0;

                    foreach (DataRow row in dt.Rows)
                    {
                        string serverName = (String)row["ServerName"];
                        // InstanceName and Version become null when the row holds DBNull, which
                        // ServerItem.ServerInstanceName treats as the default instance; ServerName
                        // is cast without such a check.
                        string instanceName = row["InstanceName"] != DBNull.Value ? (String)row["InstanceName"] : null;
                        string version = row["Version"] != DBNull.Value ? (String)row["Version"] : null;

                        ServerItem serverItem = new ServerItem(serverCount, serverName, instanceName, version);

                        servers.Add(serverItem);
                        serverCount++;
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            return servers;
        }
        #endregion

        #region Databases

        public static Database FindDatabase(string serverInstanceName, string databaseName, string username, string password)
        {
            // Packs the three values into a LoginInfo and searches with the overload below; every
            // other LoginInfo setting keeps that class's own default.
            return SmoFunctions.FindDatabase(new LoginInfo()
                {
                    ServerInstanceName = serverInstanceName,
                    DbUserName = username,
                    DbPassword = password
                },
                databaseName);
        }

        public static Database FindDatabase(LoginInfo loginInfo, string databaseName)
        {
            // Lists every database on the server, offline, master and other system databases
            // included. It returns the first whose Name equals databaseName under ordinal,
            // case-sensitive comparison, or null when none matches. The returned object's server
            // connection has already been closed by GetDatabases.
            Database database = null;

            try
            {
                List<Database> databases = GetDatabases(loginInfo, true, true, true);
                foreach (Database db in databases)
                {
                    if (db.Name == databaseName)
                    {
                        database = db;
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            return database;
        }

        /// <summary>
        /// Gets the current server databases.
        /// </summary>
        /// <param name="serverInstanceName"></param>
        /// <returns></returns>
        public static List<Database> GetDatabases(string serverInstanceName, 
            string username,
            string password,
            bool includeOfflineDatabases,
            bool includeMasterDatabase,
            bool includeSystemDatabases)
        {
            // Same packing into a LoginInfo as the FindDatabase wrapper before delegating to the
            // LoginInfo overload.
            return SmoFunctions.GetDatabases(new LoginInfo() 
                { ServerInstanceName = serverInstanceName, 
                  DbUserName = username, 
                  DbPassword = password },
                  includeOfflineDatabases,
                  includeMasterDatabase,
                  includeSystemDatabases
                );
        }

        /// <summary>
        /// Gets the current server databases
        /// </summary>
        /// <param name="loginInfo"></param>
        /// <returns></returns>
        public static List<Database> GetDatabases(LoginInfo loginInfo, 
            bool includeOfflineDatabases,
            bool includeMasterDatabase,
            bool includeSystemDatabases)
        {
            // Connects a new Server with the settings from GetConnectionString, collects the
            // databases that pass the three filters, and closes the connection. The Database
            // objects keep that Server as Parent, so later calls such as DeleteDatabase,
            // BackupDatabase or TruncateLog reach the server through it. If the connect fails, the
            // exception is rethrown and no list is returned.
            List<Database> databases = null;

            try
            {
                databases = new List<Database>();

                Server server = null;
                bool isConnected = false;

                try
                {
                    server = new Server(loginInfo.ServerInstanceName);
                    server.ConnectionContext.ServerInstance = loginInfo.ServerInstanceName;
                    string connectionString = GetConnectionString(loginInfo, true, "GetDatabases");
                    server.ConnectionContext.ConnectionString = connectionString;

                    server.ConnectionContext.Connect();
                    isConnected = true;
                }
                catch (ConnectionFailureException)
                {
                    server = null;
                    isConnected = false;
                    throw;
                }

                if (server != null && isConnected)
                {
                    DatabaseCollection smoDatabases = server.Databases;

                    if (server.Databases.Count != 0)
                    {
                        int databaseCount = 0;

                        foreach (Database smoDatabase in server.Databases)
                        {
                            // The non-short-circuit | and & evaluate both sides, so IsAccessible
                            // is read for every database. A database passes this test if it is
                            // accessible or if offline ones are wanted.
                            if (smoDatabase.IsAccessible | includeOfflineDatabases)
                            {
                                // Because & binds tighter than ||, a user database is always kept,
                                // master only with includeMasterDatabase, and any system database,
                                // master included, with includeSystemDatabases. Example with
                                // offline false, master true and system false on a server holding
                                // master, msdb and an online Sales: Sales and master are kept,
                                // msdb is dropped.
                                if (!SmoFunctions.IsSystemDatabase(smoDatabase) 
                                    || SmoFunctions.IsMasterDatabase(smoDatabase) & includeMasterDatabase 
                                    || SmoFunctions.IsSystemDatabase(smoDatabase) & includeSystemDatabases)
                                {
                                    databases.Add(smoDatabase);
                                    databaseCount++;
                                }
                            }
                        }
                    }

                    if (server.ConnectionContext.IsOpen)
                    {
                        server.ConnectionContext.Disconnect();
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            return databases;
        }

        /// <summary>
        /// True only for a database SMO marks as a system object whose lowercased name is master. A
        /// null database, or a user database that happens to be named master, gives false.
        /// </summary>
        public static bool IsMasterDatabase(Database database)
        {
            bool result = false;

            if (database != null)
            {
                if (database.IsSystemObject)
                {
                    if (database.Name.ToLower() == "master")
                    {
                        result = true;
                    }
                    else
                    {
                        result = false;
                    }
                }
                else
                {
                    result = false;
                }
            }
            else
            {
                result = false;
            }
            return result;
        }

        /// <summary>
        /// SMO's IsSystemObject flag decides first. Only when it is false does the name list apply,
        /// compared case-sensitively, so the listed names count only in exactly these spellings. A
        /// null database gives false. GetDatabases uses this to hide such databases unless
        /// includeSystemDatabases is set.
        /// </summary>
        public static bool IsSystemDatabase(Database database)
        {
            bool result = false;
            
            if (database != null)
            {
                if (database.IsSystemObject)
                {
                    result = true;
                }
                else
                {
                    switch (database.Name)
                    {
                        case "master":
                        case "model":
                        case "msdb":
                        case "tempdb":
                            result = true;
                            break;

                        case "pubs": // sql 2000 / 2005
                        case "Northwind": // sql 2000 / 2005
                            result = true;
                            break;
                        default:
                            result = false;
                            break;
                    }
                }
            }
            else
            {
                result = false;
            }
            return result;
        }

        public static Database CreateDatabase(string serverInstanceName, string databaseName, string folder,
            string username,
            string password)
        {
            // Packs the values into a LoginInfo and delegates, as the FindDatabase and
            // GetDatabases wrappers do.
            return SmoFunctions.CreateDatabase(new LoginInfo() 
                    { 
                      ServerInstanceName = serverInstanceName, 
                      DbUserName = username, 
                      DbPassword = password 
                    },
                      databaseName,
                      folder
                    );
        }

        public static Database CreateDatabase(LoginInfo loginInfo, string databaseName, string folder)
        {
            // Connects a new Server, defines a database with a PRIMARY filegroup holding one data
            // file plus one log file, creates it and returns the refreshed SMO object. File names
            // come from databaseName and folder: Sales in D:\Data gives logical Sales_Data at
            // D:\Data\Sales.mdf and Sales_Log at D:\Data\Sales.ldf. folder is a path on the server
            // machine and is joined with a backslash, so one ending in a backslash gives a doubled
            // separator. A failed create is traced and rethrown.
            Database database = null;

            try
            {
                Server server = null;
                bool isConnected = false;

                try
                {
                    server = new Server();
                    server.ConnectionContext.ServerInstance = loginInfo.ServerInstanceName;
                    string connectionString = GetConnectionString(loginInfo, true, "NewDatabase");
                    server.ConnectionContext.ConnectionString = connectionString;

                    server.ConnectionContext.Connect();
                    isConnected = true;
                }
                catch (ConnectionFailureException)
                {
                    server = null;
                    isConnected = false;
                    throw;
                }

                if (server != null && isConnected)
                {
                    database = new Database();
                    // The new Database gets its server through Parent before anything else, since
                    // SMO takes from Parent the server it will create the database on.
                    database.Parent = server;
                    database.Name = databaseName;

                    FileGroupCollection fileGroups = database.FileGroups;
                    // Files are only added when the object holds no filegroup yet, and below no
                    // log file yet, so the default layout never doubles a definition already
                    // present.
                    if (fileGroups != null && fileGroups.Count == 0)
                    {
                        FileGroup file = new FileGroup(database, "PRIMARY");
                        // IsDefault makes PRIMARY the filegroup that new objects go to when none
                        // is named.
                        file.IsDefault = true;
                        DataFileCollection dataFiles = file.Files;

                        string logicalName = String.Format("{0}_Data", databaseName);
                        string physicalName = String.Format("{0}\\{1}.mdf", folder, databaseName);

                        DataFile dataFile = new DataFile(file, logicalName, physicalName);
                        dataFiles.Add(dataFile);

                        fileGroups.Add(file);
                    }

                    LogFileCollection logFiles = database.LogFiles;
                    if (logFiles != null && logFiles.Count == 0)
                    {
                        string logicalName = String.Format("{0}_Log", databaseName);
                        string physicalName = String.Format("{0}\\{1}.ldf", folder, databaseName);

                        LogFile logFile = new LogFile(database, logicalName, physicalName);
                        logFiles.Add(logFile);
                    }

                    // Create(false) is a normal create, not one for attaching existing files. The
                    // two Refresh calls reload the object's properties from the server and make
                    // server.Databases list the new database.
                    database.Create(false);
                    database.Refresh();
                    server.Databases.Refresh();

                    if (server.ConnectionContext.IsOpen)
                    {
                        server.ConnectionContext.Disconnect();
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            return database;
        }

        /// <summary>
        /// Delete database.
        /// </summary>
        public static bool DeleteDatabase(Database database)
        {
            // Drops database after evicting its users: all its sessions are killed, it is set to
            // single-user with open transactions rolled back at once, its backup history is
            // deleted, and it is dropped. Errors in the eviction step are only traced, so the drop
            // is still attempted. Returns true on success; a null database or a failed drop
            // throws, so false is never returned. The server connection is closed on both paths.
            bool result = false;
            Server server = null;

            try
            {
                if (database != null)
                {
                    server = database.Parent;

                    try
                    {
                        server.KillAllProcesses(database.Name);
                        // KillAllProcesses ends existing sessions, but new ones could connect
                        // right after; switching to single-user with immediate rollback keeps them
                        // out until the drop.
                        database.DatabaseOptions.UserAccess = DatabaseUserAccess.Single;
                        database.Alter(TerminationClause.RollbackTransactionsImmediately);
                    }
                    catch (Exception ex)
                    {
                        System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                    }

                    // DropBackupHistory deletes this database's backup and restore history on the
                    // server; it runs before Drop, while the object still refers to an existing
                    // database.
                    database.DropBackupHistory();
                    database.Drop();
                    server.Databases.Refresh();

                    if (server.ConnectionContext.IsOpen)
                    {
                        server.ConnectionContext.Disconnect();
                    }
                    result = true;
                }
                else
                {
                    throw new ArgumentException("Argument 'database' cannot be null.");
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
            return result;
        }

        /// <summary>
        /// Detach database.
        /// </summary>
        public static bool DetachDatabase(Database database)
        {
            // Uses the same eviction as DeleteDatabase, then detaches the database by name and
            // refreshes the server's list. The updateStatistics argument true updates its
            // statistics before the detach. The files stay on disk and can be brought back with
            // AttachDatabase. A FailedOperationException is traced with its SmoExceptionType
            // before being rethrown, and a null database throws ArgumentException.
            bool result = false;

            try
            {
                if (database != null)
                {
                    Server server = database.Parent;

                    try
                    {
                        server.KillAllProcesses(database.Name);
                        database.DatabaseOptions.UserAccess = DatabaseUserAccess.Single;
                        database.Alter(TerminationClause.RollbackTransactionsImmediately);
                    }
                    catch (Exception ex)
                    {
                        System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                    }

                    server.DetachDatabase(database.Name, true);
                    server.Databases.Refresh();

                    if (server.ConnectionContext.IsOpen)
                    {
                        server.ConnectionContext.Disconnect();
                    }
                    result = true;
                }
                else
                {
                    throw new ArgumentException("Argument 'database' cannot be null.");
                }
            }
            catch (FailedOperationException ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0} ({1})", ex.Message, ex.SmoExceptionType));
                throw;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            return result;
        }

        public static Database AttachDatabase(string serverInstanceName, string databaseName, string dataPath, string logPath,
            string username, 
            string password)
        {
            // Packs the values into a LoginInfo and delegates to the overload below.
            return SmoFunctions.AttachDatabase(new LoginInfo()
                {
                    ServerInstanceName = serverInstanceName,
                    DbUserName = username,
                    DbPassword = password
                },
                databaseName,
                dataPath,
                logPath);
        }

        public static Database AttachDatabase(LoginInfo loginInfo, string databaseName, string dataPath, string logPath)
        {
            // Connects a new Server, records the ID of every database on it, attaches databaseName
            // from the data file and the log file, and returns the first database whose ID was not
            // recorded. Example: with IDs 1 to 6 present before and 1 to 7 after, database 7 is
            // returned whatever name the server lists it under. Paths are as the server machine
            // sees them. If no unrecorded ID appears, null is returned; an attach failure is
            // traced and rethrown.
            Database database = null;

            try
            {
                Server server = null;
                bool isConnected = false;

                try
                {
                    server = new Server();
                    server.ConnectionContext.ServerInstance = loginInfo.ServerInstanceName;
                    string connectionString = GetConnectionString(loginInfo, true, "NewDatabase");
                    server.ConnectionContext.ConnectionString = connectionString;

                    server.ConnectionContext.Connect();
                    isConnected = true;
                }
                catch (ConnectionFailureException)
                {
                    server = null;
                    isConnected = false;
                    throw;
                }

                if (server != null && isConnected)
                {
                    // Create list of databases before attach method.
                    List<DatabaseItem> databasesBeforeAttach = new List<DatabaseItem>();
                    foreach (Database db in server.Databases)
                    {
                        DatabaseItem dbItem = new DatabaseItem(db.ID, db.Name);
                        databasesBeforeAttach.Add(dbItem);
                    }
                    // The data file is added first and the log file second, and SMO hands the
                    // files to the server in this order.
                    StringCollection fileCollection = new StringCollection();
                    fileCollection.Add(dataPath);
                    fileCollection.Add(logPath);

                    server.AttachDatabase(databaseName, fileCollection);
                    server.Databases.Refresh();

                    // Return new database.
                    foreach (Database smoDatabase in server.Databases)
                    {
                        bool found = false;
                        foreach (DatabaseItem dbItem in databasesBeforeAttach)
                        {
                            if (dbItem.ID == smoDatabase.ID)
                            {
                                found = true;
                                break;
                            }
                        }
                        if (!found)
                        {
                            database = smoDatabase;
                            break;
                        }
                    }

                    if (server.ConnectionContext.IsOpen)
                    {
                        server.ConnectionContext.Disconnect();
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            return database;
        }
        #endregion

        #region Backup

        public static DateTime GetLastBackupDate(Database database)
        {
            // Returns the later of SMO's last full backup time and last log backup time, so a
            // database whose full backup is older than its last log backup reports the log time.
            // On equal ticks the full backup time is returned, which is the same value. A null
            // database throws NullReferenceException, which is traced and rethrown.
            DateTime dateTime = DateTime.MinValue;

            try
            {
                DateTime lastBackupDate = database.LastBackupDate;
                DateTime lastLogBackupDate = database.LastLogBackupDate;

                if (lastBackupDate.Ticks >= lastLogBackupDate.Ticks)
                {
                    dateTime = lastBackupDate;
                }
                else
                {
                    dateTime = lastLogBackupDate;
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            return dateTime;
        }

        public static bool CheckBackup(Database db, int maxHoursWithoutBackup, string path)
        {
            // Reads the header of the backup file at path through db's server, and returns true at
            // the first full set (type 1) that finished after now minus maxHoursWithoutBackup, in
            // local time. Example: a limit of 24 at 18:00 gives a cutoff of 18:00 the day before;
            // a full set finished 20 hours ago returns true, while log sets never count. A set
            // with no finish time counts as DateTime.MinValue and never passes. Sets are not
            // filtered by database name, so db serves only to reach a server.
            DateTime dtNow = DateTime.Now;
            DateTime dt = dtNow.AddHours(-maxHoursWithoutBackup);

            Restore restore = new Restore();
            BackupDeviceItem bdi = new BackupDeviceItem(path, DeviceType.File);
            restore.Devices.Add(bdi);

            DataTable header = restore.ReadBackupHeader(db.Parent);
            if (header.Rows.Count != 0)
            {
                foreach (DataRow row in header.Rows)
                {
                    // ToString makes the comparison independent of the numeric type the header
                    // column uses.
                    string backupType = row["BackupType"].ToString();
                    if (backupType == "1") // only full backup !!!
                    {
                        DateTime backupFinishDate = row["BackupFinishDate"] != DBNull.Value ?
                            (DateTime)row["BackupFinishDate"] : DateTime.MinValue;

                        if (backupFinishDate > dt)
                        {
                            return true;
                        }
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Backup database.
        /// </summary>
        public static void BackupDatabase(Database database,
            string path,
            BackupActionType backupActionType,
            PercentCompleteEventHandler percentCompleteEventHandler,
            ServerMessageEventHandler serverMessageEventHandler)
        {
            // Runs a server-side backup of database into the file at path with the given action,
            // naming the set '<database> - <action> Backup', e.g. 'Sales - Log Backup'. Initialize
            // is left at its default, so each call appends a new set to the file instead of
            // overwriting it; this is how one file comes to hold the several positions
            // GetBackupSets lists. Progress is reported to the handlers every 5 percent. The
            // server connection is closed in finally.
            Server server = null;

            try
            {
                if (database != null)
                {
                    server = database.Parent;

                    Backup backupRestore = new Backup();
                    backupRestore.BackupSetName = String.Format("{0} - {1} Backup", database.Name, backupActionType);
                    backupRestore.Action = backupActionType;
                    backupRestore.Database = database.Name;
                    backupRestore.PercentCompleteNotification = 5;
                    backupRestore.PercentComplete += percentCompleteEventHandler;
                    backupRestore.Information += serverMessageEventHandler;
                    // RetainDays 8 stamps the set so it does not expire for eight days. The server
                    // refuses to overwrite the file before then, while appending is not affected.
                    backupRestore.RetainDays = 8;

                    BackupDeviceItem bdi = new BackupDeviceItem(path, DeviceType.File);
                    backupRestore.Devices.Add(bdi);
                    backupRestore.SqlBackup(server);

                    // Refresh reloads properties such as LastBackupDate and LastLogBackupDate,
                    // which GetLastBackupDate reads.
                    database.Refresh();
                }
                else
                {
                    throw new ArgumentException("Argument 'database' cannot be null.");
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
        }

        /// <summary>
        /// Backup database, no truncation log part.
        /// </summary>
        public static void BackupDatabaseNoTruncation(Database database,
            string path,
            BackupActionType backupActionType,
            PercentCompleteEventHandler percentCompleteEventHandler,
            ServerMessageEventHandler serverMessageEventHandler)
        {
            // Same as BackupDatabase except for the LogTruncation setting below; set name,
            // progress step, retention and append behaviour are identical.
            Server server = null;

            try
            {
                if (database != null)
                {
                    server = database.Parent;

                    Backup backupRestore = new Backup();
                    backupRestore.BackupSetName = String.Format("{0} - {1} Backup", database.Name, backupActionType);
                    backupRestore.Action = backupActionType;
                    backupRestore.Database = database.Name;
                    // NoTruncate maps to BACKUP ... WITH NO_TRUNCATE. For a log backup the log is
                    // not truncated afterwards, and the backup is attempted even if the database
                    // is damaged.
                    backupRestore.LogTruncation = BackupTruncateLogType.NoTruncate;
                    backupRestore.PercentCompleteNotification = 5;
                    backupRestore.PercentComplete += percentCompleteEventHandler;
                    backupRestore.Information += serverMessageEventHandler;
                    backupRestore.RetainDays = 8;

                    BackupDeviceItem bdi = new BackupDeviceItem(path, DeviceType.File);
                    backupRestore.Devices.Add(bdi);
                    backupRestore.SqlBackup(server);

                    database.Refresh();
                }
                else
                {
                    throw new ArgumentException("Argument 'database' cannot be null.");
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
        }
        #endregion

        #region Restore

        /// <summary>
        /// Restore database.
        /// </summary>
        public static Database RestoreDatabase(Server server,
            Database database,
            string backupPath, 
            string restoredDatabaseName,
            string folder,
            bool replaceDatabase, 
            List<BackupSet> backupSetList,
            PercentCompleteEventHandler percentCompleteEventHandler,
            ServerMessageEventHandler serverMessageEventHandler)
        {
            // Restores a chain of backup sets from the single file at backupPath under
            // restoredDatabaseName. It uses the given sets in list order, or every set in the file
            // in header order when backupSetList is null. All but the last set are restored WITH
            // NORECOVERY so later sets can follow; the last brings the database online. Returns
            // what the last step returned, or null for an empty list. With replaceDatabase,
            // sessions on database are killed first, and a failure there is only traced. The
            // caller's server connection is closed in finally.
            Database restoredDatabase = null;

            try
            {
                if (server != null)
                {
                    if (database != null && replaceDatabase)
                    {
                        try
                        {
                            server.KillAllProcesses(database.Name);
                        }
                        catch (Exception ex)
                        {
                            System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                        }
                    }

                    if (backupSetList != null)
                    {
                        if (backupSetList.Count != 0)
                        {
                            int backupSetCount = 0;

                            foreach (BackupSet backupSet in backupSetList)
                            {
                                // Example with three sets: counts 0 and 1 give NoRecovery true,
                                // and count 2 (Count - 1) gives false, so only the last restore
                                // recovers the database.
                                bool noRecovery = backupSetCount == (backupSetList.Count - 1) ? false : true;

                                restoredDatabase = SmoFunctions.RestoreDatabase(server,
                                    database,
                                    backupPath,
                                    backupSet.RestoreActionType,
                                    noRecovery,
                                    restoredDatabaseName,
                                    folder,
                                    replaceDatabase,
                                    backupSet.FileNumber,
                                    percentCompleteEventHandler,
                                    serverMessageEventHandler);

                                backupSetCount++;
                            }
                        }
                    }
                    else
                    {
                        // With no list, GetBackupSets with the None filter returns every set in
                        // the file, so the file must contain exactly one restore chain in the
                        // order it should be applied.
                        List<BackupSet> backupSetList2 = SmoFunctions.GetBackupSets(server, backupPath);
                        int backupSetCount = 0;

                        foreach (BackupSet backupSet in backupSetList2)
                        {
                            bool noRecovery = backupSetCount == (backupSetList2.Count - 1) ? false : true;

                            restoredDatabase = SmoFunctions.RestoreDatabase(server,
                                database,
                                backupPath,
                                backupSet.RestoreActionType,
                                noRecovery,
                                restoredDatabaseName,
                                folder,
                                replaceDatabase,
                                backupSet.FileNumber,
                                percentCompleteEventHandler,
                                serverMessageEventHandler);

                            backupSetCount++;
                        }
                    }
                }
                else
                {
                    throw new ArgumentException("Argument 'database' cannot be null.");
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
            return restoredDatabase;
        }

        /// <summary>
        /// Restore database.
        /// </summary>
        private static Database RestoreDatabase(Server server, 
            Database database,
            string backupPath, 
            RestoreActionType restoreActionType,
            bool noRecovery, 
            string restoredDatabaseName,
            string folder,
            bool replaceDatabase, 
            int fileNumber, 
            PercentCompleteEventHandler percentCompleteEventHandler,
            ServerMessageEventHandler serverMessageEventHandler)
        {
            // Restores the one set at position fileNumber. The set's file list decides the method:
            // exactly two files (data and log) go through SMO's Restore with file moves. Exactly
            // three are restored by a hand-built RESTORE statement that also moves the third file,
            // and any other count throws NotSupportedException. After a recovering restore into a
            // database that did not exist before, the new database is found by ID, and the logical
            // file names taken from the backup are renamed after it. Errors are traced and
            // rethrown, and the server connection is closed in finally.
            Database restoredDatabase = null;

            try
            {
                if (server != null)
                {
                    // GetBackupSet confirms that the position exists and supplies the name of the
                    // database the set came from; a missing position throws ArgumentException
                    // below.
                    BackupSet backupSet = SmoFunctions.GetBackupSet(server, backupPath, fileNumber);
                    if (backupSet != null)
                    {
                        string backupDatabaseName = backupSet.DatabaseName;

                        // Create list of databases before restore method.
                        List<DatabaseItem> databasesBeforeAttach = new List<DatabaseItem>();
                        // The IDs recorded here are compared after the restore to find a database
                        // it created; they are only used when not replacing.
                        foreach (Database db in server.Databases)
                        {
                            DatabaseItem dbItem = new DatabaseItem(db.ID, db.Name);
                            databasesBeforeAttach.Add(dbItem);
                        }

                        Restore restore = new Restore();
                        restore.Database = restoredDatabaseName;
                        restore.Action = restoreActionType;
                        restore.FileNumber = fileNumber;
                        // NoRecovery leaves the database restoring so the next set of the chain
                        // can be applied, and ReplaceDatabase lets the restore overwrite an
                        // existing database of that name.
                        restore.NoRecovery = noRecovery;
                        restore.ReplaceDatabase = replaceDatabase;
                        restore.PercentCompleteNotification = 5;
                        restore.PercentComplete += percentCompleteEventHandler;
                        restore.Information += serverMessageEventHandler;

                        BackupDeviceItem bdi = new BackupDeviceItem(backupPath, DeviceType.File);
                        restore.Devices.Add(bdi);

                        // ReadFileList lists the files stored in the set, one row each. Its Type
                        // column is D for data and L for log, and S marks the third kind of file
                        // handled by the three-file branch.
                        DataTable fileList = restore.ReadFileList(server);

                        if (fileList.Rows.Count == 2)
                        {
                            // The new database always need two paths (mdf and ldf)

                            foreach (DataRow row in fileList.Rows)
                            {
                                 string type = (string)row["Type"];

                                 string from = "";
                                 string to = "";

                                // A data file goes to the path of the first data file in the
                                // existing database's first filegroup when replacing, or to
                                // folder\restoredDatabaseName.mdf otherwise. For example,
                                // restoring as SalesCopy into D:\Data sends it to
                                // D:\Data\SalesCopy.mdf.
                                if (type.ToUpper() == "D")
                                {
                                    string logicalName = (string)row["LogicalName"];
                                    string physicalName = "";

                                    // Without a database object, or with no filegroups,
                                    // physicalName stays empty. When replacing, the move is then
                                    // skipped below and the file keeps the path stored in the
                                    // backup.
                                    if (database != null && database.FileGroups.Count != 0)
                                    {
                                        FileGroupCollection fgc = database.FileGroups;

                                        FileGroup fg = database.FileGroups[0];
                                        if (fg != null)
                                        {
                                            physicalName = fg.Files[0].FileName;
                                        }
                                    }

                                    if (replaceDatabase)
                                    {
                                        from = logicalName;
                                        to = physicalName;
                                    }
                                    else
                                    {
                                        from = logicalName;
                                        to = String.Format("{0}\\{1}.mdf", folder, restoredDatabaseName);
                                    }
                                }
                                else if (type.ToUpper() == "L")
                                {
                                    // Log files follow the same rule as data files, using the
                                    // existing database's first log file or
                                    // folder\restoredDatabaseName.ldf.
                                    string logicalName = (string)row["LogicalName"];
                                    string physicalName = "";

                                    if (database != null && database.LogFiles.Count != 0)
                                    {
                                        LogFile lf = database.LogFiles[0];
                                        if (lf != null)
                                        {
                                            physicalName = lf.FileName;
                                        }
                                    }

                                    if (replaceDatabase)
                                    {
                                        from = logicalName;
                                        to = physicalName;
                                    }
                                    else
                                    {
                                        from = logicalName;
                                        to = String.Format("{0}\\{1}.ldf", folder, restoredDatabaseName);
                                    }
                                }

                                // A move is only added when both names are known, so rows of any
                                // type other than D and L add nothing.
                                if (from != "" && to != "")
                                {
                                    RelocateFile relocateFile = new RelocateFile(from, to);
                                    restore.RelocateFiles.Add(relocateFile);
                                }
                            }

                            // SqlRestore runs synchronously, raising PercentComplete every 5
                            // percent and Information messages through the handlers attached
                            // above.
                            restore.SqlRestore(server);
                        }
                        else if (fileList.Rows.Count == 3)
                        {
                            // new result set more bigger than before
                            string sql = "";
                            // Builds the statement for three files, which runs in master. A
                            // database restore moves the data, log and type S files to
                            // folder\name.mdf, folder\name.ldf and folder\name with no extension.
                            // A log restore carries no MOVE clauses, since the files already sit
                            // where the earlier database restore put them. Every name passes
                            // through EscapeSqlIdentifier or EscapeSqlString. The progress
                            // handlers are not attached on this path.
                            switch (restoreActionType)
                            {
                                case RestoreActionType.Database:
                                    
                                    sql = String.Format("RESTORE DATABASE [{0}] FROM  DISK = N'{1}' " +
                                         "WITH  FILE = {2},  MOVE N'{3}' TO N'{4}',  " +
                                                             "MOVE N'{5}' TO N'{6}',  " +
                                                             "MOVE N'{7}' TO N'{8}', " +
                                                         " NOUNLOAD,  STATS = 10",
                                            EscapeSqlIdentifier(restoredDatabaseName),
                                            EscapeSqlString(backupPath),
                                            fileNumber, 
                                            EscapeSqlString(getRealLogicalName(fileList, "D")), 
                                            EscapeSqlString(String.Format("{0}\\{1}.mdf", folder, restoredDatabaseName)),
                                            EscapeSqlString(getRealLogicalName(fileList, "L")),
                                            EscapeSqlString(String.Format("{0}\\{1}.ldf", folder, restoredDatabaseName)),
                                            EscapeSqlString(getRealLogicalName(fileList, "S")),
                                            EscapeSqlString(String.Format("{0}\\{1}", folder, restoredDatabaseName))
                                            );
                                    break;
                                case RestoreActionType.Log:
                                    sql = String.Format("RESTORE LOG [{0}] FROM  DISK = N'{1}' WITH  FILE = {2},  NOUNLOAD,  STATS = 10",
                                            EscapeSqlIdentifier(restoredDatabaseName),
                                            EscapeSqlString(backupPath),
                                            fileNumber
                                            );
                                    break;
                            }

                            // Options are appended after STATS = 10, giving for example '...,
                            // STATS = 10,  NORECOVERY, REPLACE' for a replacing step that is not
                            // the last in its chain.
                            if (noRecovery)
                            {
                                sql += ",  NORECOVERY";
                            }

                            if (replaceDatabase)
                            {
                                sql += ", REPLACE";
                            }

                            server.Databases["master"].ExecuteNonQuery(sql);

                            // After the refresh, database is looked up again by the restored name,
                            // so the replace branch below refreshes and returns the database the
                            // statement wrote rather than the object passed in.
                            server.Refresh();

                            database = server.Databases[restoredDatabaseName];
                        }
                        else
                        {
                            throw new NotSupportedException("Unsupported number of files.");
                        }

                        // With replaceDatabase the result is the refreshed database object, which
                        // on the three-file path is the one looked up by name. Without it, only a
                        // recovering step looks for a newly created database, so a NORECOVERY step
                        // returns null and the outer RestoreDatabase's result comes from the last
                        // step.
                        if (replaceDatabase)
                        {
                            if (database != null)
                            {
                                database.Refresh();
                                restoredDatabase = database;
                            }
                        }
                        else
                        {
                            // Only Full Type
                            // Get the new database
                            if (!noRecovery)
                            {
                                server.Databases.Refresh();
                                // The first database whose ID was absent before the restore is
                                // taken as the one this restore created.
                                foreach (Database db in server.Databases)
                                {
                                    bool found = false;
                                    foreach (DatabaseItem dbItem in databasesBeforeAttach)
                                    {
                                        if (dbItem.ID == db.ID)
                                        {
                                            found = true;
                                            break;
                                        }
                                    }
                                    if (!found)
                                    {
                                        restoredDatabase = db; // new database
                                        break;
                                    }
                                }

                                if (restoredDatabase != null)
                                {
                                    try
                                    {
                                        // After the restore the names of the files of the database and of the logs will be
                                        // the ones corresponding to the database name taken from a file backup
                                        // so that no possibility of a second alter name exists, all alter names must be made
                                        #region Alter logical name
                                        if (restoredDatabase.FileGroups.Count != 0)
                                        {
                                            foreach (DataFile df in restoredDatabase.FileGroups[0].Files)
                                            {
                                                string dataFileName = df.Name;
                                                // Renames each logical name that contains the
                                                // backup's database name, matched ignoring case
                                                // because GetBackupSets lowercases that name. The
                                                // match and everything before it are replaced by the
                                                // new name, and the rest is kept. Example: a backup
                                                // of sales restored as SalesCopy turns Sales_Data
                                                // into SalesCopy_Data and old_Sales_Log into
                                                // SalesCopy_Log. Only the data files of the first
                                                // filegroup are examined, and names without a match
                                                // stay as they are.
                                                int pos = df.Name.IndexOf(backupDatabaseName, StringComparison.CurrentCultureIgnoreCase);
                                                if (pos != -1)
                                                {
                                                    string after = dataFileName.Substring(pos + backupDatabaseName.Length);
                                                    string newDataName = String.Format("{0}{1}", restoredDatabase.Name, after);

                                                    // The rename runs over a separate ADO.NET connection
                                                    // built from this server's connection string,
                                                    // against restoredDatabaseName.
                                                    AlterLogicalName(new LoginInfo() 
                                                        { 
                                                        ConnectionString = server.ConnectionContext.ConnectionString
                                                        }, restoredDatabaseName, dataFileName, newDataName);
                                                }
                                            }
                                        }

                                        if (restoredDatabase.LogFiles.Count != 0)
                                        {
                                            // Every log file is examined, with the same
                                            // replacement rule as the data files above.
                                            foreach (LogFile lf in restoredDatabase.LogFiles)
                                            {
                                                string logFileName = lf.Name;
                                                int pos = lf.Name.IndexOf(backupDatabaseName, StringComparison.CurrentCultureIgnoreCase);
                                                if (pos != -1)
                                                {
                                                    string after = logFileName.Substring(pos + backupDatabaseName.Length);
                                                    string newDataName = String.Format("{0}{1}", restoredDatabase.Name, after);

                                                    AlterLogicalName(new LoginInfo() 
                                                        { 
                                                        ConnectionString = server.ConnectionContext.ConnectionString
                                                        }, restoredDatabaseName, logFileName, newDataName);
                                                }
                                            }
                                        }
                                        #endregion
                                    }
                                    catch (SqlException sqlEx)
                                    {
                                        // A failed rename is only traced, so the restore still
                                        // returns the database with the backup's logical names.
                                        System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                                    }
                                    catch (Exception ex)
                                    {
                                        System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                                    }
                                    // Refresh reloads the file properties so the returned object
                                    // shows the new logical names.
                                    restoredDatabase.Refresh();
                                }
                            }
                        }
                    }
                    else 
                    {
                        throw new ArgumentException("Invalid server, path or fileNumber.");
                    }
                }
                else
                {
                    throw new ArgumentException("Argument 'server' cannot be null.");
                }
            }
            catch (SqlException sqlEx)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                throw;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
            return restoredDatabase;
        }

        private static string getRealLogicalName(DataTable dt, string Type)
        {
            // Returns the LogicalName of the first file-list row whose Type equals the given
            // letter exactly, compared case-sensitively, or an empty string when no row has it.
            string result = "";

            foreach (DataRow row in dt.Rows)
            {
                if (row["Type"].ToString() == Type)
                {
                    return row["LogicalName"].ToString();
                }
            }
            return result;
        }

        #endregion

        #region Backup Set

        public static BackupSet GetBackupSet(Server server, string backupPath, int fileNumber)
        {
            // Reads all sets of the file and returns the one whose position equals fileNumber, or
            // null when the file holds none or no position matches. A null server throws
            // ArgumentException, and the server connection is closed in finally.
            BackupSet backupSet = null;

            try
            {
                if (server != null)
                {
                    List<BackupSet> backupSetList = SmoFunctions.GetBackupSets(server, backupPath);
                    
                    if (backupSetList.Count != 0)
                    {
                        foreach (BackupSet bs in backupSetList)
                        {
                            if (bs.FileNumber == fileNumber)
                            {
                                backupSet = bs;
                                break;
                            }
                        }
                    }
                    else
                    {
                        backupSet = null;
                    }
                }
                else
                {
                    throw new ArgumentException("Argument 'server' cannot be null.");
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
            return backupSet;
        }

        public static BackupSet GetFirstBackupSet(Server server, string backupPath)
        {
            // None as the filter: the first set of the file, whatever its type.
            return GetFirstBackupSet(server, backupPath, BackupType.None);
        }

        public static BackupSet GetFirstBackupSet(Server server, string backupPath, BackupType backupType)
        {
            // Returns the first header row that matches backupType, where None matches every row,
            // or null when nothing matches. The connection is closed in finally.
            BackupSet bs = null;

            try
            {
                if (server != null)
                {
                    List<BackupSet> backupSetList = SmoFunctions.GetBackupSets(server, backupPath, backupType);
                    if (backupSetList.Count != 0)
                    {
                        bs = backupSetList[0];
                    }
                    else
                    {
                        bs = null;
                    }
                }
                else
                {
                    throw new ArgumentException("Argument 'server' cannot be null.");
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
            return bs;
        }

        public static BackupSet GetLastBackupSet(Server server, string backupPath)
        {
            // None as the filter: the last set of the file, whatever its type.
            return GetLastBackupSet(server, backupPath, BackupType.None);
        }

        public static BackupSet GetLastBackupSet(Server server, string backupPath, BackupType backupType)
        {
            // Returns the last header row that matches backupType; called with Log on a file
            // holding full, log and log, it gives the second log set. Null when nothing matches.
            BackupSet bs = null;

            try
            {
                if (server != null)
                {
                    List<BackupSet> backupSetList = SmoFunctions.GetBackupSets(server, backupPath, backupType);

                    if (backupSetList.Count != 0)
                    {
                        bs = backupSetList[backupSetList.Count - 1];
                    }
                    else
                    {
                        bs = null;
                    }
                }
                else
                {
                    throw new ArgumentException("Argument 'server' cannot be null.");
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
            return bs;
        }

        public static List<BackupSet> GetBackupSets(Server server, string backupPath)
        {
            // None keeps every set in the file.
            return GetBackupSets(server, backupPath, BackupType.None);
        }

        /// <summary>
        /// Get backup sets from backup file.
        /// </summary>
        public static List<BackupSet> GetBackupSets(Server server, string backupPath, BackupType backupType)
        {
            // Reads the header of the file at backupPath through server, one row per backup set,
            // and turns each row into a BackupSet. A row is kept when its type equals backupType
            // or backupType is None. A missing name, date or database name becomes an empty
            // string, DateTime.MinValue and an empty string, and database names are lowercased.
            // The result follows header row order. A null server throws ArgumentException, and the
            // connection is closed in finally.
            List<BackupSet> backupSetList = null;

            try
            {
                if (server != null)
                {
                    backupSetList = new List<BackupSet>();

                    Restore restore = new Restore();
                    BackupDeviceItem bdi = new BackupDeviceItem(backupPath, DeviceType.File);
                    restore.Devices.Add(bdi);

                    DataTable dt = restore.ReadBackupHeader(server);
                    if (dt.Rows.Count != 0)
                    {
                        foreach (DataRow row in dt.Rows)
                        {
                            // The unboxing cast succeeds only when the header boxes Position as a
                            // short; BackupSet stores it as an int.
                            short position = (short)row["Position"];
                            string backupName = row["BackupName"] != DBNull.Value ? (string)row["BackupName"] : "";
                            // The numeric header code is cast straight to BackupType, so 1 maps to
                            // Database and 2 to Log. Any other code gets a value outside the named
                            // members; a differential database set (5) is restored as Database,
                            // and other codes are treated as Files when restored.
                            BackupType bt = row["BackupType"] != DBNull.Value ? (BackupType)row["BackupType"] : BackupType.None;
                            DateTime backupDate = row["BackupFinishDate"] != DBNull.Value ? (DateTime)row["BackupFinishDate"] : DateTime.MinValue;
                            string databaseName = row["DatabaseName"] != DBNull.Value ? ((string)row["DatabaseName"]).ToLower() : "";
                            // BackupSize arrives as a decimal or a long. A decimal is truncated
                            // toward zero when cast, so 1048576.0 becomes 1048576, and any other
                            // type counts as 0.
                            object o = row["BackupSize"] != DBNull.Value ? row["BackupSize"] : (long)0;
                            long backupSize = 0;
                            if (o.GetType() == typeof(decimal))
                            {
                                backupSize = (long)((decimal)o);
                            }
                            else if (o.GetType() == typeof(long))
                            {
                                backupSize = (long)o;
                            }
                            else
                            {
                                backupSize = 0;
                            }


                            // None keeps every row; any other value keeps only rows whose header
                            // code equals it.
                            if (bt == backupType || backupType == BackupType.None)
                            {
                                BackupSet bs = new BackupSet(position, backupName, bt, backupDate, backupSize, databaseName);
                                backupSetList.Add(bs);
                            }
                        }
                    }
                }
                else
                {
                    throw new ArgumentException("Argument 'server' cannot be null.");
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
            return backupSetList;
        }

        public static List<BackupSet> GetBackupSets(Server server, Database backupDatabase)
        {
            return GetBackupSets(server, backupDatabase, BackupType.None);
        }

        /// <summary>
        /// Get backup sets for a given database.
        /// </summary>
        public static List<BackupSet> GetBackupSets(Server server, Database backupDatabase, BackupType backupType)
        {
            try
            {
                if (server != null)
                {
                    List<BackupSet> backupSetList = new List<BackupSet>();

                    Restore restore = new Restore();

                    if (server.BackupDevices.Count != 0)
                    {
                        int deviceCount = 0;
                        foreach (object o in server.BackupDevices)
                        {
                            BackupDevice backupDevice = (BackupDevice)o;
                            deviceCount++;
                        }
                    }
                    if (backupDatabase.Parent.BackupDevices.Count != 0)
                    {
                        int deviceCount = 0;
                        foreach (object o in backupDatabase.Parent.BackupDevices)
                        {
                            BackupDevice backupDevice = (BackupDevice)o;
                            deviceCount++;
                        }
                    }

                    BackupDeviceItem bdi1 = new BackupDeviceItem(String.Format("{0}_Data", backupDatabase.Name), DeviceType.LogicalDevice);
                    BackupDeviceItem bdi2 = new BackupDeviceItem(String.Format("{0}_Log", backupDatabase.Name), DeviceType.LogicalDevice);
                    return null;
                }
                else
                {
                    throw new ArgumentException("Argument 'server' cannot be null.");
                }
            }
            catch (ExecutionFailureException efEx)
            {
                if (efEx.InnerException != null)
                {
                    System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}\n{1}", efEx.Message, efEx.InnerException.Message));
                }
                else
                {
                    System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", efEx.Message));
                }
                throw;
                
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
        }
        #endregion

        /// <summary>
        /// Alter logical name. 
        /// </summary>
        public static bool AlterLogicalName(LoginInfo loginInfo, string databaseName, string oldLogicalName, string newLogicalName)
        {
            // Renames one logical file of databaseName with ALTER DATABASE ... MODIFY FILE, over a
            // plain ADO.NET connection from LoginInfo.GetConnectionString(databaseName). Example:
            // SalesCopy, Sales_Data and SalesCopy_Data run alter database [SalesCopy] modify file
            // (name = N'Sales_Data', newname = N'SalesCopy_Data'). Returns true once the command
            // has run, and errors are traced and rethrown. The connection is closed and any
            // impersonation stopped in finally, whatever happened.
            bool result = false;
            SqlConnection sqlConnection = new SqlConnection();
            sqlConnection.ConnectionString = loginInfo.GetConnectionString(databaseName);

            try
            {
                // Impersonation starts before Open because a connection using Windows
                // authentication logs in with the identity that is current when it opens.
                if (loginInfo.Impersonation)
                {
                    loginInfo.StartImpersonate();
                }

                sqlConnection.Open();

                if (sqlConnection.State == ConnectionState.Open)
                {
                    SqlCommand sqlCommand = new SqlCommand();
                    sqlCommand.Connection = sqlConnection;
                    sqlCommand.CommandText = String.Format("alter database [{0}] modify file (name = N'{1}', newname = N'{2}')",
                        EscapeSqlIdentifier(databaseName),
                        EscapeSqlString(oldLogicalName),
                        EscapeSqlString(newLogicalName));
                    sqlCommand.ExecuteNonQuery();

                    sqlConnection.Close();

                    result = true;
                }
                else
                {
                    result = false;
                }
            }
            catch (SqlException sqlEx)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                throw;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                // Closing before stopping impersonation keeps the whole session under the
                // impersonated identity.
                if (sqlConnection.State != ConnectionState.Closed)
                {
                    sqlConnection.Close();
                }

                if (loginInfo.Impersonation)
                {
                    loginInfo.StopImpersonate();
                }
            }
            return result;
        }

        /// <summary>
        /// Truncate log.
        /// </summary>
        public static bool TruncateLog(Database database)
        {
            // Truncates the database's log through SMO, then shrinks each log file to about its
            // used space by the rule in the comment below, and reloads the log files and database
            // properties. Truncation comes first so the shrink can release the space it freed.
            // Returns true or throws, and a null database throws ArgumentException. The server
            // connection is closed in finally.
            bool result = true;
            Server server = null;

            try
            {
                if (database != null)
                {
                    server = database.Parent;
                    database.TruncateLog();

                    if (database.LogFiles.Count != 0)
                    {
                        foreach ( LogFile logFile in database.LogFiles)
                        {
                            // The log is shrunk to its used space plus 1000, with UsedSpace in KB
                            // and Shrink taking MB, so the KB total is rounded up to MB. For
                            // example, 2048 KB used asks for 3 MB, and a file already smaller
                            // than that target is not grown by a shrink.
                            int size = (int) logFile.UsedSpace;
                            size += 1000;
                            logFile.Shrink((size + 1023) / 1024, ShrinkMethod.Default);
                        }

                        // Reloads the log file collection so the sizes it reports reflect the
                        // shrink.
                        database.LogFiles.Refresh(true);
                    }
                    
                    database.Refresh();
                    result = true;
                }
                else
                {
                    throw new ArgumentException("Argument 'database' cannot be null.");
                }
            }
            catch (SqlException sqlEx)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                throw;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message));
                throw;
            }
            finally
            {
                if (server != null && server.ConnectionContext.IsOpen)
                {
                    server.ConnectionContext.Disconnect();
                }
            }
            return result;
        }

        /// <summary>
        /// Is valid database name.
        /// </summary>
        public static bool IsValidDatabaseName(string dataBaseName)
        {
            // False for a name that is empty or only whitespace, or that contains any of * ? \ / '
            // " : | < >; true otherwise. Example: 'Sales 2' passes, while 'Sales/2' and a name of
            // three spaces fail. Length and square brackets are not checked, and a null name
            // throws NullReferenceException at Trim.
            bool result = false;

            if (dataBaseName.Trim() != "")
            {
                char[] invalidChars = new Char[] { '*', '?', '\\', '/', '\'', '"', ':', '|', '<', '>' };

                result = (dataBaseName.IndexOfAny(invalidChars) == -1);
            }
            else
            {
                result = false;
            }
            return result;
        }

        /// <summary>
        /// Get server collations.
        /// </summary>
        public static DataTable GetServerCollations(string serverInstanceName, out string masterDatabaseCollation)
        {
            // Connects with SMO's default settings for the given name, not through
            // GetConnectionString or any LoginInfo, so the current Windows identity is used.
            // Returns one row per collation the server offers and sets the out value to the
            // collation of master, then closes the connection.
            Server server = new Server(serverInstanceName);
            DataTable dt = server.EnumCollations();
            masterDatabaseCollation = server.Databases["master"].Collation;
            server.ConnectionContext.Disconnect();
            return dt;
        }

        #endregion
    }
}
