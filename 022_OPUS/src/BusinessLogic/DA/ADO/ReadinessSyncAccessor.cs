using Rallavik.BusinessLogic.Helpers;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.DA.ADO
{
    /// <summary>
    /// ADO access to the <c>ReadinessSync</c> table: the environment id and per-snapshot
    /// hashes.
    /// </summary>
    public class ReadinessSyncAccessor
    {
        /// <summary>
        /// Hashes the binary value of the database's service-broker GUID plus
        /// <c>create_date</c>.
        /// </summary>
        public string GetEnvironmentId()
        {
            // The service-broker GUID (16 bytes) and create_date (8 bytes) are concatenated into
            // one 24-byte value read for the current database only.
            const string environmentIdSql = @"
            SELECT CONVERT(VARBINARY(16), dbs.service_broker_guid)
                 + CONVERT(VARBINARY(8),  dbs.create_date) AS EnvIdInput
            FROM sys.databases dbs
            WHERE dbs.name = DB_NAME()";

            // Read as a byte array; any other cell type, or no row, leaves the value null.
            byte[] envIdInput = DataRowHelper.FirstCell(DatabaseFactory.ExecuteDataSet(environmentIdSql))
                                as byte[];
            // Null is returned when no input bytes were read, so callers must handle a missing
            // environment id.
            return envIdInput == null ? null : SnapshotHasher.ComputeSha256Hex(envIdInput);
        }

        /// <summary>
        /// Reads the stored hash for one snapshot, or <c>null</c> when none is stored yet.
        /// <c>Computer_ID</c> is nullable and part of the key, so the plain <c>=</c>
        /// form is doubled up: <c>= @c OR (Computer_ID IS NULL AND @c IS NULL)</c>.
        /// </summary>
        public string GetSnapshotHash(string snapshot, int? computerId)
        {
            object hash = DataRowHelper.FirstCell(
                DatabaseFactory.ExecuteDataSet(SelectHashSql, null, KeyParams(snapshot, computerId)));
            // Both a missing row and a NULL Hash column read as null, meaning no hash is stored
            // yet.
            return hash == null || hash is System.DBNull ? null : hash.ToString();
        }

        /// <summary>
        /// Inserts or updates the stored hash for one snapshot.
        /// </summary>
        public void SaveSnapshotHash(string snapshot, string hash, int? computerId)
        {
            // The same key parameters used for the lookup also drive the upsert, so the row
            // matched and the row written agree.
            List<SqlParameter> parameters = KeyParams(snapshot, computerId);
            parameters.Add(new SqlParameter("@h", hash));
            DatabaseFactory.ExecuteNonQuery(UpsertHashSql, null, parameters);
        }

        /// <summary>
        /// Computer_ID = NULL is never true in SQL, so the IS NULL branch is what lets a null
        /// computer id match its own row.
        /// </summary>
        private const string ReadinessSyncMatch = @"
            Snapshot = @s AND (Computer_ID = @c OR (Computer_ID IS NULL AND @c IS NULL))";

        /// <summary>
        /// TOP 1 picks one row even if the key is duplicated in the table.
        /// </summary>
        private static readonly string SelectHashSql = "SELECT TOP 1 Hash FROM ReadinessSync WHERE" + ReadinessSyncMatch;

        /// <summary>
        /// The check and the write are separate statements with no lock hint, so two calls for a
        /// key not yet stored may both take the INSERT branch.
        /// </summary>
        private static readonly string UpsertHashSql = "IF EXISTS (SELECT 1 FROM ReadinessSync WHERE" + ReadinessSyncMatch + @")
                UPDATE ReadinessSync SET Hash = @h, LastSync = GETDATE() WHERE" + ReadinessSyncMatch + @";
            ELSE
                INSERT INTO ReadinessSync (Snapshot, Hash, Computer_ID, LastSync)
                VALUES (@s, @h, @c, GETDATE());";

        private static List<SqlParameter> KeyParams(string snapshot, int? computerId)
        {
            return new List<SqlParameter>
            {
                new SqlParameter("@s", snapshot),
                new SqlParameter("@c", computerId.HasValue ? computerId.Value : System.DBNull.Value)
            };
        }
    }
}
