/*
 * Saves edited DataSet rows back to SQL Server for two areas: diagnosis codes linked to a
 * predefined dental contract, and claim messages with their treatment lines. Each method fills
 * instance fields with parameter arrays and INSERT, UPDATE and DELETE text, names the source
 * table, sets the command type and then calls SaveData. Because these fields live on the instance,
 * every pass sets all of them again just before its SaveData call, so nothing from an earlier pass
 * is left in place. The claim method runs two such passes on a connection and transaction supplied
 * by the caller, header table first and treatment lines second, and returns the DataSet it was
 * given. Insert texts end with a SELECT that reads the new row back so keys and server-set values
 * reach the DataRow.
 */
#pragma warning disable 1591

namespace OPUS.DataAccess.Dental
{
    
    
    public partial class TandenModifier : General.OPUSModifier
    {
        
        /// <summary>
        /// Writes the pending rows of the SePreDefDentalContractDiagnosis table in updatedDataSet
        /// through the class's own connection, since no connection or transaction is passed in. It
        /// returns the same DataSet object, so rows refreshed by the trailing SELECTs can be read
        /// from either the argument or the return value.
        /// </summary>
        public virtual System.Data.DataSet UpdateSePreDefDentalContractDiagnosis_V3(System.Data.DataSet updatedDataSet)
        {
            
            // Each parameter uses the four-argument SqlParameter form: name, SQL type, size, and
            // source column. The source column is the DataRow column whose value is bound for each
            // row, so these names must match the DataSet columns exactly. The key column is left
            // out of the insert set because the database assigns it.
            insertParams = new System.Data.SqlClient.SqlParameter[2];
            insertParams[0] = new System.Data.SqlClient.SqlParameter("@SePreDefDentalContract_ID", System.Data.SqlDbType.Int, 4, "SePreDefDentalContract_ID");
            // For a VarChar parameter the size is the most characters sent. A code of five
            // characters such as "K02.1" goes through whole, while a longer one would not reach
            // the server intact.
            insertParams[1] = new System.Data.SqlClient.SqlParameter("@DiagnosisCode", System.Data.SqlDbType.VarChar, 5, "DiagnosisCode");
            
            // The update set carries the key, used in the WHERE clause, together with the contract
            // link and the code. Only DiagnosisCode is written by the UPDATE text below, so the
            // contract link of an existing row stays as stored.
            updateParams = new System.Data.SqlClient.SqlParameter[3];
            updateParams[0] = new System.Data.SqlClient.SqlParameter("@SePreDefDentalContractDiagnosisID", System.Data.SqlDbType.Int, 4, "SePreDefDentalContractDiagnosisID");
            updateParams[1] = new System.Data.SqlClient.SqlParameter("@SePreDefDentalContract_ID", System.Data.SqlDbType.Int, 4, "SePreDefDentalContract_ID");
            updateParams[2] = new System.Data.SqlClient.SqlParameter("@DiagnosisCode", System.Data.SqlDbType.VarChar, 5, "DiagnosisCode");
            
            // Deletes need only the key, which is why this set has just one parameter.
            deleteParams = new System.Data.SqlClient.SqlParameter[1];
            deleteParams[0] = new System.Data.SqlClient.SqlParameter("@SePreDefDentalContractDiagnosisID", System.Data.SqlDbType.Int, 4, "SePreDefDentalContractDiagnosisID");
            
            // Column order in the INSERT list matches the VALUES list, and each @name there must
            // also exist in insertParams.
            InsertString = "INSERT INTO SePreDefDentalContractDiagnosis (SePreDefDentalContract_ID, DiagnosisCode) ";
            InsertString += "VALUES (@SePreDefDentalContract_ID,@DiagnosisCode) ";
            // @@Identity holds the last identity value made in this session, so the SELECT returns
            // the row just inserted. Example: a row for contract 12 with code "K02" is inserted
            // and gets key 57; the SELECT returns row 57, and that row is copied back so the
            // DataRow's SePreDefDentalContractDiagnosisID becomes 57.
            InsertString += " SELECT * FROM SePreDefDentalContractDiagnosis WHERE SePreDefDentalContractDiagnosisID = @@Identity";
            
            // The UPDATE matches on the primary key alone, so it changes at most one row per
            // DataRow.
            UpdateString = "UPDATE SePreDefDentalContractDiagnosis SET DiagnosisCode = @DiagnosisCode ";
            UpdateString += "WHERE SePreDefDentalContractDiagnosisID = @SePreDefDentalContractDiagnosisID ";
            // Reading the row back after the UPDATE lets the DataRow take any value the database
            // holds once the change is applied.
            UpdateString += " SELECT * FROM SePreDefDentalContractDiagnosis WHERE SePreDefDentalContractDiagnosisID = @SePreDefDentalContractDiagnosisID";
            
            // T-SQL allows DELETE without FROM; the row is removed by key alone.
            DeleteString = "DELETE SePreDefDentalContractDiagnosis WHERE SePreDefDentalContractDiagnosisID = @SePreDefDentalContractDiagnosisID";
            // SourceTable names the DataTable within updatedDataSet whose rows this pass writes.
            SourceTable = "SePreDefDentalContractDiagnosis";
            
            CmdType = System.Data.CommandType.Text;
            // FirstReturnedRecord is passed twice and None once. With FirstReturnedRecord, ADO.NET
            // copies the first row a command returns into the DataRow it saved, which is why the
            // INSERT and UPDATE texts end in a SELECT; with None, nothing is copied back.
            SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
            // The caller gets back the object it passed in, not a copy.
            return updatedDataSet;
        }
        
