using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Presenters;

namespace OPUS.BusinessLogic.DA.ADO
{
    /// <summary>
    /// ADO accessor for the patient-independent EEA/migration documents. Current documents whose
    /// ValidTo lies in the past are no longer marked current; this is applied on read.
    /// </summary>
    public class NoPatientEeaDocumentAccessor : IEeaDocumentStore
    {
        /// <summary>
        /// This is the SQL Server error number for a duplicate key in a unique index. Save catches
        /// it and rethrows it as a DBConcurrencyException.
        /// </summary>
        private const int DuplicateKeyInUniqueIndex = 2601;

        /// <summary>
        /// This is the shared column list for all reads. RegisteredByName is the user's FullName
        /// with blanks trimmed. If that trims to empty or is NULL, NULLIF turns it into NULL and
        /// ISNULL falls back to Username. The INNER JOIN drops any document whose RegisteredBy_ID
        /// has no User row.
        /// </summary>
        private const string SelectDocuments = @"
SELECT d.DocumentID, d.Patient_ID, d.NationCode, d.DocumentTypeCode, d.EEAId, d.EEACardId,
       d.InstitutionName, d.InstitutionNo, d.ValidFrom, d.ValidTo, d.IssueDate, d.IsCurrent, d.IsClosed,
       d.RegisteredBy_ID, d.RegisteredDate, d.ChangedBy_ID, d.ChangedDate, d.TS_NoPatientEeaDocument,
       ISNULL(NULLIF(LTRIM(RTRIM(u.FullName)), ''), u.Username) AS RegisteredByName
FROM NoPatientEeaDocument AS d
INNER JOIN [User] AS u ON u.UserID = d.RegisteredBy_ID";

        public IList<EeaDocument> GetDocuments(int patientId, DateTime today)
        {
            List<SqlParameter> sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@PatientID", patientId),
                new SqlParameter("@Today", today.Date)
            };

            DataSet ds = DatabaseFactory.ExecuteDataSet(@"
UPDATE NoPatientEeaDocument SET IsCurrent = 0
WHERE Patient_ID = @PatientID AND IsCurrent = 1 AND ValidTo < @Today;

" + SelectDocuments + @"
WHERE d.Patient_ID = @PatientID", null, sqlParameters);

            return ToDocuments(ds);
        }

        /// <summary>
        /// IsClosed = 0 returns both Open and Current documents. Expired documents are not demoted
        /// here, so a stale IsCurrent flag can still come back as Current.
        /// </summary>
        public IList<EeaDocument> GetOpenDocuments(int patientId)
        {
            List<SqlParameter> sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@PatientID", patientId)
            };

            DataSet ds = DatabaseFactory.ExecuteDataSet(SelectDocuments + @"
WHERE d.Patient_ID = @PatientID AND d.IsClosed = 0", null, sqlParameters);

            return ToDocuments(ds);
        }

        /// <summary>
        /// Returns null when the patient has no row with IsCurrent = 1. This method does not apply
        /// the ValidTo expiry that GetDocuments performs.
        /// </summary>
        public EeaDocument GetCurrentDocument(int patientId)
        {
            List<SqlParameter> sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@PatientID", patientId)
            };

            DataSet ds = DatabaseFactory.ExecuteDataSet(SelectDocuments + @"
WHERE d.Patient_ID = @PatientID AND d.IsCurrent = 1", null, sqlParameters);

            return ToDocuments(ds).FirstOrDefault();
        }

        /// <summary>
        /// The CASE EXISTS query yields exactly 1 or 0, so comparing to 1 tells whether any
        /// document exists for the patient, in any state.
        /// </summary>
        public bool HasDocuments(int patientId)
        {
            List<SqlParameter> sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@PatientID", patientId)
            };

            int count = DatabaseFactory.ExecuteScalar(@"
SELECT CASE WHEN EXISTS (SELECT 1 FROM NoPatientEeaDocument WHERE Patient_ID = @PatientID) THEN 1 ELSE 0 END", null, sqlParameters);

            return count == 1;
        }

        /// <summary>
        /// The delete matches both the ID and the timestamp the caller last read. Zero rows means
        /// the document was changed or removed since that read, and this is reported as a
        /// DBConcurrencyException.
        /// </summary>
        public void Delete(EeaDocument document)
        {
            List<SqlParameter> sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@DocumentID", document.DocumentID),
                new SqlParameter("@Timestamp", SqlDbType.Timestamp) { Value = document.Timestamp }
            };

