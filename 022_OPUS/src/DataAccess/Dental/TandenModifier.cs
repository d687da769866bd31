/*
 * Saves claim messages and their treatment lines from one DataSet, reusing the inherited SaveData
 * routine once per table inside the caller's transaction. For each table the method fills the
 * shared base-class fields (parameter arrays, insert and update SQL, source table name, command
 * type) and then calls SaveData, which reads those fields. Because the same fields serve both
 * tables, the order matters: the SeClaimMessage set is built and saved first, and only then is the
 * SeClaimMessageTreatments set built in its place and saved. The DataSet passed in is returned, so
 * any values written back into its rows are visible to the caller.
 */
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenModifier : OPUSModifier
    {
        //=======================================================================
        /// <summary>
        /// build dedicated commands
        /// </summary>
        /// <param name="sqlConn">connection as reference</param>
        /// <param name="dsToSave">a Dataset containing either modified or new rows to save</param>
        /// <param name="sqlTransaction">transaction to use for this SQLCommand</param>
        /// <returns>the dsToSave</returns>
        public virtual DataSet SaveSEClaimMessage_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet dsToSave)
        {
            //Create the insert parameters collection
            insertParams = new SqlParameter[41];
            // Each parameter's fourth argument is the DataTable column it is read from, so every
            // name here must match a column of the SeClaimMessage table in dsToSave. The key
            // parameter is declared but not referenced by the INSERT text below, because the key
            // is assigned by the database.
            insertParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");
            insertParams[1] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            insertParams[2] = new SqlParameter("@Validated", SqlDbType.Bit, 1, "Validated");
            insertParams[3] = new SqlParameter("@ClinicID", SqlDbType.Int, 4, "ClinicID");
            insertParams[4] = new SqlParameter("@ClaimID", SqlDbType.VarChar, 50, "ClaimID");
            // The size argument is given for every parameter. Nothing in this method relies on it
            // for the fixed-length types such as UniqueIdentifier, Int or SmallDateTime; the
            // VarChar sizes are the ones that bound the text sent.
            insertParams[5] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
            insertParams[6] = new SqlParameter("@PatientID", SqlDbType.VarChar, 25, "PatientID");
            insertParams[7] = new SqlParameter("@HighCostResetFlag", SqlDbType.Bit, 1, "HighCostResetFlag");
            insertParams[8] = new SqlParameter("@ProviderSocialInsuranceNo", SqlDbType.VarChar, 12, "ProviderSocialInsuranceNo");
            insertParams[9] = new SqlParameter("@ATBUsageCount", SqlDbType.Int, 4, "ATBUsageCount");
            insertParams[10] = new SqlParameter("@ATBAmount", SqlDbType.Decimal, 9, "ATBAmount");
            insertParams[11] = new SqlParameter("@TeethCount", SqlDbType.Int, 4, "TeethCount");
            insertParams[12] = new SqlParameter("@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount");
            insertParams[13] = new SqlParameter("@Submitted", SqlDbType.TinyInt, 4, "Submitted");
            insertParams[14] = new SqlParameter("@FKResponse", SqlDbType.TinyInt, 4, "FKResponse");
            insertParams[15] = new SqlParameter("@FKResponseMessage", SqlDbType.VarChar, 100, "FKResponseMessage");
            // On insert this value is bound but not used: the INSERT text writes getDate() into
            // CreatedDate instead. A caller therefore cannot choose the creation time of a new
            // claim message, though the UPDATE text below does write the row's own CreatedDate
            // back.
            insertParams[16] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            insertParams[17] = new SqlParameter("@ValidatedDate", SqlDbType.SmallDateTime, 4, "ValidatedDate");
            insertParams[18] = new SqlParameter("@FKResponseDate", SqlDbType.SmallDateTime, 4, "FKResponseDate");
            insertParams[19] = new SqlParameter("@SubmittedDate", SqlDbType.SmallDateTime, 4, "SubmittedDate");
            insertParams[20] = new SqlParameter("@ClaimAmount", SqlDbType.Decimal, 9, "ClaimAmount");
            insertParams[21] = new SqlParameter("@ClaimAmountResult", SqlDbType.Decimal, 9, "ClaimAmountResult");
            insertParams[22] = new SqlParameter("@OpusClaimAmountResult", SqlDbType.Decimal, 9, "OpusClaimAmountResult");
            insertParams[23] = new SqlParameter("@PreAssessmentClaimStatus", SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");
            insertParams[24] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
            insertParams[25] = new SqlParameter("@LateReason", SqlDbType.VarChar, 500, "LateReason");
            insertParams[26] = new SqlParameter("@LastTreatmentdate", SqlDbType.SmallDateTime, 4, "LastTreatmentdate");
            insertParams[27] = new SqlParameter("@OriginalClaimID", SqlDbType.VarChar, 50, "OriginalClaimID");
            insertParams[28] = new SqlParameter("@CorrectionAuto", SqlDbType.Bit, 1, "CorrectionAuto");
            insertParams[29] = new SqlParameter("@CorrectionFKDR_ID", SqlDbType.Int, 4, "CorrectionFKDR_ID");
            insertParams[30] = new SqlParameter("@CorrectionPATDR_ID", SqlDbType.Int, 4, "CorrectionPATDR_ID");
            insertParams[31] = new SqlParameter("@CorrectionAmount", SqlDbType.Decimal, 9, "CorrectionAmount");
            insertParams[32] = new SqlParameter("@ClaimType", SqlDbType.TinyInt, 4, "ClaimType");
            insertParams[33] = new SqlParameter("@PaymentResponseMessage_ID", SqlDbType.Int, 4, "PaymentResponseMessage_ID");
            insertParams[34] = new SqlParameter("@PaymentSpecificationNo", SqlDbType.VarChar, 30, "PaymentSpecificationNo");
            insertParams[35] = new SqlParameter("@CorrectionType", SqlDbType.TinyInt, 4, "CorrectionType");
            insertParams[36] = new SqlParameter("@STBAmount", SqlDbType.Decimal, 9, "STBAmount");
            insertParams[37] = new SqlParameter("@STBCause", SqlDbType.Int, 4, "STBCause");
            insertParams[38] = new SqlParameter("@PreAssessmentReason", SqlDbType.VarChar, 500, "PreAssessmentReason");
            insertParams[39] = new SqlParameter("@FKResponseCommentary", SqlDbType.VarChar, 500, "FKResponseCommentary");
            // This is the last of the 41 insert parameters, indexes 0 to 40. Adding a column means
            // growing the array size, adding an entry here and adding the matching column and
            // @name to InsertString.
            insertParams[40] = new SqlParameter("@ATBUsageCountVersion", SqlDbType.SmallInt, 2, "ATBUsageCountVersion");

            //Create the update parameters collection
            updateParams = new SqlParameter[41];
            // The update array mirrors the insert array entry for entry, with the same names,
            // types and source columns. Here @SeClaimMessageID is needed, because the UPDATE text
            // uses it in its WHERE clause to find the row.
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
            updateParams[10] = new SqlParameter("@ATBAmount", SqlDbType.Decimal, 9, "ATBAmount");
            updateParams[11] = new SqlParameter("@TeethCount", SqlDbType.Int, 4, "TeethCount");
            updateParams[12] = new SqlParameter("@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount");
            updateParams[13] = new SqlParameter("@Submitted", SqlDbType.TinyInt, 4, "Submitted");
            updateParams[14] = new SqlParameter("@FKResponse", SqlDbType.TinyInt, 4, "FKResponse");
            updateParams[15] = new SqlParameter("@FKResponseMessage", SqlDbType.VarChar, 100, "FKResponseMessage");
            updateParams[16] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            updateParams[17] = new SqlParameter("@ValidatedDate", SqlDbType.SmallDateTime, 4, "ValidatedDate");
            updateParams[18] = new SqlParameter("@FKResponseDate", SqlDbType.SmallDateTime, 4, "FKResponseDate");
            updateParams[19] = new SqlParameter("@SubmittedDate", SqlDbType.SmallDateTime, 4, "SubmittedDate");
            updateParams[20] = new SqlParameter("@ClaimAmount", SqlDbType.Decimal, 9, "ClaimAmount");
            updateParams[21] = new SqlParameter("@ClaimAmountResult", SqlDbType.Decimal, 9, "ClaimAmountResult");
            updateParams[22] = new SqlParameter("@OpusClaimAmountResult", SqlDbType.Decimal, 9, "OpusClaimAmountResult");
            updateParams[23] = new SqlParameter("@PreAssessmentClaimStatus", SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");
            updateParams[24] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
            updateParams[25] = new SqlParameter("@LateReason", SqlDbType.VarChar, 500, "LateReason");
            updateParams[26] = new SqlParameter("@LastTreatmentdate", SqlDbType.SmallDateTime, 4, "LastTreatmentdate");
            updateParams[27] = new SqlParameter("@OriginalClaimID", SqlDbType.VarChar, 50, "OriginalClaimID");
            updateParams[28] = new SqlParameter("@CorrectionAuto", SqlDbType.Bit, 1, "CorrectionAuto");
            updateParams[29] = new SqlParameter("@CorrectionFKDR_ID", SqlDbType.Int, 4, "CorrectionFKDR_ID");
            updateParams[30] = new SqlParameter("@CorrectionPATDR_ID", SqlDbType.Int, 4, "CorrectionPATDR_ID");
            updateParams[31] = new SqlParameter("@CorrectionAmount", SqlDbType.Decimal, 9, "CorrectionAmount");
            updateParams[32] = new SqlParameter("@ClaimType", SqlDbType.TinyInt, 4, "ClaimType");
            updateParams[33] = new SqlParameter("@PaymentResponseMessage_ID", SqlDbType.Int, 4, "PaymentResponseMessage_ID");
            updateParams[34] = new SqlParameter("@PaymentSpecificationNo", SqlDbType.VarChar, 30, "PaymentSpecificationNo");
            updateParams[35] = new SqlParameter("@CorrectionType", SqlDbType.TinyInt, 4, "CorrectionType");
            updateParams[36] = new SqlParameter("@STBAmount", SqlDbType.Decimal, 9, "STBAmount");
            updateParams[37] = new SqlParameter("@STBCause", SqlDbType.Int, 4, "STBCause");
            updateParams[38] = new SqlParameter("@PreAssessmentReason", SqlDbType.VarChar, 500, "PreAssessmentReason");
            updateParams[39] = new SqlParameter("@FKResponseCommentary", SqlDbType.VarChar, 500, "FKResponseCommentary");
            updateParams[40] = new SqlParameter("@ATBUsageCountVersion", SqlDbType.SmallInt, 2, "ATBUsageCountVersion");

            // The column list and the VALUES list are split over several concatenated strings and
            // must stay in the same order. For example, the 16th column, CreatedDate, pairs with
            // the 16th value, getDate(), not with a parameter.
            InsertString = "INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount],[ATBAmount],[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage], ";
            InsertString += "[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[OpusClaimAmountResult],[PreAssessmentClaimStatus],[Notes],[LateReason],[LastTreatmentdate],[OriginalClaimID],[CorrectionAuto],[CorrectionFKDR_ID],[CorrectionPATDR_ID], ";
            // MunicipalAmount has no parameter and no source column. The VALUES list supplies the
            // literal 0 for it, so every newly inserted claim message gets MunicipalAmount = 0
            // whatever the DataSet row holds.
            InsertString += "[CorrectionAmount],[ClaimType],[PaymentResponseMessage_ID],[PaymentSpecificationNo],[CorrectionType],[STBAmount], [STBCause], [PreAssessmentReason], [FKResponseCommentary], ATBUsageCountVersion, MunicipalAmount) ";
            InsertString += "VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@ATBAmount,@TeethCount,@UntreatedTeethCount, ";
            // getDate() is evaluated by SQL Server at execution time, so CreatedDate takes the
            // database server's clock rather than the client's.
            InsertString += "@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@OpusClaimAmountResult,@PreAssessmentClaimStatus,@Notes,@LateReason,@LastTreatmentdate,@OriginalClaimID,@CorrectionAuto,@CorrectionFKDR_ID,@CorrectionPATDR_ID, ";
            InsertString += "@CorrectionAmount,@ClaimType,@PaymentResponseMessage_ID,@PaymentSpecificationNo,@CorrectionType, @STBAmount, @STBCause, @PreAssessmentReason, @FKResponseCommentary, @ATBUsageCountVersion, 0) \n";
            // After the INSERT, the same batch selects the whole new row using @@identity, the
            // last identity value generated in the session. Together with UpdateRowSource.Both,
            // this lets the generated SeClaimMessageID and any server-filled values, such as
            // CreatedDate and MunicipalAmount, be copied back into the DataRow.
            InsertString += "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ";

            // The UPDATE overwrites every listed column from the row's current values. A column
            // left null in the DataRow is therefore written as NULL, not kept.
            UpdateString = "UPDATE SeClaimMessage SET PatientActor_ID = @PatientActor_ID,Validated = @Validated,ClinicID = @ClinicID,ClaimID = @ClaimID,PatientID = @PatientID, HighCostResetFlag = @HighCostResetFlag,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,ATBUsageCount = @ATBUsageCount, ATBAmount=@ATBAmount, TeethCount = @TeethCount, ";
            // Unlike the insert, this writes CreatedDate from the row. The creation time set by
            // getDate() is kept only if the DataRow still carries the value read back after the
            // insert.
            UpdateString += "UntreatedTeethCount = @UntreatedTeethCount,Submitted = @Submitted,FKResponse = @FKResponse,FKResponseMessage = @FKResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,FKResponseDate = @FKResponseDate, SubmittedDate = @SubmittedDate,ClaimAmount = @ClaimAmount,ClaimAmountResult = @ClaimAmountResult,OpusClaimAmountResult = @OpusClaimAmountResult,RequestID = @RequestID, ";
            UpdateString += "PreAssessmentClaimStatus = @PreAssessmentClaimStatus, Notes = @Notes,LateReason = @LateReason, LastTreatmentdate = @LastTreatmentdate, OriginalClaimID = @OriginalClaimID,CorrectionAuto = @CorrectionAuto, CorrectionFKDR_ID = @CorrectionFKDR_ID, CorrectionPATDR_ID = @CorrectionPATDR_ID, CorrectionAmount = @CorrectionAmount, ClaimType = @ClaimType, ";
            // MunicipalAmount is also forced to 0 on every update, so a value stored by other
            // means is reset whenever a claim message row is saved through this method.
            UpdateString += "PaymentResponseMessage_ID=@PaymentResponseMessage_ID,PaymentSpecificationNo=@PaymentSpecificationNo,CorrectionType=@CorrectionType, STBAmount=@STBAmount, STBCause=@STBCause, PreAssessmentReason=@PreAssessmentReason, FKResponseCommentary=@FKResponseCommentary, ATBUsageCountVersion=@ATBUsageCountVersion, MunicipalAmount=0";
            // Only the row whose key equals the row's SeClaimMessageID is changed. That key comes
            // from the DataRow, so it must already hold the database value and not a temporary
            // one.
            UpdateString += "WHERE SeClaimMessageID = @SeClaimMessageID";
            // No delete SQL is supplied for either table, and the third UpdateRowSource passed to
            // SaveData is None.
            DeleteString = "";

            //Now Set the other important fields and use the build in SaveData Method
            SourceTable = "SeClaimMessage";
            // CommandType.Text marks InsertString and UpdateString as SQL batches, not stored
            // procedure names. The multi-statement insert batch depends on this.
            CmdType = CommandType.Text;

            // This is the first of two SaveData calls. It runs with the SeClaimMessage values set
            // above, on the caller's connection and transaction, so both saves share that
            // transaction.
            SaveData(ref sqlConn, ref sqlTransaction, dsToSave, System.Data.UpdateRowSource.Both, System.Data.UpdateRowSource.Both, System.Data.UpdateRowSource.None);

            // Clears the shared arrays before the second table is configured, so nothing built for
            // SeClaimMessage is left over when SaveData next reads these fields.
            insertParams = null;
            updateParams = null;

            // The treatment-line parameter set has 18 entries, indexes 0 to 17, bound by name to
            // the SeClaimMessageTreatments table in dsToSave.
            insertParams = new SqlParameter[18];
            // The key of a treatment line is declared but not referenced by the INSERT text, for
            // the same reason as the claim message key: the database assigns it.
            insertParams[0] = new SqlParameter("@SeClaimMessageTreatmentsID", SqlDbType.Int, 4, "SeClaimMessageTreatmentsID");
            // Links each treatment line to its claim message. It is read from the row at the time
            // of the second SaveData call, so the value must already be the database key of the
            // parent SeClaimMessage row. That is why the claim messages are saved first.
            insertParams[1] = new SqlParameter("@SeClaimMessage_ID", SqlDbType.Int, 4, "SeClaimMessage_ID");
            insertParams[2] = new SqlParameter("@ValidationResult", SqlDbType.VarChar, 2, "ValidationResult");
            insertParams[3] = new SqlParameter("@ValidationResultComment", SqlDbType.VarChar, 500, "ValidationResultComment");
            insertParams[4] = new SqlParameter("@ItemID", SqlDbType.Int, 4, "ItemID");
            insertParams[5] = new SqlParameter("@DiagnosisCode", SqlDbType.VarChar, 5, "DiagnosisCode");
            insertParams[6] = new SqlParameter("@TreatmentCode", SqlDbType.VarChar, 5, "TreatmentCode");
            insertParams[7] = new SqlParameter("@AlternateTreatmentCode", SqlDbType.VarChar, 5, "AlternateTreatmentCode");
            insertParams[8] = new SqlParameter("@Tooth", SqlDbType.VarChar, 2, "Tooth");
            insertParams[9] = new SqlParameter("@Position", SqlDbType.VarChar, 2, "Position");
            insertParams[10] = new SqlParameter("@TreatmentDate", SqlDbType.SmallDateTime, 4, "TreatmentDate");
            insertParams[11] = new SqlParameter("@Price", SqlDbType.Decimal, 9, "Price");
            insertParams[12] = new SqlParameter("@Record_ID", SqlDbType.Int, 4, "Record_ID");
            insertParams[13] = new SqlParameter("@PreAssessmentPlannedRecord_ID", SqlDbType.Int, 4, "PreAssessmentPlannedRecord_ID");
            insertParams[14] = new SqlParameter("@SubmitResult", SqlDbType.VarChar, 2, "SubmitResult");
            insertParams[15] = new SqlParameter("@SubmitResultComment", SqlDbType.VarChar, 500, "SubmitResultComment");
            insertParams[16] = new SqlParameter("@PlannedTreatmentDate", SqlDbType.SmallDateTime, 4, "PlannedTreatmentDate");
            // SubsidyType is the last treatment column. The insert and update arrays and both SQL
            // strings must be kept in step when columns are added here.
            insertParams[17] = new SqlParameter("@SubsidyType", SqlDbType.Int, 4, "SubsidyType");

            // The update set is the same 18 entries as the insert set. Unlike the insert, it uses
            // @SeClaimMessageTreatmentsID in the WHERE clause.
            updateParams = new SqlParameter[18];
            updateParams[0] = new SqlParameter("@SeClaimMessageTreatmentsID", SqlDbType.Int, 4, "SeClaimMessageTreatmentsID");
            updateParams[1] = new SqlParameter("@SeClaimMessage_ID", SqlDbType.Int, 4, "SeClaimMessage_ID");
            updateParams[2] = new SqlParameter("@ValidationResult", SqlDbType.VarChar, 2, "ValidationResult");
            updateParams[3] = new SqlParameter("@ValidationResultComment", SqlDbType.VarChar, 500, "ValidationResultComment");
            updateParams[4] = new SqlParameter("@ItemID", SqlDbType.Int, 4, "ItemID");
            updateParams[5] = new SqlParameter("@DiagnosisCode", SqlDbType.VarChar, 5, "DiagnosisCode");
            updateParams[6] = new SqlParameter("@TreatmentCode", SqlDbType.VarChar, 5, "TreatmentCode");
            updateParams[7] = new SqlParameter("@AlternateTreatmentCode", SqlDbType.VarChar, 5, "AlternateTreatmentCode");
            updateParams[8] = new SqlParameter("@Tooth", SqlDbType.VarChar, 2, "Tooth");
            updateParams[9] = new SqlParameter("@Position", SqlDbType.VarChar, 2, "Position");
            updateParams[10] = new SqlParameter("@TreatmentDate", SqlDbType.SmallDateTime, 4, "TreatmentDate");
            updateParams[11] = new SqlParameter("@Price", SqlDbType.Decimal, 9, "Price");
            updateParams[12] = new SqlParameter("@Record_ID", SqlDbType.Int, 4, "Record_ID");
            updateParams[13] = new SqlParameter("@PreAssessmentPlannedRecord_ID", SqlDbType.Int, 4, "PreAssessmentPlannedRecord_ID");
            updateParams[14] = new SqlParameter("@SubmitResult", SqlDbType.VarChar, 2, "SubmitResult");
            updateParams[15] = new SqlParameter("@SubmitResultComment", SqlDbType.VarChar, 500, "SubmitResultComment");
            updateParams[16] = new SqlParameter("@PlannedTreatmentDate", SqlDbType.SmallDateTime, 4, "PlannedTreatmentDate");
            updateParams[17] = new SqlParameter("@SubsidyType", SqlDbType.Int, 4, "SubsidyType");

            // As with the claim message INSERT, the column list and the VALUES list must keep the
            // same order. There are 17 columns here because the key is not inserted.
            InsertString = "INSERT INTO SeClaimMessageTreatments ([SeClaimMessage_ID],[ValidationResult],[ValidationResultComment],[ItemID],[DiagnosisCode], ";
            InsertString += "[TreatmentCode],[AlternateTreatmentCode],[Tooth],[Position],[TreatmentDate],[Price],[Record_ID], PreAssessmentPlannedRecord_ID,[SubmitResult],[SubmitResultComment], PlannedTreatmentDate, SubsidyType) ";
            InsertString += "VALUES (@SeClaimMessage_ID,@ValidationResult,@ValidationResultComment,@ItemID,@DiagnosisCode,@TreatmentCode,@AlternateTreatmentCode, ";
            InsertString += "@Tooth,@Position,@TreatmentDate,@Price,@Record_ID, @PreAssessmentPlannedRecord_ID,@SubmitResult,@SubmitResultComment, @PlannedTreatmentDate, @SubsidyType) \n";
            // The new treatment row is read back joined to Journal on Record_ID and returns FKHon2
            // under the name ReferencePrice. A LEFT JOIN is used so the row is still returned when
            // no Journal entry matches; for example, a Record_ID of NULL gives a null
            // ReferencePrice. Like the header batch, it finds the row through @@identity.
            InsertString += "SELECT *, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessageTreatmentsID = @@identity ";

            // The UPDATE writes every treatment column, including SeClaimMessage_ID, so changing
            // that column in the DataRow moves the line to another claim message.
            UpdateString = "UPDATE SeClaimMessageTreatments SET SeClaimMessage_ID = @SeClaimMessage_ID,ValidationResult = @ValidationResult, ";
            UpdateString += "ValidationResultComment = @ValidationResultComment,ItemID = @ItemID,DiagnosisCode = @DiagnosisCode,TreatmentCode = @TreatmentCode,AlternateTreatmentCode = @AlternateTreatmentCode, ";
            UpdateString += "Tooth = @Tooth,Position = @Position,TreatmentDate = @TreatmentDate,Price = @Price,Record_ID = @Record_ID, PreAssessmentPlannedRecord_ID = @PreAssessmentPlannedRecord_ID,SubmitResult = @SubmitResult,SubmitResultComment = @SubmitResultComment, PlannedTreatmentDate = @PlannedTreatmentDate, SubsidyType = @SubsidyType ";
            // Matches exactly one treatment line by its key. Unlike the insert, the UPDATE batch
            // selects nothing back, so no Journal columns are refreshed after an update.
            UpdateString += "WHERE SeClaimMessageTreatmentsID = @SeClaimMessageTreatmentsID ";
            // Again no delete SQL is given, matching the None passed for the third UpdateRowSource
            // below.
            DeleteString = "";

            //Now Set the other important fields and use the build in SaveData Method
            SourceTable = "SeClaimMessageTreatments";
            CmdType = CommandType.Text;

            // This second SaveData call runs with the treatment-line settings, on the same
            // connection and transaction as the first. A failure here happens after the claim
            // messages were written in that transaction, and the caller decides whether the work
            // is committed.
            SaveData(ref sqlConn, ref sqlTransaction, dsToSave, System.Data.UpdateRowSource.Both, System.Data.UpdateRowSource.Both, System.Data.UpdateRowSource.None);

            // Returns the same DataSet instance that was passed in, not a copy. Rows read back
            // from the insert batches are the values the caller sees.
            return dsToSave;
        }
    }
}
