/*
 * Writes dental compensation claims and applications to SQL Server tables; it reads back only
 * generated keys and the next per-dentist application number. A claim is stored over a connection
 * opened from the constructor's connection string: one IsClaimMessage insert, then a loop over its
 * treatments, all in one local transaction. Application methods instead get a transaction from
 * Facade.Connection and insert or update the IsClaimApplication row. They then write child fee
 * rows, attachments (stored first in FileItem) and replies on that same connection and
 * transaction, and commit once at the end. Failures are reported through MessageBox.Show and
 * turned into return codes or swallowed instead of thrown; InsertGridRow is the exception and
 * rethrows. SaveApplication is the public entry point and picks create or update from the incoming
 * id.
 */
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities.Sjukra;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Windows;

namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra
{
    /// <summary>
    /// Keeps no state besides a connection string, so one instance can serve repeated calls; each
    /// public method opens or obtains its own transaction and finishes it before returning.
    /// </summary>
    public class SjukraDAC
    {
        /// <summary>
        /// Used only by CreateCompensationRequest; every application method takes its connection
        /// from the transaction that Facade.Connection starts.
        /// </summary>
        private readonly string _databaseConnectionString;

        /// <summary>
        /// The string is stored unchecked; a bad value surfaces only when CreateCompensationRequest
        /// opens a connection with it.
        /// </summary>
        public SjukraDAC(string databaseConnectionString)
        {
            _databaseConnectionString = databaseConnectionString;
        }

		/// <summary>
		/// Inserts one IsClaimMessage row and then one treatment entry per item in
		/// claim.Treatments, all under a single transaction on a freshly opened connection. Opening
		/// the connection and building parameters happen outside the try, so those errors reach the
		/// caller, while errors after BeginTransaction are rolled back and only shown.
		/// </summary>
		public void CreateCompensationRequest(SjukraClaim claim, bool reversal = false)
        {
            using (var connection = new SqlConnection(_databaseConnectionString))
            {
                connection.Open();

                // A reversal records the negated original total instead of the current one: with
                // OriginalTotalCompensationAmount 12000 and reversal true, @requestedCompensation
                // is -12000; with reversal false the row gets TotalCompensationAmount as is.
                var compensation = reversal ? -claim.OriginalTotalCompensationAmount : claim.TotalCompensationAmount;
                // The SQL uses @claimSerialNumber twice (RequestID and UniqueSerialNumber).
                // BusinessSSN is bound both as @clinicId and as @treaterSSN, so ClinicID and
                // ProviderSocialInsuranceNo end up equal.
                var query = CreateClaimRequestQuery();
                var parameters = new[]
                    {
                        new SqlParameter("@claimSerialNumber", claim.ClaimResponseId),
                        new SqlParameter("@patientID", claim.PatientId),
                        new SqlParameter("@clinicId", claim.BusinessSSN),
                        new SqlParameter("@serviceRequestId", claim.WebServiceRequestId),
                        new SqlParameter("@Serialnumber", claim.InvoiceNumber),
                        new SqlParameter("@requestedCompensation", compensation),
                        new SqlParameter("@patientSSN", claim.PatientSSN), 
                        new SqlParameter("@treaterSSN", claim.BusinessSSN),
                        new SqlParameter("@recordId", claim.RecordId)
                    };

                // Once a local transaction is pending on the connection, ADO.NET requires every
                // command on it to carry that transaction, which is why the command and each
                // InsertTreatment call receive it.
                var transaction = connection.BeginTransaction();
                try
                {
                    using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
                    {
                        command.Parameters.AddRange(parameters);
                        // SELECT @@IDENTITY yields a numeric value that SqlClient returns as a
                        // boxed decimal, so it must be unboxed as decimal; a direct cast to int
                        // would throw.
                        var isClaimId = (decimal)command.ExecuteScalar();

                        // Each treatment is linked to the key of the message row inserted above;
                        // an empty Treatments list still commits the message row alone.
                        foreach (var treatment in claim.Treatments)
                        {
                            InsertTreatment(treatment, isClaimId, connection, transaction);
                        }

                        // Commit comes after the last treatment, so any exception during the loop
                        // discards the message row as well.
                        transaction.Commit();
                    }
                }
                catch (Exception ex)
                {
                    // After the rollback the method returns normally, so the caller gets no sign
                    // of failure other than the message box.
                    transaction.Rollback();
                    MessageBox.Show(@"Error in CreateCompensationRequest: " + ex.Message);
                }
            }
        }

        private void InsertTreatment(SjukraTreatment treatment, decimal claimIdMessageId, SqlConnection connection, 
            SqlTransaction transaction)
        {

        }

        private static string CreateClaimRequestQuery()
        {
            return @"INSERT INTO [dbo].[IsClaimMessage]
           ([RequestID]
           ,[PatientActor_ID]
           ,[Treated]
           ,[Validated]
           ,[Submitted]
           ,[TRResponse]
           ,[TRResponseDate]
           ,[TRResponseMessage]
           ,[CreatedDate]
           ,[ValidatedDate]
           ,[SubmittedDate]
           ,[ClinicID]
           ,[UniqueSerialNumber]
           ,[Serialnumber]
           ,[ClaimAmount]
           ,[PatientID]
           ,[ProviderSocialInsuranceNo]
           ,[Notes]
           ,[Active]
           ,[Record_ID])
     VALUES
           (@claimSerialNumber 
           ,@patientID 
           ,null--<Treated, smallint,>
           ,1--<Validated, bit,>
           ,0--<Submitted, bit,>
           ,null--<TRResponse, tinyint,>
           ,null--<TRResponseDate, datetime,>
           ,null--<TRResponseMessage, varchar(1000),>
           ,GETDATE()
           ,GETDATE()
           ,null
           ,@clinicId--<ClinicID, varchar(20),>
           --Claim request Id
		   ,@claimSerialNumber--<UniqueSerialNumber, varchar(20),>
		   ,@serviceRequestId
           ,@requestedCompensation --<ClaimAmount, decimal(9,2),>
           ,@patientSSN--<PatientID, varchar(25),>
           ,@treaterSSN--<ProviderSocialInsuranceNo, varchar(12),>
           ,null
           ,1--<Active, bit,>
           ,@recordId)SELECT @@IDENTITY";
        }

        /// <summary>
        /// Returns DbNull.Value if string parameter is empty or null, otherwise returns the string
        /// Use this to input values to the database
        /// </summary>
        internal object DbNullString(string inParameter)
        {
            // A SqlParameter whose Value is null is treated as not supplied, so null and "" are
            // both mapped to DBNull to store NULL. A string of spaces is not empty and passes
            // through unchanged.
            if (string.IsNullOrEmpty(inParameter))
            {
                return DBNull.Value;
            }

            return inParameter;
        }

        /// <summary>
        /// Returns DbNull.Value if datetime parameter is equal to DateTime.MinValue, otherwise returns the string
        /// Use this to input values to the database
        /// </summary>
        internal object DbNullDateTime(DateTime inParameter)
        {
            // DateTime.MinValue is the default of an unset DateTime field, so such dates are
            // stored as NULL. Any other value, even one tick later, is returned as a boxed
            // DateTime, not a string.
            if (inParameter == DateTime.MinValue)
            {
                return DBNull.Value;
            }

            return inParameter;
        }

        /// <summary>
        /// Returns the new IsClaimApplication id (greater than 0) after a commit. If the insert
        /// yields an id of 0 or less, it rolls back and returns that value. On any exception it
        /// returns -1. The order inside the transaction is fixed: application row, fee rows,
        /// attachments, then the per-dentist ApplicationNo, which needs the new row to exist.
        /// </summary>
        private int CreateApplicationInDB(SjukraApplication application, string documentAuthor)
        {
            int result = 0;
            SqlTransaction transaction = null;
            try
            {
                FileController fileController = new FileController();
                // The transaction comes from one of the two Facade.Connection starters, chosen by
                // FileController.UsingStreamingAccess(); every later command runs inside it.
                transaction = fileController.UsingStreamingAccess()
                    ? Facade.Connection.StartTransactionIntegratedSecurity()
                    : Facade.Connection.StartTransaction();
                // All child inserts reuse this connection, which the transaction owns; nothing
                // here disposes it.
                SqlConnection connection = transaction.Connection;
                string query = CreateApplicationSql();

                // A JournalID of -1 means no journal and becomes NULL; any other value, including
                // 0, is stored as given.
                int? journalId = null;
                if (application.JournalID != -1)
                {
                    journalId = application.JournalID;
                }

                // Text fields pass through DbNullString and optional dates through DbNullDateTime
                // so blanks become NULL. BusinessSSN has its dashes removed, so "12-34" is stored
                // as "1234", and a null BusinessSSN throws here, leading to the catch and -1.
                // DentistSSN and PatientSSN are bound unchanged.
                SqlParameter[] parameters = new SqlParameter[]
                { 
                    new SqlParameter("@CreatedDate", DateTime.Now),
                    new SqlParameter("@Journal_ID", (object)journalId ?? DBNull.Value),
                    new SqlParameter("@ApplicationType", application.ApplicationType),
                    new SqlParameter("@Test", application.Test),
                    new SqlParameter("@ApplicationDate", application.ApplicationDate),
                    new SqlParameter("@Confirmed", application.Confirmed),
                    new SqlParameter("@MedicalHistory", DbNullString(application.MedicalHistory)),
                    new SqlParameter("@Comments", DbNullString(application.Comments)),
                    new SqlParameter("@BusinessNumber", application.BusinessNumber),
                    new SqlParameter("@BusinessSSN", application.BusinessSSN.Replace("-", "")),
                    new SqlParameter("@BusinessName", DbNullString(application.BusinessName)),
                    new SqlParameter("@BusinessAddress", DbNullString(application.BusinessAddress)),
                    new SqlParameter("@BusinessPostAddress", DbNullString(application.BusinessPostAddress)),
                    new SqlParameter("@DentistSSN", application.DentistSSN),
                    new SqlParameter("@DentistName", DbNullString(application.DentistName)),
                    new SqlParameter("@DentistType", application.DentistType),
                    new SqlParameter("@DentistLocation", DbNullString(application.DentistLocation)),
                    new SqlParameter("@DentistResidence", application.DentistResidence),
                    new SqlParameter("@DentistResidenceText", DbNullString(application.DentistResidenceText)),
                    new SqlParameter("@DentistPhone", DbNullString(application.DentistPhone)),
                    new SqlParameter("@DentistEmail", DbNullString(application.DentistEmail)),
                    new SqlParameter("@PatientSSN", application.PatientSSN),
                    new SqlParameter("@PatientName", DbNullString(application.PatientName)),
                    new SqlParameter("@PatientAddress", DbNullString(application.PatientAddress)),
                    new SqlParameter("@PatientPostAddress", DbNullString(application.PatientPostAddress)),
                    new SqlParameter("@AnalysisGumPalateIsCleft", application.AnalysisGumPalateIsCleft),
                    new SqlParameter("@AnalysisSyndrome", application.AnalysisSyndrome),
                    new SqlParameter("@AnalysisCongenitalLackOfTeeth", application.AnalysisCongenitalLackOfTeeth),
                    new SqlParameter("@AnalysisOtherSeriousCase", application.AnalysisOtherSeriousCase),
                    new SqlParameter("@AnalysisSeriousAccident", application.AnalysisSeriousAccident),
                    new SqlParameter("@TreatmentLocation", application.TreatmentLocation),
                    new SqlParameter("@TreatmentStartDate", DbNullDateTime(application.TreatmentStartDate)),
                    new SqlParameter("@TreatmentDuration", application.TreatmentDuration),
                    new SqlParameter("@TreatmentPredictedCost", application.TreatmentPredictedCost),
                    new SqlParameter("@AccidentLocation", application.AccidentLocation),
                    new SqlParameter("@AccidentDate", DbNullDateTime(application.AccidentDate)),
                    new SqlParameter("@AccidentDentistDate", DbNullDateTime(application.AccidentDentistDate)),
                    new SqlParameter("@AccidentNotes", DbNullString(application.AccidentNotes)),
                    new SqlParameter("@AccidentDamage", DbNullString(application.AccidentDamage)),
                    new SqlParameter("@AccidentTreatment", DbNullString(application.AccidentTreatment)),
                    new SqlParameter("@AccidentPlannedTreatment", DbNullString(application.AccidentPlannedTreatment)),
                    new SqlParameter("@AccidentCondition", DbNullString(application.AccidentCondition)),
                    new SqlParameter("@AccidentOtherWork", DbNullString(application.AccidentOtherWork)),
                    new SqlParameter("@AccidentPreviousDentist", DbNullString(application.AccidentPreviousDentist))
                };
                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
                {
                    command.Parameters.AddRange(parameters);
                    // Decimal.ToInt32 throws OverflowException for an identity above int.MaxValue;
                    // the catch below then rolls back and returns -1.
                    result = Decimal.ToInt32((decimal)command.ExecuteScalar());
                    if (result > 0)
                    {
                        // InsertGridRow rethrows on failure, so one bad fee row aborts the whole
                        // creation through the outer catch.
                        foreach (SjukraGridRow gridRow in application.GridRows)
                        {
                            InsertGridRow(gridRow, result, connection, transaction);
                        }

                        // InsertSjukraFile only shows its own errors, so a failing attachment is
                        // left out while the rest of the application still commits.
                        foreach (SjukraFile sjukraFile in application.SjukraFiles)
                        {
                            InsertSjukraFile(sjukraFile, result, connection, transaction, documentAuthor);
                        }

                        // The insert wrote ApplicationNo 0, and the lookup runs in the same
                        // transaction, so it sees that row. A dentist with no earlier numbered
                        // application gets MAX(0) + 1 = 1; one whose highest is 3 gets 4. On error
                        // GetApplicationNo returns -1, and that value is written and kept on the
                        // application object.
                        application.ApplicationNo = GetApplicationNo(application.DentistSSN, connection, transaction);
                        UpdateApplicationNo(result, application.ApplicationNo, connection, transaction);

                        transaction.Commit();
                    }
                    else
                    {
                        // A non-positive identity skips every child insert, and this value becomes
                        // the return code.
                        transaction.Rollback();
                    }
                }
            }
            catch (Exception ex)
            {
                // If starting the transaction itself fails, transaction is still null at this
                // point.
                transaction.Rollback();
                result = -1;
                MessageBox.Show(@"Error in CreateApplicationInDB: " + ex.Message);
            }

            return result;
        }

        /// <summary>
        /// Sets Status and ReplySjukraID on one application in its own transaction. An id that
        /// matches no row updates nothing and still commits without notice.
        /// </summary>
        public void UpdateApplicationStatus(int applicationID, int status, int responseDocumentNo)
        {
            SqlTransaction transaction = null;
            try
            {
                FileController fileController = new FileController();
                transaction = fileController.UsingStreamingAccess()
                    ? Facade.Connection.StartTransactionIntegratedSecurity()
                    : Facade.Connection.StartTransaction();
                SqlConnection connection = transaction.Connection;
                // Status values set by other methods here are 0 at creation and 2 after replies
                // are recorded; this method writes whatever value the caller passes.
                string query = "UPDATE IsClaimApplication SET Status = @Status, ReplySjukraID = @ResponseDocumentNo WHERE IsClaimApplicationID = @ApplicationID";
                SqlParameter[] parameters = new SqlParameter[]
                { 
                    new SqlParameter("@ApplicationID", applicationID),
                    new SqlParameter("@Status", status),
                    new SqlParameter("@ResponseDocumentNo", responseDocumentNo)
                };
                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
                {
                    command.Parameters.AddRange(parameters);
                    command.ExecuteNonQuery();
                    transaction.Commit();
                }
            }
            catch (Exception ex)
            {
                transaction.Rollback();
                MessageBox.Show(@"Error in UpdateApplicationStatus: " + ex.Message);
            }
        }

        /// <summary>
        /// Must run on the caller's connection and transaction so it sees the uncommitted row that
        /// CreateApplicationInDB just inserted.
        /// </summary>
        private int GetApplicationNo(string dentistSSN, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                // COALESCE covers a dentist with no rows at all, where MAX is NULL and the result
                // is 1; otherwise the result is the highest existing number plus one.
                string query = "SELECT COALESCE(MAX(ApplicationNo) + 1, 1)  FROM IsClaimApplication WHERE DentistSSN = @DentistSSN";
                SqlParameter[] parameters = new SqlParameter[]
                { 
                    new SqlParameter("@DentistSSN", dentistSSN)
                };

                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
                {
                    command.Parameters.AddRange(parameters);
                    return Convert.ToInt32(command.ExecuteScalar());
                }
            }
            catch (Exception ex)
            {
                // The error is shown and swallowed; the caller receives -1 and its transaction
                // continues.
                MessageBox.Show(@"Error in GetApplicationNo: " + ex.Message);
            }

            return -1;
        }

        /// <summary>
        /// Any error is shown and swallowed, so CreateApplicationInDB still commits with
        /// ApplicationNo left at 0.
        /// </summary>
        private void UpdateApplicationNo(int applicationId, int applicationNo, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                string query = "UPDATE IsClaimApplication SET ApplicationNo = @ApplicationNo WHERE IsClaimApplicationID = @IsClaimApplicationID";
                SqlParameter[] parameters = new SqlParameter[]
                { 
                    new SqlParameter("@IsClaimApplicationID", applicationId),
                    new SqlParameter("@ApplicationNo", applicationNo)
                };

                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
                {
                    command.Parameters.AddRange(parameters);
                    command.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(@"Error in UpdateApplicationNo: " + ex.Message);
            }
        }

        /// <summary>
        /// Stores the attachment bytes in FileItem first to obtain a GUID, then inserts the
        /// IsClaimFile row linking that GUID to the application. Errors, including a null title,
        /// are shown and swallowed, so the caller's loop and transaction continue.
        /// </summary>
        private void InsertSjukraFile(SjukraFile sjukraFile, int applicationId, SqlConnection connection, SqlTransaction transaction, string documentAuthor)
        {
            try
            {
                //FileItem
                string fileItemTitle = sjukraFile.FileItemFileTitle;
                // Titles over 50 characters are cut to their first 50; for a 60-character title,
                // characters 51 to 60 are dropped.
                if (fileItemTitle.Length > 50)
                {
                    fileItemTitle = fileItemTitle.Substring(0, 50);
                }
                Guid fileItemGUID = SaveToFileItem(fileItemTitle, sjukraFile.FileItemFileType, documentAuthor, DateTime.Now, "Sjukra application attachment", sjukraFile.FileItemBytes, connection, transaction);
                // The GUID is written back onto the caller's file object, so after saving it
                // refers to the new FileItem row.
                sjukraFile.FileItem_GUID = fileItemGUID;

                string query = CreateSjukraFileSql();
                SqlParameter[] parameters = new SqlParameter[]
                { 
                    new SqlParameter("@FileItem_GUID", fileItemGUID),
                    new SqlParameter("@IsClaimApplication_ID", applicationId),
                    new SqlParameter("@Type", sjukraFile.Type),
                    new SqlParameter("@FileName", DbNullString(sjukraFile.FileName)),
                };

                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
                {
                    command.Parameters.AddRange(parameters);
                    decimal ClaimApplicationId = (decimal)command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(@"Error in InsertSjukraFile: " + ex.Message);
            }
        }

        /// <summary>
        /// Inserts one FileItem row and returns its GUID, or Guid.Empty when an error is caught.
        /// The INSERT supplies no GUID, so OUTPUT inserted.FileItemGUID returns the value the table
        /// assigned, and ExecuteScalar reads it.
        /// </summary>
        private Guid SaveToFileItem(string title, string type, string author, DateTime created, string comments, byte[] blob,
            SqlConnection connection, SqlTransaction transaction)
        {
            Guid fileItemGUID = Guid.Empty;
            try
            {
                string query = @"
INSERT INTO FileItem (FileTitle, FileType, FileItem, FileAuthor, FileCreationDate, Comments) OUTPUT inserted.FileItemGUID 
VALUES (@FileTitle, @FileType, @FileItem, @FileAuthor, @FileCreationDate, @Comments); ";
                SqlParameter[] parameters = new SqlParameter[]
				{
					new SqlParameter("@FileTitle", title),
					new SqlParameter("@FileType", type),
					new SqlParameter("@FileItem", blob),
					new SqlParameter("@FileAuthor", author),
					new SqlParameter("@FileCreationDate", created),
					new SqlParameter("@Comments", comments)
				};

                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
				{
					command.Parameters.AddRange(parameters);
                    object result = command.ExecuteScalar();
					// A DBNull result leaves fileItemGUID at Guid.Empty, the same value returned
					// on error.
					if (result != DBNull.Value)
					{
                        fileItemGUID = (Guid)result;
					}
				}
            }
            catch (Exception ex)
            {
                MessageBox.Show(@"Error in SaveToFileItem: " + ex.Message);
                // Callers cannot tell a failed save from a DBNull result, because both give
                // Guid.Empty.
                return Guid.Empty;
            }

            return fileItemGUID;
        }

        /// <summary>
        /// Inserts one fee row linked to applicationId within the caller's transaction. Any error
        /// is shown and rethrown, so the caller rolls back.
        /// </summary>
        private void InsertGridRow(SjukraGridRow gridRow, int applicationId, SqlConnection connection, SqlTransaction transaction)
        {
            string query = CreateGridRowSql();
            SqlParameter[] parameters = new[]
                {
                    new SqlParameter("@IsClaimApplication_ID", applicationId),
                    new SqlParameter("@UniqueNumber", gridRow.UniqueNumber),
                    new SqlParameter("@ActionNumber", DbNullString(gridRow.ActionNumber)),
                    new SqlParameter("@FeeItemNumber", DbNullString(gridRow.FeeItemNumber)),
                    new SqlParameter("@FeeItemName", DbNullString(gridRow.FeeItemName)),
                    new SqlParameter("@UnitCount", gridRow.UnitCount),
                    new SqlParameter("@Area", DbNullString(gridRow.Area)),
                    new SqlParameter("@Level", DbNullString(gridRow.Level))
                };
            try
            {
                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
				{
					command.Parameters.AddRange(parameters);
                    decimal gridRowId = (decimal)command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(@"Error in InsertGridRow: " + ex.Message);
                throw;
            }
        }

        private string CreateSjukraFileSql()
        {
            return @"
INSERT INTO IsClaimFile
     (FileItem_GUID,
      IsClaimApplication_ID,
      Type,
      FileName)
VALUES
     (@FileItem_GUID,
      @IsClaimApplication_ID,
      @Type,
      @FileName) 
SELECT @@IDENTITY";
        }

        /// <summary>
        /// Inserts one fee row for an application and returns its identity as a decimal.
        /// </summary>
        private string CreateGridRowSql()
        {
            return @"
INSERT INTO IsClaimGridRow
      (IsClaimApplication_ID,
      UniqueNumber,
      ActionNumber,
      FeeItemNumber,
      FeeItemName,
      UnitCount,
      Area,
      Level)
VALUES
      (@IsClaimApplication_ID,
      @UniqueNumber,
      @ActionNumber,
      @FeeItemNumber,
      @FeeItemName,
      @UnitCount,
      @Area,
      @Level) 
SELECT @@IDENTITY";
        }

        /// <summary>
        /// Status and ApplicationNo are written as 0 here. The number is set later in the same
        /// transaction by GetApplicationNo and UpdateApplicationNo, and the status is changed only
        /// by UpdateApplicationStatus or UpdateApplicationAfterReply.
        /// </summary>
        private string CreateApplicationSql()
        {
            return @"
INSERT INTO IsClaimApplication
      (CreatedDate,
      Status,
      Journal_ID,
      ApplicationType,
      Test,
      ApplicationNo,
      ApplicationDate,
      Confirmed,
      MedicalHistory,
      Comments,
      BusinessNumber,
      BusinessSSN,
      BusinessName,
      BusinessAddress,
      BusinessPostAddress,
      DentistSSN,
      DentistName,
      DentistType,
      DentistLocation,
      DentistResidence,
      DentistResidenceText,
      DentistPhone,
      DentistEmail,
      PatientSSN,
      PatientName,
      PatientAddress,
      PatientPostAddress,
      AnalysisGumPalateIsCleft,
      AnalysisSyndrome,
      AnalysisCongenitalLackOfTeeth,
      AnalysisOtherSeriousCase,
      AnalysisSeriousAccident,
      TreatmentLocation,
      TreatmentStartDate,
      TreatmentDuration,
      TreatmentPredictedCost,
      AccidentLocation,
      AccidentDate,
      AccidentDentistDate,
      AccidentNotes,
      AccidentDamage,
      AccidentTreatment,
      AccidentPlannedTreatment,
      AccidentCondition,
      AccidentOtherWork,
      AccidentPreviousDentist)
VALUES
      (@CreatedDate,
      0,
      @Journal_ID,
      @ApplicationType,
      @Test,
      0,
      @ApplicationDate,
      @Confirmed,
      @MedicalHistory,
      @Comments,
      @BusinessNumber,
      @BusinessSSN,
      @BusinessName,
      @BusinessAddress,
      @BusinessPostAddress,
      @DentistSSN,
      @DentistName,
      @DentistType,
      @DentistLocation,
      @DentistResidence,
      @DentistResidenceText,
      @DentistPhone,
      @DentistEmail,
      @PatientSSN,
      @PatientName,
      @PatientAddress,
      @PatientPostAddress,
      @AnalysisGumPalateIsCleft,
      @AnalysisSyndrome,
      @AnalysisCongenitalLackOfTeeth,
      @AnalysisOtherSeriousCase,
      @AnalysisSeriousAccident,
      @TreatmentLocation,
      @TreatmentStartDate,
      @TreatmentDuration,
      @TreatmentPredictedCost,
      @AccidentLocation,
      @AccidentDate,
      @AccidentDentistDate,
      @AccidentNotes,
      @AccidentDamage,
      @AccidentTreatment,
      @AccidentPlannedTreatment,
      @AccidentCondition,
      @AccidentOtherWork,
      @AccidentPreviousDentist) 
SELECT @@IDENTITY";
        }

        /// <summary>
        /// Leaves CreatedDate, Status and ApplicationNo out of the SET list, so an update keeps the
        /// application's number, status and creation time.
        /// </summary>
        private string UpdateApplicationSql()
        {
            return @"
UPDATE IsClaimApplication 
SET 
Journal_ID = @Journal_ID,
ApplicationType = @ApplicationType,
Test = @Test,
ApplicationDate = @ApplicationDate,
Confirmed = @Confirmed,
MedicalHistory = @MedicalHistory,
Comments = @Comments,
BusinessNumber = @BusinessNumber,
BusinessSSN = @BusinessSSN,
BusinessName = @BusinessName,
BusinessAddress = @BusinessAddress,
BusinessPostAddress = @BusinessPostAddress,
DentistSSN = @DentistSSN,
DentistName = @DentistName,
DentistType = @DentistType,
DentistLocation = @DentistLocation,
DentistResidence = @DentistResidence,
DentistResidenceText = @DentistResidenceText,
DentistPhone = @DentistPhone,
DentistEmail = @DentistEmail,
PatientSSN = @PatientSSN,
PatientName = @PatientName,
PatientAddress = @PatientAddress,
PatientPostAddress = @PatientPostAddress,
AnalysisGumPalateIsCleft = @AnalysisGumPalateIsCleft,
AnalysisSyndrome = @AnalysisSyndrome,
AnalysisCongenitalLackOfTeeth = @AnalysisCongenitalLackOfTeeth,
AnalysisOtherSeriousCase = @AnalysisOtherSeriousCase,
AnalysisSeriousAccident = @AnalysisSeriousAccident,
TreatmentLocation = @TreatmentLocation,
TreatmentStartDate = @TreatmentStartDate,
TreatmentDuration = @TreatmentDuration,
TreatmentPredictedCost = @TreatmentPredictedCost,
AccidentLocation = @AccidentLocation,
AccidentDate = @AccidentDate,
AccidentDentistDate = @AccidentDentistDate,
AccidentNotes = @AccidentNotes,
AccidentDamage = @AccidentDamage,
AccidentTreatment = @AccidentTreatment,
AccidentPlannedTreatment = @AccidentPlannedTreatment,
AccidentCondition = @AccidentCondition,
AccidentOtherWork = @AccidentOtherWork,
AccidentPreviousDentist = @AccidentPreviousDentist 
WHERE IsClaimApplicationID = @IsClaimApplicationID ";
        }

        /// <summary>
        /// Rewrites the application fields and, when flagged, replaces the fee rows and attachments
        /// in one transaction. Returns 1 on commit and -1 on error. As in creation, a JournalID of
        /// -1 is stored as NULL.
        /// </summary>
        private int UpdateApplicationInDB(SjukraApplication application, int applicationID, string documentAuthor)
        {
            SqlTransaction transaction = null;
            try
            {
                FileController fileController = new FileController();
                transaction = fileController.UsingStreamingAccess()
                    ? Facade.Connection.StartTransactionIntegratedSecurity()
                    : Facade.Connection.StartTransaction();
                SqlConnection connection = transaction.Connection;
                string query = UpdateApplicationSql();
                SqlParameter[] parameters = new SqlParameter[]
                { 
                    new SqlParameter("@IsClaimApplicationID", applicationID),
                    new SqlParameter("@Journal_ID", application.JournalID != -1 ? application.JournalID : DBNull.Value),
                    new SqlParameter("@ApplicationType", application.ApplicationType),
                    new SqlParameter("@Test", application.Test),
                    new SqlParameter("@ApplicationDate", application.ApplicationDate),
                    new SqlParameter("@Confirmed", application.Confirmed),
                    new SqlParameter("@MedicalHistory", DbNullString(application.MedicalHistory)),
                    new SqlParameter("@Comments", DbNullString(application.Comments)),
                    new SqlParameter("@BusinessNumber", application.BusinessNumber),
                    new SqlParameter("@BusinessSSN", application.BusinessSSN.Replace("-", "")),
                    new SqlParameter("@BusinessName", DbNullString(application.BusinessName)),
                    new SqlParameter("@BusinessAddress", DbNullString(application.BusinessAddress)),
                    new SqlParameter("@BusinessPostAddress", DbNullString(application.BusinessPostAddress)),
                    new SqlParameter("@DentistSSN", application.DentistSSN),
                    new SqlParameter("@DentistName", DbNullString(application.DentistName)),
                    new SqlParameter("@DentistType", application.DentistType),
                    new SqlParameter("@DentistLocation", DbNullString(application.DentistLocation)),
                    new SqlParameter("@DentistResidence", application.DentistResidence),
                    new SqlParameter("@DentistResidenceText", DbNullString(application.DentistResidenceText)),
                    new SqlParameter("@DentistPhone", DbNullString(application.DentistPhone)),
                    new SqlParameter("@DentistEmail", DbNullString(application.DentistEmail)),
                    new SqlParameter("@PatientSSN", application.PatientSSN),
                    new SqlParameter("@PatientName", DbNullString(application.PatientName)),
                    new SqlParameter("@PatientAddress", DbNullString(application.PatientAddress)),
                    new SqlParameter("@PatientPostAddress", DbNullString(application.PatientPostAddress)),
                    new SqlParameter("@AnalysisGumPalateIsCleft", application.AnalysisGumPalateIsCleft),
                    new SqlParameter("@AnalysisSyndrome", application.AnalysisSyndrome),
                    new SqlParameter("@AnalysisCongenitalLackOfTeeth", application.AnalysisCongenitalLackOfTeeth),
                    new SqlParameter("@AnalysisOtherSeriousCase", application.AnalysisOtherSeriousCase),
                    new SqlParameter("@AnalysisSeriousAccident", application.AnalysisSeriousAccident),
                    new SqlParameter("@TreatmentLocation", application.TreatmentLocation),
                    new SqlParameter("@TreatmentStartDate", DbNullDateTime(application.TreatmentStartDate)),
                    new SqlParameter("@TreatmentDuration", application.TreatmentDuration),
                    new SqlParameter("@TreatmentPredictedCost", application.TreatmentPredictedCost),
                    new SqlParameter("@AccidentLocation", application.AccidentLocation),
                    new SqlParameter("@AccidentDate", DbNullDateTime(application.AccidentDate)),
                    new SqlParameter("@AccidentDentistDate", DbNullDateTime(application.AccidentDentistDate)),
                    new SqlParameter("@AccidentNotes", DbNullString(application.AccidentNotes)),
                    new SqlParameter("@AccidentDamage", DbNullString(application.AccidentDamage)),
                    new SqlParameter("@AccidentTreatment", DbNullString(application.AccidentTreatment)),
                    new SqlParameter("@AccidentPlannedTreatment", DbNullString(application.AccidentPlannedTreatment)),
                    new SqlParameter("@AccidentCondition", DbNullString(application.AccidentCondition)),
                    new SqlParameter("@AccidentOtherWork", DbNullString(application.AccidentOtherWork)),
                    new SqlParameter("@AccidentPreviousDentist", DbNullString(application.AccidentPreviousDentist))
                };
                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
                {
                    command.Parameters.AddRange(parameters);
                    command.ExecuteNonQuery();


                    // Grid rows
                    if (application.GridRowsChange)
                    {
                        // Fee rows are replaced wholesale: all rows for the id are deleted, then
                        // every current row is inserted. When GridRowsChange is false, stored rows
                        // stay as they are.
                        DeleteOldConnectedGridRows(applicationID, connection, transaction);

                        foreach (SjukraGridRow gridRow in application.GridRows)
                        {
                            InsertGridRow(gridRow, applicationID, connection, transaction);
                        }
                    }

                    // File rows
                    if (application.SjukraFilesChange)
                    {
                        // Replacing attachments also deletes their FileItem rows, so each current
                        // attachment, even an unchanged one, is stored again under a new GUID.
                        // When SjukraFilesChange is false, nothing is touched.
                        DeleteOldConnectedSjukraFileRows(applicationID, connection, transaction);
                        foreach (SjukraFile sjukraFile in application.SjukraFiles)
                        {
                            InsertSjukraFile(sjukraFile, applicationID, connection, transaction, documentAuthor);
                        }
                    }

                    transaction.Commit();
                    return 1;
                }
            }
            catch (Exception ex)
            {
                // Reached by any exception, including one rethrown by InsertGridRow; the update
                // and every delete and insert made so far are undone.
                transaction.Rollback();
                MessageBox.Show(@"Error in UpdateApplicationInDB: " + ex.Message);
            }

            return -1;
        }

        /// <summary>
        /// Deletes every fee row of the application inside the caller's transaction. Errors are
        /// shown and swallowed, so the inserts that follow still run.
        /// </summary>
        private void DeleteOldConnectedGridRows(int applicationID, SqlConnection connection, SqlTransaction transaction)
        {
            string query = @"DELETE FROM IsClaimGridRow WHERE IsClaimApplication_ID = @IsClaimApplicationID;";
            SqlParameter[] parameters = new SqlParameter[]
            { 
                new SqlParameter("@IsClaimApplicationID", applicationID)
            };
            try
            {
                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
                {
                    command.Parameters.AddRange(parameters);
                    command.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(@"Error in DeleteOldConnectedGridRows: " + ex.Message);
            }
        }

        private void DeleteOldConnectedSjukraFileRows(int applicationID, SqlConnection connection, SqlTransaction transaction)
        {
            // The FileItem GUIDs are copied into a table variable first, because they can only be
            // found through the IsClaimFile rows deleted next. The FileItem rows are deleted last,
            // using the copied list.
            string query = @"
DECLARE @TmpTable TABLE (FileItemGUID UNIQUEIDENTIFIER NOT NULL);
INSERT INTO @TmpTable (FileItemGUID)
	SELECT ICF.FileItem_GUID FROM IsClaimFile ICF WHERE ICF.IsClaimApplication_ID = @IsClaimApplicationID;
DELETE FROM IsClaimFile WHERE IsClaimApplication_ID = @IsClaimApplicationID;
DELETE FROM FileItem WHERE FileItemGUID IN (SELECT FileItemGUID FROM @TmpTable);
";
            SqlParameter[] parameters = new SqlParameter[]
            { 
                new SqlParameter("@IsClaimApplicationID", applicationID)
            };
            try
            {
                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
                {
                    command.Parameters.AddRange(parameters);
                    command.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                // The error is shown and swallowed, so the caller goes on to insert the new
                // attachments.
                MessageBox.Show(@"Error in DeleteOldConnectedSjukraFileRows: " + ex.Message);
            }
        }

        /// <summary>
        /// An id above 0 selects an update: the return value is that same id, whatever
        /// UpdateApplicationInDB returned. Otherwise a new row is created and its id is written to
        /// the ref parameter. A creation result of 0 or -1 is returned as -3, while the ref
        /// parameter still holds the 0 or -1.
        /// </summary>
        public int SaveApplication(SjukraApplication application, ref int applicationID, string documentAuthor)
        {
            if (applicationID > 0)
            {
                UpdateApplicationInDB(application, applicationID, documentAuthor);
            }
            else
            {
                applicationID = CreateApplicationInDB(application, documentAuthor);
                if (applicationID <= 0)
                {
                    return -3;
                }
            }

            return applicationID;
        }

        /// <summary>
        /// Sets the application's Status to 2 and inserts one IsClaimReply row per reply, all in
        /// one transaction. It returns 1 on commit and -1 if any step fails. An empty SjukraReplies
        /// list still commits the status change.
        /// </summary>
        public int UpdateApplicationAfterReply(SjukraApplication application, int applicationID)
        {
            SqlTransaction transaction = null;
            try
            {
                FileController fileController = new FileController();
                transaction = fileController.UsingStreamingAccess()
                    ? Facade.Connection.StartTransactionIntegratedSecurity()
                    : Facade.Connection.StartTransaction();
                SqlConnection connection = transaction.Connection;
                string query = UpdateApplicationAfterReplySql();
                SqlParameter[] parameters = new SqlParameter[]
                { 
                    new SqlParameter("@IsClaimApplicationID", applicationID)
                };
                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
                {
                    command.Parameters.AddRange(parameters);
                    command.ExecuteNonQuery();

                    foreach (SjukraReply reply in application.SjukraReplies)
                    {
                        int replyRowId = InsertReply(reply, applicationID, connection, transaction);
                        // InsertReply returns -1 after swallowing its own error, so this check is
                        // what rolls back the status change and any replies already inserted.
                        if (replyRowId <= 0)
                        {
                            transaction.Rollback();
                            MessageBox.Show(@"Error in UpdateApplicationAfterReply");
                            return -1;
                        }
                    }

                    transaction.Commit();
                    return 1;
                }
            }
            catch (Exception ex)
            {
                transaction.Rollback();
                MessageBox.Show(@"Error in UpdateApplicationAfterReply: " + ex.Message);
            }

            return -1;
        }

        /// <summary>
        /// Inserts one reply row and returns its identity converted to int, or -1 when an error is
        /// caught and shown. Fee is bound as text through DbNullString, so an empty fee is stored
        /// as NULL.
        /// </summary>
        private int InsertReply(SjukraReply reply, int applicationId, SqlConnection connection, SqlTransaction transaction)
        {
            string query = CreateReplySql();
            SqlParameter[] parameters = new[]
                {
                    new SqlParameter("@IsClaimApplication_ID", applicationId),
                    new SqlParameter("@ReplyFee", DbNullString(reply.Fee)),
                    new SqlParameter("@ReplyStatus", reply.Status),
                    new SqlParameter("@ReplyMotivation", DbNullString(reply.Motivation)),
                    new SqlParameter("@ReplyDateFrom", DbNullDateTime(reply.DateFrom)),
                    new SqlParameter("@ReplyDateTo", DbNullDateTime(reply.DateTo))
                };
            try
            {
                using (var command = new SqlCommand { CommandText = query, CommandType = CommandType.Text, Transaction = transaction, Connection = connection })
				{
					command.Parameters.AddRange(parameters);
                    return Decimal.ToInt32((decimal)command.ExecuteScalar());
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(@"Error in InsertReplyRow: " + ex.Message);
            }
            
            return -1;
        }

        private string CreateReplySql()
        {
            return @"
INSERT INTO IsClaimReply
   (IsClaimApplication_ID,
    ReplyFee,
    ReplyStatus,
    ReplyMotivation,
    ReplyDateFrom,
    ReplyDateTo )
VALUES
   (@IsClaimApplication_ID,
    @ReplyFee,
    @ReplyStatus,
    @ReplyMotivation,
    @ReplyDateFrom,
    @ReplyDateTo ) 
SELECT @@IDENTITY";
        }

        /// <summary>
        /// Only Status changes, to the fixed value 2, and ReplySjukraID is left as it was. Creation
        /// writes 0, and UpdateApplicationStatus writes whatever value its caller chooses.
        /// </summary>
        private string UpdateApplicationAfterReplySql()
        {
            return @"
UPDATE IsClaimApplication 
SET 
Status = 2 
WHERE IsClaimApplicationID = @IsClaimApplicationID ";
        }
    }
}
