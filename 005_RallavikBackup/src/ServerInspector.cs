/*
 * Asks a database server, through SqlExecutor, for its default data folder, edition and instance
 * name. On major version 11 or later the data folder comes from a server property. Older servers
 * read the registry setting instead, and an empty or failing read falls back to the folder of the
 * master database file.
 */
using System;
using System.Data;
using System.IO;

namespace Rallavik.Backup
{
    public class ServerInspector
    {
        private readonly string _connectionString;

        public ServerInspector(string connectionString)
        {
            _connectionString = connectionString;
        }

        public string DetermineDefaultFilePath()
        {
            Version serverVersion = DetermineServerVersion();

            // From SQLServer 2012
            if (serverVersion.Major >= 11)
            {
                return SqlExecutor.GetDataBaseValue<string>(
                    "SELECT SERVERPROPERTY( 'INSTANCEDEFAULTDATAPATH' );",
                    _connectionString);
            }
            // Any failure here is swallowed so the master-file fallback below still runs. A
            // failure in the major-11 query above is not caught.
            try
            {
                DataTable result = SqlExecutor.FetchTableData(
                    "EXEC xp_instance_regread N'HKEY_LOCAL_MACHINE' , N'Software\\Microsoft\\MSSQLServer\\MSSQLServer' ,\nN'DefaultData';",
                    _connectionString);
                if (result.Rows.Count == 0)
                {
                    return GetMasterDatabaseDirectory();
                }
                else
                {
                    return result.Rows[0]["Data"].ToString();
                }
            }
            // ReSharper disable EmptyGeneralCatchClause
            catch (Exception)
            // ReSharper restore EmptyGeneralCatchClause
            {
            }

            return GetMasterDatabaseDirectory();
        }

        private string GetMasterDatabaseDirectory()
        {
            return Path.GetDirectoryName(SqlExecutor.GetDataBaseValue<string>(
                "SELECT physical_name FROM sys.database_files WHERE name = 'master' ;",
                _connectionString));
        }

        public bool IsExpressVersion()
        {
            string edition = SqlExecutor.GetDataBaseValue<string>(
                "SELECT SERVERPROPERTY( 'Edition' );",
                _connectionString);

            // Lowercasing makes the match case-insensitive, so any edition name containing
            // "express" counts.
            return edition.ToLower().Contains("express");
        }

        public string ServerInstanceName()
        {
            return SqlExecutor.GetDataBaseValue<string>(
                "SELECT SERVERPROPERTY( 'ServerName' );",
                _connectionString);
        }

        private Version DetermineServerVersion()
        {
            // Version parses the dotted product version string and throws on a malformed one; its
            // Major part decides which query finds the data folder.
            var version = new Version(
                SqlExecutor.GetDataBaseValue<string>(
                "SELECT SERVERPROPERTY( 'PRODUCTVERSION' );",
                _connectionString));
            return version;
        }
    }
}
