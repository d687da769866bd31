/*
 * Writes one DataSet's claim messages and their treatment lines to the SeClaimMessage and
 * SeClaimMessageTreatments tables inside the caller's transaction. The shared modifier settings
 * (parameter arrays, SQL strings, source table, command type) are filled for one table, handed to
 * the inherited SaveData, then replaced for the next table. Header rows are saved before treatment
 * rows, and the same connection, transaction and DataSet are used for both passes. Neither SQL
 * string deletes anything, and nothing here commits or rolls back.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Dental {

    public partial class TandenModifier : OPUS.DataAccess.General.OPUSModifier {

        /// <summary>
        /// Saves the headers and then their treatments, returning the same DataSet instance the
        /// caller passed, so rows touched by SaveData are read back in place. Because both saves
        /// run on the caller's connection and transaction, a failure in the treatment pass leaves
        /// the header writes waiting on the caller's commit or rollback, not undone here. Being
        /// virtual, a subclass can replace the whole sequence.
        /// </summary>
        public virtual DataSet SaveSEClaimMessage_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet dsToSave) {
            // Each SqlParameter binds by name to a SQL placeholder and by its last argument to a
            // DataTable column, so every source column named here must exist in the SeClaimMessage
            // table of the DataSet with the same spelling.
            insertParams = new System.Data.SqlClient.SqlParameter[43];
            // The insert text never mentions @SeClaimMessageID, because the database assigns the
            // key; the update uses it only in its WHERE clause to pick the row.
            insertParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");
            insertParams[1] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            insertParams[2] = new SqlParameter("@Validated", SqlDbType.Bit, 1, "Validated");
            insertParams[3] = new SqlParameter("@ClinicID", SqlDbType.Int, 4, "ClinicID");
            // For VarChar parameters the size caps how many characters are sent, so a ClaimID
            // longer than 50 characters is cut at 50 rather than rejected.
            insertParams[4] = new SqlParameter("@ClaimID", SqlDbType.VarChar, 50, "ClaimID");
            // UniqueIdentifier means the RequestID column must hold a Guid (or DBNull), not a
            // string.
            insertParams[5] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
            insertParams[6] = new SqlParameter("@PatientID", SqlDbType.VarChar, 25, "PatientID");
            insertParams[7] = new SqlParameter("@HighCostResetFlag", SqlDbType.Bit, 1, "HighCostResetFlag");
            insertParams[8] = new SqlParameter("@ProviderSocialInsuranceNo", SqlDbType.VarChar, 12, "ProviderSocialInsuranceNo");
            insertParams[9] = new SqlParameter("@ATBUsageCount", SqlDbType.Int, 4, "ATBUsageCount");
            insertParams[10] = new SqlParameter("@ATBAmount", SqlDbType.Decimal, 9, "ATBAmount");
            insertParams[11] = new SqlParameter("@TeethCount", SqlDbType.Int, 4, "TeethCount");
            insertParams[12] = new SqlParameter("@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount");
            // TinyInt holds only 0 to 255, so a Submitted value such as 300 or -1 fails when the
            // command runs instead of being stored.
            insertParams[13] = new SqlParameter("@Submitted", SqlDbType.TinyInt, 4, "Submitted");
            insertParams[14] = new SqlParameter("@FKResponse", SqlDbType.TinyInt, 4, "FKResponse");
            insertParams[15] = new SqlParameter("@FKResponseMessage", SqlDbType.VarChar, 100, "FKResponseMessage");
            // SmallDateTime keeps minute precision and covers 1900-01-01 to 2079-06-06; a date
            // outside that span fails, and seconds are rounded to the nearest minute.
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
            insertParams[39] = new SqlParameter("@FKResponseCommentary", SqlDbType.VarChar, 2000, "FKResponseCommentary");
            // SmallInt limits ATBUsageCountVersion to -32768 through 32767.
            insertParams[40] = new SqlParameter("@ATBUsageCountVersion", SqlDbType.SmallInt, 2, "ATBUsageCountVersion");
            insertParams[41] = new SqlParameter("@TreatmentPerformed", SqlDbType.TinyInt, 4, "TreatmentPerformed");
            insertParams[42] = new SqlParameter("@ProviderRole", SqlDbType.TinyInt, 4, "ProviderRole");

            // The update set mirrors the insert set entry for entry, with the same names, types,
            // sizes and source columns.
            updateParams = new System.Data.SqlClient.SqlParameter[43];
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
            updateParams[39] = new SqlParameter("@FKResponseCommentary", SqlDbType.VarChar, 2000, "FKResponseCommentary");
            updateParams[40] = new SqlParameter("@ATBUsageCountVersion", SqlDbType.SmallInt, 2, "ATBUsageCountVersion");
            updateParams[41] = new SqlParameter("@TreatmentPerformed", SqlDbType.TinyInt, 4, "TreatmentPerformed");
            updateParams[42] = new SqlParameter("@ProviderRole", SqlDbType.TinyInt, 4, "ProviderRole");

            // Column list for the new header; SeClaimMessageID is absent because the database
            // generates it.
            InsertString = "INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount],[ATBAmount],[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage], ";
            InsertString += "[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[OpusClaimAmountResult],[PreAssessmentClaimStatus],[Notes],[LateReason],[LastTreatmentdate],[OriginalClaimID],[CorrectionAuto],[CorrectionFKDR_ID],[CorrectionPATDR_ID], ";
            InsertString += "[CorrectionAmount],[ClaimType],[PaymentResponseMessage_ID],[PaymentSpecificationNo],[CorrectionType],[STBAmount], [STBCause], [PreAssessmentReason], [FKResponseCommentary], ATBUsageCountVersion, MunicipalAmount, TreatmentPerformed, ProviderRole) ";
            InsertString += "VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@ATBAmount,@TeethCount,@UntreatedTeethCount, ";
            // getDate() fills CreatedDate with the server's current time on insert, so whatever
            // CreatedDate the row holds is ignored when it is first written, though the update
            // later writes the row's value.
            InsertString += "@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@OpusClaimAmountResult,@PreAssessmentClaimStatus,@Notes,@LateReason,@LastTreatmentdate,@OriginalClaimID,@CorrectionAuto,@CorrectionFKDR_ID,@CorrectionPATDR_ID, ";
            // MunicipalAmount is written as the literal 0 on every insert and has no parameter, so
            // no value from the DataSet reaches that column.
            InsertString += "@CorrectionAmount,@ClaimType,@PaymentResponseMessage_ID,@PaymentSpecificationNo,@CorrectionType, @STBAmount, @STBCause, @PreAssessmentReason, @FKResponseCommentary, @ATBUsageCountVersion, 0, @TreatmentPerformed, @ProviderRole) \n";
            // Reads the freshly inserted header back by the identity just generated in this
            // session; with UpdateRowSource.Both that row is copied into the DataRow, which is how
            // the new SeClaimMessageID and the server-set CreatedDate reach the DataSet.
            InsertString += "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ";
            // Update overwrites every listed column from the row, including CreatedDate, so the
            // stored creation time is whatever the DataRow currently holds.
            UpdateString = "UPDATE SeClaimMessage SET PatientActor_ID = @PatientActor_ID,Validated = @Validated,ClinicID = @ClinicID,ClaimID = @ClaimID,PatientID = @PatientID, HighCostResetFlag = @HighCostResetFlag,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,ATBUsageCount = @ATBUsageCount, ATBAmount=@ATBAmount, TeethCount = @TeethCount, ";
            UpdateString += "UntreatedTeethCount = @UntreatedTeethCount,Submitted = @Submitted,FKResponse = @FKResponse,FKResponseMessage = @FKResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,FKResponseDate = @FKResponseDate, SubmittedDate = @SubmittedDate,ClaimAmount = @ClaimAmount,ClaimAmountResult = @ClaimAmountResult,OpusClaimAmountResult = @OpusClaimAmountResult,RequestID = @RequestID, ";
            UpdateString += "PreAssessmentClaimStatus = @PreAssessmentClaimStatus, Notes = @Notes,LateReason = @LateReason, LastTreatmentdate = @LastTreatmentdate, OriginalClaimID = @OriginalClaimID,CorrectionAuto = @CorrectionAuto, CorrectionFKDR_ID = @CorrectionFKDR_ID, CorrectionPATDR_ID = @CorrectionPATDR_ID, CorrectionAmount = @CorrectionAmount, ClaimType = @ClaimType, ";
            // MunicipalAmount is reset to 0 on every update as well, whatever it held before.
            UpdateString += "PaymentResponseMessage_ID=@PaymentResponseMessage_ID,PaymentSpecificationNo=@PaymentSpecificationNo,CorrectionType=@CorrectionType, STBAmount=@STBAmount, STBCause=@STBCause, PreAssessmentReason=@PreAssessmentReason, FKResponseCommentary=@FKResponseCommentary, ATBUsageCountVersion=@ATBUsageCountVersion, MunicipalAmount=0, TreatmentPerformed = @TreatmentPerformed, ProviderRole = @ProviderRole ";
            // Only the row whose key equals the DataRow's SeClaimMessageID is changed.
            UpdateString += "WHERE SeClaimMessageID = @SeClaimMessageID";
            // No delete SQL is supplied for the header table.
            DeleteString = "";
            // SourceTable names the DataTable within dsToSave that SaveData works on, so only rows
            // of SeClaimMessage are touched in this pass.
            SourceTable = "SeClaimMessage";
            CmdType = System.Data.CommandType.Text;

            // First pass: headers. UpdateRowSource.Both asks ADO.NET to copy output parameters and
            // the first returned row back into each DataRow, which is what lets the post-insert
            // SELECT refresh the row; None, given with the empty delete text, maps nothing back.
            SaveData(ref sqlConn, ref sqlTransaction, dsToSave,
            UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);

            // The shared fields hold settings for one table at a time, so the header arrays are
            // dropped before the treatment arrays take their place.
            insertParams = null;
            updateParams = null;

            // Treatment parameters bind to columns of the SeClaimMessageTreatments DataTable by
            // the names given last in each constructor.
            insertParams = new System.Data.SqlClient.SqlParameter[18];
            insertParams[0] = new SqlParameter("@SeClaimMessageTreatmentsID", SqlDbType.Int, 4, "SeClaimMessageTreatmentsID");
            // @SeClaimMessage_ID is taken straight from each treatment row, so by the time the
            // second SaveData runs that column must already hold the database key of its header.
            insertParams[1] = new SqlParameter("@SeClaimMessage_ID", SqlDbType.Int, 4, "SeClaimMessage_ID");
            // ValidationResult and SubmitResult are capped at two characters, and a longer value
            // is cut to two.
            insertParams[2] = new SqlParameter("@ValidationResult", SqlDbType.VarChar, 2, "ValidationResult");
            insertParams[3] = new SqlParameter("@ValidationResultComment", SqlDbType.VarChar, 500, "ValidationResultComment");
            insertParams[4] = new SqlParameter("@ItemID", SqlDbType.Int, 4, "ItemID");
            insertParams[5] = new SqlParameter("@DiagnosisCode", SqlDbType.VarChar, 5, "DiagnosisCode");
            insertParams[6] = new SqlParameter("@TreatmentCode", SqlDbType.VarChar, 5, "TreatmentCode");
            insertParams[7] = new SqlParameter("@AlternateTreatmentCode", SqlDbType.VarChar, 5, "AlternateTreatmentCode");
            // Tooth and Position are also two-character VarChar values; DiagnosisCode,
            // TreatmentCode and AlternateTreatmentCode allow five.
            insertParams[8] = new SqlParameter("@Tooth", SqlDbType.VarChar, 2, "Tooth");
            insertParams[9] = new SqlParameter("@Position", SqlDbType.VarChar, 2, "Position");
            insertParams[10] = new SqlParameter("@TreatmentDate", SqlDbType.SmallDateTime, 4, "TreatmentDate");
            // Price is sent as Decimal; as with the header amounts, no precision or scale is set
            // on the parameter here.
            insertParams[11] = new SqlParameter("@Price", SqlDbType.Decimal, 9, "Price");
            insertParams[12] = new SqlParameter("@Record_ID", SqlDbType.Int, 4, "Record_ID");
            insertParams[13] = new SqlParameter("@PreAssessmentPlannedRecord_ID", SqlDbType.Int, 4, "PreAssessmentPlannedRecord_ID");
            insertParams[14] = new SqlParameter("@SubmitResult", SqlDbType.VarChar, 2, "SubmitResult");
            insertParams[15] = new SqlParameter("@SubmitResultComment", SqlDbType.VarChar, 500, "SubmitResultComment");
            // PlannedTreatmentDate shares the SmallDateTime range and minute rounding of the other
            // date fields.
            insertParams[16] = new SqlParameter("@PlannedTreatmentDate", SqlDbType.SmallDateTime, 4, "PlannedTreatmentDate");
            insertParams[17] = new SqlParameter("@SubsidyType", SqlDbType.Int, 4, "SubsidyType");

            updateParams = new System.Data.SqlClient.SqlParameter[18];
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

            // The treatment key SeClaimMessageTreatmentsID is left out of the column list so the
            // database generates it.
            InsertString = "INSERT INTO SeClaimMessageTreatments ([SeClaimMessage_ID],[ValidationResult],[ValidationResultComment],[ItemID],[DiagnosisCode], ";
            InsertString += "[TreatmentCode],[AlternateTreatmentCode],[Tooth],[Position],[TreatmentDate],[Price],[Record_ID], PreAssessmentPlannedRecord_ID,[SubmitResult],[SubmitResultComment], PlannedTreatmentDate, SubsidyType) ";
            InsertString += "VALUES (@SeClaimMessage_ID,@ValidationResult,@ValidationResultComment,@ItemID,@DiagnosisCode,@TreatmentCode,@AlternateTreatmentCode, ";
            InsertString += "@Tooth,@Position,@TreatmentDate,@Price,@Record_ID, @PreAssessmentPlannedRecord_ID,@SubmitResult,@SubmitResultComment, @PlannedTreatmentDate, @SubsidyType) \n";
            // Reads the new treatment back by identity and joins Journal on Record_ID to add its
            // FKHon2 value as ReferencePrice; the LEFT JOIN still returns the treatment when
            // Record_ID matches no Journal.ID (or is null), with ReferencePrice and the other
            // Journal columns null. SELECT * also brings back every Journal column alongside the
            // treatment columns.
            InsertString += "SELECT *, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessageTreatmentsID = @@identity ";

            // Update rewrites every treatment column from the row, including the link to its
            // header, so moving a treatment to another message only takes a changed
            // SeClaimMessage_ID.
            UpdateString = "UPDATE SeClaimMessageTreatments SET SeClaimMessage_ID = @SeClaimMessage_ID,ValidationResult = @ValidationResult, ";
            UpdateString += "ValidationResultComment = @ValidationResultComment,ItemID = @ItemID,DiagnosisCode = @DiagnosisCode,TreatmentCode = @TreatmentCode,AlternateTreatmentCode = @AlternateTreatmentCode, ";
            UpdateString += "Tooth = @Tooth,Position = @Position,TreatmentDate = @TreatmentDate,Price = @Price,Record_ID = @Record_ID, PreAssessmentPlannedRecord_ID = @PreAssessmentPlannedRecord_ID,SubmitResult = @SubmitResult,SubmitResultComment = @SubmitResultComment, PlannedTreatmentDate = @PlannedTreatmentDate, SubsidyType = @SubsidyType ";
            // The treatment row is chosen by its own key; unlike the insert, the update reads
            // nothing back, so ReferencePrice is not refreshed by an update.
            UpdateString += "WHERE SeClaimMessageTreatmentsID = @SeClaimMessageTreatmentsID ";

            // As with the headers, no delete SQL is supplied for treatment rows.
            DeleteString = "";
            // Switches SaveData to the SeClaimMessageTreatments DataTable of the same DataSet.
            SourceTable = "SeClaimMessageTreatments";
            // Both passes run their SQL as plain text commands rather than stored procedures.
            CmdType = System.Data.CommandType.Text;

            // Second pass: treatments, on the same connection and transaction as the headers, with
            // the same read-back settings so each inserted treatment receives its key and
            // ReferencePrice.
            SaveData(ref sqlConn, ref sqlTransaction, dsToSave,
                UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);

            // The returned object is dsToSave itself, now carrying the keys and values read back
            // from the database for inserted rows.
            return dsToSave;
        }
    }
}
