/*
 * Processes the payment specification selected in gridPayments against the FK claim and contract
 * messages held by the clinic. HandlePayment first checks that the specification's clinic matches
 * the active clinic and that no FK invoice exists yet for it. For each reimbursed claim it gathers
 * message rows and collects row IDs in sioItems, and builds a text of amount differences in
 * strInfo. Then, inside one SQL transaction, it corrects partially approved claims through
 * CorrectPartiallyApprovedClaims and CorrectClaim and creates the gathered invoice. In the same
 * transaction it marks messages treated and records the handled request. _dsPayments supplies the
 * claim and clinic rows for the selected payment.
 */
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
        /// Returns the SIO-side correction row IDs, one per SeClaimMessage row whose PID differs
        /// from sioId. Rows whose PID equals sioId are skipped here; HandlePayment adds their IDs
        /// itself. Every insert runs on the caller's connection and transaction, so a failure rolls
        /// back all corrections together.
        /// </summary>
        private List<int> CorrectPartiallyApprovedClaims(DataSet dsPartialyApproved, int sioId, ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction)
        {
            List<int> sioRows = new List<int>();
            // sioId is an int, so the filter expression needs no quoting.
            foreach (DataRow row in dsPartialyApproved.Tables["SeClaimMessage"].Select("PID <> " + sioId.ToString()))
            {
                int patientId = (int)row["PatientActor_ID"];
                int tvrId = (int)row["SeClaimMessageID"];
                // The correction amount is the Opus result minus the FK result. For example,
                // OpusClaimAmountResult 1000 and ClaimAmountResult 800 give claimDiff 200.
                decimal claimDiff = Functions.NotDBNullDecimal(row["OpusClaimAmountResult"]) - Functions.NotDBNullDecimal(row["ClaimAmountResult"]);
                string claimId = row["ClaimID"].ToString();
                int bid = (int)row["BID"];
                // The initial value is never used, because CorrectClaim must assign its out
                // parameter.
                int siRow = 0;
                CorrectClaim(patientId, sioId, bid, tvrId, claimDiff, claimId, out siRow, ref sqlConn, ref sqlTransaction);
                sioRows.Add(siRow);
            }
            return sioRows;
        }
        /// <summary>
        /// Inserts two 32010 records for the same claim, one for the patient with +amount and one
        /// for sioId with -amount, so the pair nets to zero. It then writes both new row IDs and
        /// the amount back to SeClaimMessage tvrId. For example, amount 200 gives a patient row of
        /// +200 and an SIO row of -200.
        /// </summary>
        private void CorrectClaim(int patientId, int sioId, int bid, int tvrId, decimal amount, string claimId, out int sioCorrectionRow, ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction)
        {
            int CorrectionType = -2;  //Autokorrigerad

            Global.OpusGlobal g = Global.OpusGlobal.Instance();
            int userId = g.ActiveBusiness.BLID;
            string descText = "claim: " + claimId;
            bool amountToAddVAT = false;
            bool oldRegOldATB = false;
            string claimStatus = "N";
            int yearMonthPrice = 200807;

            decimal claimAmount = 0;
            decimal claimAmountResult = 0;
            decimal partialAmount = amount;

            // The patient lookup only feeds the customer number and name shown in the SIO row
            // text. An empty Patient table makes Rows[0] throw, which rolls back the caller's
            // transaction.
            DataSet ds = g.MainWebService.GetPatientDynamicByID(PatientDataSelection.GetCoreColumns, patientId);
            string patCustId = ds.Tables["Patient"].Rows[0]["CustomerNo"].ToString();
            string patName = ds.Tables["Patient"].Rows[0]["DisplayedName"].ToString();

            // Correct the row
            // Create a correction row
            int correctionRow = g.DentalWebService.InsertRecord(ref sqlConn, ref sqlTransaction,
                bid, userId, patientId, DateTime.Now, tvrId,
                32010, "[a] Rättning från lista " + descText, amountToAddVAT, "U", partialAmount,
                null, null, null, null, null, null, null,
                oldRegOldATB, yearMonthPrice, claimAmount, claimAmountResult,
                claimStatus, 0, null, 0, null,
                CorrectionType);
            // Create a correction row for SIO
            partialAmount = amount * -1;
            // The sign of partialAmount was flipped above, so this row offsets the patient row
            // inserted just before.
            sioCorrectionRow = g.DentalWebService.InsertRecord(ref sqlConn, ref sqlTransaction,
                bid, userId, sioId, DateTime.Now, tvrId,
                32010, "[a] Rättning ersättningsbegäran från patient " + patCustId + " - " + patName + " " + descText, amountToAddVAT, "U", partialAmount,
                null, null, null, null, null, null, null,
                oldRegOldATB, yearMonthPrice, claimAmount, claimAmountResult,
                claimStatus, 0, null, 0, null,
                CorrectionType);
            // Update the correctionFlag in the first record
            short correctionFlag = 1;
            // Stores the amount and both correction row IDs on the message with correction flag 1.
            // This is the final step for the claim and runs in the same transaction as the
            // inserts.
            g.DentalWebService.UpdateSeClaimMessageCorrection(ref sqlConn, ref sqlTransaction,
                tvrId, false, amount, correctionRow, sioCorrectionRow, correctionFlag, false);
        } 
        #endregion

        /// <summary>
        /// Picks a contract message row whose ID is not yet in records. A row whose ATBResponse
        /// equals claimAmount is preferred; otherwise the first unused row is taken. Returns null
        /// when the table is empty or every row is used. Callers add the returned ID to records, so
        /// one row is never matched to two claims. For example, rows ID 7 with ATB 500 and ID 8
        /// with ATB 300 give ID 8 for a claim of 300; a second claim of 300 then gets ID 7.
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
                // The fallback ignores the amount, so the caller reports any difference between
                // ATBResponse and the claim.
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
        /// Scans the payment specification rows for the first row with this PaymentID and a
        /// non-null ClinicID. It returns "0" when there is none, which fails the clinic check in
        /// HandlePayment unless the active ClinicNo is "0".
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



        /// <summary>
        /// Reads the current row of gridPayments, so gridPayments.CurrentCell must be set. The
        /// casts below expect TotalAmount to hold a decimal and both time cells to hold DateTime
        /// values.
        /// </summary>
        private void HandlePayment()
        {
            Cursor = Cursors.WaitCursor;
            List<Guid> messageRequestIDs = new List<Guid>();

            Global.OpusGlobal g = Global.OpusGlobal.Instance();
            int _actorID = 0;
            // The actor ID of the customer numbered -32000 is used as the SIO actor throughout. If
            // that customer is missing, _actorID stays 0 and the duplicate-invoice check is
            // skipped.
            DataSet dsSioCustomerTemp = g.MainWebService.GetCustomerByCustomerNo(-32000);
            if (dsSioCustomerTemp.Tables["Customer"].Rows.Count != 0)
                _actorID = (int)dsSioCustomerTemp.Tables["Customer"].Rows[0]["ActorID"];

            DataGridViewCell cell = gridPayments["PaymentID", gridPayments.CurrentCell.OwningRow.Index];
            string paymentID = cell.Value.ToString();

            cell = gridPayments["TotalAmount", gridPayments.CurrentCell.OwningRow.Index];
            decimal totalAmount = (decimal)cell.Value;

            decimal totalApprovedAmount = 0;
            cell = gridPayments["SeFKResponseMessageRequestID", gridPayments.CurrentCell.OwningRow.Index];
            // The request ID goes into messageRequestIDs, which SaveHandledFKResponseMessages
            // stores inside the transaction.
            messageRequestIDs.Add(new Guid(cell.Value.ToString()));

            cell = gridPayments["SeFKResponseMessageID", gridPayments.CurrentCell.OwningRow.Index];
            int seMessageID = Convert.ToInt32(cell.Value);

            cell = gridPayments["IssueDate", gridPayments.CurrentCell.OwningRow.Index];
            DateTime issueDate = (DateTime)cell.Value;

            cell = gridPayments["ReceivedTime", gridPayments.CurrentCell.OwningRow.Index];
            DateTime receivedTime = (DateTime)cell.Value;

            string paymentClinicID = getClinicIDFromPayment(paymentID);

            // The payment ID is used as the collection number in the duplicate check, the invoice
            // texts and CreateGatheredInvoice.
            string spec30CollNo = paymentID;
            if (paymentClinicID != g.ActiveBusiness.ClinicNo)
            {
                General.UserMessage.ShowWarning("KlinikID i Betalspecifikation är inte samma som aktiv klinik i Opus.\nBetalspecifikation kan inte processas!");
                return;
            }

            // Refuses to process a specification that already has an FK invoice for this clinic
            // and actor.
            if (_actorID > 0 && !string.IsNullOrWhiteSpace(spec30CollNo))
            {
                int clinicNo = g.ActiveBusiness.BLID;
                bool invoiceExists = new BusinessLogic.Controllers.EconomyController().FkInvoiceExists(clinicNo, _actorID, spec30CollNo.Trim());

                if (invoiceExists)
                {
                    General.UserMessage.ShowWarning($"Det finns redan en FK faktura för betalspecifikationen {spec30CollNo.Trim()}. Därför kan den inte processas!\n\nOBS! Om betalspecifikationen är ett duplikat kan den raderas med dagens kod.");
                    return;
                }
            }

            // sioItems holds every row ID that goes into the gathered invoice and also blocks
            // contract rows from being reused. contractMessageIDs holds the contract messages to
            // mark treated.
            ArrayList sioItems = new ArrayList();
            List<int> contractMessageIDs = new List<int>();

            // Single quotes are doubled to escape them in the DataTable filter, so a payment ID of
            // O'Neil becomes O''Neil.
            DataRow[] rows = _dsPayments.Tables["ReimbursedClaim"].Select("Payment_ID = '" + paymentID.Replace("'", "''") + "' AND SeFkResponseMessageID = " + seMessageID.ToString());
            DataSet dsClaimMessages = new DataSet();
            DataSet dsFkReply = null;
            DataSet dsReply = null;
            DataSet ds = null;
            string strInfo = "";

            // For each claim the lookups run in order: 32001 claim messages first, then 32005
            // contracts only if none are found, then the V3 contract query only if that is empty
            // too. dsReply and ds are reset on every path so values from the previous claim never
            // choose a branch.
            foreach (DataRow row in rows)
            {
                dsFkReply = g.DentalWebService.GetFK32001ByClaimID(row["ClaimID"].ToString(), _actorID);
                if (dsFkReply.Tables["SeClaimMessage"].Rows.Count == 0)
                {
                    dsReply = g.DentalWebService.GetFK32005ByClaimID(row["ClaimID"].ToString(), _actorID);
                    if (dsReply.Tables["SeDentalCareContract"].Rows.Count == 0)
                        ds = g.DentalWebService.GetFK32005ByClaimID_V3(row["ClaimID"].ToString(), _actorID);
                    else
                        ds = null;
                }
                else
                {
                    dsReply = null;
                    ds = null;
                }

                // Every claim's amount is summed, including claims that fall into the
                // unprocessable branch.
                totalApprovedAmount += Functions.NotDBNullDecimal(row["ClaimAmount"]);
                dsClaimMessages.Merge(dsFkReply);
                // AcceptChanges marks the merged rows unchanged, so later edits such as Treated
                // show up as modifications.
                dsClaimMessages.AcceptChanges();

                if (dsFkReply.Tables["SeClaimMessage"].Rows.Count != 0)
                {
                    // A non-null FaktID marks a claim that was already invoiced; its full amount
                    // is listed in strInfo.
                    if (dsFkReply.Tables["SeClaimMessage"].Rows[0]["FaktID"] != DBNull.Value)
                    {
                        // Der är blevet faktureret via faktura listen
                        decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]);
                        string strTmp = "";
                        // Positive amounts get a "+ " prefix, so 150 gives "+ 150 kr claim: X" and
                        // -150 gives "-150 kr claim: X". The first entry starts with ", " and
                        // later ones are joined by ",", so strInfo can follow the specification
                        // number directly.
                        if (info >= 0)
                        {
                            strTmp = "+ " + info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                        }
                        else
                        {
                            strTmp = info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                        }
                        if (strInfo.Length == 0)
                            strInfo = ", " + strTmp;
                        else
                            strInfo = strInfo + "," + strTmp;
                    }
                    else if (Functions.NotDBNullDecimal(dsFkReply.Tables["SeClaimMessage"].Rows[0]["OpusClaimAmountResult"]) != Functions.NotDBNullDecimal(row["ClaimAmount"]) &&
                        Functions.NotDBNullShort(dsFkReply.Tables["SeClaimMessage"].Rows[0]["CorrectionType"]) < 1)
                    {
                        // The listed difference is the paid ClaimAmount minus ClaimAmountResult,
                        // so 900 paid against 800 gives "+ 100 kr claim: X".
                        decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]) - Functions.NotDBNullDecimal(dsFkReply.Tables["SeClaimMessage"].Rows[0]["ClaimAmountResult"]);
                        string strTmp = "";
                        if (info >= 0)
                        {
                            strTmp = "+ " + info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                        }
                        else
                        {
                            strTmp = info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                        }
                        if (strInfo.Length == 0)
                            strInfo = ", " + strTmp;
                        else
                            strInfo = strInfo + "," + strTmp;
                    }

                    dsFkReply.Tables["SeClaimMessage"].Rows[0]["Treated"] = FKClaimTreatedType.TotalTreated;

                    // Adds each treatment row to the invoice items, together with its correction
                    // row when one is linked.
                    foreach (DataRow tmpRow in dsFkReply.Tables["SeClaimMessageTreatments"].Rows)
                    {
                        sioItems.Add(tmpRow["ID"]);
                        if (tmpRow["CorrectionFKDR_ID"] != DBNull.Value)
                            sioItems.Add(tmpRow["CorrectionFKDR_ID"]);
                    }
                }
                // Abonnemang
                else if (dsReply != null && dsReply.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    // sioItems is passed in so a contract row already taken by an earlier claim in
                    // this payment is skipped.
                    DataRow contractRow = GetContractMessageRow(ref dsReply, Functions.NotDBNullDecimal(row["ClaimAmount"]), ref sioItems);
                    if (contractRow != null)
                    {
                        if (dsReply.Tables["SeDentalCareContractMessage"].Rows.Count == 0)
                        {
                            decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]);
                            string strTmp = "";
                            if (info >= 0)
                            {
                                strTmp = "+ " + info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            else
                            {
                                strTmp = info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            if (strInfo.Length == 0)
                                strInfo = ", " + strTmp;
                            else
                                strInfo = strInfo + "," + strTmp;
                        }


                        else if (Functions.NotDBNullDecimal(contractRow["ATBResponse"]) != Functions.NotDBNullDecimal(row["ClaimAmount"]))
                        {
                            // Gives the paid amount minus the contract's ATB, so 450 paid against
                            // ATB 500 gives "-50 kr ATB för abonnemang: X".
                            decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]) - Functions.NotDBNullDecimal(contractRow["ATBResponse"]);
                            string strTmp = "";
                            if (info >= 0)
                            {
                                strTmp = "+ " + info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            else
                            {
                                strTmp = info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            if (strInfo.Length == 0)
                                strInfo = ", " + strTmp;
                            else
                                strInfo = strInfo + "," + strTmp;
                        }

                        // Recording the ID makes the row part of the invoice and stops
                        // GetContractMessageRow from returning it again.
                        sioItems.Add(contractRow["ID"]);
                        contractMessageIDs.Add(Functions.NotDBNullInt(contractRow["SeDentalCareContractMessageID"]));
                    }
                }
                else if (ds != null && ds.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    // Same handling as above for contracts found only by the V3 query.
                    DataRow contractRow = GetContractMessageRow(ref ds, Functions.NotDBNullDecimal(row["ClaimAmount"]), ref sioItems);
                    if (contractRow != null)
                    {
                        if (ds.Tables["SeDentalCareContractMessage"].Rows.Count == 0)
                        {
                            decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]);
                            string strTmp = "";
                            if (info >= 0)
                            {
                                strTmp = "+ " + info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            else
                            {
                                strTmp = info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            if (strInfo.Length == 0)
                                strInfo = ", " + strTmp;
                            else
                                strInfo = strInfo + "," + strTmp;
                        }

                        else if (Functions.NotDBNullDecimal(contractRow["ATBResponse"]) != Functions.NotDBNullDecimal(row["ClaimAmount"]))
                        {
                            decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]) - Functions.NotDBNullDecimal(contractRow["ATBResponse"]);
                            string strTmp = "";
                            if (info >= 0)
                            {
                                strTmp = "+ " + info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            else
                            {
                                strTmp = info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            if (strInfo.Length == 0)
                                strInfo = ", " + strTmp;
                            else
                                strInfo = strInfo + "," + strTmp;
                        }

                        sioItems.Add(contractRow["ID"]);
                        contractMessageIDs.Add(Functions.NotDBNullInt(contractRow["SeDentalCareContractMessageID"]));
                    }
                }
                else
                {
                    // Something wrong has happened and is not processable
                    // Just give a warning message
                    decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]);
                    string strTmp = "";
                    if (info >= 0)
                    {
                        strTmp = "+ " + info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                    }
                    else
                    {
                        strTmp = info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                    }
                    if (strInfo.Length == 0)
                        strInfo = ", " + strTmp;
                    else
                        strInfo = strInfo + "," + strTmp;
                }
            }

            // Zero-amount claims for this clinic and issue date are merged so they are marked
            // treated. Only rows with Kode 32001 join the invoice.
            DataSet dsClaimWithZeroAmount = g.DentalWebService.GetRecordsWithZeroAmountClaim(paymentClinicID, issueDate, _actorID);
            dsClaimMessages.Merge(dsClaimWithZeroAmount);
            dsClaimMessages.AcceptChanges();
            foreach (DataRow row in dsClaimWithZeroAmount.Tables["SeClaimMessage"].Rows)
            {
                row["Treated"] = FKClaimTreatedType.TotalTreated;
                if (Functions.NotDBNullInt(row["Kode"]) == 32001) // Alleen bij klaim 32001 ophalen
                    sioItems.Add(row["ID"]);
            }

            // Partially approved rows that were already corrected are merged only so that they are
            // marked treated.
            DataSet dsPartiallyApprovedAlreadyCorrected = g.DentalWebService.GetPartiallyApprovedRecordsAlreadyCorrected(paymentClinicID, receivedTime, _actorID);
            dsClaimMessages.Merge(dsPartiallyApprovedAlreadyCorrected);
            dsClaimMessages.AcceptChanges();

            // Clone copies only the schema. Rows whose PID is not the SIO actor are copied by
            // value to be marked treated. Rows belonging to the actor are not merged, and their
            // IDs join sioItems inside the transaction instead.
            DataSet dsPartiallyApproved = g.DentalWebService.GetPartiallyApprovedRecordsWithoutCorrection(paymentClinicID, receivedTime);
            DataSet dsPartiallyApprovedWithoutClaims = dsPartiallyApproved.Clone();
            foreach (DataRow row in dsPartiallyApproved.Tables["SeClaimMessage"].Rows)
            {
                if ((int)row["PID"] != _actorID)
                    dsPartiallyApprovedWithoutClaims.Tables["SeClaimMessage"].Rows.Add(row.ItemArray);
            }

            dsClaimMessages.Merge(dsPartiallyApprovedWithoutClaims);
            dsClaimMessages.AcceptChanges();

            g.DentalWebService.SetDentalCareContractTreated(issueDate, paymentClinicID);

            // The time is dropped from today's date. The due date is today plus DaysToDue, and the
            // reminder date is that plus DaysDueToReminder1: values of 30 and 10 give a due date
            // 30 days ahead and a reminder 40 days ahead.
            DateTime tmpDate = new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day);
            DateTime dtToday = tmpDate.AddDays(g.ActiveBusiness.DaysToDue);
            DateTime dtDebetreminderDate = dtToday.AddDays(g.ActiveBusiness.DaysDueToReminder1);

            // Start database transaction
            SqlConnection sqlConn = new System.Data.SqlClient.SqlConnection();
            SqlTransaction sqlTransaction = null;
            try
            {
                // Create the comment text for the SIO invoice comment
                string extraDebTxt = "[a] Extra debitering från betalningsspecifikation " + spec30CollNo + strInfo;
                string minTxt = "[a] Minskad debitering från betalningsspecifikation " + spec30CollNo + strInfo;
                if (extraDebTxt.Length > 5000)
                    extraDebTxt = extraDebTxt.Substring(0, 4997) + "...";
                if (minTxt.Length > 5000)
                    minTxt = minTxt.Substring(0, 4997) + "...";

                // Every call from here up to Commit passes this connection and transaction, so
                // they succeed or roll back as one unit.
                g.MainWebService.StartTransaction(ref sqlConn, ref sqlTransaction);
                // Must also process partially approved records
                if (dsPartiallyApproved.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    // Rows of other patients get correction pairs, and the SIO-side row IDs
                    // returned join the invoice. Rows already on the SIO actor join directly by
                    // their own ID.
                    foreach (int row in CorrectPartiallyApprovedClaims(dsPartiallyApproved, _actorID, ref sqlConn, ref sqlTransaction))
                    {
                        sioItems.Add(row);
                    }
                    foreach (DataRow row in dsPartiallyApproved.Tables["SeClaimMessage"].Select("PID = " + _actorID.ToString()))
                    {
                        sioItems.Add((int)row["ID"]);
                    }
                }
#pragma warning disable 0618
                // Warning 0618 reports use of a member marked Obsolete and is suppressed only
                // around this call. The {0} and {1} placeholders in the title text are passed
                // unformatted.
                g.DentalWebService.CreateGatheredInvoice(ref sqlConn, ref sqlTransaction, g.ActiveEmployee.ELID, g.ActiveBusiness.BLID,
                    _actorID, "[a] Faktura Nr. {0}, kr {1}, betalningsspecifikation " + spec30CollNo, extraDebTxt, minTxt,
                    g.ActiveUser.UserID, sioItems, dtToday, dtDebetreminderDate, totalApprovedAmount, seMessageID, spec30CollNo);
#pragma warning restore 0618

                // Every merged claim row is set to TotalTreated before the whole dataset is sent
                // for update.
                if (dsClaimMessages.Tables.Count != 0)
                {
                    foreach (DataRow row in dsClaimMessages.Tables["SeClaimMessage"].Rows)
                    {
                        row["Treated"] = FKClaimTreatedType.TotalTreated;
                    }
                    g.DentalWebService.UpdateSeClaimMessageTreated(ref sqlConn, ref sqlTransaction, dsClaimMessages);
                }


                // The contract update is skipped when no contract row was matched.
                if (contractMessageIDs.Count > 0)
                    g.DentalWebService.UpdateSeContractMessageTreated(ref sqlConn, ref sqlTransaction, contractMessageIDs);

                g.DentalWebService.SaveHandledFKResponseMessages(ref sqlConn, ref sqlTransaction, messageRequestIDs);

                // The success message is shown only after the commit succeeds.
                sqlTransaction.Commit();
                Cursor = Cursors.Default;
                General.UserMessage.ShowInformation("Betalningsspecifikation är nu hanterad");
            }
            catch (Exception exc)
            {
                // Roll back the transaction. 
                if (sqlTransaction != null)
                    sqlTransaction.Rollback();
                // After a rollback the exception is thrown again, so the lists below are not
                // refreshed.
                Cursor = Cursors.Default;
                throw exc;
            }

            // Reloads the payment list and form data after a committed run so the handled
            // specification shows its new state.
            FillPaymentList();
            fillFormData();
        }
    }

}
