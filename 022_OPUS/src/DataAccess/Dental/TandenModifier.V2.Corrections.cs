using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using OPUS.DataAccess.General;
using OPUS.Data;
using System.Data.SqlClient;
using System.Data;
using System.ServiceModel;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Represents Denist modifier
    /// </summary>
    public partial class TandenModifier : OPUSModifier
    {
        /// <summary>
        /// Updates the treated field on the SeDentalCareContractMessage table.
        /// </summary>
        /// <param name="sqlConn">SQL connection object</param>
        /// <param name="sqlTransaction">SQL transaction object</param>
        /// <param name="idList">List<int> of ids that should be updated.</param>
        /// <returns>Returns true on a successful update, false otherwise.</returns>
        public virtual bool UpdateSeContractMessageTreated_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idList)
        {
            // An empty list returns false before any SQL is built, because "in()" with no values
            // would not be valid SQL.
            if (idList.Count == 0)
            {
                return false;
            }
            StringBuilder ids = new StringBuilder();
            // The first id is written without a separator so the list reads "1, 2, 3". The ids are
            // ints, so the text put into the statement is digits only.
            ids.Append(idList[0].ToString());
            for (int i = 1; i < idList.Count; i++)
            {
                ids.Append(", " + idList[i].ToString());
            }
            InsertString = String.Empty;
            UpdateString = "UPDATE SeDentalCareContractMessage SET Treated = 1 WHERE SeDentalCareContractMessageID in("+ids.ToString()+")";
            DeleteString = String.Empty;
            SourceTable = "SeDentalCareContractMessage";
            CmdType = CommandType.Text;
            SaveData(ref sqlConn, ref sqlTransaction);
            // True is returned once SaveData has run, whether or not any row matched.
            return true;
        }

        /// <summary>
        /// Used to send a modify request to DAFDR in case the CorrectionAmount is automatic. When for instance the lab can't correct the amount. <br />
        /// Modifies the SeClaimMessage db.
        /// </summary>
        /// <param name="sqlConn">The sql connection</param>
        /// <param name="sqlTrans">The sql transaction is separate from the above sql connection as this isn't sent in the same connection that most save methods sent in.</param>
        /// <param name="SeClaimMessageID">The primary key</param>
        /// <param name="CorrectionAuto">Auto correction? should be specified</param>
        /// <param name="CorrectionAmount">The amount in whole kroner</param>
        /// <param name="CorrectionPATDR_ID">The DocActor id with customerno 0 from Frie ydre side</param>
        /// <param name="CorrectionFKDR_ID">The DocActor id with customerno 0 from Fag ydre side</param>
        /// <param name="correctionType">type of correction</param>
        /// <param name="setTreated">wether to set the treated flag to 1</param>
        /// <returns></returns>
        public bool UpdateSeClaimMessageCorrection(ref SqlConnection sqlConn, ref SqlTransaction sqlTrans, int SeClaimMessageID, bool CorrectionAuto, decimal CorrectionAmount, int CorrectionPATDR_ID, int CorrectionFKDR_ID, short correctionType, bool setTreated)
        {
            SqlCommand sqlCmd = new SqlCommand();
            string sqlString = "";

            string setTreatedString = "";
            // The transaction and connection are set only when both are given; otherwise the
            // command has neither, and running it relies on ExecuteNonQuery.
            if (sqlTrans != null && sqlConn != null)
            {
                sqlCmd.Transaction = sqlTrans;
                sqlCmd.Connection = sqlConn;
            }

            if (setTreated)
            {
                // The leading comma appends Treated to the SET list after correctionType.
                setTreatedString = ", Treated=1 ";
            }

            sqlCmd.Parameters.Add(new SqlParameter("@SeClaimMessageID", SeClaimMessageID));
            sqlCmd.Parameters.Add(new SqlParameter("@CorrectionAuto", CorrectionAuto));
            sqlCmd.Parameters.Add(new SqlParameter("@CorrectionAmount", CorrectionAmount));
            sqlCmd.Parameters.Add(new SqlParameter("@CorrectionPATDR_ID", CorrectionPATDR_ID));
            sqlCmd.Parameters.Add(new SqlParameter("@CorrectionFKDR_ID", CorrectionFKDR_ID));
            sqlCmd.Parameters.Add(new SqlParameter("@correctionType", correctionType));
            sqlString = "UPDATE SeClaimMessage SET CorrectionAuto=@CorrectionAuto, CorrectionAmount=@CorrectionAmount, CorrectionPATDR_ID=@CorrectionPATDR_ID, CorrectionFKDR_ID=@CorrectionFKDR_ID, correctionType=@correctionType "+setTreatedString+" WHERE SeClaimMessageID=@SeClaimMessageID ";
            sqlCmd.CommandText = sqlString;
            // True means at least one row matched SeClaimMessageID; an unknown id gives false.
            if (ExecuteNonQuery(ref sqlCmd) > 0)
            {
                return true;
            }
            return false;
        }


        /// <summary>
        /// Save the submit message to a db so we can see and warn about potential ticket expiration.
        /// </summary>
        /// <param name="SeDentalcareContractID"></param>
        /// <param name="SeDentalCareContractMessageID"></param>
        /// <param name="sqlCon"></param>
        /// <returns></returns>
        public virtual bool SaveSubmittedDentalCareContract_V2(string SeDentalcareContractID, string SeDentalCareContractMessageID, ref SqlConnection sqlCon)
        {
            updateParams = new SqlParameter[2];
            // A null argument is sent as DBNull, and "= NULL" matches no row, so nothing is
            // updated while the method still returns true.
            updateParams[0] = new SqlParameter("@SeDentalCareContractID", (object)SeDentalcareContractID ?? DBNull.Value);
            updateParams[1] = new SqlParameter("@SeDentalCareContractMessageID", (object)SeDentalCareContractMessageID ?? DBNull.Value);
            InsertString = String.Empty;
            // SubmitDate takes the database server's clock, not the caller's.
            UpdateString = "UPDATE SeDentalCareContractMessage SET SubmitDate = GetDate() WHERE SeDentalCareContract_ID = @SeDentalCareContractID AND SeDentalCareContractMessageID = @SeDentalCareContractMessageID";
            DeleteString = String.Empty;
            SourceTable = "SeDentalCareContractMessage";
            CmdType = CommandType.Text;
            SaveData(ref sqlCon);
            return true;
        }

        /// <summary>
        /// Used in TandModifier.CorrectClaimAmountResult to make sure that the amount is not changed if an 
        /// invoice has been created on the amount. A journal which is part of an invoice it not recreateable.
        /// </summary>
        /// <param name="sqlCon"></param>
        /// <param name="sqlTrans"></param>
        /// <param name="requestID"></param>
        /// <param name="patientActorID"></param>
        /// <param name="amount"></param>
        public virtual void CorrectClaimAmountResult(ref SqlConnection sqlCon, ref SqlTransaction sqlTrans, Guid requestID, int patientActorID, decimal amount)
        {
            // The claim message is found by its RequestID; if no row matches, or the ID column is
            // not returned as an int, the method does nothing.
            object result = ExecuteSQLScalar("SELECT SeClaimMessageID FROM SeClaimMessage WHERE RequestID = '" + requestID.ToString() + "'");
            object result_2 = null;
            updateParams = new SqlParameter[3];
            if (result != null && result.GetType() == typeof(int))
            {
                int seClaimMessageID = (int)result;
                updateParams[0] = new SqlParameter("@SeClaimMessageID", seClaimMessageID);
                updateParams[1] = new SqlParameter("@Amount", amount);
                updateParams[2] = new SqlParameter("@PID", patientActorID);
                //is there an account on the above id?
                result_2 = ExecuteSQLScalar("SELECT COUNT(*) FROM Journal LEFT OUTER JOIN Betaling ON Journal.FaktID = Betaling.ID WHERE  Journal.TVRID = " + seClaimMessageID.ToString() + " AND Betaling.ID is not null ");
                // Amounts are only rewritten while no journal line on this claim is tied to a
                // booked payment (Betaling); one such line blocks all three updates. A null or
                // non-int count also skips the update.
                if (result_2 != null && result_2.GetType() == typeof(int) && (int)result_2 < 1)
                {
                    InsertString = String.Empty;
                    // The three statements are sent as one batch in the caller's transaction, so
                    // the claim amount and both journal lines are written together.
                    UpdateString = "UPDATE SeClaimMessage SET OpusClaimAmountResult = @Amount WHERE SeClaimMessageID = @SeClaimMessageID \n";
                    // The patient's journal line holds the amount negated and the line for the
                    // actor with CustomerNo -32000 holds it positive, so the two lines for code
                    // 32001 keep summing to zero. With @Amount 450, the patient line becomes -450
                    // and the other line 450.
                    UpdateString += "UPDATE Journal SET Journal.Hon = (@Amount * -1) WHERE TVRID = @SeClaimMessageID AND Kode = 32001 AND PID = @PID \n";
                    // TOP 1 takes a single ActorID; if no CustomerActor has CustomerNo -32000, the
                    // subquery yields null and this statement updates no rows.
                    UpdateString += "UPDATE Journal SET Journal.Hon = @Amount WHERE TVRID = @SeClaimMessageID AND Kode = 32001 AND PID = (SELECT TOP 1 ActorID FROM CustomerActor WHERE CustomerNo = -32000) ";
                    DeleteString = String.Empty;
                    CmdType = CommandType.Text;
                    SaveData(ref sqlCon, ref sqlTrans);
                }
            }
        }

    }
}
