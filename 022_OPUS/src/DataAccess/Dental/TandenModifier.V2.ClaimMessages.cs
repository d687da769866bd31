/*
 * Persists dental claim messages, dental care contract messages and replies in SeFKResponseMessage
 * to SQL Server, and runs single-purpose updates and deletes on those tables and on Journal. Each
 * method fills the inherited parameter arrays and the InsertString, UpdateString, DeleteString,
 * SourceTable and CmdType fields, then calls a SaveData overload that reads them. These fields are
 * shared instance state that every call overwrites, so all of them must be set before SaveData
 * runs. The DataSet methods bind parameters to DataRow columns by source-column name; the rest
 * build literal SQL in UpdateString and run it without a DataSet.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenModifier : OPUSModifier
    {
        #region Save messages to database
        /// <summary>
        /// Saves added, changed and deleted SeClaimMessage rows from dsToSave. With a null
        /// connection or transaction the base class opens its own; otherwise the work joins the
        /// caller's transaction. The same DataSet is returned, now carrying identity values read
        /// back from the database.
        /// </summary>
        public virtual DataSet SaveSEClaimMessage_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet dsToSave, bool resetTreatments)
        {
            //Insert Commands
            insertParams = new System.Data.SqlClient.SqlParameter[32];
            // The fourth argument of each SqlParameter is its source column, so the value is read
            // from the DataRow column of that name when the adapter runs the command; every name
            // listed must match a column in the SeClaimMessage table of dsToSave.
            insertParams[0] = new System.Data.SqlClient.SqlParameter("@SeClaimMessageID", System.Data.SqlDbType.Int, 4, "SeClaimMessageID");
            insertParams[1] = new System.Data.SqlClient.SqlParameter("@PatientActor_ID", System.Data.SqlDbType.Int, 4, "PatientActor_ID");
            insertParams[2] = new System.Data.SqlClient.SqlParameter("@Validated", System.Data.SqlDbType.Bit, 1, "Validated");
            insertParams[3] = new System.Data.SqlClient.SqlParameter("@ClinicID", System.Data.SqlDbType.Int, 4, "ClinicID");
            insertParams[4] = new System.Data.SqlClient.SqlParameter("@ClaimID", System.Data.SqlDbType.NVarChar, 50, "ClaimID");
            // RequestID is typed UniqueIdentifier, so the row must hold a Guid or DBNull for it.
            insertParams[5] = new System.Data.SqlClient.SqlParameter("@RequestID", System.Data.SqlDbType.UniqueIdentifier, 4, "RequestID");
            insertParams[6] = new System.Data.SqlClient.SqlParameter("@PatientID", System.Data.SqlDbType.NVarChar, 25, "PatientID");
            insertParams[7] = new System.Data.SqlClient.SqlParameter("@HighCostResetFlag", System.Data.SqlDbType.Bit, 1, "HighCostResetFlag");
            insertParams[8] = new System.Data.SqlClient.SqlParameter("@ProviderSocialInsuranceNo", System.Data.SqlDbType.NVarChar, 12, "ProviderSocialInsuranceNo");
            insertParams[9] = new System.Data.SqlClient.SqlParameter("@ATBUsageCount", System.Data.SqlDbType.Int, 4, "ATBUsageCount");
            insertParams[10] = new System.Data.SqlClient.SqlParameter("@TeethCount", System.Data.SqlDbType.Int, 4, "TeethCount");
            insertParams[11] = new System.Data.SqlClient.SqlParameter("@UntreatedTeethCount", System.Data.SqlDbType.Int, 4, "UntreatedTeethCount");
            // Submitted and FKResponse are TinyInt, so their row values must lie between 0 and 255
            // or the server rejects them.
            insertParams[12] = new System.Data.SqlClient.SqlParameter("@Submitted", System.Data.SqlDbType.TinyInt, 4, "Submitted");
            insertParams[13] = new System.Data.SqlClient.SqlParameter("@FKResponse", System.Data.SqlDbType.TinyInt, 4, "FKResponse");
            insertParams[14] = new System.Data.SqlClient.SqlParameter("@FKResponseMessage", System.Data.SqlDbType.NVarChar, 100, "FKResponseMessage");
            // SmallDateTime stores time only to the minute, so seconds in these row values do not
            // survive the round trip.
            insertParams[15] = new System.Data.SqlClient.SqlParameter("@CreatedDate", System.Data.SqlDbType.SmallDateTime, 4, "CreatedDate");
            insertParams[16] = new System.Data.SqlClient.SqlParameter("@ValidatedDate", System.Data.SqlDbType.SmallDateTime, 4, "ValidatedDate");
            insertParams[17] = new System.Data.SqlClient.SqlParameter("@FKResponseDate", System.Data.SqlDbType.SmallDateTime, 4, "FKResponseDate");
            insertParams[18] = new System.Data.SqlClient.SqlParameter("@SubmittedDate", System.Data.SqlDbType.SmallDateTime, 4, "SubmittedDate");
            // Float parameters carry C# double values, so amounts are stored as binary floating
            // point rather than exact decimals.
            insertParams[19] = new System.Data.SqlClient.SqlParameter("@ClaimAmount", System.Data.SqlDbType.Float, 9, "ClaimAmount");
            insertParams[20] = new System.Data.SqlClient.SqlParameter("@ClaimAmountResult", System.Data.SqlDbType.Float, 9, "ClaimAmountResult");
            insertParams[21] = new System.Data.SqlClient.SqlParameter("@OpusClaimAmountResult", System.Data.SqlDbType.Float, 9, "OpusClaimAmountResult");
            insertParams[22] = new System.Data.SqlClient.SqlParameter("@PreAssessmentClaimStatus", System.Data.SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");
            insertParams[23] = new System.Data.SqlClient.SqlParameter("@Treated", System.Data.SqlDbType.SmallInt, 4, "Treated");
            // Notes and LateReason are limited to 500 characters by their parameter size.
            insertParams[24] = new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.NVarChar, 500, "Notes");
            insertParams[25] = new System.Data.SqlClient.SqlParameter("@LateReason", System.Data.SqlDbType.NVarChar, 500, "LateReason");
            insertParams[26] = new System.Data.SqlClient.SqlParameter("@CorrectionAuto", System.Data.SqlDbType.Bit, 1, "CorrectionAuto");
            insertParams[27] = new System.Data.SqlClient.SqlParameter("@CorrectionAmount", System.Data.SqlDbType.Float, 9, "CorrectionAmount");
            insertParams[28] = new System.Data.SqlClient.SqlParameter("@CorrectionPATDR_ID", System.Data.SqlDbType.Int, 4, "CorrectionPATDR_ID");
            insertParams[29] = new System.Data.SqlClient.SqlParameter("@CorrectionFKDR_ID", System.Data.SqlDbType.Int, 4, "CorrectionFKDR_ID");
            insertParams[30] = new System.Data.SqlClient.SqlParameter("@CorrectionType", System.Data.SqlDbType.SmallInt, 4, "CorrectionType");
            // The array holds exactly 32 entries, so adding a column means enlarging it as well as
            // adding the name to InsertString.
            insertParams[31] = new System.Data.SqlClient.SqlParameter("@ClaimType", System.Data.SqlDbType.SmallInt, 4, "ClaimType");


            //Update Commands
            updateParams = new System.Data.SqlClient.SqlParameter[31];
            // The update list mirrors the insert list minus OpusClaimAmountResult, so an update
            // leaves that column as the database already holds it; CreatedDate, which the insert
            // takes from the server clock, is written from the row here.
            updateParams[0] = new System.Data.SqlClient.SqlParameter("@SeClaimMessageID", System.Data.SqlDbType.Int, 4, "SeClaimMessageID");
            updateParams[1] = new System.Data.SqlClient.SqlParameter("@PatientActor_ID", System.Data.SqlDbType.Int, 4, "PatientActor_ID");
            updateParams[2] = new System.Data.SqlClient.SqlParameter("@Validated", System.Data.SqlDbType.Bit, 1, "Validated");
            updateParams[3] = new System.Data.SqlClient.SqlParameter("@ClinicID", System.Data.SqlDbType.Int, 4, "ClinicID");
            updateParams[4] = new System.Data.SqlClient.SqlParameter("@ClaimID", System.Data.SqlDbType.NVarChar, 50, "ClaimID");
            updateParams[5] = new System.Data.SqlClient.SqlParameter("@RequestID", System.Data.SqlDbType.UniqueIdentifier, 4, "RequestID");
            updateParams[6] = new System.Data.SqlClient.SqlParameter("@PatientID", System.Data.SqlDbType.NVarChar, 25, "PatientID");
            updateParams[7] = new System.Data.SqlClient.SqlParameter("@HighCostResetFlag", System.Data.SqlDbType.Bit, 1, "HighCostResetFlag");
            updateParams[8] = new System.Data.SqlClient.SqlParameter("@ProviderSocialInsuranceNo", System.Data.SqlDbType.NVarChar, 12, "ProviderSocialInsuranceNo");
            updateParams[9] = new System.Data.SqlClient.SqlParameter("@ATBUsageCount", System.Data.SqlDbType.Int, 4, "ATBUsageCount");
            updateParams[10] = new System.Data.SqlClient.SqlParameter("@TeethCount", System.Data.SqlDbType.Int, 4, "TeethCount");
            updateParams[11] = new System.Data.SqlClient.SqlParameter("@UntreatedTeethCount", System.Data.SqlDbType.Int, 4, "UntreatedTeethCount");
            updateParams[12] = new System.Data.SqlClient.SqlParameter("@Submitted", System.Data.SqlDbType.TinyInt, 4, "Submitted");
            updateParams[13] = new System.Data.SqlClient.SqlParameter("@FKResponse", System.Data.SqlDbType.TinyInt, 4, "FKResponse");
            updateParams[14] = new System.Data.SqlClient.SqlParameter("@FKResponseMessage", System.Data.SqlDbType.NVarChar, 100, "FKResponseMessage");
            updateParams[15] = new System.Data.SqlClient.SqlParameter("@CreatedDate", System.Data.SqlDbType.SmallDateTime, 4, "CreatedDate");
            updateParams[16] = new System.Data.SqlClient.SqlParameter("@ValidatedDate", System.Data.SqlDbType.SmallDateTime, 4, "ValidatedDate");
            updateParams[17] = new System.Data.SqlClient.SqlParameter("@FKResponseDate", System.Data.SqlDbType.SmallDateTime, 4, "FKResponseDate");
            updateParams[18] = new System.Data.SqlClient.SqlParameter("@SubmittedDate", System.Data.SqlDbType.SmallDateTime, 4, "SubmittedDate");
            updateParams[19] = new System.Data.SqlClient.SqlParameter("@ClaimAmount", System.Data.SqlDbType.Float, 9, "ClaimAmount");
            updateParams[20] = new System.Data.SqlClient.SqlParameter("@ClaimAmountResult", System.Data.SqlDbType.Float, 9, "ClaimAmountResult");
            updateParams[21] = new System.Data.SqlClient.SqlParameter("@PreAssessmentClaimStatus", System.Data.SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");
            updateParams[22] = new System.Data.SqlClient.SqlParameter("@Treated", System.Data.SqlDbType.SmallInt, 4, "Treated");
            updateParams[23] = new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.NVarChar, 500, "Notes");
            updateParams[24] = new System.Data.SqlClient.SqlParameter("@LateReason", System.Data.SqlDbType.NVarChar, 500, "LateReason");
            updateParams[25] = new System.Data.SqlClient.SqlParameter("@CorrectionAuto", System.Data.SqlDbType.Bit, 1, "CorrectionAuto");
            updateParams[26] = new System.Data.SqlClient.SqlParameter("@CorrectionAmount", System.Data.SqlDbType.Float, 9, "CorrectionAmount");
            updateParams[27] = new System.Data.SqlClient.SqlParameter("@CorrectionPATDR_ID", System.Data.SqlDbType.Int, 4, "CorrectionPATDR_ID");
            updateParams[28] = new System.Data.SqlClient.SqlParameter("@CorrectionFKDR_ID", System.Data.SqlDbType.Int, 4, "CorrectionFKDR_ID");
            updateParams[29] = new System.Data.SqlClient.SqlParameter("@CorrectionType", System.Data.SqlDbType.SmallInt, 4, "CorrectionType");
            // The array holds exactly 31 entries, one fewer than the insert array because
            // OpusClaimAmountResult is not updated.
            updateParams[30] = new System.Data.SqlClient.SqlParameter("@ClaimType", System.Data.SqlDbType.SmallInt, 4, "ClaimType");


            //Delete Commands
            deleteParams = new System.Data.SqlClient.SqlParameter[1];
            // Deletes are keyed on this single value, and the same parameter feeds both statements
            // of DeleteString.
            deleteParams[0] = new System.Data.SqlClient.SqlParameter("@SeClaimMessageID", System.Data.SqlDbType.Int, 4, "SeClaimMessageID");

            //Insert Commands
            InsertString = "INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount], ";
            InsertString += "[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage],[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[OpusClaimAmountResult],[PreAssessmentClaimStatus],[Treated],[Notes],[LateReason],[CorrectionAuto],[CorrectionAmount],[CorrectionPATDR_ID],[CorrectionFKDR_ID],[CorrectionType],[ClaimType]) ";
            InsertString += "VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@TeethCount,@UntreatedTeethCount, ";
            InsertString += "@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@OpusClaimAmountResult,@PreAssessmentClaimStatus,@Treated,@Notes,@LateReason,@CorrectionAuto,@CorrectionAmount,@CorrectionPATDR_ID,@CorrectionFKDR_ID,@CorrectionType,@ClaimType) \n";
            // The insert omits @SeClaimMessageID and passes getDate() for CreatedDate, so the
            // identity column and creation time are set by the server; the trailing SELECT
            // re-reads the new row so the adapter, with UpdateRowSource.Both, copies the generated
            // ID and date back into the DataRow.
            InsertString += "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ";

            //Update Commands
            UpdateString = "UPDATE SeClaimMessage SET PatientActor_ID = @PatientActor_ID,Validated = @Validated,ClinicID = @ClinicID,ClaimID = @ClaimID,PatientID = @PatientID,HighCostResetFlag = @HighCostResetFlag,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,ATBUsageCount = @ATBUsageCount,TeethCount = @TeethCount, ";
            UpdateString += "UntreatedTeethCount = @UntreatedTeethCount,Submitted = @Submitted,FKResponse = @FKResponse,FKResponseMessage = @FKResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,FKResponseDate = @FKResponseDate, SubmittedDate = @SubmittedDate,ClaimAmount = @ClaimAmount, ";
            UpdateString += "ClaimAmountResult=@ClaimAmountResult,RequestID=@RequestID,PreAssessmentClaimStatus=@PreAssessmentClaimStatus, Treated=@Treated,Notes=@Notes,LateReason=@LateReason, CorrectionAuto=@CorrectionAuto,CorrectionAmount=@CorrectionAmount,CorrectionPATDR_ID=@CorrectionPATDR_ID,CorrectionFKDR_ID=@CorrectionFKDR_ID,CorrectionType=@CorrectionType,ClaimType=@ClaimType ";
            // The trailing newline separates this statement from the optional treatment reset
            // appended below, so both run as one batch sharing @SeClaimMessageID.
            UpdateString += "WHERE SeClaimMessageID = @SeClaimMessageID \n";

            if (resetTreatments)
            {
                // Runs in the same batch as the row update and only when resetTreatments is true,
                // so every treatment line of an updated claim returns to SubmitResult 0 with
                // comment '-'; rows that are only inserted or deleted are not touched by this.
                UpdateString += "UPDATE SeClaimMessageTreatments SET SubmitResult = 0, SubmitResultComment = '-' WHERE SEClaimMessage_ID = @SeClaimMessageID ";
            }

            //Delete Commands
            DeleteString = "DELETE FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = @SeClaimMessageID \n";
            // Treatment lines are deleted before the claim row in the same batch, so no
            // SeClaimMessageTreatments row is left referring to a removed claim.
            DeleteString += "DELETE FROM SeClaimMessage WHERE SeClaimMessageID = @SeClaimMessageID ";

            // SaveData works on this table name inside dsToSave, so the DataSet must hold a table
            // called SeClaimMessage.
            SourceTable = "SeClaimMessage";
            // CommandType.Text makes the strings above run as SQL batches rather than as stored
            // procedure names.
            CmdType = CommandType.Text;

            // execute calling 
            if (sqlTransaction == null || sqlConn == null)
            {
                // Insert and update read the row back (Both) while delete reads nothing (None).
                this.SaveData(dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            }
            else
            {
                // Both references must be non-null to reach this branch; they are passed by ref,
                // so any connection or transaction SaveData assigns is visible to the caller
                // afterwards.
                this.SaveData(ref sqlConn, ref sqlTransaction, dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            }
            // The returned DataSet is the same instance that was passed in, so the caller's own
            // reference sees the same refreshed rows.
            return dsToSave;
        }

        /// <summary>
        /// Saves SeDentalCareContractMessage rows. No delete statement is built here, so rows
        /// marked deleted in the DataSet are not covered by this method.
        /// </summary>
        public virtual DataSet SaveSeDentalcareContractMessage_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet dsToSave)
        {
            //Insert Commands
            insertParams = new System.Data.SqlClient.SqlParameter[16];
            // Parameters bind by source column as in SaveSEClaimMessage_V2; insert and update
            // share the same sixteen columns, including the key.
            insertParams[0] = new System.Data.SqlClient.SqlParameter("@SeDentalCareContractMessageID", System.Data.SqlDbType.Int, 4, "SeDentalCareContractMessageID");
            insertParams[1] = new System.Data.SqlClient.SqlParameter("@SeDentalCareContract_ID", System.Data.SqlDbType.Int, 4, "SeDentalCareContract_ID");
            // Unlike SaveSEClaimMessage_V2, CreatedDate is taken from the row on insert, so the
            // caller must set it; a DBNull in the row is inserted as NULL.
            insertParams[2] = new System.Data.SqlClient.SqlParameter("@CreatedDate", System.Data.SqlDbType.SmallDateTime, 4, "CreatedDate");
            insertParams[3] = new System.Data.SqlClient.SqlParameter("@SubmitDate", System.Data.SqlDbType.SmallDateTime, 4, "SubmitDate");
            insertParams[4] = new System.Data.SqlClient.SqlParameter("@ReceivedStatus", System.Data.SqlDbType.TinyInt, 4, "ReceivedStatus");
            insertParams[5] = new System.Data.SqlClient.SqlParameter("@ReceivedDate", System.Data.SqlDbType.SmallDateTime, 4, "ReceivedDate");
            insertParams[6] = new System.Data.SqlClient.SqlParameter("@ResponseMessage", System.Data.SqlDbType.NVarChar, 100, "ResponseMessage");
            insertParams[7] = new System.Data.SqlClient.SqlParameter("@ATBDemand", System.Data.SqlDbType.Float, 9, "ATBDemand");
            insertParams[8] = new System.Data.SqlClient.SqlParameter("@ATBDemandAmount", System.Data.SqlDbType.Float, 9, "ATBDemandAmount");
            insertParams[9] = new System.Data.SqlClient.SqlParameter("@ATBResponse", System.Data.SqlDbType.Float, 9, "ATBResponse");
            insertParams[10] = new System.Data.SqlClient.SqlParameter("@RequestID", System.Data.SqlDbType.UniqueIdentifier, 4, "RequestID");
            insertParams[11] = new System.Data.SqlClient.SqlParameter("@MainContractMessage", System.Data.SqlDbType.Bit, 1, "MainContractMessage");
            insertParams[12] = new System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, "Active");
            insertParams[13] = new System.Data.SqlClient.SqlParameter("@Treated", System.Data.SqlDbType.SmallInt, 4, "Treated");
            insertParams[14] = new System.Data.SqlClient.SqlParameter("@TeethCount", System.Data.SqlDbType.Int, 4, "TeethCount");
            insertParams[15] = new System.Data.SqlClient.SqlParameter("@UntreatedTeethCount", System.Data.SqlDbType.Int, 4, "UntreatedTeethCount");


            //Update Commands
            updateParams = new System.Data.SqlClient.SqlParameter[16];
            updateParams[0] = new System.Data.SqlClient.SqlParameter("@SeDentalCareContractMessageID", System.Data.SqlDbType.Int, 4, "SeDentalCareContractMessageID");
            updateParams[1] = new System.Data.SqlClient.SqlParameter("@SeDentalCareContract_ID", System.Data.SqlDbType.Int, 4, "SeDentalCareContract_ID");
            updateParams[2] = new System.Data.SqlClient.SqlParameter("@CreatedDate", System.Data.SqlDbType.SmallDateTime, 4, "CreatedDate");
            updateParams[3] = new System.Data.SqlClient.SqlParameter("@SubmitDate", System.Data.SqlDbType.SmallDateTime, 4, "SubmitDate");
            updateParams[4] = new System.Data.SqlClient.SqlParameter("@ReceivedStatus", System.Data.SqlDbType.TinyInt, 4, "ReceivedStatus");
            updateParams[5] = new System.Data.SqlClient.SqlParameter("@ReceivedDate", System.Data.SqlDbType.SmallDateTime, 4, "ReceivedDate");
            updateParams[6] = new System.Data.SqlClient.SqlParameter("@ResponseMessage", System.Data.SqlDbType.NVarChar, 100, "ResponseMessage");
            updateParams[7] = new System.Data.SqlClient.SqlParameter("@ATBDemand", System.Data.SqlDbType.Float, 9, "ATBDemand");
            updateParams[8] = new System.Data.SqlClient.SqlParameter("@ATBDemandAmount", System.Data.SqlDbType.Float, 9, "ATBDemandAmount");
            updateParams[9] = new System.Data.SqlClient.SqlParameter("@ATBResponse", System.Data.SqlDbType.Float, 9, "ATBResponse");
            updateParams[10] = new System.Data.SqlClient.SqlParameter("@RequestID", System.Data.SqlDbType.UniqueIdentifier, 4, "RequestID");
            updateParams[11] = new System.Data.SqlClient.SqlParameter("@MainContractMessage", System.Data.SqlDbType.Bit, 1, "MainContractMessage");
            updateParams[12] = new System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, "Active");
            updateParams[13] = new System.Data.SqlClient.SqlParameter("@Treated", System.Data.SqlDbType.SmallInt, 4, "Treated");
            updateParams[14] = new System.Data.SqlClient.SqlParameter("@TeethCount", System.Data.SqlDbType.Int, 4, "TeethCount");
            updateParams[15] = new System.Data.SqlClient.SqlParameter("@UntreatedTeethCount", System.Data.SqlDbType.Int, 4, "UntreatedTeethCount");

            //Insert Commands
            InsertString = "INSERT INTO SeDentalCareContractMessage ([SeDentalCareContract_ID],[CreatedDate],[SubmitDate],[ReceivedStatus],[ReceivedDate],";
            InsertString += "[ResponseMessage],[ATBDemand],[ATBDemandAmount],[ATBResponse],[RequestID],[MainContractMessage],[Active],[Treated],[TeethCount],[UntreatedTeethCount]) ";
            InsertString += "VALUES (@SeDentalCareContract_ID,@CreatedDate,@SubmitDate,@ReceivedStatus,@ReceivedDate,";
            InsertString += "@ResponseMessage,@ATBDemand,@ATBDemandAmount,@ATBResponse,@RequestID,@MainContractMessage,@Active,@Treated,@TeethCount,@UntreatedTeethCount) \n";
            // @@identity returns the last identity value created in the session, and the row
            // selected with it refreshes SeDentalCareContractMessageID and the other columns in
            // the DataRow.
            InsertString += "SELECT * FROM SeDentalcareContractMessage WHERE SeDentalCareContractMessageID = @@identity ";

            //Update Commands
            UpdateString = "UPDATE SeDentalCareContractMessage SET SeDentalCareContract_ID=@SeDentalCareContract_ID,CreatedDate=@CreatedDate,SubmitDate=@SubmitDate,ReceivedStatus=@ReceivedStatus,ReceivedDate=@ReceivedDate,";
            // Every column except the key is written, including CreatedDate, so the row's value
            // replaces the stored one on each update.
            UpdateString += "ResponseMessage=@ResponseMessage,ATBDemand=@ATBDemand,ATBDemandAmount=@ATBDemandAmount,ATBResponse=@ATBResponse,RequestID=@RequestID,MainContractMessage=@MainContractMessage,Active=@Active,Treated=@Treated,TeethCount=@TeethCount,UntreatedTeethCount=@UntreatedTeethCount ";
            UpdateString += "WHERE SeDentalCareContractMessageID = @SeDentalCareContractMessageID ";

            // Chooses which table of dsToSave is saved: SeDentalCareContractMessage when it
            // exists, otherwise the table named SeDentalcareContract, whose columns must then
            // match the parameter names above.
            if (dsToSave.Tables.Contains("SeDentalCareContractMessage"))
            {
                SourceTable = "SeDentalCareContractMessage";
            }
            else
            {
                SourceTable = "SeDentalcareContract";
            }
            CmdType = CommandType.Text;

            // execute calling 
            if (sqlTransaction == null || sqlConn == null)
            {
                // Same call pattern as SaveSEClaimMessage_V2: a missing connection or transaction
                // means SaveData works without the caller's.
                this.SaveData(dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            }
            else
            {
                this.SaveData(ref sqlConn, ref sqlTransaction, dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            }
            return dsToSave;
        }

        /// <summary>
        /// Reset Treated status for SeClaimMessage/Tandplan
        /// </summary>
        /// <param name="_requestID"></param>
        /// <param name="_claimID"></param>
        public int ResetSeClaimMessageTreated_V2(string _requestID, string _claimID)
        {
            //Insert Commands
            InsertString = "";

            // A non-empty _requestID takes precedence and _claimID is then ignored; an empty one
            // falls back to ClaimID, where null is treated as empty. A null _requestID throws on
            // Length before either branch. Single quotes are doubled so the value stays one SQL
            // literal, e.g. a'b is sent as 'a''b'. (-1).ToString() yields -1, so every matched row
            // gets Treated = -1.
            if (_requestID.Length != 0)
                UpdateString = "UPDATE SeClaimMessage SET Treated = " + (-1).ToString() + " WHERE RequestID = '" + _requestID.Replace("'", "''") + "'";
            else
                UpdateString = "UPDATE SeClaimMessage SET Treated = " + (-1).ToString() + " WHERE ClaimID = '" + (_claimID ?? "").Replace("'", "''") + "'";

            //Delete Commands
            DeleteString = "";

            // InsertString and DeleteString are cleared above so no statement from an earlier call
            // on this instance is left in them when SaveData() runs.
            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;

            // Returns the value from SaveData, which the caller gets back as the method's int
            // result.
            return this.SaveData();

        }

        /// <summary>
        /// Sletter respons fra FK om tilskudt regnet ut fra id
        /// </summary>
        /// <param name="SeFkResponseMessageID"></param>
        /// <returns></returns>
        public Boolean DeletePaymentSpecificationByID_V2(int SeFkResponseMessageID)
        {
            //Insert Commands
            InsertString = "";

            // The statement goes through UpdateString, the field SaveData() runs without a
            // DataSet.
            UpdateString = "DELETE FROM SeFkResponseMessage WHERE ResponseType = " + 1.ToString() + " AND SeFkResponseMessageID = " + SeFkResponseMessageID.ToString();

            //Delete Commands
            DeleteString = "";

            // The ResponseType = 1 condition narrows the delete, so a row with this id but another
            // ResponseType is kept.
            SourceTable = "SeFkResponseMessage";
            CmdType = CommandType.Text;
            // The value SaveData() returns is discarded; the method reports true once the call
            // comes back without throwing.
            this.SaveData();
            return true;
        }


        /// <summary>
        /// Sletter en tandvårdskontraktmelding ut fra id
        /// </summary>
        /// <param name="SeDentalCareContractMessageID"></param>
        /// <returns></returns>
        public Boolean DeleteDentalContractMesssageByID_V2(int SeDentalCareContractMessageID)
        {
            //Insert Commands
            InsertString = "";

            // The int id is concatenated directly, so no quoting is needed; an id with no matching
            // row deletes nothing and the method still returns true.
            UpdateString = "DELETE FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = " + SeDentalCareContractMessageID.ToString();

            //Delete Commands
            DeleteString = "";

            SourceTable = "SeDentalCareContractMessageID";
            CmdType = CommandType.Text;

            this.SaveData();
            return true;
        }

        /// <summary>
        /// Sletter alle eksterne kontrakter som ligger på en pasient
        /// </summary>
        /// <param name="PatientID"></param>
        /// <returns></returns>
        public Boolean DeleteExternalDentalContractByPatient(int PatientID)
        {
            //Insert Commands
            InsertString = "";

            // Diagnosis rows are deleted first, through a subquery using the same filter as the
            // contract delete, so no diagnosis is left pointing at a removed contract.
            UpdateString = "DELETE FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID in(";
            // Only contracts of this patient with CreationType 2 and a NULL ClinicID are selected;
            // the statement below repeats the same three conditions so both deletes cover the same
            // set of contracts.
            UpdateString += "SELECT SeDentalCareContractID FROM SeDentalcareContract WHERE PatientActor_ID = " + PatientID.ToString() + " AND CreationType = 2 AND ClinicID is null) \n";
            UpdateString += "DELETE FROM SeDentalCareContract WHERE PatientActor_ID = " + PatientID.ToString() + " AND CreationType = 2 AND ClinicID is null ";

            //Delete Commands
            DeleteString = "";

            SourceTable = "SeDentalCareContract";
            CmdType = CommandType.Text;
            // No row count is checked, so true is returned even when the patient had no matching
            // contracts.
            this.SaveData();

            return true;
        }


        #endregion



        #region Manually Mark as 100% invoice
        /// <summary>
        /// Sets Fordeling to 'P' on every Journal row whose ID is in the list. An empty list
        /// returns true without touching the database; a null list throws on Count.
        /// </summary>
        public bool SetPatient100ByJournalID_V2(List<int> ID)
        {
            if (ID.Count <1)
            {
                return true;
            }

            // Builds a comma-separated list for the IN clause, e.g. [4, 9, 12] gives "4, 9, 12".
            // The values are ints, so no quoting is needed.
            StringBuilder ids = new StringBuilder();
            // The first id is appended alone so the separator only falls between items; duplicate
            // ids are harmless inside an IN clause.
            ids.Append(ID[0].ToString());
            for (int t = 1; t < ID.Count; t++)
            {
                ids.Append(", " + ID[t].ToString());
            }

            //Insert Commands
            InsertString = "";

            UpdateString = "UPDATE Journal SET Fordeling = 'P' WHERE ID in(" + ids.ToString() + ")";

            //Delete Commands
            DeleteString = "";

            SourceTable = "Journal";
            CmdType = CommandType.Text;

            // SaveData() runs the single UPDATE; its return value is discarded and true comes back
            // for any non-empty list.
            this.SaveData();

            return true;
        }

        #endregion


        #region Changes for NEXT_VERSION  ClaimID wrong messes up the SETandplan
        /// <summary>
        /// Kalles på når man mannuelt endrer et parti sin ClaimID
        /// </summary>
        /// <param name="SeClaimMessageID">SeClaimMessageID som skal endres</param>
        /// <param name="newClaimID">Ny ClaimID</param>
        /// <returns></returns>
        public Boolean UpdateClaimIDBySeClaimMessageID_V2(int SeClaimMessageID, string newClaimID)
        {
            //Insert Commands
            InsertString = "";

            // A null newClaimID is written as an empty string, and any single quote in it is
            // doubled before being placed inside the quoted literal.
            UpdateString = "UPDATE SeClaimMessage SET ClaimID = '" + (newClaimID ?? "").Replace("'", "''") + "' WHERE SeClaimMessageID = " + SeClaimMessageID.ToString();

            //Delete Commands
            DeleteString = "";

            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;
            // No check is made that a row with this SeClaimMessageID exists; true is returned once
            // SaveData() completes.
            this.SaveData();
            return true;
        }
        #endregion


        #region Reset treatments status due to settlement in second level message
        /// <summary>
        /// Reset Treated status for SeClaimMessage/Tandplan
        /// </summary>
        /// <param name="faktID"></param>
        public int ResetSeClaimMessageTreated_V2(int faktID)
        {
            //Insert Commands
            InsertString = "";

            // The subquery collects the SeClaimMessage ids that Journal rows of this FaktID point
            // to through TVRID, limited to InsuranceSystem 200807; each of those claims gets
            // Treated = -1.
            UpdateString = "UPDATE SeClaimMessage Set Treated = -1 WHERE SeClaimMessageID in( ";
            UpdateString += "SELECT TVRID FROM Journal, SeClaimMessage WHERE FaktID = " + faktID.ToString() + " AND Journal.TVRID = SeClaimMessage.SEClaimMessageID AND InsuranceSystem = 200807)";

            //Delete Commands
            DeleteString = "";

            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;

            // The int from SaveData() is passed straight back, as in the string overload of this
            // method.
            return this.SaveData();

        }

        /// <summary>
        /// Reset Treated status for SeDentalCareContractMessage
        /// </summary>
        /// <param name="faktID"></param>
        public int ResetSeDentalContractTreated_V2(int faktID)
        {
            //Insert Commands
            InsertString = "";

            // Same pattern for contract messages, but the link runs through Journal.RefTBID and
            // only Journal rows with Kode 32005 count.
            UpdateString = "UPDATE SeDentalCareContractMessage Set Treated = -1 WHERE SeDentalCareContractMessageID in( ";
            UpdateString += "SELECT RefTBID FROM Journal, SeDentalCareContractMessage WHERE FaktID = " + faktID.ToString() + " AND Journal.RefTBID = SeDentalCareContractMessage.SeDentalCareContractMessageID AND InsuranceSystem = 200807 AND Kode = 32005)";

            //Delete Commands
            DeleteString = "";

            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;

            return this.SaveData();

        }

        #endregion




        #region Conversation Analysis
        /// <summary>
        /// Lagrer respons fra FK
        /// </summary>
        /// <returns></returns>
        public virtual DataSet SaveFKResponseMessage_V2(DataSet dsToSave)
        {

            //Insert Commands
            insertParams = new System.Data.SqlClient.SqlParameter[6];
            // The key is a Guid supplied in the row rather than an identity, so the insert needs
            // no read-back SELECT to learn it.
            insertParams[0] = new System.Data.SqlClient.SqlParameter("@SeFkResponseMessageGUID", System.Data.SqlDbType.UniqueIdentifier, 4, "SeFkResponseMessageGUID");
            insertParams[1] = new System.Data.SqlClient.SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            insertParams[2] = new System.Data.SqlClient.SqlParameter("@ResponseType", System.Data.SqlDbType.SmallInt, 4, "ResponseType");
            insertParams[3] = new System.Data.SqlClient.SqlParameter("@ReceivedTime", System.Data.SqlDbType.SmallDateTime, 4, "ReceivedTime");
            // XMLMessage is sent as Image with size 0, which lets the binary value be any length.
            insertParams[4] = new System.Data.SqlClient.SqlParameter("@XMLMessage", System.Data.SqlDbType.Image, 0, "XMLMessage");
            insertParams[5] = new System.Data.SqlClient.SqlParameter("@Handled", System.Data.SqlDbType.Bit, 1, "Handled");

            //Update Commands
            updateParams = new System.Data.SqlClient.SqlParameter[6];
            updateParams[0] = new System.Data.SqlClient.SqlParameter("@SeFkResponseMessageGUID", System.Data.SqlDbType.UniqueIdentifier, 4, "SeFkResponseMessageGUID");
            updateParams[1] = new System.Data.SqlClient.SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            updateParams[2] = new System.Data.SqlClient.SqlParameter("@ResponseType", System.Data.SqlDbType.SmallInt, 4, "ResponseType");
            updateParams[3] = new System.Data.SqlClient.SqlParameter("@ReceivedTime", System.Data.SqlDbType.SmallDateTime, 4, "ReceivedTime");
            updateParams[4] = new System.Data.SqlClient.SqlParameter("@XMLMessage", System.Data.SqlDbType.Image, 0, "XMLMessage");
            updateParams[5] = new System.Data.SqlClient.SqlParameter("@Handled", System.Data.SqlDbType.Bit, 1, "Handled");

            //Insert Commands

            InsertString = "INSERT INTO SeFKResponseMessage ([SeFKResponseMessageGUID],[Business_ID],[ResponseType],[ReceivedTime],[XMLMessage],[Handled]) ";
            // With no SELECT after it, the insert returns no row, and all parameters are input, so
            // UpdateRowSource.Both has nothing to copy back and the DataRow keeps its own values.
            InsertString += "VALUES (@SeFKResponseMessageGUID,@Business_ID,@ResponseType,@ReceivedTime,@XMLMessage,@Handled) ";

            //Update Commands
            UpdateString = "UPDATE SeFKResponseMessage SET Business_ID = @Business_ID,ResponseType = @ResponseType,ReceivedTime = @ReceivedTime, XMLMessage = @XMLMessage,Handled = @Handled ";
            // Every column except the Guid key can change; the key only locates the row.
            UpdateString += "WHERE SeFKResponseMessageGUID = @SeFKResponseMessageGUID ";

            //Delete Commands
            deleteParams = new System.Data.SqlClient.SqlParameter[1];
            deleteParams[0] = new System.Data.SqlClient.SqlParameter("@SeFkResponseMessageGUID", System.Data.SqlDbType.UniqueIdentifier, 4, "SeFkResponseMessageGUID");
            DeleteString = "DELETE FROM SeFKResponseMessage ";
            // Deletes match on the Guid key alone.
            DeleteString += "WHERE SeFKResponseMessageGUID = @SeFKResponseMessageGUID";

            SourceTable = "SeFKResponseMessage";
            CmdType = CommandType.Text;

            // No connection or transaction is passed, so this save cannot join a caller's
            // transaction.
            this.SaveData(dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);

            return dsToSave;
        }
        #endregion


        #region Set Handled in FKResponseMessages
        /// <summary>
        /// Marks the given replies as handled inside the caller's connection and transaction. An
        /// empty list returns false and runs nothing; otherwise true is returned.
        /// </summary>
        public virtual bool SaveHandledFKResponseMessages_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            // A null list throws on Count before any SQL is built.
            if (requestID.Count == 0)
            {
                return false;
            }

            // Each Guid is quoted in the IN list, e.g. two ids give 'a…','b…'; Guid.ToString()
            // only yields hex digits and dashes, so no escaping is needed.
            StringBuilder ids = new StringBuilder();
            ids.Append("'" + requestID[0].ToString() + "'");
            for (int t = 1; t < requestID.Count; t++)
            {
                ids.Append(",'" + requestID[t].ToString() + "'");
            }

            //Insert Commands
            InsertString = "";

            // Guids with no matching row are ignored, and rows already marked handled are set to 1
            // again without error.
            UpdateString = "UPDATE SeFKResponseMessage SET Handled = 1 WHERE SeFKResponseMessageGUID in(" + ids.ToString() + ")";

            //Delete Commands
            DeleteString = "";

            SourceTable = "SeFKResponseMessage";
            CmdType = CommandType.Text;

            // This goes straight to the transactional overload with no null check, so the caller
            // must supply the connection and transaction to use.
            this.SaveData(ref sqlConn, ref sqlTransaction);

            return true;
        }

        #endregion

    }
}
