/*
 * Captures the identity of the connected OPUS database as one IdentityRequest: application
 * version, licence checksum, SQL Server names, database properties and recent restores. The
 * constructor takes an optional reader delegate. Without one it uses ReadEnvironmentIdentity,
 * which maps the single identity row and calls ReadRestoreHistory to attach up to ten restores.
 * BuildPayload calls the delegate, passes on a null result and otherwise stamps the caller's
 * environment id onto the request. Restore-history errors are caught and yield an empty list, but
 * errors from the main identity query are not caught in this class.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Helpers;
using Rallavik.BusinessLogic.Helpers;

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// The environment and database block of the readiness snapshot.
    ///
    /// <para><c>EnvironmentSQL</c> and its <c>Restores</c> query read straight off the OPUS
    /// database, so the current state is captured in the payload.</para>
    ///
    /// <para><see cref="Kind"/> is <c>Identity</c>.</para>
    /// </summary>
    public class IdentitySnapshotSource : ISnapshotSource
    {
        /// <summary>Identity query: application, server, database and version information.</summary>
        private const string EnvironmentSql = @"
            SELECT
                ''                                                                      AS TenantId,
                'unknown'                                                               AS OpusEnvironmentType,
                LOWER(CONVERT(VARCHAR(40),
                    HASHBYTES('SHA1', ap.LicenseProfile), 2))                           AS LicenceChecksum,
                ap.DBLanguage                                                           AS DBLanguage,
                CAST(SERVERPROPERTY('ComputerNamePhysicalNetBIOS') AS NVARCHAR(128))    AS ComputerNamePhysicalNetBIOS,
                CAST(SERVERPROPERTY('MachineName') AS NVARCHAR(128))                    AS MachineName,
                CAST(SERVERPROPERTY('ServerName') AS NVARCHAR(128))                     AS ServerName,
                dbs.name                                                                AS DatabaseName,
                dbs.database_id                                                         AS DatabaseId,
                dbs.create_date                                                         AS CreatedDate,
                dbs.compatibility_level                                                 AS CompatibilityLevel,
                dbs.collation_name                                                      AS CollationName,
                dbs.service_broker_guid                                                 AS ServiceBrokerGuid,
                dg.DBGenerateID, dg.AppVer, dg.DBVer, dg.RevDate,
                dg.Major, dg.Minor, dg.Build, dg.Revision, dg.Status, dg.Locked
            FROM sys.databases dbs
            CROSS JOIN (SELECT TOP 1 LicenseProfile, DBLanguage FROM dbo.Application) AS ap
            CROSS JOIN (
                SELECT TOP 1 DBGenerateID, AppVer, DBVer, RevDate, Major, Minor, Build, Revision, Status, Locked
                FROM dbo.DBGenerate
                ORDER BY AppVer DESC, DBVer DESC
            ) AS dg
            WHERE dbs.name = DB_NAME()";

        /// <summary>
        /// The last ten restores of the OPUS database, read from <c>msdb</c>.
        /// </summary>
        private const string RestoresSql = @"
            SELECT TOP 10
                rh.restore_date                AS RestoreDate,
                rh.user_name                   AS UserName,
                rh.[replace]                   AS [Replace],
                rh.[recovery]                  AS Recovery,
                rh.destination_database_name   AS DestinationDatabaseName
            FROM msdb.dbo.restorehistory rh
            WHERE rh.destination_database_name = DB_NAME()
            ORDER BY rh.restore_date DESC";

        /// <summary>
        /// Reads the identity queries and maps the row into an <see cref="IdentityRequest"/>.
        /// Null when the OPUS database holds no rows to identify it by.
        /// </summary>
        private readonly Func<IdentityRequest> _readIdentity;

        /// <summary>
        /// The delegate lets a caller supply the IdentityRequest directly instead of querying the
        /// database. Passing null, the default, selects the live query.
        /// </summary>
        public IdentitySnapshotSource(Func<IdentityRequest> readIdentity = null)
        {
            _readIdentity = readIdentity ?? ReadEnvironmentIdentity;
        }

        public string Kind
        {
            get { return "Identity"; }
        }

        /// <summary>
        /// Identity rows are partitioned by the capturing machine.
        /// </summary>
        public int? ComputerPartition
        {
            // Read from OpusInformation on every access, so it reflects whichever computer is
            // active when the snapshot is taken rather than when the source was built.
            get { return OpusInformation.ActiveComputer_ComputerID; }
        }

        /// <summary>
        /// Null from the reader means no identity block for this snapshot. Otherwise the request
        /// built by the reader is returned as the envelope.
        /// </summary>
        public SnapshotEnvelope BuildPayload(string environmentId)
        {
            IdentityRequest payload = _readIdentity();
            if (payload == null)
            {
                return null;
            }
            // The reader has no access to the environment id, so it is written here after the read
            // and replaces any value the reader set.
            payload.OpusEnvironmentId = environmentId;
            return payload;
        }

        /// <summary>Runs the live identity SQL and assembles the request - read-only.</summary>
        private static IdentityRequest ReadEnvironmentIdentity()
        {
            // The query is filtered to DB_NAME(), so it describes only the database the connection
            // is on. Its CROSS JOINs with TOP 1 subqueries give at most one row, and none when
            // dbo.Application or dbo.DBGenerate is empty. The DBGenerate row chosen is the one
            // with the highest AppVer, then the highest DBVer.
            DataSet ds = DatabaseFactory.ExecuteDataSet(EnvironmentSql, null, null, null, 30, System.Data.CommandType.Text);
            // No table or no row returns null, which BuildPayload passes on as no identity block.
            if (ds.Tables.Count == 0 || ds.Tables[0].Rows.Count == 0)
            {
                return null;
            }

            DataRow row = ds.Tables[0].Rows[0];
            // Major, minor and build are read once because they feed both the dotted Version
            // string and the matching DbVersion fields.
            int? major = DataRowHelper.GetInt(row, "Major");
            int? minor = DataRowHelper.GetInt(row, "Minor");
            int? build = DataRowHelper.GetInt(row, "Build");

            // Version is set only when all three parts are present. For example, Major 5, Minor 2
            // and Build 310 give "5.2.310", while any null part leaves Version null rather than a
            // partial string. LicenceChecksum is the lowercase hex SHA1 of the licence profile
            // computed in SQL, so only the hash reaches the payload. ClientMachineName is the
            // machine running this code, whereas MachineName, ServerName and the NetBIOS name come
            // from SERVERPROPERTY on the SQL Server.
            return new IdentityRequest
            {
                TenantId = DataRowHelper.GetStr(row, "TenantId"),
                OpusEnvironmentType = DataRowHelper.GetStr(row, "OpusEnvironmentType"),
                Application = new ApplicationSnapshot
                {
                    Version = (major != null && minor != null && build != null) ? major + "." + minor + "." + build : null,
                    LicenceChecksum = DataRowHelper.GetStr(row, "LicenceChecksum"),
                    DBLanguage = DataRowHelper.GetInt(row, "DBLanguage"),
                    DbVersion = new DbVersionSnapshot
                    {
                        DBGenerateID = DataRowHelper.GetInt(row, "DBGenerateID"),
                        AppVer = DataRowHelper.GetInt(row, "AppVer"),
                        DBVer = DataRowHelper.GetInt(row, "DBVer"),
                        RevDate = DataRowHelper.GetStr(row, "RevDate"),
                        Major = major,
                        Minor = minor,
                        Build = build,
                        Revision = DataRowHelper.GetInt(row, "Revision"),
                        Status = DataRowHelper.GetInt(row, "Status"),
                        Locked = DataRowHelper.GetBool(row, "Locked")
                    }
                },
                Environment = new EnvironmentSnapshot
                {
                    // The machine the payload is captured on.
                    ClientMachineName = System.Environment.MachineName,
                    ComputerNamePhysicalNetBIOS = DataRowHelper.GetStr(row, "ComputerNamePhysicalNetBIOS"),
                    MachineName = DataRowHelper.GetStr(row, "MachineName"),
                    ServerName = DataRowHelper.GetStr(row, "ServerName")
                },
                Database = new DatabaseSnapshot
                {
                    DatabaseName = DataRowHelper.GetStr(row, "DatabaseName"),
                    DatabaseId = DataRowHelper.GetInt(row, "DatabaseId"),
                    CreatedDate = DataRowHelper.GetDate(row, "CreatedDate"),
                    CompatibilityLevel = DataRowHelper.GetInt(row, "CompatibilityLevel"),
                    CollationName = DataRowHelper.GetStr(row, "CollationName"),
                    ServiceBrokerGuid = DataRowHelper.GetGuid(row, "ServiceBrokerGuid")
                },
                Restores = ReadRestoreHistory()
            };
        }

        /// <summary>
        /// Runs the last-ten-restores SQL and maps each row. A failed query - `msdb` not
        /// reachable with the current account - degrades to an empty history rather than failing
        /// the snapshot.
        /// </summary>
        private static List<RestoreSnapshot> ReadRestoreHistory()
        {
            // Created before the try so the catch path still returns a list, empty or holding the
            // rows mapped before the failure.
            var restores = new List<RestoreSnapshot>();
            try
            {
                // Reads msdb.dbo.restorehistory for restores whose destination is the current
                // database, newest first and capped at ten rows.
                DataSet ds = DatabaseFactory.ExecuteDataSet(RestoresSql, null, null, null, 30, System.Data.CommandType.Text);
                // A result with no table counts as no history rather than an error.
                if (ds.Tables.Count == 0)
                {
                    return restores;
                }
                foreach (DataRow row in ds.Tables[0].Rows)
                {
                    restores.Add(new RestoreSnapshot
                    {
                        RestoreDate = DataRowHelper.GetDate(row, "RestoreDate"),
                        UserName = DataRowHelper.GetStr(row, "UserName"),
                        Replace = DataRowHelper.GetBool(row, "Replace"),
                        Recovery = DataRowHelper.GetBool(row, "Recovery"),
                        DestinationDatabaseName = DataRowHelper.GetStr(row, "DestinationDatabaseName")
                    });
                }
            }
            catch
            {
                // restore-history unavailable on this connection.
            }
            return restores;
        }
    }
}
