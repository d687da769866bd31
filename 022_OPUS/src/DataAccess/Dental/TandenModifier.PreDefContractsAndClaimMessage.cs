/*
 * Persists rows from an ADO.NET DataSet to SQL Server tables for predefined dental contracts,
 * their diagnosis codes, and claim messages with their treatment lines. Each method works in the
 * same order: it fills the inherited parameter arrays, the SQL strings, SourceTable and CmdType,
 * then calls the inherited SaveData. These fields are shared instance state, so each method
 * overwrites whatever the previous save left there. Parameters are bound to DataTable columns by
 * source-column name, so their values come from each row at save time. Inserts and updates that
 * end in a SELECT of the saved row let values generated by the database, such as identities, flow
 * back into the DataSet row. The claim-message method saves two tables in sequence over a
 * connection and transaction supplied by the caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenModifier : OPUS.DataAccess.General.OPUSModifier
    {
        /// <summary>
        /// Saves SePreDefDentalContract rows from the given DataSet and returns that same DataSet
        /// instance, with its rows refreshed by the trailing SELECTs.
        /// </summary>
        public virtual DataSet UpdateSePreDefDentalContract(DataSet updatedDataSet)
        {
            //Make the parameters collection.
            insertParams = new SqlParameter[3];
            // The fourth constructor argument is the source column, so each row's BusinessActor_ID
            // is read when the row is saved. The insert set has no ID parameter because the
            // database generates the key, which is read back afterwards.
            insertParams[0] = new SqlParameter("@BusinessActor_ID", SqlDbType.Int, 4, "BusinessActor_ID");
            // SqlParameter truncates strings longer than the declared size, so a 25-character name
            // is sent as its first 20 characters. Description is capped at 300 in the same way.
            insertParams[1] = new SqlParameter("@Name", SqlDbType.VarChar, 20, "Name");
            insertParams[2] = new SqlParameter("@Description", SqlDbType.VarChar, 300, "Description");

            updateParams = new SqlParameter[4];
            // The update set adds the key column, which the WHERE clause uses to find the row to
            // change.
            updateParams[0] = new SqlParameter("@SePreDefDentalContractID", SqlDbType.Int, 4, "SePreDefDentalContractID");
            updateParams[1] = new SqlParameter("@BusinessActor_ID", SqlDbType.Int, 4, "BusinessActor_ID");
            updateParams[2] = new SqlParameter("@Name", SqlDbType.VarChar, 20, "Name");
            updateParams[3] = new SqlParameter("@Description", SqlDbType.VarChar, 300, "Description");

            // Compose the sql strings.
            InsertString = "INSERT INTO SePreDefDentalContract (BusinessActor_ID,[Name],[Description]) ";
            InsertString += "VALUES (@BusinessActor_ID,@Name,@Description) ";
            // @@Identity holds the last identity value generated on this connection, so this
            // SELECT returns the row just inserted, giving the DataSet row its new
            // SePreDefDentalContractID.
            InsertString += " SELECT * FROM SePreDefDentalContract WHERE SePreDefDentalContractID = @@Identity";

            // Only Name and Description are changed. The row is found by its ID, and the trailing
            // SELECT returns the stored row so the DataSet copy matches the database.
            UpdateString = "UPDATE SePreDefDentalContract SET [Name] = @Name, [Description] = @Description ";
            UpdateString += "WHERE SePreDefDentalContractID = @SePreDefDentalContractID ";
            UpdateString += " SELECT * FROM SePreDefDentalContract WHERE SePreDefDentalContractID = @SePreDefDentalContractID";

            // No delete statement is provided for this table.
            DeleteString = "";

            // SaveData reads SourceTable together with the strings and parameter arrays above, so
            // all of them must be assigned before the call.
            this.SourceTable = "SePreDefDentalContract";
            // Text means the strings are run as SQL batches, not treated as stored procedure
            // names.
            this.CmdType = CommandType.Text;
            // FirstReturnedRecord makes ADO.NET copy the first row a command returns into the
            // DataRow it saved. Here it is paired with insert and update SQL that both end in a
            // SELECT.
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;

        }

        /// <summary>
        /// Saves SePreDefDentalContractDiagnosis rows in the same way as the contract method, but
        /// also supplies a delete statement, so rows removed from the DataTable are deleted by
        /// their ID.
        /// </summary>
        public virtual DataSet UpdateSePreDefDentalContractDiagnosis(DataSet updatedDataSet)
        {
            //Make the parameters collection.
            insertParams = new SqlParameter[2];
            insertParams[0] = new SqlParameter("@SePreDefDentalContract_ID", SqlDbType.Int, 4, "SePreDefDentalContract_ID");
            // Diagnosis codes are capped at 5 characters, and a longer string is truncated before
            // it is sent.
            insertParams[1] = new SqlParameter("@DiagnosisCode", SqlDbType.VarChar, 5, "DiagnosisCode");

            updateParams = new SqlParameter[3];
            updateParams[0] = new SqlParameter("@SePreDefDentalContractDiagnosisID", SqlDbType.Int, 4, "SePreDefDentalContractDiagnosisID");
            updateParams[1] = new SqlParameter("@SePreDefDentalContract_ID", SqlDbType.Int, 4, "SePreDefDentalContract_ID");
            updateParams[2] = new SqlParameter("@DiagnosisCode", SqlDbType.VarChar, 5, "DiagnosisCode");

            deleteParams = new SqlParameter[1];
            // A delete needs only the key, which comes from the row's ID column.
            deleteParams[0] = new SqlParameter("@SePreDefDentalContractDiagnosisID", SqlDbType.Int, 4, "SePreDefDentalContractDiagnosisID");

            // Compose the sql strings.
            InsertString = "INSERT INTO SePreDefDentalContractDiagnosis (SePreDefDentalContract_ID, DiagnosisCode) ";
            InsertString += "VALUES (@SePreDefDentalContract_ID,@DiagnosisCode) ";
            // As with the contract insert, the SELECT on @@Identity returns the new row so that
            // its generated ID reaches the DataSet.
            InsertString += " SELECT * FROM SePreDefDentalContractDiagnosis WHERE SePreDefDentalContractDiagnosisID = @@Identity";

            // The update changes only DiagnosisCode, so an edited row stays attached to the
            // contract it was inserted under.
            UpdateString = "UPDATE SePreDefDentalContractDiagnosis SET DiagnosisCode = @DiagnosisCode ";
            UpdateString += "WHERE SePreDefDentalContractDiagnosisID = @SePreDefDentalContractDiagnosisID ";
            UpdateString += " SELECT * FROM SePreDefDentalContractDiagnosis WHERE SePreDefDentalContractDiagnosisID = @SePreDefDentalContractDiagnosisID";
            // A delete removes one row by its ID, and no row is returned afterwards.
            DeleteString = "DELETE SePreDefDentalContractDiagnosis WHERE SePreDefDentalContractDiagnosisID = @SePreDefDentalContractDiagnosisID";
            this.SourceTable = "SePreDefDentalContractDiagnosis";
            this.CmdType = CommandType.Text;
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;

        }

        /// <summary>
        /// Saves claim messages and then their treatment lines from one DataSet. Both tables use
        /// the caller's connection and transaction, which the caller commits or rolls back. The ref
        /// parameters are passed straight on to SaveData, so any reassignment made there reaches
        /// the caller.
        /// </summary>
        public virtual DataSet SaveSEClaimMessage(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet dsToSave)
        {
            //Make the parameters collection.
            insertParams = new SqlParameter[23];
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
            // TinyInt holds 0 to 255, so Submitted, FKResponse and PreAssessmentClaimStatus values
            // must fit that range.
            insertParams[12] = new SqlParameter("@Submitted", SqlDbType.TinyInt, 4, "Submitted");
            insertParams[13] = new SqlParameter("@FKResponse", SqlDbType.TinyInt, 4, "FKResponse");
            insertParams[14] = new SqlParameter("@FKResponseMessage", SqlDbType.VarChar, 100, "FKResponseMessage");
            // SmallDateTime keeps only minutes and rounds the seconds: 10:15:29 is stored as 10:15
            // and 10:15:30 as 10:16.
            insertParams[15] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
            insertParams[16] = new SqlParameter("@ValidatedDate", SqlDbType.SmallDateTime, 4, "ValidatedDate");
            insertParams[17] = new SqlParameter("@FKResponseDate", SqlDbType.SmallDateTime, 4, "FKResponseDate");
            insertParams[18] = new SqlParameter("@SubmittedDate", SqlDbType.SmallDateTime, 4, "SubmittedDate");
            insertParams[19] = new SqlParameter("@ClaimAmount", SqlDbType.Decimal, 9, "ClaimAmount");
            insertParams[20] = new SqlParameter("@ClaimAmountResult", SqlDbType.Decimal, 9, "ClaimAmountResult");
            insertParams[21] = new SqlParameter("@OpusClaimAmountResult", SqlDbType.Decimal, 9, "OpusClaimAmountResult");
            insertParams[22] = new SqlParameter("@PreAssessmentClaimStatus", SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");

            updateParams = new SqlParameter[23];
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
            updateParams[21] = new SqlParameter("@OpusClaimAmountResult", SqlDbType.Decimal, 9, "OpusClaimAmountResult");
            updateParams[22] = new SqlParameter("@PreAssessmentClaimStatus", SqlDbType.TinyInt, 4, "PreAssessmentClaimStatus");

            // Compose the sql strings.
            InsertString = "INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount], ";
            InsertString += "[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage],[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[OpusClaimAmountResult],[PreAssessmentClaimStatus]) ";
            InsertString += "VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@TeethCount,@UntreatedTeethCount, ";
            // On insert, CreatedDate is not taken from the row. getDate() stamps the server's
            // current time, and the following SELECT returns that time into the DataSet row.
            InsertString += "@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@OpusClaimAmountResult,@PreAssessmentClaimStatus) \n";
            // The newline only separates the two statements of the batch. The SELECT on @@identity
            // reads back the inserted header, including its new SeClaimMessageID and CreatedDate.
            InsertString += "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ";

            // The update overwrites every column from the row, including CreatedDate, so the value
            // read back after the insert is written again unchanged unless the row was edited.
            UpdateString = "UPDATE SeClaimMessage SET PatientActor_ID = @PatientActor_ID,Validated = @Validated,ClinicID = @ClinicID,ClaimID = @ClaimID,PatientID = @PatientID, ";
            UpdateString += "HighCostResetFlag = @HighCostResetFlag,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,ATBUsageCount = @ATBUsageCount,TeethCount = @TeethCount, ";
            UpdateString += "UntreatedTeethCount = @UntreatedTeethCount,Submitted = @Submitted,FKResponse = @FKResponse,FKResponseMessage = @FKResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,FKResponseDate = @FKResponseDate, ";
            UpdateString += "SubmittedDate = @SubmittedDate,ClaimAmount = @ClaimAmount,ClaimAmountResult = @ClaimAmountResult,OpusClaimAmountResult = @OpusClaimAmountResult,RequestID = @RequestID,PreAssessmentClaimStatus = @PreAssessmentClaimStatus ";
            // No SELECT follows the update, so nothing is read back into the row after an update,
            // even though FirstReturnedRecord is requested.
            UpdateString += "WHERE SeClaimMessageID = @SeClaimMessageID";

            DeleteString = "";

            this.SourceTable = "SeClaimMessage";
            this.CmdType = CommandType.Text;
            // The header table is saved first within the shared transaction. Header rows therefore
            // exist in the database before the treatment rows that reference them through
            // SeClaimMessage_ID are written.
            this.SaveData(ref sqlConn, ref sqlTransaction, dsToSave, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // The shared fields are now rebuilt for the treatments table, because the header save
            // has already used the previous values.
            insertParams = null;
            updateParams = null;

            insertParams = new SqlParameter[17];
            insertParams[0] = new SqlParameter("@SeClaimMessageTreatmentsID", SqlDbType.Int, 4, "SeClaimMessageTreatmentsID");
            // SeClaimMessage_ID links each treatment to its header row and is taken from the
            // treatment row as it stands at save time.
            insertParams[1] = new SqlParameter("@SeClaimMessage_ID", SqlDbType.Int, 4, "SeClaimMessage_ID");
            insertParams[2] = new SqlParameter("@ValidationResult", SqlDbType.Bit, 1, "ValidationResult");
            insertParams[3] = new SqlParameter("@ValidationResultComment", SqlDbType.VarChar, 500, "ValidationResultComment");
            insertParams[4] = new SqlParameter("@ItemID", SqlDbType.Int, 4, "ItemID");
            insertParams[5] = new SqlParameter("@DiagnosisCode", SqlDbType.VarChar, 5, "DiagnosisCode");
            insertParams[6] = new SqlParameter("@TreatmentCode", SqlDbType.VarChar, 5, "TreatmentCode");
            insertParams[7] = new SqlParameter("@AlternateTreatmentCode", SqlDbType.VarChar, 5, "AlternateTreatmentCode");
            // Tooth and Position are capped at two characters each, and longer strings are
            // truncated.
            insertParams[8] = new SqlParameter("@Tooth", SqlDbType.VarChar, 2, "Tooth");
            insertParams[9] = new SqlParameter("@Position", SqlDbType.VarChar, 2, "Position");
            insertParams[10] = new SqlParameter("@TreatmentDate", SqlDbType.SmallDateTime, 4, "TreatmentDate");
            insertParams[11] = new SqlParameter("@Price", SqlDbType.Decimal, 9, "Price");
            insertParams[12] = new SqlParameter("@Record_ID", SqlDbType.Int, 4, "Record_ID");
            insertParams[13] = new SqlParameter("@PreAssessmentPlannedRecord_ID", SqlDbType.Int, 4, "PreAssessmentPlannedRecord_ID");
            insertParams[14] = new SqlParameter("@SubmitResult", SqlDbType.Bit, 1, "SubmitResult");
            insertParams[15] = new SqlParameter("@SubmitResultComment", SqlDbType.VarChar, 500, "SubmitResultComment");
            insertParams[16] = new SqlParameter("@PlannedTreatmentDate", SqlDbType.SmallDateTime, 4, "PlannedTreatmentDate");


            updateParams = new SqlParameter[17];
            updateParams[0] = new SqlParameter("@SeClaimMessageTreatmentsID", SqlDbType.Int, 4, "SeClaimMessageTreatmentsID");
            updateParams[1] = new SqlParameter("@SeClaimMessage_ID", SqlDbType.Int, 4, "SeClaimMessage_ID");
            updateParams[2] = new SqlParameter("@ValidationResult", SqlDbType.Bit, 1, "ValidationResult");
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
            updateParams[14] = new SqlParameter("@SubmitResult", SqlDbType.Bit, 1, "SubmitResult");
            updateParams[15] = new SqlParameter("@SubmitResultComment", SqlDbType.VarChar, 500, "SubmitResultComment");
            updateParams[16] = new SqlParameter("@PlannedTreatmentDate", SqlDbType.SmallDateTime, 4, "PlannedTreatmentDate");


            // Compose the sql strings.
            InsertString = "INSERT INTO SeClaimMessageTreatments ([SeClaimMessage_ID],[ValidationResult],[ValidationResultComment],[ItemID],[DiagnosisCode], ";
            InsertString += "[TreatmentCode],[AlternateTreatmentCode],[Tooth],[Position],[TreatmentDate],[Price],[Record_ID], PreAssessmentPlannedRecord_ID,[SubmitResult],[SubmitResultComment], PlannedTreatmentDate) ";
            InsertString += "VALUES (@SeClaimMessage_ID,@ValidationResult,@ValidationResultComment,@ItemID,@DiagnosisCode,@TreatmentCode,@AlternateTreatmentCode, ";
            InsertString += "@Tooth,@Position,@TreatmentDate,@Price,@Record_ID, @PreAssessmentPlannedRecord_ID,@SubmitResult,@SubmitResultComment, @PlannedTreatmentDate) \n";
            // The read-back joins Journal on Record_ID and exposes FKHon2 as ReferencePrice.
            // Because it is a LEFT JOIN, it still returns the treatment when Record_ID is null or
            // matches no Journal row, and ReferencePrice is then null.
            InsertString += "SELECT *, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessageTreatmentsID = @@identity ";

            // Every treatment column is rewritten from the row, which is found by its ID. As with
            // the header, no SELECT follows, so ReferencePrice is refreshed only on insert.
            UpdateString = "UPDATE SeClaimMessageTreatments SET SeClaimMessage_ID = @SeClaimMessage_ID,ValidationResult = @ValidationResult, ";
            UpdateString += "ValidationResultComment = @ValidationResultComment,ItemID = @ItemID,DiagnosisCode = @DiagnosisCode,TreatmentCode = @TreatmentCode,AlternateTreatmentCode = @AlternateTreatmentCode, ";
            UpdateString += "Tooth = @Tooth,Position = @Position,TreatmentDate = @TreatmentDate,Price = @Price,Record_ID = @Record_ID, PreAssessmentPlannedRecord_ID = @PreAssessmentPlannedRecord_ID,SubmitResult = @SubmitResult,SubmitResultComment = @SubmitResultComment, PlannedTreatmentDate = @PlannedTreatmentDate ";
            UpdateString += "WHERE SeClaimMessageTreatmentsID = @SeClaimMessageTreatmentsID ";

            // No delete statement is given, the same as for the header table.
            DeleteString = "";

            this.SourceTable = "SeClaimMessageTreatments";
            this.CmdType = CommandType.Text;
            // Uses the same connection and transaction as the header save, so both tables are
            // written within one transaction.
            this.SaveData(ref sqlConn, ref sqlTransaction, dsToSave, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // Returns the DataSet that was passed in, with any read-back values already applied to
            // its rows.
            return dsToSave;
        }

    }

}
