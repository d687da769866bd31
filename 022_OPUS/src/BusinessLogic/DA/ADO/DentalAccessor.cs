/*
 * Writes and reads dental claim messages in the SeClaimMessage table and their treatment lines in
 * SeClaimMessageTreatments, using parameterized SQL sent through DatabaseFactory.ExecuteDataSet. A
 * caller fills a DataSet with tables named SeClaimMessage and SeClaimMessageTreatments. It creates
 * the claim header with InsertSeClaimMessage, which returns the database-assigned ID, and passes
 * that ID to InsertSeClaimMessageTreatments, which writes it into each treatment's
 * SeClaimMessage_ID column. Both insert methods commit or roll back the SqlTransaction they are
 * given, while UpdateSeClaimMessage and the three readers pass no transaction. The readers fetch a
 * header by ID and report whether it is submitted or of the AfterCheck type.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using System.Collections.Generic;
using OPUS.Main;
using System.Text;

namespace OPUS.BusinessLogic.DA.ADO
{
    /// <summary>
    /// Holds no fields, so each method depends only on its arguments and the database, and one
    /// instance can serve any number of calls.
    /// </summary>
    internal class DentalAccessor
    {
        /// <summary>
        /// Adds a new row to the caller's SeClaimMessage table with fixed starting values (flags
        /// and counters 0, no submission or response date, both result amounts set from
        /// claimamountresult), inserts it, and returns the identity the database assigns. The SQL
        /// selects the inserted row back, and ds is replaced with that result so the ID can be read
        /// from it. The given transaction is committed on success and rolled back on any exception,
        /// so the caller must pass a transaction that is still open and cannot use it again after
        /// this call.
        /// </summary>
        internal int InsertSeClaimMessage(DataSet ds, SeClaimMessageType claimMessageType, int patientActorID, string patientIdentity, decimal claimamountresult, string claimID, string clinicID, SqlTransaction sqlTrans)
        {
            DataRow row = ds.Tables["SeClaimMessage"].NewRow();
            // Stays -1 unless the query result holds a row to read the ID from.
            int claimMessageId = -1;

            // Only a placeholder in the in-memory row: the INSERT column list leaves
            // SeClaimMessageID out, so the database fills in the identity.
            row["SeClaimMessageID"] = -1;
            row["ClaimID"] = claimID;
            row["PatientActor_ID"] = patientActorID;
            row["PatientID"] = patientIdentity;
            // The enum is stored as a short; IsClaimMessageAfterCheck later compares this column
            // with (int)SeClaimMessageType.AfterCheck.
            row["ClaimType"] = (short)claimMessageType;
            // Kept in the in-memory row only; the INSERT writes the server's getDate() into
            // CreatedDate instead.
            row["CreatedDate"] = DateTime.Now;
            row["ClaimAmount"] = 0;
            // Both result amounts start equal to the passed value, while ClaimAmount itself starts
            // at 0.
            row["ClaimAmountResult"] = claimamountresult;
            row["OpusClaimAmountResult"] = claimamountresult;
            row["PreAssessmentClaimStatus"] = 0;
            row["ClinicID"] = clinicID;
            row["Active"] = 1;
            row["Treated"] = 0;
            row["Validated"] = 0;
            row["Submitted"] = 0;
            row["SubmittedDate"] = DBNull.Value;
            row["FKResponse"] = (short)0;
            row["FKResponsedate"] = DBNull.Value;
            row["TeethCount"] = 0;
            row["ATBUsageCount"] = 0;
            row["UntreatedTeethCount"] = 0;
            row["HighCostResetFlag"] = 0;
            row["ProviderSocialInsuranceNo"] = "";

            // Columns not set above (RequestID, FKResponseMessage, ValidatedDate, Notes,
            // LateReason and the Correction fields) keep the DataColumn default, which is DBNull
            // unless the table schema defines another, and are then sent as NULL.
            ds.Tables["SeClaimMessage"].Rows.Add(row);

            try
            {
                List<SqlParameter> lstParams = new List<SqlParameter>();
                // Every value is read from Rows[0], so the parameters describe the row just added
                // only when the SeClaimMessage table was empty before this call.
                lstParams.Add(new SqlParameter("@SeClaimMessageID", ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]));
                lstParams.Add(new SqlParameter("@PatientActor_ID", ds.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"]));
                lstParams.Add(new SqlParameter("@Validated", ds.Tables["SeClaimMessage"].Rows[0]["Validated"]));
                lstParams.Add(new SqlParameter("@ClinicID", ds.Tables["SeClaimMessage"].Rows[0]["ClinicID"]));
                lstParams.Add(new SqlParameter("@ClaimID", ds.Tables["SeClaimMessage"].Rows[0]["ClaimID"]));
                lstParams.Add(new SqlParameter("@RequestID", ds.Tables["SeClaimMessage"].Rows[0]["RequestID"]));
                lstParams.Add(new SqlParameter("@PatientID", ds.Tables["SeClaimMessage"].Rows[0]["PatientID"]));
                lstParams.Add(new SqlParameter("@HighCostResetFlag", ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"]));
                lstParams.Add(new SqlParameter("@ProviderSocialInsuranceNo", ds.Tables["SeClaimMessage"].Rows[0]["ProviderSocialInsuranceNo"]));
                lstParams.Add(new SqlParameter("@ATBUsageCount", ds.Tables["SeClaimMessage"].Rows[0]["ATBUsageCount"]));
                lstParams.Add(new SqlParameter("@TeethCount", ds.Tables["SeClaimMessage"].Rows[0]["TeethCount"]));
                lstParams.Add(new SqlParameter("@UntreatedTeethCount", ds.Tables["SeClaimMessage"].Rows[0]["UntreatedTeethCount"]));
                lstParams.Add(new SqlParameter("@Submitted", ds.Tables["SeClaimMessage"].Rows[0]["Submitted"]));
                lstParams.Add(new SqlParameter("@FKResponse", ds.Tables["SeClaimMessage"].Rows[0]["FKResponse"]));
                lstParams.Add(new SqlParameter("@FKResponseMessage", ds.Tables["SeClaimMessage"].Rows[0]["FKResponseMessage"]));
                lstParams.Add(new SqlParameter("@CreatedDate", ds.Tables["SeClaimMessage"].Rows[0]["CreatedDate"]));
                lstParams.Add(new SqlParameter("@ValidatedDate", ds.Tables["SeClaimMessage"].Rows[0]["ValidatedDate"]));
                lstParams.Add(new SqlParameter("@FKResponseDate", ds.Tables["SeClaimMessage"].Rows[0]["FKResponseDate"]));
                lstParams.Add(new SqlParameter("@SubmittedDate", ds.Tables["SeClaimMessage"].Rows[0]["SubmittedDate"]));
                lstParams.Add(new SqlParameter("@ClaimAmount", ds.Tables["SeClaimMessage"].Rows[0]["ClaimAmount"]));
                lstParams.Add(new SqlParameter("@ClaimAmountResult", ds.Tables["SeClaimMessage"].Rows[0]["ClaimAmountResult"]));
                lstParams.Add(new SqlParameter("@OpusClaimAmountResult", ds.Tables["SeClaimMessage"].Rows[0]["OpusClaimAmountResult"]));
                lstParams.Add(new SqlParameter("@PreAssessmentClaimStatus", ds.Tables["SeClaimMessage"].Rows[0]["PreAssessmentClaimStatus"]));
                lstParams.Add(new SqlParameter("@Treated", ds.Tables["SeClaimMessage"].Rows[0]["Treated"]));
                lstParams.Add(new SqlParameter("@Notes", ds.Tables["SeClaimMessage"].Rows[0]["Notes"]));
                lstParams.Add(new SqlParameter("@LateReason", ds.Tables["SeClaimMessage"].Rows[0]["LateReason"]));
                lstParams.Add(new SqlParameter("@CorrectionAuto", ds.Tables["SeClaimMessage"].Rows[0]["CorrectionAuto"]));
                lstParams.Add(new SqlParameter("@CorrectionAmount", ds.Tables["SeClaimMessage"].Rows[0]["CorrectionAmount"]));
                lstParams.Add(new SqlParameter("@CorrectionPATDR_ID", ds.Tables["SeClaimMessage"].Rows[0]["CorrectionPATDR_ID"]));
                lstParams.Add(new SqlParameter("@CorrectionFKDR_ID", ds.Tables["SeClaimMessage"].Rows[0]["CorrectionFKDR_ID"]));
                lstParams.Add(new SqlParameter("@CorrectionType", ds.Tables["SeClaimMessage"].Rows[0]["CorrectionType"]));
                lstParams.Add(new SqlParameter("@ClaimType", ds.Tables["SeClaimMessage"].Rows[0]["ClaimType"]));

                StringBuilder strSql = new StringBuilder();
                strSql.AppendLine("INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount], ");
                strSql.AppendLine("[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage],[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[OpusClaimAmountResult],[PreAssessmentClaimStatus],[Treated],[Notes],[LateReason],[CorrectionAuto],[CorrectionAmount],[CorrectionPATDR_ID],[CorrectionFKDR_ID],[CorrectionType],[ClaimType]) ");
                strSql.AppendLine("VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@TeethCount,@UntreatedTeethCount, ");
                strSql.AppendLine("@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@OpusClaimAmountResult,@PreAssessmentClaimStatus,@Treated,@Notes,@LateReason,@CorrectionAuto,@CorrectionAmount,@CorrectionPATDR_ID,@CorrectionFKDR_ID,@CorrectionType,@ClaimType) ");
                // Runs in the same batch as the INSERT so @@identity refers to the row just
                // inserted in this session, and the full stored row with its new SeClaimMessageID
                // comes back as the result table.
                strSql.AppendLine("SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ");

                // From here ds is the query result, so Tables[0] is the inserted row rather than
                // the caller's tables.
                ds = DatabaseFactory.ExecuteDataSet(strSql.ToString(), sqlTrans, lstParams);
                sqlTrans.Commit();
            }
            catch (Exception)
            {
                // The exception is not rethrown, so this method returns normally even when the
                // insert fails.
                sqlTrans.Rollback();
            }

            if (ds.Tables[0].Rows.Count > 0)
            {
                // The identity is parsed from its string form, so any numeric column type works,
                // e.g. a stored 1234 becomes the int 1234.
                claimMessageId = int.Parse(ds.Tables[0].Rows[0]["SeClaimMessageID"].ToString());
            }

            return claimMessageId;
        }

        /// <summary>
        /// Inserts every row of the caller's SeClaimMessageTreatments table under the header
        /// claimMessageId, one INSERT per row, all inside the given transaction, then commits once.
        /// Any exception rolls back every row inserted so far and returns false; an empty table
        /// inserts nothing and still commits and returns true. The header link comes from
        /// claimMessageId rather than from the rows, so the rows can be built before the header ID
        /// exists.
        /// </summary>
        internal bool InsertSeClaimMessageTreatments(DataSet ds, int claimMessageId, SqlTransaction sqlTrans)
        {
            try
            {
                for (int row = 0; row < ds.Tables["SeClaimMessageTreatments"].Rows.Count; row++)
                {
                    // Null DiagnosisCode, TreatmentCode and Price are written back into the
                    // caller's row as 0 before the insert, so the dataset itself changes and the
                    // database gets 0 instead of NULL for these three columns.
                    if (ds.Tables["SeClaimMessageTreatments"].Rows[row]["DiagnosisCode"] == DBNull.Value)
                    {
                        ds.Tables["SeClaimMessageTreatments"].Rows[row]["DiagnosisCode"] = 0;
                    }
                    if (ds.Tables["SeClaimMessageTreatments"].Rows[row]["TreatmentCode"] == DBNull.Value)
                    {
                        ds.Tables["SeClaimMessageTreatments"].Rows[row]["TreatmentCode"] = 0;
                    }
                    if (ds.Tables["SeClaimMessageTreatments"].Rows[row]["Price"] == DBNull.Value)
                    {
                        ds.Tables["SeClaimMessageTreatments"].Rows[row]["Price"] = 0;
                    }

                    List<SqlParameter> lstParams = new List<SqlParameter>();
                    lstParams.Add(new SqlParameter("@SeClaimMessageTreatmentsID", ds.Tables["SeClaimMessageTreatments"].Rows[row]["SeClaimMessageTreatmentsID"]));
                    lstParams.Add(new SqlParameter("@SeClaimMessage_ID", claimMessageId));
                    lstParams.Add(new SqlParameter("@ValidationResult", ds.Tables["SeClaimMessageTreatments"].Rows[row]["ValidationResult"]));
                    lstParams.Add(new SqlParameter("@ValidationResultComment", ds.Tables["SeClaimMessageTreatments"].Rows[row]["ValidationResultComment"]));
                    lstParams.Add(new SqlParameter("@ItemID", ds.Tables["SeClaimMessageTreatments"].Rows[row]["ItemID"]));
                    lstParams.Add(new SqlParameter("@DiagnosisCode", ds.Tables["SeClaimMessageTreatments"].Rows[row]["DiagnosisCode"]));
                    lstParams.Add(new SqlParameter("@TreatmentCode", ds.Tables["SeClaimMessageTreatments"].Rows[row]["TreatmentCode"]));
                    lstParams.Add(new SqlParameter("@AlternateTreatmentCode", ds.Tables["SeClaimMessageTreatments"].Rows[row]["AlternateTreatmentCode"]));
                    lstParams.Add(new SqlParameter("@Tooth", ds.Tables["SeClaimMessageTreatments"].Rows[row]["Tooth"]));
                    lstParams.Add(new SqlParameter("@Position", ds.Tables["SeClaimMessageTreatments"].Rows[row]["Position"]));
                    lstParams.Add(new SqlParameter("@TreatmentDate", ds.Tables["SeClaimMessageTreatments"].Rows[row]["TreatmentDate"]));
                    lstParams.Add(new SqlParameter("@Price", ds.Tables["SeClaimMessageTreatments"].Rows[row]["Price"]));
                    lstParams.Add(new SqlParameter("@Record_ID", ds.Tables["SeClaimMessageTreatments"].Rows[row]["Record_ID"]));
                    lstParams.Add(new SqlParameter("@PreAssessmentPlannedRecord_ID", ds.Tables["SeClaimMessageTreatments"].Rows[row]["PreAssessmentPlannedRecord_ID"]));

                    // SubmitResult is always stored as 'n' for a new treatment row, whatever the
                    // DataRow holds.
                    lstParams.Add(new SqlParameter("@SubmitResult", "n"));
                    lstParams.Add(new SqlParameter("@SubmitResultComment", ds.Tables["SeClaimMessageTreatments"].Rows[row]["SubmitResultComment"]));
                    lstParams.Add(new SqlParameter("@PlannedTreatmentDate", ds.Tables["SeClaimMessageTreatments"].Rows[row]["PlannedTreatmentDate"]));

                    StringBuilder strSql = new StringBuilder();
                    strSql.AppendLine("INSERT INTO SeClaimMessageTreatments ([SeClaimMessage_ID],[ValidationResult],[ValidationResultComment],[ItemID],[DiagnosisCode], ");
                    strSql.AppendLine("[TreatmentCode],[AlternateTreatmentCode],[Tooth],[Position],[TreatmentDate],[Price],[Record_ID], PreAssessmentPlannedRecord_ID,[SubmitResult],[SubmitResultComment], PlannedTreatmentDate) ");
                    strSql.AppendLine("VALUES (@SeClaimMessage_ID,@ValidationResult,@ValidationResultComment,@ItemID,@DiagnosisCode,@TreatmentCode,@AlternateTreatmentCode, ");
                    strSql.AppendLine("@Tooth,@Position,@TreatmentDate,@Price,@Record_ID, @PreAssessmentPlannedRecord_ID,@SubmitResult,@SubmitResultComment, @PlannedTreatmentDate) ");
                    // Selects the inserted row joined to Journal on Record_ID, with FKHon2 exposed
                    // as ReferencePrice; the LEFT JOIN keeps the row when Record_ID has no Journal
                    // match. The call below discards the returned DataSet, so only the INSERT
                    // affects the outcome.
                    strSql.AppendLine("SELECT *, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessageTreatmentsID = @@identity ");

                    DatabaseFactory.ExecuteDataSet(strSql.ToString(), sqlTrans, lstParams);
                }

                // Commits only after every row has been inserted, so the treatments are stored all
                // together or not at all.
                sqlTrans.Commit();
            }
            catch (Exception)
            {
                // Rollback also undoes the rows this loop already inserted on this transaction;
                // the exception is swallowed and reported only as false.
                sqlTrans.Rollback();

                return false;
            }

            return true;
        }

        /// <summary>
        /// Overwrites every column of one SeClaimMessage row with the values in
        /// ds.Tables[0].Rows[0]. The row to change is chosen by that DataRow's SeClaimMessageID, as
        /// in the DataSet returned by GetSeClaimMessageByID, whose first table has these columns.
        /// Unlike the insert, CreatedDate is written from the row, so it must still hold the stored
        /// value, and any DBNull in the row sets that column to NULL.
        /// </summary>
        internal void UpdateSeClaimMessage(DataSet ds, string claimMessageId)
        {
            StringBuilder strSql = new StringBuilder();
            strSql.AppendLine("UPDATE SeClaimMessage SET ");
            strSql.AppendLine("PatientActor_ID=@PatientActor_ID,[Validated]=@Validated,[ClinicID]=@ClinicID,[ClaimID]=@ClaimID,[RequestID]=@RequestID,[PatientID]=@PatientID,[HighCostResetFlag]=@HighCostResetFlag,");
            strSql.AppendLine("[ProviderSocialInsuranceNo]=@ProviderSocialInsuranceNo,[ATBUsageCount]=@ATBUsageCount,[TeethCount]=@TeethCount,[UntreatedTeethCount]=@UntreatedTeethCount,[Submitted]=@Submitted,");
            strSql.AppendLine("[FKResponse]=@FKResponse,[FKResponseMessage]=@FKResponseMessage,[CreatedDate]=@CreatedDate,[ValidatedDate]=@ValidatedDate,[FKResponseDate]=@FKResponseDate,[SubmittedDate]=@SubmittedDate,");
            strSql.AppendLine("[ClaimAmount]=@ClaimAmount,[ClaimAmountResult]=@ClaimAmountResult,[OpusClaimAmountResult]=@OpusClaimAmountResult,[PreAssessmentClaimStatus]=@PreAssessmentClaimStatus,[Treated]=@Treated,");
            strSql.AppendLine("[Notes]=@Notes,[LateReason]=@LateReason,[CorrectionAuto]=@CorrectionAuto,[CorrectionAmount]=@CorrectionAmount,[CorrectionPATDR_ID]=@CorrectionPATDR_ID,[CorrectionFKDR_ID]=@CorrectionFKDR_ID,");
            strSql.AppendLine("[CorrectionType]=@CorrectionType,[ClaimType]=@ClaimType ");
            strSql.AppendLine("WHERE [SeClaimMessageID]=@SeClaimMessageID");

            List<SqlParameter> lstParams = new List<SqlParameter>();
            // An empty Tables[0] makes this indexer throw, so the dataset must contain the row to
            // update.
            lstParams.Add(new SqlParameter("@SeClaimMessageID", ds.Tables[0].Rows[0]["SeClaimMessageID"]));
            lstParams.Add(new SqlParameter("@PatientActor_ID", ds.Tables[0].Rows[0]["PatientActor_ID"]));
            lstParams.Add(new SqlParameter("@Validated", ds.Tables[0].Rows[0]["Validated"]));
            lstParams.Add(new SqlParameter("@ClinicID", ds.Tables[0].Rows[0]["ClinicID"]));
            lstParams.Add(new SqlParameter("@ClaimID", ds.Tables[0].Rows[0]["ClaimID"]));
            lstParams.Add(new SqlParameter("@RequestID", ds.Tables[0].Rows[0]["RequestID"]));
            lstParams.Add(new SqlParameter("@PatientID", ds.Tables[0].Rows[0]["PatientID"]));
            lstParams.Add(new SqlParameter("@HighCostResetFlag", ds.Tables[0].Rows[0]["HighCostResetFlag"]));
            lstParams.Add(new SqlParameter("@ProviderSocialInsuranceNo", ds.Tables[0].Rows[0]["ProviderSocialInsuranceNo"]));
            lstParams.Add(new SqlParameter("@ATBUsageCount", ds.Tables[0].Rows[0]["ATBUsageCount"]));
            lstParams.Add(new SqlParameter("@TeethCount", ds.Tables[0].Rows[0]["TeethCount"]));
            lstParams.Add(new SqlParameter("@UntreatedTeethCount", ds.Tables[0].Rows[0]["UntreatedTeethCount"]));
            lstParams.Add(new SqlParameter("@Submitted", ds.Tables[0].Rows[0]["Submitted"]));
            lstParams.Add(new SqlParameter("@FKResponse", ds.Tables[0].Rows[0]["FKResponse"]));
            lstParams.Add(new SqlParameter("@FKResponseMessage", ds.Tables[0].Rows[0]["FKResponseMessage"]));
            lstParams.Add(new SqlParameter("@CreatedDate", ds.Tables[0].Rows[0]["CreatedDate"]));
            lstParams.Add(new SqlParameter("@ValidatedDate", ds.Tables[0].Rows[0]["ValidatedDate"]));
            lstParams.Add(new SqlParameter("@FKResponseDate", ds.Tables[0].Rows[0]["FKResponseDate"]));
            lstParams.Add(new SqlParameter("@SubmittedDate", ds.Tables[0].Rows[0]["SubmittedDate"]));
            lstParams.Add(new SqlParameter("@ClaimAmount", ds.Tables[0].Rows[0]["ClaimAmount"]));
            lstParams.Add(new SqlParameter("@ClaimAmountResult", ds.Tables[0].Rows[0]["ClaimAmountResult"]));
            lstParams.Add(new SqlParameter("@OpusClaimAmountResult", ds.Tables[0].Rows[0]["OpusClaimAmountResult"]));
            lstParams.Add(new SqlParameter("@PreAssessmentClaimStatus", ds.Tables[0].Rows[0]["PreAssessmentClaimStatus"]));
            lstParams.Add(new SqlParameter("@Treated", ds.Tables[0].Rows[0]["Treated"]));
            lstParams.Add(new SqlParameter("@Notes", ds.Tables[0].Rows[0]["Notes"]));
            lstParams.Add(new SqlParameter("@LateReason", ds.Tables[0].Rows[0]["LateReason"]));
            lstParams.Add(new SqlParameter("@CorrectionAuto", ds.Tables[0].Rows[0]["CorrectionAuto"]));
            lstParams.Add(new SqlParameter("@CorrectionAmount", ds.Tables[0].Rows[0]["CorrectionAmount"]));
            lstParams.Add(new SqlParameter("@CorrectionPATDR_ID", ds.Tables[0].Rows[0]["CorrectionPATDR_ID"]));
            lstParams.Add(new SqlParameter("@CorrectionFKDR_ID", ds.Tables[0].Rows[0]["CorrectionFKDR_ID"]));
            lstParams.Add(new SqlParameter("@CorrectionType", ds.Tables[0].Rows[0]["CorrectionType"]));
            lstParams.Add(new SqlParameter("@ClaimType", ds.Tables[0].Rows[0]["ClaimType"]));

            DatabaseFactory.ExecuteDataSet(strSql.ToString(), null, lstParams);
        }

        /// <summary>
        /// Returns the raw query result; Tables[0] is empty when no header has this ID.
        /// </summary>
        internal DataSet GetSeClaimMessageByID(int claimMessageId)
        {
            string strSql = "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID=@SeClaimMessageID";

            List<SqlParameter> lstParams = new List<SqlParameter>();
            lstParams.Add(new SqlParameter("@SeClaimMessageID", claimMessageId));

            return DatabaseFactory.ExecuteDataSet(strSql, null, lstParams);
        }

        /// <summary>
        /// Reads the header by ID and returns true only when exactly one row matches and its
        /// Submitted value, through its string form, parses to 1; no match gives false. Exceptions
        /// reach the caller, including one for a Submitted value that does not parse as an int,
        /// such as DBNull.
        /// </summary>
        internal bool IsSeClaimMessageSent(int claimMessageId)
        {
            string strSql = "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID=@SeClaimMessageID";

            List<SqlParameter> lstParams = new List<SqlParameter>();
            lstParams.Add(new SqlParameter("@SeClaimMessageID", claimMessageId));

            try
            {
                DataSet ds = DatabaseFactory.ExecuteDataSet(strSql, null, lstParams);

                if (ds.Tables[0].Rows.Count == 1)
                    return (int.Parse(ds.Tables[0].Rows[0]["Submitted"].ToString()) == 1);
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return false;
        }

        /// <summary>
        /// Same lookup as IsSeClaimMessageSent, but compares ClaimType with the integer value of
        /// SeClaimMessageType.AfterCheck. InsertSeClaimMessage stores that column as a short, so a
        /// message created with AfterCheck returns true here. A missing ID returns false.
        /// </summary>
        internal bool IsClaimMessageAfterCheck(int claimMessageId)
        {
            string strSql = "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID=@SeClaimMessageID";

            List<SqlParameter> lstParams = new List<SqlParameter>();
            lstParams.Add(new SqlParameter("@SeClaimMessageID", claimMessageId));

            try
            {
                DataSet ds = DatabaseFactory.ExecuteDataSet(strSql, null, lstParams);

                if (ds.Tables[0].Rows.Count == 1)
                    return (int.Parse(ds.Tables[0].Rows[0]["ClaimType"].ToString()) == (int)SeClaimMessageType.AfterCheck);
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return false;
        }
    }
}
