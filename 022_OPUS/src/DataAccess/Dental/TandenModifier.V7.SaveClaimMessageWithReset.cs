/*
 * Saves inserted, changed and deleted SeClaimMessage rows from a DataSet by loading SQL text and
 * parameter arrays into instance members and then calling SaveData. The parameters, command
 * strings, SourceTable and CmdType must all be set before SaveData runs, because SaveData is
 * called with nothing but the data set and the row-refresh options. When resetTreatments is true,
 * the update batch also resets the submit result of the message's treatments. The caller's
 * connection and transaction are used only when both are supplied.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using Newtonsoft.Json;

namespace OPUS.DataAccess.Dental
{
	public partial class TandenModifier : OPUSModifier
	{
		/// <summary>
		/// Claim verwerkings update.
		/// </summary>
		public virtual DataSet SaveSEClaimMessage_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet dsToSave, bool resetTreatments)
		{
			// Each parameter is bound by its last argument to a DataTable column of the same name,
			// so every listed column must exist in the table being saved. The insert array has 34
			// entries because it includes OpusClaimAmountResult.
			insertParams = new SqlParameter[34];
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
			// Without OpusClaimAmountResult the update array holds 33 entries, and every index
			// from 21 on is one lower than in the insert array. For example,
			// PreAssessmentClaimStatus is insertParams[22] but updateParams[21], so index-based
			// edits must be made separately in each array.
			updateParams = new SqlParameter[33];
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
			// Delete needs only the key, because both statements in the delete text filter on
			// SeClaimMessageID alone.
			deleteParams = new SqlParameter[1];
			deleteParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");
			// The column list leaves out SeClaimMessageID, so the database assigns the key on
			// insert.
			InsertString = "INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount], ";
			InsertString += "[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage],[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[OpusClaimAmountResult],[PreAssessmentClaimStatus],[Treated],[Notes],[LateReason],[CorrectionAuto],[CorrectionAmount],[CorrectionPATDR_ID],[CorrectionFKDR_ID],[CorrectionType],[ClaimType], ATBUsageCountVersion, MunicipalAmount) ";
			InsertString += "VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@TeethCount,@UntreatedTeethCount, ";
			// CreatedDate is filled by getDate() on the server, so the row's own CreatedDate value
			// is not used on insert. The update text, by contrast, writes @CreatedDate from the
			// row.
			InsertString += "@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@OpusClaimAmountResult,@PreAssessmentClaimStatus,@Treated,@Notes,@LateReason,@CorrectionAuto,@CorrectionAmount,@CorrectionPATDR_ID,@CorrectionFKDR_ID,@CorrectionType,@ClaimType, @ATBUsageCountVersion, @MunicipalAmount) \n";
			// This second statement returns the newly inserted row, selected by @@identity. With
			// UpdateRowSource.Both, ADO.NET can copy that returned row back into the DataRow,
			// giving it the generated SeClaimMessageID and the server's CreatedDate.
			InsertString += "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ";
			// The update string is rebuilt with "=" on every call, so a reset statement appended
			// by an earlier call never carries over. Every column except the key and
			// OpusClaimAmountResult is overwritten; RequestID is set further down the statement.
			UpdateString = "UPDATE SeClaimMessage SET PatientActor_ID = @PatientActor_ID,Validated = @Validated,ClinicID = @ClinicID,ClaimID = @ClaimID,PatientID = @PatientID,HighCostResetFlag = @HighCostResetFlag,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,ATBUsageCount = @ATBUsageCount,TeethCount = @TeethCount, ";
			UpdateString += "UntreatedTeethCount = @UntreatedTeethCount,Submitted = @Submitted,FKResponse = @FKResponse,FKResponseMessage = @FKResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,FKResponseDate = @FKResponseDate, SubmittedDate = @SubmittedDate,ClaimAmount = @ClaimAmount, ";
			UpdateString += "ClaimAmountResult=@ClaimAmountResult,RequestID=@RequestID,PreAssessmentClaimStatus=@PreAssessmentClaimStatus, Treated=@Treated,Notes=@Notes,LateReason=@LateReason, CorrectionAuto=@CorrectionAuto,CorrectionAmount=@CorrectionAmount,CorrectionPATDR_ID=@CorrectionPATDR_ID,CorrectionFKDR_ID=@CorrectionFKDR_ID,CorrectionType=@CorrectionType,ClaimType=@ClaimType, ";
			UpdateString += "ATBUsageCountVersion=@ATBUsageCountVersion, MunicipalAmount = @MunicipalAmount ";
			// The trailing newline ends the UPDATE, so an optional second statement can be
			// appended to the same batch.
			UpdateString += "WHERE SeClaimMessageID = @SeClaimMessageID \n";
			// The reset runs in the same command text as the message update, once for each updated
			// message row. Under the supplied transaction, that update and its treatment reset
			// commit or roll back together. Inserts and deletes are not affected by this flag.
			if (resetTreatments)
			{
				// reset submit result for every treatment
				UpdateString += "UPDATE SeClaimMessageTreatments SET SubmitResult = 0, SubmitResultComment = '-' WHERE SEClaimMessage_ID = @SeClaimMessageID ";
			}
			// Child treatment rows are deleted before their message row, so no treatment is left
			// pointing at a removed SeClaimMessageID. Both deletes go out in one batch per deleted
			// row.
			DeleteString = "DELETE FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = @SeClaimMessageID \n";
			DeleteString += "DELETE FROM SeClaimMessage WHERE SeClaimMessageID = @SeClaimMessageID ";
			// SourceTable names SeClaimMessage, whose columns the parameter mappings above refer
			// to.
			SourceTable = "SeClaimMessage";
			// Text is required because the command strings are SQL batches, not stored procedure
			// names.
			CmdType = CommandType.Text;
			// If either the connection or the transaction is null, the overload without them is
			// used, even when the other one is set. Both must be non-null for the save to join the
			// caller's transaction.
			if (sqlTransaction == null || sqlConn == null)
			{
				// The options are Both, Both and None: two commands may push returned values back
				// into their rows, and the third returns nothing. Only the insert text ends in a
				// SELECT that yields such a row.
				SaveData(dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
			}
			else
			{
				SaveData(ref sqlConn, ref sqlTransaction, dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
			}
			// The same DataSet instance passed in is returned, so callers read any refreshed
			// values, such as new IDs, from that object.
			return dsToSave;
		}
	}
}
