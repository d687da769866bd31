using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;

using BELSAVEL.DesktopApplication;

using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Provides database access methods
    /// </summary>
    public sealed class DatabaseCompatibilityDAC : BaseDAC, IDatabaseCompatibilityDAC
    {
        private static readonly ILog Logger = LogManager.GetLogger(
            MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Initializes a new instance of the <see cref="DatabaseCompatibilityDAC"/> class.
        /// </summary>
        /// <param name="connectionString">Varaible to get connectionstring for connecting to database</param>
        public DatabaseCompatibilityDAC(
            ConnectionString connectionString) : base(connectionString)
        {
        }


        /// <summary>
        /// Checks if database culture is same as service culture
        /// </summary>
        /// <param name="languages">Service language cultures</param>
        /// <returns>True if the database culture is one of the service cultures</returns>
        public bool CheckDatabaseLanguage(IEnumerable<string> languages)
        {
            // A null culture from the database never matches a service culture, so the check
            // returns false.
            var databaseCulture = GetDatabaseCulture();
            return languages.Contains(databaseCulture);
        }

        /// <summary>
        /// Gets database culture.
        /// </summary>
        /// <returns>Returns selected culture from database.</returns>
        public string GetDatabaseCulture()
        {
            try
            {
                // Only the first row of Application is read; an empty table makes the indexer
                // below throw, which is logged and rethrown.
                var retValue = ExecuteQuery("SELECT TOP 1 [DBCulture] FROM [Application]", (SqlParameter)null, CommandType.Text);
                // A NULL or non-string DBCulture yields null rather than an exception.
                return retValue.Tables[0].Rows[0][0] as string;
            }
            catch (Exception ex)
            {
                Logger.Error("Could not find out the database language.", ex, "GetDatabaseCulture");
                throw;
            }
        }


        /// <summary>
        /// Gets database ID.
        /// </summary>
        /// <returns>Returns the database ID.</returns>
        public Guid GetDatabaseID()
        {
            try
            {
                var retValue = ExecuteQuery("SELECT TOP 1 [DataBaseId] FROM [Application]", (SqlParameter)null, CommandType.Text);
                // The cast throws if DataBaseId is NULL, since DBNull cannot unbox to Guid.
                return (Guid)retValue.Tables[0].Rows[0][0];
            }
            catch (Exception ex)
            {
                Logger.Error("Could not find out the database language.", ex, "GetDatabaseID");
                throw;
            }
        }

        /// <summary>
        /// Gets the database version.
        /// </summary>
        /// <returns>Database version</returns>
        public Version GetDatabaseVersion()
        {
            try
            {
                // The row with the highest DBGenerateID is taken as the current version.
                var ds = ExecuteQuery(@"SELECT TOP 1 [Major],[Minor],[DBVer] FROM [DBGenerate] ORDER BY DBGenerateID DESC", (SqlParameter)null, CommandType.Text);
                // A null result gives the default Version 0.0; an empty table instead makes First
                // throw.
                if (ds == null)
                    return new Version();

                // Major and Minor must be tinyint and DBVer smallint, or Field<T> throws; e.g. 3,
                // 2, 145 gives version 3.2.145.
                return ds.Tables[0].AsEnumerable()
                    .Select(t => new Version(t.Field<byte>("Major"), t.Field<byte>("Minor"), t.Field<short>("DBVer")))
                    .First();

            }
            catch (Exception ex)
            {
                Logger.Error("Could not find out the database language.", ex, "GetDatabaseVersion");
                throw;
            }
        }

        public bool IsInternalDatabase()
        {
            var rallavikInternalDBs = new[] { RallavikDatabaseBuild.Internal, RallavikDatabaseBuild.RallavikTesting };

            // The build kind is read from DBLanguage, not DBCulture, and unboxed directly into the
            // enum.
            var commandResult = ExecuteScalar(@"SELECT TOP(1) DBLanguage from Application");

            // The cast requires an int-compatible column value; NULL or another numeric type
            // throws.
            var rallavikDB = (RallavikDatabaseBuild)commandResult.Value;

            return rallavikInternalDBs.Contains(rallavikDB);
        }
    }
}