        /// <summary>
        /// Saves claim header rows and then their treatment rows within the caller's connection and
        /// transaction, so both passes commit or roll back together under the caller's control.
        /// Both are passed by ref, so SaveData may replace either object and the caller then sees
        /// the replacement.
        /// </summary>
        public virtual System.Data.DataSet SaveSEClaimMessage_V3(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, System.Data.DataSet dsToSave)
        {
            
            // The header insert set has 41 entries and the update set below repeats the same 41,
            // one for each column of SeClaimMessage including its key. Adding a column means
            // adding it to both arrays, raising both sizes, and adding it to the INSERT column
            // list, the VALUES list and the UPDATE SET list.
            insertParams = new System.Data.SqlClient.SqlParameter[41];
            insertParams[0] = new System.Data.SqlClient.SqlParameter("@SeClaimMessageID", System.Data.SqlDbType.Int, 4, "SeClaimMessageID");
            insertParams[1] = new System.Data.SqlClient.SqlParameter("@PatientActor_ID", System.Data.SqlDbType.Int, 4, "PatientActor_ID");
            insertParams[2] = new System.Data.SqlClient.SqlParameter("@Validated", System.Data.SqlDbType.Bit, 1, "Validated");
            insertParams[3] = new System.Data.SqlClient.SqlParameter("@ClinicID", System.Data.SqlDbType.Int, 4, "ClinicID");
            insertParams[4] = new System.Data.SqlClient.SqlParameter("@ClaimID", System.Data.SqlDbType.VarChar, 50, "ClaimID");
            insertParams[5] = new System.Data.SqlClient.SqlParameter("@RequestID", System.Data.SqlDbType.UniqueIdentifier, 4, "RequestID");
            insertParams[6] = new System.Data.SqlClient.SqlParameter("@PatientID", System.Data.SqlDbType.VarChar, 25, "PatientID");
            insertParams[7] = new System.Data.SqlClient.SqlParameter("@HighCostResetFlag", System.Data.SqlDbType.Bit, 1, "HighCostResetFlag");
            insertParams[8] = new System.Data.SqlClient.SqlParameter("@ProviderSocialInsuranceNo", System.Data.SqlDbType.VarChar, 12, "ProviderSocialInsuranceNo");
            insertParams[9] = new System.Data.SqlClient.SqlParameter("@ATBUsageCount", System.Data.SqlDbType.Int, 4, "ATBUsageCount");
            insertParams[10] = new System.Data.SqlClient.SqlParameter("@ATBAmount", System.Data.SqlDbType.Decimal, 9, "ATBAmount");
            insertParams[11] = new System.Data.SqlClient.SqlParameter("@TeethCount", System.Data.SqlDbType.Int, 4, "TeethCount");
            insertParams[12] = new System.Data.SqlClient.SqlParameter("@UntreatedTeethCount", System.Data.SqlDbType.Int, 4, "UntreatedTeethCount");
            insertParams[13] = new System.Data.SqlClient.SqlParameter("@Submitted", System.Data.SqlDbType.TinyInt, 4, "Submitted");
            insertParams[14] = new System.Data.SqlClient.SqlParameter("@FKResponse", System.Data.SqlDbType.TinyInt, 4, "FKResponse");
            insertParams[15] = new System.Data.SqlClient.SqlParameter("@FKResponseMessage", System.Data.SqlDbType.VarChar, 100, "FKResponseMessage");
            // SmallDateTime keeps time only to the minute, so date values written through these
            // parameters come back rounded.
            insertParams[16] = new System.Data.SqlClient.SqlParameter("@CreatedDate", System.Data.SqlDbType.SmallDateTime, 4, "CreatedDate");
            insertParams[17] = new System.Data.SqlClient.SqlParameter("@ValidatedDate", System.Data.SqlDbType.SmallDateTime, 4, "ValidatedDate");
            insertParams[18] = new System.Data.SqlClient.SqlParameter("@FKResponseDate", System.Data.SqlDbType.SmallDateTime, 4, "FKResponseDate");
            insertParams[19] = new System.Data.SqlClient.SqlParameter("@SubmittedDate", System.Data.SqlDbType.SmallDateTime, 4, "SubmittedDate");
            insertParams[20] = new System.Data.SqlClient.SqlParameter("@ClaimAmount", System.Data.SqlDbType.Decimal, 9, "ClaimAmount");
            insertParams[21] = new System.Data.SqlClient.SqlParameter("@ClaimAmountResult", System.Data.SqlDbType.Decimal, 9, "ClaimAmountResult");
            insertParams[22] = new System.Data.SqlClient.SqlParameter("@OpusClaimAmountResult", System.Data.SqlDbType.Decimal, 9, "OpusClaimAmountResult");
            insertParams[23] = new System.Data.SqlClient.SqlParameter("@PreAssessmentClaimStatus", System.Data.SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");
            insertParams[24] = new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, 500, "Notes");
            insertParams[25] = new System.Data.SqlClient.SqlParameter("@LateReason", System.Data.SqlDbType.VarChar, 500, "LateReason");
            insertParams[26] = new System.Data.SqlClient.SqlParameter("@LastTreatmentdate", System.Data.SqlDbType.SmallDateTime, 4, "LastTreatmentdate");
            insertParams[27] = new System.Data.SqlClient.SqlParameter("@OriginalClaimID", System.Data.SqlDbType.VarChar, 50, "OriginalClaimID");
            insertParams[28] = new System.Data.SqlClient.SqlParameter("@CorrectionAuto", System.Data.SqlDbType.Bit, 1, "CorrectionAuto");
            insertParams[29] = new System.Data.SqlClient.SqlParameter("@CorrectionFKDR_ID", System.Data.SqlDbType.Int, 4, "CorrectionFKDR_ID");
            insertParams[30] = new System.Data.SqlClient.SqlParameter("@CorrectionPATDR_ID", System.Data.SqlDbType.Int, 4, "CorrectionPATDR_ID");
            insertParams[31] = new System.Data.SqlClient.SqlParameter("@CorrectionAmount", System.Data.SqlDbType.Decimal, 9, "CorrectionAmount");
            insertParams[32] = new System.Data.SqlClient.SqlParameter("@ClaimType", System.Data.SqlDbType.TinyInt, 4, "ClaimType");
            insertParams[33] = new System.Data.SqlClient.SqlParameter("@PaymentResponseMessage_ID", System.Data.SqlDbType.Int, 4, "PaymentResponseMessage_ID");
            insertParams[34] = new System.Data.SqlClient.SqlParameter("@PaymentSpecificationNo", System.Data.SqlDbType.VarChar, 30, "PaymentSpecificationNo");
            insertParams[35] = new System.Data.SqlClient.SqlParameter("@CorrectionType", System.Data.SqlDbType.TinyInt, 4, "CorrectionType");
            insertParams[36] = new System.Data.SqlClient.SqlParameter("@STBAmount", System.Data.SqlDbType.Decimal, 9, "STBAmount");
            insertParams[37] = new System.Data.SqlClient.SqlParameter("@STBCause", System.Data.SqlDbType.Int, 4, "STBCause");
            insertParams[38] = new System.Data.SqlClient.SqlParameter("@PreAssessmentReason", System.Data.SqlDbType.VarChar, 500, "PreAssessmentReason");
            insertParams[39] = new System.Data.SqlClient.SqlParameter("@FKResponseCommentary", System.Data.SqlDbType.VarChar, 500, "FKResponseCommentary");
            insertParams[40] = new System.Data.SqlClient.SqlParameter("@ATBUsageCountVersion", System.Data.SqlDbType.SmallInt, 2, "ATBUsageCountVersion");
            
            updateParams = new System.Data.SqlClient.SqlParameter[41];
            updateParams[0] = new System.Data.SqlClient.SqlParameter("@SeClaimMessageID", System.Data.SqlDbType.Int, 4, "SeClaimMessageID");
            updateParams[1] = new System.Data.SqlClient.SqlParameter("@PatientActor_ID", System.Data.SqlDbType.Int, 4, "PatientActor_ID");
            updateParams[2] = new System.Data.SqlClient.SqlParameter("@Validated", System.Data.SqlDbType.Bit, 1, "Validated");
            updateParams[3] = new System.Data.SqlClient.SqlParameter("@ClinicID", System.Data.SqlDbType.Int, 4, "ClinicID");
            updateParams[4] = new System.Data.SqlClient.SqlParameter("@ClaimID", System.Data.SqlDbType.VarChar, 50, "ClaimID");
            updateParams[5] = new System.Data.SqlClient.SqlParameter("@RequestID", System.Data.SqlDbType.UniqueIdentifier, 4, "RequestID");
            updateParams[6] = new System.Data.SqlClient.SqlParameter("@PatientID", System.Data.SqlDbType.VarChar, 25, "PatientID");
            updateParams[7] = new System.Data.SqlClient.SqlParameter("@HighCostResetFlag", System.Data.SqlDbType.Bit, 1, "HighCostResetFlag");
            updateParams[8] = new System.Data.SqlClient.SqlParameter("@ProviderSocialInsuranceNo", System.Data.SqlDbType.VarChar, 12, "ProviderSocialInsuranceNo");
            updateParams[9] = new System.Data.SqlClient.SqlParameter("@ATBUsageCount", System.Data.SqlDbType.Int, 4, "ATBUsageCount");
            updateParams[10] = new System.Data.SqlClient.SqlParameter("@ATBAmount", System.Data.SqlDbType.Decimal, 9, "ATBAmount");
            updateParams[11] = new System.Data.SqlClient.SqlParameter("@TeethCount", System.Data.SqlDbType.Int, 4, "TeethCount");
            updateParams[12] = new System.Data.SqlClient.SqlParameter("@UntreatedTeethCount", System.Data.SqlDbType.Int, 4, "UntreatedTeethCount");
            updateParams[13] = new System.Data.SqlClient.SqlParameter("@Submitted", System.Data.SqlDbType.TinyInt, 4, "Submitted");
            updateParams[14] = new System.Data.SqlClient.SqlParameter("@FKResponse", System.Data.SqlDbType.TinyInt, 4, "FKResponse");
            updateParams[15] = new System.Data.SqlClient.SqlParameter("@FKResponseMessage", System.Data.SqlDbType.VarChar, 100, "FKResponseMessage");
            updateParams[16] = new System.Data.SqlClient.SqlParameter("@CreatedDate", System.Data.SqlDbType.SmallDateTime, 4, "CreatedDate");
            updateParams[17] = new System.Data.SqlClient.SqlParameter("@ValidatedDate", System.Data.SqlDbType.SmallDateTime, 4, "ValidatedDate");
            updateParams[18] = new System.Data.SqlClient.SqlParameter("@FKResponseDate", System.Data.SqlDbType.SmallDateTime, 4, "FKResponseDate");
            updateParams[19] = new System.Data.SqlClient.SqlParameter("@SubmittedDate", System.Data.SqlDbType.SmallDateTime, 4, "SubmittedDate");
            updateParams[20] = new System.Data.SqlClient.SqlParameter("@ClaimAmount", System.Data.SqlDbType.Decimal, 9, "ClaimAmount");
            updateParams[21] = new System.Data.SqlClient.SqlParameter("@ClaimAmountResult", System.Data.SqlDbType.Decimal, 9, "ClaimAmountResult");
            updateParams[22] = new System.Data.SqlClient.SqlParameter("@OpusClaimAmountResult", System.Data.SqlDbType.Decimal, 9, "OpusClaimAmountResult");
            updateParams[23] = new System.Data.SqlClient.SqlParameter("@PreAssessmentClaimStatus", System.Data.SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");
            updateParams[24] = new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, 500, "Notes");
            updateParams[25] = new System.Data.SqlClient.SqlParameter("@LateReason", System.Data.SqlDbType.VarChar, 500, "LateReason");
            updateParams[26] = new System.Data.SqlClient.SqlParameter("@LastTreatmentdate", System.Data.SqlDbType.SmallDateTime, 4, "LastTreatmentdate");
            updateParams[27] = new System.Data.SqlClient.SqlParameter("@OriginalClaimID", System.Data.SqlDbType.VarChar, 50, "OriginalClaimID");
            updateParams[28] = new System.Data.SqlClient.SqlParameter("@CorrectionAuto", System.Data.SqlDbType.Bit, 1, "CorrectionAuto");
            updateParams[29] = new System.Data.SqlClient.SqlParameter("@CorrectionFKDR_ID", System.Data.SqlDbType.Int, 4, "CorrectionFKDR_ID");
            updateParams[30] = new System.Data.SqlClient.SqlParameter("@CorrectionPATDR_ID", System.Data.SqlDbType.Int, 4, "CorrectionPATDR_ID");
            updateParams[31] = new System.Data.SqlClient.SqlParameter("@CorrectionAmount", System.Data.SqlDbType.Decimal, 9, "CorrectionAmount");
            updateParams[32] = new System.Data.SqlClient.SqlParameter("@ClaimType", System.Data.SqlDbType.TinyInt, 4, "ClaimType");
            updateParams[33] = new System.Data.SqlClient.SqlParameter("@PaymentResponseMessage_ID", System.Data.SqlDbType.Int, 4, "PaymentResponseMessage_ID");
            updateParams[34] = new System.Data.SqlClient.SqlParameter("@PaymentSpecificationNo", System.Data.SqlDbType.VarChar, 30, "PaymentSpecificationNo");
            updateParams[35] = new System.Data.SqlClient.SqlParameter("@CorrectionType", System.Data.SqlDbType.TinyInt, 4, "CorrectionType");
            updateParams[36] = new System.Data.SqlClient.SqlParameter("@STBAmount", System.Data.SqlDbType.Decimal, 9, "STBAmount");
            updateParams[37] = new System.Data.SqlClient.SqlParameter("@STBCause", System.Data.SqlDbType.Int, 4, "STBCause");
            updateParams[38] = new System.Data.SqlClient.SqlParameter("@PreAssessmentReason", System.Data.SqlDbType.VarChar, 500, "PreAssessmentReason");
            updateParams[39] = new System.Data.SqlClient.SqlParameter("@FKResponseCommentary", System.Data.SqlDbType.VarChar, 500, "FKResponseCommentary");
            updateParams[40] = new System.Data.SqlClient.SqlParameter("@ATBUsageCountVersion", System.Data.SqlDbType.SmallInt, 2, "ATBUsageCountVersion");
            
            // The column list leaves out SeClaimMessageID so the database assigns the key.
            InsertString = "INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount],[ATBAmount],[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage], ";
            InsertString += "[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[OpusClaimAmountResult],[PreAssessmentClaimStatus],[Notes],[LateReason],[LastTreatmentdate],[OriginalClaimID],[CorrectionAuto],[CorrectionFKDR_ID],[CorrectionPATDR_ID], ";
            InsertString += "[CorrectionAmount],[ClaimType],[PaymentResponseMessage_ID],[PaymentSpecificationNo],[CorrectionType],[STBAmount], [STBCause], [PreAssessmentReason], [FKResponseCommentary], ATBUsageCountVersion) ";
            InsertString += "VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@ATBAmount,@TeethCount,@UntreatedTeethCount, ";
            // CreatedDate is filled by getDate() on the server instead of by @CreatedDate, so on
            // insert the DataRow's own CreatedDate value is not stored; the SELECT that follows
            // brings the server time back into the row.
            InsertString += "@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@OpusClaimAmountResult,@PreAssessmentClaimStatus,@Notes,@LateReason,@LastTreatmentdate,@OriginalClaimID,@CorrectionAuto,@CorrectionFKDR_ID,@CorrectionPATDR_ID, ";
            InsertString += "@CorrectionAmount,@ClaimType,@PaymentResponseMessage_ID,@PaymentSpecificationNo,@CorrectionType, @STBAmount, @STBCause, @PreAssessmentReason, @FKResponseCommentary, @ATBUsageCountVersion) \n";
            // The SELECT by @@identity returns the new header row, so with UpdateRowSource.Both
            // its assigned SeClaimMessageID and server-set CreatedDate are copied into the
            // DataRow. The parameters here keep ADO.NET's default Input direction, so only the
            // returned row contributes to that refresh.
            InsertString += "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ";
            
            // Unlike the insert, the update writes CreatedDate from @CreatedDate, so the DataRow's
            // value for that column replaces the stored one on every update.
            UpdateString = "UPDATE SeClaimMessage SET PatientActor_ID = @PatientActor_ID,Validated = @Validated,ClinicID = @ClinicID,ClaimID = @ClaimID,PatientID = @PatientID, HighCostResetFlag = @HighCostResetFlag,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,ATBUsageCount = @ATBUsageCount, ATBAmount=@ATBAmount, TeethCount = @TeethCount, ";
            UpdateString += "UntreatedTeethCount = @UntreatedTeethCount,Submitted = @Submitted,FKResponse = @FKResponse,FKResponseMessage = @FKResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,FKResponseDate = @FKResponseDate, SubmittedDate = @SubmittedDate,ClaimAmount = @ClaimAmount,ClaimAmountResult = @ClaimAmountResult,OpusClaimAmountResult = @OpusClaimAmountResult,RequestID = @RequestID, ";
            UpdateString += "PreAssessmentClaimStatus = @PreAssessmentClaimStatus, Notes = @Notes,LateReason = @LateReason, LastTreatmentdate = @LastTreatmentdate, OriginalClaimID = @OriginalClaimID,CorrectionAuto = @CorrectionAuto, CorrectionFKDR_ID = @CorrectionFKDR_ID, CorrectionPATDR_ID = @CorrectionPATDR_ID, CorrectionAmount = @CorrectionAmount, ClaimType = @ClaimType, ";
            UpdateString += "PaymentResponseMessage_ID=@PaymentResponseMessage_ID,PaymentSpecificationNo=@PaymentSpecificationNo,CorrectionType=@CorrectionType, STBAmount=@STBAmount, STBCause=@STBCause, PreAssessmentReason=@PreAssessmentReason, FKResponseCommentary=@FKResponseCommentary, ATBUsageCountVersion=@ATBUsageCountVersion ";
            // The header UPDATE ends without a SELECT, so no row comes back and an updated DataRow
            // keeps the values it already held.
            UpdateString += "WHERE SeClaimMessageID = @SeClaimMessageID";
            
            // No delete text is set for headers, and the last UpdateRowSource argument is None.
            DeleteString = "";
            SourceTable = "SeClaimMessage";
            
            CmdType = System.Data.CommandType.Text;
            // Header rows are written first. The treatment pass below binds SeClaimMessage_ID as a
            // plain input taken from each treatment DataRow, so each treatment row is saved with
            // whatever value that column holds in the DataSet when the second pass runs.
            SaveData(ref sqlConn, ref sqlTransaction, dsToSave, System.Data.UpdateRowSource.Both, System.Data.UpdateRowSource.Both, System.Data.UpdateRowSource.None);
            
            insertParams = null;
            updateParams = null;
            
            // The treatment parameter sets replace the header sets before the second SaveData
            // call; the insert and update arrays again mirror each other, 17 entries each.
            insertParams = new System.Data.SqlClient.SqlParameter[17];
            insertParams[0] = new System.Data.SqlClient.SqlParameter("@SeClaimMessageTreatmentsID", System.Data.SqlDbType.Int, 4, "SeClaimMessageTreatmentsID");
            insertParams[1] = new System.Data.SqlClient.SqlParameter("@SeClaimMessage_ID", System.Data.SqlDbType.Int, 4, "SeClaimMessage_ID");
            insertParams[2] = new System.Data.SqlClient.SqlParameter("@ValidationResult", System.Data.SqlDbType.VarChar, 2, "ValidationResult");
            insertParams[3] = new System.Data.SqlClient.SqlParameter("@ValidationResultComment", System.Data.SqlDbType.VarChar, 500, "ValidationResultComment");
            insertParams[4] = new System.Data.SqlClient.SqlParameter("@ItemID", System.Data.SqlDbType.Int, 4, "ItemID");
            insertParams[5] = new System.Data.SqlClient.SqlParameter("@DiagnosisCode", System.Data.SqlDbType.VarChar, 5, "DiagnosisCode");
            insertParams[6] = new System.Data.SqlClient.SqlParameter("@TreatmentCode", System.Data.SqlDbType.VarChar, 5, "TreatmentCode");
            insertParams[7] = new System.Data.SqlClient.SqlParameter("@AlternateTreatmentCode", System.Data.SqlDbType.VarChar, 5, "AlternateTreatmentCode");
            // Tooth and Position are two-character codes, so at most two characters go to the
            // server for each.
            insertParams[8] = new System.Data.SqlClient.SqlParameter("@Tooth", System.Data.SqlDbType.VarChar, 2, "Tooth");
            insertParams[9] = new System.Data.SqlClient.SqlParameter("@Position", System.Data.SqlDbType.VarChar, 2, "Position");
            insertParams[10] = new System.Data.SqlClient.SqlParameter("@TreatmentDate", System.Data.SqlDbType.SmallDateTime, 4, "TreatmentDate");
            insertParams[11] = new System.Data.SqlClient.SqlParameter("@Price", System.Data.SqlDbType.Decimal, 9, "Price");
            insertParams[12] = new System.Data.SqlClient.SqlParameter("@Record_ID", System.Data.SqlDbType.Int, 4, "Record_ID");
            insertParams[13] = new System.Data.SqlClient.SqlParameter("@PreAssessmentPlannedRecord_ID", System.Data.SqlDbType.Int, 4, "PreAssessmentPlannedRecord_ID");
            insertParams[14] = new System.Data.SqlClient.SqlParameter("@SubmitResult", System.Data.SqlDbType.VarChar, 2, "SubmitResult");
            insertParams[15] = new System.Data.SqlClient.SqlParameter("@SubmitResultComment", System.Data.SqlDbType.VarChar, 500, "SubmitResultComment");
            // PlannedTreatmentDate is also SmallDateTime and is rounded to the minute like the
            // other dates.
            insertParams[16] = new System.Data.SqlClient.SqlParameter("@PlannedTreatmentDate", System.Data.SqlDbType.SmallDateTime, 4, "PlannedTreatmentDate");
            
            updateParams = new System.Data.SqlClient.SqlParameter[17];
            updateParams[0] = new System.Data.SqlClient.SqlParameter("@SeClaimMessageTreatmentsID", System.Data.SqlDbType.Int, 4, "SeClaimMessageTreatmentsID");
            updateParams[1] = new System.Data.SqlClient.SqlParameter("@SeClaimMessage_ID", System.Data.SqlDbType.Int, 4, "SeClaimMessage_ID");
            updateParams[2] = new System.Data.SqlClient.SqlParameter("@ValidationResult", System.Data.SqlDbType.VarChar, 2, "ValidationResult");
            updateParams[3] = new System.Data.SqlClient.SqlParameter("@ValidationResultComment", System.Data.SqlDbType.VarChar, 500, "ValidationResultComment");
            updateParams[4] = new System.Data.SqlClient.SqlParameter("@ItemID", System.Data.SqlDbType.Int, 4, "ItemID");
            updateParams[5] = new System.Data.SqlClient.SqlParameter("@DiagnosisCode", System.Data.SqlDbType.VarChar, 5, "DiagnosisCode");
            updateParams[6] = new System.Data.SqlClient.SqlParameter("@TreatmentCode", System.Data.SqlDbType.VarChar, 5, "TreatmentCode");
            updateParams[7] = new System.Data.SqlClient.SqlParameter("@AlternateTreatmentCode", System.Data.SqlDbType.VarChar, 5, "AlternateTreatmentCode");
            updateParams[8] = new System.Data.SqlClient.SqlParameter("@Tooth", System.Data.SqlDbType.VarChar, 2, "Tooth");
            updateParams[9] = new System.Data.SqlClient.SqlParameter("@Position", System.Data.SqlDbType.VarChar, 2, "Position");
            updateParams[10] = new System.Data.SqlClient.SqlParameter("@TreatmentDate", System.Data.SqlDbType.SmallDateTime, 4, "TreatmentDate");
            updateParams[11] = new System.Data.SqlClient.SqlParameter("@Price", System.Data.SqlDbType.Decimal, 9, "Price");
            updateParams[12] = new System.Data.SqlClient.SqlParameter("@Record_ID", System.Data.SqlDbType.Int, 4, "Record_ID");
            updateParams[13] = new System.Data.SqlClient.SqlParameter("@PreAssessmentPlannedRecord_ID", System.Data.SqlDbType.Int, 4, "PreAssessmentPlannedRecord_ID");
            updateParams[14] = new System.Data.SqlClient.SqlParameter("@SubmitResult", System.Data.SqlDbType.VarChar, 2, "SubmitResult");
            updateParams[15] = new System.Data.SqlClient.SqlParameter("@SubmitResultComment", System.Data.SqlDbType.VarChar, 500, "SubmitResultComment");
            updateParams[16] = new System.Data.SqlClient.SqlParameter("@PlannedTreatmentDate", System.Data.SqlDbType.SmallDateTime, 4, "PlannedTreatmentDate");
            
            // The key SeClaimMessageTreatmentsID is left out of the column list so the database
            // assigns it; SeClaimMessage_ID ties each treatment to its header row.
            InsertString = "INSERT INTO SeClaimMessageTreatments ([SeClaimMessage_ID],[ValidationResult],[ValidationResultComment],[ItemID],[DiagnosisCode], ";
            InsertString += "[TreatmentCode],[AlternateTreatmentCode],[Tooth],[Position],[TreatmentDate],[Price],[Record_ID], PreAssessmentPlannedRecord_ID,[SubmitResult],[SubmitResultComment], PlannedTreatmentDate) ";
            InsertString += "VALUES (@SeClaimMessage_ID,@ValidationResult,@ValidationResultComment,@ItemID,@DiagnosisCode,@TreatmentCode,@AlternateTreatmentCode, ";
            InsertString += "@Tooth,@Position,@TreatmentDate,@Price,@Record_ID, @PreAssessmentPlannedRecord_ID,@SubmitResult,@SubmitResultComment, @PlannedTreatmentDate) \n";
            // The read-back joins Journal on Record_ID and adds FKHon2 as ReferencePrice, so a
            // newly inserted treatment row also carries that value. The join is LEFT, so a
            // treatment whose Record_ID has no Journal row is still returned, with the Journal
            // columns and ReferencePrice null.
            InsertString += "SELECT *, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessageTreatmentsID = @@identity ";
            
            // Every treatment column, SeClaimMessage_ID included, is overwritten from the DataRow,
            // so an update can move a treatment line to another header.
            UpdateString = "UPDATE SeClaimMessageTreatments SET SeClaimMessage_ID = @SeClaimMessage_ID,ValidationResult = @ValidationResult, ";
            UpdateString += "ValidationResultComment = @ValidationResultComment,ItemID = @ItemID,DiagnosisCode = @DiagnosisCode,TreatmentCode = @TreatmentCode,AlternateTreatmentCode = @AlternateTreatmentCode, ";
            UpdateString += "Tooth = @Tooth,Position = @Position,TreatmentDate = @TreatmentDate,Price = @Price,Record_ID = @Record_ID, PreAssessmentPlannedRecord_ID = @PreAssessmentPlannedRecord_ID,SubmitResult = @SubmitResult,SubmitResultComment = @SubmitResultComment, PlannedTreatmentDate = @PlannedTreatmentDate ";
            // There is no SELECT after the treatment UPDATE, so ReferencePrice is refreshed only
            // when a row is inserted, not when it is updated.
            UpdateString += "WHERE SeClaimMessageTreatmentsID = @SeClaimMessageTreatmentsID ";
            
            // Delete text is cleared here too, so the header pass's empty value stays in force for
            // the treatment pass.
            DeleteString = "";
            SourceTable = "SeClaimMessageTreatments";
            
            CmdType = System.Data.CommandType.Text;
            // Same arguments as the header pass: Both for inserts and updates, None for deletes,
            // all on the caller's connection and transaction.
            SaveData(ref sqlConn, ref sqlTransaction, dsToSave, System.Data.UpdateRowSource.Both, System.Data.UpdateRowSource.Both, System.Data.UpdateRowSource.None);
            // The returned DataSet is the one passed in, now holding the keys and server values
            // copied back by the insert read-backs of both passes.
            return dsToSave;
        }
    }
}
#pragma warning restore 1591