            int rows = DatabaseFactory.ExecuteNonQuery(@"
DELETE FROM NoPatientEeaDocument WHERE DocumentID = @DocumentID AND TS_NoPatientEeaDocument = @Timestamp",
                null, sqlParameters);

            if (rows == 0)
            {
                throw new DBConcurrencyException(
                    @"NoPatientEeaDocument " + document.DocumentID + " was changed or deleted by another user.");
            }
        }

        /// <summary>
        /// Returns the stored document as re-read from the database, with server-set values such as
        /// the new ID, RegisteredDate, ChangedDate and timestamp. All statements share one
        /// transaction. Either the demotion and the write both persist, or the rollback removes
        /// both.
        /// </summary>
        public EeaDocument Save(EeaDocument document)
        {
            SqlConnection connection = Facade.Connection.CreateConnection();
            SqlTransaction transaction = null;

            try
            {
                transaction = connection.BeginTransaction();

                // The demotion runs before the write, so the saved document ends up as the
                // patient's only current one. A new document has DocumentID 0, which matches no
                // row, so every current document is demoted. The demoting user is ChangedByID, or
                // RegisteredByID when ChangedByID is null. Demoted rows get new timestamps, so
                // other clients holding those rows will fail their next timestamp check.
                if (document.State == EeaDocumentState.Current)
                {
                    // Only one document of an individual person can be current
                    List<SqlParameter> demoteParameters = new List<SqlParameter>
                    {
                        new SqlParameter("@PatientID", document.PatientID),
                        new SqlParameter("@DocumentID", document.DocumentID),
                        new SqlParameter("@UserID", document.ChangedByID ?? document.RegisteredByID)
                    };

                    DatabaseFactory.ExecuteNonQuery(@"
UPDATE NoPatientEeaDocument SET IsCurrent = 0, ChangedBy_ID = @UserID, ChangedDate = GETDATE()
WHERE Patient_ID = @PatientID AND IsCurrent = 1 AND DocumentID <> @DocumentID", transaction, demoteParameters);
                }

                int documentId = document.DocumentID;

                // An ID of 0 marks a document that has not been saved yet. Any other value is
                // treated as an existing row and updated.
                if (documentId == 0)
                {
                    List<SqlParameter> sqlParameters = GetValueParameters(document);
                    sqlParameters.AddRange(new[]
                    {
                        new SqlParameter("@PatientID", document.PatientID),
                        new SqlParameter("@RegisteredByID", document.RegisteredByID)
                    });

                    // SCOPE_IDENTITY returns the identity created by this INSERT in this scope,
                    // and the cast makes it an int for the re-read below. RegisteredDate comes
                    // from the server clock, not from the document.
                    documentId = DatabaseFactory.ExecuteScalar(@"
INSERT INTO NoPatientEeaDocument (Patient_ID, NationCode, DocumentTypeCode, EEAId, EEACardId, InstitutionName,
    InstitutionNo, ValidFrom, ValidTo, IssueDate, IsCurrent, IsClosed, RegisteredBy_ID, RegisteredDate)
VALUES (@PatientID, @NationCode, @DocumentTypeCode, @EeaId, @EeaCardId, @InstitutionName,
    @InstitutionNo, @ValidFrom, @ValidTo, @IssueDate, @IsCurrent, @IsClosed, @RegisteredByID, GETDATE());
SELECT CAST(SCOPE_IDENTITY() AS int)", transaction, sqlParameters);
                }
                else
                {
                    List<SqlParameter> sqlParameters = GetValueParameters(document);
                    sqlParameters.AddRange(new[]
                    {
                        new SqlParameter("@DocumentID", documentId),
                        new SqlParameter("@ChangedByID", document.ChangedByID ?? (object)System.DBNull.Value),
                        new SqlParameter("@Timestamp", SqlDbType.Timestamp) { Value = document.Timestamp }
                    });

                    // The update succeeds only if the row still has the timestamp the caller read.
                    // Patient_ID and the registration fields are not changed by this statement.
                    int rows = DatabaseFactory.ExecuteNonQuery(@"
UPDATE NoPatientEeaDocument
SET NationCode = @NationCode, DocumentTypeCode = @DocumentTypeCode, EEAId = @EeaId, EEACardId = @EeaCardId,
    InstitutionName = @InstitutionName, InstitutionNo = @InstitutionNo, ValidFrom = @ValidFrom,
    ValidTo = @ValidTo, IssueDate = @IssueDate, IsCurrent = @IsCurrent, IsClosed = @IsClosed,
    ChangedBy_ID = @ChangedByID, ChangedDate = GETDATE()
WHERE DocumentID = @DocumentID AND TS_NoPatientEeaDocument = @Timestamp", transaction, sqlParameters);

                    if (rows == 0)
                    {
                        throw new DBConcurrencyException(
                            @"NoPatientEeaDocument " + documentId + " was changed or deleted by another user.");
                    }
                }

                List<SqlParameter> selectParameters = new List<SqlParameter>
                {
                    new SqlParameter("@DocumentID", documentId)
                };

                // The read-back runs inside the same uncommitted transaction, so it sees the row
                // just written. Single() throws if the row is missing, and the catch below then
                // rolls back.
                DataSet ds = DatabaseFactory.ExecuteDataSet(SelectDocuments + @"
WHERE d.DocumentID = @DocumentID", transaction, selectParameters);

                EeaDocument saved = ToDocuments(ds).Single();

                transaction.Commit();

                return saved;
            }
            catch (SqlException ex) when (ex.Number == DuplicateKeyInUniqueIndex)
            {
                transaction.Rollback();
                throw new DBConcurrencyException(ex.Message, ex);
            }
            catch
            {
                // The null-conditional operator is needed because BeginTransaction can itself
                // fail, and then there is no transaction to roll back.
                transaction?.Rollback();
                throw;
            }
            finally
            {
                connection.Close();
            }
        }

        /// <summary>
        /// The state is written as two bits: Current gives IsCurrent 1 and IsClosed 0, Closed gives
        /// IsCurrent 0 and IsClosed 1, and Open gives 0 and 0. Null optional fields are sent as
        /// DBNull.
        /// </summary>
        private static List<SqlParameter> GetValueParameters(EeaDocument document)
        {
            return new List<SqlParameter>
            {
                new SqlParameter("@NationCode", document.NationCode),
                new SqlParameter("@DocumentTypeCode", document.DocumentTypeCode),
                new SqlParameter("@EeaId", document.EeaId ?? (object)System.DBNull.Value),
                new SqlParameter("@EeaCardId", document.EeaCardId ?? (object)System.DBNull.Value),
                new SqlParameter("@InstitutionName", document.InstitutionName ?? (object)System.DBNull.Value),
                new SqlParameter("@InstitutionNo", document.InstitutionNo ?? (object)System.DBNull.Value),
                new SqlParameter("@ValidFrom", document.ValidFrom ?? (object)System.DBNull.Value),
                new SqlParameter("@ValidTo", document.ValidTo ?? (object)System.DBNull.Value),
                new SqlParameter("@IssueDate", document.IssueDate ?? (object)System.DBNull.Value),
                new SqlParameter("@IsCurrent", document.State == EeaDocumentState.Current),
                new SqlParameter("@IsClosed", document.State == EeaDocumentState.Closed)
            };
        }

        /// <summary>
        /// Columns declared non-nullable are cast directly, so a NULL in them throws. Optional
        /// columns use "as", which turns DBNull into null. IsClosed is checked before IsCurrent, so
        /// a row with both bits set maps to Closed.
        /// </summary>
        private static List<EeaDocument> ToDocuments(DataSet ds)
        {
            return ds.Tables[0].Rows.Cast<DataRow>().Select(row => new EeaDocument
            {
                DocumentID = (int)row["DocumentID"],
                PatientID = (int)row["Patient_ID"],
                NationCode = (string)row["NationCode"],
                DocumentTypeCode = (string)row["DocumentTypeCode"],
                EeaId = row["EEAId"] as string,
                EeaCardId = row["EEACardId"] as string,
                InstitutionName = row["InstitutionName"] as string,
                InstitutionNo = row["InstitutionNo"] as string,
                ValidFrom = row["ValidFrom"] as System.DateTime?,
                ValidTo = row["ValidTo"] as System.DateTime?,
                IssueDate = row["IssueDate"] as System.DateTime?,
                State = (bool)row["IsClosed"] ? EeaDocumentState.Closed
                    : (bool)row["IsCurrent"] ? EeaDocumentState.Current
                    : EeaDocumentState.Open,
                RegisteredByID = (int)row["RegisteredBy_ID"],
                RegisteredByName = row["RegisteredByName"] as string,
                RegisteredDate = (System.DateTime)row["RegisteredDate"],
                ChangedByID = row["ChangedBy_ID"] as int?,
                ChangedDate = row["ChangedDate"] as System.DateTime?,
                Timestamp = (byte[])row["TS_NoPatientEeaDocument"]
            }).ToList();
        }
    }
}
