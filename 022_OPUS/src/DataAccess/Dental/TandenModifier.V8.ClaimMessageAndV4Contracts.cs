/*
 * Saves claim message and dental care contract message rows, and applies the database updates that
 * end a contract. Each method first fills fields inherited from OPUSModifier: the insert, update
 * and delete parameter arrays, their SQL text, SourceTable and CmdType. It then calls a SaveData
 * overload, which reads those fields. Every method overwrites the same fields, so all of them must
 * be set before each SaveData call, and a later call on the same instance replaces what an earlier
 * one left. Both row-saving methods hand back the DataSet they were given, after SaveData has run
 * on it.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenModifier : OPUSModifier
    {
        /// <summary>
        /// Persists inserted, modified and deleted SeClaimMessage rows from dsToSave by building
        /// three SQL batches and passing them to SaveData. resetTreatments only changes the update
        /// text, so it affects rows that go through the update statement and not inserts or
        /// deletes. The connection and transaction are passed through only when both are present.
        /// </summary>
        public virtual DataSet SaveSEClaimMessage_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet dsToSave, bool resetTreatments)
        {
            #region InsertUpdateDeleteString
            // The last argument of each SqlParameter names the DataRow column it is bound to, so
            // values are read from the row being saved at execution time rather than set here.
            insertParams = new SqlParameter[36];
            insertParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");
            insertParams[1] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            insertParams[2] = new SqlParameter("@Validated", SqlDbType.Bit, 1, "Validated");
            insertParams[3] = new SqlParameter("@ClinicID", SqlDbType.Int, 4, "ClinicID");
            insertParams[4] = new SqlParameter("@ClaimID", SqlDbType.VarChar, 50, "ClaimID");
            insertParams[5] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
            insertParams[6] = new SqlParameter("@PatientID", SqlDbType.VarChar, 25, "PatientID");
            insertParams[7] = new SqlParameter("@HighCostResetFlag", SqlDbType.Bit, 1, "HighCostResetFlag");
            insertParams[8] = new SqlParameter("@ProviderSocialInsuranceNo", SqlDbType.VarChar, 12, "ProviderSocialInsuranceNo");
            insertParams[9] = new SqlParameter("@ATBUsageCount", SqlDbType.Int, 4, "ATBUsageCount");
            insertParams[10] = new SqlParameter("@TeethCount", SqlDbType.Int, 4, "TeethCount");
            insertParams[11] = new SqlParameter("@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount");
            insertParams[12] = new SqlParameter("@Submitted", SqlDbType.TinyInt, 4, "Submitted");
            insertParams[13] = new SqlParameter("@FKResponse", SqlDbType.TinyInt, 4, "FKResponse");
            insertParams[14] = new SqlParameter("@FKResponseMessage", SqlDbType.VarChar, 100, "FKResponseMessage");
            insertParams[15] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            insertParams[16] = new SqlParameter("@ValidatedDate", SqlDbType.SmallDateTime, 4, "ValidatedDate");
            insertParams[17] = new SqlParameter("@FKResponseDate", SqlDbType.SmallDateTime, 4, "FKResponseDate");
            insertParams[18] = new SqlParameter("@SubmittedDate", SqlDbType.SmallDateTime, 4, "SubmittedDate");
            insertParams[19] = new SqlParameter("@ClaimAmount", SqlDbType.Decimal, 9, "ClaimAmount");
            insertParams[20] = new SqlParameter("@ClaimAmountResult", SqlDbType.Decimal, 9, "ClaimAmountResult");
            // OpusClaimAmountResult appears only in the insert set. The update list below has no
            // such entry, so an update never changes that column once the row exists.
            insertParams[21] = new SqlParameter("@OpusClaimAmountResult", SqlDbType.Decimal, 9, "OpusClaimAmountResult");
            insertParams[22] = new SqlParameter("@PreAssessmentClaimStatus", SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");
            insertParams[23] = new SqlParameter("@Treated", SqlDbType.SmallInt, 4, "Treated");
            insertParams[24] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
            insertParams[25] = new SqlParameter("@LateReason", SqlDbType.VarChar, 500, "LateReason");
            insertParams[26] = new SqlParameter("@CorrectionAuto", SqlDbType.Bit, 1, "CorrectionAuto");
            insertParams[27] = new SqlParameter("@CorrectionAmount", SqlDbType.Decimal, 9, "CorrectionAmount");
            insertParams[28] = new SqlParameter("@CorrectionPATDR_ID", SqlDbType.Int, 4, "CorrectionPATDR_ID");
            insertParams[29] = new SqlParameter("@CorrectionFKDR_ID", SqlDbType.Int, 4, "CorrectionFKDR_ID");
            insertParams[30] = new SqlParameter("@CorrectionType", SqlDbType.SmallInt, 4, "CorrectionType");
            insertParams[31] = new SqlParameter("@ClaimType", SqlDbType.SmallInt, 4, "ClaimType");
            insertParams[32] = new SqlParameter("@ATBUsageCountVersion", SqlDbType.SmallInt, 2, "ATBUsageCountVersion");
            insertParams[33] = new SqlParameter("@MunicipalAmount", SqlDbType.Decimal, 9, "MunicipalAmount");
            insertParams[34] = new SqlParameter("@TreatmentPerformed", SqlDbType.TinyInt, 4, "TreatmentPerformed");
            insertParams[35] = new SqlParameter("@ProviderRole", SqlDbType.TinyInt, 4, "ProviderRole");

            // This array is one entry shorter than insertParams because OpusClaimAmountResult is
            // left out. The remaining names keep the same order, shifted down by one from index
            // 21.
            updateParams = new SqlParameter[35];
            updateParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");
            updateParams[1] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            updateParams[2] = new SqlParameter("@Validated", SqlDbType.Bit, 1, "Validated");
            updateParams[3] = new SqlParameter("@ClinicID", SqlDbType.Int, 4, "ClinicID");
            updateParams[4] = new SqlParameter("@ClaimID", SqlDbType.VarChar, 50, "ClaimID");
            updateParams[5] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
            updateParams[6] = new SqlParameter("@PatientID", SqlDbType.VarChar, 25, "PatientID");
            updateParams[7] = new SqlParameter("@HighCostResetFlag", SqlDbType.Bit, 1, "HighCostResetFlag");
            updateParams[8] = new SqlParameter("@ProviderSocialInsuranceNo", SqlDbType.VarChar, 12, "ProviderSocialInsuranceNo");
            updateParams[9] = new SqlParameter("@ATBUsageCount", SqlDbType.Int, 4, "ATBUsageCount");
            updateParams[10] = new SqlParameter("@TeethCount", SqlDbType.Int, 4, "TeethCount");
            updateParams[11] = new SqlParameter("@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount");
            updateParams[12] = new SqlParameter("@Submitted", SqlDbType.TinyInt, 4, "Submitted");
            updateParams[13] = new SqlParameter("@FKResponse", SqlDbType.TinyInt, 4, "FKResponse");
            updateParams[14] = new SqlParameter("@FKResponseMessage", SqlDbType.VarChar, 100, "FKResponseMessage");
            updateParams[15] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            updateParams[16] = new SqlParameter("@ValidatedDate", SqlDbType.SmallDateTime, 4, "ValidatedDate");
            updateParams[17] = new SqlParameter("@FKResponseDate", SqlDbType.SmallDateTime, 4, "FKResponseDate");
            updateParams[18] = new SqlParameter("@SubmittedDate", SqlDbType.SmallDateTime, 4, "SubmittedDate");
            updateParams[19] = new SqlParameter("@ClaimAmount", SqlDbType.Decimal, 9, "ClaimAmount");
            updateParams[20] = new SqlParameter("@ClaimAmountResult", SqlDbType.Decimal, 9, "ClaimAmountResult");
            updateParams[21] = new SqlParameter("@PreAssessmentClaimStatus", SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");
            updateParams[22] = new SqlParameter("@Treated", SqlDbType.SmallInt, 4, "Treated");
            updateParams[23] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
            updateParams[24] = new SqlParameter("@LateReason", SqlDbType.VarChar, 500, "LateReason");
            updateParams[25] = new SqlParameter("@CorrectionAuto", SqlDbType.Bit, 1, "CorrectionAuto");
            updateParams[26] = new SqlParameter("@CorrectionAmount", SqlDbType.Decimal, 9, "CorrectionAmount");
            updateParams[27] = new SqlParameter("@CorrectionPATDR_ID", SqlDbType.Int, 4, "CorrectionPATDR_ID");
            updateParams[28] = new SqlParameter("@CorrectionFKDR_ID", SqlDbType.Int, 4, "CorrectionFKDR_ID");
            updateParams[29] = new SqlParameter("@CorrectionType", SqlDbType.SmallInt, 4, "CorrectionType");
            updateParams[30] = new SqlParameter("@ClaimType", SqlDbType.SmallInt, 4, "ClaimType");
            updateParams[31] = new SqlParameter("@ATBUsageCountVersion", SqlDbType.SmallInt, 2, "ATBUsageCountVersion");
            updateParams[32] = new SqlParameter("@MunicipalAmount", SqlDbType.Decimal, 9, "MunicipalAmount");
            updateParams[33] = new SqlParameter("@TreatmentPerformed", SqlDbType.TinyInt, 4, "TreatmentPerformed");
            updateParams[34] = new SqlParameter("@ProviderRole", SqlDbType.TinyInt, 4, "ProviderRole");

            // Deletes need only the key, and the same @SeClaimMessageID value drives both
            // statements of the delete batch.
            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");

            // The column list and the VALUES list must stay in the same order. Adding a column
            // means adding it here, on the VALUES lines and in insertParams.
            InsertString = "INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount], ";
            InsertString += "[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage],[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[OpusClaimAmountResult],[PreAssessmentClaimStatus],[Treated],[Notes],[LateReason],[CorrectionAuto],[CorrectionAmount],[CorrectionPATDR_ID],[CorrectionFKDR_ID],[CorrectionType],[ClaimType], ATBUsageCountVersion, MunicipalAmount, TreatmentPerformed, ProviderRole) ";
            InsertString += "VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@TeethCount,@UntreatedTeethCount, ";
            // CreatedDate is stamped with the server's getDate() at insert time instead of taking
            // the row's value. Updates, by contrast, write CreatedDate from the row.
            InsertString += "@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@OpusClaimAmountResult,@PreAssessmentClaimStatus,@Treated,@Notes,@LateReason,@CorrectionAuto,@CorrectionAmount,@CorrectionPATDR_ID,@CorrectionFKDR_ID,@CorrectionType,@ClaimType, @ATBUsageCountVersion, @MunicipalAmount, @TreatmentPerformed, @ProviderRole) \n";
            // Reads back the row just inserted, using the last identity value generated in this
            // session. This returned record is what lets the new SeClaimMessageID and the
            // server-set CreatedDate flow back into the DataRow under UpdateRowSource.Both.
            InsertString += "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ";

            // Every non-key column in updateParams is overwritten from the row. A DBNull in the
            // DataRow therefore becomes NULL in the table; nothing is merged with the stored
            // values.
            UpdateString = "UPDATE SeClaimMessage SET PatientActor_ID = @PatientActor_ID,Validated = @Validated,ClinicID = @ClinicID,ClaimID = @ClaimID,PatientID = @PatientID,HighCostResetFlag = @HighCostResetFlag,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,ATBUsageCount = @ATBUsageCount,TeethCount = @TeethCount, ";
            UpdateString += "UntreatedTeethCount = @UntreatedTeethCount,Submitted = @Submitted,FKResponse = @FKResponse,FKResponseMessage = @FKResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,FKResponseDate = @FKResponseDate, SubmittedDate = @SubmittedDate,ClaimAmount = @ClaimAmount, ";
            UpdateString += "ClaimAmountResult=@ClaimAmountResult,RequestID=@RequestID,PreAssessmentClaimStatus=@PreAssessmentClaimStatus, Treated=@Treated,Notes=@Notes,LateReason=@LateReason, CorrectionAuto=@CorrectionAuto,CorrectionAmount=@CorrectionAmount,CorrectionPATDR_ID=@CorrectionPATDR_ID,CorrectionFKDR_ID=@CorrectionFKDR_ID,CorrectionType=@CorrectionType,ClaimType=@ClaimType, ";
            UpdateString += "ATBUsageCountVersion=@ATBUsageCountVersion, MunicipalAmount = @MunicipalAmount, TreatmentPerformed = @TreatmentPerformed, ProviderRole = @ProviderRole ";
            UpdateString += "WHERE SeClaimMessageID = @SeClaimMessageID \n";
            // The reset statement is appended to the same command text. It therefore runs in the
            // same batch right after each row's update and uses that row's @SeClaimMessageID.
            if (resetTreatments)
            {
                // Sets SubmitResult to 0 and SubmitResultComment to '-' on every treatment of this
                // message. With resetTreatments false, the treatments keep their previous values.
                UpdateString += "UPDATE SeClaimMessageTreatments SET SubmitResult = 0, SubmitResultComment = '-' WHERE SEClaimMessage_ID = @SeClaimMessageID ";
            }

            // Child treatment rows are removed before the message itself, so no treatment is left
            // referring to a message ID that no longer exists.
            DeleteString = "DELETE FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = @SeClaimMessageID \n";
            DeleteString += "DELETE FROM SeClaimMessage WHERE SeClaimMessageID = @SeClaimMessageID ";
            #endregion

            // SourceTable and CmdType are inherited fields that SaveData reads. The commands are
            // plain SQL text, not stored procedure names.
            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;

            // If either the connection or the transaction is null, the overload without them is
            // used. The save then does not join any caller transaction, even when one of the two
            // was supplied.
            if (sqlTransaction == null || sqlConn == null)
                SaveData(dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            else
                SaveData(ref sqlConn, ref sqlTransaction, dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            // Returns the caller's own DataSet instance, not a copy.
            return dsToSave;
        }

        /// <summary>
        /// Saves SeDentalCareContractMessage rows through the transactional SaveData overload only.
        /// Unlike the claim message save there is no null check here, so connection and transaction
        /// are passed on exactly as given.
        /// </summary>
        public virtual DataSet UpdateSeDentalCareContractMessage_V4(SqlConnection connection, SqlTransaction transaction, DataSet updatedDataSet)
        {
            // The insert set carries no message ID, because the database generates the key and the
            // trailing SELECT reads it back. updateParams adds the key at index 0 for its WHERE
            // clause, which makes it one entry longer.
            insertParams = new SqlParameter[21];
            insertParams[0] = new SqlParameter("@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID");
            insertParams[1] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
            // CreatedDate comes from the row on both insert and update, unlike the claim message
            // insert, which uses getDate().
            insertParams[2] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            insertParams[3] = new SqlParameter("@SubmitDate", SqlDbType.SmallDateTime, 4, "SubmitDate");
            insertParams[4] = new SqlParameter("@ReceivedStatus", SqlDbType.TinyInt, 2, "ReceivedStatus");
            insertParams[5] = new SqlParameter("@ReceivedDate", SqlDbType.SmallDateTime, 4, "ReceivedDate");
            insertParams[6] = new SqlParameter("@ResponseMessage", SqlDbType.VarChar, 100, "ResponseMessage");
            insertParams[7] = new SqlParameter("@ATBDemand", SqlDbType.Decimal, 9, "ATBDemand");
            insertParams[8] = new SqlParameter("@ATBDemandAmount", SqlDbType.Decimal, 9, "ATBDemandAmount");
            insertParams[9] = new SqlParameter("@ATBResponse", SqlDbType.Decimal, 9, "ATBResponse");
            insertParams[10] = new SqlParameter("@TeethCount", SqlDbType.Int, 4, "TeethCount");
            insertParams[11] = new SqlParameter("@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount");
            insertParams[12] = new SqlParameter("@MainContractMessage", SqlDbType.Bit, 1, "MainContractMessage");
            insertParams[13] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            insertParams[14] = new SqlParameter("@STBAmount", SqlDbType.Decimal, 9, "STBAmount");
            insertParams[15] = new SqlParameter("@STBCause", SqlDbType.Int, 4, "STBCause");
            insertParams[16] = new SqlParameter("@RfrStatus", SqlDbType.TinyInt, 2, "RfrStatus");
            insertParams[17] = new SqlParameter("@FKResponseCommentary", SqlDbType.VarChar, 500, "FKResponseCommentary");
            insertParams[18] = new SqlParameter("@RfrID", SqlDbType.BigInt, 10, "RfrID");
            insertParams[19] = new SqlParameter("@CancelContract", SqlDbType.Bit, 1, "CancelContract");
            insertParams[20] = new SqlParameter("@ChangedEndDate", SqlDbType.SmallDateTime, 4, "ChangedEndDate");

            updateParams = new SqlParameter[22];
            updateParams[0] = new SqlParameter("@SeDentalCareContractMessageID", SqlDbType.Int, 4, "SeDentalCareContractMessageID");
            updateParams[1] = new SqlParameter("@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID");
            updateParams[2] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
            updateParams[3] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            updateParams[4] = new SqlParameter("@SubmitDate", SqlDbType.SmallDateTime, 4, "SubmitDate");
            updateParams[5] = new SqlParameter("@ReceivedStatus", SqlDbType.TinyInt, 2, "ReceivedStatus");
            updateParams[6] = new SqlParameter("@ReceivedDate", SqlDbType.SmallDateTime, 4, "ReceivedDate");
            updateParams[7] = new SqlParameter("@ResponseMessage", SqlDbType.VarChar, 100, "ResponseMessage");
            updateParams[8] = new SqlParameter("@ATBDemand", SqlDbType.Decimal, 9, "ATBDemand");
            updateParams[9] = new SqlParameter("@ATBDemandAmount", SqlDbType.Decimal, 9, "ATBDemandAmount");
            updateParams[10] = new SqlParameter("@ATBResponse", SqlDbType.Decimal, 9, "ATBResponse");
            updateParams[11] = new SqlParameter("@TeethCount", SqlDbType.Int, 4, "TeethCount");
            updateParams[12] = new SqlParameter("@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount");
            updateParams[13] = new SqlParameter("@MainContractMessage", SqlDbType.Bit, 1, "MainContractMessage");
            updateParams[14] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            updateParams[15] = new SqlParameter("@STBAmount", SqlDbType.Decimal, 9, "STBAmount");
            updateParams[16] = new SqlParameter("@STBCause", SqlDbType.Int, 4, "STBCause");
            updateParams[17] = new SqlParameter("@RfrStatus", SqlDbType.Int, 2, "RfrStatus");
            updateParams[18] = new SqlParameter("@FKResponseCommentary", SqlDbType.VarChar, 500, "FKResponseCommentary");
            updateParams[19] = new SqlParameter("@RfrID", SqlDbType.BigInt, 10, "RfrID");
            updateParams[20] = new SqlParameter("@CancelContract", SqlDbType.Bit, 1, "CancelContract");
            updateParams[21] = new SqlParameter("@ChangedEndDate", SqlDbType.SmallDateTime, 4, "ChangedEndDate");

            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@SeDentalCareContractMessageID", SqlDbType.Int, 4, "SeDentalCareContractMessageID");

            // Column order must match the VALUES list on the next line and the names in
            // insertParams.
            InsertString = "INSERT INTO SeDentalCareContractMessage ([SeDentalCareContract_ID],[RequestID],[CreatedDate],[SubmitDate],[ReceivedStatus],[ReceivedDate],[ResponseMessage],[ATBDemand],[ATBDemandAmount],[ATBResponse],[TeethCount],[UntreatedTeethCount],[MainContractMessage],[Active],[STBAmount], [STBCause], [RfrStatus], [FKResponseCommentary], [RfrID], CancelContract, ChangedEndDate) ";
            InsertString += "VALUES (@SeDentalCareContract_ID,@RequestID,@CreatedDate,@SubmitDate,@ReceivedStatus,@ReceivedDate,@ResponseMessage,@ATBDemand,@ATBDemandAmount,@ATBResponse,@TeethCount,@UntreatedTeethCount,@MainContractMessage,@Active, @STBAmount, @STBCause, @RfrStatus, @FKResponseCommentary, @RfrID, @CancelContract, @ChangedEndDate) ";
            // Returns the newly inserted row by its identity value, so the generated
            // SeDentalCareContractMessageID can be copied back into the DataRow.
            InsertString += "SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = @@Identity ";

            // Overwrites every non-key column from the row, including SeDentalCareContract_ID.
            // Changing that column in the DataRow before saving moves the message to another
            // contract.
            UpdateString = "UPDATE SeDentalCareContractMessage SET SeDentalCareContract_ID=@SeDentalCareContract_ID,RequestID=@RequestID,CreatedDate=@CreatedDate,SubmitDate=@SubmitDate,ReceivedStatus=@ReceivedStatus,ReceivedDate=@ReceivedDate,ResponseMessage=@ResponseMessage,ATBDemand=@ATBDemand,ATBDemandAmount=@ATBDemandAmount,ATBResponse=@ATBResponse,TeethCount=@TeethCount,UntreatedTeethCount=@UntreatedTeethCount,MainContractMessage=@MainContractMessage,Active=@Active, STBAmount=@STBAmount, STBCause=@STBCause, RfrStatus = @RfrStatus, FKResponseCommentary=@FKResponseCommentary, RfrID=@RfrID, CancelContract = @CancelContract, ChangedEndDate = @ChangedEndDate WHERE SeDentalCareContractMessageID = @SeDentalCareContractMessageID ";

            // Removes only the message row; no other table is touched by this delete.
            DeleteString = "DELETE FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = @SeDentalCareContractMessageID ";

            SourceTable = "SeDentalCareContractMessage";
            CmdType = CommandType.Text;
            // FirstReturnedRecord copies the first row a command returns into the DataRow and
            // ignores output parameters. Only the insert text returns a row, so the update and
            // delete text have nothing to copy back.
            SaveData(ref connection, ref transaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord);
            return updatedDataSet;
        }

        /// <summary>
        /// Ends a dental care contract in three steps. The patient actor loses its subscription
        /// link, the matching Abonnement rows get Status 3, and the contract rows get Active 0 and
        /// the given end date. Each step resets the inherited fields and calls the parameterless
        /// SaveData, with no connection or transaction passed, so nothing in this method groups the
        /// three updates together.
        /// </summary>
        public void UpdateAfterChangedEndDateOfDentalCareContract_V4(int actorID, int seDentalCareContractId, DateTime endDate)
        {
            // These parameters carry their values directly instead of a source column, so the
            // statement does not depend on any DataRow content.
            updateParams = new SqlParameter[1];
            updateParams[0] = new SqlParameter("@ActorID", actorID);
            // Insert and delete text are cleared, so text left in the fields by an earlier call on
            // this instance is not what SaveData finds.
            InsertString = "";
            // An actorID that matches no SePatientActor row updates nothing and raises no error
            // here.
            UpdateString = "UPDATE SePatientActor SET SubscriptionID = NULL, PatientClass = 1 WHERE ActorID = @ActorID ";
            DeleteString = "";
            SourceTable = "SePatientActor";
            CmdType = CommandType.Text;
            SaveData();

            updateParams = new SqlParameter[1];
            updateParams[0] = new SqlParameter("@Contract_ID", seDentalCareContractId);
            InsertString = "";
            // The statement matches on Contract_ID, so every Abonnement row with that ID gets
            // Status 3, and none changes if the ID is unknown.
            UpdateString = "UPDATE Abonnement SET [Status] = 3 WHERE Contract_ID = @Contract_ID ";
            DeleteString = "";
            SourceTable = "Abonnement";
            CmdType = CommandType.Text;
            SaveData();

            // A new two-element array is needed because this step binds @EndDate as well. Reusing
            // the earlier one-element array would leave @EndDate unbound.
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@Contract_ID", seDentalCareContractId);
            // The parameter type is inferred from the DateTime value rather than declared as
            // SmallDateTime like the row-bound parameters above.
            updateParams[1] = new SqlParameter("@EndDate", endDate);
            InsertString = "";
            // The scalar subquery finds the DentalCareContractID of the given row, and every row
            // sharing it is updated. For example, if SeDentalCareContractID 42 carries
            // DentalCareContractID 7, all rows with 7 get Active 0 and @EndDate. No match compares
            // against NULL and updates nothing; several matches in the subquery make SQL Server
            // raise an error.
            UpdateString = "UPDATE SeDentalCareContract SET [Active] = 0, EndDate = @EndDate WHERE DentalCareContractID = (SELECT DentalCareContractID FROM SeDentalCareContract WHERE SeDentalCareContractID = @Contract_ID) ";
            DeleteString = "";
            SourceTable = "SeDentalCareContract";
            CmdType = CommandType.Text;
            // This step runs last, so if it fails, the two earlier updates have already been
            // handed to their own SaveData calls.
            SaveData();
        }
    }
}
