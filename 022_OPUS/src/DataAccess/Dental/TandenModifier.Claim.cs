/*
 * Saves a claim header table and its treatment lines from one DataSet, inside the caller's
 * connection and transaction. The method runs the same setup twice: it fills the inherited
 * parameter arrays, the SQL strings, the source table name and the command type, then calls
 * SaveData, which works from those shared members. The header table, SeClaimMessage, is saved
 * first and SeClaimMessageTreatments second. Both passes use the same connection and transaction,
 * so the caller's commit or rollback covers both tables.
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
        /// Both tables are written through the same ref connection and transaction. The caller owns
        /// opening, committing and rolling back. Each treatment row's SeClaimMessage_ID column must
        /// already hold its header's ID when the second save runs, because the treatment INSERT
        /// takes that value straight from the row.
        /// </summary>
        public virtual DataSet SaveSEClaimMessage_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet dsToSave)
        {

            // Each SqlParameter binds a named SQL placeholder to the DataRow column of the same
            // name, so the adapter fills it per row. The array length must match the number of
            // entries assigned, or a slot is left null.
            insertParams = new SqlParameter[36];
            insertParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");
            // For VarChar parameters the size given here is the length sent to the server. For
            // example, a string longer than 12 characters in ProviderSocialInsuranceNo is cut to
            // 12 characters before it reaches the column.
            insertParams[1] = new SqlParameter("@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID");
            insertParams[2] = new SqlParameter("@Validated", SqlDbType.Bit, 1, "Validated");
            insertParams[3] = new SqlParameter("@ClinicID", SqlDbType.Int, 4, "ClinicID");
            insertParams[4] = new SqlParameter("@ClaimID", SqlDbType.VarChar, 50, "ClaimID");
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
            // SmallDateTime values are stored by SQL Server to the minute, so seconds on these
            // dates are not kept. Dates outside that type's range fail on the server rather than
            // being clamped.
            insertParams[16] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            insertParams[17] = new SqlParameter("@ValidatedDate", SqlDbType.SmallDateTime, 4, "ValidatedDate");
            insertParams[18] = new SqlParameter("@FKResponseDate", SqlDbType.SmallDateTime, 4, "FKResponseDate");
            insertParams[19] = new SqlParameter("@SubmittedDate", SqlDbType.SmallDateTime, 4, "SubmittedDate");
            insertParams[20] = new SqlParameter("@ClaimAmount", SqlDbType.Decimal, 9, "ClaimAmount");
            insertParams[21] = new SqlParameter("@ClaimAmountResult", SqlDbType.Decimal, 9, "ClaimAmountResult");
            insertParams[22] = new SqlParameter("@RallavikClaimAmountResult", SqlDbType.Decimal, 9, "RallavikClaimAmountResult");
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

            // The update set mirrors the insert set one for one. It is kept as a separate array so
            // insert and update commands each get their own parameter objects bound to the same
            // columns.
            updateParams = new SqlParameter[36];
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
            updateParams[22] = new SqlParameter("@RallavikClaimAmountResult", SqlDbType.Decimal, 9, "RallavikClaimAmountResult");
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

            // SeClaimMessageID is left out of the column list, so the server assigns the key on
            // insert.
            InsertString = "INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount],[ATBAmount],[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage], ";
            InsertString += "[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[RallavikClaimAmountResult],[PreAssessmentClaimStatus],[Notes],[LateReason],[LastTreatmentdate],[OriginalClaimID],[CorrectionAuto],[CorrectionFKDR_ID],[CorrectionPATDR_ID],[CorrectionAmount],[ClaimType],[PaymentResponseMessage_ID],[PaymentSpecificationNo],[CorrectionType]) ";
            InsertString += "VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@ATBAmount,@TeethCount,@UntreatedTeethCount, ";
            // CreatedDate is filled by getDate() on the server instead of @CreatedDate, so a new
            // row's creation time comes from the database clock whatever the DataRow holds. The
            // UPDATE text, by contrast, writes @CreatedDate from the row.
            InsertString += "@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@RallavikClaimAmountResult,@PreAssessmentClaimStatus,@Notes,@LateReason,@LastTreatmentdate,@OriginalClaimID,@CorrectionAuto,@CorrectionFKDR_ID,@CorrectionPATDR_ID,@CorrectionAmount,@ClaimType,@PaymentResponseMessage_ID,@PaymentSpecificationNo,@CorrectionType) \n";
            // This SELECT returns the inserted row by its new identity value. With
            // UpdateRowSource.Both, ADO.NET copies that first returned row back into the DataRow,
            // so the row gains its server-assigned SeClaimMessageID and CreatedDate.
            InsertString += "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ";

            // The SET list covers every column except the key, so an update overwrites all of them
            // with the DataRow's current values. A column left null in the row becomes NULL in the
            // table.
            UpdateString = "UPDATE SeClaimMessage SET PatientActor_ID = @PatientActor_ID,Validated = @Validated,ClinicID = @ClinicID,ClaimID = @ClaimID,PatientID = @PatientID, HighCostResetFlag = @HighCostResetFlag,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,ATBUsageCount = @ATBUsageCount, ATBAmount=@ATBAmount, TeethCount = @TeethCount, ";
            UpdateString += "UntreatedTeethCount = @UntreatedTeethCount,Submitted = @Submitted,FKResponse = @FKResponse,FKResponseMessage = @FKResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,FKResponseDate = @FKResponseDate, SubmittedDate = @SubmittedDate,ClaimAmount = @ClaimAmount,ClaimAmountResult = @ClaimAmountResult,RallavikClaimAmountResult = @RallavikClaimAmountResult,RequestID = @RequestID, ";
            UpdateString += "PreAssessmentClaimStatus = @PreAssessmentClaimStatus, Notes = @Notes,LateReason = @LateReason, LastTreatmentdate = @LastTreatmentdate, OriginalClaimID = @OriginalClaimID,CorrectionAuto = @CorrectionAuto, CorrectionFKDR_ID = @CorrectionFKDR_ID, CorrectionPATDR_ID = @CorrectionPATDR_ID, CorrectionAmount = @CorrectionAmount, ClaimType = @ClaimType,PaymentResponseMessage_ID=@PaymentResponseMessage_ID,PaymentSpecificationNo=@PaymentSpecificationNo,CorrectionType=@CorrectionType ";
            // The row is matched on its key alone. If no row has that ID, the UPDATE affects
            // nothing.
            UpdateString += "WHERE SeClaimMessageID = @SeClaimMessageID";

            // No delete statement is supplied for either table, and the delete row source passed
            // to SaveData below is None.
            DeleteString = "";
            // SourceTable names the DataTable in dsToSave that SaveData works on. It must match
            // the table name in the DataSet exactly for this pass to find its rows.
            SourceTable = "SeClaimMessage";
            CmdType = CommandType.Text;
            // UpdateRowSource.Both is passed twice and None once, matching the two statements that
            // return a row and the empty delete text.
            SaveData(ref sqlConn, ref sqlTransaction, dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);


            // The header's parameter arrays are dropped before the treatment arrays are built.
            // This way no header parameter object can carry into the second SaveData call through
            // the shared fields.
            insertParams = null;
            updateParams = null;


            // The treatment pass repeats the same pattern with seventeen parameters. Index 0 is
            // the treatment key and index 1 is the link to the header row.
            insertParams = new SqlParameter[17];
            insertParams[0] = new SqlParameter("@SeClaimMessageTreatmentsID", SqlDbType.Int, 4, "SeClaimMessageTreatmentsID");
            // SeClaimMessage_ID is read from the treatment row itself, which is why the header
            // pass must run first. That pass writes each header's new ID into its own row; the
            // treatment rows still need to hold that ID when this pass runs.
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


            // The treatment update set mirrors the insert set entry for entry, as in the header
            // pass.
            updateParams = new SqlParameter[17];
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

            // As with the header, the identity column SeClaimMessageTreatmentsID is not inserted,
            // so the server assigns it.
            InsertString = "INSERT INTO SeClaimMessageTreatments ([SeClaimMessage_ID],[ValidationResult],[ValidationResultComment],[ItemID],[DiagnosisCode], ";
            InsertString += "[TreatmentCode],[AlternateTreatmentCode],[Tooth],[Position],[TreatmentDate],[Price],[Record_ID], PreAssessmentPlannedRecord_ID,[SubmitResult],[SubmitResultComment], PlannedTreatmentDate) ";
            InsertString += "VALUES (@SeClaimMessage_ID,@ValidationResult,@ValidationResultComment,@ItemID,@DiagnosisCode,@TreatmentCode,@AlternateTreatmentCode, ";
            InsertString += "@Tooth,@Position,@TreatmentDate,@Price,@Record_ID, @PreAssessmentPlannedRecord_ID,@SubmitResult,@SubmitResultComment, @PlannedTreatmentDate) \n";
            // The returned row joins Journal on Record_ID and adds Journal's FKHon2 as
            // ReferencePrice. Because the join is a LEFT JOIN, a treatment whose Record_ID matches
            // no Journal.ID still comes back, with ReferencePrice and the other Journal columns
            // null. Since SELECT * spans both tables, the refreshed row may hold Journal columns
            // as well as the treatment columns.
            InsertString += "SELECT *, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessageTreatmentsID = @@identity ";

            // Every non-key column, including SeClaimMessage_ID, is rewritten from the row.
            // Changing that column in the DataSet therefore moves the treatment to another header
            // on save.
            UpdateString = "UPDATE SeClaimMessageTreatments SET SeClaimMessage_ID = @SeClaimMessage_ID,ValidationResult = @ValidationResult, ";
            UpdateString += "ValidationResultComment = @ValidationResultComment,ItemID = @ItemID,DiagnosisCode = @DiagnosisCode,TreatmentCode = @TreatmentCode,AlternateTreatmentCode = @AlternateTreatmentCode, ";
            UpdateString += "Tooth = @Tooth,Position = @Position,TreatmentDate = @TreatmentDate,Price = @Price,Record_ID = @Record_ID, PreAssessmentPlannedRecord_ID = @PreAssessmentPlannedRecord_ID,SubmitResult = @SubmitResult,SubmitResultComment = @SubmitResultComment, PlannedTreatmentDate = @PlannedTreatmentDate ";
            UpdateString += "WHERE SeClaimMessageTreatmentsID = @SeClaimMessageTreatmentsID ";

            // The delete text is again empty, the same as in the header pass.
            DeleteString = "";
            SourceTable = "SeClaimMessageTreatments";
            CmdType = CommandType.Text;
            // This second SaveData call reuses the connection and transaction from the header
            // pass. If it throws, the header rows already written in that transaction stay
            // uncommitted until the caller rolls back or commits.
            SaveData(ref sqlConn, ref sqlTransaction, dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);

            // The same DataSet instance that came in is returned. The caller sees whatever the two
            // saves wrote back into its rows, such as new identity values and the ReferencePrice
            // column.
            return dsToSave;
        }
    }
}
