/*
 * Reads uninvoiced dental journal rows from SQL Server as SjukraTreatment objects, and rewrites
 * the Sjukra compensation fields of chosen journal rows. GetUnInvoicedLines and GetTreatment both
 * append a WHERE clause to the shared SELECT from SjukraTreatmentSelectStatement and fill a
 * DataTable. Each row then goes to SjukraSuperfluousHelper.GetSuffix and on to
 * SjukraTreatmentFactory. The previously extracted teeth travel by ref through GetSuffix, so each
 * row can see what earlier rows changed. AdjustClaimAmount runs PerformAdjustment for every result
 * inside one transaction, so either all rows are updated or none.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Entities.Sjukra;
using OPUS.BusinessLogic.Migrated.OPUS.General;

namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra
{
    public class SjukraCompensationAdjuster
    {
        #region Fields (1) 

        /// <summary>
        /// Each method opens its own connection from this string, and no connection is kept between
        /// calls.
        /// </summary>
        private readonly string _connectionString;

        #endregion Fields 

        #region Constructors (1) 

        public SjukraCompensationAdjuster(string connectionString)
        {
            // Only null is rejected here; an empty or malformed string fails later, when a
            // connection is used.
            if (connectionString == null)
            {
                throw new ArgumentNullException("connectionString");
            }

            _connectionString = connectionString;
        }

        #endregion Constructors 

        #region Methods (4) 

        // Public Methods (2) 

        public IEnumerable<SjukraTreatment> GetUnInvoicedLines(int patientId, int businessLicenseId)
        {
            var extractor = new SjukraSuperfluousHelper(_connectionString);
            // This is fetched once per call and handed by ref to GetSuffix for every row, so
            // GetSuffix may replace it and later rows see the new value.
            var previouslyExtracted = extractor.GetInvoicedExtractedSuperfluousTeeth(patientId);
            // A row qualifies only if it has no invoice id, is not flagged as invoiced, has a
            // price and has status 'U'. Ordering by RecordId gives GetSuffix the rows in a fixed
            // order.
            var command = SjukraTreatmentSelectStatement() +
                            @"WHERE PID = @patientId
  AND j.RID = @businessLicenseId
  AND FaktID IS NULL
  AND Fakturert = 0
  AND Hon IS NOT NULL
  AND Status = 'U'
ORDER BY RecordId;";

            // The connection is never opened here, because SqlDataAdapter.Fill opens a closed
            // connection and closes it again.
            using (var connection = new SqlConnection(_connectionString))
            {
                var parameters = new[]
                {
                    new SqlParameter("@patientId", patientId),
                    new SqlParameter("@businessLicenseId", businessLicenseId)
                };
                using (var sqlCommand = new SqlCommand { CommandText = command, Connection = connection })
                {
                    sqlCommand.Parameters.AddRange(parameters);
                    using (var adapter = new SqlDataAdapter(sqlCommand))
                    {
                        var table = new DataTable();
                        adapter.Fill(table);
                        var sjukraTreatments = new List<SjukraTreatment>();

                        foreach (DataRow row in table.Rows)
                        {
                            var intendedSuperfluousToothSuffix = extractor.GetSuffix(row, ref previouslyExtracted);

                            sjukraTreatments.Add(SjukraTreatmentFactory.CreateTreatmentInstance(row, intendedSuperfluousToothSuffix));
                        }
                        // If no rows match, the result is an empty list, not null.
                        return sjukraTreatments;
                    }
                }
            }
        }

        /// <summary>
        /// Unlike GetUnInvoicedLines, this filters only on record id, price and status, not on
        /// invoice state. The caller owns previouslyExtracted and can pass it into several calls in
        /// turn.
        /// </summary>
        public SjukraTreatment GetTreatment(int recordId, ref InvoicedExtractedSuperfluousTeeth previouslyExtracted)
        {
            string command = SjukraTreatmentSelectStatement() + 
@"WHERE j.ID = @recordId
  AND Hon IS NOT NULL
  AND Status = 'U'
ORDER BY RecordId;";

            using (var connection = new SqlConnection(_connectionString))
            {
                var parameters = new[]
                {
                    new SqlParameter("@recordId", recordId), 
                };
                using (var sqlCommand = new SqlCommand { CommandText = command, Connection = connection })
                {
                    sqlCommand.Parameters.AddRange(parameters);
                    using (var adapter = new SqlDataAdapter(sqlCommand))
                    {
                        var table = new DataTable();
                        adapter.Fill(table);

                        // No match gives null and leaves previouslyExtracted untouched, since
                        // GetSuffix is not called.
                        if (table.Rows.Count == 0)
                        {
                            return null;
                        }

                        // Only the first row is used.
                        var row = table.Rows[0];
                        var extractor = new SjukraSuperfluousHelper(_connectionString);

                        var intendedSuperfluousToothSuffix = extractor.GetSuffix(row, ref previouslyExtracted);

                        return SjukraTreatmentFactory.CreateTreatmentInstance(row, intendedSuperfluousToothSuffix);
                    }
                }
            }
        }

        /// <summary>
        /// The LEFT JOINs keep a journal row even when no employee, patient or restoration row
        /// matches; those columns then come back as DBNull. TreatmentCode takes TakstIDRef and
        /// falls back to TakstID when it is null. The trailing newline lets callers append their
        /// WHERE clause directly.
        /// </summary>
        private static string SjukraTreatmentSelectStatement()
        {
            return @"SELECT ID AS RecordId , 
       Dato AS TreatmentDate , 
       Kode AS Kode , 
       CodeX AS CodeX , 
       ISNULL(TakstIDRef, TakstID) AS TreatmentCode , 
       J.InternalCode, 
       Hon AS TreatmentPrice , 
       FkHon AS RequestedCompensation , 
       FkHon1 AS SjukraReferencePrice , 
       Tann AS ToothNumber , 
       Jaw AS Jaw , 
       FL1 AS ToothSurface1 , 
       FL2 AS ToothSurface2 , 
       FL3 AS ToothSurface3 , 
       FL4 AS ToothSurface4 , 
       FL5 AS ToothSurface5 , 
       Surface AS Surface , 
       Refusjon AS PatientClass , 
       m.DisplayedPersonalNo AS PatientSsn , 
       emp.DisplayedPersonalNo AS TreaterSsn,
       JROrg.JrOrg_ID,
       JRRes.JrRestored_ID
FROM Journal j LEFT JOIN Employee emp ON emp.EmployeeLicenseID = j.BID
               LEFT JOIN MainActor m ON j.pid = m.ActorID
               LEFT JOIN JrRestored JROrg ON J.ID = JROrg.JrOrg_ID
               LEFT JOIN JrRestored JRRes ON J.ID = JRRes.JrRestored_ID
			     LEFT JOIN TreatmentInsuranceView tv ON (j.InsuranceList_GUID = tv.insPriceListGUID
                                                  AND tv.Price_GUID = j.Price_GUID
                                                  AND tv.InternalCode = j.InternalCode)
";
        }


        #endregion Methods 
        /// <summary>
        /// Adjusts the compensation amount of 1 or more journal lines.
        /// </summary>
        /// <param name="treatmentsToAdjust">The treatments to adjust, that exist in the journal table and have had their 
        /// adjusted compensations amount validated.</param>
        public void AdjustClaimAmount(IEnumerable<SjukraValidationResult> treatmentsToAdjust) 
        {
            using (var connection = new SqlConnection(_connectionString))
            {
                connection.Open();
                // One transaction covers every adjustment, so a failure on any row undoes the rows
                // done before it.
                using (var transaction = connection.BeginTransaction())
                {
                    try
                    {

                        // The sequence is enumerated inside the transaction. An empty sequence
                        // commits a transaction that changed nothing.
                        foreach (var result in treatmentsToAdjust)
                        {
                            PerformAdjustment(result, connection, transaction);
                        }

                        transaction.Commit();
                    }
                    catch (Exception)
                    {

                        // Rollback comes first, and then the bare throw passes the original
                        // exception, with its stack trace, to the caller.
                        transaction.Rollback();
                        throw;
                    }
                }
            }
        }

        /// <summary>
        /// Performs the actual single adjust required.
        /// </summary>
        /// <param name="sjukraValidationResult">The sjukra validation result.</param>
        /// <param name="connection">The connection.</param>
        /// <param name="transaction">The transaction.</param>
        private void PerformAdjustment(SjukraValidationResult sjukraValidationResult, SqlConnection connection, SqlTransaction transaction)
        {
            // Parse the patient class as the correct enumeration value.
            PatientClassIs patientClassIs;
            // The bool result is ignored. If parsing fails, patientClassIs keeps
            // default(PatientClassIs), which is written below as 0. A numeric string such as "3"
            // also parses, even if 3 is not a named value.
            Enum.TryParse(sjukraValidationResult.PatientClass, out patientClassIs);

            // These are the journal fields that are changed by the adjustment.
            var adjustingParameters = new[]
            {
                new SqlParameter("@compensationAmount", sjukraValidationResult.ApprovedAmount),
                new SqlParameter("@recordId", sjukraValidationResult.RecordId),
                new SqlParameter("@referencePrice", sjukraValidationResult.ApprovalTreatmentPrice),
                new SqlParameter("@compensationGroup", (int)patientClassIs)
            };

            using (var sqlCommand = new SqlCommand())
            {
                // If the row has an invoice id, RAISERROR at severity 16 makes ExecuteNonQuery
                // throw a SqlException. That severity does not end the batch, so the UPDATE still
                // runs, but AdjustClaimAmount's rollback undoes it. If no row has this id, @faktId
                // is null and the UPDATE changes nothing without an error. FkHon and FkHon2 both
                // get the approved amount, and FkHon1 gets the reference price.
                sqlCommand.CommandText = @"DECLARE @faktId integer = ( SELECT FaktId
                            FROM Journal
                            WHERE ID = @recordId );


IF @faktId IS NOT NULL
    BEGIN
        RAISERROR(
'The specified journal row has already been invoiced, and the sjukra compensation can not be changed.' ,
        16 , 1 );

    END;UPDATE Journal SET FkHon =@compensationAmount, FkHon2 = @compensationAmount, FkHon1 = @referencePrice, refusjon = @compensationGroup WHERE ID = @recordId";
                sqlCommand.Connection = connection;
                // The transaction must be set, because SqlClient refuses to run a command on a
                // connection with a pending transaction unless the command is enlisted in it.
                sqlCommand.Transaction = transaction;

                sqlCommand.Parameters.AddRange(adjustingParameters);

                // The affected row count is not checked.
                sqlCommand.ExecuteNonQuery();
            }
        }

    }
}
