/*
 * Provides business-layer access to dental claim messages (SeClaimMessage) and their treatment
 * rows. The insert methods pass the SqlTransaction stored by SetTransactionContext on to
 * FacadeDB.Dental, so callers set it first when those inserts must share one transaction; the
 * update and read calls never pass it. Most wrappers catch exceptions, write them to the console
 * and return a sentinel (-1, false or null), while UpdateSeClaimMessage rethrows and the remaining
 * methods let exceptions escape. The other methods send SQL text straight to DatabaseFactory:
 * deleting a claim with its child rows, checking for a linked Journal row, and building an unsaved
 * claim data set from Journal records for claim status checks.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using log4net;
using System.Data.SqlClient;
using static OPUS.BusinessLogic.DA.FacadeDB;
using OPUS.BusinessLogic.DA;


namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// Handling of dental claim messages
    /// </summary>
    public class DentalController
    {
        #region Variables

        OPUS.General.LoginInfo LoginInfo;

        /// <summary>
        /// Stays null until SetTransactionContext is called. Only the two insert methods hand it to
        /// the data layer.
        /// </summary>
        SqlTransaction sqlTrans = null;

        #endregion

        public DentalController()
        {
            // Read once, when the controller is constructed.
            LoginInfo = OPUS.BusinessLogic.Facade.Connection.LoginInfo;
        }

        /// <summary>
        /// Call before InsertSeClaimMessage and InsertSeClaimMessageTreatments so both use this
        /// transaction. The controller never commits or rolls it back; the caller owns it.
        /// </summary>
        public void SetTransactionContext(SqlTransaction sqlTrans)
        {
            this.sqlTrans = sqlTrans;
        }

        /// <summary>
        /// Returns whatever the facade returns, or -1 if it throws. The error only reaches the
        /// console, so callers must check for -1 before using the result, for example as the
        /// claimMessageId passed to InsertSeClaimMessageTreatments.
        /// </summary>
        public int InsertSeClaimMessage(DataSet ds,
                                        OPUS.Main.SeClaimMessageType claimMessageType,
                                        int patientActorId,
                                        string patientIdentity,
                                        decimal claimAmountResult,
                                        string claimID,
                                        string clinicID)
        {
            try
            {
                return FacadeDB.Dental.InsertSeClaimMessage(ds, claimMessageType, patientActorId, patientIdentity, claimAmountResult, claimID, clinicID, sqlTrans);
            }
            catch (Exception ex)
            {
                System.Console.WriteLine("Error while inserting SeClaimMessage: " + ex.Message);
            }

            return -1;
        }

        /// <summary>
        /// Returns the facade's result, or false if it throws. The exception is printed to the
        /// console and not rethrown.
        /// </summary>
        public bool InsertSeClaimMessageTreatments(DataSet ds, int claimMessageId)
        {
            try
            {
                return FacadeDB.Dental.InsertSeClaimMessageTreatments(ds, claimMessageId, sqlTrans);
            }
            catch (Exception ex)
            {
                System.Console.WriteLine("Error in InsertSeClaimMessageTreatments: " + ex.Message);
            }

            return false;

        }

        /// <summary>
        /// Unlike the other wrappers, the claim id here is a string and no transaction is passed,
        /// so this update runs outside any context set by SetTransactionContext.
        /// </summary>
        public void UpdateSeClaimMessage(DataSet ds, String claimMessageId)
        {
            try
            {
                FacadeDB.Dental.UpdateSeClaimMessage(ds, claimMessageId);
            }
            catch (Exception ex)
            {
                // Exceptions are written to the console and then passed on to the caller.
                System.Console.WriteLine("Error in UpdateSeClaimMessage: " + ex.Message);
                throw;
            }
        }

        /// <summary>
        /// Returns null when the facade throws, so callers must test for null before reading
        /// tables.
        /// </summary>
        public DataSet GetSeClaimMessageByID(int claimMessageId)
        {
            try
            {
                return FacadeDB.Dental.GetSeClaimMessageByID(claimMessageId);
            }
            catch (Exception ex)
            {
                System.Console.WriteLine("Error in GetSeClaimMessageByID: " + ex.Message);
            }

            return null;
        }

        /// <summary>
        /// Deleted a claim, related treatments and fileitems
        /// </summary>
        /// <param name="tvrID"></param>
        public void DeleteSeClaimMessage(int tvrID)
        {
            // The child tables are emptied before the parent row, so no treatment or file item is
            // left pointing at a deleted claim. For tvrID 42, treatments and file items of claim
            // 42 go first, then claim 42 itself. The three statements run separately, without the
            // stored transaction, and exceptions are not caught.
            DA.DatabaseFactory.ExecuteNonQuery("DELETE SeClaimMessageTreatments WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE SeClaimMessageID = " + tvrID.ToString() + ")");
            DA.DatabaseFactory.ExecuteNonQuery("DELETE SeClaimMessageFileItems WHERE SeClaimMessage_SeClaimMessageID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE SeClaimMessageID = " + tvrID.ToString() + ")");
            DA.DatabaseFactory.ExecuteNonQuery("DELETE SeClaimMessage WHERE SeClaimMessageID = " + tvrID.ToString());
        }

        public bool IsSeClaimMessageSent(int tvrID)
        {
            // Passes straight through to the facade; exceptions reach the caller.
            return DA.FacadeDB.Dental.IsSeClaimMessageSent(tvrID);
        }

        public bool IsClaimMessageAfterCheck(int tvrID)
        {
            // Passes straight through to the facade; exceptions reach the caller.
            return DA.FacadeDB.Dental.IsClaimMessageAfterCheck(tvrID);

        }

        /// <summary>
        /// Gets empty claimmessage for claimstatuscheck. Treatment ID's are negative
        /// </summary>
        /// <returns></returns>
        public DataSet GetClaimMessageForAfterControllByRecordID(List<int> recordID)
        {
            // Joins the record ids into a comma-separated list for the IN clauses. For example,
            // [5, 9, 12] becomes "5, 9, 12".
            string strRecordID = "";

            for (int i = 0; i < recordID.Count; i++)
            {
                if (strRecordID.Length == 0)
                {
                    strRecordID = recordID[i].ToString();
                }
                else
                {
                    strRecordID += ", " + recordID[i].ToString();
                }
            }


            // Replaced by the data set returned from ExecuteDataSet below.
            DataSet Result = new DataSet();

            System.Text.StringBuilder queryClaimMessage = new System.Text.StringBuilder();
            // The first SELECT builds one header row shaped like a stored claim. TOP 1 keeps a
            // single row, and every column is a constant except PatientActor_ID, which comes from
            // whichever matching Journal row is returned first. SeClaimMessageID -1 matches the
            // SeClaimMessage_ID -1 given to each treatment below.
            queryClaimMessage.Append("SELECT TOP 1 -1                             AS SeClaimMessageID, \n");
            queryClaimMessage.Append("             PID                            AS PatientActor_ID, \n");
            queryClaimMessage.Append("             Cast(0 AS BIT)                 AS Validated, \n");
            queryClaimMessage.Append("             0                              AS ClinicID, \n");
            queryClaimMessage.Append("             Cast(NULL AS VARCHAR(50))      AS ClaimID, \n");
            queryClaimMessage.Append("             ''                             AS PatientID, \n");
            queryClaimMessage.Append("             Cast(NULL AS VARCHAR(50))      AS OriginalClaimID, \n");
            queryClaimMessage.Append("             Cast(0 AS BIT)                 AS HighCostResetFlag, \n");
            queryClaimMessage.Append("             ''                             AS ProviderSocialInsuranceNo, \n");
            queryClaimMessage.Append("             0                              AS ATBUsageCount, \n");
            queryClaimMessage.Append("             0                              AS ATBAmount, \n");
            queryClaimMessage.Append("             0                              AS TeethCount, \n");
            queryClaimMessage.Append("             0                              AS UntreatedTeethCount, \n");
            queryClaimMessage.Append("             Cast(0 AS SMALLINT)            AS Submitted, \n");
            queryClaimMessage.Append("             0                              AS FKResponse, \n");
            queryClaimMessage.Append("             ''                             AS FKResponseMessage, \n");
            queryClaimMessage.Append("             Cast(NULL AS DATETIME)         AS CreatedDate, \n");
            queryClaimMessage.Append("             Cast(NULL AS DATETIME)         AS ValidatedDate, \n");
            queryClaimMessage.Append("             Cast(NULL AS DATETIME)         AS FKResponseDate, \n");
            queryClaimMessage.Append("             Cast(NULL AS DATETIME)         AS SubmittedDate, \n");
            queryClaimMessage.Append("             0                              AS ClaimAmount, \n");
            queryClaimMessage.Append("             0                              AS ClaimAmountResult, \n");
            queryClaimMessage.Append("             0                              AS RallavikClaimAmountResult, \n");
            queryClaimMessage.Append("             Cast('' AS VARCHAR(500))       AS LateReason, \n");
            queryClaimMessage.Append("             Cast('' AS VARCHAR(500))       AS Notes, \n");
            queryClaimMessage.Append("             Cast(NULL AS DATETIME)         AS LastTreatmentdate, \n");
            queryClaimMessage.Append("             1                              AS ClaimType, \n");
            queryClaimMessage.Append("             Cast(NULL AS UNIQUEIDENTIFIER) AS RequestID, \n");
            queryClaimMessage.Append("             Cast(0 AS SMALLINT)            AS PreAssessmentClaimStatus, \n");
            queryClaimMessage.Append("             0                              AS CorrectionAuto, \n");
            queryClaimMessage.Append("             NULL                           AS CorrectionFKDR_ID, \n");
            queryClaimMessage.Append("             NULL                           AS CorrectionPATDR_ID, \n");
            queryClaimMessage.Append("             NULL                           AS CorrectionAmount, \n");
            queryClaimMessage.Append("             NULL                           AS PaymentResponseMessage_ID, \n");
            queryClaimMessage.Append("             NULL                           AS PaymentSpecificationNo, \n");
            queryClaimMessage.Append("             0                              AS CorrectionType \n");
            queryClaimMessage.Append("FROM   Journal \n");
            queryClaimMessage.Append("WHERE  ID IN (" + strRecordID + ")");
            queryClaimMessage.Append(" \n");
            // The second SELECT in the same batch returns one treatment row per matching Journal
            // record. TakstIDRef 0 becomes an empty alternate code; a null Tann, or a null or
            // empty ToothPosition, becomes 'NA'; a missing BehDato falls back to Dato as the
            // treatment date.
            queryClaimMessage.Append("SELECT ID, \n");
            queryClaimMessage.Append("       Dato, \n");
            queryClaimMessage.Append("       NULL                                   AS SeClaimMessageTreatmentsID, \n");
            queryClaimMessage.Append("       -1                                     AS SeClaimMessage_ID, \n");
            queryClaimMessage.Append("       Cast('' AS VARCHAR(2))                 AS ValidationResult, \n");
            queryClaimMessage.Append("       Cast('' AS VARCHAR(500))               AS ValidationResultComment, \n");
            queryClaimMessage.Append("       ID                                     AS ItemID, \n");
            queryClaimMessage.Append("       DiagnosisCode, \n");
            queryClaimMessage.Append("       TakstID                                AS TreatmentCode, \n");
            queryClaimMessage.Append("       Isnull(CASE TakstIDRef \n");
            queryClaimMessage.Append("                WHEN 0 THEN '' \n");
            queryClaimMessage.Append("                ELSE TakstIDRef \n");
            queryClaimMessage.Append("              END, '')                        AS AlternateTreatmentCode, \n");
            queryClaimMessage.Append("       Isnull(Cast(Tann AS VARCHAR(2)), 'NA') AS Tooth, \n");
            queryClaimMessage.Append("       Isnull(CASE ToothPosition \n");
            queryClaimMessage.Append("                WHEN '' THEN 'NA' \n");
            queryClaimMessage.Append("                ELSE ToothPosition \n");
            queryClaimMessage.Append("              END, 'NA')                      AS [Position], \n");
            queryClaimMessage.Append("       Jaw, \n");
            queryClaimMessage.Append("       Isnull(BehDato, Dato)                  AS TreatmentDate, \n");
            queryClaimMessage.Append("       Hon                                    AS Price, \n");
            queryClaimMessage.Append("       ID                                     AS Record_ID, \n");
            queryClaimMessage.Append("       Cast(NULL AS INT)                      AS PreAssessmentPlannedRecord_ID, \n");
            queryClaimMessage.Append("       Cast(Tekst AS VARCHAR(3000))           AS [Text], \n");
            queryClaimMessage.Append("       Cast('' AS VARCHAR(2))                 AS SubmitResult, \n");
            queryClaimMessage.Append("       ''                                     AS SubmitResultComment, \n");
            queryClaimMessage.Append("       FKHon2                                 AS ReferencePrice, \n");
            queryClaimMessage.Append("       Cast(NULL AS SMALLDATETIME)            AS PlannedTreatmentDate \n");
            queryClaimMessage.Append("FROM   Journal \n");
            queryClaimMessage.Append("WHERE  ID IN (" + strRecordID + ") ");

            Result = DA.DatabaseFactory.ExecuteDataSet(
                queryClaimMessage.ToString(),
                null,
                null,
                null,
                30,
                CommandType.Text);

            // The two result sets arrive under the default names Table and Table1. Renaming them
            // gives the table names that GetClaimMessageForAfterControllByRecordID callers look
            // up.
            Result.Tables["Table"].TableName = "SeClaimMessage";
            Result.Tables["Table1"].TableName = "SeClaimMessageTreatments";
            
            // The query leaves SeClaimMessageTreatmentsID NULL, so the loop numbers the rows
            // downward from here. With three treatments, the rows get -1, -2 and -3.
            int seq = -1;

            //assing sequential neagitve pid to treatment so each treatment is uniq
            if (Result.Tables["SeClaimMessageTreatments"].Rows.Count > 0)
            {
                foreach (DataRow rowItem in Result.Tables["SEClaimMessageTreatments"].Rows)
                {
                    rowItem["SeClaimMessageTreatmentsID"] = seq;
                    seq--;
                }
            }

            // Marks the new IDs as accepted, so every row has the Unchanged state of freshly
            // loaded data and carries no pending edits.
            Result.AcceptChanges();

            return Result;

        }

        /// <summary>
        /// Checks if a claim has a corresponding journal row
        /// </summary>
        /// <param name="tvrID"></param>
        /// <returns></returns>
        public bool SeClaimMessageHasJournalRow(int tvrID)
        {
            // Only the number of returned rows matters. Any Journal row whose TVRID equals the
            // claim id makes the method return true.
            DataSet dsJournal = DA.DatabaseFactory.ExecuteDataSet("SELECT ID FROM Journal WHERE TVRID=" + tvrID.ToString(), null, null, null, 30, CommandType.Text);

            if (dsJournal.Tables[0].Rows.Count > 0) { 
                return true;
            }

            return false;
        }

    }
}
