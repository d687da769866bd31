/*
 * Reads and maintains the bookkeeping of the application's SQL Server database: version numbers
 * from DBGenerate or the older INI table, update events from DBEvents, settings in the Application
 * table, file sizes, live sessions and the list of databases on a server. Most methods work
 * through query state held by the inherited fetcher: they set SelectString, CmdType,
 * tableMapArray, selectParamsArrList and DataSetToUse, call GetData or ExecuteSQLScalar, and read
 * the result back. DoesTableExist overwrites that same state, so callers run the existence check
 * first and build their own query afterwards. Methods that open Conn themselves wrap Open in
 * LoginInfo impersonation and close the connection only if they were the ones to open it. Database
 * names, table names and setting values spliced into SQL text pass through EscapeSqlLiteral or
 * EscapeSqlIdentifier, while GetDBUpdatesFromDbEvents passes its value as a SqlParameter.
 */
using Microsoft.SqlServer.Management.Smo;
using System;
using System.Collections;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Windows.Forms;

using OPUS.General;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Builds on OPUSFetcher, whose members SelectString, DataSetToUse, CmdType, tableMapArray,
    /// selectParamsArrList, UpdRowSource, Conn and LoginInfo together describe the one request
    /// being prepared. Calls that overlap on a single instance would therefore overwrite each
    /// other's query and results.
    /// </summary>
    public class DBFetcher : OPUSFetcher
    {
        public DBFetcher()
            : base()
        {
        }

        /// <summary>
        /// Sets mapping for data adapter for data retrieval returning the
        /// DBGenerate and DBEvents tables
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            // The data adapter names the first result set of a batch "Table" and the second
            // "Table1". These two mappings rename them, so the two SELECTs in GetDBEventsByID land
            // in DataSet tables DBGenerate and DBEvents.
            tableMapArray = new ArrayList();
            DataTableMapping dbgenerate_map = new DataTableMapping("Table", "DBGenerate");
            DataTableMapping dbevents_map = new DataTableMapping("Table1", "DBEvents");
            tableMapArray.Add(dbgenerate_map);
            tableMapArray.Add(dbevents_map);
        }

        /// <summary>
        /// Each single-mapping setter from here on replaces tableMapArray with a fresh list. Any
        /// mapping left by an earlier call is discarded, and only the first result set is renamed.
        /// </summary>
        protected virtual void SetTableMapArrayDBs()
        {
            tableMapArray = new ArrayList();
            DataTableMapping dbgenerate_map = new DataTableMapping("Table", "DBs");
            tableMapArray.Add(dbgenerate_map);
        }

        protected virtual void SetTableMapArrayPatientImport()
        {
            tableMapArray = new ArrayList();
            DataTableMapping dbgenerate_map = new DataTableMapping("Table", "PatientImport");
            tableMapArray.Add(dbgenerate_map);
        }

        protected virtual void SetTableMapArrayRecallImport()
        {
            tableMapArray = new ArrayList();
            DataTableMapping dbgenerate_map = new DataTableMapping("Table", "RecallImport");
            tableMapArray.Add(dbgenerate_map);
        }

        protected virtual void SetTableMapArrayJournalImport()
        {
            tableMapArray = new ArrayList();
            DataTableMapping dbgenerate_map = new DataTableMapping("Table", "JournalImport");
            tableMapArray.Add(dbgenerate_map);
        }

        /// <summary>
        /// DoesTableExist reads its answer from the table this mapping names Tables.
        /// </summary>
        protected virtual void SetTableMapArrayTables()
        {
            tableMapArray = new ArrayList();
            DataTableMapping dbgenerate_map = new DataTableMapping("Table", "Tables");
            tableMapArray.Add(dbgenerate_map);
        }

        protected virtual void SetDbGenerateTableMapArray()
        {
            tableMapArray = new ArrayList();
            DataTableMapping dbGenerate_map = new DataTableMapping("Table", "DbGenerate");
            tableMapArray.Add(dbGenerate_map);
        }

        protected virtual void SetDbEventsTableMapArray()
        {
            tableMapArray = new ArrayList();
            DataTableMapping dbGenerate_map = new DataTableMapping("Table", "DbEvents");
            tableMapArray.Add(dbGenerate_map);
        }

        protected virtual void SetDbConnectionsTableMapArray()
        {
            tableMapArray = new ArrayList();
            DataTableMapping dbConnections_map = new DataTableMapping("Table", "DbConnections");
            tableMapArray.Add(dbConnections_map);
        }

        /// <summary>
        /// Doubles each single quote so the value can sit inside a '...' literal: O'Hara becomes
        /// O''Hara. Null becomes an empty string, which gives '' in the query rather than NULL.
        /// </summary>
        private static string EscapeSqlLiteral(string value)
        {
            return value == null ? "" : value.Replace("'", "''");
        }

        /// <summary>
        /// Doubles each closing bracket so the value can sit inside [...]: a]b becomes a]]b. Null
        /// again becomes an empty string.
        /// </summary>
        private static string EscapeSqlIdentifier(string value)
        {
            return value == null ? "" : value.Replace("]", "]]");
        }

        /// <summary>
        /// Counts the failed events (EventSucceed = 0) recorded for one DBGenerate row. Any
        /// exception, including a failed query, is traced and turned into 0, so callers cannot tell
        /// a failure from a run without errors.
        /// </summary>
        internal int GetNumErrors(int dbGenerateID)
        {
            int retval = 0;
            try
            {
                SelectString = string.Format("Select count(*) from DBEvents where DBGenerate_ID = {0} and EventSucceed = 0", dbGenerateID);
                // The direct unboxing cast works because COUNT(*) yields an int.
                retval = (int) ExecuteSQLScalar(SelectString);
            }
            catch (Exception e)
            {
                Trace.WriteLine("Exception: " + e.Message);
                retval = 0;
            }
            return retval;
        }

        /// <summary>
        /// Returns the highest DBVer, preferring DBGenerate and falling back to INI when only that
        /// table exists. It throws an OpusException of subtype DBIncompatible when neither table
        /// exists. It returns -1 when the table exists but is empty, since MAX over no rows is
        /// NULL.
        /// </summary>
        internal int GetLastDBVer()
        {
            int retval = -1;
            // The existence check must come before SelectString is set, because DoesTableExist
            // overwrites SelectString with its own sp_tables call.
            if (DoesTableExist("DBGenerate"))
            {
                SelectString = "Select Max(DBVer) from DBGenerate";
            }
            else if (DoesTableExist("INI"))
            {
                SelectString = "Select Max(DBVer) from INI";
            }
            else
                throw new OpusException("No opus database, function GetMaxDBVer", OpusExceptionType.ServerError, OpusExceptionSubType.DBIncompatible); ;
            object res = ExecuteSQLScalar(SelectString);
            if (res != DBNull.Value)
            {
                retval = Convert.ToInt32(res);
            }
            else
            {
                retval = -1;
            }
            return retval;
        }

        /// <summary>
        /// Packs the application version and the database version into one number as appVer * 10000
        /// + DBVer, taken from the DBGenerate row with the highest DBGenerateID. For example,
        /// appVer 52 and DBVer 3015 give 523015. Such values order first by appVer and then by
        /// DBVer, as long as DBVer stays below 10000.
        /// </summary>
        internal int GetCurrentDBVer()
        {
            int retval = -1;
            if (DoesTableExist("DBGenerate"))
            {
                SelectString = "SELECT appVer * 10000 + DBVer\n" +
                                "FROM DBGenerate\n" +
                                "WHERE DBGenerateID = (\n" +
                                "        SELECT MAX(DBGenerateID)\n" +
                                "        FROM DBGenerate\n" +
                                "        );\n";
            }
            else if (DoesTableExist("INI"))
            {
                // INI has no appVer column, so 51 stands in for it: a highest DBVer of 2800 gives
                // 512800. Max(51) keeps the expression an aggregate, so an empty INI table yields
                // NULL and the method returns -1.
                SelectString = "select Max(51) * 10000 + Max(DBVer) from INI";
            }
            else
            {
                // With neither table present, the empty SelectString skips the query and -1 is
                // returned. GetLastDBVer throws in the same situation.
                SelectString = "";
                retval = -1;
            }
            if (SelectString != "")
            {
                object res = ExecuteSQLScalar(SelectString);
                if (res != DBNull.Value)
                {
                    retval = Convert.ToInt32(res);
                }
                else
                {
                    retval = -1;
                }
            }
            return retval;
        }

        /// <summary>
        /// Finds the first DBGenerate row whose DBVer is 3015 or higher, in ascending DBVer order,
        /// and returns its RevDate. Returns null when no such row exists.
        /// </summary>
        internal DateTime? GetDBUpdate3015Date()
        {
            SelectString = "SELECT TOP 1 DBVer, RevDate FROM DBGenerate WHERE DBVer >= 3015 ORDER BY DBVer";

            DataSetToUse = new DataSet();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            // The result is read by position below, so the name the adapter gives the table does
            // not matter.
            tableMapArray = new ArrayList();
            // Clears any parameter list left by an earlier call, such as GetDBUpdatesFromDbEvents,
            // because this query takes none.
            selectParamsArrList = null;
            GetData();

            DataSet resultSet = DataSetToUse;

            if (resultSet == null || resultSet.Tables.Count == 0 || resultSet.Tables[0].Rows.Count == 0)
            {
                return null;
            }

            // A NULL RevDate in the found row reaches Convert.ToDateTime as DBNull, which throws
            // InvalidCastException rather than returning null.
            return Convert.ToDateTime(resultSet.Tables[0].Rows[0]["RevDate"]);
        }

        /// <summary>
        /// Returns database size in MB.
        /// The first value is data file, the second is log file, the third is filestream
        /// </summary>
        /// <returns></returns>
        internal Tuple<double, double, double> GetDatabaseSize()
        {
            //Data files
            StringBuilder sqlStringBuilder = new StringBuilder();
            // sys.master_files reports size in 8 KB pages, so size * 8.0 / 1024 turns it into MB.
            // Type 0 selects the data (ROWS) files, and the files of the database named by
            // LoginInfo.DatabaseName are summed.
            sqlStringBuilder.AppendLine("WITH fs ");
            sqlStringBuilder.AppendLine("  AS (SELECT database_id, type, size * 8.0 / 1024 size FROM sys.master_files) ");
            sqlStringBuilder.AppendLine("");
            sqlStringBuilder.AppendLine("SELECT ");
            sqlStringBuilder.AppendLine("( ");
            sqlStringBuilder.AppendLine("\tSELECT SUM(size) FROM fs WHERE type = 0 AND fs.database_id = db.database_id ");
            sqlStringBuilder.AppendLine(") DataFileSizeMB ");
            sqlStringBuilder.AppendLine("FROM sys.databases db ");
            sqlStringBuilder.AppendLine("WHERE name = '" + EscapeSqlLiteral(LoginInfo.DatabaseName) + "'");

            // -1 remains when the query returns NULL, for example when the database has no files
            // of this type.
            double dataFileSize = -1;

            object res = ExecuteSQLScalar(sqlStringBuilder.ToString());
            if (res != DBNull.Value)
            {
                // The summed MB figure is divided by 1024 and rounded to two places. For example,
                // 12800 pages are 100 MB in the query and 0.1 after this step.
                dataFileSize = Math.Round(Convert.ToDouble(res) / 1024, 2);
            }

            //Log files
            sqlStringBuilder.Clear();
            sqlStringBuilder.AppendLine("WITH fs ");
            sqlStringBuilder.AppendLine("  AS (SELECT database_id, type, size * 8.0 / 1024 size FROM sys.master_files) ");
            sqlStringBuilder.AppendLine("");
            sqlStringBuilder.AppendLine("SELECT ");
            sqlStringBuilder.AppendLine("( ");
            // Type 1 selects the transaction log files; the rest of the query matches the
            // data-file query.
            sqlStringBuilder.AppendLine("\tSELECT SUM(size) FROM fs WHERE type = 1 AND fs.database_id = db.database_id ");
            sqlStringBuilder.AppendLine(") LogFileSizeMB ");
            sqlStringBuilder.AppendLine("FROM sys.databases db ");
            sqlStringBuilder.AppendLine("WHERE name = '" + EscapeSqlLiteral(LoginInfo.DatabaseName) + "'");

            double logFileSize = -1;

            res = ExecuteSQLScalar(sqlStringBuilder.ToString());
            if (res != DBNull.Value)
            {
                logFileSize = Math.Round(Convert.ToDouble(res) / 1024, 2);
            }

            //FileStream
            sqlStringBuilder.Clear();
            // This query reads sys.database_files, which describes the database the connection is
            // currently using, not the one named by LoginInfo.DatabaseName. Type 2 is FILESTREAM.
            // size / 128 divides 8 KB pages into whole MB with integer division, so 300 pages
            // count as 2 MB.
            sqlStringBuilder.AppendLine("SELECT SUM(size / 128) FileStreamSizeMB ");
            sqlStringBuilder.AppendLine("FROM sys.database_files ");
            sqlStringBuilder.AppendLine("WHERE type = 2 ");

            double fileStreamFileSize = -1;

            res = ExecuteSQLScalar(sqlStringBuilder.ToString());
            if (res != DBNull.Value)
            {
                fileStreamFileSize = Math.Round(Convert.ToDouble(res) / 1024, 2);
            }

            // The order is data, log, FILESTREAM, and any element may be -1.
            return new Tuple<double, double, double>(dataFileSize, logFileSize, fileStreamFileSize);
        }

        /// <summary>
        /// Reads DBCulture from the Application table. A missing table, a failed query or a NULL
        /// value each give an empty string.
        /// </summary>
        internal string GetDBCulture()
        {
            string retstr = "";
            if (DoesTableExist("Application"))
            {
                SelectString = "select DBCulture from Application";
            }
            else
            {
                return "";
            }
            if (SelectString != "")
            {
                object res;
                try
                {
                    res = ExecuteSQLScalar(SelectString);
                }
                catch (Exception)
                {
                    return "";
                }

                if (res != DBNull.Value)
                {
                    retstr = res.ToString();
                }
                else
                {
                    retstr = "";
                }
            }
            return retstr;
        }

        /// <summary>
        /// Writes the trimmed LoginInfo.DBCulture into DBCulture. The UPDATE has no WHERE clause,
        /// so every row of Application receives the value. Nothing runs when the table is missing.
        /// </summary>
        internal void SaveDBCulture()
        {
            if (DoesTableExist("Application"))
            {
                SelectString = "Update Application set DBCulture = " + "'" + EscapeSqlLiteral(LoginInfo.DBCulture.Trim()) + "'";
            }
            else
            {
                SelectString = "";
            }
            if (SelectString != "")
            {
                ExecuteNonQuery(SelectString, 30);
            }
        }

        /// <summary>
        /// Follows the same pattern as GetDBCulture for the SSBKommuneUrl column: an empty string
        /// when the table is missing, the query fails or the value is NULL.
        /// </summary>
        internal string GetSSBKommuneUrl()
        {
            string retstr = "";
            if (DoesTableExist("Application"))
            {
                SelectString = "select SSBKommuneUrl from Application";
            }
            else
            {
                return "";
            }
            if (SelectString != "")
            {
                object res;
                try
                {
                    res = ExecuteSQLScalar(SelectString);
                }
                catch (Exception)
                {
                    return "";
                }

                if (res != DBNull.Value)
                {
                    retstr = res.ToString();
                }
                else
                {
                    retstr = "";
                }
            }
            return retstr;
        }

        /// <summary>
        /// Follows the same pattern as GetDBCulture for the SSBKretsUrl column, with an empty
        /// string on a missing table, a failed query or NULL.
        /// </summary>
        internal string GetSSBKretsUrl()
        {
            string retstr = "";
            if (DoesTableExist("Application"))
            {
                SelectString = "select SSBKretsUrl from Application";
            }
            else
            {
                return "";
            }
            if (SelectString != "")
            {
                object res;
                try
                {
                    res = ExecuteSQLScalar(SelectString);
                }
                catch (Exception)
                {
                    return "";
                }

                if (res != DBNull.Value)
                {
                    retstr = res.ToString();
                }
                else
                {
                    retstr = "";
                }
            }
            return retstr;
        }

        /// <summary>
        /// Returns the highest appVer in DBGenerate. Databases with only INI report 51, the same
        /// constant GetCurrentDBVer uses for them. Returns -1 when neither table exists or
        /// DBGenerate is empty.
        /// </summary>
        internal int GetCurrentAppVer()
        {
            int retval = -1;
            if (DoesTableExist("DBGenerate"))
            {
                SelectString = "select Max(appVer) from DBGenerate";
            }
            else if (DoesTableExist("INI"))
            {
                return 51;
            }
            else
                return retval;
            if (SelectString != "")
            {
                object res = ExecuteSQLScalar(SelectString);
                if (res != DBNull.Value)
                {
                    retval = Convert.ToInt32(res);
                }
                else
                {
                    retval = -1;
                }
            }
            return retval;
        }

        /// <summary>
        /// Sends one batch that tests for the Application table on the server, so no separate
        /// DoesTableExist round trip is needed. The ELSE branch selects a typed NULL, so the batch
        /// yields a single int column either way.
        /// </summary>
        internal int GetDBBuild()
        {
            int retval = -1;

            SelectString = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].Application') and OBJECTPROPERTY(id, N'IsTable') = 1)\n";
            SelectString += "BEGIN\n";
            SelectString += "select DBLanguage from Application where ApplicationID = 1\n";
            SelectString += "END\n";
            SelectString += "ELSE\n";
            SelectString += "BEGIN\n";
            SelectString += "Select CAST(Null as int)\n";
            SelectString += "END\n";

            object res = ExecuteSQLScalar(SelectString);

            if (res != null && res != DBNull.Value)
            {
                // Direct unboxing requires DBLanguage to be an int column; any other type throws
                // InvalidCastException. A null or DBNull result, such as when the table or the
                // ApplicationID 1 row is missing, ends as 0 rather than -1.
                retval = (int)res;
            }
            else
            {
                retval = 0;
            }

            return retval;
        }

        /// <summary>
        /// Turns AUTO_CLOSE off for LoginInfo.DataBase only when DATABASEPROPERTYEX reports it on.
        /// The same name appears twice, once as a quoted literal for the property lookup and once
        /// as a bracketed identifier for ALTER DATABASE, hence the two different escapes. WITH
        /// NO_WAIT makes the ALTER fail instead of waiting when it cannot complete immediately.
        /// </summary>
        internal void SetAutoCloseOff()
        {
            SelectString = "IF ((SELECT DATABASEPROPERTYEX('" + EscapeSqlLiteral(LoginInfo.DataBase) + "','IsAutoClose')) = 1) \n";
            SelectString += "BEGIN \n";
            SelectString += "ALTER DATABASE [" + EscapeSqlIdentifier(LoginInfo.DataBase) + "] SET AUTO_CLOSE OFF WITH NO_WAIT \n";
            SelectString += "END \n";

            ExecuteNonQuery(SelectString, 30);
        }

        /// <summary>
        /// SERVERPROPERTY('productversion') returns the version as a dotted string. An empty string
        /// is returned when the result is null.
        /// </summary>
        internal string GetSQLServerVersion()
        {
            string version = "";

            SelectString = " SELECT SERVERPROPERTY('productversion') ";

            object res = ExecuteSQLScalar(SelectString);
            if (res != null && res != DBNull.Value)
                version = (string)res;

            return version;
        }

        /// <summary>
        /// Returns the highest DBGenerateID whose AppVer is at most appVer. When no row qualifies,
        /// MAX yields NULL, the unboxing cast throws, and the catch turns that into 0, as it does
        /// for any other failure.
        /// </summary>
        internal int GetDBGenerateID(short appVer)
        {
            int retval = 0;
            try
            {
                SelectString = "select Max(DBGenerateID) from DBGenerate where AppVer <= " + appVer.ToString();
                retval = (int)ExecuteSQLScalar(SelectString);
            }
            catch
            {
                retval = 0;
            }
            return retval;
        }

        /// <summary>
        /// Check if the database connection has the table that is passed as tableName
        /// </summary>
        /// <param name="tableName">The name of the table you need to verify is part of the database connection</param>
        /// <returns></returns>
        internal bool DoesTableExist(string tableName)
        {
            // An empty database name means the connection's current database.
            return DoesTableExist("", tableName);
        }

        /// <summary>
        /// Check if the database connection has the table that is passed as tableName
        /// </summary>
        /// <param name="tableName">The name of the table you need to verify is part of the database connection</param>
        /// <returns></returns>
        internal bool DoesTableExist(string database, string tableName)
        {
            // Splits on the first dot only: dbo.Worker gives owner dbo and table Worker, while
            // a.b.c gives owner a and table b.c.
            string owner = "";
            int dotpos = tableName.IndexOf(".");
            if (dotpos != -1)
            {
                owner = tableName.Substring(0, dotpos);
                tableName = tableName.Substring(dotpos + 1);
            }
            else
            {
                owner = "";
            }

            // These assignments overwrite the instance's shared query state, which is why callers
            // set their own SelectString after calling this method.
            DataSetToUse = new DataSet("TablesDataSet");
            CmdType = CommandType.Text;
            selectParamsArrList = null;
            SetTableMapArrayTables();

            if (!string.IsNullOrEmpty(database))
            {
                // The use statement switches the connection to the named database before sp_tables
                // runs. The name is bracket-escaped because it is an identifier.
                SelectString = string.Format("use [{0}]; exec sp_tables", EscapeSqlIdentifier(database));
            }
            else
            {
                SelectString = "exec sp_tables";
            }

            // Produces, for example, exec sp_tables @table_name = 'Worker', @table_owner = 'dbo'.
            SelectString += String.Format(" @table_name = '{0}'", EscapeSqlLiteral(tableName));
            if (owner != "")
            {
                SelectString += String.Format(", @table_owner = '{0}'", EscapeSqlLiteral(owner));
            }
            try
            {
                GetData();
            }
            catch (SqlException)
            {
                throw;
            }
            // Any row returned by sp_tables counts as existing. sp_tables lists views as well as
            // tables, so a view with that name also yields true.
            if (DataSetToUse.Tables["Tables"].Rows.Count > 0)
            {
                return true;
            }
            else
                return false;
        }

        /// <summary>
        /// Gets all the data in DataSet.
        /// This method closes the database connection if it opened it.
        /// </summary>
        /// <param name="dataSetname">The name of the data set to use for the returned data</param>
        /// <param name="tableName">The name to use for table in the data set</param>
        /// <param name="selectString">Select statement</param>
        /// <returns>DataSet containing data</returns>
        internal DataSet GetAllDataToDS(string dataSetname, string tableName, string selectString)
        {
            // Runs the caller's complete SQL text and returns a new DataSet whose first result set
            // is named PatientImport. Conn is opened only if it was closed and is closed again
            // only in that case, so a caller holding an open connection keeps it open.
            // StopImpersonate sits in finally, so impersonation ends even when Open throws.
            bool openConn = false;
            if (Conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StartImpersonate();
                    Conn.Open();
                    openConn = true;
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StopImpersonate();
                }
            }
            DataSet dataToFetch = new DataSet(dataSetname);
            SelectString = selectString;
            DataSetToUse = dataToFetch;
            SetTableMapArrayPatientImport();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            if (openConn)
            {
                Conn.Close();
            }
            return dataToFetch;
        }

        /// <summary>
        /// Works like GetAllDataToDS, except that the first result set is named RecallImport.
        /// </summary>
        internal DataSet GetAllDataTodsRecallImport(string dataSetname, string tableName, string selectString)
        {
            bool openConn = false;
            if (Conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StartImpersonate();
                    Conn.Open();
                    openConn = true;
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StopImpersonate();
                }
            }
            DataSet dataToFetch = new DataSet(dataSetname);
            SelectString = selectString;
            DataSetToUse = dataToFetch;
            SetTableMapArrayRecallImport();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            if (openConn)
            {
                Conn.Close();
            }
            return dataToFetch;
        }

        /// <summary>
        /// Works like GetAllDataToDS, except that the first result set is named JournalImport.
        /// </summary>
        internal DataSet GetAllDataTodsJournalImport(string dataSetname, string tableName, string selectString)
        {
            bool openConn = false;
            if (Conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StartImpersonate();
                    Conn.Open();
                    openConn = true;
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StopImpersonate();
                }
            }
            DataSet dataToFetch = new DataSet(dataSetname);
            SelectString = selectString;
            DataSetToUse = dataToFetch;
            SetTableMapArrayJournalImport();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            if (openConn)
            {
                Conn.Close();
            }
            return dataToFetch;
        }

        /// <summary>
        /// Unlike its siblings, this variant takes the result table's name from its tableName
        /// argument, so the caller chooses it.
        /// </summary>
        internal DataSet GetAllDataTodsBookingImport(string dataSetname, string tableName, string selectString)
        {
            bool openConn = false;
            if (Conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StartImpersonate();
                    Conn.Open();
                    openConn = true;
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StopImpersonate();
                }
            }
            DataSet dataToFetch = new DataSet(dataSetname);
            SelectString = selectString;
            DataSetToUse = dataToFetch;
            tableMapArray = new ArrayList();
            DataTableMapping dbgenerate_map = new DataTableMapping("Table", tableName);
            tableMapArray.Add(dbgenerate_map);
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            if (openConn)
            {
                Conn.Close();
            }
            return dataToFetch;
        }

        /// <summary>
        /// Fetch the table with publish data.
        /// </summary>
        /// <returns>The requested data</returns>
        public virtual DataSet GetDbGenerate()
        {
            // Loads every DbGenerate row into a fresh DbGenerateDataSet. SqlExceptions pass
            // through unchanged, while other exceptions are traced before being rethrown.
            try
            {
                DataSetToUse = new DataSet("DbGenerateDataSet");
                SelectString = "select * from DbGenerate";
                CmdType = CommandType.Text;
                SetDbGenerateTableMapArray();
                selectParamsArrList = null;
                GetData();
                //Create PK constraint (and array auto increment settings)
                SetPrimaryKeyConstraint(DataSetToUse, "DbGenerate", "DbGenerateID", false);
            }
            catch (SqlException)
            {
                throw;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw;
            }
            return DataSetToUse;
        }

        /// <summary>
        /// Fetch the table with events data.
        /// </summary>
        /// <returns>The requested data</returns>
        public virtual DataSet GetDbEvents(int? dbGenerateID)
        {
            // A null dbGenerateID returns every event. A value such as 42 appends where
            // [DBGenerate_ID] = 42.
            try
            {
                DataSetToUse = new DataSet("DbEventsDataSet");
                SelectString = "select * from DbEvents";
                CmdType = CommandType.Text;
                SetDbEventsTableMapArray();
                selectParamsArrList = null;
                if (dbGenerateID.HasValue)
                {
                    SelectString += string.Format("\nwhere [DBGenerate_ID] = {0}", dbGenerateID.ToString());
                }
                GetData();
                //Create PK constraint (and array auto increment settings)
                SetPrimaryKeyConstraint(DataSetToUse, "DbEvents", "DbEventsID", false);
            }
            catch (SqlException)
            {
                throw;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw;
            }
            return DataSetToUse;
        }

        /// <summary>
        /// Sends two SELECTs in one batch: the DBGenerate row itself and only its failed events.
        /// SetTableMapArray maps the first result to DBGenerate and the second to DBEvents, inside
        /// a DataSet that is itself named DBEvents.
        /// </summary>
        internal DataSet GetDBEventsByID(int DBGenerate_ID)
        {
            bool openConn = false;
            if (Conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StartImpersonate();
                    Conn.Open();
                    openConn = true;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StopImpersonate();
                }
            }
            DataSetToUse = new DataSet("DBEvents");
            SelectString = string.Format("select * from DBGenerate where DBGenerateID = {0}; " +
                                            "select DBEventsID, EventInformation, EventDescription, AppVer, EventCode, DBVer, TargetName, EventSucceed, Retries from dbevents where EventSucceed = 0 and DBGenerate_ID = {1}",
                                            DBGenerate_ID.ToString(),
                                            DBGenerate_ID.ToString()
                                        );
            CmdType = CommandType.Text;
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            GetData();
            if (openConn)
                Conn.Close();
            return DataSetToUse;
        }

        /// <summary>
        /// Lists the databases on the server Conn points at by running the stored procedure
        /// sp_databases, with the result table named DBs.
        /// </summary>
        internal DataSet GetDBs()
        {
            bool openConn = false;
            if (Conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StartImpersonate();
                    Conn.Open();
                    openConn = true;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StopImpersonate();
                }
            }
            DataSet dataToFetch = new DataSet("DBs");
            SelectString = "sp_databases";
            DataSetToUse = dataToFetch;
            SetTableMapArrayDBs();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            if (openConn)
            {
                Conn.Close();
            }
            return dataToFetch;
        }

        /// <summary>
        /// Lists the databases on another server through a separate SqlConnection to that server's
        /// Master database, leaving Conn and its state untouched.
        /// </summary>
        internal DataSet GetDBs(string server, bool v8Saas)
        {
            //Local connection to be used to retrieve available databases
            SqlConnection localConn = new SqlConnection();
            localConn.ConnectionString = GetConnectionString(server);

            try
            {
                if (LoginInfo.Impersonation)
                    LoginInfo.StartImpersonate();
                localConn.Open();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                if (LoginInfo.Impersonation)
                    LoginInfo.StopImpersonate();
            }

            // The v8Saas path reads sys.databases directly, sorts by name, and aliases the column
            // as Database_Name, the same column name sp_databases returns. Callers therefore see
            // one column name on either path.
            if (v8Saas)
            {
                SelectString = "SELECT Name AS Database_Name FROM sys.databases ORDER BY Name";
                CmdType = CommandType.Text;
            }
            else
            {
                SelectString = "sp_databases";
                CmdType = CommandType.StoredProcedure;
            }

            DataSet dataToFetch = new DataSet("DBs");
            DataSetToUse = dataToFetch;
            SetTableMapArrayDBs();
            UpdRowSource = UpdateRowSource.Both;

            // The ref overload of GetData receives localConn, so the query runs on the per-server
            // connection instead of Conn.
            GetData(ref localConn);

            localConn.Close();

            return dataToFetch;
        }

        /// <summary>
        /// Returns true when an IDArkiv value appears in more than one row of Worker or, failing
        /// that, of Company. Grouping by IDArkiv and keeping groups whose sum exceeds the value
        /// finds repeats: two rows with IDArkiv 7 sum to 14, which is more than 7. A single row, or
        /// repeats of zero or negative values, sum to no more than the value and are not reported.
        /// </summary>
        internal bool CheckWorkerAndCompanyPointers()
        {
            bool openConn = false;
            if (Conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StartImpersonate();
                    Conn.Open();
                    openConn = true;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StopImpersonate();
                }
            }

            DataSetToUse = new DataSet();

            SelectString = "SELECT IDArkiv, SUM(IDArkiv) FROM Worker GROUP BY IDArkiv HAVING SUM(IDArkiv) > IDArkiv";
            CmdType = CommandType.Text;
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            GetData();
            // Worker is checked first, and the method returns as soon as it finds a repeat,
            // closing Conn only if this method opened it.
            if (DataSetToUse.Tables.Count > 0 && DataSetToUse.Tables[0].Rows.Count > 0)
            {
                if (openConn)
                    Conn.Close();
                return true;
            }

            // A fresh DataSet keeps the Worker result out of Tables[0], where it would otherwise
            // be mistaken for a Company result.
            DataSetToUse = new DataSet();

            SelectString = "SELECT IDArkiv, SUM(IDArkiv) FROM Company GROUP BY IDArkiv HAVING SUM(IDArkiv) > IDArkiv";
            CmdType = CommandType.Text;
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            GetData();
            if (DataSetToUse.Tables.Count > 0 && DataSetToUse.Tables[0].Rows.Count > 0)
            {
                if (openConn)
                    Conn.Close();
                return true;
            }

            if (openConn)
                Conn.Close();

            return false;
        }

        /// <summary>
        /// Builds a connection string for the given server with Master as the database, through
        /// LoginInfo.
        /// </summary>
        private String GetConnectionString(String dbServer)
        {
            return LoginInfo.GetConnectionString(dbServer, "Master");
        }

        /// <summary>
        /// Reads the highest DBVer from the named database's DBGenerate table using the three-part
        /// form [name]..DBGenerate, so the connection can stay on another database. The object is
        /// unboxed as short, which requires DBVer to be a smallint column. An int column or a NULL
        /// result from an empty table throws instead of returning.
        /// </summary>
        internal int CheckIfOpusDB(String dbName)
        {
            SelectString = string.Format("select Max(DBVer) from [{0}]..DBGenerate ", EscapeSqlIdentifier(dbName));
            return (short)ExecuteSQLScalar(SelectString);
        }

        /// <summary>
        /// Fetch the table with connections data.
        /// </summary>
        /// <returns>The requested data</returns>
        public virtual DataSet GetDbConnections()
        {
            // Lists sessions from master.dbo.sysprocesses that are connected to LoginInfo.DataBase
            // and whose program_name starts with Application.ProductName. DISTINCT drops identical
            // rows, such as several sessions from one program by the same login on one host.
            try
            {
                DataSetToUse = new DataSet("DbConnectionsDataSet");
                var curAppName = EscapeSqlLiteral(LoginInfo.ApplicationName);
                var opusProgramName = EscapeSqlLiteral(Application.ProductName);
                var dbName = EscapeSqlLiteral(LoginInfo.DataBase);

                SelectString = "";
                SelectString += "select distinct SB.dbid as DBID, SB.[name] as DatabaseName, ";
                // The ProgramName column is cut to the length of LoginInfo.ApplicationName, while
                // the filter below uses the length of Application.ProductName.
                SelectString += string.Format("Substring(program_name, 1, Len('{0}')) as ProgramName, ", curAppName);
                SelectString += "Lower(RTrim(SP.hostname)) as HostName, ";
                SelectString += "SP.net_address as NetAddress, RTrim(SP.loginame) as LoginName, ";
                SelectString += "Lower(RTrim(SP.nt_domain)) as Domain, RTrim(SP.nt_username) as UserName ";
                SelectString += "from master.dbo.sysprocesses SP\n";
                SelectString += "join master.dbo.sysdatabases as SB\n";
                SelectString += "on SP.dbid = SB.dbid\n";
                SelectString += string.Format("where Substring(program_name, 1, Len('{0}')) = '{0}'\n", opusProgramName);
                SelectString += string.Format("and SB.[name] = '{0}'\n", dbName);

                CmdType = CommandType.Text;
                SetDbConnectionsTableMapArray();
                selectParamsArrList = null;
                GetData();
            }
            catch (SqlException)
            {
                throw;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw;
            }
            return DataSetToUse;
        }

        /// <summary>
        /// Fetch the database update events from the given database version on.
        /// </summary>
        /// <returns>The requested data</returns>
        public DataSet GetDBUpdatesFromDbEvents(int dbVersion)
        {
            // Joins every event to its DBGenerate row and keeps those whose DBVer is at least
            // dbVersion, ordered by DBEventsID.
            DataSetToUse = new DataSet();

            SelectString = "SELECT DBEventsID, EventSucceed, EventCode, EventInformation, G.* " +
                            "FROM DBEvents E " +
                            "INNER JOIN DBGenerate G ON E.DBGenerate_ID = G.DBGenerateID " +
                            "WHERE G.DBVer >= @DbVersion " +
                            "ORDER BY E.DBEventsID";

            // The single result set is mapped to DBEvents, so the event columns and the generation
            // columns land in one DataTable of that name.
            tableMapArray = new ArrayList();
            DataTableMapping dbGenerate_map = new DataTableMapping("Table", "DBEvents");
            tableMapArray.Add(dbGenerate_map);

            CmdType = CommandType.Text;
            selectParamsArrList = new ArrayList();
            // dbVersion is sent as a SqlParameter instead of being formatted into the text. The
            // new list replaces any left by earlier calls.
            selectParamsArrList.Add(new SqlParameter("@DbVersion", dbVersion));

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Runs SelectString as a non-query on Conn and returns the affected-row count from
        /// ExecuteNonQuery, which is -1 for statements that report none. Conn is opened and closed
        /// here only when it was closed on entry.
        /// </summary>
        private int ExecuteSQL()
        {
            bool openConn = false;
            SqlCommand sqlCom = new SqlCommand();
            if (Conn.State == ConnectionState.Closed)
            {
                try
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StartImpersonate();
                    Conn.Open();
                    openConn = true;
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    if (LoginInfo.Impersonation)
                        LoginInfo.StopImpersonate();
                }
            }
            sqlCom.CommandType = CommandType.Text;
            sqlCom.Connection = Conn;
            sqlCom.CommandText = SelectString;
            int res = sqlCom.ExecuteNonQuery();
            if (openConn)
                Conn.Close();
            return res;
        }
    }
}
