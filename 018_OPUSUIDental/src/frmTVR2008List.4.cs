using System;
using System.Collections.Generic;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008List : OPUS.UI.General.frmBase
    {

        #region Corrections in Manuell hantering
        /// <summary>
        /// Corrects only the rows whose PID is not the actor id, and returns one actor-side
        /// correction row id per corrected claim. The difference is OpusClaimAmountResult minus
        /// ClaimAmountResult; for example, 1000 - 800 gives 200.
        /// </summary>
        private List<int> CorrectPartiallyApprovedClaims(DataSet dsPartialyApproved, int sioId, ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction)
        {
            List<int> sioRows = new List<int>();
            foreach (DataRow row in dsPartialyApproved.Tables["SeClaimMessage"].Select("PID <> " + sioId.ToString()))
            {
                int patientId = (int)row["PatientActor_ID"];
                int tvrId = (int)row["SeClaimMessageID"];
                decimal claimDiff = Functions.NotDBNullDecimal(row["OpusClaimAmountResult"]) - Functions.NotDBNullDecimal(row["ClaimAmountResult"]);
                string claimId = row["ClaimID"].ToString();
                int bid = (int)row["BID"];
                int siRow = 0;
                CorrectClaim(patientId, sioId, bid, tvrId, claimDiff, claimId, out siRow, ref sqlConn, ref sqlTransaction);
                sioRows.Add(siRow);
            }
            return sioRows;
        }
        private void CorrectClaim(int patientId, int sioId, int bid, int tvrId, decimal amount, string claimId, out int sioCorrectionRow, ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction)
        {
            // -2 marks both correction rows as automatically corrected.
            int CorrectionType = -2;  //Autokorrigerad

            Global.OpusGlobal g = Global.OpusGlobal.Instance();
            int userId = g.ActiveBusiness.BLID;
            string descText = "claim: " + claimId;
            bool amountToAddVAT = false;
            bool oldRegOldATB = false;
            string claimStatus = "N";
            // This price month is passed unchanged into both correction records.
            int yearMonthPrice = 200807;

            decimal claimAmount = 0;
            decimal claimAmountResult = 0;
            decimal partialAmount = amount;

            DataSet ds = g.MainWebService.GetPatientDynamicByID(PatientDataSelection.GetCoreColumns, patientId);
            string patCustId = ds.Tables["Patient"].Rows[0]["CustomerNo"].ToString();
            string patName = ds.Tables["Patient"].Rows[0]["DisplayedName"].ToString();

            // Correct the row
            // Create a correction row
            int correctionRow = g.DentalWebService.InsertRecord(ref sqlConn, ref sqlTransaction,
                bid, userId, patientId, DateTime.Now, tvrId,
                (short)32010, "[a] Rättning från lista " + descText, amountToAddVAT, "U", partialAmount,
                null, null, null, null, null, null, null,
                oldRegOldATB, yearMonthPrice, claimAmount, claimAmountResult,
                claimStatus, 0, null, 0, null,
                CorrectionType);
            // Create a correction row for SIO
            partialAmount = amount * -1;
            // The actor-side row carries the negated amount, so the two rows cancel: a difference
            // of 200 gives +200 for the patient and -200 for the actor. Its id goes back to the
            // caller through the out parameter.
            sioCorrectionRow = g.DentalWebService.InsertRecord(ref sqlConn, ref sqlTransaction,
                bid, userId, sioId, DateTime.Now, tvrId,
                (short)32010, "[a] Rättning ersättningsbegäran från patient " + patCustId + " - " + patName + " " + descText, amountToAddVAT, "U", partialAmount,
                null, null, null, null, null, null, null,
                oldRegOldATB, yearMonthPrice, claimAmount, claimAmountResult,
                claimStatus, 0, null, 0, null,
                CorrectionType);
            // Update the correctionFlag in the first record
            short correctionFlag = 1;
            // Links both new correction rows to the original message, so the message is recorded
            // as corrected and the correction ids are stored.
            g.DentalWebService.UpdateSeClaimMessageCorrection(ref sqlConn, ref sqlTransaction,
                tvrId, false, amount, correctionRow, sioCorrectionRow, correctionFlag, false);
        } 
        #endregion

        /// <summary>
        /// Picks the contract message to pair with one reimbursed claim. It prefers the first
        /// message whose ATBResponse equals the claim amount and falls back to the first message
        /// not yet used. Ids already in records are skipped, so two claims with the same amount
        /// take two different messages. It returns null when the table is empty or every message is
        /// already in records.
        /// </summary>
        private DataRow GetContractMessageRow(ref DataSet ds, decimal claimAmount, ref ArrayList records)
        {
            // First try
            if (ds.Tables["SeDentalCareContractMessage"].Rows.Count < 1)
                return null;
            for (int i = 0; i < ds.Tables["SeDentalCareContractMessage"].Rows.Count; i++)
            {
                if (Functions.NotDBNullDecimal(ds.Tables["SeDentalCareContractMessage"].Rows[i]["ATBResponse"]) == claimAmount &&
                    !records.Contains(ds.Tables["SeDentalCareContractMessage"].Rows[i]["ID"]))
                {
                    return ds.Tables["SeDentalCareContractMessage"].Rows[i];
                }
            }

            // We could not find one with same amount
            for (int i = 0; i < ds.Tables["SeDentalCareContractMessage"].Rows.Count; i++)
            {
                if (!records.Contains(ds.Tables["SeDentalCareContractMessage"].Rows[i]["ID"]))
                {
                    return ds.Tables["SeDentalCareContractMessage"].Rows[i];
                }
            }

            return null;
        }

        private void CertificateInfo()
        {
        }

        /// <summary>
        /// Returns the ClinicID of the first specification row with this payment id and a non-null
        /// clinic, otherwise "0".
        /// </summary>
        private string getClinicIDFromPayment(string paymentID)
        {
            for (int i = 0; i < _dsPayments.Tables["paymentSpecificationResponse"].Rows.Count; i++)
            {
                if (_dsPayments.Tables["paymentSpecificationResponse"].Rows[i]["PaymentID"].ToString() == paymentID && _dsPayments.Tables["paymentSpecificationResponse"].Rows[i]["ClinicID"] != DBNull.Value)
                    return _dsPayments.Tables["paymentSpecificationResponse"].Rows[i]["ClinicID"].ToString();
            }
            return "0";
        }


    }

}
