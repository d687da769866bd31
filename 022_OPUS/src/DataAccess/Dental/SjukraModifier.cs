/*
 * Provides the data access for journal rows and for the claim tables IsClaimMessage,
 * IsClaimMessageTreatments and IsClaimMessageStatistics. Journal methods and the methods in the
 * "Is sjukra message" region send one SQL batch each through the static DatabaseFactory helpers
 * and return at most one scalar. The three Update* methods work differently: each one loads
 * inherited command state (parameter arrays, SQL strings, SourceTable, CmdType) and then calls the
 * inherited SaveData, so that state must be set before the call, and each Update* call overwrites
 * what the previous one left. Journal.RefTBID links a journal row to an IsClaimApplication row,
 * and DeleteJournalRecordAndApplication follows that link to remove the application's rows with
 * it. Child claim rows carry the parent id in IsClaimMessage_ID and IsClaimMessageTreatments_ID,
 * so a parent row must have its id before its children are saved.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities.Sjukra;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Extends OPUSModifier and relies on the members it inherits: insertParams, updateParams,
    /// deleteParams, InsertString, UpdateString, DeleteString, SourceTable, CmdType and SaveData.
    /// The constructor adds nothing beyond the base constructor.
    /// </summary>
    public class SjukraModifier : OPUS.DataAccess.General.OPUSModifier
    {
        #region Constructors
        //constructor
        public SjukraModifier()
            : base()
        {

        }
        #endregion

        #region dental sjukra service methods

        /// <summary>
        /// Save a Journal record on the specified user
        /// </summary>
        /// <param name="userId">Id of user</param>
        /// <param name="actorId">Id of actor</param>
        /// <param name="blid">Status Id</param>
        /// <param name="elid">BIgTerm Id</param>
        /// <param name="code">SmlTerm Id</param>
        /// <param name="text">Text</param>
        /// <param name="recordDate">Date</param>
        /// <param name="applicationId">Id of the IsClaimApplication</param>
        /// <returns>OPUSJournal_Id</returns>
        public int SaveJournalRecord(int userId, int actorId, int blid, int elid, int code, string text, DateTime recordDate, int applicationId)
        {
            // Note the cross binding: elid goes to @BID and blid goes to @RID. For example, a call
            // with blid 3 and elid 7 stores BID = 7 and RID = 3.
            var parameters = new List<SqlParameter>()
            {
                new SqlParameter("@User_Id", userId),
                new SqlParameter("@BID", elid),
                new SqlParameter("@RID", blid),
                new SqlParameter("@PID", actorId),
                new SqlParameter("@Kode", code),
                new SqlParameter("@Tekst", text),
                new SqlParameter("@Dato", recordDate),
                new SqlParameter("@RefTBID", applicationId)
            };

            // Fakturert is always written as 0 and Status as 'P' on insert.
            // UppdateJournalStatusToCompleted later changes Status to 'U'. The trailing SELECT
            // @@IDENTITY returns the identity value generated for the new row as the batch's
            // single result.
            string insertNewJournalRecordsql = @"INSERT INTO Journal (User_Id, BID, RID, PID, Kode, Tekst, Dato, Fakturert, Status, RefTBID) VALUES (@User_Id, @BID, @RID, @PID, @Kode, @Tekst, @Dato, 0, 'P', @RefTBID); " +
                                        @"SELECT @@IDENTITY";

            // The scalar from the SELECT @@IDENTITY is the method's return value, which callers
            // can pass to UppdateJournalRecord or DeleteJournalRecord as the journal id.
            return DatabaseFactory.ExecuteScalar(insertNewJournalRecordsql, null, parameters);
        }

        /// <summary>
        /// Update the IsClaimApplicationId on journal record
        /// </summary>
        /// <param name="id">Id of the Journal record</param>
        /// <param name="applicationId">Id of the IsClaimApplication</param>
        public void UppdateJournalRecord(int id, int applicationId)
        {
            // Only two parameters are needed. The row is located by ID, and only RefTBID is
            // rewritten.
            var parameters = new List<SqlParameter>()
            {
                new SqlParameter("@ID", id),
                new SqlParameter("@RefTBID", applicationId)
            };

            // Any earlier RefTBID is overwritten, so the row then points at the new application
            // id. No row changes when the ID does not exist.
            string updateJournalRecord = @"UPDATE Journal SET RefTBID = @RefTBID WHERE ID = @ID; ";

            // Nothing is returned, so the caller cannot tell whether a row matched the ID.
            DatabaseFactory.ExecuteNonQuery(updateJournalRecord, null, parameters);
        }

        /// <summary>
        /// Set the status to only waiting when the record is completed
        /// </summary>
        /// <param name="id"></param>
        public void UppdateJournalStatusToCompleted(int id)
        {
            // The id is the Journal primary key, the same value that SaveJournalRecord returns.
            var parameters = new List<SqlParameter>()
            {
                new SqlParameter("@ID", id)
            };

            // Moves the row from the 'P' status set on insert to 'U'. The statement does not check
            // the current status, so calling it twice leaves the row at 'U'.
            string updateJournalRecord = @"UPDATE Journal SET Status = 'U' WHERE ID = @ID; ";

            // Runs as a standalone command. The null second argument is the same one the other
            // DatabaseFactory calls in this class pass.
            DatabaseFactory.ExecuteNonQuery(updateJournalRecord, null, parameters);

        }

        /// <summary>
        /// Delete a journal record
        /// </summary>
        /// <param name="id"></param>
        public void DeleteJournalRecord(int id)
        {
            // Only the Journal row's own key is bound. Linked application rows are left alone
            // here, unlike in DeleteJournalRecordAndApplication.
            var parameters = new List<SqlParameter>()
            {
                new SqlParameter("@ID", id)
            };

            // Removes only the Journal row. An IsClaimApplication referenced by its RefTBID stays
            // in place.
            string deleteJournalRecord = @"DELETE FROM Journal WHERE ID = @ID; ";

            // With no matching ID the DELETE affects zero rows and no result is reported.
            DatabaseFactory.ExecuteNonQuery(deleteJournalRecord, null, parameters);
        }
       

        #endregion

        #region update the statistics and treatments

        /// <summary>
        /// Saves the changed rows of the DataSet's IsClaimMessage table. It uses the connection and
        /// transaction the caller passes, and returns the same DataSet object it was given after
        /// accepting its changes.
        /// </summary>
        public virtual DataSet UpdateIsClaimMessage(SqlConnection connection, SqlTransaction transaction, DataSet updatedDataSet)
        {
            // The 20 insert parameters leave out IsClaimMessageID, which the insert does not
            // supply. Each parameter names its DataRow source column as the last constructor
            // argument, so values are taken from the row being saved.
            insertParams = new SqlParameter[20];
            // The sizes passed for fixed types such as DateTime, Int and Bit do not limit those
            // values. For VarChar parameters the size limits the characters sent, for example 20
            // for RequestID.
            insertParams[0] = new SqlParameter("@RequestID", SqlDbType.VarChar, 20, "RequestID");
            insertParams[1] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            insertParams[2] = new SqlParameter("@Treated", SqlDbType.SmallInt, 2, "Treated");
            insertParams[3] = new SqlParameter("@Validated", SqlDbType.Bit, 1, "Validated");
            insertParams[4] = new SqlParameter("@Submitted", SqlDbType.Bit, 1, "Submitted");
            insertParams[5] = new SqlParameter("@TRResponse", SqlDbType.TinyInt, 2, "TRResponse");
            insertParams[6] = new SqlParameter("@TRResponseDate", SqlDbType.DateTime, 4, "TRResponseDate");
            insertParams[7] = new SqlParameter("@TRResponseMessage", SqlDbType.VarChar, 1000, "TRResponseMessage");
            insertParams[8] = new SqlParameter("@CreatedDate", SqlDbType.DateTime, 4, "CreatedDate");
            insertParams[9] = new SqlParameter("@ValidatedDate", SqlDbType.DateTime, 4, "ValidatedDate");
            insertParams[10] = new SqlParameter("@SubmittedDate", SqlDbType.DateTime, 4, "SubmittedDate");
            insertParams[11] = new SqlParameter("@ClinicID", SqlDbType.VarChar, 20, "ClinicID");
            insertParams[12] = new SqlParameter("@UniqueSerialNumber", SqlDbType.VarChar, 10, "UniqueSerialNumber");
            insertParams[13] = new SqlParameter("@Serialnumber", SqlDbType.VarChar, 10, "Serialnumber");
            insertParams[14] = new SqlParameter("@ClaimAmount", SqlDbType.Decimal, 9, "ClaimAmount");
            insertParams[15] = new SqlParameter("@PatientID", SqlDbType.VarChar, 25, "PatientID");
            insertParams[16] = new SqlParameter("@ProviderSocialInsuranceNo", SqlDbType.VarChar, 12, "ProviderSocialInsuranceNo");
            insertParams[17] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
            insertParams[18] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            insertParams[19] = new SqlParameter("@Record_ID", SqlDbType.Int, 4, "Record_ID");
            // The update set has the same parameters in the same order as the insert set, plus the
            // key @IsClaimMessageID in front, which the WHERE clause uses.
            updateParams = new SqlParameter[21];
            updateParams[0] = new SqlParameter("@IsClaimMessageID", SqlDbType.Int, 4, "IsClaimMessageID");
            updateParams[1] = new SqlParameter("@RequestID", SqlDbType.VarChar, 20, "RequestID");
            updateParams[2] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            updateParams[3] = new SqlParameter("@Treated", SqlDbType.SmallInt, 2, "Treated");
            updateParams[4] = new SqlParameter("@Validated", SqlDbType.Bit, 1, "Validated");
            updateParams[5] = new SqlParameter("@Submitted", SqlDbType.Bit, 1, "Submitted");
            updateParams[6] = new SqlParameter("@TRResponse", SqlDbType.TinyInt, 2, "TRResponse");
            updateParams[7] = new SqlParameter("@TRResponseDate", SqlDbType.DateTime, 4, "TRResponseDate");
            updateParams[8] = new SqlParameter("@TRResponseMessage", SqlDbType.VarChar, 1000, "TRResponseMessage");
            updateParams[9] = new SqlParameter("@CreatedDate", SqlDbType.DateTime, 4, "CreatedDate");
            updateParams[10] = new SqlParameter("@ValidatedDate", SqlDbType.DateTime, 4, "ValidatedDate");
            updateParams[11] = new SqlParameter("@SubmittedDate", SqlDbType.DateTime, 4, "SubmittedDate");
            updateParams[12] = new SqlParameter("@ClinicID", SqlDbType.VarChar, 20, "ClinicID");
            updateParams[13] = new SqlParameter("@UniqueSerialNumber", SqlDbType.VarChar, 10, "UniqueSerialNumber");
            updateParams[14] = new SqlParameter("@Serialnumber", SqlDbType.VarChar, 10, "Serialnumber");
            updateParams[15] = new SqlParameter("@ClaimAmount", SqlDbType.Decimal, 9, "ClaimAmount");
            updateParams[16] = new SqlParameter("@PatientID", SqlDbType.VarChar, 25, "PatientID");
            updateParams[17] = new SqlParameter("@ProviderSocialInsuranceNo", SqlDbType.VarChar, 12, "ProviderSocialInsuranceNo");
            updateParams[18] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
            updateParams[19] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            updateParams[20] = new SqlParameter("@Record_ID", SqlDbType.Int, 4, "Record_ID");
            // A delete needs only the key column, bound from the row's IsClaimMessageID.
            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@IsClaimMessageID", SqlDbType.Int, 4, "IsClaimMessageID");
            // The column list and the VALUES list in the next line must stay in the same order,
            // because their positions pair each column with its parameter.
            InsertString = " INSERT INTO IsClaimMessage ([RequestID],[PatientActor_ID],[Treated],[Validated],[Submitted],[TRResponse],[TRResponseDate],[TRResponseMessage],[CreatedDate],[ValidatedDate],[SubmittedDate],[ClinicID],[UniqueSerialNumber],[Serialnumber],[ClaimAmount],[PatientID],[ProviderSocialInsuranceNo],[Notes],[Active], [Record_ID]) ";
            InsertString += " VALUES (@RequestID,@PatientActor_ID,@Treated,@Validated,@Submitted,@TRResponse,@TRResponseDate,@TRResponseMessage,@CreatedDate,@ValidatedDate,@SubmittedDate,@ClinicID,@UniqueSerialNumber,@Serialnumber,@ClaimAmount,@PatientID,@ProviderSocialInsuranceNo,@Notes,@Active, @Record_ID) ";
            // The trailing SELECT returns the newly inserted row using @@Identity. With
            // UpdateRowSource.FirstReturnedRecord in ADO.NET, that returned row is copied back
            // onto the DataRow, which fills in its new IsClaimMessageID.
            InsertString += @"SELECT * FROM IsClaimMessage WHERE IsClaimMessageID = @@Identity ";
            // Every column except the key is rewritten from the row's current values, so a changed
            // row overwrites all 20 columns, including those that did not change.
            UpdateString = @"UPDATE IsClaimMessage SET RequestID = @RequestID,PatientActor_ID = @PatientActor_ID,Treated = @Treated,Validated = @Validated,Submitted = @Submitted,TRResponse = @TRResponse,TRResponseDate = @TRResponseDate,TRResponseMessage = @TRResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,SubmittedDate = @SubmittedDate,ClinicID = @ClinicID,UniqueSerialNumber = @UniqueSerialNumber,Serialnumber = @Serialnumber,ClaimAmount = @ClaimAmount,PatientID = @PatientID,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,Notes = @Notes,Active = @Active, Record_ID = @Record_ID WHERE IsClaimMessageID = @IsClaimMessageID ";
            DeleteString = @"DELETE FROM IsClaimMessage WHERE IsClaimMessageID = @IsClaimMessageID ";
            // SourceTable and the table name used with AcceptChanges below have to match the
            // DataSet table that holds the rows to save.
            SourceTable = "IsClaimMessage";
            CmdType = CommandType.Text;
            // Passes FirstReturnedRecord for all three of its row-source settings. Connection and
            // transaction go by ref into the inherited SaveData.
            SaveData(ref connection, ref transaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord);
            // AcceptChanges marks every row of this table as Unchanged and drops deleted rows, so
            // a second save sends nothing for them. If the DataSet has no table with this name,
            // the indexer returns null and this line throws.
            updatedDataSet.Tables["IsClaimMessage"].AcceptChanges();
            // The caller gets back the same DataSet instance it passed in, with rows refreshed
            // from the returned records.
            return updatedDataSet;
        }

        /// <summary>
        /// Follows the same pattern as UpdateIsClaimMessage, but for IsClaimMessageTreatments. Each
        /// of its rows points to a parent message through IsClaimMessage_ID.
        /// </summary>
        public virtual DataSet UpdateIsClaimMessageTreatments(SqlConnection connection, SqlTransaction transaction, DataSet updatedDataSet)
        {
            // There are 17 insert parameters covering every column except the key
            // IsClaimMessageTreatmentsID.
            insertParams = new SqlParameter[17];
            // The parent id is read from the row's IsClaimMessage_ID column, so the parent message
            // needs its identity value there before its treatments are inserted.
            insertParams[0] = new SqlParameter("@IsClaimMessage_ID", SqlDbType.Int, 4, "IsClaimMessage_ID");
            insertParams[1] = new SqlParameter("@ValidationResult", SqlDbType.VarChar, 2, "ValidationResult");
            insertParams[2] = new SqlParameter("@ValidationResultComment", SqlDbType.VarChar, 500, "ValidationResultComment");
            insertParams[3] = new SqlParameter("@SubmitResult", SqlDbType.VarChar, 2, "SubmitResult");
            insertParams[4] = new SqlParameter("@SubmitResultComment", SqlDbType.VarChar, 500, "SubmitResultComment");
            insertParams[5] = new SqlParameter("@Record_ID", SqlDbType.Int, 4, "Record_ID");
            insertParams[6] = new SqlParameter("@ItemID", SqlDbType.Int, 4, "ItemID");
            insertParams[7] = new SqlParameter("@TreatmentCode", SqlDbType.VarChar, 5, "TreatmentCode");
            insertParams[8] = new SqlParameter("@Tooth", SqlDbType.VarChar, 2, "Tooth");
            insertParams[9] = new SqlParameter("@Surface", SqlDbType.VarChar, 2, "Surface");
            insertParams[10] = new SqlParameter("@TreatmentDate", SqlDbType.SmallDateTime, 4, "TreatmentDate");
            insertParams[11] = new SqlParameter("@PatientStatus", SqlDbType.VarChar, 10, "PatientStatus");
            insertParams[12] = new SqlParameter("@NumberOfItems", SqlDbType.SmallInt, 2, "NumberOfItems");
            insertParams[13] = new SqlParameter("@PriceSum", SqlDbType.Decimal, 9, "PriceSum");
            insertParams[14] = new SqlParameter("@RefundPerc", SqlDbType.Int, 4, "RefundPerc");
            insertParams[15] = new SqlParameter("@RefundPrice", SqlDbType.Decimal, 9, "RefundPrice");
            insertParams[16] = new SqlParameter("@RefundSum", SqlDbType.Decimal, 9, "RefundSum");
            // The same 17 parameters again, with the key @IsClaimMessageTreatmentsID added in
            // front for the WHERE clause.
            updateParams = new SqlParameter[18];
            updateParams[0] = new SqlParameter("@IsClaimMessageTreatmentsID", SqlDbType.Int, 4, "IsClaimMessageTreatmentsID");
            updateParams[1] = new SqlParameter("@IsClaimMessage_ID", SqlDbType.Int, 4, "IsClaimMessage_ID");
            updateParams[2] = new SqlParameter("@ValidationResult", SqlDbType.VarChar, 2, "ValidationResult");
            updateParams[3] = new SqlParameter("@ValidationResultComment", SqlDbType.VarChar, 500, "ValidationResultComment");
            updateParams[4] = new SqlParameter("@SubmitResult", SqlDbType.VarChar, 2, "SubmitResult");
            updateParams[5] = new SqlParameter("@SubmitResultComment", SqlDbType.VarChar, 500, "SubmitResultComment");
            updateParams[6] = new SqlParameter("@Record_ID", SqlDbType.Int, 4, "Record_ID");
            updateParams[7] = new SqlParameter("@ItemID", SqlDbType.Int, 4, "ItemID");
            updateParams[8] = new SqlParameter("@TreatmentCode", SqlDbType.VarChar, 5, "TreatmentCode");
            updateParams[9] = new SqlParameter("@Tooth", SqlDbType.VarChar, 2, "Tooth");
            updateParams[10] = new SqlParameter("@Surface", SqlDbType.VarChar, 2, "Surface");
            updateParams[11] = new SqlParameter("@TreatmentDate", SqlDbType.SmallDateTime, 4, "TreatmentDate");
            updateParams[12] = new SqlParameter("@PatientStatus", SqlDbType.VarChar, 10, "PatientStatus");
            updateParams[13] = new SqlParameter("@NumberOfItems", SqlDbType.SmallInt, 2, "NumberOfItems");
            updateParams[14] = new SqlParameter("@PriceSum", SqlDbType.Decimal, 9, "PriceSum");
            updateParams[15] = new SqlParameter("@RefundPerc", SqlDbType.Int, 4, "RefundPerc");
            updateParams[16] = new SqlParameter("@RefundPrice", SqlDbType.Decimal, 9, "RefundPrice");
            updateParams[17] = new SqlParameter("@RefundSum", SqlDbType.Decimal, 9, "RefundSum");
            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@IsClaimMessageTreatmentsID", SqlDbType.Int, 4, "IsClaimMessageTreatmentsID");
            InsertString = "INSERT INTO IsClaimMessageTreatments ([IsClaimMessage_ID],[ValidationResult],[ValidationResultComment],[SubmitResult],[SubmitResultComment],[Record_ID],[ItemID],[TreatmentCode],[Tooth],[Surface],[TreatmentDate],[PatientStatus],[NumberOfItems],[PriceSum],[RefundPerc],[RefundPrice],[RefundSum]) ";
            InsertString += "VALUES  (@IsClaimMessage_ID,@ValidationResult,@ValidationResultComment,@SubmitResult,@SubmitResultComment,@Record_ID,@ItemID,@TreatmentCode,@Tooth,@Surface,@TreatmentDate,@PatientStatus,@NumberOfItems,@PriceSum,@RefundPerc,@RefundPrice,@RefundSum) ";
            // Returns the inserted row through @@Identity, so the DataRow receives its
            // IsClaimMessageTreatmentsID. Statistics rows then bind that id as their parent.
            InsertString += @"SELECT * FROM IsClaimMessageTreatments WHERE IsClaimMessageTreatmentsID = @@Identity ";
            UpdateString = "UPDATE IsClaimMessageTreatments SET IsClaimMessage_ID = @IsClaimMessage_ID,ValidationResult = @ValidationResult,ValidationResultComment = @ValidationResultComment,SubmitResult = @SubmitResult,SubmitResultComment = @SubmitResultComment,Record_ID = @Record_ID,ItemID = @ItemID,TreatmentCode = @TreatmentCode,Tooth = @Tooth,Surface = @Surface,TreatmentDate = @TreatmentDate,PatientStatus = @PatientStatus,NumberOfItems = @NumberOfItems,PriceSum = @PriceSum,RefundPerc = @RefundPerc,RefundPrice = @RefundPrice,RefundSum = @RefundSum WHERE IsClaimMessageTreatmentsID = @IsClaimMessageTreatmentsID ";
            DeleteString = "DELETE FROM IsClaimMessageTreatments WHERE IsClaimMessageTreatmentsID = @IsClaimMessageTreatmentsID";
            SourceTable = "IsClaimMessageTreatments";
            CmdType = CommandType.Text;
            // Uses the same FirstReturnedRecord setting as the message save, running on the
            // caller's connection and transaction.
            SaveData(ref connection, ref transaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord);
            // Accepts changes only in IsClaimMessageTreatments. Other tables in the DataSet keep
            // their pending changes.
            updatedDataSet.Tables["IsClaimMessageTreatments"].AcceptChanges();
            return updatedDataSet;
        }

        /// <summary>
        /// Saves IsClaimMessageStatistics rows, the lowest level of the claim tables. Each row
        /// references a treatment through IsClaimMessageTreatments_ID.
        /// </summary>
        public virtual DataSet UpdateIsClaimMessageStatistics(SqlConnection connection, SqlTransaction transaction, DataSet updatedDataSet)
        {

            // There are nine insert parameters: the parent treatment id plus eight SmallInt Forv_
            // counters.
            insertParams = new SqlParameter[9];
            insertParams[0] = new SqlParameter("@IsClaimMessageTreatments_ID", SqlDbType.Int, 4, "IsClaimMessageTreatments_ID");
            insertParams[1] = new SqlParameter("@Forv_d10", SqlDbType.SmallInt, 2, "Forv_d10");
            insertParams[2] = new SqlParameter("@Forv_d11", SqlDbType.SmallInt, 2, "Forv_d11");
            insertParams[3] = new SqlParameter("@Forv_d30", SqlDbType.SmallInt, 2, "Forv_d30");
            insertParams[4] = new SqlParameter("@Forv_d31", SqlDbType.SmallInt, 2, "Forv_d31");
            insertParams[5] = new SqlParameter("@Forv_ft0", SqlDbType.SmallInt, 2, "Forv_ft0");
            insertParams[6] = new SqlParameter("@Forv_ft1", SqlDbType.SmallInt, 2, "Forv_ft1");
            insertParams[7] = new SqlParameter("@Forv_st", SqlDbType.SmallInt, 2, "Forv_st");
            insertParams[8] = new SqlParameter("@Forv_g", SqlDbType.SmallInt, 2, "Forv_g");
            updateParams = new SqlParameter[10];
            updateParams[0] = new SqlParameter("@IsClaimMessageStatisticsID", SqlDbType.Int, 4, "IsClaimMessageStatisticsID");
            updateParams[1] = new SqlParameter("@IsClaimMessageTreatments_ID", SqlDbType.Int, 4, "IsClaimMessageTreatments_ID");
            updateParams[2] = new SqlParameter("@Forv_d10", SqlDbType.SmallInt, 2, "Forv_d10");
            updateParams[3] = new SqlParameter("@Forv_d11", SqlDbType.SmallInt, 2, "Forv_d11");
            updateParams[4] = new SqlParameter("@Forv_d30", SqlDbType.SmallInt, 2, "Forv_d30");
            updateParams[5] = new SqlParameter("@Forv_d31", SqlDbType.SmallInt, 2, "Forv_d31");
            updateParams[6] = new SqlParameter("@Forv_ft0", SqlDbType.SmallInt, 2, "Forv_ft0");
            updateParams[7] = new SqlParameter("@Forv_ft1", SqlDbType.SmallInt, 2, "Forv_ft1");
            updateParams[8] = new SqlParameter("@Forv_st", SqlDbType.SmallInt, 2, "Forv_st");
            updateParams[9] = new SqlParameter("@Forv_g", SqlDbType.SmallInt, 2, "Forv_g");
            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@IsClaimMessageStatisticsID", SqlDbType.Int, 4, "IsClaimMessageStatisticsID");
            // The insert column list and the VALUES list on the next line are paired by position.
            InsertString = "INSERT INTO IsClaimMessageStatistics ([IsClaimMessageTreatments_ID],[Forv_d10],[Forv_d11],[Forv_d30],[Forv_d31],[Forv_ft0],[Forv_ft1],[Forv_st],[Forv_g]) ";
            // Unlike the other two inserts, this one has no trailing SELECT. No row comes back, so
            // FirstReturnedRecord leaves a new row's IsClaimMessageStatisticsID as it was in the
            // DataSet.
            InsertString += "VALUES  (@IsClaimMessageTreatments_ID,@Forv_d10,@Forv_d11,@Forv_d30,@Forv_d31,@Forv_ft0,@Forv_ft1,@Forv_st,@Forv_g) ";

            UpdateString = @"UPDATE  IsClaimMessageStatistics SET IsClaimMessageTreatments_ID = @IsClaimMessageTreatments_ID,Forv_d10 = @Forv_d10,Forv_d11 = @Forv_d11,Forv_d30 = @Forv_d30,Forv_d31 = @Forv_d31,Forv_ft0 = @Forv_ft0,Forv_ft1 = @Forv_ft1, Forv_st = @Forv_st, Forv_g= @Forv_g WHERE IsClaimMessageStatisticsID = @IsClaimMessageStatisticsID ";
            DeleteString = "DELETE FROM IsClaimMessageStatistics WHERE IsClaimMessageStatisticsID = @IsClaimMessageStatisticsID ";
            SourceTable = "IsClaimMessageStatistics";
            CmdType = CommandType.Text;
            // The call matches the other two Update* methods. Only the command state set above
            // differs.
            SaveData(ref connection, ref transaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord);
            // AcceptChanges runs even though inserted rows were not refreshed, so their local key
            // values are kept as accepted values.
            updatedDataSet.Tables["IsClaimMessageStatistics"].AcceptChanges();
            return updatedDataSet;
        }
        #endregion

        #region removes a JournalRecord and the Application when exists

        /// <summary>
        /// Reads the journal row's RefTBID first, then removes that application's file links, file
        /// items, grid rows, the application and the journal row in one batch.
        /// </summary>
        public void DeleteJournalRecordAndApplication(int id)
        {
            var getApplicationParams = new List<SqlParameter>()
            {
                new SqlParameter("@Id", id),
            };

            // RefTBID is the application id that SaveJournalRecord and UppdateJournalRecord write.
            var sql = @"SELECT RefTBID FROM Journal WHERE ID = @Id";
            // This lookup runs as its own call before the delete batch. The application id is
            // therefore fixed before any row is removed.
            var applicationId = DatabaseFactory.ExecuteScalar(sql, null, getApplicationParams);

            // @Id and @ApplicationId are used in the batch's WHERE clauses. The last statement
            // refers to @ID.
            var deleteParams = new List<SqlParameter>()
            {
                new SqlParameter("@Id", id),
                new SqlParameter("@ApplicationId", applicationId),
            };

            // The FileItem GUIDs are copied before the IsClaimFile rows that link them are
            // removed, and the FileItem rows go after them, so no link row refers to a FileItem
            // while it is being deleted. Child rows go before IsClaimApplication and
            // Journal so that references to the application are gone when it is deleted.
            string deleteRecord = @"DECLARE @TmpTable TABLE (FileItemGUID UNIQUEIDENTIFIER);
INSERT INTO @TmpTable (FileItemGUID) SELECT FileItem_GUID FROM IsClaimFile WHERE IsClaimApplication_ID = @ApplicationId;
DELETE FROM IsClaimFile WHERE IsClaimApplication_ID = @ApplicationId; 
DELETE FROM FileItem WHERE FileItemGUID IN (SELECT FileItemGUID FROM @TmpTable); 
DELETE FROM IsClaimGridRow WHERE IsClaimApplication_ID = @ApplicationId;
DELETE FROM IsClaimApplication WHERE IsClaimApplicationID = @ApplicationId;
DELETE FROM Journal WHERE ID = @ID";

            // All statements go in one batch on one call, so they share a round trip; the
            // shown code opens no transaction around them.
            DatabaseFactory.ExecuteNonQuery(deleteRecord, null, deleteParams);
        }
        #endregion

        #region Is sjukra message

        /// <summary>
        /// Marks one claim message inactive by setting Active to 0 instead of deleting the row.
        /// </summary>
        internal void SetIsClaimMessageInactive(int isClaimMessageID)
        {
            // Builds the statement with StringBuilder. The \n characters only split the SQL text
            // across lines.
            StringBuilder sb = new StringBuilder();
            sb.Append("UPDATE IsClaimMessage \n");
            sb.Append("SET    Active = 0 \n");
            // The id is written into the SQL text as an integer literal, for example 42 gives
            // "WHERE  IsClaimMessageID = 42".
            sb.Append("WHERE  IsClaimMessageID = " + isClaimMessageID.ToString());

            // Called with only the SQL string: no parameters and no transaction argument, unlike
            // the journal methods above.
            DatabaseFactory.ExecuteNonQuery(sb.ToString());
        }

        /// <summary>
        /// Stores one payment serial number on every claim message whose Record_ID is one of the
        /// given journal ids.
        /// </summary>
        internal void SetIsClaimMessagePayed(List<int> journalIDs, int paymentSerialNo)
        {
            // For example, the list [12, 15, 20] becomes "12,15,20". An empty list produces the
            // clause IN ( ), which SQL Server rejects as a syntax error. A null list throws in
            // Select before any SQL is sent.
            string journalIdString = string.Join(",", journalIDs.Select(n => n.ToString()).ToArray()); //convert int list to comma separated string

            StringBuilder sb = new StringBuilder();
            sb.Append("UPDATE IsClaimMessage \n");
            sb.Append("SET    PaymentSerialnumber = " + paymentSerialNo.ToString() + " \n");
            // With the ids above, the clause reads "WHERE  Record_ID IN ( 12,15,20 )". Every
            // matching message receives the same PaymentSerialnumber.
            sb.Append("WHERE  Record_ID IN ( " + journalIdString + " ) ");

            // All matching rows are updated by this single statement.
            DatabaseFactory.ExecuteNonQuery(sb.ToString());
        }

        /// <summary>
        /// Points the claim message for claim.ClaimResponseId at the restored journal row that
        /// matches claim.RecordId in JrRestored.
        /// </summary>
        internal void UpdateRestoredRecordID(SjukraClaim claim)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("UPDATE IsClaimMessage \n");
            // The subquery must yield at most one row. With no matching JrRestored row, Record_ID
            // becomes NULL, and with more than one, SQL Server raises an error and nothing is
            // updated.
            sb.Append("SET    Record_ID = (SELECT JrRestored.JrRestored_ID \n");
            sb.Append("                    FROM   JrRestored \n");
            sb.Append("                    WHERE  JrOrg_ID = " + claim.RecordId.ToString() + ") \n");
            // The number is written unquoted. UniqueSerialNumber is bound as VarChar elsewhere in
            // this class, so SQL Server converts the column's values to a number for this
            // comparison.
            sb.Append("WHERE  UniqueSerialNumber = " + claim.ClaimResponseId.ToString());

            // Runs as a standalone command with no parameters, like the other two methods in this
            // region.
            DatabaseFactory.ExecuteNonQuery(sb.ToString());
        }
        #endregion
    }
}
